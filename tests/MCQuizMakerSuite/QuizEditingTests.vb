Imports System.Drawing
Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' Editing a quiz in the main window as the user does it (typing, the toolbar, the pass mark box,
''' the question order, new quiz and finder dialogs) and the answer properties dialog: going back
''' to an edited question and deleting a question, the pass mark that goes into the quiz page, the
''' tip of a correct answer, pictures of two sizes, media put over a large picture, a quiz with a
''' picture opened again, and the placeholder for a picture that is gone.
''' </summary>
Public Class QuizEditingTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temporary folder, named with a fresh Guid, so tests never
    ''' share files. CleanUp deletes the folder again in Dispose.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "editing_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The DialogWatch timer starts at construction and closes any modal form that opens while
    ''' WithDialogs is not answering. CleanUp disposes it and asserts that its Seen list is empty,
    ''' so a test that expects such a dialog must clear Seen itself.
    ''' </summary>
    Private ReadOnly dialogs As New DialogWatch

    Public Sub New()
        ' cat.gif is written as an extra 3 by 2 GIF under Resources\Images because the answer tip
        ' test names it in a tip.
        PrepareProjects(root, "cat.gif")
        ' The Percentage value is written here and again in Dispose, so every test starts from and
        ' leaves behind the same stored value under that key.
        SaveSetting("MC Quiz Maker Express", "Version", "Percentage", "0%")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SaveSetting("MC Quiz Maker Express", "Version", "Percentage", "0%")
        ' Disposing dialogs comes first inside CleanUp, then its Seen list is asserted empty; a
        ' dialog that closed unexpectedly during the test fails the test here.
        CleanUp(root, dialogs)
    End Sub

    ''' <summary>Types a question with its answers and marks answer Correct (from 1), then clicks Next.</summary>
    Private Shared Sub TypeQuestion(ByVal Main As MultipleChoiceQuizMaker, ByVal Question As String, ByVal Correct As Integer, ByVal ParamArray Answers() As String)
        Main.txtQuestion.Text = Question
        ' Answer boxes are taken in the panel's control order, so Answers(i) lands in the i-th
        ' box; more answers than boxes would throw.
        Dim boxes As RichTextBox() = Main.panAnswers.Controls.OfType(Of RichTextBox)().ToArray()
        For i As Integer = 0 To Answers.Length - 1
            boxes(i).Text = Answers(i)
        Next
        ' A click on the marker: whatever its state, it ends as the one green (correct) answer.
        Dim mark As CheckBox = Main.panAnswers.Controls.OfType(Of CheckBox)().ToArray()(Correct - 1)
        mark.Checked = Not mark.Checked
        ' Next stores the typed question and moves on, so a following TypeQuestion fills the next
        ' question.
        ClickToolbar(Main, Main.tlbBNextQuestion)
    End Sub

    ''' <summary>
    ''' Types questions A?, B? and C? into the main window and shows question 1 again, then makes
    ''' the Click (a menu or button of the window), answers a dialog that opens with Answer, and
    ''' hands the window to Check. No message may show.
    ''' </summary>
    Private Shared Sub OnThreeQuestions(ByVal Click As Action(Of MultipleChoiceQuizMaker), ByVal Answer As Action(Of Form), ByVal Check As Action(Of MultipleChoiceQuizMaker))
        Dim messages As New List(Of String)
        InMainWindow(Sub(Main)
                         Main.txtQuizTitle.Text = "Three"
                         TypeQuestion(Main, "A?", 1, "a1", "a2")
                         TypeQuestion(Main, "B?", 2, "b1", "b2")
                         TypeQuestion(Main, "C?", 1, "c1", "c2", "c3")
                         ' After the third Next the window is past C?, so going to the first
                         ' question is what makes question 1 the one shown when Click runs.
                         ClickToolbar(Main, Main.tlbBGoFirstQuestion)
                         ' AnsTips is indexed (answer, question) from 0, so this is the tip of c3,
                         ' the third answer of the third question; the tests check that it travels
                         ' with C?.
                         AnsTips(2, 2) = "*TM*tip of c3*TME*"
                         QuestionExplanation(2) = "*PM*why C"
                         ' An empty FilePath means no file dialog is expected. With Answer left as
                         ' Nothing, any modal form that opens is noted in messages, and that fails
                         ' the assertion below.
                         WithDialogs("", messages, Sub() Click(Main), Answer)
                         Assert.Empty(messages)
                         Check(Main)
                     End Sub)
    End Sub

    ''' <summary>Shows a new main window, hands it to Use, then closes it.</summary>
    Private Shared Sub InMainWindow(ByVal Use As Action(Of MultipleChoiceQuizMaker))
        Dim Main As New MultipleChoiceQuizMaker
        ' Show, not ShowDialog, keeps control with the test; the dialog timers still tick because
        ' any modal dialog the window opens pumps messages.
        Main.Show()
        Try
            Use(Main)
        Finally
            ' The window is hidden and disposed even when an assertion fails, so no main window is
            ' left for the next test. MCQuizObj and the other globals remain, and some tests check
            ' them after this returns.
            Main.Hide()
            Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EditedQuestionIsKeptWhenGoingBackAndDeletingAQuestionKeepsTheOthers()
        OnThreeQuestions(Sub(Main)
                             ' Leaving B? with Previous is what writes the edited text into
                             ' MCQuizObj.Question(1), as the next two assertions show.
                             ClickToolbar(Main, Main.tlbBNextQuestion)
                             Main.txtQuestion.Text = "B edited?"
                             ClickToolbar(Main, Main.tlbBPreviousQuestion)
                             Assert.Equal("A?", Main.txtQuestion.Text)
                             Assert.Equal("B edited?", MCQuizObj.Question(1))
                             ' The next questions move up with their answers and answer tips.
                             ClickToolbar(Main, Main.tlbBNextQuestion)
                             ' Next goes from A? to B edited?, so the delete removes question 2
                             ' and leaves A? and C?.
                             ClickToolbar(Main, Main.tlbBDeleteQuestion)
                         End Sub, Nothing,
                         Sub(Main)
                             ' Only two questions remain. C? moves from index 2 to 1, and its
                             ' answers, correct answer 1 and the c3 tip now sit at question index
                             ' 1.
                             Assert.Equal(New String() {"A?", "C?"}, MCQuizObj.m_Question)
                             Assert.Equal("C?", Main.txtQuestion.Text)
                             Assert.Equal("c3", MCQuizObj.Answers(1, 2))
                             Assert.Equal(1, MCQuizObj.CorrectAnswer(1))
                             Assert.Equal("*TM*tip of c3*TME*", AnsTips(2, 1))
                         End Sub)
    End Sub

    <Fact>
    Public Sub ChangedQuestionOrderTakesAnswersTipsAndExplanationsAlong()
        ' Quiz > Change question order: C? moved to the top.
        OnThreeQuestions(Sub(Main) Main.MenuItem8.PerformClick(),
                         Sub(f)
                             Dim Order As MoveQuestions = CType(f, MoveQuestions)
                             ' Index 2 is C?; each Up moves it one place, 2 to 1 to 0, so two
                             ' clicks bring it to the top.
                             Order.ListBox1.SelectedIndex = 2
                             Order.btnUp.PerformClick()
                             Order.btnUp.PerformClick()
                             Order.btnOK.PerformClick()
                         End Sub,
                         Sub(Main)
                             Assert.Equal(New String() {"C?", "A?", "B?"}, MCQuizObj.m_Question.Take(3).ToArray())
                             Assert.Equal("c3", MCQuizObj.Answers(0, 2))
                             ' B? was typed with answer 2 marked and is now third, at index 2.
                             Assert.Equal(2, MCQuizObj.CorrectAnswer(2))
                             Assert.Equal("*TM*tip of c3*TME*", AnsTips(2, 0))
                             Assert.Equal("*PM*why C", QuestionExplanation(0))
                             ' The window shows question 1 again, which is now C?.
                             Assert.Equal("C?", Main.txtQuestion.Text)
                         End Sub)
    End Sub

    <Fact>
    Public Sub NewQuizFromSelectedQuestionsKeepsTheTickedOnes()
        OnThreeQuestions(Sub(Main) Main.MakeQuizWithSelectedQuestions.PerformClick(),
                         Sub(f)
                             Dim Maker As NewQuizMaker = CType(f, NewQuizMaker)
                             ' Items 1 and 2 are B? and C?; A? stays unticked and is left out of
                             ' the new quiz.
                             Maker.CheckedListBox1.SetItemChecked(1, True)
                             Maker.CheckedListBox1.SetItemChecked(2, True)
                             Maker.TextBox1.Text = "Two"
                             Maker.btnOK.PerformClick()
                         End Sub,
                         Sub(Main)
                             ' The new quiz holds only the two ticked questions. C? and its
                             ' explanation move from index 2 to 1, and the title typed in the
                             ' dialog goes into the main window.
                             Assert.Equal(2, MCQuizObj.Count)
                             Assert.Equal("B?", MCQuizObj.Question(0))
                             Assert.Equal("c3", MCQuizObj.Answers(1, 2))
                             Assert.Equal("*PM*why C", QuestionExplanation(1))
                             Assert.Equal("Two", Main.txtQuizTitle.Text)
                             ' The file name is Untitled.MCQuiz, so the new quiz is not yet tied
                             ' to the old quiz's file.
                             Assert.Equal("Untitled.MCQuiz", MCQuizObj.m_Filename)
                         End Sub)
    End Sub

    <Fact>
    Public Sub QuestionFinderGoesToTheQuestionFound()
        OnThreeQuestions(Sub(Main) Main.GoToQuestionButton.PerformClick(),
                         Sub(f)
                             Dim Finder As QuestionFinder = CType(f, QuestionFinder)
                             ' Only question 3 contains "C", and the list shows it as its number
                             ' counted from 1, a dot and its text.
                             Finder.TextBox1.Text = "C"
                             Assert.Equal(New Object() {"3. C?"}, Finder.ListBox1.Items.Cast(Of Object)().ToArray())
                             Finder.btnGo.PerformClick()
                         End Sub,
                         Sub(Main)
                             Assert.Equal("C?", Main.txtQuestion.Text)
                             ' Go shows the found question, and the number label counts from 1.
                             Assert.Equal("3", Main.LblQuestionNumber.Text)
                         End Sub)
    End Sub

    <Fact>
    Public Sub PassMarkChosenInTheMainWindowGoesIntoTheQuizPage()
        InMainWindow(Sub(Main)
                         Assert.True(Main.ComboBox1.Visible)
                         ' Choosing a pass mark asks for the passed / not passed messages.
                         Main.ComboBox1.SelectedItem = "70%"
                         ' The FeedbackMessage dialog is closed by DialogWatch and noted by its
                         ' type name. Seen is cleared because CleanUp requires it to be empty.
                         Assert.Equal(New String() {"FeedbackMessage"}, dialogs.Seen)
                         dialogs.Seen.Clear()
                         Main.txtQuizTitle.Text = "Pass mark"
                         TypeQuestion(Main, "Two plus two?", 2, "three", "four")
                     End Sub)

        ' The export runs after the window has closed, on the quiz the window left in MCQuizObj;
        ' the chosen 70% appears as PassCent in the page script.
        Assert.Contains("var PassCent = 70;", ExportedPage(Path.Combine(root, "out", "Pass.MCQuiz")))
    End Sub

    <Fact>
    Public Sub TipOfTheCorrectAnswerKeepsItsPicture()
        ' The quiz is built directly, without the main window: one question of three answers with
        ' answer 1 correct, and SyncArrays(0) brings the arrays to last index 0.
        MCQuizObj = New clsMCQuiz
        MCQuizObj.Add("Q1", New String() {"a", "b", "c"}, 1, New clsMCQuiz.structPicture)
        MCQuizObj.SyncArrays(0)
        ' As the main window keeps them: one slot beyond the last question.
        ReDim AnsTips(7, 1)
        ReDim QuestionExplanation(1)
        ReDim MultiAnswers(1)
        ' The tip of answer 1 starts with only a picture part and no text part.
        AnsTips(0, 0) = "2*P*cat.gif*PE*"
        ' The main window hands the dialog the question number counted from 1.
        PresQuestNumber = 1
        Dim Dialog As New FrmAnsProperties
        Dialog.Show()
        Try
            ' Answer 1 is the correct one: its tick is shown.
            Assert.True(Dialog.PBCorrect.Visible)
            ' Tab 1 holds the tip text box.
            Dialog.TabControl1.SelectedIndex = 1
            Dialog.AnswerTipTextBox.Text = "Look closer"
            Dialog.btnSaveTip.PerformClick()

            ' Saving appends the text between *TM* and *TME*, the same form the tips use in
            ' OnThreeQuestions, and keeps the picture part in front of it.
            Assert.Equal("2*P*cat.gif*PE**TM*Look closer*TME*", AnsTips(0, 0))
        Finally
            Dialog.Dispose()
        End Try
    End Sub

    ''' <summary>A picture of the given size in the test folder; 300 x 200 is over the preview's size, 90 x 60 within it.</summary>
    Private Function NewPicture(ByVal Name As String, ByVal Width As Integer, ByVal Height As Integer) As String
        ' The picture is saved as PNG under the test's own folder, so the same name in two tests
        ' never clashes.
        Dim File As String = Path.Combine(root, Name)
        Using picture As New Bitmap(Width, Height)
            picture.Save(File, Imaging.ImageFormat.Png)
        End Using
        Return File
    End Function

    <Fact>
    Public Sub SmallPictureAfterALargeOneLeavesTheOriginalSizeBoxUnticked()
        Dim large As String = NewPicture("large.png", 300, 200)
        Dim small As String = NewPicture("small.png", 90, 60)
        Dim messages As New List(Of String)
        InMainWindow(Sub(Main)
                         ' The file dialog gets the large picture's path and its Open button.
                         WithDialogs(large, messages, Sub() ClickToolbar(Main, Main.tlbBInsertImage))
                         Assert.True(Main.OriginalImageSize.Visible)
                         Main.OriginalImageSize.Checked = True

                         ' The small picture replaces the large one in the same question.
                         WithDialogs(small, messages, Sub() ClickToolbar(Main, Main.tlbBInsertImage))
                         Assert.Empty(messages)
                         ' Preview width 90 is the picture's own width, since it fits within the
                         ' preview.
                         Assert.Equal(90, Main.pbPreview.Width)
                         ' The box that was ticked for the large picture is hidden and unticked,
                         ' so the small picture is not kept at its original size by mistake.
                         Assert.False(Main.OriginalImageSize.Visible)
                         Assert.False(Main.OriginalImageSize.Checked)
                     End Sub)
    End Sub

    <Fact>
    Public Sub EnlargedSmallPictureKeepsItsSizeBesideALargeOneAtOriginalSize()
        Dim messages As New List(Of String)
        InMainWindow(Sub(Main)
                         Main.txtQuizTitle.Text = "Pictures"
                         WithDialogs(NewPicture("large.png", 300, 200), messages, Sub() ClickToolbar(Main, Main.tlbBInsertImage))
                         Main.OriginalImageSize.Checked = True
                         TypeQuestion(Main, "A?", 1, "a1", "a2")
                         ' The new question starts without the box, as an opened quiz does.
                         Assert.False(Main.OriginalImageSize.Visible Or Main.OriginalImageSize.Checked)
                         WithDialogs(NewPicture("small.png", 90, 60), messages, Sub() ClickToolbar(Main, Main.tlbBInsertImage))
                         ' Two clicks take the 90-pixel picture to the 110 asserted below.
                         Main.btnIncreaseWidth.PerformClick()
                         Main.btnIncreaseWidth.PerformClick()
                         TypeQuestion(Main, "B?", 1, "b1", "b2")
                         ' Back and forth: question 1 ticks the box again, question 2 hides it.
                         ClickToolbar(Main, Main.tlbBGoFirstQuestion)
                         ClickToolbar(Main, Main.tlbBNextQuestion)
                         ClickToolbar(Main, Main.tlbBPreviousQuestion)
                     End Sub)
        Assert.Empty(messages)
        Assert.Equal(110, MCQuizObj.Image(1).Width)
        Assert.Equal(300, MCQuizObj.Image(0).Width)
    End Sub

    <Fact>
    Public Sub MediaInsertedOverALargePictureAtOriginalSizeKeepsItsOwnSize()
        Dim clip As String = Path.Combine(root, "clip.mp3")
        ' The clip holds only a few bytes; the test checks where its name ends up, not its
        ' content.
        File.WriteAllBytes(clip, New Byte() {73, 68, 51})
        Dim messages As New List(Of String)
        InMainWindow(Sub(Main)
                         Main.txtQuizTitle.Text = "Media"
                         WithDialogs(NewPicture("large.png", 300, 200), messages, Sub() ClickToolbar(Main, Main.tlbBInsertImage))
                         Main.OriginalImageSize.Checked = True
                         ' The media warning is continued and the viewer inserts the file.
                         WithDialogs(clip, messages, Sub() Main.AddMediatoQuestionButton.PerformClick(),
                                     Sub(f) If TypeOf f Is MessageFormMedia Then CType(f, MessageFormMedia).btnYes.PerformClick() Else CType(f, MediaForm).btnInsert.PerformClick())
                         ' Once media is inserted, the original-size box is hidden and unticked.
                         Assert.False(Main.OriginalImageSize.Visible Or Main.OriginalImageSize.Checked)
                         TypeQuestion(Main, "A?", 1, "a1", "a2")
                     End Sub)
        Assert.Empty(messages)
        ' Question 1's picture is then stored at 100 by 75 with border 0, not at the 300 by 200 of
        ' the large picture that was ticked for original size.
        Assert.Equal(New Integer() {100, 75, 0}, New Integer() {MCQuizObj.Image(0).Width, MCQuizObj.Image(0).Height, MCQuizObj.Image(0).Border})
        ' The exported page links the clip with the numbers 200,200 and a show/hide link labelled
        ' Media #1.
        Assert.Contains("clip.mp3',200,200)>Media #1 show - hide", ExportedPage(Path.Combine(root, "out", "Media.MCQuiz")))
    End Sub

    <Fact>
    Public Sub QuizWithALargePictureOnQuestionOneOpensWhole()
        ' The quiz is saved under the projects folder that PrepareProjects named.
        Dim quizFile As String = Path.Combine(root, "My Quizzes", "flags.MCQuiz")
        Dim messages As New List(Of String)
        InMainWindow(Sub(Main)
                         Main.txtQuizTitle.Text = "Flags"
                         Main.mnuISinglePage.PerformClick()
                         WithDialogs(NewPicture("large.png", 300, 200), messages, Sub() ClickToolbar(Main, Main.tlbBInsertImage))
                         Main.OriginalImageSize.Checked = True
                         TypeQuestion(Main, "A?", 1, "a1", "a2")
                         ' Save opens a file dialog, which gets quizFile; the result is asserted
                         ' inside the action so it runs while the dialog is answered.
                         WithDialogs(quizFile, messages, Sub() Assert.True(MCQuizObj.Save()))
                     End Sub)
        InMainWindow(Sub(Main)
                         ' A fresh window opens the saved file through the same kind of file
                         ' dialog.
                         WithDialogs(quizFile, messages, Sub() ClickToolbar(Main, Main.tlbBOpenQuiz))
                         Assert.True(Main.OriginalImageSize.Visible)
                         Assert.True(Main.OriginalImageSize.Checked)
                         ' The box text ends with the picture's size exactly as the program writes
                         ' it, with no space after the x.
                         Assert.EndsWith("(300 x200)", Main.OriginalImageSize.Text)
                         ' The rest of the open: the caption names the quiz type.
                         Assert.StartsWith("Multiple Choice Quiz Maker: ", Main.Text)
                         ' Leaving question 1 stores it again. The check below shows that the open
                         ' did not shrink the picture from 300.
                         ClickToolbar(Main, Main.tlbBNextQuestion)
                     End Sub)
        Assert.Empty(messages)
        Assert.Equal(300, MCQuizObj.Image(0).Width)
    End Sub

    <Fact>
    Public Sub RemovingTheSixthAnswerMovesTheMarkToTheFirstOnlyWhenTheSixthWasMarked()
        Dim messages As New List(Of String)
        InMainWindow(Sub(Main)
                         Main.txtQuizTitle.Text = "Six"
                         Main.txtQuestion.Text = "Which?"
                         ' m_Textfields is private and is read by reflection; every answer box
                         ' already there gets text so that none is empty.
                         For Each box As RichTextBox In CType(Member(Main, "m_Textfields"), RichTextBox())
                             box.Text = "a"
                         Next
                         ' Two rounds: first the fifth answer is marked, then the sixth. Each
                         ' round adds a sixth answer, marks one, and removes the sixth again.
                         For Each Marked As Integer In New Integer() {5, 6}
                             ClickToolbar(Main, Main.tlbBAddAnswer)
                             ' The added box is the sixth, at index 5.
                             CType(Member(Main, "m_Textfields"), RichTextBox())(5).Text = "f"
                             Dim mark As CheckBox = CType(Member(Main, "m_CheckBoxes"), CheckBox())(Marked - 1)
                             mark.Checked = Not mark.Checked
                             WithDialogs("", messages, Sub() Main.RemoveAnswerButton.PerformClick())
                             Assert.Empty(messages)
                             ' Only when the removed sixth answer was the marked one does the mark
                             ' move to answer 1; otherwise answer 5 stays marked. Either way five
                             ' answers remain.
                             Assert.Equal(If(Marked = 6, 1, 5), MCQuizObj.CorrectAnswer(0))
                             Assert.Equal(5, MCQuizObj.AnswerCount(0))
                         Next
                     End Sub)
    End Sub

    <Fact>
    Public Sub PictureThatIsGoneShowsTheMissingPicture()
        ' No gone.gif is written to that folder. The 3 by 2 size matches the GIFs PrepareProjects
        ' writes there, missing.gif among them.
        Dim picture As Image = GetImageFromFile(UserProjectsFolder & "\Resources\Images\gone.gif")
        Assert.Equal(New Size(3, 2), picture.Size)
    End Sub

End Class
