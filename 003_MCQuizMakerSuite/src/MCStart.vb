''' <summary>
''' The note shown before a quiz is previewed (ViewQuizButtonBefore, while
''' My.Settings.ShowViewSplash is True). OK sets FeedBack so the preview goes ahead, and can
''' turn the note off; Cancel leaves FeedBack False and the preview is dropped.
''' </summary>
Public Class MCStart

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If CheckBox1.Checked Then
            My.Settings.ShowViewSplash = False
            My.Settings.Save()
        End If
        FeedBack = True
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        FeedBack = False
        Me.Close()
    End Sub

End Class
