' Partial code of the quiz editor form behind three toolbar actions: deleting the current
' question, saving the quiz, and jumping to the first question. All three work on the shared
' MCQuizObj and on m_CurrentQuestion, a 1-based position, so every array read uses
' m_CurrentQuestion - 1. The form-level arrays AnsTips, MultiAnswers and QuestionExplanation are
' indexed by question alongside the quiz object's own arrays and must keep the same length. Delete
' and first-question navigation refill the editor the same way: reset the answer rows, add rows
' when a question has more answers than controls, fill the text, tick the correct checkbox, set
' the indicator pictures and load the image. Save changes SaveOption, SCORM and FeedBack and puts
' the quiz filename back on every path after the save call.
Imports MCQM_DLL.MCQuiz

Imports MC_Quiz_Maker_Suite.GlobalCoder
Imports MC_Quiz_Maker_Suite.ErrorHandler
Imports MC_Quiz_Maker_Suite.mdlGlobals
Imports MC_Quiz_Maker_Suite.mdlFileAccess
Partial Public Class MultipleChoiceQuizMaker
    Inherits MC_Quiz_Maker_Suite.BaseForm

    ''' <summary>
    ''' Title set after a successful save; most save paths put the earlier title back before
    ''' returning, but the SaveOption 8 exit keeps this one.
    ''' </summary>
    Private Const FormTitle As String = "TorneNor - Multiple Choice Quiz Maker"


    Public Overrides Sub DeleteQuestionButton()

        ' A count of -1 ends the delete before anything is touched.
        If MCQuizObj.Count = -1 Then Exit Sub
        ' Kept so the shrink step further down can tell whether DeleteQuestion changed the count
        ' itself.
        Dim CountBefore As Integer = MCQuizObj.Count
        MCQuizObj.DeleteQuestion(m_CurrentQuestion)


        Dim Starter As Integer
        Dim i As Integer
        Dim ProcessCBox As CheckBox
        Dim ProcessTextbox As RichTextBox
        ' The deleted question was the last one, so there is no following question to show and the
        ' editor is cleared instead.
        If m_CurrentQuestion > MCQuizObj.Count Then
            txtQuestion.Text = ""
            CurrentPicture = Nothing
            pbPreview.Height = 60
            pbPreview.Width = 110
            pbPreview.Image = Nothing
            PanelHide.Visible = True

            For Starter = 0 To m_Textfields.Length - 1
                m_Textfields(Starter).Text = ""
            Next

            ' When no question is left, the form-level arrays go back to one empty question, and a
            ' new main window replaces this form.
            If MCQuizObj.Count = 0 Then
                NewQuizStart = 1
                ' Eight answer-tip slots (rows 0 to 7) for a single question.
                ReDim AnsTips(7, 0)
                AnsTips(0, 0) = ""
                AnsTips(1, 0) = ""
                AnsTips(2, 0) = ""
                AnsTips(3, 0) = ""
                AnsTips(4, 0) = ""
                AnsTips(5, 0) = ""
                AnsTips(6, 0) = ""
                AnsTips(7, 0) = ""
                ReDim MultiAnswers(0)
                ReDim QuestionExplanation(0)
                QuestionExplanation(0) = ""
                OpenNewMainWindow()
                Me.Close()
            End If

            ' Steps back to the question that is now last.
            GoToSelectedQuestion(m_CurrentQuestion - 1)
            Exit Sub
        End If

        ' Example: deleting question 3 of 5 leaves a count of 4; since 3 is not above 4, the
        ' former question 4, now at index 2, is displayed below.
        Starter = MCQuizObj.Count

        ' These parallel arrays are all indexed by question, so each one loses exactly one element
        ' here. If any one is skipped, later questions are read against the wrong index.
        ' DeleteQuestion has already shrunk them when the count went down; shrinking again would
        ' drop the last question too.
        If MCQuizObj.Count = CountBefore Then
        ReDim Preserve MCQuizObj.m_Question(UBound(MCQuizObj.m_Question) - 1)
        ReDim Preserve MCQuizObj.m_WrittenAnswer(UBound(MCQuizObj.m_WrittenAnswer) - 1)
        ReDim Preserve MCQuizObj.m_Answers(UBound(MCQuizObj.m_Answers) - 1)
        ReDim Preserve MCQuizObj.m_CorrectAnswer(UBound(MCQuizObj.m_CorrectAnswer) - 1)
        ReDim Preserve MCQuizObj.m_Images(UBound(MCQuizObj.m_Images) - 1)
        ReDim Preserve MCQuizObj.m_Hints(UBound(MCQuizObj.m_Hints) - 1)
        ReDim Preserve MCQuizObj.m_Critical(UBound(MCQuizObj.m_Critical) - 1)
        ReDim Preserve QuestionExplanation(UBound(QuestionExplanation) - 1)

        ' ReDim Preserve can only resize the last dimension of a two-dimensional array, so AnsTips
        ' keeps its eight tip rows and its question dimension is matched to the shrunk m_Question
        ' bound.
        ReDim Preserve AnsTips(7, UBound(MCQuizObj.m_Question))
        ReDim Preserve MultiAnswers(UBound(MultiAnswers) - 1)
        End If


        If MCQuizObj.Count < m_CurrentQuestion Then
            txtQuestion.Text = ""
            CurrentPicture = Nothing
            pbPreview.Height = 60
            pbPreview.Width = 110
            pbPreview.Image = Nothing
            PanelHide.Visible = True

            For Starter = 0 To m_Textfields.Length - 1
                m_Textfields(Starter).Text = ""
            Next

            Exit Sub
        End If

        PictureBox3.Visible = False
        PictureBox1.Visible = False
        txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1).Trim
        If QuestionExplanation(m_CurrentQuestion - 1) <> "" Then PictureBox1.Visible = True
        ' clear out answer rows from previous question
        For i = 1 To m_ControlCount - 5

            ResetAnswers()

        Next

        ' Clear textboxes
        For Starter = 0 To m_Textfields.Length - 1
            m_Textfields(Starter).Text = ""
        Next

        PictureBox3.Visible = False


        ' When a question has more answers than there are answer controls, AddAnswer creates a row
        ' first, so m_Textfields(i) exists before it is written.
        For i = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1
            ' display all text fields returned from matching recordset 
            If m_ControlCount >= i + 1 Then
                ProcessTextbox = m_Textfields(i)
                ProcessTextbox.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, i).Trim
            Else
                AddAnswer()
                ProcessTextbox = m_Textfields(i)
                ProcessTextbox.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, i).Trim
            End If
        Next

        ' Second pass over the same answers; any non-empty answer tip makes the tip indicator
        ' PictureBox3 visible.
        For Starter = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1

            ProcessTextbox = m_Textfields(Starter)
            ProcessTextbox.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, Starter).Trim
            If AnsTips(Starter, m_CurrentQuestion - 1) <> "" Then PictureBox3.Visible = True
        Next

        ' CorrectAnswer is 1-based, so the checkbox index is one lower: a correct answer of 2
        ' ticks m_CheckBoxes(1).
        ProcessCBox = m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1)
        ProcessCBox.Checked = True

        ' A critical flag of 1 also shows PictureBox1, the same indicator used for explanations
        ' and hints.
        Dim critical As Integer = MCQuizObj.m_Critical(m_CurrentQuestion - 1)
        If critical = 1 Then
            CheckBox1.Checked = True
            PictureBox1.Visible = True
        Else
            CheckBox1.Checked = False
        End If


        If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = False Then
            rbNo.Checked = True
        Else
            rbYes.Checked = True
        End If

        Dim PictureArray As clsMCQuiz.structPicture = MCQuizObj.Image(m_CurrentQuestion - 1)
        ' if present load image from disk and place in preview box
        If PictureArray.Path <> Nothing And LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) <> "none" Then
            pbPreview.Image = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)
            pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width
            pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
            CurrentPicture = MCQuizObj.Image(m_CurrentQuestion - 1).Path
            PanelHide.Visible = False
        Else
            pbPreview.Image = Nothing
            CurrentPicture = Nothing
            PanelHide.Visible = True
        End If


        If MCQuizObj.m_Hints(m_CurrentQuestion - 1) = "" Then
        Else
            PictureBox1.Visible = True
        End If

        GetQuizStatus()
        ResetAnswersMulti()
        ' The view is refreshed for the same position, which now holds the question that followed
        ' the deleted one.
        GoToSelectedQuestion(m_CurrentQuestion)

    End Sub
    Overrides Sub SaveQuizButton()
        ' Double quotes in the title are turned into single quotes before anything is saved.
        txtQuizTitle.Text = Replace(txtQuizTitle.Text, Chr(34), "'")
        ' With no stored questions and an empty question box there is nothing to save.
        If IsNothing(MCQuizObj.m_Question) And txtQuestion.Text = "" Then Exit Sub
        MyBrowserIE = False


        Dim SaveTitle As String
        Dim StoreFile As String
        Dim MsgForm As MessageForm

        ' SaveOption 7 and 70 to 74 skip the CatchAll step; every other option needs CatchAll to
        ' return True or the save stops here.
        If SaveOption <> 7 And SaveOption <> 70 And SaveOption <> 71 And SaveOption <> 72 And SaveOption <> 73 And SaveOption <> 74 Then
            StoreFile = ""

            ReleaseMe = CatchAll()
            If ReleaseMe <> True Then Exit Sub
            ReleaseMe = True
        End If

        ReleaseMe = True

        GetQuizStatus()
        ' Options 7 and 3 first run a media check; any result other than "ok" shows a message,
        ' sets SaveOption to 150 and cancels the save.
        If SaveOption = 7 Or SaveOption = 3 Then
            Dim BadMedia As String

            BadMedia = MCQuizObj.CheckMedia("checker")
            If BadMedia <> "ok" Then

                Dim MsgForm3 As New MessageFormOK

                Dim FeedBackLabel As String
                If SaveOption = 3 Then ' check for single files
                    FeedBackLabel = ResourcesManager.GetString("msgMediaFile1.Text")
                Else
                    FeedBackLabel = ResourcesManager.GetString("msgMediaFile2.Text")
                End If

                MsgForm3.Label1.Text = FeedBackLabel
                MsgForm3.ShowDialog()
                SaveOption = 150

                Exit Sub
            End If
        End If

        ' The filename is stored because MCQuizObj.Save may change it; each exit from here on
        ' writes it back.
        StoreFile = MCQuizObj.Filename
        mymainform = Me
        FeedBack = False
        SaveTitle = Me.Text
        ' FeedBack is cleared just before Save, so the save only counts as done when Save returns
        ' True and FeedBack is still False afterwards; otherwise the flags are reset and the save
        ' is abandoned.
        If MCQuizObj.Save = True And FeedBack = False Then

            Me.Text = FormTitle
        Else
            FeedBack = False
            SCORM = False
            SaveOption = 0
            MCQuizObj.Filename = StoreFile
            Exit Sub
        End If
        ' display dialog to user
        If SaveOption = 8 Then ShowEBook = False : SaveOption = 0 : MCQuizObj.Filename = StoreFile : Exit Sub
        Dim ShowSavedMessage As Boolean = True
        If SCORM = True Then
            ProcessScorm()
            ' When ProcessScorm leaves SCORM False, the saved message is suppressed.
            If SCORM = False Then ShowSavedMessage = False
        End If
        ' No saved message for online MHT viewing or when the SCORM step suppressed it.
        If MHTViewOnline = True Or ShowSavedMessage = False Then
        Else
            MsgForm = New MessageForm

            Dim FeedBackLabel As String
            FeedBackLabel = ResourcesManager.GetString("MessageBoxSaved.Text")
            MsgForm.Label1.Text = FeedBackLabel
            MsgForm.ShowDialog()
            MsgForm.Dispose()
        End If

        MCQuizObj.Filename = StoreFile
        If MHTViewOnline = True Then
            FeedBack = True
        ElseIf FeedBack = True Then
            FeedBack = False

            Dim TheFile As String = UserProjectsFolder & "\temp.html"


            If SaveOption = 8 Then TheFile = UserProjectsFolder & "\Resources\Temp\index.html"
            CurrentQuizObject.SavedFileToLocation = CurrentQuizObject.SavedFileToLocation
            Application.DoEvents()
            Dim DefBrowser As String = DefaultViewer

            ' The viewer test ignores case, so any default viewer path without IEXPLORE.EXE in it
            ' leaves MyBrowserIE False.
            If InStr(LCase(DefBrowser), LCase("IEXPLORE.EXE")) = 0 Then
                MyBrowserIE = False
            End If
            GetMeAfterSave()
            Dim frmView As New FrmHTMLView


            SaveOption = 0
            MCQuizObj.Filename = StoreFile

            frmView = Nothing

            SCORM = False


        End If
        ' These resets put the save state back to its defaults so the next save starts from
        ' SaveOption 0.
        SCORM = False
        SaveOption = 0
        MsgForm = Nothing
        Me.Text = SaveTitle
    End Sub
    Overrides Sub GoToFirstQuestionButton()
        Dim Starter As Integer
        Dim Quit As Boolean = False
        Dim ContinueQuit As Boolean = True
        Dim NoReset As Boolean = False
        Dim AllClear As Boolean = True
        Dim ProcessCBox As CheckBox
        Dim ProcessTextbox As RichTextBox
        Dim ProcessBorder As Integer
        ' Already on the first question, so nothing is reloaded.
        If m_CurrentQuestion = 1 Then Exit Sub
        If m_CurrentQuestion >= MCQuizObj.Count Then
            ' A blank question on the last or a new position (no question text, no first answer,
            ' no picture) is left without running CatchAll; any other content must pass CatchAll
            ' before leaving.
            If txtQuestion.Text = "" And m_Textfields(0).Text = "" And m_CurrentQuestion <> 1 And CurrentPicture = Nothing Then
            Else
                AllClear = CatchAll()
                If AllClear <> True Then Exit Sub
                GetQuizStatus()

            End If
        Else
            ' An earlier stored question keeps its edits, as Next and Last keep them.
            GetQuizStatus()
        End If

        If MCQuizObj.Count >= 0 Then

            m_CurrentQuestion = 1

            txtQuizTitle.Text = MCQuizObj.QuizTitle
            ' A question text equal to the localized default from the txtQuestion.Text resource is
            ' cleared in the quiz object itself, so the placeholder is not kept as content.
            If MCQuizObj.Question(m_CurrentQuestion - 1) = ResourcesManager.GetString("txtQuestion.Text") Then MCQuizObj.Question(m_CurrentQuestion - 1) = ""
            txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1).Trim
            LblQuestionNumber.Text = m_CurrentQuestion

            For Starter = 1 To m_ControlCount - 5

                ResetAnswers()

            Next
            ' Clear textboxes
            For Starter = 0 To m_Textfields.Length - 1
                m_Textfields(Starter).Text = ""
            Next

            PictureBox3.Visible = False


            For Starter = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1
                ' display all text fields returned from matching recordset 
                If m_ControlCount >= Starter + 1 Then
                    ProcessTextbox = m_Textfields(Starter)
                    ' Answers equal to the localized lblAnswer.Text default are cleared the same
                    ' way before display.
                    If MCQuizObj.Answers(m_CurrentQuestion - 1, Starter).Trim = ResourcesManager.GetString("lblAnswer.Text") Then MCQuizObj.Answers(m_CurrentQuestion - 1, Starter) = ""
                    ProcessTextbox.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, Starter).Trim
                Else
                    AddAnswer()
                    ProcessTextbox = m_Textfields(Starter)
                    If MCQuizObj.Answers(m_CurrentQuestion - 1, Starter).Trim = ResourcesManager.GetString("lblAnswer.Text") Then MCQuizObj.Answers(m_CurrentQuestion - 1, Starter) = ""
                    ProcessTextbox.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, Starter).Trim
                End If
                If AnsTips(Starter, m_CurrentQuestion - 1) <> "" Then PictureBox3.Visible = True
            Next

            ProcessCBox = m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1)
            ProcessCBox.Checked = True
            ' The correct answer's checkbox is also coloured, marking it in the list.
            ProcessCBox.BackColor = Color.GreenYellow

            If MCQuizObj.Critical(m_CurrentQuestion - 1) = 1 Then
                CheckBox1.Checked = True
                PictureBox1.Visible = True
            Else
                CheckBox1.Checked = False
            End If
            ' PictureBox1 is hidden only when the question has neither an explanation nor the
            ' critical flag.
            If QuestionExplanation(m_CurrentQuestion - 1) <> "" Then
                PictureBox1.Visible = True
            ElseIf MCQuizObj.Critical(m_CurrentQuestion - 1) <> 1 Then
                PictureBox1.Visible = False
            End If
            If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = False Then
                rbNo.Checked = True
            Else
                ' Questions with a written answer hide the answer-tip indicator even if tips were
                ' found above.
                rbYes.Checked = True
                PictureBox3.Visible = False
            End If
        End If
        If MCQuizObj.Image(m_CurrentQuestion - 1).Path <> Nothing And LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) <> "none" Then
            ' if present load image from disk and place in preview box
            pbPreview.Visible = False
            Application.DoEvents()
            ImageMaxHeight = MCQuizObj.Image(m_CurrentQuestion - 1).Height
            ImageMaxWidth = MCQuizObj.Image(m_CurrentQuestion - 1).Width
            ' When the stored size does not exceed the 268 x 174 preview in both directions, the
            ' real size is read from the file, and that temporary image is disposed at once.
            If ImageMaxHeight <= 174 Or ImageMaxWidth <= 268 Then
                Dim TempImage As Image
                TempImage = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)
                ImageMaxHeight = TempImage.Height
                ImageMaxWidth = TempImage.Width
                TempImage.Dispose()
                TempImage = Nothing
            End If

            ProcessBorder = MCQuizObj.Image(m_CurrentQuestion - 1).Border


            ' Example: a stored 400 x 150 image is re-read; if the file is 500 x 300, the width
            ' 500 exceeds 268, so the checkbox reads "(500 x300)", with Trim removing the leading
            ' space Str adds.
            If ImageMaxHeight > 174 Or ImageMaxWidth > 268 Then
                pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width

                OriginalImageSize.Text = "Retain original image size in quiz? (" & Trim(Str(ImageMaxWidth)) & " x" & Trim(Str(ImageMaxHeight)) & ")"
                If LangChoiceInterface = "de" Then
                    OriginalImageSize.Text = "Originalbildgrösse in dem Quiz ...? (" & Trim(Str(ImageMaxWidth)) & " x" & Trim(Str(ImageMaxHeight)) & ")"
                End If

                OriginalImageSize.Visible = True
                ' Border values 10 and 11 tick the keep-original-size box and shrink the preview
                ' to 268 x 174.
                If ProcessBorder = 10 Or ProcessBorder = 11 Then
                    OriginalImageSize.Checked = True
                    pbPreview.Height = 174
                    pbPreview.Width = 268
                Else
                    OriginalImageSize.Checked = False
                End If
            Else
                pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width
                OriginalImageSize.Visible = False
            End If


            CurrentPicture = MCQuizObj.Image(m_CurrentQuestion - 1).Path
            PanelHide.Visible = False
            ' The preview border follows the remove-border menu item: none when it is checked, a
            ' single line otherwise.
            If mnuIRemoveImageBorder.Checked Then
                pbPreview.BorderStyle = BorderStyle.None
            End If
            If Not mnuIRemoveImageBorder.Checked Then
                pbPreview.BorderStyle = BorderStyle.FixedSingle
            End If

        Else
            ' reset image

            pbPreview.Image = Nothing
            CurrentPicture = Nothing
            PanelHide.Visible = True
            pbPreview.BorderStyle = BorderStyle.None

        End If
        LblQuestionNumber.Text = m_CurrentQuestion
        GetQuizStatus()
        ' Guards against a hints array shorter than the current position before it is indexed.
        If MCQuizObj.m_Hints.Length <= m_CurrentQuestion - 1 Then
            PictureBox1.Visible = False
        ElseIf MCQuizObj.m_Hints(m_CurrentQuestion - 1) <> "" Then
            PictureBox1.Visible = True
        End If
        pbPreview.Visible = True
        ' A question marked in MultiAnswers also shows PictureBox3.
        If MultiAnswers(m_CurrentQuestion - 1) = True Then
            PictureBox3.Visible = True

        End If
        ResetAnswersMulti()

    End Sub
End Class
