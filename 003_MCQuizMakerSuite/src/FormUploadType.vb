''' <summary>
''' Asks which export of the quiz is uploaded (mnuIFtpUpload). The caller reads CheckBox1 to
''' CheckBox5: web page, encrypted web page, web archive, PHP page, ebook. Only one box is ticked
''' at a time. Cancel sets FeedBack to True, OK leaves it False.
''' </summary>
Public Class FormUploadType

    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, CheckBox3.CheckedChanged, CheckBox4.CheckedChanged, CheckBox5.CheckedChanged
        If Not CType(sender, CheckBox).Checked Then Exit Sub
        For Each Box As CheckBox In New CheckBox() {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5}
            If Box IsNot sender Then Box.Checked = False
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not (CheckBox1.Checked Or CheckBox2.Checked Or CheckBox3.Checked Or CheckBox4.Checked Or CheckBox5.Checked) Then
            MsgBox("Please choose the form of the quiz you would like to upload.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        FeedBack = False
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FeedBack = True
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FormUploadType_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing with the title bar is a cancel too.
        If Me.DialogResult <> DialogResult.OK Then FeedBack = True
    End Sub

End Class
