''' <summary>
''' Moves the program between the reminder screen (MCStartup) and the main window.
''' </summary>
Friend Module ControlForm

    ''' <summary>Start on the reminder screen: opens the main window; the reminder then hides itself.</summary>
    Public Sub StartMainWindow()
        OpenNewMainWindow()
    End Sub

    ''' <summary>
    ''' The main window of an unregistered copy has closed (registered copies end there). The
    ''' reminder screen comes back: Start opens a new main window, closing it ends the program.
    ''' </summary>
    Public Sub BackToReminder()
        MCStartup.Show()
        MCStartup.Activate()
    End Sub

    ''' <summary>
    ''' Opens a fresh main window with an empty quiz (its Load makes a new MCQuizObj). The callers
    ''' then close the window they run in, with NewQuizStart = 1 so that the close does not go
    ''' back to the reminder screen.
    ''' </summary>
    Public Sub OpenNewMainWindow()
        Dim mainWindow As New MultipleChoiceQuizMaker
        mainWindow.Show()
    End Sub

End Module
