Imports System.Reflection
Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' Files and output of the main window: saving into the projects folder and opening through the
''' file dialogs, the page's password prompt as the access restrictions set it, the print copy
''' (makeHTML's print run) and the SCORM package's page.
''' </summary>
Public Class OutputTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "output_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly messages As New List(Of String)

    Public Sub New()
        PrepareProjects(root)
        NewQuiz("Addition quiz", New String() {"What is 2 + 2?", "1", "4", "5"}, New String() {"Which is a colour?", "2", "dog", "red"})
        ' Questions without a picture, as the main window stores them.
        MCQuizObj.Image(0) = New clsMCQuiz.structPicture With {.Path = "none"}
        MCQuizObj.Image(1) = MCQuizObj.Image(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp(root)
    End Sub

    <Fact>
    Public Sub QuizSavedInTheProjectsFolderOpensAgainThroughTheFileDialog()
        Dim quizFile As String = Path.Combine(root, "My Quizzes", "addition.MCQuiz")
        ' What the question and answer property dialogs store.
        MCQuizObj.Critical(1) = 1
        MCQuizObj.m_Hints(1) = "Think of the sky"
        MultiAnswers(1) = True
        QuestionExplanation(1) = "*PM*Red is a colour"
        AnsTips(1, 1) = "*TM*Right*TME*"
        AnsTips(0, 1) = "*C*"

        ' The save dialog accepts a file in the projects folder on the first try.
        WithDialogs(quizFile, messages, Sub() Assert.True(MCQuizObj.Save()))

        Assert.Empty(messages)
        Assert.True(File.Exists(quizFile))

        ' After the start, opening asks for the file instead of reloading the emergency copy.
        MCQuizObj = New clsMCQuiz
        CurrentQuizObject = MCQuizObj
        WithDialogs(quizFile, messages, Sub() Assert.True(MCQuizObj.Open()))

        Assert.Empty(messages)
        Assert.Equal("Addition quiz", MCQuizObj.QuizTitle)
        Assert.Equal("Which is a colour?", MCQuizObj.Question(1))
        Assert.Equal("red", MCQuizObj.Answers(1, 1))
        Assert.Equal(2, MCQuizObj.CorrectAnswer(1))
        Assert.Equal(1, MCQuizObj.Critical(1))
        Assert.Equal(0, MCQuizObj.Critical(0))
        Assert.Equal("Think of the sky", MCQuizObj.Hints(1))
        Assert.True(MultiAnswers(1))
        Assert.False(MultiAnswers(0))
        Assert.Equal("*PM*Red is a colour", QuestionExplanation(1))
        Assert.Equal("*TM*Right*TME*", AnsTips(1, 1))
        Assert.Equal("*C*", AnsTips(0, 1))
        Assert.True(String.IsNullOrEmpty(AnsTips(0, 0)))
    End Sub

    ''' <summary>Security > Quiz access restrictions: Restrict ticked or not, user password, tries, OK.</summary>
    Private Shared Sub Restrict(ByVal Restricted As Boolean, ByVal UserPassword As String, ByVal Tries As Integer)
        Dim Dialog As New Password
        Dialog.Show()
        Dialog.CheckBox1.Checked = Restricted
        Dialog.TextBox1.Text = UserPassword
        Dialog.NumericUpDown1.Value = Tries
        Dialog.btnOK.PerformClick()
        Dialog.Dispose()
    End Sub

    <Fact>
    Public Sub PageAsksForThePasswordOnlyWhileAccessIsRestricted()
        Restrict(True, "pw", 3)
        Dim page As String = ExportedPage(Path.Combine(root, "restricted.MCQuiz"))
        ' The page holds the password's SHA-256, not the password.
        Assert.Contains("Red=""30c952fab122c3f9759f02a6d95c3758b246b4fee239957b2d4fee46e26170c4""", page)
        Assert.DoesNotContain("Red=""pw""", page)
        Assert.Contains("var Amber= 3", page)

        ' Unticked with the password and tries still typed in, also once saved and opened again.
        Restrict(False, "pw", 3)
        Dim quizFile As String = Path.Combine(root, "My Quizzes", "restricted.MCQuiz")
        WithDialogs(quizFile, messages, Sub() Assert.True(MCQuizObj.Save()))
        MCQuizObj = New clsMCQuiz
        CurrentQuizObject = MCQuizObj
        WithDialogs(quizFile, messages, Sub() Assert.True(MCQuizObj.Open()))
        Assert.Empty(messages)
        page = ExportedPage(Path.Combine(root, "restricted.MCQuiz"))
        Assert.Contains("Red=""""", page)
        Assert.Contains("var Amber= 0", page)
    End Sub

    <Fact>
    Public Sub WebArchiveHasNoTriesLimitAndLeavesTheQuizItsTries()
        Restrict(True, "pw", 4)
        Dim archive As String = Path.Combine(root, "My Quizzes", "restricted.mht")
        SaveOption = 3
        WithDialogs(archive, messages, Sub() MCQuizObj.Save())
        Assert.Empty(messages)
        Assert.True(File.Exists(archive))
        Assert.Contains("var Amber= 0", File.ReadAllText(Path.Combine(root, "My Quizzes", "Resources", "Temp", "temp.html")))

        Assert.Equal(4, MCQuizObj.AllowedTries)
        Assert.Contains("var Amber= 4", ExportedPage(Path.Combine(root, "restricted.MCQuiz")))
    End Sub

    <Fact>
    Public Sub PrintCopyHoldsTheQuestionsAndAnswersAndLeavesTheQuizAsItWas()
        Dim keptUnicode As Boolean = UnicodeEnabled
        UnicodeEnabled = True
        SaveOption = 50
        Dim printed As String
        Try
            printed = MCQuizObj.makeHTML("")
        Finally
            UnicodeEnabled = keptUnicode
        End Try

        Assert.Contains(" 1. What is 2 + 2?" & vbCrLf & Space(10) & "a) 4" & vbCrLf & Space(10) & "b) 5", printed)
        Assert.Contains(" 2. Which is a colour?" & vbCrLf & Space(10) & "a) dog" & vbCrLf & Space(10) & "b) red", printed)
        Assert.Equal("What is 2 + 2?", MCQuizObj.Question(0))
        Assert.Equal("red", MCQuizObj.Answers(1, 1))
    End Sub

    <Fact>
    Public Sub UnicodePageWritesEachQuestionOnceWithItsOwnPicturesAndLeavesTheAnswersAsTheyWere()
        NewQuiz("Addition quiz", New String() {"What is 2 + 2?", "1", "4", "5"}, New String() {"Which is a colour?", "2", "dog", "red"},
                New String() {"Which is even?", "1", "2"})
        For n As Integer = 0 To 2
            MCQuizObj.Image(n) = New clsMCQuiz.structPicture With {.Path = "none"}
        Next
        ' A picture with the first answer of question 1, an explanation picture on question 2.
        AnsTips(0, 0) = "2*P*arrow1.gif*PE*"
        QuestionExplanation(1) = "2*P*incorrect.gif*PE*"
        Dim keptUnicode As Boolean = UnicodeEnabled
        UnicodeEnabled = True
        Dim page As String
        Try
            ExportedPage(Path.Combine(root, "unicode.MCQuiz"))
            Assert.Equal("4", MCQuizObj.Answers(0, 0))
            page = ExportedPage(Path.Combine(root, "unicode.MCQuiz"))
        Finally
            UnicodeEnabled = keptUnicode
        End Try

        Assert.Equal("4", MCQuizObj.Answers(0, 0))
        Dim first As String = Text.RegularExpressions.Regex.Match(page, "QUESTION\[ 1\]=""[^""]*""").Value
        Dim second As String = Text.RegularExpressions.Regex.Match(page, "QUESTION\[ 2\]=""[^""]*""").Value
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(first, "arrow1\.gif").Count)
        Assert.Contains("incorrect.gif", second)
        Assert.DoesNotContain("arrow1.gif", second)
        ' The third question has one answer, which no branch writes: the second's entry is not repeated for it.
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(page, "QUESTION\[ 2\]=").Count)
    End Sub

    <Fact>
    Public Sub ScormExportStagesThePageTheManifestLaunchesBesideTheWrapper()
        Dim manifest As String
        Using reader As New StreamReader(MC_Quiz_Maker_Suite.My.Resources.imsmanifest)
            manifest = reader.ReadToEnd()
        End Using
        Dim launched As String = Text.RegularExpressions.Regex.Match(manifest, "<resource [^>]*href=""([^""]+)""").Groups(1).Value
        Directory.CreateDirectory(Path.Combine(root, "out"))
        SCORM = True
        SaveOption = 1

        Assert.True(MCQuizObj.SaveAsHTML(Path.Combine(root, "out", "addition.zip")))

        ' ProcessScorm zips the FTPUpload folder: the page the manifest launches must be there.
        Dim staged As String = Path.Combine(root, "My Quizzes", "Resources", "Temp", "FTPUpload")
        Dim page As String = File.ReadAllText(Path.Combine(staged, launched))
        Assert.Contains("var SCORM = true;", page)
        Assert.Contains("SCORM_API_wrapper.js", page)
        Assert.Contains("Which is a colour?", page)
        Assert.True(File.Exists(Path.Combine(staged, "Resources", "Images", "correct.gif")))
    End Sub

End Class
