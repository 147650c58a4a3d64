Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The program's start as Sub Main and the reminder screen run it: PrepareProgram (folders, first-run
''' setup, language files, registration), then Start on MCStartup, which opens the main window built
''' on BaseForm; its toolbar drives the question navigation.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartOpensTheMainWindowAndTheToolbarsNextStartsASecondQuestion()
        ' A GUID-named folder keeps runs apart; it is deleted in Finally.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "MCQuizStartTest_" & Guid.NewGuid().ToString("N"))
        Dim Dialogs As New DialogWatch
        StartInstall(Folder)
        Assert.Equal(Folder, UserProjectsFolder)
        ' The expected path is built with a literal backslash, so it assumes Windows separators.
        Assert.Equal(Folder & "\Resources\Temp", UserTempFolder)
        Assert.False(RegisteredUser)
        Assert.NotNull(ResourcesManager)

        Dim Reminder As MCStartup = MC_Quiz_Maker_Suite.My.MyProject.Forms.MCStartup
        Reminder.Show()
        ' Button2 starts the program; Last() takes the newest main window, as earlier ones may
        ' still be open.
        Reminder.Button2.PerformClick()
        Dim Main As MultipleChoiceQuizMaker = Application.OpenForms.OfType(Of MultipleChoiceQuizMaker)().Last()
        Try
            Assert.False(Reminder.Visible)
            Assert.True(Main.Visible)
            Assert.Equal("1", Main.LblQuestionNumber.Text)

            Main.txtQuizTitle.Text = "Capitals"
            Main.txtQuestion.Text = "What is the capital of France?"
            Dim Answers As Control() = Main.panAnswers.Controls.OfType(Of RichTextBox)().ToArray()
            ' A new question shows five answer boxes.
            Assert.Equal(5, Answers.Length)
            Answers(0).Text = "Paris"
            Answers(1).Text = "Lyon"

            ClickToolbar(Main, Main.tlbBNextQuestion)

            Assert.Equal("2", Main.LblQuestionNumber.Text)
            Assert.Equal("", Main.txtQuestion.Text)
            ' The second question is not stored yet; only the first is, with Paris as its first
            ' answer.
            Assert.Equal(1, MCQuizObj.Count)
            Assert.Equal("What is the capital of France?", MCQuizObj.Question(0))
            Assert.Equal("Paris", MCQuizObj.Answers(0, 0))
        Finally
            Main.Hide()
            Reminder.Hide()
            Dialogs.Dispose()
            ForgetInstall()
            Directory.Delete(Folder, True)
        End Try
        ' Checked after Dialogs is disposed: no dialog appeared during the start or the click.
        Assert.Empty(Dialogs.Seen)
    End Sub

    <Fact>
    Public Sub FirstRunWritesTheQuizLanguageFileOfEachLanguageItWrites()
        ' A machine without the shared language folder; the projects folder is there already.
        Dim Common As String = Path.Combine(Path.GetTempPath(), "common_" & Guid.NewGuid().ToString("N"))
        Dim Projects As String = Path.Combine(Common, "My Quizzes")
        Directory.CreateDirectory(Projects)
        ' The globals are saved here and restored in Finally, so later tests see their own
        ' settings.
        Dim OldCommon As String = CommonApplicationFolder
        Dim OldProjects As String = UserProjectsFolder
        CommonApplicationFolder = Common
        UserProjectsFolder = Projects
        Try
            FirstorNewRun()
            ' Every language gets its quiz-language file, but only English gets the interface
            ' file.
            For Each Code As String In New String() {"en", "de", "es", "fr"}
                Assert.True(File.Exists(Path.Combine(Common, "Tornenor", "language", Code, "QResource.xml")), Code)
            Next
            Assert.True(File.Exists(Path.Combine(Common, "Tornenor", "language", "en", "Resource.xml")))
        Finally
            CommonApplicationFolder = OldCommon
            UserProjectsFolder = OldProjects
            Directory.Delete(Common, True)
        End Try
    End Sub

End Class
