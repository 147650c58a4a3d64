''' <summary>
''' A message with an OK button. The caller puts the text into Label1.
''' </summary>
Public Class MessageFormOK

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
