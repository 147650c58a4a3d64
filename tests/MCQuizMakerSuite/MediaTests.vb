Imports System.Drawing
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The media and format dialogs and what they hand to the quiz: a media file inserted through a
''' viewer (MediaForm) and FindExecutable's answer before it, the sounds of FrmSound, the
''' background of BackImage and the question marker of QuestionMarker, each seen in the exported
''' quiz page or the files beside it.
''' </summary>
Public Class MediaTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "media_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly images As String

    Public Sub New()
        UserProjectsFolder = Path.Combine(root, "projects")
        UserTempFolder = Path.Combine(root, "temp")
        images = Path.Combine(UserProjectsFolder, "Resources", "Images")
        Directory.CreateDirectory(images)
        Directory.CreateDirectory(Path.Combine(UserProjectsFolder, "Resources", "Sounds"))
        Directory.CreateDirectory(Path.Combine(UserProjectsFolder, "Templates"))
        For Each name As String In New String() {"arrow1.gif", "correct.gif", "incorrect.gif", "f.gif", "missing.gif", "info.gif", "bkground3.gif"}
            File.WriteAllBytes(Path.Combine(images, name), New Byte() {71, 73, 70, 56, 57, 97})
        Next
        For Each name As String In New String() {"tt.wav", "cuckoo.wav", "gong.wav"}
            File.WriteAllBytes(Path.Combine(UserProjectsFolder, "Resources", "Sounds", name), New Byte() {82, 73, 70, 70})
        Next
        ResourcesManager = New LanguageResources(Path.Combine(root, "none.xml"))
        QResourcesManager = New LanguageResources(Path.Combine(root, "none.xml"))
        RegisteredUser = False
        Settings.EmailWarningHide = "True"
        Settings.BackgroundImage = ""
        Settings.BackgroundColor = "silver"
        Settings.LocalHostSet = False
        CGIMailerSet = False
        DataBaseSaveOption = False
        SCORM = False
        SaveOption = 0
        m_ProgramType = PROGRAM_TYPE.ProgramQuiz
        MCQuizObj = New clsMCQuiz
        CurrentQuizObject = MCQuizObj
        MCQuizObj.QuizTitle = "Media"
        MCQuizObj.Add("Which animal?", New String() {"cat", "dog"}, 1, New clsMCQuiz.structPicture)
        MCQuizObj.SyncArrays(0)
        ReDim AnsTips(7, 0)
        ReDim QuestionExplanation(0)
        ReDim MultiAnswers(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' What the dialogs switched on is switched off again for the tests that follow.
        CGIMailerSet = False
        DataBaseSaveOption = False
        SaveOption = 0
        Settings.LocalHostSet = False
        Settings.BackgroundImage = ""
        Settings.BackgroundColor = "silver"
        Settings.SoundOne = ""
        Settings.SoundTwo = ""
        Try
            Directory.Delete(root, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Shared ReadOnly Property Settings As MC_Quiz_Maker_Suite.My.MySettings
        Get
            Return MC_Quiz_Maker_Suite.My.MySettings.Default
        End Get
    End Property

    ''' <summary>The HTML export into root\out: the page's text.</summary>
    Private Function ExportedPage() As String
        SaveOption = 1
        Directory.CreateDirectory(Path.Combine(root, "out"))
        Assert.True(MCQuizObj.SaveAsHTML(Path.Combine(root, "out", "Media.MCQuiz")))
        Assert.True(BackGroundWorkerSuccess)
        Return File.ReadAllText(Path.Combine(root, "out", "Media.html"))
    End Function

    <Fact>
    Public Sub InsertedMediaFileBecomesTheQuestionsShowHideButton()
        Dim clip As String = Path.Combine(root, "clip.wmv")
        File.WriteAllBytes(clip, New Byte() {48, 38, 178, 117})
        MEDFileName = clip
        Dim viewer As New MediaForm
        Assert.True(viewer.IncludeMedia())

        ' The question's picture is the viewer's picture beside the copied file.
        Assert.Equal(Path.Combine(images, "clip.wmv.gif"), MEDFileName)
        Assert.Equal(New Byte() {48, 38, 178, 117}, File.ReadAllBytes(Path.Combine(images, "clip.wmv")))
        Using picture As Image = Image.FromFile(MEDFileName)
            Assert.Equal(160, picture.Width)
        End Using

        Dim media As New clsMCQuiz.structPicture
        media.Path = MEDFileName
        media.Width = 100
        media.Height = 75
        MCQuizObj.Image(0) = media
        Dim page As String = ExportedPage()
        Assert.Contains("showHide(1,'", page)
        Assert.Contains("clip.wmv',200,200)>Media #1 show - hide</BUTTON>", page)
        Assert.True(File.Exists(Path.Combine(root, "out", "Resources", "Images", "clip.wmv")))
        viewer.Dispose()
    End Sub

    <Fact>
    Public Sub FindExecutableAnswersForMediaFilesOnly()
        Dim result As String = "unchanged"
        Assert.Equal(2L, FindExecutable(Path.Combine(root, "absent.mov"), Nothing, result))
        Assert.Equal("", result)

        File.WriteAllText(Path.Combine(root, "notes.txt"), "x")
        Assert.Equal(31L, FindExecutable("notes.txt", root, result))

        File.WriteAllText(Path.Combine(root, "movie.MOV"), "x")
        Assert.True(FindExecutable("movie.MOV", root, result) > 32)
        Assert.NotEqual("", result)
        Assert.DoesNotContain("wmplayer", result)
    End Sub

    <Fact>
    Public Sub ChosenSoundsArePlayedByTheExportedQuiz()
        Dim dialog As New FrmSound
        dialog.Show()
        dialog.ComboBox1.SelectedItem = "gong.wav"
        dialog.ComboBox2.SelectedIndex = 0
        dialog.btnOK.PerformClick()

        Assert.Equal("Resources\Sounds\gong.wav", MCQuizObj.SoundOne)
        Assert.Equal("", MCQuizObj.SoundTwo)
        Assert.Equal("Resources\Sounds\gong.wav", Settings.SoundOne)

        Dim page As String = ExportedPage()
        Assert.Contains("SOUNDON1= 1;SOUNDON2= 0;", page)
        Assert.Contains("sound[ 1] ='Resources/Sounds/gong.wav';", page)
        Assert.True(File.Exists(Path.Combine(root, "out", "Resources", "Sounds", "gong.wav")))
    End Sub

    <Fact>
    Public Sub BackgroundImageOrColourGoesIntoTheExportedQuiz()
        Dim dialog As New BackImage
        dialog.Show()
        dialog.SelectImage("bkground3.gif")
        dialog.StoreChoice()
        Assert.Equal("Resources/Images/bkground3.gif", MCQuizObj.BackgroundImage)
        Assert.Equal("Resources/Images/bkground3.gif", Settings.BackgroundImage)
        Dim page As String = ExportedPage()
        Assert.Contains("<body background =""Resources/Images/bkground3.gif""", page)

        ' A colour means no picture.
        dialog.SetColour(Color.FromArgb(255, 17, 34, 51))
        dialog.StoreChoice()
        Assert.Equal("", Settings.BackgroundImage)
        Assert.Equal("#112233", Settings.BackgroundColor)
        Assert.Equal(17, Settings.BackColor2)
        page = ExportedPage()
        Assert.Contains("#112233", page)
        Assert.DoesNotContain("bkground3", page)
        dialog.Close()
    End Sub

    <Fact>
    Public Sub ChosenQuestionMarkerIsThePictureTheExportCopies()
        File.WriteAllBytes(Path.Combine(images, "arrow1.gif"), New Byte() {1, 2, 3})
        Dim dialog As New QuestionMarker
        dialog.StoreMarker("arrow1c")

        Using marker As Image = Image.FromFile(Path.Combine(images, "arrow1.gif"))
            Assert.Equal(MC_Quiz_Maker_Suite.My.Resources.arrow1c.Size, marker.Size)
        End Using
        ExportedPage()
        Assert.Equal(File.ReadAllBytes(Path.Combine(images, "arrow1.gif")), File.ReadAllBytes(Path.Combine(root, "out", "Resources", "Images", "arrow1.gif")))
        dialog.Dispose()
    End Sub

End Class
