Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The program's start as Sub Main and the reminder screen run it: PrepareProgram (folders, first-run
''' setup, language files, registration), then Start on MCStartup, which opens the main window built
''' on BaseForm; its toolbar drives the question navigation.
''' </summary>
Public Class StartTests

    ''' <summary>Raises the toolbar's ButtonClick for one of its buttons, as a click on it does.</summary>
    Private Shared Sub ClickToolbar(ByVal Bar As ToolBar, ByVal Button As ToolBarButton)
        GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(Bar, New Object() {New ToolBarButtonClickEventArgs(Button)})
    End Sub

    <Fact>
    Public Sub StartOpensTheMainWindowAndTheToolbarsNextStartsASecondQuestion()
        ' An existing install in its own projects folder, already at this program version, so the
        ' start tops it up instead of unpacking the install folder's QuizResources.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "MCQuizStartTest")
        Directory.CreateDirectory(Folder)
        ' The settings of a new install: on Mono a settings Save of an earlier test, made before a
        ' setting was ever read, leaves that setting empty (an empty FloatingMenuEnabled stops the
        ' main window's Load).
        MC_Quiz_Maker_Suite.My.MySettings.Default.Reset()
        MC_Quiz_Maker_Suite.My.MySettings.Default.UserCustomProjectsFolder = True
        MC_Quiz_Maker_Suite.My.MySettings.Default.UserProjectsFolder = Folder
        SaveSetting("MC Quiz Maker Express", "Version", "ProgramVersion", GetType(BaseForm).Assembly.GetName().Version.ToString)

        Startup.PrepareProgram()
        Assert.Equal(Folder, UserProjectsFolder)
        Assert.Equal(Folder & "\Resources\Temp", UserTempFolder)
        Assert.False(RegisteredUser)
        Assert.NotNull(ResourcesManager)

        Dim Reminder As MCStartup = MC_Quiz_Maker_Suite.My.MyProject.Forms.MCStartup
        Reminder.Show()
        Reminder.Button2.PerformClick()
        Dim Main As MultipleChoiceQuizMaker = Application.OpenForms.OfType(Of MultipleChoiceQuizMaker)().Last()
        Try
            Assert.False(Reminder.Visible)
            Assert.True(Main.Visible)
            Assert.Equal("1", Main.LblQuestionNumber.Text)

            Main.txtQuizTitle.Text = "Capitals"
            Main.txtQuestion.Text = "What is the capital of France?"
            Dim Answers As Control() = Main.panAnswers.Controls.OfType(Of RichTextBox)().ToArray()
            Assert.Equal(5, Answers.Length)
            Answers(0).Text = "Paris"
            Answers(1).Text = "Lyon"

            ClickToolbar(Main.tlbBaseForm, Main.tlbBNextQuestion)

            Assert.Equal("2", Main.LblQuestionNumber.Text)
            Assert.Equal("", Main.txtQuestion.Text)
            Assert.Equal(1, MCQuizObj.Count)
            Assert.Equal("What is the capital of France?", MCQuizObj.Question(0))
            Assert.Equal("Paris", MCQuizObj.Answers(0, 0))
        Finally
            Main.Hide()
            Reminder.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub FirstRunWritesTheQuizLanguageFileOfEachLanguageItWrites()
        ' A machine without the shared language folder; the projects folder is there already.
        Dim Common As String = Path.Combine(Path.GetTempPath(), "common_" & Guid.NewGuid().ToString("N"))
        Dim Projects As String = Path.Combine(Common, "My Quizzes")
        Directory.CreateDirectory(Projects)
        Dim OldCommon As String = CommonApplicationFolder
        Dim OldProjects As String = UserProjectsFolder
        CommonApplicationFolder = Common
        UserProjectsFolder = Projects
        Try
            FirstorNewRun()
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
