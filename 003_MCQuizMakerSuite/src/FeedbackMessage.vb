''' <summary>
''' Edits the two messages a quiz with a pass percentage shows at the end: the one for a failed
''' and the one for a passed quiz (My.Settings.FeedbackMessage / FeedbackMessageSuccess, which the
''' page generator puts in place of the template's default sentences).
''' </summary>
Public Class FeedbackMessage

    Private Sub FeedbackMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = My.Settings.FeedbackMessage
        TextBox2.Text = My.Settings.FeedbackMessageSuccess
        If LangChoiceInterface = "de" Then
            Me.Text = "Rückmeldungen des Quiz"
            Label1.Text = "Meldung, wenn das Quiz nicht bestanden ist:"
            Label2.Text = "Meldung, wenn das Quiz bestanden ist:"
            btnCancel.Text = "Abbrechen"
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        My.Settings.FeedbackMessage = Trim(TextBox1.Text)
        My.Settings.FeedbackMessageSuccess = Trim(TextBox2.Text)
        My.Settings.Save()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
