''' <summary>
''' The program's own browser window: it shows the quiz page written last (the file the save
''' reported, else temp.html in the projects folder) through the web-browser control.
''' </summary>
Public Class FrmHTMLView

    Private Sub FrmHTMLView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Size = My.Settings.FrmHTMLViewSize
        Me.Location = My.Settings.FmrHTMLViewLocation
        Dim Page As String = LastSavedPage()
        Me.Text = Me.Text & " - " & Page
        AxWebBrowser1.Navigate(Page)
    End Sub

    Private Sub FrmHTMLView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FrmHTMLViewSize = Me.Size
            My.Settings.FmrHTMLViewLocation = Me.Location
            My.Settings.Save()
        End If
    End Sub

End Class
