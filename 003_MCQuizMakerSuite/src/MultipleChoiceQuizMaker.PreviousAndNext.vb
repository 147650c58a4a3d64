' Moves the quiz editor backward and forward through the questions held in MCQuizObj, one step per
' click, copying each stored question, its answers, flags and image details into the form's
' controls. m_CurrentQuestion is 1-based while the MCQuizObj, AnsTips, QuestionExplanation and
' MultiAnswers arrays are indexed from 0, so every lookup uses m_CurrentQuestion - 1. Next always
' runs CatchAll on the question on screen before moving, while Previous runs it only when leaving
' the last stored question or a new one. Both call GetQuizStatus around the move. From the last
' stored question, Next opens a blank question one past MCQuizObj.Count instead of loading one.
Option Strict Off
Option Explicit On 

Imports System.IO
Imports System.Text
Imports System.Drawing.Image
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports System.Resources

Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

#Region " Previous Question "

    ' Go to the previous question
    Public Overrides Sub GoToPreviousQuestionButton()
        ' Question 1 is the lower bound, so Previous does nothing there.
        If m_CurrentQuestion = 1 Then Return

        ' Only the last stored question or an unsaved new one (m_CurrentQuestion of Count or more)
        ' is checked before leaving; for example, with Count 5, leaving question 5 or 6 is checked
        ' but leaving question 3 is not.
        If m_CurrentQuestion >= MCQuizObj.Count Then
            ' A new question left with no question text, no first answer and no picture is
            ' abandoned without validation by jumping straight to the move.
            If (txtQuestion.Text = "" And m_Textfields(0).Text = "") And m_CurrentQuestion <> 1 And CurrentPicture = vbNullString Then
                GoTo bypass
            End If

            Dim Articles As Boolean = False
            Dim CheckReplies As Boolean = True
            Dim t As Integer
            ' The scan stops at the first answer row that has text and whose checkbox is not
            ' painted Tomato; if no such row exists, the first checkbox is painted GreenYellow
            ' before validation runs.
            For t = 0 To m_CheckBoxes.Length - 1

                If m_CheckBoxes(t).BackColor <> System.Drawing.Color.Tomato And m_Textfields(t).Text <> "" Then
                    GoTo Yes
                End If
            Next
            m_CheckBoxes(0).BackColor = System.Drawing.Color.GreenYellow
Yes:
            ' CatchAll decides whether the question on screen may be left; a False result cancels
            ' the move and keeps the current question displayed.
            CheckReplies = CatchAll()
            If CheckReplies = False Then
                Exit Sub
            End If

            'check to see if question is defined if question is in edit mode
            GetQuizStatus()
        Else
            ' An earlier stored question keeps its edits, as Next and Last keep them.
            GetQuizStatus()
        End If

