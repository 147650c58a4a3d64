''' <summary>
''' Holds the folders a Browser, ExpCombo or file dialog can start at or be rooted in.
''' </summary>
Public Class ExpTree

    ''' <summary>
    ''' None means no special folder: the desktop as root, or the root as start folder.
    ''' Desktop and MyComputer are the two virtual folders; the others name the
    ''' Environment.SpecialFolder of the same name.
    ''' </summary>
    Public Enum StartDir
        None
        Desktop
        MyComputer
        MyDocuments
        MyPictures
        MyMusic
        MyVideos
        DesktopDirectory
        UserProfile
    End Enum

    ''' <summary>
    ''' The item a StartDir stands for, or Nothing for None and for a special folder that this
    ''' system does not have.
    ''' </summary>
    Friend Shared Function GetItem(ByVal dir As StartDir) As CShItem
        Select Case dir
            Case StartDir.None
                Return Nothing
            Case StartDir.Desktop
                Return CShItem.GetDeskTop()
            Case StartDir.MyComputer
                Return New CShItem(CShItem.MyComputerPath)
        End Select
        Dim folder As String = Environment.GetFolderPath(CType([Enum].Parse(GetType(Environment.SpecialFolder), dir.ToString()), Environment.SpecialFolder))
        If folder = "" OrElse Not IO.Directory.Exists(folder) Then Return Nothing
        Return New CShItem(folder)
    End Function

End Class
