Imports System.IO
Imports System.Text

''' <summary>
''' Shows the HTML of a template for editing (the main window's template command and the task
''' manager's) and saves it through SaveFile1, whose file name and folder the caller sets to the
''' template's place in the projects folder, so that the quiz pages use it from then on.
''' </summary>
Public Class frmViewTemplate

    Private Sub frmViewTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Size = My.Settings.frmViewTemplateSize
        Me.Location = My.Settings.frmViewTemplateLocation
        MnuFile.Text = InterfaceChange("mnuIFile.Text", MnuFile.Text)
        MnuSave.Text = InterfaceChange("mnuISave.Text", MnuSave.Text)
        MnuClose.Text = InterfaceChange("mnuIExit.Text", MnuClose.Text)
        Me.Text = Me.Text & " - " & SaveFile1.FileName
        TextBox1.Select(0, 0)
    End Sub

    Private Sub frmViewTemplate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.frmViewTemplateSize = Me.Size
            My.Settings.frmViewTemplateLocation = Me.Location
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Writes the text as UTF-8, as the program writes and reads its templates. A failed write is
    ''' reported and the text stays for another try.
    ''' </summary>
    Private Sub MnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSave.Click
        If SaveFile1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            Using Writer As New StreamWriter(SaveFile1.FileName, False, New UTF8Encoding(False))
                Writer.Write(TextBox1.Text)
            End Using
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub MnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuClose.Click
        Me.Close()
    End Sub

End Class