' Reached either after validation or directly from the abandoned-empty-question case; the guard
' below keeps the index from dropping under 1.
bypass:
        Dim i As Integer
        If m_CurrentQuestion - 1 >= 1 Then
            m_CurrentQuestion = m_CurrentQuestion - 1
            txtQuizTitle.Text = MCQuizObj.QuizTitle
            ' A question still equal to the localized txtQuestion default text is blanked in
            ' MCQuizObj itself, so the model is changed as well as the display.
            If MCQuizObj.Question(m_CurrentQuestion - 1) = ResourcesManager.GetString("txtQuestion.Text") Then
                MCQuizObj.Question(m_CurrentQuestion - 1) = ""
            End If
            txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1).Trim
            ' This label value is temporary and is replaced by m_CurrentQuestion further down.
            LblQuestionNumber.Text = CStr(m_CurrentQuestion - 1)

            Dim index As Integer
            ' ResetAnswers is called once for each answer control beyond five; with m_ControlCount
            ' of 7 it runs twice, and at 5 or fewer the loop is skipped.
            Dim some As Integer = m_ControlCount - 5
            For index = 1 To some
                ResetAnswers()
            Next index

            ' Set all of our answer textfields to blank and hide all of
            'our answer textboxes
            For index = 0 To m_Textfields.Length - 1
                m_Textfields(index).Text = ""
            Next index
            PictureBox3.Visible = False
            Dim ansText As System.Windows.Forms.RichTextBox
            ' Each stored answer fills the row at the same index; when the form has fewer controls
            ' than the question has answers, AddAnswer is called first so that a row exists before
            ' m_Textfields(index) is read.
            For index = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1
                If m_ControlCount >= index + 1 Then
                    ansText = m_Textfields(index)
                    ' An answer still equal to the localized lblAnswer default text is blanked in
                    ' MCQuizObj before being shown.
                    If MCQuizObj.Answers(m_CurrentQuestion - 1, index).Trim = ResourcesManager.GetString("lblAnswer.Text") Then
                        MCQuizObj.Answers(m_CurrentQuestion - 1, index) = ""
                    End If
                    ansText.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, index).Trim
                Else

                    Me.AddAnswer()
                    ansText = m_Textfields(index)
                    If MCQuizObj.Answers(m_CurrentQuestion - 1, index).Trim = ResourcesManager.GetString("lblAnswer.Text") Then
                        MCQuizObj.Answers(m_CurrentQuestion - 1, index) = ""
                    End If
                    ansText.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, index).Trim
                End If
                ' PictureBox3 appears when any answer of this question has a tip; it was hidden
                ' just before the loop so a previous question's state does not carry over.
                If AnsTips(index, m_CurrentQuestion - 1) <> "" Then
                    PictureBox3.Visible = True
                End If
            Next index

            Dim answer As System.Windows.Forms.CheckBox
            ' CorrectAnswer is 1-based, so a stored value of 2 checks and colours m_CheckBoxes(1).
            answer = m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1)
            answer.Checked = True
            answer.BackColor = System.Drawing.Color.GreenYellow

            ' PictureBox1 is shown for a critical question here, and the explanation test below
            ' only hides it when the question is neither critical nor explained.
            If MCQuizObj.Critical(m_CurrentQuestion - 1) = 1 Then
                CheckBox1.Checked = True
                PictureBox1.Visible = True
            Else
                CheckBox1.Checked = False
            End If
            ' PictureBox1 shows for an explanation or for the critical flag set above.
            If QuestionExplanation(m_CurrentQuestion - 1) <> "" Then
                PictureBox1.Visible = True
            ElseIf MCQuizObj.Critical(m_CurrentQuestion - 1) <> 1 Then
                PictureBox1.Visible = False
            End If
            If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = False Then
                rbNo.Checked = True
            Else
                rbYes.Checked = True
            End If
        End If

        ' This runs even when no step back was taken, and a written-answer question always ends
        ' with PictureBox3 hidden regardless of its tips.
        If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = True Then
            rbNo.Checked = False
            rbYes.Checked = True
            PictureBox3.Visible = False
        Else
            rbYes.Checked = False
            rbNo.Checked = True
        End If
        'the following section creates a reference to the image in the file system rather than from a line of data in the database
        If MCQuizObj.Image(m_CurrentQuestion - 1).Path <> vbNullString And LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) <> "none" Then
            ' The old bitmap is detached from the preview before being disposed, so the PictureBox
            ' never holds a disposed image; DoEvents lets the form repaint before the new sizes
            ' are applied.
            Dim oldImage As Image = pbPreview.Image
            pbPreview.Image = Nothing
            If oldImage IsNot Nothing Then oldImage.Dispose()
            pbPreview.Visible = False
            Application.DoEvents()
            ImageMaxHeight = MCQuizObj.Image(m_CurrentQuestion - 1).Height
            ImageMaxWidth = MCQuizObj.Image(m_CurrentQuestion - 1).Width


            ' When either stored dimension is within the 268 by 174 bounds, the real size is read
            ' from the file instead; for example, a stored 300 x 150 image has height 150 <= 174,
            ' so the file is opened, measured and disposed at once.
            If ImageMaxHeight <= 174 Or ImageMaxWidth <= 268 Then
                Dim ai As Image = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)
                ImageMaxHeight = ai.Height
                ImageMaxWidth = ai.Width
                ai.Dispose()
                ai = Nothing
            End If
            Dim bb As Integer = MCQuizObj.Image(m_CurrentQuestion - 1).Border
            ' If either measured dimension exceeds the bounds, the OriginalImageSize option is
            ' offered; a 300 x 150 image qualifies because 300 > 268.
            If ImageMaxHeight > 174 Or ImageMaxWidth > 268 Then

                pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width

                ' Str puts a leading space before a positive number, which Trim removes, giving a
                ' label such as "(300 x150)"; the German text replaces it when the interface
                ' language is de.
                OriginalImageSize.Text = "Retain original image size in quiz? (" & Trim(Str(ImageMaxWidth)) & " x" & Trim(Str(ImageMaxHeight)) & ")"
                If LangChoiceInterface = "de" Then OriginalImageSize.Text = "Originalbildgrösse in dem Quiz ...? (" & Trim(Str(ImageMaxWidth)) & " x" & Trim(Str(ImageMaxHeight)) & ")"
                OriginalImageSize.Visible = True
                ' Border values 10 and 11 are the ones that mark the option as checked; any other
                ' value leaves it cleared.
                If bb = 10 Or bb = 11 Then
                    OriginalImageSize.Checked = True
                Else
                    OriginalImageSize.Checked = False

                End If
            Else
                pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width
                OriginalImageSize.Visible = False
            End If
            ' CurrentPicture keeps the path of the displayed image, which the empty-question test
            ' at the top of this method reads.
            CurrentPicture = MCQuizObj.Image(m_CurrentQuestion - 1).Path
            PanelHide.Visible = False
            ' The border follows the menu item, with FixedSingle whenever the remove-border item
            ' is not checked.
            If mnuIRemoveImageBorder.Checked = True Then
                pbPreview.BorderStyle = BorderStyle.None
            End If
            If mnuIRemoveImageBorder.Checked = False Then
                pbPreview.BorderStyle = BorderStyle.FixedSingle
            End If
        Else 'if the question has no image reference then clear the preview
            ' A missing path or the literal "none" (any case) means no image, so the preview is
            ' emptied and PanelHide covers it.
            pbPreview.Image = Nothing
            CurrentPicture = Nothing
            PanelHide.Visible = True
            pbPreview.BorderStyle = BorderStyle.None
        End If
        ' Overwrites the temporary label value set earlier with the new question number.
        LblQuestionNumber.Text = CStr(m_CurrentQuestion)
        'check to see if we are in edit mode and whether question is defined
        GetQuizStatus()
        ' Length is never below zero, so for an existing hints array this block runs on every
        ' move, re-showing the preview hidden during the image setup.
        If MCQuizObj.m_Hints.Length > -1 Then
            If MCQuizObj.m_Hints(m_CurrentQuestion - 1) <> vbNullString Then
                PictureBox1.Visible = True
            End If

            pbPreview.Visible = True

        End If
        ' A question flagged in MultiAnswers shows PictureBox3 even when none of its answers has a
        ' tip.
        If MultiAnswers(m_CurrentQuestion - 1) = True Then
            PictureBox3.Visible = True
        End If
        ResetAnswersMulti()

    End Sub
