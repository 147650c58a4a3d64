' Loads one quiz question from MCQuizObj into the editor controls: the question text, the answer
' boxes, the correct-answer checkbox, the critical and written-answer options, the hint and tip
' indicator pictures, and the image preview. Question numbers arrive 1-based and are turned into
' 0-based indexes into the quiz object's arrays, and the chosen number is kept in
' m_CurrentQuestion. MakeQuizWithSelectedQuestions_Click writes every question to a temporary
' file, opens NewQuizMaker, and reloads the editor through GoToNewQuizSelectedQuestion when that
' dialog sets FeedBack. The other handlers copy database files for backup and restore, run a
' results viewer while waiting for it to close, resize the preview when the original-size option
' changes, and run an upload flow that saves the quiz before opening the FTP form.
Imports System.IO

Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

#Region " Custom Procedures "
    ''' <summary>
    ''' Returns True only when the question has an entry in MCQuizObj.m_Hints, and False when Count
    ''' is -1 or the hints array is too short. Either way the controls are filled in first. For
    ''' example, SelectedQuestionNo 3 reads index 2 of every per-question array.
    ''' </summary>
    Public Function GoToSelectedQuestion(ByVal SelectedQuestionNo As Integer) As Boolean

        Const DEFAULT_RETURN_VALUE As Boolean = False


        Dim Return_GoToSelectedQuestion As Boolean = DEFAULT_RETURN_VALUE

        Dim CounterAnswers As Integer
        Dim goback As Boolean
        Dim CounterFICount As Integer
        Dim temp As System.Drawing.Image
        Dim CounterBorder As Integer
        Dim BypassCheckingForCC As Boolean
        Dim m_CorrectCheckBox As CheckBox
        Dim m_CurrentControl As RichTextBox
        '
        ' don't make any test during this procedure
        '
        BypassCheckingForCC = False
        goback = True
        '
        ' if there is no question, we go back!
        '
        If MCQuizObj.Count = -1 Then
            Return Return_GoToSelectedQuestion
        Else
            '
            ' if there is something in the MCQ Object => Drawing...
            '
            goback = False
            If goback = True Then
                Return Return_GoToSelectedQuestion
            Else
                '
                ' selecting what we click on...
                '
                m_CurrentQuestion = SelectedQuestionNo

                txtQuizTitle.Text = MCQuizObj.QuizTitle

                ' If the stored question still equals the localized placeholder text from the
                ' resources, it is blanked in the quiz object itself. The blank value is kept in
                ' the data, not only in the text box.
                If Convert.ToString((MCQuizObj.Question(m_CurrentQuestion - 1))) = Convert.ToString((ResourcesManager.GetString("txtQuestion.Text"))) Then
                    MCQuizObj.Question(m_CurrentQuestion - 1) = ""
                End If

                txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1).Trim

                ' The Integer is converted implicitly to the label's text.
                LblQuestionNumber.Text = m_CurrentQuestion

                ' ResetAnswers is called m_ControlCount - 5 times. For example, 7 controls give 2
                ' calls, and 5 or fewer give none.
                For CounterFICount = 1 To m_ControlCount - 5
                    ResetAnswers()
                Next CounterFICount

                ' Every answer box is emptied first, so boxes beyond this question's answer count
                ' do not keep text from the previous question.
                For CounterAnswers = 0 To m_Textfields.Length - 1
                    m_Textfields(CounterAnswers).Text = ""
                Next CounterAnswers


                PictureBox3.Visible = False
                ' When the question has more answers than there are controls, AddAnswer must
                ' extend m_Textfields so that index CounterAnswers exists. For example,
                ' AnswerCount 6 with m_ControlCount 5 calls AddAnswer for index 5.
                For CounterAnswers = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1

                    If m_ControlCount >= CounterAnswers + 1 Then
                        m_CurrentControl = m_Textfields(CounterAnswers)
                        ' The answer is trimmed before it is compared with the localized answer
                        ' placeholder. A match is blanked in the quiz object, as is done for the
                        ' question text.
                        If Convert.ToString((MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers).Trim)) = Convert.ToString((ResourcesManager.GetString("lblAnswer.Text"))) Then
                            MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers) = ""
                        End If
                        m_CurrentControl.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers).Trim

                    Else

                        AddAnswer()
                        m_CurrentControl = m_Textfields(CounterAnswers)

                        If Convert.ToString((MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers).Trim)) = Convert.ToString((ResourcesManager.GetString("lblAnswer.Text"))) Then
                            MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers) = ""
                        End If
                        m_CurrentControl.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers).Trim

                    End If
                    ' AnsTips is indexed answer first and question second, the reverse of Answers.
                    ' Any answer with a tip makes PictureBox3 visible.
                    If AnsTips(CounterAnswers, m_CurrentQuestion - 1) <> "" Then
                        PictureBox3.Visible = True
                    End If

                Next CounterAnswers


                ' CorrectAnswer is 1-based, so a value of 2 selects m_CheckBoxes(1). It must lie
                ' between 1 and the number of checkboxes. The GreenYellow back colour is what
                ' CheckProcedeConditions later reads.
                m_CorrectCheckBox = m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1)
                m_CorrectCheckBox.Checked = True
                m_CorrectCheckBox.BackColor = System.Drawing.Color.GreenYellow

                'Critical Question
                If MCQuizObj.Critical(m_CurrentQuestion - 1) = 1 Then
                    CheckBox1.Checked = True
                    PictureBox1.Visible = True
                Else
                    CheckBox1.Checked = False
                End If
                '
                ' explanation
                '
                If QuestionExplanation(m_CurrentQuestion - 1) <> "" Then
                    PictureBox1.Visible = True
                ElseIf MCQuizObj.Critical(m_CurrentQuestion - 1) <> 1 Then
                    PictureBox1.Visible = False
                End If
                '
                ' Written Answer
                '
                If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = True Then
                    rbNo.Checked = False
                    rbYes.Checked = True
                    PictureBox3.Visible = False
                Else
                    rbYes.Checked = False
                    rbNo.Checked = True
                End If
                '
                ' taking care of pictures...
                '
                Dim CurrentImage As clsMCQuiz.structPicture
                CurrentImage = MCQuizObj.Image(m_CurrentQuestion - 1)
                ' Comparing a String with Nothing in VB also matches the empty string, so an empty
                ' path counts as no image, and so does "none" in any letter case. Both operands of
                ' And are evaluated.
                If CurrentImage.Path <> Nothing And LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) <> "none" Then
                    CurrentPicture = MCQuizObj.Image(m_CurrentQuestion - 1).Path

                    ' The old image is detached from the picture box before it is disposed, so the
                    ' control never points at a disposed image.
                    temp = pbPreview.Image
                    pbPreview.Image = Nothing
                    If temp IsNot Nothing Then temp.Dispose()
                    pbPreview.Visible = False

                    ' DoEvents lets pending window messages, such as the repaint after hiding the
                    ' preview, run before the image is measured.
                    System.Windows.Forms.Application.DoEvents()
                    ImageMaxHeight = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                    ImageMaxWidth = MCQuizObj.Image(m_CurrentQuestion - 1).Width
                    '
                    ' if one of the dimenson are 0 instead of the size
                    ' the image must me reloaded, otherwise, only one will show
                    '
                    If ImageMaxHeight <= 174 Or ImageMaxWidth <= 268 Then
                        temp = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)
                        ImageMaxHeight = temp.Height
                        ImageMaxWidth = temp.Width
                        temp.Dispose()
                        temp = Nothing
                    End If
                    CounterBorder = MCQuizObj.Image(m_CurrentQuestion - 1).Border

                    ' When either dimension is larger than 268 x 174, the preview is sized from
                    ' the stored values but no image is assigned to it here, and the original-size
                    ' option is offered instead.
                    If ImageMaxHeight > 174 Or ImageMaxWidth > 268 Then
                        pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                        pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width

                        ' Str$ puts a leading space before positive numbers, which Trim$ removes.
                        ' For example, 640 and 480 give "(640 x480)". The German text replaces the
                        ' English one when LangChoiceInterface is "de".
                        OriginalImageSize.Text = "Retain original image size in quiz? (" & Trim$(Str$(ImageMaxWidth)) & " x" & Trim$(Str$(ImageMaxHeight)) & ")"
                        If LangChoiceInterface = "de" Then
                            OriginalImageSize.Text = "Originalbildgrösse in dem Quiz ...? (" & Trim$(Str$(ImageMaxWidth)) & " x" & Trim$(Str$(ImageMaxHeight)) & ")"
                        End If

                        OriginalImageSize.Visible = True

                        ' Stored border values of 10 or 11 tick the box. A change in Checked
                        ' raises OriginalImageSize_CheckedChanged, which resizes the picture
                        ' boxes.
                        If CounterBorder = 10 Or CounterBorder = 11 Then
                            OriginalImageSize.Checked = True
                        Else
                            OriginalImageSize.Checked = False
                        End If
                    Else
                        ' Images within the size limits are loaded directly into the preview at
                        ' their stored dimensions.
                        pbPreview.Image = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)

                        pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                        pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width
                        CurrentPicture = MCQuizObj.Image(m_CurrentQuestion - 1).Path

                        OriginalImageSize.Visible = False
                    End If
                    PanelHide.Visible = False
                    ' The preview border follows the remove-border menu item.
                    If mnuIRemoveImageBorder.Checked = True Then
                        pbPreview.BorderStyle = BorderStyle.None
                    End If
                    If mnuIRemoveImageBorder.Checked = False Then
                        pbPreview.BorderStyle = BorderStyle.FixedSingle
                    End If
                Else
                    ' With no image, the previous one is disposed, CurrentPicture is cleared and
                    ' PanelHide covers the preview area.
                    temp = pbPreview.Image
                    pbPreview.Image = Nothing
                    If temp IsNot Nothing Then temp.Dispose()
                    CurrentPicture = Nothing
                    PanelHide.Visible = True
                    pbPreview.BorderStyle = BorderStyle.None
                End If

                LblQuestionNumber.Text = m_CurrentQuestion
                '
                ' Reseting
                '
                ResetAnswersMulti()
                GetQuizStatus()

                ' m_Hints can be shorter than the question list. For example, with 3 hints,
                ' question 4 gives index 3, and since 3 <= 3 this branch hides PictureBox1 even
                ' when the question is critical or explained, then returns False.
                If MCQuizObj.m_Hints.Length <= m_CurrentQuestion - 1 Then
                    PictureBox1.Visible = False
                    pbPreview.Visible = True
                    If MultiAnswers(m_CurrentQuestion - 1) Then
                        PictureBox3.Visible = True
                    End If
                    ResetAnswersMulti()
                    Return Return_GoToSelectedQuestion
                Else
                    ' A non-empty hint shows PictureBox1 in addition to the critical and
                    ' explanation rules above.
                    If MCQuizObj.m_Hints(m_CurrentQuestion - 1) <> "" Then
                        PictureBox1.Visible = True
                    End If
                    pbPreview.Visible = True
                    If MultiAnswers(m_CurrentQuestion - 1) Then
                        PictureBox3.Visible = True
                    End If
                    ResetAnswersMulti()

                    Return True

                End If
            End If

        End If

    End Function

    ''' <summary>
    ''' Builds one line of all questions in the form " n|;question*|*". For example, questions "A"
    ''' and "B" give " 1|;A*|* 2|;B*|*". The line is written to tempques.txt in the user projects
    ''' folder and NewQuizMaker is then shown modally.
    ''' </summary>
    Private Sub MakeQuizWithSelectedQuestions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeQuizWithSelectedQuestions.Click

        Dim NewQuizMaker_entry As NewQuizMaker = New NewQuizMaker

        Dim CounterQuestions As Integer
        Dim QuestionsString As String
        Dim QuizFolder1 As String
        Dim QuizFolder2 As String
        Dim Question2 As String
        Dim QuestionsRecord As String
        Dim sw As IO.StreamWriter

        QuestionsString = ""

        Const DEFAULT_RETURN_QUESTION As Boolean = False
        Const DEFAULT_RETURN_ANSWER As Boolean = False
        Const DEFAULT_RETURN_EXPL As Boolean = False

        Dim Return_Question As Boolean = DEFAULT_RETURN_QUESTION
        Dim Return_Answer As Boolean = DEFAULT_RETURN_ANSWER
        Dim Return_Explanation As Boolean = DEFAULT_RETURN_EXPL
        Dim MSG As MessageFormOK


        Dim RF As Boolean
        RF = False
        Dim goback As Boolean = True

        MSG = New MessageFormOK
        goback = False

        Dim ProceedSave As Boolean
        ProceedSave = True
        ' CheckProcedeConditions is called for its side effects on the answer boxes and checkbox
        ' colours before the file is written.
        ProceedSave = CheckProcedeConditions(1)
        If ProceedSave = False Then
            Exit Sub
        End If
        GetQuizStatus()

        For CounterQuestions = 0 To MCQuizObj.Count - 1
            ' Line feeds inside a question are replaced with spaces, so each question stays inside
            ' its own delimited record on the single written line.
            Question2 = Replace(MCQuizObj.Question(CounterQuestions), vbLf, " ")
            QuestionsString = QuestionsString & Str$(CounterQuestions + 1) & "|;" & Trim$(Question2) & "*|*"
        Next CounterQuestions

        Try 'should another user have deleted the directory.
            QuizFolder1 = UserProjectsFolder
            QuizFolder2 = QuizFolder1 & "\tempques.txt"

            ' This StreamWriter constructor overwrites any existing tempques.txt.
            sw = New StreamWriter(QuizFolder2)
            sw.WriteLine(QuestionsString)
            sw.Close()

            ' The dialog reports back through the shared FeedBack and SelectedQuestion fields, so
            ' both are reset before it opens.
            SelectedQuestion = 0
            FeedBack = False
            NewQuizMaker_entry.ShowDialog()

            If FeedBack = False Then
                Exit Sub
            Else
                FeedBack = False
                SelectedQuestion += 1
                txtQuizTitle.Text = MCQuizObj.QuizTitle
                ' After a confirmed dialog the editor is reloaded at question 1, whatever value
                ' SelectedQuestion holds.
                ProceedSave = GoToNewQuizSelectedQuestion(1)
            End If


        Catch
            ' Any exception, such as a missing projects folder, ends the handler without a
            ' message.
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Fills the editor like GoToSelectedQuestion, but it does not colour the correct checkbox,
    ''' always loads the image at its stored size without the original-size option, and calls
    ''' ResetAnswersMulti only at the end. The return value follows the same m_Hints rule: True only
    ''' when the question has a hints entry.
    ''' </summary>
    Public Function GoToNewQuizSelectedQuestion(ByVal SelectedQuestionNo As Integer) As Boolean

        Const DEFAULT_RETURN_VALUE As Boolean = False

        Dim Return_GoToSelectedQuestion As Boolean = DEFAULT_RETURN_VALUE

        Dim CounterAnswers As Integer
        Dim goback As Boolean
        Dim CounterFICount As Integer
        Dim BypassCheckingForCC As Boolean
        Dim m_CorrectCheckBox As CheckBox
        Dim m_CurrentControl As RichTextBox
        '
        ' don't make any test during this procedure
        '
        BypassCheckingForCC = False
        goback = True
        '
        ' if there is no question, we go back!
        '
        If MCQuizObj.Count = -1 Then
            Return Return_GoToSelectedQuestion
        Else
            '
            ' if there is something in the MCQ Object => Drawing...
            '
            goback = False

            ' selecting what we click on...
            '
            m_CurrentQuestion = SelectedQuestionNo

            txtQuizTitle.Text = MCQuizObj.QuizTitle

            If Convert.ToString((MCQuizObj.Question(m_CurrentQuestion - 1))) = Convert.ToString((ResourcesManager.GetString("txtQuestion.Text"))) Then
                MCQuizObj.Question(m_CurrentQuestion - 1) = ""
            End If

            txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1).Trim

            LblQuestionNumber.Text = m_CurrentQuestion

            ' The same call count as in GoToSelectedQuestion: m_ControlCount - 5 calls, or none
            ' when there are 5 or fewer controls.
            For CounterFICount = 1 To m_ControlCount - 5
                ResetAnswers()
            Next CounterFICount

            For CounterAnswers = 0 To m_Textfields.Length - 1
                m_Textfields(CounterAnswers).Text = ""
            Next CounterAnswers


            PictureBox3.Visible = False
            For CounterAnswers = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1

                ' As in GoToSelectedQuestion, AddAnswer must extend m_Textfields before the new
                ' index is read.
                If m_ControlCount >= CounterAnswers + 1 Then
                    m_CurrentControl = m_Textfields(CounterAnswers)
                    If Convert.ToString((MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers).Trim)) = Convert.ToString((ResourcesManager.GetString("lblAnswer.Text"))) Then
                        MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers) = ""
                    End If
                    m_CurrentControl.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers).Trim

                Else

                    AddAnswer()
                    m_CurrentControl = m_Textfields(CounterAnswers)

                    If Convert.ToString((MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers).Trim)) = Convert.ToString((ResourcesManager.GetString("lblAnswer.Text"))) Then
                        MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers) = ""
                    End If
                    m_CurrentControl.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, CounterAnswers).Trim

                End If
                If AnsTips(CounterAnswers, m_CurrentQuestion - 1) <> "" Then
                    PictureBox3.Visible = True
                End If

            Next CounterAnswers


            ' CorrectAnswer is 1-based here too. Only Checked is set, so the checkbox keeps
            ' whatever back colour it already had.
            m_CorrectCheckBox = m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1)
            m_CorrectCheckBox.Checked = True

            'Critical Question
            If MCQuizObj.Critical(m_CurrentQuestion - 1) = 1 Then
                CheckBox1.Checked = True
                PictureBox1.Visible = True
            Else
                CheckBox1.Checked = False
            End If
            '
            ' explanation
            '
            If QuestionExplanation(m_CurrentQuestion - 1) <> "" Then
                PictureBox1.Visible = True
            ElseIf MCQuizObj.Critical(m_CurrentQuestion - 1) <> 1 Then
                PictureBox1.Visible = False
            End If
            '
            ' Written Answer
            '
            If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = True Then
                rbNo.Checked = False
                rbYes.Checked = True
                PictureBox3.Visible = False
            Else
                rbYes.Checked = False
                rbNo.Checked = True
            End If
            '
            ' taking care of pictures...
            '
            Dim CurrentImage As clsMCQuiz.structPicture
            CurrentImage = MCQuizObj.Image(m_CurrentQuestion - 1)
            ' An empty path or "none" in any letter case means there is no image.
            If CurrentImage.Path <> Nothing And LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) <> "none" Then

                pbPreview.Image = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)

                pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
                pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width
                CurrentPicture = MCQuizObj.Image(m_CurrentQuestion - 1).Path

                PanelHide.Visible = False
                If mnuIRemoveImageBorder.Checked = True Then
                    pbPreview.BorderStyle = BorderStyle.None
                End If
                If mnuIRemoveImageBorder.Checked = False Then
                    pbPreview.BorderStyle = BorderStyle.FixedSingle
                End If
            Else
                pbPreview.Image = Nothing
                CurrentPicture = Nothing
                PanelHide.Visible = True
                pbPreview.BorderStyle = BorderStyle.None
            End If

            LblQuestionNumber.Text = m_CurrentQuestion
            '
            ' Reseting
            '
            GetQuizStatus()

            ' A question beyond the end of m_Hints hides PictureBox1 and returns False. Otherwise
            ' a non-empty hint shows PictureBox1 and the function returns True.
            If MCQuizObj.m_Hints.Length <= m_CurrentQuestion - 1 Then
                PictureBox1.Visible = False
                If MultiAnswers(m_CurrentQuestion - 1) Then
                    PictureBox3.Visible = True
                End If
                ResetAnswersMulti()
                Return Return_GoToSelectedQuestion
            Else
                If MCQuizObj.m_Hints(m_CurrentQuestion - 1) <> "" Then
                    PictureBox1.Visible = True
                End If
                If MultiAnswers(m_CurrentQuestion - 1) Then
                    PictureBox3.Visible = True

                End If
                ResetAnswersMulti()

                Return True

            End If

        End If

    End Function

    ''' <summary>
    ''' Every path returns True, so the result never stops a caller. The work is done in side
    ''' effects: for a new question whose number is beyond Count and which has text, "?" is put into
    ''' the first answer box, and also into the second when Written Answer is No. The parameter is
    ''' not read.
    ''' </summary>
    Public Function CheckProcedeConditions(ByVal SelectedQuestionNo As Integer) As Boolean

        Dim test As Integer = 0

        ' A new question with no text leaves every control unchanged.
        If txtQuestion.Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
            Return True
        End If
        If m_Textfields(0).Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
            m_Textfields(0).Text = "?" ' not easy to handle the exe, make sure a text will be there...
        End If
        If m_Textfields(1).Text = "" And rbNo.Checked = True And m_CurrentQuestion > MCQuizObj.Count Then
            m_Textfields(1).Text = "?" ' not easy to handle the exe, make sure a text will be there...
        End If
        ' Stops at the first checkbox that is not Tomato-coloured and whose answer box has text.
        ' Because the same index is used for both arrays, m_Textfields must be at least as long as
        ' m_CheckBoxes.
        For test = 0 To m_CheckBoxes.Length - 1
            If m_CheckBoxes(test).BackColor <> Color.Tomato And Not m_Textfields(test).Text = "" Then
                Return True
            End If
        Next test

        ' Reached only when every checkbox is Tomato-coloured or has an empty answer box; the
        ' first checkbox is then marked GreenYellow.
        m_CheckBoxes(0).BackColor = Color.GreenYellow
        Return True

    End Function

    ''' <summary>
    ''' Copies mc.mdb over mcBackup.mdb in the projects database folder when the source exists. The
    ''' confirmation message is shown even when there was nothing to copy, and any exception skips
    ''' the message silently.
    ''' </summary>
    Private Sub MenuIBackupDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuIBackupDB.Click

        Dim BackupFolder As String
        Dim BackupDatbase As String
        Dim Msg As MessageFormOK
        Dim ReadMe As String

        BackupFolder = ""
        BackupDatbase = ""

        Try
            BackupFolder = UserProjectsFolder
            BackupDatbase = BackupFolder & "\Resources\Database\mc.mdb"

            If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Database\mc.mdb") Then
                My.Computer.FileSystem.CopyFile(UserProjectsFolder & "\Resources\Database\mc.mdb", UserProjectsFolder & "\Resources\Database\mcBackup.mdb", True)
            End If

            Msg = New MessageFormOK
            ReadMe = ""
            ReadMe = ResourcesManager.GetString("McqFields65.Text")
            Msg.Label1.Text = ReadMe

            Msg.ShowDialog()

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Restores mc.mdb from mcBackup.mdb, or from mcReserve.mdb when no backup exists, overwriting
    ''' the current file. It shows the same resource message as the backup, and an error is reported
    ''' through a message box.
    ''' </summary>
    Private Sub MenuIRestoreDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuIRestoreDB.Click


        Dim BackupFolder As String
        Dim BackupDatbase As String
        Dim Msg As MessageFormOK
        Dim ReadMe As String
        BackupFolder = ""
        BackupDatbase = ""

        Try
            BackupFolder = UserProjectsFolder
            BackupDatbase = BackupFolder & "\Resources\Database\mcBackup.mdb"

            If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Database\mcBackup.mdb") Then
                My.Computer.FileSystem.CopyFile(UserProjectsFolder & "\Resources\Database\mcBackup.mdb", UserProjectsFolder & "\Resources\Database\mc.mdb", True)
            ElseIf My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Database\mcReserve.mdb") Then
                My.Computer.FileSystem.CopyFile(UserProjectsFolder & "\Resources\Database\mcReserve.mdb", UserProjectsFolder & "\Resources\Database\mc.mdb", True)
            End If

            Msg = New MessageFormOK
            ReadMe = ""
            ReadMe = ResourcesManager.GetString("McqFields65.Text")
            Msg.Label1.Text = ReadMe
            Msg.ShowDialog()


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' When checked, the boxes are set to a fixed size chosen by screen height: above 600 pixels
    ''' gives 268 x 174 with a 268 x 175 preview, otherwise 215 x 121 with a 215 x 122 preview. A
    ''' checked image smaller than 210 x 120, for example 200 x 100, keeps its own size. When
    ''' unchecked, the preview always ends at 100 x 75, because the block at the end runs last.
    ''' </summary>
    Private Sub OriginalImageSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OriginalImageSize.CheckedChanged

        Dim ScreenResolution As Integer
        Dim MyGraph As Graphics
        MyGraph = pbMain.CreateGraphics()

        If OriginalImageSize.Checked = True Then
            ' This uses the primary screen's pixel height, not its DPI.
            ScreenResolution = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
            If ScreenResolution > 600 Then
                pbMain.Width = 268
                pbMain.Height = 174
                pbPreview.Width = 268
                pbPreview.Height = 175
            Else
                pbMain.Width = 215
                pbMain.Height = 121
                pbPreview.Width = 215
                pbPreview.Height = 122
            End If
            MyGraph.Dispose()
        Else
            pbMain.Width = 268
            pbMain.Height = 174
            pbPreview.Width = ImageMaxWidth
            pbPreview.Height = ImageMaxHeight
            PanelHide.Visible = False
            MyGraph.Dispose()
        End If
        If ImageMaxHeight < 120 And ImageMaxWidth < 210 Then
            pbPreview.Width = ImageMaxWidth
            pbPreview.Height = ImageMaxHeight
        End If
        If OriginalImageSize.Checked = False Then
            pbMain.Width = 268
            pbMain.Height = 174
            pbPreview.Width = 100
            pbPreview.Height = 75
            PanelHide.Visible = False

            MyGraph.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Starts MCResultsViewer.exe from the application folder and blocks this form until it closes,
    ''' then shows the form again. A missing executable or another start failure is ignored
    ''' silently.
    ''' </summary>
    Private Sub MenuIResultsViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuIRsultsViewer.Click

        Dim MaintainQuizs As New System.Diagnostics.Process
        Try
            MaintainQuizs.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            MaintainQuizs.StartInfo.CreateNoWindow = True
            MaintainQuizs.StartInfo.FileName = (Application.StartupPath & "\MCResultsViewer.exe")
            MaintainQuizs.Start()
            MaintainQuizs.WaitForExit()


            Me.Show()

            If MaintainQuizs.HasExited = False Then
                MaintainQuizs.Kill()
            End If

        Catch
        End Try

    End Sub

#Region "FTP procedures and functions"
    ''' <summary>
    ''' Returns False when the upload dialog is not confirmed with OK, since no Return is reached,
    ''' and also when it closes with OK but without setting FeedBack. Otherwise the quiz is saved
    ''' with SaveOption 7 and the function returns True. The FTP form opens only when SaveQuizButton
    ''' has not changed SaveOption to 150 and ReleaseMe is set. SaveOption is reset to 0 on every
    ''' path after the save.
    ''' </summary>
    Private Function FTP2() As Boolean

        Dim MainFTP As frmMainFTP
        Dim result As DialogResult

        FeedBack = False

        Dim FupProgress As FormUpload = New FormUpload
        result = FupProgress.ShowDialog
        ' Any result other than OK sets UseOldFTP to True, and the function ends returning False.
        If result <> DialogResult.OK Then
            UseOldFTP = True
        Else
            If Not FeedBack Then
                UseOldFTP = False
                FeedBack = False
                Return False
            End If

            UseOldFTP = True

            SaveOption = 7
            SaveQuizButton()

            If SaveOption = 150 Then
                SaveOption = 0

                Return True
            End If

            If Not ReleaseMe Then
                SaveOption = 0
                Return True 'get away here
            End If

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            MainFTP = New frmMainFTP
            ' The FTP form is shown without blocking, so this function returns while that form
            ' stays open.
            MainFTP.Show()
            LblWait.Visible = False
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
            SaveOption = 0

            Return True
        End If
    End Function

#End Region

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
    End Sub

    ''' <summary>
    ''' Hides this form when BeforeLaunch is called; AfterLaunch below shows it again.
    ''' </summary>
    Public Overrides Sub BeforeLaunch()
        Me.Hide()
    End Sub

    Public Overrides Sub AfterLaunch()
        Me.Show()
    End Sub

End Class
