' Stand-in for shell32.dll's FindExecutable (a Windows DLL Declare), which finds the program Windows has
' registered for a file. There are no Windows file associations here: the media files the quiz maker
' inserts are shown by its own viewers (MediaForm, QTMediaForm, frmMainSWF over stubs/MediaPlayerStandIn.vb),
' so for those the program itself is the executable found. Return values as in Windows: above 32 = found,
' 2 = file not found, 31 = no program for this kind of file.
Imports System.IO

Public Module Shell32Exec

    Private ReadOnly MediaTypes() As String = {".avi", ".mid", ".mpg", ".mp3", ".mov", ".wma", ".wmv", ".mp4", ".wav", ".swf", ".asf"}

    ''' <summary>
    ''' The program that opens lpFile (relative to lpDirectory when that is given) goes into
    ''' lpResult; returns 42 then, 2 when the file does not exist, 31 when no program shows it.
    ''' </summary>
    Public Function FindExecutable(ByVal lpFile As String, ByVal lpDirectory As String, ByRef lpResult As String) As Long
        Dim Name As String = lpFile.Replace("\"c, Path.DirectorySeparatorChar)
        If lpDirectory <> "" And Not Path.IsPathRooted(Name) Then Name = Path.Combine(lpDirectory.Replace("\"c, Path.DirectorySeparatorChar), Name)
        lpResult = ""
        If Not File.Exists(Name) Then Return 2
        If Array.IndexOf(MediaTypes, LCase(Path.GetExtension(Name))) < 0 Then Return 31
        lpResult = System.Windows.Forms.Application.ExecutablePath
        Return 42
    End Function

End Module
