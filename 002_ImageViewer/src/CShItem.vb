Imports System.IO

''' <summary>
''' One item of the folder hierarchy the controls browse: a file or folder of the file system,
''' or one of the two virtual folders above the drives. Their paths start with "::": the
''' desktop ("::Desktop", the root, holding the computer and the desktop folder's contents) and
''' the computer ("::MyComputer", holding the drives).
''' </summary>
Public Class CShItem
    Implements IComparable

    Friend Const DesktopPath As String = "::Desktop"
    Friend Const MyComputerPath As String = "::MyComputer"

    Private m_path As String
    ' Nothing for the virtual folders and web folders.
    Private m_info As FileSystemInfo

    Public Sub New(ByVal path As String)
        If path.StartsWith("::") OrElse path.Contains("://") Then
            m_path = path
            Exit Sub
        End If
        m_path = IO.Path.GetFullPath(path)
        ' A trailing separator is dropped, except on a root such as "/" or "C:\".
        If m_path.Length > IO.Path.GetPathRoot(m_path).Length Then
            m_path = m_path.TrimEnd(IO.Path.DirectorySeparatorChar, IO.Path.AltDirectorySeparatorChar)
        End If
        If Directory.Exists(m_path) Then
            m_info = New DirectoryInfo(m_path)
        Else
            m_info = New FileInfo(m_path)
        End If
    End Sub

    Public Shared Function GetDeskTop() As CShItem
        Return New CShItem(DesktopPath)
    End Function

    ''' <summary>
    ''' Paths are compared as the file system does: case-sensitive where "/" separates folders.
    ''' </summary>
    Friend Shared Function SamePath(ByVal a As String, ByVal b As String) As Boolean
        If IO.Path.DirectorySeparatorChar = "/"c Then
            Return String.Equals(a, b, StringComparison.Ordinal)
        End If
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

#Region " Properties "

    Public ReadOnly Property Path() As String
        Get
            Return m_path
        End Get
    End Property

    Public ReadOnly Property DisplayName() As String
        Get
            If m_path = DesktopPath Then Return My.Resources.ControlStrings.Desktop
            If m_path = MyComputerPath Then Return My.Resources.ControlStrings.MyComputer
            If m_info Is Nothing OrElse m_info.Name = "" Then Return m_path
            Return m_info.Name
        End Get
    End Property

    ''' <summary>
    ''' False for the virtual folders and web folders, which have no place on a disk.
    ''' </summary>
    Public ReadOnly Property IsFileSystem() As Boolean
        Get
            Return m_info IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property IsFolder() As Boolean
        Get
            Return m_info Is Nothing OrElse TypeOf m_info Is DirectoryInfo
        End Get
    End Property

    Public ReadOnly Property Exists() As Boolean
        Get
            Return m_info Is Nothing OrElse m_info.Exists
        End Get
    End Property

    ''' <summary>
    ''' A symbolic link (reparse point) or a Windows shortcut file.
    ''' </summary>
    Public ReadOnly Property IsLink() As Boolean
        Get
            If m_info Is Nothing OrElse Not m_info.Exists Then Return False
            Return (m_info.Attributes And FileAttributes.ReparsePoint) <> 0 OrElse _
                String.Equals(m_info.Extension, ".lnk", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

    ''' <summary>
    ''' A web folder, reached through http or https rather than the file system.
    ''' </summary>
    Public ReadOnly Property IsSharePoint() As Boolean
        Get
            Return m_path.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse _
                m_path.StartsWith("https://", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

    Public ReadOnly Property IsHidden() As Boolean
        Get
            If m_info Is Nothing OrElse Not m_info.Exists Then Return False
            Return (m_info.Attributes And FileAttributes.Hidden) <> 0
        End Get
    End Property

    ''' <summary>
    ''' The length of a file in bytes, 0 for a folder.
    ''' </summary>
    Public ReadOnly Property Size() As Long
        Get
            Dim file As FileInfo = TryCast(m_info, FileInfo)
            If file Is Nothing OrElse Not file.Exists Then Return 0
            Return file.Length
        End Get
    End Property

    Public ReadOnly Property LastWriteTime() As Date
        Get
            If m_info Is Nothing OrElse Not m_info.Exists Then Return Date.MinValue
            Return m_info.LastWriteTime
        End Get
    End Property

    Public ReadOnly Property CreationTime() As Date
        Get
            If m_info Is Nothing OrElse Not m_info.Exists Then Return Date.MinValue
            Return m_info.CreationTime
        End Get
    End Property

    ''' <summary>
    ''' The folder holding this item: a drive's parent is the computer, the computer's parent
    ''' the desktop, and the desktop has none.
    ''' </summary>
    Public ReadOnly Property Parent() As CShItem
        Get
            If m_info Is Nothing Then
                If m_path = MyComputerPath Then Return GetDeskTop()
                Return Nothing
            End If
            Dim folder As String = IO.Path.GetDirectoryName(m_path)
            If String.IsNullOrEmpty(folder) Then Return New CShItem(MyComputerPath)
            Return New CShItem(folder)
        End Get
    End Property

#End Region

#Region " Contents "

    ''' <summary>
    ''' The subfolders of a folder, sorted. A folder that cannot be read has none.
    ''' </summary>
    Public Function GetDirectories() As ArrayList
        Dim list As New ArrayList()
        Select Case m_path
            Case DesktopPath
                list.Add(New CShItem(MyComputerPath))
                AddEntries(list, Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), True)
            Case MyComputerPath
                If IO.Path.DirectorySeparatorChar = "/"c Then
                    list.Add(New CShItem("/"))
                Else
                    For Each drive As String In Directory.GetLogicalDrives()
                        list.Add(New CShItem(drive))
                    Next
                End If
            Case Else
                If IsFolder Then AddEntries(list, m_path, True)
        End Select
        list.Sort()
        Return list
    End Function

    ''' <summary>
    ''' The files of a folder, in the order the file system gives them. A folder that cannot be
    ''' read has none.
    ''' </summary>
    Public Function GetFiles() As ArrayList
        Dim list As New ArrayList()
        If m_path = DesktopPath Then
            AddEntries(list, Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), False)
        ElseIf m_info IsNot Nothing AndAlso IsFolder Then
            AddEntries(list, m_path, False)
        End If
        Return list
    End Function

    Private Shared Sub AddEntries(ByVal list As ArrayList, ByVal folder As String, ByVal folders As Boolean)
        If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then Exit Sub
        Dim entries() As String
        Try
            If folders Then
                entries = Directory.GetDirectories(folder)
            Else
                entries = Directory.GetFiles(folder)
            End If
        Catch ex As UnauthorizedAccessException
            Exit Sub
        Catch ex As IOException
            Exit Sub
        End Try
        For Each entry As String In entries
            list.Add(New CShItem(entry))
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Folders come before files, then names in the current culture ignoring case.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim other As CShItem = DirectCast(obj, CShItem)
        If IsFolder <> other.IsFolder Then
            If IsFolder Then Return -1
            Return 1
        End If
        Dim result As Integer = String.Compare(DisplayName, other.DisplayName, StringComparison.CurrentCultureIgnoreCase)
        If result = 0 Then result = String.CompareOrdinal(m_path, other.m_path)
        Return result
    End Function

    Public Overrides Function ToString() As String
        Return DisplayName
    End Function

End Class
