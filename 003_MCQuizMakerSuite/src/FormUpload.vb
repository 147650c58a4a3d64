''' <summary>
''' Asks before the web-archive upload (FTP2). Upload closes with OK and FeedBack True, and the quiz
''' is then saved as a web archive and opened in the FTP window; Cancel closes with Cancel and
''' FeedBack False.
''' </summary>
Public Class FormUpload

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FeedBack = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FeedBack = False
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
