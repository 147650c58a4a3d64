Imports System.Reflection
Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The rules the question and answer dialogs rest on: the picture and tip markers that
''' FrmAnsProperties writes into AnsTips and FrmQuestProperties into QuestionExplanation, and the
''' password as the quiz page's script takes it.
''' The forms are created but not shown, so every answer counts as not correct (PBCorrect hidden).
''' </summary>
Public Class DialogTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Sub SetField(ByVal Form As Object, ByVal Name As String, ByVal Value As Object)
        Form.GetType().GetField(Name, Flags).SetValue(Form, Value)
    End Sub

    Private Shared Function Run(ByVal Form As Object, ByVal Name As String) As Object
        Return Form.GetType().GetMethod(Name, Flags).Invoke(Form, Nothing)
    End Function

    ''' <summary>A quiz of the given questions, each with answers a, b, c (a correct).</summary>
    Private Shared Function NewQuiz(ByVal ParamArray Questions() As String) As clsMCQuiz
        PresQuestNumber = 0
        UserProjectsFolder = Path.GetTempPath()
        Return QuizSetup.NewQuiz("", Questions.Select(Function(q) New String() {q, "1", q & "a", q & "b", q & "c"}).ToArray())
    End Function

    <Fact>
    Public Sub AnswerPictureAndTipAreWrittenIntoAnsTipsAndKeptByEachOther()
        NewQuiz("Q1")
        Dim Dialog As New FrmAnsProperties
        SetField(Dialog, "SelectedAnswer", 1)
        CType(Member(Dialog, "AnswersTextBox1"), TextBox).Text = "Q1b"

        ' The answer picture: size digit (medium = 2), *P*, file name, *PE*.
        SetField(Dialog, "SelectedPictureName", "cat.gif")
        CType(Member(Dialog, "RadioButton2"), RadioButton).Checked = True
        Run(Dialog, "PictureSaveRoutine")
        Assert.Equal("2*P*cat.gif*PE*", AnsTips(1, 0))

        ' The tip (no size chosen = 4) goes after the picture part, its text between *TM* and *TME*.
        SetField(Dialog, "SelectedTipPictureName", "dog.gif")
        CType(Member(Dialog, "AnswerTipTextBox"), TextBox).Text = "Look closer"
        Run(Dialog, "PictureTipSaveRoutine")
        Assert.Equal("2*P*cat.gif*PE*4*TP*dog.gif*TPE**TM*Look closer*TME*", AnsTips(1, 0))
        Assert.Equal("Look closer", Run(Dialog, "GetHintText"))
        Assert.Equal("dog.gif", Run(Dialog, "GetTipPictureName"))

        ' Saving the picture again with another size keeps the tip.
        CType(Member(Dialog, "RadioButton3"), RadioButton).Checked = True
        Run(Dialog, "PictureSaveRoutine")
        Assert.Equal("1*P*cat.gif*PE*4*TP*dog.gif*TPE**TM*Look closer*TME*", AnsTips(1, 0))
        Assert.Equal("cat.gif", Run(Dialog, "GetPictureName"))
        Assert.Equal("Q1b", MCQuizObj.Answers(0, 1))
        ' Another answer is untouched.
        Assert.True(String.IsNullOrEmpty(AnsTips(0, 0)))
        Dialog.Dispose()
    End Sub

    <Fact>
    Public Sub RemovingTheAnswerOrTheTipPictureKeepsTheRestOfTheRecord()
        NewQuiz("Q1")
        AnsTips(2, 0) = "3*P*cat.gif*PE*4*TP*dog.gif*TPE**TM*Hint*TME*"
        Dim Dialog As New FrmAnsProperties
        SetField(Dialog, "SelectedAnswer", 2)
        CType(Member(Dialog, "AnswersTextBox1"), TextBox).Text = "Q1c"
        Dialog.GetType().GetMethod("btnRemoveImage_Click", Flags).Invoke(Dialog, New Object() {Nothing, EventArgs.Empty})
        Assert.Equal("4*TP*dog.gif*TPE**TM*Hint*TME*", AnsTips(2, 0))

        ' The tip picture, on the tip tab: the tip text, the answer picture and the *EM* part stay.
        CType(Member(Dialog, "TabControl1"), TabControl).SelectedIndex = 1
        SetField(Dialog, "SelectedAnswer", 1)
        AnsTips(1, 0) = "2*P*cat.gif*PE*3*TP*dog.gif*TPE**TM*Hint*TME**EM*More"
        CType(Member(Dialog, "AnswersTextBox1"), TextBox).Text = "Q1b"
        CType(Member(Dialog, "AnswerTipTextBox"), TextBox).Text = "Hint"
        Dialog.GetType().GetMethod("Button3_Click", Flags).Invoke(Dialog, New Object() {Nothing, EventArgs.Empty})
        Assert.Equal("2*P*cat.gif*PE**TM*Hint*TME**EM*More", AnsTips(1, 0))
        Dialog.Dispose()
    End Sub

    <Fact>
    Public Sub AddPictureBrowsesForAPictureAndLeavesTheSelectedTextAsItIs()
        NewQuiz("Q1")
        UserProjectsFolder = Path.Combine(Path.GetTempPath(), "browse_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(UserProjectsFolder)
        Dim Picture As String = Path.Combine(UserProjectsFolder, "browse.gif")
        Using Bitmap As New Drawing.Bitmap(3, 2)
            Bitmap.Save(Picture, Drawing.Imaging.ImageFormat.Gif)
        End Using
        Dim Dialog As New FrmAnsProperties
        Dim Box As TextBox = CType(Member(Dialog, "AnswersTextBox1"), TextBox)
        Box.Text = "Q1a"
        Box.SelectAll()
        Dim Messages As New List(Of String)
        WithDialogs(Picture, Messages, Sub() GetType(Control).GetMethod("OnClick", Flags).Invoke(Member(Dialog, "BtnImageBrowse1"), New Object() {EventArgs.Empty}))
        Assert.Equal("Q1a", Box.Text)
        Assert.Equal("browse.gif", Dialog.GetType().GetField("SelectedPictureName", Flags).GetValue(Dialog))
        Assert.Empty(Messages)
        Dialog.Dispose()
        Directory.Delete(UserProjectsFolder, True)
    End Sub

    <Fact>
    Public Sub QuestionExplanationHoldsPictureAndText()
        NewQuiz("Q1", "Q2")
        PresQuestNumber = 1
        Dim Dialog As New FrmQuestProperties
        CType(Member(Dialog, "QuestionTextBox1"), TextBox).Text = "Q2 changed"
        CType(Member(Dialog, "ExplanationTextBox"), TextBox).Text = "Because"
        CType(Member(Dialog, "FeedbackTextBox"), TextBox).Text = "Think"
        SetField(Dialog, "SelectedPictureName", "a.gif")
        CType(Member(Dialog, "RadioButton2"), RadioButton).Checked = True
        Run(Dialog, "PictureSaveRoutine")
        Assert.Equal("2*P*a.gif*PE**PM*Because", QuestionExplanation(1))
        Assert.Equal("Q2 changed", MCQuizObj.Question(1))
        Assert.Equal("Think", MCQuizObj.m_Hints(1))
        Assert.True(String.IsNullOrEmpty(QuestionExplanation(0)))

        ' Read back as the dialog does when it opens the question again.
        CType(Member(Dialog, "ExplanationTextBox"), TextBox).Text = ""
        Run(Dialog, "GetExplanation")
        Assert.Equal("Because", CType(Member(Dialog, "ExplanationTextBox"), TextBox).Text)
        Assert.Equal("a.gif", Run(Dialog, "GetPictureName"))

        ' Without a picture only the text is kept; without text only the picture.
        SetField(Dialog, "SelectedPictureName", "f.gif")
        Run(Dialog, "PictureSaveRoutine")
        Assert.Equal("*PM*Because", QuestionExplanation(1))
        Dialog.Dispose()
    End Sub

    <Fact>
    Public Sub PasswordIsKeptAsItsSha256ForTheQuizPageScript()
        Assert.Equal("2bb80d537b1da3e38bd30361aa855686bde0eacd7162fef6a25fe97bf527a25b", Password.Passp("secret"))
        Assert.Equal("2c0617b145c07917f7960a2c1564811277b910df08c962786d278ccdf2259c2c", Password.Passp("a""b\c'd<ä"))
    End Sub

End Class
