Option Explicit On

''' <summary>
''' First step of the import wizard: chooses the RTF or text file of questions. Next hands it to
''' ImportWizard2, which reads it and adds its questions to the quiz; the wizard closes once
''' questions were added and stays open after Back. QuestionsAdded tells the caller how many.
''' </summary>
Public Class ImportWizard

    Public QuestionsAdded As Integer = 0

    Private Sub ImportWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The resource ImportInfo describes the file format; without it the designer's text stays.
        If My.Resources.ImportInfo <> "" Then Label1.Text = My.Resources.ImportInfo
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then txtFile.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If Not My.Computer.FileSystem.FileExists(txtFile.Text) Then
            Dim dlg As New MessageFormOK
            dlg.Label1.Text = "The file " & txtFile.Text & " does not exist."
            dlg.ShowDialog()
            Exit Sub
        End If
        ' RTFtoHTML moves ImportWizard2's default instance, so that instance is shown; it is
        ' disposed afterwards so that the next import starts with a new one.
        ImportWizard2.SourceFile = txtFile.Text
        ImportWizard2.ShowDialog()
        QuestionsAdded = ImportWizard2.QuestionsAdded
        ImportWizard2.Dispose()
        If QuestionsAdded > 0 Then Me.Close()
    End Sub

End Class
