' Handles two actions of the multiple-choice quiz editor: jumping to the last stored question, and
' building the HTML quiz so it can be viewed. Both actions rely on CatchAll. It checks the
' question on screen, fills empty fields with defaults after asking, and returns False when the
' action must stop. GoToLastQuestionButton copies the last question from MCQuizObj into the form
' controls: its text, answers, correct-answer tick, critical flag, image and icon states. It adds
' answer fields with AddAnswer when there are too few. ViewQuizButtonBefore runs a chain of checks
' and prompts that clear ReleaseMe on any refusal, makes an emergency save, then calls the HTML
' builder that matches m_ProgramType.
Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

#Region "Fields"
    Private m_Value As Integer

#End Region	'Fields

#Region "Private Properties"
    '//------------------------------ variables for checkbox display and control

#End Region	'Private Properties

#Region "Public Methods"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' go to last question available and display if nothing entered so far
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overrides Sub GoToLastQuestionButton()

        'counters
        Dim i As Integer   'the current location in the array
        Dim pcount As Integer

        Dim stateFlag As Boolean = False    'existing picture?
        Dim xFlag As Boolean = True     'question missing?
        Dim CheckBox As CheckBox
        Dim LiRicheTextFields As RichTextBox 'answer
        Dim IORW As Boolean = False
        Dim intJ As Integer = 0

        ' Stops when the last question is already on screen or Count is -1; the next test also
        ' stops when the current position lies beyond the stored questions.
        If MCQuizObj.Count = m_CurrentQuestion Or MCQuizObj.Count = -1 Then Exit Sub

        If m_CurrentQuestion > MCQuizObj.Count Then Exit Sub

        intJ = 0
        ' CatchAll returns a Boolean, and CInt turns False into 0, so a refused check of the
        ' current screen stops the jump before any control is overwritten.
        intJ = CInt(CatchAll())
        If intJ = 0 Then Exit Sub
        GetQuizStatus()
        ' m_CurrentQuestion is 1-based while the MCQuizObj arrays are 0-based, so every index
        ' below subtracts 1; with a Count of 7 the data comes from index 6.
        m_CurrentQuestion = MCQuizObj.Count
        txtQuizTitle.Text = MCQuizObj.QuizTitle
        ' A question whose text equals the resource placeholder for the question box is stored
        ' back as empty, so the box shows blank instead of the placeholder.
        If MCQuizObj.Question(m_CurrentQuestion - 1) = ResourcesManager.GetString("txtQuestion.Text") Then
            MCQuizObj.Question(m_CurrentQuestion - 1) = ""
        End If
        txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1).Trim

        LblQuestionNumber.Text = m_CurrentQuestion

        ' ResetAnswers is called m_ControlCount minus 5 times; for example, 8 controls give 3
        ' calls, and with 5 or fewer controls the loop does not run.
        pcount = m_ControlCount - 5
        For i = 1 To pcount
            Call ResetAnswers()
        Next

        For i = 0 To CInt((m_Textfields.Length) - 1)
            m_Textfields(i).Text = ""
        Next

        PictureBox3.Visible = False
        ' When the stored question has more answers than m_ControlCount, AddAnswer is called
        ' before m_Textfields(i) is read and cast.
        For i = 0 To CInt((MCQuizObj.AnswerCount(m_CurrentQuestion - 1)) - 1)
            If m_ControlCount >= i + 1 Then
                LiRicheTextFields = CType(m_Textfields(i), RichTextBox)

                ' An answer equal to the resource placeholder for the answer label is blanked in
                ' the quiz data as well as on screen.
                If MCQuizObj.Answers(m_CurrentQuestion - 1, i).Trim = ResourcesManager.GetString("lblAnswer.Text") Then
                    MCQuizObj.Answers(m_CurrentQuestion - 1, i) = ""
                End If
                LiRicheTextFields.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, i).Trim
            Else
                Call AddAnswer()
                LiRicheTextFields = CType(m_Textfields(i), RichTextBox)
                If MCQuizObj.Answers(m_CurrentQuestion - 1, i).Trim = ResourcesManager.GetString("lblAnswer.Text") Then
                    MCQuizObj.Answers(m_CurrentQuestion - 1, i) = ""
                End If
                LiRicheTextFields.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, i).Trim

            End If
            ' PictureBox3 is shown if any answer of this question has a tip; AnsTips is indexed by
            ' answer first and question second, the reverse of Answers.
            If AnsTips(i, m_CurrentQuestion - 1) <> "" Then
                PictureBox3.Visible = True
            End If
        Next i
        ' CorrectAnswer holds a 1-based answer number, so a value of 3 ticks m_CheckBoxes(2).
        CheckBox = CType(m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1), CheckBox)
        CheckBox.Checked = True


        'do we have a critical question?
        If MCQuizObj.Critical(m_CurrentQuestion - 1) = 1 Then '-- its a knockout question
            CheckBox1.Checked = True
            PictureBox1.Visible = True
        Else
            CheckBox1.Checked = False
        End If

        ' The explanation or the critical flag shows the icon here. A hint found later can show it too.
        If QuestionExplanation(m_CurrentQuestion - 1) <> "" Then
            PictureBox1.Visible = True
        ElseIf MCQuizObj.Critical(m_CurrentQuestion - 1) <> 1 Then
            PictureBox1.Visible = False
        End If


        ' A written-answer question hides the tip icon shown above, though the MultiAnswers test
        ' at the end can show it again.
        If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) Then
            rbNo.Checked = False
            rbYes.Checked = True
            PictureBox3.Visible = False

        Else
            rbYes.Checked = False
            rbNo.Checked = True
        End If

        'now find out if we've got a picture...
        If MCQuizObj.Image(m_CurrentQuestion - 1).Path <> Nothing And Not LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) = "none" Then

            '-- hide the preview-picture
            pbPreview.Visible = False
            Application.DoEvents()
            '-- set the values
            ImageMaxHeight = MCQuizObj.Image(m_CurrentQuestion - 1).Height
            ImageMaxWidth = MCQuizObj.Image(m_CurrentQuestion - 1).Width


            ' When the stored height is at most 174 or the stored width at most 268, the real
            ' dimensions are read from the file; the temporary Image is disposed at once, since
            ' only its size is needed.
            If ImageMaxHeight <= 174 Or ImageMaxWidth <= 268 Then
                Dim TempImageX As Image
                TempImageX = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)
                ImageMaxHeight = TempImageX.Height
                ImageMaxWidth = TempImageX.Width
                TempImageX.Dispose()
                TempImageX = Nothing

            End If


            Dim PBorder As Integer
            PBorder = MCQuizObj.Image(m_CurrentQuestion - 1).Border

            ' Only images more than 174 high or 268 wide offer the option to keep the original
            ' size; the label shows width and height, for example 800 x600, and switches to German
            ' text when the interface language is de.
            If ImageMaxHeight > 174 Or ImageMaxWidth > 268 Then

                '-- set the size of the preview-image
                pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                ' The preview always takes the stored size from MCQuizObj, not the dimensions just
                ' read from the file.
                pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width

                '-- now we need to check whether we display the original image size
                '-- and whether it's too big, thus we large the check-box
                OriginalImageSize.Text = "Retain original image size in quiz? (" & Trim(Str(ImageMaxWidth)) & " x" & Trim(Str(ImageMaxHeight)) & ")"
                If LangChoiceInterface = "de" Then OriginalImageSize.Text = "Originalbildgrösse in dem Quiz ...? (" & Trim(Str(ImageMaxWidth)) & " x" & Trim(Str(ImageMaxHeight)) & ")"
                OriginalImageSize.Visible = True

                'now display the original image size in the preview?
                If PBorder = 10 Or PBorder = 11 Then
                    OriginalImageSize.Checked = True
                Else
                    OriginalImageSize.Checked = False
                End If

            Else

                '-- set the size of the preview-image
                pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width
                OriginalImageSize.Visible = False

            End If

            CurrentPicture = MCQuizObj.Image(m_CurrentQuestion - 1).Path
            PanelHide.Visible = False
            ' The preview border follows the tick on the remove-image-border menu item.
            If mnuIRemoveImageBorder.Checked = True Then
                pbPreview.BorderStyle = BorderStyle.None
            End If
            If mnuIRemoveImageBorder.Checked = False Then
                pbPreview.BorderStyle = BorderStyle.FixedSingle
            End If


        Else
            ' With no image the preview is cleared and CurrentPicture reset; CatchAll reads
            ' CurrentPicture to decide whether an empty new question is simply passed over.
            pbPreview.Image = Nothing
            CurrentPicture = Nothing
            PanelHide.Visible = True
            pbPreview.BorderStyle = BorderStyle.None
        End If
        LblQuestionNumber.Text = m_CurrentQuestion
        ' GetQuizStatus runs a second time, now with the last question's data on screen.
        GetQuizStatus()

        'Now we check if the current Q has a hint
        If MCQuizObj.m_Hints.Length <= m_CurrentQuestion - 1 Then
            PictureBox1.Visible = False
            pbPreview.Visible = True
            ResetAnswersMulti()
            Exit Sub
        End If
        If Not MCQuizObj.m_Hints(m_CurrentQuestion - 1) = "" Then PictureBox1.Visible = True
        pbPreview.Visible = True

        ' Questions flagged in MultiAnswers show PictureBox3, even when it was hidden for a
        ' written answer.
        If MultiAnswers(m_CurrentQuestion - 1) Then
            PictureBox3.Visible = True
        End If
        ResetAnswersMulti()

    End Sub


    ''' <summary>
    ''' Apart from the first exit, which leaves ReleaseMe unchanged, every early stop sets ReleaseMe
    ''' to False; it is set True once the screen passes CatchAll or the current question is not the
    ''' first.
    ''' </summary>
    Public Overrides Sub ViewQuizButtonBefore()
        Dim RC As Boolean
        Dim result As MsgBoxResult
        Dim FeedBackMessage As String
        Dim Frm As MCStart
        Dim result1 As MsgBoxResult
        Dim i As Integer
        Dim j As Integer
        Dim pcount As Integer

        If IsNothing(MCQuizObj.m_Question) And txtQuestion.Text = "" Then Exit Sub
        If MCQuizObj.Count = 0 And txtQuestion.Text = "" Then
            ReleaseMe = False
            Exit Sub
        End If
        ' The screen is checked with CatchAll only on question 1; on any other question ReleaseMe
        ' is set True without a check.
        If m_CurrentQuestion = 1 Then
            RC = CatchAll()
            If RC = False Then
                ReleaseMe = False
                Exit Sub
            Else
                ReleaseMe = True
            End If
        Else
            ReleaseMe = True
        End If
        ' Double quotes in the title become single quotes, so My "best" quiz becomes My 'best'
        ' quiz.
        txtQuizTitle.Text = Replace(txtQuizTitle.Text, Chr(34), Chr(39))
        CurrentQuizObject = MCQuizObj
        GetQuizStatus()
        If My.Settings.ShowViewSplash = True Then
            Frm = New MCStart
            ' FeedBack is cleared before the splash dialog, so the build goes on only if FeedBack
            ' is True after the dialog closes.
            FeedBack = False
            Frm.ShowDialog()
            Frm.Dispose()
            If Not FeedBack Then
                ReleaseMe = False
                Exit Sub
            End If
            Frm = Nothing
        End If
        FeedBack = False
        Application.DoEvents()
        FeedBackMessage = ""
        ' Each template type ticks its own menu item, clears the other three and puts its name in
        ' the window title.
        If m_ProgramType = PROGRAM_TYPE.ProgramQuiz Then
            mnuISinglePage.Checked = True
            mnuISingleQuestion.Checked = False
            mnuIRevision.Checked = False
            mnuIPlaytime.Checked = False
            FeedBackMessage = InterfaceChange("mnuISinglePage.Text", FeedBackMessage)
            Me.Text = "Multiple Choice Quiz Maker - Template: " & FeedBackMessage
        End If
        If m_ProgramType = PROGRAM_TYPE.ProgramSinglePage Then
            mnuISinglePage.Checked = False
            mnuISingleQuestion.Checked = True
            mnuIRevision.Checked = False
            mnuIPlaytime.Checked = False
            FeedBackMessage = InterfaceChange("mnuISingleQuestion.Text", FeedBackMessage)
            Me.Text = "Multiple Choice Quiz Maker - Template: " & FeedBackMessage
        End If
        If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
            mnuISinglePage.Checked = False
            mnuISingleQuestion.Checked = False
            mnuIRevision.Checked = True
            mnuIPlaytime.Checked = False
            FeedBackMessage = InterfaceChange("mnuIRevision.Text", FeedBackMessage)
            Me.Text = "Multiple Choice Quiz Maker - Template: " & FeedBackMessage
        End If
        If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
            ' Quizzes in a language other than English get a Yes/No warning, and No stops the
            ' build.
            If LangChoiceQuiz <> "en" Then
                result = MsgBox("The Playtime quizzes can at present only be created and viewed in English." & Chr(13) & "Do you want to continue?",
                                 MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Playtime Template")
                If result = vbNo Then
                    ReleaseMe = False
                    Exit Sub
                End If
            End If
            If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
                ' Each question's answers, then its text, are searched for the markers <dfn and
                ' div class; the first hit shows a message about math not rendering in Playtime
                ' and stops the build.
                For j = 0 To CInt((CInt(MCQuizObj.m_Question.Length)) - 1)
                    pcount = MCQuizObj.AnswerCount(j)
                    For i = 0 To pcount - 1
                        If Not InStr(MCQuizObj.Answers(j, i), "<dfn") = 0 Or Not InStr(MCQuizObj.Answers(j, i), "div class") = 0 Then
                            FeedBackMessage = InterfaceChange("MATHPlaytimeMessage.Text", FeedBackMessage)

                            result = MsgBox(FeedBackMessage, MsgBoxStyle.Question, "Playtime Template")
                            ReleaseMe = False
                            Exit Sub
                        End If
                    Next i
                    If Not InStr(MCQuizObj.m_Question(j), "<dfn") = 0 Or Not InStr(MCQuizObj.m_Question(j), "div class") = 0 Then
                        result1 = MsgBox("Unfortunately math formula and symbols cannot yet be rendered in the Playtime quizzes." & Chr(13) & "Please select another template.", MsgBoxStyle.Question, "Playtime Template")
                        ReleaseMe = False
                        Exit Sub
                    End If
                Next j
            End If


            mnuISinglePage.Checked = False
            mnuISingleQuestion.Checked = False
            mnuIRevision.Checked = False
            mnuIPlaytime.Checked = True
            FeedBackMessage = "Playtime"
            Me.Text = "Multiple Choice Quiz Maker - Template: " & FeedBackMessage
        End If
        ' An upper bound above 149 means more than 150 questions; for example, UBound 150 is 151
        ' questions. 7 is the No result of MsgBox.
        If m_ProgramType = PROGRAM_TYPE.ProgramRevision And UBound(MCQuizObj.m_Question) > 149 Then
            Dim abc = MsgBox("The Revision template can only contain a maximum of 150 questions. For display purposes, your quiz will be shortened. Is this OK?", MsgBoxStyle.YesNo)
            If abc = 7 Then
                ReleaseMe = False
                Exit Sub
            End If
        End If
        Dim missingfilename As String

        ' CheckFilesPresent returns ok or the name of a missing referenced file, and the user may
        ' still choose to continue.
        missingfilename = MCQuizObj.CheckFilesPresent
        If missingfilename <> "ok" Then
            Dim bcd = MsgBox("The following file which is referenced in your quiz is missing!" & vbCrLf & vbCrLf & missingfilename & vbCrLf & vbCrLf & "This could cause a malfunction. It is strongly recommended that you either include the file or remove the reference to it in your quiz." & vbCrLf & "Continue nevertheless?", MsgBoxStyle.YesNo, "MC Quiz Maker")
            If bcd = 7 Then
                ReleaseMe = False
                Exit Sub
            End If

        End If

        '-- create an emergency save

        MCQuizObj.EmergencySave()

        '-- now create the quiz :-)

        FeedBackMessage = ""
        ' The emergency save runs before the build; at most one builder runs, chosen by
        ' m_ProgramType, and its returned text replaces FeedBackMessage.
        If m_ProgramType = PROGRAM_TYPE.ProgramQuiz Then FeedBackMessage = MCQuizObj.makeHTML(FeedBackMessage)
        If m_ProgramType = PROGRAM_TYPE.ProgramSinglePage Then FeedBackMessage = MCQuizObj.makeSinglePageHTML(FeedBackMessage)
        If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then FeedBackMessage = MCQuizObj.makeRevisionHTML(FeedBackMessage)
        If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then FeedBackMessage = MCQuizObj.makePlaytimeHTML(FeedBackMessage)

    End Sub
    Public Overrides Sub ViewQuizButtonAfter()
    End Sub
    ''' <summary>
    ''' Returns True when the current screen may be kept, possibly after filling defaults, and False
    ''' when the user refuses or must pick a correct answer; it also resets FeedBack, which the
    ''' message dialogs are read through.
    ''' </summary>
    Function CatchAll() As Boolean

        Dim Frm As MessageFormOK
        Dim Frm1 As MessageForm

        Dim TextMess As String
        Dim i As Integer
        Dim IORW As Boolean = False
        Dim intJ As Integer = 0, ii As Integer
        IORW = True
        ' The emptiness checks apply only to a question numbered beyond Count. For each empty
        ' field, control jumps to the correct-answer check at w1 if frmMcq_LIST.GetItQuestion has
        ' an upper bound other than 0; otherwise IORW is cleared.
        If CDbl(LblQuestionNumber.Text) > MCQuizObj.Count Then
            ii = UBound(frmMcq_LIST.GetItQuestion)
            If txtQuizTitle.Text = "" Then
                If UBound(frmMcq_LIST.GetItQuestion) <> 0 Then GoTo w1
                IORW = False
            End If
            If txtQuestion.Text = "" Then
                If UBound(frmMcq_LIST.GetItQuestion) <> 0 Then GoTo w1
                IORW = False
                ' A new question with no text and no picture jumps to w3 and returns True without
                ' any prompt.
                If CurrentPicture = "" Or CurrentPicture = Nothing Then
                    GoTo w3
                End If
            End If
            If m_Textfields(0).Text = "" Then
                If UBound(frmMcq_LIST.GetItQuestion) <> 0 Then GoTo w1
                IORW = False
            End If
            If m_Textfields(1).Text = "" And rbNo.Checked Then
                If UBound(frmMcq_LIST.GetItQuestion) <> 0 Then GoTo w1
                IORW = False
            End If
        End If


        ' For an incomplete new question the user is asked through MessageForm; if FeedBack is
        ' True afterwards, the defaults at w2 are applied, and otherwise False is returned.
        If Not IORW Then
            ' wenn frageblank dann weiss dass noch no record is quiz
            FeedBack = False
            TextMess = "Question " & LblQuestionNumber.Text & " is not complete and will be included in the quiz with default values. Is this ok?"
            If LangChoiceInterface = "de" Then
                TextMess = "Frage " & LblQuestionNumber.Text & " ist unvollständig. Sollte es trotzdem in das Quiz einbezogen werden?"
            End If
            Frm1 = New MessageForm
            Frm1.Label1.Text = TextMess
            Frm1.ShowDialog()
            Frm1.Dispose()
            If FeedBack Then
                FeedBack = False
                GoTo w2
            End If
            CatchAll = False
            FeedBack = False
            Exit Function

        End If


        'make sure that at least one checkbox is checked

