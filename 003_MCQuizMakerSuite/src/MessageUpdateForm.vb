''' <summary>
''' Tells the user that a newer version can be downloaded (text in Label1). Download sets FeedBack
''' True, Later sets it False. The check box turns the message off (My.Settings.ShowUpdateMessage).
''' </summary>
Public Class MessageUpdateForm

    Private Sub MessageUpdateForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = Not My.Settings.ShowUpdateMessage
        If LangChoiceInterface = "de" Then
            btnYes.Text = "Herunterladen"
            btnNo.Text = "Später"
            CheckBox1.Text = "Diese Meldung nicht mehr anzeigen"
        End If
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        FeedBack = True
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        FeedBack = False
        Me.Close()
    End Sub

    Private Sub MessageUpdateForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If My.Settings.ShowUpdateMessage = CheckBox1.Checked Then
            My.Settings.ShowUpdateMessage = Not CheckBox1.Checked
            My.Settings.Save()
        End If
    End Sub

End Class
