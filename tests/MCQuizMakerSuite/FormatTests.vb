Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The Format choices of the main window as the next start finds them (the window's FormClosing
''' stores them, its Load reads them back), and the main window's framed labels, which must leave
''' room for their text (Mono draws no text in a label too low for one line).
''' </summary>
Public Class FormatTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "format_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' The start as Sub Main runs it, in an own projects folder that is there already and at
        ' this program version (so the install folder's QuizResources are not needed).
        Dim images As String = Path.Combine(root, "My Quizzes", "Resources", "Images")
        Directory.CreateDirectory(images)
        File.WriteAllBytes(Path.Combine(images, "bkground05.gif"), New Byte() {71, 73, 70})
        ' The settings of a new install (see StartTests).
        MC_Quiz_Maker_Suite.My.MySettings.Default.Reset()
        MC_Quiz_Maker_Suite.My.MySettings.Default.UserCustomProjectsFolder = True
        MC_Quiz_Maker_Suite.My.MySettings.Default.UserProjectsFolder = root & "\My Quizzes"
        SaveSetting("MC Quiz Maker Express", "Version", "ProgramVersion", GetType(BaseForm).Assembly.GetName().Version.ToString)
        Startup.PrepareProgram()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        With MC_Quiz_Maker_Suite.My.MySettings.Default
            .UserCustomProjectsFolder = False
            .UserProjectsFolder = ""
            .BackgroundImage = ""
            .ImageBorder = False
            .Save()
        End With
        Try
            Directory.Delete(root, True)
        Catch ex As IOException
        End Try
    End Sub

    <Fact>
    Public Sub BackgroundImageAndImageBorderAreKeptForTheNextStart()
        ' The background picture chosen in an earlier session (BackImage stores it relative to
        ' the projects folder, as the quiz pages use it).
        MC_Quiz_Maker_Suite.My.MySettings.Default.BackgroundImage = "Resources/Images/bkground05.gif"
        MC_Quiz_Maker_Suite.My.MySettings.Default.ImageBorder = False
        Dim Main As New MultipleChoiceQuizMaker
        Main.Show()
        Assert.Equal("Resources/Images/bkground05.gif", MCQuizObj.BackgroundImage)
        Assert.True(Main.mnuIRemoveImageBorder.Checked)

        ' Format > Image position > Remove image border, clicked to show the border again.
        Main.mnuIRemoveImageBorder.PerformClick()
        ' Closing the main window brings the reminder screen back (never closed here: that ends
        ' the program).
        Main.Close()
        MC_Quiz_Maker_Suite.My.MyProject.Forms.MCStartup.Hide()

        Assert.True(MC_Quiz_Maker_Suite.My.MySettings.Default.ImageBorder)
        Assert.Equal("Resources/Images/bkground05.gif", MC_Quiz_Maker_Suite.My.MySettings.Default.BackgroundImage)
    End Sub

    <Fact>
    Public Sub FramedLabelsOfTheMainWindowAreHighEnoughForTheirText()
        ' The text rendering Sub Main chooses for every window.
        Application.SetCompatibleTextRenderingDefault(False)
        Dim Main As New MultipleChoiceQuizMaker
        Main.Show()
        Try
            Main.LblQuestionNumber.Text = "12"
            For Each Framed As Label In New Label() {Main.LblQuestionNumber, Main.lblImageHeight, Main.lblImageWidth}
                Assert.True(Framed.ClientSize.Height >= Framed.Font.Height, Framed.Name & " is too low for its text")
            Next
        Finally
            Main.Hide()
            Main.Dispose()
            Application.SetCompatibleTextRenderingDefault(True)
        End Try
    End Sub

End Class
