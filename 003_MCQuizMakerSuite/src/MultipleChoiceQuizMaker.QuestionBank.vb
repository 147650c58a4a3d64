' Menu handlers on the quiz editor form that shuffle the question order, shuffle the answer order
' of the current question, and import questions picked in a list dialog. The two shuffle handlers
' run the same steps: check the current question, run CatchAll unless that question is incomplete,
' call GetQuizStatus, check the referenced files, call EmergencySave, then call the MCQuizObj
' randomise method. After that call, the shared RandomisationSuccess flag decides between the
' failure path and reloading the current question into the controls. The import handler reads
' shared arrays on frmMcq_LIST that the dialog fills, and writes each entry into a new question.
Option Strict Off
Option Explicit On
Imports System.IO
Imports SearchableControls
Imports System.Windows.Forms

Partial Public Class MultipleChoiceQuizMaker
Inherits BaseForm
#Region " THE CODE FOR MC QUIZ MAKER "

#End Region
#Region " THE CODE FOR QUESTION BANK "
    ''' <summary>
    ''' Shuffles the question order, then shows the question at m_CurrentQuestion again. Its Do loop
    ''' runs at most twice: if reloading the controls throws, the catch clears RandomisationSuccess,
    ''' and the second pass takes the failure branch.
    ''' </summary>
    Private Sub mnuIRandomiseQuestions_Click(ByVal sender As Object, _
   ByVal e As System.EventArgs) Handles mnuIRandomiseQuestions.Click

        Dim Dummy As Boolean
        Dim loopvar As Integer
        Dim MsgBox1 As New MessageFormOK
        Dim QuestionIncomplete As Integer = 0
        Dim RetVal As Integer
        RetVal = 0

        ' A Count of -1 is taken to mean no quiz is loaded, so nothing is checked or saved.
        If MCQuizObj.Count = -1 Then
            Exit Sub
        End If

        ' These checks only apply when m_CurrentQuestion is beyond MCQuizObj.Count. CatchAll is
        ' skipped when the title or question is empty there, or when the second answer is empty
        ' with rbNo checked. A False result from CatchAll (declined or no correct answer) cancels it all.
        If txtQuizTitle.Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
            QuestionIncomplete = 1
        ElseIf txtQuestion.Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
            QuestionIncomplete = 1
        Else
            ' This If is separate from the one below, so an empty first answer sets the flag but
            ' CatchAll can still run. For example, a new question with title, question and second
            ' answer filled but the first answer empty gets QuestionIncomplete = 1 and CatchAll is
            ' still called.
            If m_Textfields(0).Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
                QuestionIncomplete = 1
            End If
            If m_Textfields(1).Text = "" And rbNo.Checked = True And m_CurrentQuestion > MCQuizObj.Count Then
                QuestionIncomplete = 1
            Else
                RetVal = CatchAll()
                If RetVal = 0 Then Exit Sub
            End If
        End If

        GetQuizStatus()
        'check if images referenced in question are present and accounted for
        Dim FilesPresent As String = MCQuizObj.CheckFilesPresent()
        ' CheckFilesPresent returns "ok" when every referenced file is found; any other text is
        ' shown as the missing file.
        If Not FilesPresent = "ok" Then
            Dim Dec1 As Object = MsgBox("The following file which is referenced in your quiz is missing!" + vbCrLf + vbCrLf + FilesPresent + vbCrLf + vbCrLf + _
                        "This could cause a malfunction. It is strongly recommended that you either include the file or remove the reference to it in your quiz." + vbCrLf + _
                        "Continue nevertheless?", MsgBoxStyle.YesNo, "MC Quiz Maker")
            ' Only an explicit No cancels; any other answer to the prompt goes on to the save and
            ' the shuffle.
            If Dec1 = vbNo Then
                Exit Sub
            End If
        End If

        'keep a copy of the quiz in temp in order to restore it in case of technical problems...
        Dummy = MCQuizObj.EmergencySave()
        ' When EmergencySave returns False, the handler does nothing further and shows no message.
        If Dummy = True Then
            MCQuizObj.RandomiseQuestions(0)
            Do
                ' On the first pass this reflects the result of RandomiseQuestions; on a second
                ' pass it is False because the reload below threw.
                If RandomisationSuccess = False Then

                    ' The flag is set back to True before the failure is reported, so the next
                    ' operation starts from a clean state.
                    RandomisationSuccess = True

                    MsgBox("A technical problem has been encountered which prevents the randomisation of the questions for this quiz!" + vbCrLf + vbCrLf + _
                           "If the problem persists, please contact support@quizsoftware.example")

                    OpenQuizButton()

                    Try
                        ' The temp copy is removed only after OpenQuizButton returns, and any
                        ' error while deleting it is ignored.
                        If My.Computer.FileSystem.FileExists(UserProjectsFolder + "\temp.MCQuiz") Then
                            My.Computer.FileSystem.DeleteFile(UserProjectsFolder + "\temp.MCQuiz")
                        End If
                    Catch
                    End Try
                    Exit Sub

                End If
                ' A new question that was flagged as incomplete is not loaded back into the
                ' controls.
                If QuestionIncomplete = 1 Then
                    Exit Sub
                End If
                Try
                    PictureBox3.Visible = False
                    PictureBox1.Visible = False
                    txtQuizTitle.Text = MCQuizObj.QuizTitle
                    ' m_CurrentQuestion is 1-based and the MCQuizObj arrays are 0-based, so
                    ' question 3 reads index 2.
                    txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1).Trim
                    If QuestionExplanation(m_CurrentQuestion - 1) <> "" Then
                        PictureBox1.Visible = True
                    End If
                    If MCQuizObj.m_Hints(m_CurrentQuestion - 1) <> "" Then
                        PictureBox1.Visible = True
                    End If
                    LblQuestionNumber.Text = CStr(m_CurrentQuestion)
                    ' ResetAnswers runs once for each answer control above five; with 7 controls
                    ' it runs twice, and with 5 or fewer it does not run.
                    Dim m_ControlNumberMinus5 As Integer = m_ControlCount - 5
                    For loopvar = 1 To m_ControlNumberMinus5
                        ResetAnswers()
                    Next
                    For loopvar = 0 To m_Textfields.Length - 1
                        m_Textfields(loopvar).Text = ""
                    Next
                    Dim Answertext As System.Windows.Forms.RichTextBox
                    ' An index that is not below m_ControlCount first calls AddAnswer, so
                    ' m_Textfields has an entry there before it is cast and filled.
                    For loopvar = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1
                        If m_ControlCount > loopvar Then
                            Answertext = CType(m_Textfields(loopvar), System.Windows.Forms.RichTextBox)
                            ' An answer equal to the localized placeholder label is cleared in the
                            ' stored quiz as well as in the text box.
                            If MCQuizObj.Answers(m_CurrentQuestion - 1, loopvar).Trim = ResourcesManager.GetString("lblAnswer.Text") Then
                                MCQuizObj.Answers(m_CurrentQuestion - 1, loopvar) = ""
                            End If
                            Answertext.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, loopvar).Trim
                        Else
                            AddAnswer()
                            Answertext = CType(m_Textfields(loopvar), System.Windows.Forms.RichTextBox)
                            If MCQuizObj.Answers(m_CurrentQuestion - 1, loopvar).Trim = ResourcesManager.GetString("lblAnswer.Text") Then
                                MCQuizObj.Answers(m_CurrentQuestion - 1, loopvar) = ""
                            End If
                            Answertext.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, loopvar).Trim
                        End If
                        ' AnsTips is indexed (answer, question), the opposite order to
                        ' Answers(question, answer).
                        If AnsTips(loopvar, m_CurrentQuestion - 1) <> "" Then
                            PictureBox3.Visible = True
                        End If
                    Next loopvar
                    Dim Checkbox As System.Windows.Forms.CheckBox
                    ' CorrectAnswer is 1-based; a stored value of 2 selects m_CheckBoxes(1).
                    Checkbox = CType(m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1), CheckBox)
                    Checkbox.Checked = True
                    Checkbox.BackColor = Color.GreenYellow
                    If MCQuizObj.Critical(m_CurrentQuestion - 1) = 1 Then
                        CheckBox1.Checked = True
                        PictureBox1.Visible = True
                    Else
                        CheckBox1.Checked = False
                    End If
                    ' Written-answer questions hide PictureBox3 even if an answer tip made it
                    ' visible in the loop above.
                    If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = True Then
                        rbNo.Checked = False
                        rbNo.BackColor = Color.Transparent
                        rbYes.Checked = True
                        rbYes.BackColor = Color.GreenYellow
                        PictureBox3.Visible = False
                    Else
                        rbYes.Checked = False
                        rbYes.BackColor = Color.Transparent
                        rbNo.BackColor = Color.GreenYellow
                        rbNo.Checked = True
                    End If
                    ' An empty path or "none" in any letter case means the question has no image,
                    ' and the preview is cleared.
                    If MCQuizObj.Image(m_CurrentQuestion - 1).Path <> vbNullString And LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) <> "none" Then
                        pbPreview.Image = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)
                        pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                        pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width
                        CurrentPicture = MCQuizObj.Image(m_CurrentQuestion - 1).Path
                        ' Only border values 10 and 11 show the original-size option. Its caption
                        ' includes ImageMaxWidth x ImageMaxHeight and is in German when the
                        ' interface language is "de".
                        If MCQuizObj.Image(m_CurrentQuestion - 1).Border = 11 Or MCQuizObj.Image(m_CurrentQuestion - 1).Border = 10 Then
                            OriginalImageSize.Checked = True
                            OriginalImageSize.Visible = True
                            OriginalImageSize.Text = "Retain original image size in quiz? (" + Trim$(Str(ImageMaxWidth)) + " x" + Trim$(Str(ImageMaxHeight)) + ")"
                            If LangChoiceInterface = "de" Then OriginalImageSize.Text = "Originalbildgrösse in dem Quiz ...? (" + Trim$(Str(ImageMaxWidth)) + " x" + Trim$(Str(ImageMaxHeight)) + ")"
                        Else
                            OriginalImageSize.Checked = False
                            OriginalImageSize.Visible = False
                        End If

                    Else
                        pbPreview.Image = Nothing
                        CurrentPicture = Nothing
                    End If
                    LblQuestionNumber.Text = CStr(m_CurrentQuestion)
                    ' PictureBox1 visibility is worked out again from hints, explanation and the
                    ' critical flag, and this overrides the earlier settings.
                    If MCQuizObj.m_Hints(m_CurrentQuestion - 1) = "" And QuestionExplanation(m_CurrentQuestion - 1) = "" And MCQuizObj.Critical(m_CurrentQuestion - 1) <> 1 Then
                        PictureBox1.Visible = False
                    Else
                        PictureBox1.Visible = True
                    End If
                    GetQuizStatus()

                Catch
                    ' Continue Do goes back to the top of the loop, where the False flag sends
                    ' control into the failure branch.
                    RandomisationSuccess = False
                    Continue Do
                End Try
                Exit Do
            Loop

            ' Success path: the flag is left True and the emergency copy is deleted, with delete
            ' errors ignored.
            RandomisationSuccess = True
            Try
                If My.Computer.FileSystem.FileExists(UserProjectsFolder + "\temp.MCQuiz") Then
                    My.Computer.FileSystem.DeleteFile(UserProjectsFolder + "\temp.MCQuiz")
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shuffles the answers of the questions and reloads the current one. It follows the question
    ''' handler up to the randomise call, but it has no retry loop and it adds no answer controls.
    ''' </summary>
    Private Sub mnuIRandomiseAnswers_Click(ByVal sender As Object, _
      ByVal e As System.EventArgs) Handles mnuIRandomiseAnswers.Click

        Dim Dummy As Boolean
        Dim loopvar As Integer
        Dim MsgBox1 As New MessageFormOK
        Dim QuestionIncomplete As Integer = 0
        Dim RetVal As Integer
        RetVal = 0

        RetVal = 0

        If MCQuizObj.Count = -1 Then
            Exit Sub
        End If

        If txtQuizTitle.Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
            QuestionIncomplete = 1
        ElseIf txtQuestion.Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
            QuestionIncomplete = 1
        Else
            If m_Textfields(0).Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
                QuestionIncomplete = 1
            End If
            If m_Textfields(1).Text = "" And rbNo.Checked = True And m_CurrentQuestion > MCQuizObj.Count Then
                QuestionIncomplete = 1
            Else
                RetVal = CatchAll()
                If RetVal = 0 Then Exit Sub
            End If
        End If

        GetQuizStatus()
        'check if images referenced in question are present and accounted for
        Dim FilesPresent As String = MCQuizObj.CheckFilesPresent()
        If Not FilesPresent = "ok" Then
            Dim Dec1 As Object = MsgBox("The following file which is referenced in your quiz is missing!" + vbCrLf + vbCrLf + FilesPresent + vbCrLf + vbCrLf + _
                        "This could cause a malfunction. It is strongly recommended that you either include the file or remove the reference to it in your quiz." + vbCrLf + _
                        "Continue nevertheless?", MsgBoxStyle.YesNo, "MC Quiz Maker")
            If Dec1 = vbNo Then
                Exit Sub
            End If
        End If

        'keep a copy of the quiz in temp in order to restore it in case of technical problems...
        Dummy = MCQuizObj.EmergencySave()
        If Dummy = True Then
            MCQuizObj.RandomiseAnswers(0)
            ' Here the flag stays False after the failure branch, whereas the question handler
            ' sets it back to True.
            If RandomisationSuccess = False Then
                RandomisationSuccess = False
                MsgBox("A technical problem has been encountered which prevents the randomisation of the answers for this quiz!" + vbCrLf + vbCrLf + _
                       "If the problem persists, please contact support@quizsoftware.example")
                OpenQuizButton()
                Try
                    If My.Computer.FileSystem.FileExists(UserProjectsFolder + "\temp.MCQuiz") Then
                        My.Computer.FileSystem.DeleteFile(UserProjectsFolder + "\temp.MCQuiz")
                    End If
                Catch
                End Try
            Else
                RandomisationSuccess = True
                Try
                    ' The temp copy is deleted before the controls are reloaded, so the reload
                    ' below is not covered by it.
                    If My.Computer.FileSystem.FileExists(UserProjectsFolder + "\temp.MCQuiz") Then
                        My.Computer.FileSystem.DeleteFile(UserProjectsFolder + "\temp.MCQuiz")
                    End If
                Catch
                End Try
                If QuestionIncomplete = 1 Then
                    Exit Sub
                Else
                    txtQuizTitle.Text = MCQuizObj.QuizTitle
                    txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1).Trim
                    LblQuestionNumber.Text = CStr(m_CurrentQuestion)
                    For loopvar = 0 To m_Textfields.Length - 1
                        m_Textfields(loopvar).Text = ""
                    Next
                    Dim Answertext As System.Windows.Forms.RichTextBox
                    ' No AddAnswer call is made here, so m_Textfields must already hold at least
                    ' AnswerCount entries for this question.
                    For loopvar = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1
                        Answertext = CType(m_Textfields(loopvar), System.Windows.Forms.RichTextBox)
                        Answertext.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, loopvar).Trim
                    Next loopvar
                    Dim Checkbox As System.Windows.Forms.CheckBox
                    ' The correct box is checked but, unlike the question handler, it is not
                    ' coloured.
                    Checkbox = CType(m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1), CheckBox)
                    Checkbox.Checked = True
                    If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = True Then
                        rbNo.Checked = False
                        rbNo.BackColor = Color.Transparent
                        rbYes.Checked = True
                        rbYes.BackColor = Color.GreenYellow
                    Else
                        rbYes.Checked = False
                        rbYes.BackColor = Color.Transparent
                        rbNo.BackColor = Color.GreenYellow
                        rbNo.Checked = True
                    End If
                    LblQuestionNumber.Text = CStr(m_CurrentQuestion)
                    GetQuizStatus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Imports the questions chosen in frmMcq_LIST by writing each one into the editor controls, as
    ''' if it had been typed, with GetQuizStatus called after each one.
    ''' </summary>
    Private Sub mnuIGetQuestions_Click(ByVal sender As Object, _
     ByVal e As System.EventArgs) Handles mnuIGetQuestions.Click

        Dim x As Integer
        Dim McqListForm As New frmMcq_LIST
        ' The dialog is modal. Its results are read afterwards through shared members on the
        ' frmMcq_LIST type, not through the McqListForm instance.
        McqListForm.ShowDialog()
        ' The arrays are used from index 1, so an upper bound of 0 means nothing was picked. Three
        ' picked questions give a bound of 3 and a loop over x = 3, 2, 1.
        Dim Number_of_Maxline As Integer = UBound(frmMcq_LIST.GetItQuestion)
        If Number_of_Maxline = 0 Then Exit Sub
        LblWait.Visible = True
        LblWait.Text = ResourcesManager.GetString("McqFields67.Text")
        ' Controls are disabled and the progress bar is sized to the number of questions, because
        ' the loop below takes a while and updates the screen.
        EnableControls(Me, False)
        With pBar
            .Minimum = 0
            .Maximum = Number_of_Maxline
            .Value = 0
            .Visible = True
        End With
        panAnswers.Visible = False

        Me.Refresh()

        For x = Number_of_Maxline To 1 Step -1
            Me.Refresh()
            Me.Focus().Equals(True)
            pBar.Refresh()
            ' DoEvents lets the form repaint and the progress bar advance during the import.
            System.Windows.Forms.Application.DoEvents()
            If txtQuestion.Text = "" Then
            Else
                GoToLastQuestionButton()
                GoToNextQuestionButton()
                txtQuestion.Text = "x"
                m_Textfields(0).Text = "x"
                m_Textfields(1).Text = "x"
                GetQuizStatus()
            End If
            txtQuestion.Text = frmMcq_LIST.GetItQuestion(x)
            m_Textfields(0).Text = frmMcq_LIST.GetItAnswer1(x)
            m_Textfields(1).Text = frmMcq_LIST.GetItAnswer2(x)
            m_Textfields(2).Text = frmMcq_LIST.GetItAnswer3(x)
            m_Textfields(3).Text = frmMcq_LIST.GetItAnswer4(x)
            m_Textfields(4).Text = frmMcq_LIST.GetItAnswer5(x)
            ' Answers 6 and 7 get extra controls only when they are non-empty, and answer 7 is
            ' checked only when answer 6 exists.
            If frmMcq_LIST.GetItAnswer6(x) <> "" Then
                AddAnswer()
                m_Textfields(5).Text = frmMcq_LIST.GetItAnswer6(x)
                If frmMcq_LIST.GetItAnswer7(x) <> "" Then
                    AddAnswer()
                    m_Textfields(6).Text = frmMcq_LIST.GetItAnswer7(x)
                End If
            End If
            Dim Checkbox As System.Windows.Forms.CheckBox
            ' The imported correct answer is 1-based, like CorrectAnswer in the quiz object.
            Checkbox = CType(m_CheckBoxes(frmMcq_LIST.GetItCorrectanswer(x) - 1), CheckBox)
            Checkbox.Checked = True
            Checkbox.BackColor = Color.GreenYellow
            Console.WriteLine(frmMcq_LIST.GetItWrittenanswer(x))
            ' A written answer is recognised by the localized Yes text or by "True". The first box
            ' is then also checked, and an empty second answer becomes "?". The array entry is
            ' rewritten to "False", and rbNo is checked in both branches.
            If frmMcq_LIST.GetItWrittenanswer(x) = ResourcesManager.GetString("ButtonYes") _
            Or frmMcq_LIST.GetItWrittenanswer(x) = "True" _
            Then
                Checkbox = CType(m_CheckBoxes(0), CheckBox)
                Checkbox.Checked = True
                Checkbox.BackColor = Color.GreenYellow
                rbNo.Checked = True
                rbYes.Checked = False
                If m_Textfields(1).Text = "" Then
                    m_Textfields(1).Text = "?"
                End If
                frmMcq_LIST.GetItWrittenanswer(x) = "False"
            Else
                rbNo.Checked = True
                rbYes.Checked = False
            End If
            GetQuizStatus()
            pBar.Value = pBar.Value + 1
            pBar.Refresh()
        Next x

        EnableControls(Me, True)
        Me.Refresh()
        ' Only the question array is shrunk back to bound 0, so a later run with no selection
        ' exits at the check above.
        ReDim frmMcq_LIST.GetItQuestion(0)
        pBar.Value = 0
        pBar.Visible = False
        panAnswers.Visible = True
        LblWait.Visible = False
        McqListForm = Nothing

    End Sub

#End Region
#Region " SHARED FUNCTIONS AND PROCEDURES "

    ''' <summary>
    ''' Handles the IncludeQuestion event by writing the question text to the console; the other
    ''' arguments are not used.
    ''' </summary>
    Private Sub QuestionBank_IncludeQuestion(ByVal QuizTitle As String, ByVal Question As String, _
    ByVal CorrectAnswer As Integer, ByVal AllowWrittenAnswer As String, _
    ByVal Answer1 As String, ByVal Answer2 As String, _
    ByVal Answer3 As String, ByVal Answer4 As String, _
    ByVal Answer5 As String, ByVal Answer6 As String, ByVal Answer7 As String) Handles QuestionBank.IncludeQuestion
        Console.WriteLine(Question)
    End Sub

#End Region

End Class
