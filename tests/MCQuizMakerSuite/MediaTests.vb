Imports System.Drawing
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The media and format dialogs and what they hand to the quiz: a media file inserted through a
''' viewer (MediaForm), the sounds of FrmSound, the background of BackImage and the question
''' marker of QuestionMarker, each seen in the exported quiz page or the files beside it.
''' </summary>
Public Class MediaTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets its own root named from a new
    ''' GUID, and a folder is never shared between tests or between runs.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "media_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly dialogs As New DialogWatch
    ''' <summary>
    ''' The viewer copies media into this folder and the marker dialog writes its picture here. The
    ''' assertions compare these files with the copies that the export leaves under root\out.
    ''' </summary>
    Private ReadOnly images As String = Path.Combine(root, "My Quizzes", "Resources", "Images")

    Public Sub New()
        ' The tests below pick the background and the gong sound by name, so these files must
        ' already be in the projects folder.
        PrepareProjects(root, "bkground3.gif", "cuckoo.wav", "gong.wav")
        ' The array holds the question, then the number of the correct answer, then the answers.
        NewQuiz("Media", New String() {"Which animal?", "1", "cat", "dog"})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp(root, dialogs)
    End Sub

    ''' <summary>The HTML export into root\out: the page's text.</summary>
    Private Function ExportedPage() As String
        ' The export goes to root\out rather than the projects folder, so any file found under
        ' out\Resources must have been copied there by the export itself.
        Return QuizSetup.ExportedPage(Path.Combine(root, "out", "Media.MCQuiz"))
    End Function

    <Fact>
    Public Sub InsertedMediaFileBecomesTheQuestionsShowHideButton()
        ' The clip lies outside the projects folder, so IncludeMedia has to copy it into Images
        ' before the quiz can use it.
        Dim clip As String = Path.Combine(root, "clip.wmv")
        File.WriteAllBytes(clip, New Byte() {48, 38, 178, 117})
        MEDFileName = clip
        Dim viewer As New MediaForm
        Assert.True(viewer.IncludeMedia())

        ' The question's picture is the viewer's picture beside the copied file.
        Assert.Equal(Path.Combine(images, "clip.wmv.gif"), MEDFileName)
        Assert.Equal(New Byte() {48, 38, 178, 117}, File.ReadAllBytes(Path.Combine(images, "clip.wmv")))
        ' Using releases the file handle before Dispose deletes root.
        Using picture As Image = Image.FromFile(MEDFileName)
            Assert.Equal(160, picture.Width)
        End Using

        ' The question index is 0, but the button text counts from 1, so the button reads "Media
        ' #1".
        Dim media As New clsMCQuiz.structPicture
        media.Path = MEDFileName
        media.Width = 100
        media.Height = 75
        MCQuizObj.Image(0) = media
        Dim page As String = ExportedPage()
        Assert.Contains("showHide(1,'", page)
        Assert.Contains("clip.wmv',200,200)>Media #1 show - hide</BUTTON>", page)
        ' The export copies the media file as well as its picture.
        Assert.True(File.Exists(Path.Combine(root, "out", "Resources", "Images", "clip.wmv")))
        viewer.Dispose()
    End Sub

    <Fact>
    Public Sub ChosenSoundsArePlayedByTheExportedQuiz()
        ' The dialog is shown before its controls are set, so they behave as they would on screen.
        Dim dialog As New FrmSound
        dialog.Show()
        dialog.ComboBox1.SelectedItem = "gong.wav"
        dialog.ComboBox2.SelectedIndex = 0
        dialog.btnOK.PerformClick()

        ' The sound is stored with backslashes, relative to the projects folder, and Settings
        ' keeps it too. An empty SoundTwo shows that index 0 of ComboBox2 leaves the second sound
        ' unset.
        Assert.Equal("Resources\Sounds\gong.wav", MCQuizObj.SoundOne)
        Assert.Equal("", MCQuizObj.SoundTwo)
        Assert.Equal("Resources\Sounds\gong.wav", Settings.SoundOne)

        Dim page As String = ExportedPage()
        ' The flags follow which sounds are set: 1 for the chosen sound, 0 for the empty one. The
        ' page's path uses forward slashes.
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

        ' Format > Quiz background > Default background colour takes the picture away again.
        Dim Main As New MultipleChoiceQuizMaker
        ' The main window is never shown and is disposed afterwards, because closing it would
        ' bring back the reminder screen.
        Main.mnuISetDefaultBackgroundColour.PerformClick()
        Main.Dispose()
        Assert.DoesNotContain("bkground3", ExportedPage())

        ' A colour means no picture.
        dialog.SetColour(Color.FromArgb(255, 17, 34, 51))
        ' Choosing a colour empties BackgroundImage. The colour 17, 34, 51 becomes "#112233" (17 =
        ' 0x11, 34 = 0x22, 51 = 0x33), and BackColor2 holds its red part, 17.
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
        ' These three bytes are not a picture, so the size check below passes only once
        ' StoreMarker has replaced them with the arrow1c resource.
        File.WriteAllBytes(Path.Combine(images, "arrow1.gif"), New Byte() {1, 2, 3})
        Dim dialog As New QuestionMarker
        dialog.StoreMarker("arrow1c")

        Using marker As Image = Image.FromFile(Path.Combine(images, "arrow1.gif"))
            Assert.Equal(MC_Quiz_Maker_Suite.My.Resources.arrow1c.Size, marker.Size)
        End Using
        ' The page text itself is not used. Only the marker file that the export copies beside it
        ' is compared.
        ExportedPage()
        Assert.Equal(File.ReadAllBytes(Path.Combine(images, "arrow1.gif")), File.ReadAllBytes(Path.Combine(root, "out", "Resources", "Images", "arrow1.gif")))
        dialog.Dispose()
    End Sub

End Class
