' Stand-in for Windows' Scripting runtime (scrrun.dll, a COM library that Mono does not have).
' Only the members that TorneNorEBookCreator and MCQuizMakerSuite call, doing the work over
' System.IO. Paths may use backslashes (run under MONO_IOMAP=all); a path without a drive letter
' lies on the root drive "/", which is always ready.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Scripting

    Public Interface IFileSystem3
        Function FileExists(ByVal FileSpec As String) As Boolean
    End Interface

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        Implements IFileSystem3

        Public Function FileExists(ByVal FileSpec As String) As Boolean Implements IFileSystem3.FileExists
            Return IO.File.Exists(FileSpec)
        End Function

        Public Function FolderExists(ByVal FolderSpec As String) As Boolean
            Return Directory.Exists(FolderSpec)
        End Function

        Public Function GetFileName(ByVal PathSpec As String) As String
            Return Path.GetFileName(Norm(PathSpec).TrimEnd("/"c))
        End Function

        Public Function GetBaseName(ByVal PathSpec As String) As String
            Return Path.GetFileNameWithoutExtension(Norm(PathSpec).TrimEnd("/"c))
        End Function

        Public Function GetExtensionName(ByVal PathSpec As String) As String
            Return Path.GetExtension(Norm(PathSpec)).TrimStart("."c)
        End Function

        Public Function GetParentFolderName(ByVal PathSpec As String) As String
            Dim p As String = Norm(PathSpec).TrimEnd("/"c)
            Dim i As Integer = p.LastIndexOf("/"c)
            If i < 0 Then Return ""
            If i = 0 Then Return "/"
            Return PathSpec.Substring(0, i)
        End Function

        Public Function GetTempName() As String
            Return "rad" & Hex(New Random().Next(&H10000, &HFFFFF)) & ".tmp"
        End Function

        ''' <summary>"C:" for "C:\x"; the root "/" for a path without a drive letter.</summary>
        Public Function GetDriveName(ByVal PathSpec As String) As String
            ' A path without a drive letter gets "/" here, whereas scrrun returns an empty string
            ' for a relative path.
            If PathSpec Like "[A-Za-z]:*" Then Return PathSpec.Substring(0, 2)
            Return "/"
        End Function

        Public ReadOnly Property Drives(ByVal Name As String) As Drive
            Get
                Dim root As String = IIf(Name = "/", "/", Name & "\")
                If Not Directory.Exists(root) Then Err.Raise(68, "Scripting", "Device unavailable")
                Return New Drive(root)
            End Get
        End Property

        Public Function GetFile(ByVal FilePath As String) As File
            If Not IO.File.Exists(FilePath) Then Err.Raise(53, "Scripting", "File not found")
            Return New File(FilePath)
        End Function

        Public Function GetFolder(ByVal FolderPath As String) As Folder
            If Not Directory.Exists(FolderPath) Then Err.Raise(76, "Scripting", "Path not found")
            Return New Folder(FolderPath)
        End Function

        Public Function CreateFolder(ByVal Path As String) As Folder
            If Directory.Exists(Path) Then Err.Raise(58, "Scripting", "File already exists")
            Directory.CreateDirectory(Path)
            Return New Folder(Path)
        End Function

        ''' <summary>Deletes one file, or every file that a wildcard in the last part names.</summary>
        Public Sub DeleteFile(ByVal FileSpec As String, Optional ByVal Force As Boolean = False)
            For Each f As String In Expand(FileSpec)
                If Force Then IO.File.SetAttributes(f, FileAttributes.Normal)
                IO.File.Delete(f)
            Next
        End Sub

        ''' <summary>
        ''' Force is never read, so read-only contents are deleted as well, whereas scrrun without
        ''' Force stops with Permission denied (70).
        ''' </summary>
        Public Sub DeleteFolder(ByVal FolderSpec As String, Optional ByVal Force As Boolean = False)
            If Not Directory.Exists(FolderSpec) Then Err.Raise(76, "Scripting", "Path not found")
            Directory.Delete(FolderSpec, True)
        End Sub

        Public Sub CopyFile(ByVal Source As String, ByVal Destination As String, Optional ByVal OverWriteFiles As Boolean = True)
            Dim dst As String = Destination
            For Each f As String In Expand(Source)
                If Destination.EndsWith("\") OrElse Destination.EndsWith("/") OrElse Directory.Exists(Destination) Then
                    dst = IO.Path.Combine(Norm(Destination), IO.Path.GetFileName(f))
                End If
                IO.File.Copy(f, dst, OverWriteFiles)
            Next
        End Sub

        Public Sub CopyFolder(ByVal Source As String, ByVal Destination As String, Optional ByVal OverWriteFiles As Boolean = True)
            If Not Directory.Exists(Source) Then Err.Raise(76, "Scripting", "Path not found")
            Directory.CreateDirectory(Destination)
            For Each f As String In Directory.GetFiles(Source)
                IO.File.Copy(f, IO.Path.Combine(Norm(Destination), IO.Path.GetFileName(f)), OverWriteFiles)
            Next
            For Each d As String In Directory.GetDirectories(Source)
                CopyFolder(d, IO.Path.Combine(Norm(Destination), IO.Path.GetFileName(d)), OverWriteFiles)
            Next
        End Sub

        Private Shared Function Norm(ByVal p As String) As String
            Return (p & "").Replace("\", "/")
        End Function

        Private Shared Function Expand(ByVal Spec As String) As String()
            Dim name As String = IO.Path.GetFileName(Norm(Spec))
            If name.IndexOfAny(New Char() {"*"c, "?"c}) < 0 Then
                If Not IO.File.Exists(Spec) Then Err.Raise(53, "Scripting", "File not found")
                Return New String() {Spec}
            End If
            Dim dir As String = Norm(Spec).Substring(0, Norm(Spec).Length - name.Length)
            If name = "*.*" Then name = "*"
            ' A wildcard that matches nothing gives an empty array, so DeleteFile and CopyFile
            ' then do nothing at all, whereas scrrun raises File not found (53).
            Return Directory.GetFiles(dir, name)
        End Function
    End Class

    Public Class FileSystemObjectClass
        Inherits FileSystemObject
    End Class

    Public Class Drive
        Private ReadOnly m_Root As String
        Friend Sub New(ByVal Root As String)
            m_Root = Root
        End Sub
        Public ReadOnly Property IsReady() As Boolean
            Get
                Return Directory.Exists(m_Root)
            End Get
        End Property
    End Class

    Public Class File
        Private ReadOnly m_Path As String
        Friend Sub New(ByVal FilePath As String)
            m_Path = FilePath
        End Sub
        Public ReadOnly Property Path() As String
            Get
                Return m_Path
            End Get
        End Property
        Public ReadOnly Property Name() As String
            Get
                Return IO.Path.GetFileName(m_Path.Replace("\", "/"))
            End Get
        End Property
        ''' <summary>scrrun's bits: ReadOnly 1, Hidden 2, System 4, Archive 32.</summary>
        Public Property Attributes() As Integer
            Get
                ' Only ReadOnly, Hidden, System and Archive pass the mask, so bits that scrrun
                ' also reports, such as Compressed (2048), never appear here.
                Return CInt(IO.File.GetAttributes(m_Path)) And &H27
            End Get
            Set(ByVal value As Integer)
                IO.File.SetAttributes(m_Path, CType(IIf(value = 0, FileAttributes.Normal, value And &H27), FileAttributes))
            End Set
        End Property
    End Class

    Public Class Folder
        Private ReadOnly m_Path As String
        Friend Sub New(ByVal FolderPath As String)
            m_Path = FolderPath
        End Sub
        Public ReadOnly Property Files() As Files
            Get
                Return New Files(m_Path)
            End Get
        End Property
        Public ReadOnly Property SubFolders() As Folders
            Get
                Return New Folders(m_Path)
            End Get
        End Property
    End Class

    ''' <summary>The files directly in a folder, as File objects.</summary>
    Public Class Files
        Implements IEnumerable
        Private ReadOnly m_Path As String
        Friend Sub New(ByVal FolderPath As String)
            m_Path = FolderPath
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New ArrayList
            Dim names As String() = Directory.GetFiles(m_Path)
            Array.Sort(names, StringComparer.OrdinalIgnoreCase)
            For Each f As String In names
                list.Add(New File(f))
            Next
            Return list.GetEnumerator()
        End Function
    End Class

    ''' <summary>The folders directly in a folder, as Folder objects.</summary>
    Public Class Folders
        Implements IEnumerable
        Private ReadOnly m_Path As String
        Friend Sub New(ByVal FolderPath As String)
            m_Path = FolderPath
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New ArrayList
            For Each d As String In Directory.GetDirectories(m_Path)
                list.Add(New Folder(d))
            Next
            Return list.GetEnumerator()
        End Function
    End Class

End Namespace
