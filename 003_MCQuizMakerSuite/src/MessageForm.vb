''' <summary>
''' A question with Yes and No buttons. The caller puts the question into Label1 and reads the
''' answer from FeedBack after ShowDialog: Yes sets it True, No sets it False.
''' </summary>
Public Class MessageForm

    Private Sub MessageForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LangChoiceInterface = "de" Then
            btnYes.Text = "Ja"
            btnNo.Text = "Nein"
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

End Class
