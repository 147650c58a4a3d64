' Stand-in for Windows' Shell32 COM library (Microsoft Shell Controls and Automation), which Mono does not have.
' Only what MCQuizMakerSuite calls to build the SCORM package: ShellClass.NameSpace(path).Items and
' Folder.CopyHere(items, options). As in the Windows shell, a path that names a .zip file is opened as a
' folder, and CopyHere of a folder's Items into it really zips them (System.IO.Compression).
' The options flags (4 = no progress dialog, 16 = yes to all) only silence the shell's dialogs: there are none.
Imports System.IO
Imports System.IO.Compression

' The program once named the interop assembly's namespace (Imports Interop.Shell32); the types live in Shell32.
Namespace Global.Interop.Shell32
End Namespace

Namespace Global.Shell32

    Public Class ShellClass

        ''' <summary>The folder at Dir (a directory, or a .zip file seen as a folder); Nothing if neither exists.</summary>
        Public Function [NameSpace](ByVal Dir As Object) As Folder
            Dim p As String = Folder.Norm(CStr(Dir))
            If Directory.Exists(p) OrElse File.Exists(p) Then Return New Folder(p)
            Return Nothing
        End Function

    End Class

    Public Class FolderItem
        Private ReadOnly m_Path As String

        Friend Sub New(ByVal p As String)
            m_Path = p
        End Sub

        Public ReadOnly Property Path() As String
            Get
                Return m_Path
            End Get
        End Property
    End Class

    Public Class FolderItems
        Implements IEnumerable

        Private ReadOnly m_Items As New List(Of FolderItem)

        Friend Sub New(ByVal dir As String)
            For Each d As String In Directory.GetDirectories(dir)
                m_Items.Add(New FolderItem(d))
            Next
            For Each f As String In Directory.GetFiles(dir)
                m_Items.Add(New FolderItem(f))
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Items.GetEnumerator()
        End Function
    End Class

    Public Class Folder
        Private ReadOnly m_Path As String

        Friend Sub New(ByVal p As String)
            m_Path = p
        End Sub

        Friend Shared Function Norm(ByVal p As String) As String
            If System.IO.Path.DirectorySeparatorChar = "/"c Then p = p.Replace("\"c, "/"c)
            Return p
        End Function

        ''' <summary>The files and subfolders directly in this folder.</summary>
        Public Function Items() As FolderItems
            If Not Directory.Exists(m_Path) Then Throw New IOException("Not a folder: " & m_Path)
            Return New FolderItems(m_Path)
        End Function

        ''' <summary>Zips the files and subfolders of a FolderItems list into this folder, a .zip file.</summary>
        Public Sub CopyHere(ByVal vItem As Object, Optional ByVal vOptions As Object = Nothing)
            Using fs As New FileStream(m_Path, FileMode.Open, FileAccess.ReadWrite)
                Using zip As New ZipArchive(fs, ZipArchiveMode.Update)
                    For Each it As FolderItem In CType(vItem, FolderItems)
                        AddToZip(zip, it.Path, System.IO.Path.GetFileName(it.Path))
                    Next
                End Using
            End Using
        End Sub

        Private Shared Sub AddToZip(ByVal zip As ZipArchive, ByVal src As String, ByVal entryName As String)
            If Directory.Exists(src) Then
                Dim entries() As String = Directory.GetFileSystemEntries(src)
                If entries.Length = 0 Then zip.CreateEntry(entryName & "/")
                For Each e As String In entries
                    AddToZip(zip, e, entryName & "/" & System.IO.Path.GetFileName(e))
                Next
                Exit Sub
            End If
            Dim old As ZipArchiveEntry = zip.GetEntry(entryName)
            If old IsNot Nothing Then old.Delete()
            Dim entry As ZipArchiveEntry = zip.CreateEntry(entryName, CompressionLevel.Optimal)
            entry.LastWriteTime = File.GetLastWriteTime(src)
            Using input As FileStream = File.OpenRead(src), output As Stream = entry.Open()
                input.CopyTo(output)
            End Using
        End Sub

    End Class

End Namespace
