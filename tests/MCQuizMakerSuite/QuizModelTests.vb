Imports System.Text
Imports System.Text.RegularExpressions
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The quiz model clsMCQuiz as the main window drives it (MCQuizObj and the per-question globals of
''' mdlGlobals): saving and opening a quiz, the HTML export, randomising questions, and
''' the page formats the exports write (coded page, web archive).
''' </summary>
Public Class QuizModelTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temporary folder, named with a fresh Guid, which CleanUp
    ''' deletes in Dispose.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "quizmodel_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly dialogs As New DialogWatch

    Public Sub New()
        ' No extra pictures are needed here, only the standard resources every quiz page uses.
        PrepareProjects(root)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp(root, dialogs)
    End Sub

    ''' <summary>
    ''' Answers are read only up to AnswerCount, so unused answer slots are not compared.
    ''' </summary>
    Private Shared Function Texts(ByVal Quiz As clsMCQuiz, ByVal Question As Integer) As String()
        Dim list As New List(Of String)
        For a As Integer = 0 To Quiz.AnswerCount(Question) - 1
            list.Add(Quiz.Answers(Question, a))
        Next
        Return list.ToArray()
    End Function

    <Fact>
    Public Sub SavedQuizOpensAgainWithQuestionsAnswersAndCorrectAnswers()
        ' Each array holds the question text, the number of its correct answer counted from 1, and
        ' then its answers: Paris is answer 2 and Oslo is answer 4.
        NewQuiz("Capitals", New String() {"Capital of France?", "2", "Rome", "Paris", "Berlin"},
                            New String() {"Capital of Norway?", "4", "Bergen", "Trondheim", "Tromsø", "Oslo"})
        Assert.True(MCQuizObj.EmergencySave())

        ' Opening without the dialog reads the emergency copy, temp.MCQuiz, as the program does after a preview.
        MCQuizObj = New clsMCQuiz
        ' RandomisationSuccess is a shared global that the randomise test sets, so it is cleared
        ' here to keep another test's state out of Open.
        RandomisationSuccess = False
        Assert.True(MCQuizObj.Open())

        Assert.Equal(2, MCQuizObj.Count)
        Assert.Equal("Capitals", MCQuizObj.QuizTitle)
        Assert.Equal("Capital of France?", MCQuizObj.Question(0))
        Assert.Equal(New String() {"Rome", "Paris", "Berlin"}, Texts(MCQuizObj, 0))
        Assert.Equal(2, MCQuizObj.CorrectAnswer(0))
        Assert.Equal("Capital of Norway?", MCQuizObj.Question(1))
        ' Tromsø checks that a non-ASCII answer survives the save and the open.
        Assert.Equal(New String() {"Bergen", "Trondheim", "Tromsø", "Oslo"}, Texts(MCQuizObj, 1))
        Assert.Equal(4, MCQuizObj.CorrectAnswer(1))
    End Sub

    <Fact>
    Public Sub HtmlExportWritesTheQuizPageWithItsQuestionsAndPictures()
        NewQuiz("Export", New String() {"Two plus two?", "3", "three", "five", "four"},
                          New String() {"Largest planet?", "1", "Jupiter", "Mars"})
        ' The HTML export writes into this folder, beside the quiz path.
        Dim dest As String = Path.Combine(root, "out")

        Dim page As String = ExportedPage(Path.Combine(dest, "Export.MCQuiz"))
        Assert.Contains("Two plus two?", page)
        Assert.Contains("Jupiter", page)
        ' SIZE is the number of questions.
        Assert.Contains("SIZE= 2;", page)
        ' The page counts questions from 1 and gives answers letters: "Two plus two?" has its
        ' answer 3, four, marked, which becomes C.
        Assert.Contains("ANSWER[ 1]=""C"";", page)
        ' The export copies the images and sounds the page uses beside it.
        Assert.True(File.Exists(Path.Combine(dest, "Resources", "Images", "correct.gif")))
        Assert.True(File.Exists(Path.Combine(dest, "Resources", "Sounds", "tt.wav")))
    End Sub

    <Fact>
    Public Sub RandomiseQuestionsKeepsEveryQuestionWithItsAnswers()
        Dim questions As New List(Of String())
        For i As Integer = 1 To 12
            ' Mod binds before +, so Q1 gets correct answer 2, Q2 gets 3 and Q3 gets 1. That lets
            ' each question's correct answer be recomputed from its number after the shuffle.
            questions.Add(New String() {"Q" & i, CStr(1 + i Mod 3), "A" & i, "B" & i, "C" & i})
        Next
        NewQuiz("Shuffle", questions.ToArray())

        MCQuizObj.RandomiseQuestions()

        Assert.True(RandomisationSuccess)
        Assert.Equal(12, MCQuizObj.Count)
        Dim seen As New List(Of String)
        For q As Integer = 0 To 11
            ' The number after the leading Q names the question, so its answers and correct answer
            ' can be checked wherever it moved.
            Dim n As String = MCQuizObj.Question(q).Substring(1)
            seen.Add(n)
            Assert.Equal(New String() {"A" & n, "B" & n, "C" & n}, Texts(MCQuizObj, q))
            Assert.Equal(1 + CInt(n) Mod 3, MCQuizObj.CorrectAnswer(q))
        Next
        ' A numeric sort puts 10 after 9 instead of after 1.
        seen.Sort(Function(a, b) CInt(a).CompareTo(CInt(b)))
        ' Every number from 1 to 12 appears exactly once, so no question was lost or duplicated.
        Assert.Equal(Enumerable.Range(1, 12).Select(Function(i) CStr(i)), seen)
    End Sub

    <Fact>
    Public Sub CodedPageDecodesToThePageItWasMadeFrom()
        ' The page mixes a line break, accented letters, a percent sign, quotes and a non-Latin
        ' symbol, all of which the coding must carry through unchanged.
        Dim page As String = "<html><head><title>Quiz</title></head><body>" & vbCrLf &
                             "<script>var q=""Größe % 100 'ok' ∑"";</script></body></html>"
        Dim coded As String = GlobalCoder.URLPathEncode2(page)

        Assert.Contains("<!--CODE2", coded)
        Assert.DoesNotContain("Größe", coded)
        Assert.Equal(page, GlobalCoder.Decoder(coded))
        ' A page that is not coded comes back as it is.
        Assert.Equal(page, GlobalCoder.Decoder(page))
    End Sub

    <Fact>
    Public Sub WebArchiveHoldsThePageAndEveryFileUnderItsAddress()
        Dim folder As String = Path.Combine(root, "archive")
        Directory.CreateDirectory(Path.Combine(folder, "Resources", "Images"))
        File.WriteAllText(Path.Combine(folder, "temp.html"), "<html><title>Über</title><img src='Resources/Images/a.gif'></html>")
        ' The bytes include 0, 255 and a CR LF pair, which a text round trip could alter; the
        ' check below compares them after Base64.
        Dim picture As Byte() = {71, 73, 70, 0, 255, 13, 10}
        File.WriteAllBytes(Path.Combine(folder, "Resources", "Images", "a.gif"), picture)

        MHTMLSupport.sCreateMHTMLFile(folder, Path.Combine(folder, "temp.mht"))

        Dim mht As String = File.ReadAllText(Path.Combine(folder, "temp.mht"))
        ' The boundary is read from the header, so the parts can be split on it.
        Dim boundary As String = Regex.Match(mht, "boundary=""([^""]+)""").Groups(1).Value
        Dim parts As String() = mht.Split(New String() {"--" & boundary}, StringSplitOptions.None)
        ' Preamble, page, picture, closing "--".
        Assert.Equal(4, parts.Length)
        Assert.Contains("Content-Type: multipart/related;", mht)
        Assert.Contains("Content-Location: file:///temp.html", parts(1))
        Assert.Contains("Content-Location: file:///Resources/Images/a.gif", parts(2))
        ' Part headers end at the first blank line, and the Base64 body follows it.
        Dim body As String = parts(2).Substring(parts(2).IndexOf(vbCrLf & vbCrLf)).Trim()
        Assert.Equal(picture, Convert.FromBase64String(body))
        ' The page is also stored in Base64, as UTF-8, so the Ü in the title comes back intact.
        Dim html As String = Encoding.UTF8.GetString(Convert.FromBase64String(parts(1).Substring(parts(1).IndexOf(vbCrLf & vbCrLf)).Trim()))
        Assert.Contains("<title>Über</title>", html)
    End Sub

End Class
