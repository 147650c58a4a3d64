''' <summary>
''' The note shown before a media file is chosen for the question (ShowMediaWarning). The caller
''' puts the text into Label1 and goes on only while FeedBack is True: Continue sets it True,
''' Cancel False. The tick box turns the note off for later (My.Settings.ShowMediaWarning).
''' </summary>
Public Class MessageFormMedia

    Private Sub MessageFormMedia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Closing with the title bar is a cancel.
        FeedBack = False
        If LangChoiceInterface = "de" Then
            btnYes.Text = "Weiter"
            btnNo.Text = "Abbrechen"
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

    Private Sub MessageFormMedia_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If CheckBox1.Checked Then
            My.Settings.ShowMediaWarning = False
            My.Settings.Save()
        End If
    End Sub

End Class
