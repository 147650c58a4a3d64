''' <summary>
''' A large editor for the question or an answer. The caller fills TextBox1 and copies its text
''' back when FeedBack is True after ShowDialog (OK); Cancel leaves FeedBack False.
''' </summary>
Public Class FrmBigEdit

    Private Sub FrmBigEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LangChoiceInterface = "de" Then btnCancel.Text = "Abbrechen"
        ' The main window's boxes separate lines with a bare line feed, which a text box only
        ' shows as a line break in the CR LF form.
        TextBox1.Text = Replace(Replace(TextBox1.Text, vbCrLf, vbLf), vbLf, vbCrLf)
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FeedBack = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FeedBack = False
    End Sub

End Class