#End Region


#Region " Add a new question upon clicking next button "

    ' Add a new question when there are no more question available
    Public Overrides Sub GoToNextQuestionButton()

        ' The four guards below apply only to a new question past MCQuizObj.Count; each blocks the
        ' move when the title, question, first answer or, for a non-written question, second
        ' answer is empty.
        If txtQuizTitle.Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
            Dim strCatchAll As String
            Dim holdstatic As Integer
            ' The reminder message is shown only when the upper bound of frmMcq_LIST.GetItQuestion
            ' is 0; otherwise the move is refused silently.
            holdstatic = UBound(frmMcq_LIST.GetItQuestion)
            If holdstatic = 0 Then
                strCatchAll = ResourcesManager.GetString("MessCatchAll.Text")
                ' The localized text falls back to the English sentence when the resource is empty
                ' or reads n/a.
                If strCatchAll = "" Or strCatchAll = "n/a" Then
                    strCatchAll = "Please enter a question for the quiz "
                End If
                Dim msgResults As New MessageFormOK()
                msgResults.Label1.Text = strCatchAll
                msgResults.ShowDialog()
            End If
            Exit Sub
        ElseIf txtQuestion.Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
            Dim strCatchAll As String
            Dim holdstatic As Integer
            holdstatic = UBound(frmMcq_LIST.GetItQuestion)
            If holdstatic = 0 Then
                strCatchAll = ResourcesManager.GetString("MessCatchAll.Text")
                If strCatchAll = "" Or strCatchAll = "n/a" Then
                    strCatchAll = "Please enter a question for the quiz "
                End If
                Dim msgResults As New MessageFormOK()
                msgResults.Label1.Text = strCatchAll
                msgResults.ShowDialog()
            End If
            Exit Sub
        ElseIf m_Textfields(0).Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
            Dim strCatchAll As String
            Dim holdstatic As Integer
            holdstatic = UBound(frmMcq_LIST.GetItQuestion)
            If holdstatic = 0 Then
                strCatchAll = ResourcesManager.GetString("MessCatchAll.Text")
                If strCatchAll = "" Or strCatchAll = "n/a" Then
                    strCatchAll = "Please enter a question for the quiz "
                End If
                Dim msgResults As New MessageFormOK()
                msgResults.Label1.Text = strCatchAll
                msgResults.ShowDialog()
            End If
            Exit Sub
        ElseIf m_Textfields(1).Text = "" And rbNo.Checked = True And m_CurrentQuestion > MCQuizObj.Count Then
            Dim strCatchAll As String
            Dim holdstatic As Integer
            holdstatic = UBound(frmMcq_LIST.GetItQuestion)
            If holdstatic = 0 Then
                strCatchAll = ResourcesManager.GetString("MessCatchAll.Text")
                If strCatchAll = "" Or strCatchAll = "n/a" Then
                    strCatchAll = "Please enter a question for the quiz "
                End If
                Dim msgResults As New MessageFormOK()
                msgResults.Label1.Text = strCatchAll
                msgResults.ShowDialog()
            End If
            Exit Sub
        End If

        Dim Articles As Boolean = False
        Dim CheckReplies As Boolean = True
        ' Unlike Previous, validation runs on every Next click, whether the question on screen is
        ' stored or new.
        CheckReplies = CatchAll()
        If CheckReplies = False Then
            Exit Sub
        End If

        'check to see if question is defined if the quiz is in edit mode
        GetQuizStatus()

        ' These controls are hidden on every move that passes validation.
        MakeQuizWithSelectedQuestions.Visible = False
        PictureBox3.Visible = False
        GoToQuestionButton.Visible = False

        ' Tidies the answers of the question being left, using its 0-based index, before any other
        ' question is loaded.
        MCQuizObj.RemoveOrphanAnswers(m_CurrentQuestion - 1)

        ' A stored question exists after the current one; for example, Count 5 and question 3
        ' loads question 4.
        If MCQuizObj.Count >= m_CurrentQuestion + 1 Then
            m_CurrentQuestion = m_CurrentQuestion + 1
            txtQuizTitle.Text = MCQuizObj.QuizTitle
            If MCQuizObj.Question(m_CurrentQuestion - 1) = ResourcesManager.GetString("txtQuestion.Text") Then
                MCQuizObj.Question(m_CurrentQuestion - 1) = ""
            End If
            txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1).Trim
            LblQuestionNumber.Text = CStr(m_CurrentQuestion)

            ' Same image sizing as in Previous, done here before the answers are filled.
            If MCQuizObj.Image(m_CurrentQuestion - 1).Path <> vbNullString And LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) <> "none" Then
                Dim oldImage As Image = pbPreview.Image
                pbPreview.Image = Nothing
                If oldImage IsNot Nothing Then oldImage.Dispose()
                pbPreview.Visible = False
                Application.DoEvents()
                ImageMaxHeight = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                ImageMaxWidth = MCQuizObj.Image(m_CurrentQuestion - 1).Width

                If ImageMaxHeight <= 174 Or ImageMaxWidth <= 268 Then
                    Dim ai As Image = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)
                    ImageMaxHeight = ai.Height
                    ImageMaxWidth = ai.Width
                    ai.Dispose()
                    ai = Nothing
                End If
                Dim bb As Integer = MCQuizObj.Image(m_CurrentQuestion - 1).Border
                If ImageMaxHeight > 174 Or ImageMaxWidth > 268 Then
                    pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                    pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width
                    OriginalImageSize.Text = "Retain original image size in quiz? (" & Trim(Str(ImageMaxWidth)) & " x" & Trim(Str(ImageMaxHeight)) & ")"
                    If LangChoiceInterface = "de" Then OriginalImageSize.Text = "Originalbildgrösse in dem Quiz ...? (" & Trim(Str(ImageMaxWidth)) & " x" & Trim(Str(ImageMaxHeight)) & ")"
                    OriginalImageSize.Visible = True
                    If bb = 10 Or bb = 11 Then
                        OriginalImageSize.Checked = True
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
                If mnuIRemoveImageBorder.Checked = True Then
                    pbPreview.BorderStyle = BorderStyle.None
                End If
                If mnuIRemoveImageBorder.Checked = False Then
                    pbPreview.BorderStyle = BorderStyle.FixedSingle
                End If

            Else 'if the question has no image reference then clear the preview
                pbPreview.Image = Nothing
                CurrentPicture = Nothing
                PanelHide.Visible = True
                pbPreview.BorderStyle = BorderStyle.None
            End If

            ' Same answer reset and refill as in Previous; m_ControlCount > index is the same test
            ' as m_ControlCount >= index + 1.
            Dim index As Integer
            Dim some As Integer = m_ControlCount - 5
            For index = 1 To some
                ResetAnswers()
            Next index

            ' Set all of our answer textfields to blank and hide all of
            ' our answer textboxes
            For index = 0 To m_Textfields.Length - 1
                m_Textfields(index).Text = ""

            Next index
            PictureBox3.Visible = False
            Dim ansText As System.Windows.Forms.RichTextBox
            For index = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1
                If m_ControlCount > index Then
                    ansText = m_Textfields(index)
                    If MCQuizObj.Answers(m_CurrentQuestion - 1, index).Trim = ResourcesManager.GetString("lblAnswer.Text") Then
                        MCQuizObj.Answers(m_CurrentQuestion - 1, index) = ""
                    End If
                    ansText.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, index).Trim
                Else

                    Me.AddAnswer()
                    ansText = m_Textfields(index)
                    If MCQuizObj.Answers(m_CurrentQuestion - 1, index).Trim = ResourcesManager.GetString("lblAnswer.Text") Then
                        MCQuizObj.Answers(m_CurrentQuestion - 1, index) = ""
                    End If
                    ansText.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, index).Trim

                End If

                If AnsTips(index, m_CurrentQuestion - 1) <> "" Then PictureBox3.Visible = True
            Next index

            Dim answer As System.Windows.Forms.CheckBox
            ' The correct answer is checked but, unlike Previous, its checkbox is not painted
            ' GreenYellow.
            answer = m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1)

            answer.Checked = True

            If MCQuizObj.Critical(m_CurrentQuestion - 1) = 1 Then
                CheckBox1.Checked = True
                PictureBox1.Visible = True
            Else
                CheckBox1.Checked = False
            End If
            If QuestionExplanation(m_CurrentQuestion - 1) <> "" Then
                PictureBox1.Visible = True
            ElseIf MCQuizObj.Critical(m_CurrentQuestion - 1) <> 1 Then
                PictureBox1.Visible = False
            End If
            ' The answer-type radio buttons are both set and coloured, so only the active type
            ' shows GreenYellow.
            If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = True Then
                PictureBox3.Visible = False
                rbNo.Checked = False
                rbNo.BackColor = System.Drawing.Color.Transparent
                rbYes.Checked = True
                rbYes.BackColor = System.Drawing.Color.GreenYellow
            Else
                rbYes.Checked = False
                rbYes.BackColor = System.Drawing.Color.Transparent
                rbNo.BackColor = System.Drawing.Color.GreenYellow
                rbNo.Checked = True
            End If
            'the following section creates a reference to the image in the file system rather than from a line of data in the database
            If MCQuizObj.Image(m_CurrentQuestion - 1).Path <> vbNullString And LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) <> "none" Then
                ' This second image pass is where the bitmap is actually loaded into pbPreview,
                ' sized to the stored width and height.
                pbPreview.Image = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)
                pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width
                pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                CurrentPicture = MCQuizObj.Image(m_CurrentQuestion - 1).Path
                PanelHide.Visible = False
                If mnuIRemoveImageBorder.Checked = True Then
                    pbPreview.BorderStyle = BorderStyle.None
                End If
                If mnuIRemoveImageBorder.Checked = False Then
                    pbPreview.BorderStyle = BorderStyle.FixedSingle
                End If
            Else 'if the question has no image reference then clear the preview
                pbPreview.Image = Nothing
                CurrentPicture = Nothing
                PanelHide.Visible = True
                pbPreview.BorderStyle = BorderStyle.None
            End If

        Else
            ' No stored next question and the form already sits one or two past Count, so the form
            ' is on an unsaved new question and Next adds nothing further.
            If (MCQuizObj.Count + 1 = m_CurrentQuestion Or MCQuizObj.Count + 2 = m_CurrentQuestion) Then
                Exit Sub
            End If
            ' Reached only from the last stored question, which makes m_CurrentQuestion equal to
            ' Count here; for example, Count 5 and question 5 opens blank question 6.
            CheckBox1.Checked = False

            Dim index As Integer
            Dim some As Integer = m_ControlCount - 5
            For index = 1 To some
                ResetAnswers()
            Next index



            ' ReDim Preserve grows MultiAnswers so index Count + 1 exists while keeping earlier
            ' flags, and that slot starts as False.
            ReDim Preserve MultiAnswers(MCQuizObj.Count + 1)
            MultiAnswers(MCQuizObj.Count + 1) = False

            For index = 0 To m_Textfields.Length - 1
                m_Textfields(index).Text = ""
            Next index

            ' A new question defaults to the first answer being correct.
            m_CheckBoxes(0).Checked = True
            txtQuestion.Text = ""

            ' The number is raised before the image fields are cleared, and focus goes to the
            ' question box so typing can start at once.
            m_CurrentQuestion = m_CurrentQuestion + 1
            txtQuestion.Focus()

            ' Clearing CurrentPicture lets a new question left empty be skipped by the
            ' empty-question test in Previous.
            CurrentPicture = Nothing
            pbPreview.Image = Nothing
            OriginalImageSize.Checked = False
            OriginalImageSize.Visible = False

            pbPreview.BorderStyle = BorderStyle.None
        End If

        ' Shows the number of the question now displayed, stored or new.
        LblQuestionNumber.Text = CStr(m_CurrentQuestion)

        'check to see if we are in edit mode and whether question is defined
        GetQuizStatus()
        ' A question with no slot in m_Hints, such as the blank one just opened, hides the hint
        ' marker.
        If MCQuizObj.m_Hints.Length <= m_CurrentQuestion - 1 Then
            PictureBox1.Visible = False
            pbPreview.Visible = True


            ' The MultiAnswers lookup relies on the array reaching m_CurrentQuestion - 1.
            If MultiAnswers(m_CurrentQuestion - 1) = True Then
                PictureBox3.Visible = True
            End If
        Else

            ' A stored hint shows PictureBox1.
            If MCQuizObj.m_Hints(m_CurrentQuestion - 1) <> vbNullString Then
                PictureBox1.Visible = True
            End If

            pbPreview.Visible = True
            If MultiAnswers(m_CurrentQuestion - 1) = True Then
                PictureBox3.Visible = True
            End If
            ' ResetAnswersMulti is called only on this branch, where the question has a slot in
            ' m_Hints.
            ResetAnswersMulti()
        End If

    End Sub
#End Region

End Class