w1:     For i = 0 To CInt((m_CheckBoxes.Length) - 1)
            If Not m_CheckBoxes(i).BackColor = Color.Tomato Then GoTo ww3
        Next i
        TextMess = ResourcesManager.GetString("MessCatchAll2.Text")
        ' An empty or n/a resource text falls back to the English message.
        If TextMess = "" Or TextMess = "n/a" Then
            TextMess = "Please select the correct answer!"
        End If

        Frm = New MessageFormOK
        Frm.Label1.Text = TextMess
        Frm.ShowDialog()
        Frm.Dispose()
        CatchAll = False
        Exit Function

ww3:

        ' A written answer with text in the first field drops orphan answers of this question and
        ' returns True; a written answer with an empty first field falls through to w2 instead.
        If rbYes.Checked And Not m_Textfields(0).Text = "" Then
            MCQuizObj.RemoveOrphanAnswers(m_CurrentQuestion - 1)
            GoTo w3
        ElseIf rbYes.Checked = True Then
            'write-in answer: no need to check multiple-choice answer fields
        Else

            '-- check the question and quiz title
            If txtQuizTitle.Text = "" Then GoTo w2
            ' For multiple choice, an empty title or question, a ticked box with empty text, or an
            ' empty first answer sends control to w2. A filled second answer otherwise returns
            ' True at w3; an empty one falls through to w2.
            If txtQuestion.Text = "" Then GoTo w2

            '-- check the checkboxes and answer fields
            For i = 0 To CInt((m_CheckBoxes.Length) - 1)
                If m_CheckBoxes(i).Checked And m_Textfields(i).Text = "" Then
                    '-- checked but empty fields are most likely a user-mistake
                    GoTo w2
                End If
            Next i

            '-- check the first 2 fields
            If m_Textfields(0).Text = "" Then GoTo w2
            If Not m_Textfields(1).Text = "" Then GoTo w3
        End If

