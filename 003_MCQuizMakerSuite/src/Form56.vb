''' <summary>
''' Tells the user that the program restarts and restarts it (Restart), e.g. after the user data
''' have been reset.
''' </summary>
Public Class Form56

    ''' <summary>Shows the notice, then ends this instance of the program and starts a new one.</summary>
    Public Sub Restart()
        If LangChoiceInterface = "de" Then Label1.Text = "Der MC Quiz Maker wird jetzt neu gestartet."
        Me.ShowDialog()
        Application.Restart()
    End Sub

End Class
