''' <summary>
''' The click the Browser's navigation buttons make (the sound resource "click").
''' </summary>
Friend Module Sounds

    Private m_click As System.Media.SoundPlayer

    ''' <summary>
    ''' Plays the click without waiting for it to end.
    ''' </summary>
    Public Sub Click()
        If m_click Is Nothing Then
            m_click = New System.Media.SoundPlayer(My.Resources.Resources.click)
            m_click.Load()
        End If
        m_click.Play()
    End Sub

End Module