w2:

        ' FeedBack is set True here, so the defaults below are applied every time this point is
        ' reached.
        FeedBack = True

        If FeedBack Then

            '-- replace empty fields
            If txtQuizTitle.Text = "" Then txtQuizTitle.Text = ResourcesManager.GetString("txtQuizTitle.Text")
            ' An empty question and first answer become ?, and so does the second answer unless a
            ' written answer is chosen; a blank multiple-choice screen ends up as question ? with
            ' answers ? and ?.
            If txtQuestion.Text = "" Then txtQuestion.Text = "?"
            If m_Textfields(0).Text = "" Then m_Textfields(0).Text = "?"
            If m_Textfields(1).Text = "" And rbYes.Checked = False Then m_Textfields(1).Text = "?"

            '-- add checkmark to answer 1 and color it (like for the remaining answers)
            For i = 0 To CInt((m_CheckBoxes.Length) - 1)
                ' When every checkbox is Tomato, the first one is ticked and coloured GreenYellow;
                ' otherwise this step is skipped.
                If Not m_CheckBoxes(i).BackColor = Color.Tomato Then GoTo ww4
            Next i
            m_CheckBoxes(0).Checked = True
            m_CheckBoxes(0).BackColor = Color.GreenYellow
ww4:
            '-- remove tick from empty checkbox
            For i = 0 To CInt((m_CheckBoxes.Length) - 1)
                ' A ticked box whose answer text is empty is unticked and the first box ticked
                ' instead; for example, the third box ticked with no text leaves the first box
                ' ticked.
                If m_CheckBoxes(i).Checked And m_Textfields(i).Text = "" Then
                    m_CheckBoxes(i).Checked = False
                    m_CheckBoxes(0).Checked = True
                End If
            Next i

            '-- return "true" because we fixed the problem
            CatchAll = True
            ' After the fixes, control runs on into w3, which returns True and clears FeedBack.
            GetQuizStatus()

        Else    'no valid answer
            CatchAll = True
            Exit Function
        End If

        '-- return "true" because we fixed the problem
w3:     CatchAll = True
        FeedBack = False

        Exit Function

    End Function
#End Region	'Public Methods

End Class
