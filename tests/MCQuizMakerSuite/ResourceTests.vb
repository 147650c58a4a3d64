Imports System.Net
Imports System.Resources
Imports System.Text.RegularExpressions
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The program's built-in resources as its jobs use them: each generator turning a quiz into a page
''' from its built-in template, the language files behind the interface and the quiz pages, and the
''' sample quizzes a projects folder gets.
''' </summary>
Public Class ResourceTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "resources_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly dialogs As New DialogWatch
    ''' <summary>
    ''' Shared across all tests: reads the resource set "MC_Quiz_Maker_Suite.Resources" from the
    ''' assembly that holds clsMCQuiz, the same templates, language files and sample quizzes the
    ''' program unpacks, so the tests can compare against them.
    ''' </summary>
    Private Shared ReadOnly Resources As New ResourceManager("MC_Quiz_Maker_Suite.Resources", GetType(clsMCQuiz).Assembly)

    Public Sub New()
        ' The globals are set first because LanguageFolder and every generator read them; the temp
        ' folder lies inside the projects folder's Resources.
        UserProjectsFolder = Path.Combine(root, "projects")
        UserTempFolder = Path.Combine(UserProjectsFolder, "Resources", "Temp")
        CommonApplicationFolder = Path.Combine(root, "common")
        For Each folder As String In New String() {"Images", "Sounds", "Temp", "Database"}
            Directory.CreateDirectory(Path.Combine(UserProjectsFolder, "Resources", folder))
        Next
        Directory.CreateDirectory(Path.Combine(UserProjectsFolder, "Templates"))
        ' The quiz-language files as the first run unpacks them.
        For Each code As String In New String() {"en", "de"}
            ' LanguageFolder("de") gives root\common\Tornenor\language\de, the layout the first
            ' run unpacks into.
            Directory.CreateDirectory(LanguageFolder(code))
            ' The resource name is built from the code, so "en" reads "QResourceen";
            ' FileMode.Create overwrites any file left in place.
            Using source As Stream = Resources.GetStream("QResource" & code), target As New FileStream(Path.Combine(LanguageFolder(code), "QResource.xml"), FileMode.Create)
                source.CopyTo(target)
            End Using
        Next
        ' Only an English interface file is written, so interface texts in these tests always come
        ' from English.
        Using source As Stream = Resources.GetStream("Resourceen"), target As New FileStream(Path.Combine(LanguageFolder("en"), "Resource.xml"), FileMode.Create)
            source.CopyTo(target)
        End Using
        LangChoiceQuiz = "en"
        LangChoiceInterface = "en"
        ' Both managers load from the files just written, so they need the copies above to finish
        ' first.
        ResourcesManager = New LanguageResources(Path.Combine(LanguageFolder("en"), "Resource.xml"))
        QResourcesManager = New LanguageResources(Path.Combine(LanguageFolder("en"), "QResource.xml"))
        ' Unregistered with SaveOption 0 is the plain starting state that OnePageQuiz... then
        ' varies.
        RegisteredUser = False
        SaveOption = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit makes a new instance for each test, so each test gets its own root and it is
        ' removed after that test.
        CleanUp(root, dialogs)
    End Sub

    Private Function LanguageFolder(ByVal Code As String) As String
        Return Path.Combine(CommonApplicationFolder, "Tornenor", "language", Code)
    End Function

    ''' <summary>The page's text as a browser shows it: character references decoded.</summary>
    Private Shared Function Shown(ByVal Page As String) As String
        ' Decimal references are turned into characters first, e.g. "Troms&#248;" becomes "Tromsø"
        ' via ChrW(248); HtmlDecode then handles named and hex entities, so comparisons see the
        ' text a browser would.
        Return WebUtility.HtmlDecode(Regex.Replace(Page, "&#(\d+);", Function(m) ChrW(CInt(m.Groups(1).Value))))
    End Function

    ''' <summary>
    ''' One run per program type; the Select Case below picks the generator that matches it.
    ''' </summary>
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    <InlineData(4)>
    Public Sub EachQuizTypeMakesAPageWithTheQuestionsAndAnswersFromItsBuiltInTemplate(ByVal QuizType As Integer)
        ' The third question has seven answers, from "11" to "12", which the "g)" check below
        ' relies on.
        NewQuiz("Capitals", New String() {"What is the capital of France?", "2", "Rome", "Paris", "Berlin", "Madrid"},
                New String() {"What is the capital of Norway?", "1", "Oslo", "Bergen", "Tromsø", "Narvik"},
                New String() {"Which is prime?", "1", "11", "4", "6", "8", "9", "10", "12"})
        m_ProgramType = QuizType
        ' Removing the old page makes sure the temp.html read below was written by this call.
        File.Delete(Path.Combine(UserProjectsFolder, "temp.html"))

        Dim printed As String = ""
        Select Case QuizType
            Case 1 : printed = MCQuizObj.makeHTML("hallo")
            Case 2 : printed = MCQuizObj.makeSinglePageHTML("hallo")
            Case 3 : printed = MCQuizObj.makeRevisionHTML("hallo")
            Case 4 : printed = MCQuizObj.makePlaytimeHTML("hallo")
        End Select
        ' The print copy lists a question with the seven answers the main window allows as well.
        Assert.Contains(" 3. Which is prime?", printed)
        ' The seventh answer is lettered g, indented by ten spaces and ends in CRLF.
        Assert.Contains(Space(10) & "g) 12" & vbCrLf, printed)

        ' The worker's result is checked before temp.html is read, so a failed build stops the
        ' test here.
        Assert.True(BackGroundWorkerSuccess)
        Dim page As String = Shown(File.ReadAllText(Path.Combine(UserProjectsFolder, "temp.html")))
        ' Only the first two questions are looked for; the prime question is checked only in the
        ' print copy.
        For Each text As String In New String() {"Capitals", "What is the capital of France?", "Rome", "Paris", "Berlin", "Madrid",
                                                 "What is the capital of Norway?", "Oslo", "Bergen", "Tromsø", "Narvik"}
            Assert.Contains(text, page)
        Next
        ' The language pass filled every caption and the generator every data marker.
        Assert.DoesNotContain("<!--TEXT#", page)
        ' Only the page before "Narvik", the last answer of the second question, must be free of
        ' data markers; the Contains checks above ensure "Narvik" is present, so IndexOf never
        ' returns -1 here.
        Assert.DoesNotContain("**Q***", page.Substring(0, page.IndexOf("Narvik")))
    End Sub

    <Fact>
    Public Sub PlaytimePageLeavesTheAnswersAsTheyWereForTheNextPage()
        ' Three questions with four, three and three answers.
        NewQuiz("Mixed", New String() {"First?", "1", "a1", "a2", "a3", "a4"}, New String() {"Second?", "2", "b1", "b2", "b3"},
                New String() {"Third?", "3", "c1", "c2", "c3"})
        m_ProgramType = 4
        MCQuizObj.makePlaytimeHTML("hallo")
        Assert.True(BackGroundWorkerSuccess)
        ' After the playtime page, the second question still reports three answers.
        Assert.Equal(3, MCQuizObj.AnswerCount(1))

        m_ProgramType = 2
        ' The single page and the revision page are then built from the same quiz object, so they
        ' see whatever the playtime build left.
        MCQuizObj.makeSinglePageHTML("hallo")
        Assert.True(BackGroundWorkerSuccess)
        m_ProgramType = 3
        MCQuizObj.makeRevisionHTML("hallo")
        ' The revision page still holds the third question.
        Assert.Contains("Third?", Shown(File.ReadAllText(Path.Combine(UserProjectsFolder, "temp.html"))))
    End Sub

    <Fact>
    Public Sub OnePageQuizBuildsFromEachOfItsBuiltInTemplatesForAnUnregisteredUser()
        NewQuiz("Capitals", New String() {"What is the capital of France?", "2", "Rome", "Paris"})
        m_ProgramType = 1
        ' The plain page and the two PHP pages (SaveOption 4 and 5), with and without the floating menu.
        For Each floating As Boolean In New Boolean() {False, True}
            MCQuizObj.FloatingMenu = floating
            ' Two menu settings times three forms gives six builds, each checked on its own.
            For Each form As Integer In New Integer() {0, 4, 5}
                SaveOption = form
                MCQuizObj.makeHTML("hallo")
                ' The message names the combination that failed.
                Assert.True(BackGroundWorkerSuccess, "template refused: floating " & floating & ", SaveOption " & form)
            Next
        Next
    End Sub

    <Fact>
    Public Sub BrowserConfigOfABuiltInTemplateFailsWhenOneOfItsMarkersIsMissing()
        ' A fresh quiz object is enough: BrowserConfig works only on the template string it is
        ' given.
        Dim quiz As New clsMCQuiz
        For Each name As String In New String() {"EMCTemplate", "MCTemplate", "RMCTemplate", "PTTemplate"}
            Dim template As String = Resources.GetString(name)
            ' BrowserConfig signals a missing marker by returning the string "failure" instead of
            ' throwing.
            Dim page As String = quiz.BrowserConfig(template)

            Assert.NotEqual("failure", page)
            Assert.Contains("function wclose(){warning=false;location.replace('about:blank');return;}", page)
            Assert.DoesNotContain("<!--BROWSERCHECK#", page)
            ' Each template must hold this exact marker text, leading "//" included, since
            ' removing just it has to make the build fail.
            Assert.Equal("failure", quiz.BrowserConfig(template.Replace("//<!--BROWSERCHECK#7-->", "")))
        Next
    End Sub

    <Fact>
    Public Sub EmptyFolderMadeInTheBrowseDialogBecomesAFullProjectsFolder()
        ' Tools > Options > Projects folder: Browse makes the new folder at once, then OK.
        Dim chosen As String = Path.Combine(root, "chosen")
        ' The folder exists and is empty, as the Browse dialog leaves it.
        Directory.CreateDirectory(chosen)
        Dim dialog As New dlgUserProjectsFolder
        dialog.Show()
        Try
            dialog.TextBox1.Text = chosen
            dialog.RadioButton2.Checked = True
            dialog.btnOK.PerformClick()
        Finally
            dialog.Dispose()
            ' ForgetInstall runs even if the click throws, so the install state doesn't carry into
            ' later tests.
            ForgetInstall()
        End Try

        Assert.Equal(chosen, UserProjectsFolder)
        Assert.True(File.Exists(Path.Combine(chosen, "Resources", "Images", "bkground2.gif")))
        Assert.NotEmpty(Directory.GetFiles(Path.Combine(chosen, "Templates")))
        ' Exactly five sample quizzes are unpacked into the chosen folder.
        Assert.Equal(5, Directory.GetFiles(chosen, "*.MCQUIZ").Length)
    End Sub

    <Fact>
    Public Sub TextsComeFromTheChosenLanguageFilesWithEnglishAsTheLastResort()
        ' A key found in the English interface file gives its text; an unknown key gives the
        ' default passed in.
        Assert.Equal("File", InterfaceChange("mnuIFile.Text", "x"))
        Assert.Equal("x", InterfaceChange("noSuchKey.Text", "x"))

        LangChoiceQuiz = "de"
        QResourcesManager = New LanguageResources(Path.Combine(LanguageFolder("de"), "QResource.xml"))
        Dim page As String = "<input value='//<!--TEXT#64-->'>//<!--TEXT#999-->"
        ' QuizLanguage fills TEXT#64 from the German file and leaves the unknown TEXT#999 marker
        ' untouched.
        Assert.Equal("<input value='Ergebnis berechnen'>//<!--TEXT#999-->", QuizLanguage(page))

        ' A quiz-language file that lacks a text: the last pass takes the English one and drops unknown markers.
        Dim partialFile As String = Path.Combine(root, "partial.xml")
        ' Holds only TEXT#63, so TEXT#64 is missing.
        File.WriteAllText(partialFile, "<root><data name=""TEXT#63""><value>Neu starten</value></data></root>")
        QResourcesManager = New LanguageResources(partialFile)
        ' LangChange2 falls back to English for TEXT#64 and removes "//<!--TEXT#999-->"
        ' completely.
        Assert.Equal("<input value='Calculate score'>", LangChange2(page))
    End Sub

    <Fact>
    Public Sub AProjectsFolderGetsItsPicturesAndSampleQuizzesAndASampleOpens()
        Try
            StartInstall(UserProjectsFolder)
        Finally
            ForgetInstall()
        End Try

        Dim images As String = Path.Combine(UserProjectsFolder, "Resources", "Images")
        Assert.True(File.Exists(Path.Combine(images, "f.gif")))
        Assert.True(File.Exists(Path.Combine(images, "bkground1.gif")))
        Assert.True(File.Exists(Path.Combine(UserProjectsFolder, "Resources", "Sounds", "luja.wav")))
        Dim sample As String = Path.Combine(UserProjectsFolder, "Days of the Week.MCQUIZ")
        ' Extracted byte for byte: nothing added after the resource's last byte.
        Assert.Equal(Resources.GetStream("Days").Length, New FileInfo(sample).Length)

        ' Open takes no path; the sample is copied over temp.MCQuiz in the projects folder,
        ' replacing any earlier copy.
        File.Copy(sample, Path.Combine(UserProjectsFolder, "temp.MCQuiz"), True)
        MCQuizObj = New clsMCQuiz
        RandomisationSuccess = False
        Assert.True(MCQuizObj.Open())
        Assert.Equal("Days of the Week", MCQuizObj.QuizTitle)
        Assert.Equal(5, MCQuizObj.Count)
        Assert.Equal("Which day comes after Monday?", MCQuizObj.Question(0))
        ' CorrectAnswer is 1-based, so one is subtracted to index Answers.
        Assert.Equal("Tuesday", MCQuizObj.Answers(0, MCQuizObj.CorrectAnswer(0) - 1))
    End Sub

End Class
