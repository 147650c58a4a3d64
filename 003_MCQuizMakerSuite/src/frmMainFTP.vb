''' <summary>
''' The FTP window of the web-archive upload (FTP2): the uploader of MainForm, shown beside the
''' main window, at the place and size it had last time (frmMainFTPLocation, frmMainFTPSize).
''' </summary>
Public Class frmMainFTP
    Inherits MainForm

    Private Sub frmMainFTP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Place As Point = My.Settings.frmMainFTPLocation
        If Screen.PrimaryScreen.Bounds.Contains(Place) Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = Place
        End If
        Me.Size = My.Settings.frmMainFTPSize
    End Sub

    Private Sub frmMainFTP_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.frmMainFTPLocation = Me.Location
        My.Settings.frmMainFTPSize = Me.Size
        My.Settings.Save()
    End Sub

End Class
