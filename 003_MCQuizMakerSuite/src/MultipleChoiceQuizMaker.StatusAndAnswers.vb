Imports System.Web

Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

#Region " Properties "
#End Region
#Region " Variables "
    '----------------------------------------------------------------------
    '*Control arrays:
    '----------------------------------------------------------------------
    '----------------------------------------------------------------------
    '*Location controls:
    '----------------------------------------------------------------------
#End Region
#Region " Methods "
    '----------------------------------------------------------------------
    '* Name:         GetQuizStatus
    '*
    '* Purpose:      A tedious routine to get status info for the entire quiz
    '*
    '* Comments:     This routine is called during nearly all other routines and
    '*               task inside of this app.  It looks deep inside the quiz array
    '*               and pulls out info needed to determine the status of current
    '*               quiz and which views are to be used.
    '*
    '*               It also determines the number of question inside the vault, as
    '*               well as calling the routine to save the returned information.
    '*
    '*               Once the quiz status is known, control components are then
    '*               enabled and initialized according to their use.
    '----------------------------------------------------------------------
    Public Sub GetQuizStatus()

        Dim CalculatedService As Double  '////Calculated answers service percent for
        '////internal calculation
        Dim ResultsService As String '////Answers service percent for external
        '////calculation
        Dim AnswersServiceResult As String                       '* Answer service
        '///result to be converted
        '///to number
        Dim NumericServiceResult As Double                 '* Numeric result of
        '////serviceresult
        Dim QuestionCount As Integer                    '* Total count of questions
        Dim I As Integer                         '* index variable A
        Dim J As Integer                         '* index variable B
        Dim Answers() As String
        Dim TempFileName As String                            '////Placeholder
        'path for controls
        Dim PicWidth As Integer                         '////Width of the Picture
        Dim PicHeight As Integer                       '////Height of the picture
        Dim Align As Integer                     '////Alignment of the Picture
        Dim ImageBorderSetting As String         '////whether to show border or
        '////not
        Dim FailSafe As String
        Dim retval As Boolean                       '////placeholder 'return value
        Dim Question As String                                         '////Checker
        '////variable
        Dim AnswerCorrect As Integer                                 '////Correct
        '////answer
        Dim WrittenAnswer As Boolean                                 '////Is this a
        '////written
        '////answer?
        Dim ShowInstructions As Integer                              '* Show
        '////instruction?
        Dim CurrentQuestionNumber As Integer                         '* Current
        '///question number
        Dim SysString As String                            '* Percentage value
        '////from registry
        Dim SysInt As String                               '* Temp value for testing
        Dim QuestionTot As Integer                         '* Number of array
        '////elements

        If IsNothing(MCQuizObj.m_Question) Then

            QuestionTot = 0                                         'No quiz is loaded
        Else
            'A quiz is loaded, so get the number of array elements
            QuestionTot = UBound(MCQuizObj.m_Question)
        End If

        FailSafe = "0"                                  '* Initialize fail safe marker
        QuestionCount = 0                                           '* Question counter
        WrittenAnswer = False                  '* Initialize written answer detector
        ImageBorderSetting = "0"                      '* Initialize image border setting

        If (txtQuestion.Text = "") And (m_CurrentQuestion > MCQuizObj.Count) Then
            GoTo the_end                            '/// Probably clicked to new quiz.
        End If                                      '/// txtQuestion is not initialized.

        If m_Textfields(0).Text = "" Then GoTo the_end
        ' A written answer needs only the first field, so only multiple-choice questions require a
        ' second answer.
        If (m_Textfields(1).Text = "") And (rbYes.Checked = False) Then GoTo the_end

        ' 50 stays if no box is checked and is then passed to SetQuizStatus as the correct answer.
        AnswerCorrect = 50        '/// Initialize correct answer as nonexistent.
        '/// Get the correct answer for module-level quiz.
        '//////////////////////////////////////////////////////////////////////////////////
        Try

            For I = 0 To m_Textfields.Length - 1                  '* Retrieve which check
                '/// box is checked
                If m_CheckBoxes(I).Checked = True Then
                    AnswerCorrect = m_CheckBoxes(I).Tag
                    I = m_Textfields.Length - 1
                End If
            Next

        Catch
            AnswerCorrect = 1
        End Try

        Question = txtQuestion.Text         '* Show current question in question window

        ReDim Answers(m_Textfields.Length - 1)
        Try
            For I = 0 To m_Textfields.Length - 1                '* Assemble the module level
                '/// quiz answers into one array
                Answers(I) = m_Textfields(I).Text
            Next
        Catch
            ' If any answer field cannot be read, two "?" answers are sent instead of the real
            ' ones.
            ReDim Answers(1)
            For I = 0 To 1
                Answers(I) = "?"
            Next
        End Try

        '//////////////////////////////////////////////////////////////////////////////////
        '//////////////////////////////////////////////////////////////////////////////////
        CurrentQuizObject = MCQuizObj      '* Assign current quiz to current object so
        '/// that other processes can use this info
        CurrentQuestionNumber = m_CurrentQuestion
        PresQuestNumber = CurrentQuestionNumber

        If rbYes.Checked = True Then

            WrittenAnswer = True                                '* Written answer was stated
        End If
        '/// Set the instruction to on?
        If CheckBox1.Checked = True Then

            ShowInstructions = 1
        Else
            ShowInstructions = 0
        End If

        SysString = ""

        SysInt = ComboBox1.Text
        ' GetSetting reads the same registry key that SetValue writes below. "xxx" marks a missing
        ' value, which is first created from ComboBox1.
        SysString = GetSetting("MC Quiz Maker Express", "Version", "Percentage", "xxx")

        If SysString = "xxx" Then

            Try
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz Maker Express\Version", "Percentage", SysInt)
            Catch
            End Try
        End If

        SysString = GetSetting("MC Quiz Maker Express", "Version", "Percentage", "xxx")

        ' The stored percentage is rewritten only when ComboBox1 differs from it. Registry
        ' failures are ignored and do not stop the status update.
        If (SysString <> SysInt) Then

            Try
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz Maker Express\Version", "Percentage", SysInt)
            Catch
            End Try
        End If

        '/// Get the picture, if any

        If (Not Me.CurrentPicture = vbNullString) And (Not LCase(Me.CurrentPicture) = "none") Then
            Dim x As String
            Try

                x = My.Computer.FileSystem.GetName(Me.CurrentPicture)

            Catch

                x = "f.gif"

            End Try

            ' Only the file name is kept. The picture is always looked up in the project Images
            ' folder, and a missing file becomes f.gif.
            If My.Computer.FileSystem.FileExists(UserProjectsFolder & "/" & "Resources" & "/" & "Images" & "/" & x) = False Then x = "f.gif"

            Me.CurrentPicture = UserProjectsFolder & "\Resources\Images\" & x
            PicWidth = pbPreview.Width
            If OriginalImageSize.Checked And OriginalImageSize.Visible Then PicWidth = ImageMaxWidth
            Dim y As Image

            Try
                ' A width of 0 means the image size is not known yet. The file is loaded once to
                ' store its size, and PicWidth then takes the full width even when original size
                ' is not checked. A load failure falls back to 267.
                If ImageMaxWidth = 0 Then
                    y = GetImageFromFile(Me.CurrentPicture)
                    ImageMaxHeight = y.Height
                    ImageMaxWidth = y.Width
                    y = Nothing
                    PicWidth = ImageMaxWidth
                End If
            Catch
                PicWidth = 267
            End Try

            Try
                PicHeight = pbPreview.Height
                Align = MCQuizObj.ImageAlignment
                If OriginalImageSize.Checked And OriginalImageSize.Visible Then
                    PicHeight = ImageMaxHeight
                End If
            Catch
                PicHeight = 173
                Align = 1
            End Try

            If mnuIRemoveImageBorder.Checked = True Then
                MCQuizObj.ImageBorder = False
                ImageBorderSetting = "0"
                ' The setting ends in 1 for a border and 0 for none, and gets a leading 1 when the
                ' original image size is used: "0" no border, "1" border, "10" no border at
                ' original size, "11" border at original size.
                If OriginalImageSize.Checked = True And OriginalImageSize.Visible = True Then ImageBorderSetting = "10"
            Else
                MCQuizObj.ImageBorder = True
                ImageBorderSetting = "1"
                If OriginalImageSize.Checked = True And OriginalImageSize.Visible = True Then ImageBorderSetting = "11"
            End If

        End If

        retval = MCQuizObj.SetQuizStatus(CurrentQuestionNumber, Question, Answers, AnswerCorrect, WrittenAnswer, CurrentPicture, PicWidth, PicHeight, Align, ImageBorderSetting, ShowInstructions)

        ' On failure nothing below runs, so the current question is not stored in MCQuizObj.
        If retval = False Then
            MsgBox("There has unfortunately been an error which may cause a malfunction of the quiz." & vbCrLf & "The error occurred in the Set Quiz Status routine" & vbCrLf & "Please notify support@quizmaker.example if the error persists", MsgBoxStyle.OkOnly, "Multiple Choice Quiz Maker")
            Exit Sub                                          '* Set quiz status back
        End If                                                      '* with failed result

        Try

            ' FailSafe names the failing block in the error message: 1 for the display update, 2
            ' for saving, 3 for the incomplete-question path.
            FailSafe = "1"
            '/// If this is written answer,
            '/// then no Remove Last Answer
            '/// button is necessary, so
            '/// set to visibility to false.

            If WrittenAnswer = True Then

                RemoveAnswerButton.Visible = False

            End If

            '/// Show the create answer tips
            '/// if answer tips are detected.
            If WrittenAnswer = False And AnsTips(0, m_CurrentQuestion - 1) <> "" Then
                PictureBox3.Visible = True
            End If
            If WrittenAnswer = False And AnsTips(1, m_CurrentQuestion - 1) <> "" Then
                PictureBox3.Visible = True
            End If
            If WrittenAnswer = False And AnsTips(2, m_CurrentQuestion - 1) <> "" Then
                PictureBox3.Visible = True
            End If
            If WrittenAnswer = False And AnsTips(3, m_CurrentQuestion - 1) <> "" Then
                PictureBox3.Visible = True
            End If
            If WrittenAnswer = False And AnsTips(4, m_CurrentQuestion - 1) <> "" Then
                PictureBox3.Visible = True
            End If
            If WrittenAnswer = False And AnsTips(5, m_CurrentQuestion - 1) <> "" Then
                PictureBox3.Visible = True
            End If
            If WrittenAnswer = False And AnsTips(6, m_CurrentQuestion - 1) <> "" Then
                PictureBox3.Visible = True
            End If

            ' A written answer keeps only the first field visible, so the correct answer has to
            ' sit in slot 0.
            If WrittenAnswer = True Then
                PictureBox3.Visible = False
                '/// Remove module-level answer stuff for A written answer
                '/// and only have one answer possibility:
                '///////////////////////////////////////////////////////////////////////////////////////////////

                MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = True  '/// MCQuizObj.WrittenAnswer array is
                '/// marked for true value to indicate this
                '/// question is a written answer

                If AnswerCorrect > m_Textfields.Length Then
                    m_CheckBoxes(0).Checked = True
                    AnswerCorrect = 1
                End If

                If AnswerCorrect > 1 Then       '/// Correct answer is not one, so
                    '/// make it one by switching answer
                    m_CheckBoxes(0).Checked = True   '/// checkboxes.
                    Dim SwapAnswer As String

                    ' Text and tip of slot 0 trade places with the correct slot. With
                    ' AnswerCorrect = 3, Answers(0) and Answers(2) swap, AnsTips(0, q) and
                    ' AnsTips(2, q) swap, and the correct answer becomes 1.
                    SwapAnswer = Answers(0)           '/// Perform the answer switch.
                    Dim SwapTip As String

                    SwapTip = AnsTips(0, m_CurrentQuestion - 1)

                    AnsTips(0, m_CurrentQuestion - 1) = AnsTips(AnswerCorrect - 1, m_CurrentQuestion - 1)
                    Answers(0) = Answers(AnswerCorrect - 1)
                    AnsTips(AnswerCorrect - 1, m_CurrentQuestion - 1) = SwapTip
                    Answers(AnswerCorrect - 1) = SwapAnswer
                    m_Textfields(0).Text = Answers(0)
                    m_Textfields(AnswerCorrect - 1).Text = SwapAnswer
                    AnswerCorrect = 1

                End If

                For I = 1 To m_Textfields.Length - 1            '/// Hide visible textboxes,
                    m_Textfields(I).Visible = False              '/// labels, and checkboxes
                    m_CheckBoxes(I).Visible = False
                Next

                For I = panAnswers.Controls.Count - 1 To 0 Step -1
                    If (IsNothing(panAnswers.Controls.Item(I))) = False Then
                        If TypeOf (panAnswers.Controls.Item(I)) Is System.Windows.Forms.Label Then
                            panAnswers.Controls.Item(I).Visible = False
                        End If
                    End If
                Next
                '/////////////////////////////////////////////////////////////////////////////////////////////
            Else
                '/////////////////////////////////////////////////////////////////////////////////////////////
                WrittenAnswer = False                '* Set written answer marker
                rbYes.Checked = False                                       '* to false
                rbNo.Checked = True                               '/// No written answers

                For I = (panAnswers.Controls.Count - 1) To 0 Step -1    '/// Show visibility of
                    If (IsNothing(panAnswers.Controls.Item(I))) = False Then      '/// components
                        If TypeOf (panAnswers.Controls.Item(I)) Is System.Windows.Forms.Label Then
                            panAnswers.Controls.Item(I).Visible = True
                        End If
                    End If
                Next

                For I = 1 To m_Textfields.Length - 1        '/// Show possibility of several
                    m_Textfields(I).Visible = True           '/// choices
                    m_CheckBoxes(I).Visible = True
                Next

                '/// Reveal picture if detected.
                If Not MCQuizObj.Image(m_CurrentQuestion - 1).Path = vbNullString Then
                    If Not LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) = "none" Then
                        If pbPreview.Image IsNot Nothing Then pbPreview.Image.Dispose()
                        pbPreview.Image = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)
                        PanelHide.Visible = False
                    Else
                        pbPreview.Image = Nothing
                        CurrentPicture = vbNullString
                        PanelHide.Visible = True
                    End If
                End If
                '/////////////////////////////////////////////////////////////////////////////////////////////
            End If

        Catch
            MsgBox("There has unfortunately been an error which may cause a malfunction of the quiz." & vbCrLf & "The error occurred in the Get Quiz Status routine at error point " & FailSafe & vbCrLf & "Please notify support@quizmaker.example if the error persists", MsgBoxStyle.OkOnly, "Multiple Choice Quiz Maker")
            Exit Sub
        End Try

        Dim StatusSaved As Boolean = True
        Try

            FailSafe = "2"                                                 '* Save quiz
            MCQuizObj.Question(m_CurrentQuestion - 1) = txtQuestion.Text        '/// status here.

            MCQuizObj.QuizTitle = txtQuizTitle.Text

            For I = 0 To m_Textfields.Length - 1
                MCQuizObj.Answers(m_CurrentQuestion - 1, I) = m_Textfields(I).Text
                ' Unlike the loop at the start, this one runs through every box, so if several are
                ' checked the last one becomes the stored correct answer.
                If (m_CheckBoxes(I).Checked) Then
                    MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) = m_CheckBoxes(I).Tag '///Assign correct answer.
                End If
            Next

            MCQuizObj.RemoveOrphanAnswers(m_CurrentQuestion - 1)                        '///Remove orphan answers.

            If I <= 5 Then                                              '///Setting to visible or
                RemoveAnswerButton.Visible = False                    '///updating the
                '///remove last answer's button.

            Else

                If (WrittenAnswer = False) Then
                    RemoveAnswerButton.Visible = True
                End If

            End If

            txtQuestion.Focus()                                            '/// focus
            txtQuestion.SelectionLength = 0

            If Not MCQuizObj.Image(m_CurrentQuestion - 1).Path = vbNullString And Not LCase(MCQuizObj.Image(m_CurrentQuestion - 1).Path) = "none" Then
                If pbPreview.Image IsNot Nothing Then pbPreview.Image.Dispose()
                pbPreview.Image = GetImageFromFile(MCQuizObj.Image(m_CurrentQuestion - 1).Path)
                PanelHide.Visible = False
            Else
                pbPreview.Image = Nothing
                CurrentPicture = vbNullString
                PanelHide.Visible = True
            End If

        Catch
            MsgBox("There has unfortunately been an error which may cause a malfunction of the quiz." & vbCrLf & "The error occurred in the Get Quiz Status routine at error point " & FailSafe & vbCrLf & "Please notify support@quizmaker.example if the error persists", MsgBoxStyle.OkOnly, "Multiple Choice Quiz Maker")
            Exit Sub
        End Try

        ' Keeps a completed update from falling through into the_end.
        Exit Sub

' Reached when the question text or the first answer is empty, or when the second answer is empty
' for a multiple-choice question. SetQuizStatus is not called and nothing is saved.
the_end:

        Try

            FailSafe = "3"

            If MCQuizObj.Image(m_CurrentQuestion - 1).Path = vbNullString Then
                pbPreview.Image = Nothing
                CurrentPicture = vbNullString
                PanelHide.Visible = True
            End If

            For I = (panAnswers.Controls.Count - 1) To 0 Step -1
                If (IsNothing(panAnswers.Controls.Item(I))) = False Then
                    If TypeOf (panAnswers.Controls.Item(I)) Is System.Windows.Forms.Label Then
                        panAnswers.Controls.Item(I).Visible = True
                    End If
                End If
            Next

            For I = 1 To m_Textfields.Length - 1

                m_Textfields(I).Visible = True
                m_CheckBoxes(I).Visible = True

                ' With an empty second answer the first box is unchecked and turned red, so an
                ' incomplete question shows no correct answer.
                If m_Textfields(1).Text = "" Then
                    m_CheckBoxes(0).Checked = False
                    m_CheckBoxes(0).BackColor = Color.Tomato
                End If

                rbYes.Checked = False
                rbNo.Checked = True

            Next

            If I <= 5 Then
                RemoveAnswerButton.Visible = False
            Else

                If (WrittenAnswer = False) Then
                    RemoveAnswerButton.Visible = True
                End If

            End If

        Catch

            MsgBox("There has unfortunately been an error which may cause a malfunction of the quiz." & vbCrLf & "The error occurred in the Get Quiz Status routine at error point " & FailSafe & vbCrLf & "Please notify support@quizmaker.example if the error persists", MsgBoxStyle.OkOnly, "Multiple Choice Quiz Maker")

        End Try

    End Sub
    '----------------------------------------------------------------------
    '* Name:         ResetAnswers
    '*
    '* Purpose:      Resets the checkbox answers back to red.
    '*
    '* Comments:     This routine is called via the Question Changed method, and
    '*               rids the module-level quiz answers of green if the correct
    '*               answer is displayed.
    '----------------------------------------------------------------------
    Private Sub ResetAnswers()

        Dim LabelHeight As Single                          '*Height of the label
        Dim I As Integer                         '* index variable
        Dim J As Integer                         '* index variable
        Dim temp1() As System.Windows.Forms.CheckBox
        Dim temp() As RichTextBox

        ' Every box goes back to Tomato first, even when no row is removed below.
        For I = 0 To m_CheckBoxes.Length - 1
            m_CheckBoxes(I).BackColor = Color.Tomato
        Next

        ' Five rows is the floor. At 0 or 5 rows only the colours are reset.
        If m_ControlCount = 0 Or m_ControlCount = 5 Then Exit Sub

        ' J is captured before m_ControlCount is decremented. The controls of the last row carry
        ' this value as their Tag.
        J = m_ControlCount

        ' Counting down keeps the indexes of controls not yet visited unchanged while items are
        ' removed.
        For I = (panAnswers.Controls.Count - 1) To 0 Step -1   '/// Remove loop
            If (IsNothing(panAnswers.Controls.Item(I))) = False Then
                If panAnswers.Controls.Item(I).Tag = J Then
                    If TypeOf (panAnswers.Controls.Item(I)) Is System.Windows.Forms.Label Then
                        LabelHeight = panAnswers.Controls.Item(I).Height
                    End If
                    panAnswers.Controls.Remove(panAnswers.Controls.Item(I))
                End If
            End If
        Next

        ReDim temp(UBound(m_Textfields) - 1) '/// Redim Preserve only works
        ReDim temp1(UBound(m_Textfields) - 1)   '/// with last array index

        ' Copies every row except the last, which drops the last text box and check box from both
        ' arrays.
        For I = 0 To UBound(m_Textfields) - 1
            temp(I) = m_Textfields(I)
            temp1(I) = m_CheckBoxes(I)
        Next

        m_Textfields = Nothing
        m_CheckBoxes = Nothing

        m_Textfields = temp
        m_CheckBoxes = temp1

        temp = Nothing
        temp1 = Nothing

        m_ControlCount -= 1
        ' A row takes the label height plus 16, and the panel one more. With a 20-pixel label the
        ' panel shrinks by 37 and the next row moves up 36. If no label carries the tag,
        ' LabelHeight stays 0 and only 17 and 16 are taken off.
        m_AnswerPanelHeight -= LabelHeight + 16 + 1
        panAnswers.AutoScrollMinSize = New Size(0, m_AnswerPanelHeight)

        m_LocationLabel.Y -= (LabelHeight + 16)
        m_LocationTextBox.Y -= (LabelHeight + 16)
        m_LocationCheckBox.Y -= (LabelHeight + 16)

    End Sub
    '----------------------------------------------------------------------
    '* Name:         rbNo_Click
    '*
    '* Purpose:      Event processor for radio button 'no'
    '*
    '* Comments:     if the program detects the 'No' button being clicked
    '*               then the status of the quiz is changed and that no
    '*               written answers are possible.
    '----------------------------------------------------------------------
    Private Sub rbNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbNo.Click

        Dim dummy As Integer                             '* Placeholder with t/f

        dummy = 0

        rbNo.Checked = True
        rbYes.Checked = False

        ' Checking box 0 before GetQuizStatus makes it the correct answer that the status reads.
        With m_CheckBoxes(0)
            .Checked = True
            .BackColor = Color.GreenYellow
        End With

        GetQuizStatus()                                  '/// necessary to do this more than once.

        ' Applied again because GetQuizStatus unchecks box 0 and turns it Tomato when the second
        ' answer is empty.
        With m_CheckBoxes(0)
            .Checked = True
            .BackColor = Color.GreenYellow
        End With

    End Sub
    '----------------------------------------------------------------------
    '* Name:         rbYes_Click
    '*
    '* Purpose:      Event processor for radio button 'yes'
    '*
    '* Comments:     if the program detects the 'Yes' button being clicked
    '*               then the status of the quiz is changed and that it is
    '*               not needed to provide the answers to the quiz but rather
    '*               to terms that are in textfields for short answers, etc.
    '----------------------------------------------------------------------
    Private Sub rbYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbYes.Click

        Dim dummy As Integer                             '* Placeholder with t/f

        dummy = 0

        ' CatchAll saves the quiz first. A result of 55 leaves the radio buttons and the status
        ' untouched.
        dummy = CatchAll()                                       '* Need to save status
        If dummy = 55 Then Exit Sub                     '///Exit if x button clicked
        rbYes.Checked = True                                     '* of quiz before a
        rbNo.Checked = False                                     '* new question or a
        '* change in question
        GetQuizStatus()                                          '* is made.
        ' GetQuizStatus hides PictureBox3 only on its full path, not when it jumps to the_end, so
        ' it is hidden here as well.
        PictureBox3.Visible = False

    End Sub
    '----------------------------------------------------------------------
    '* Name:         RemoveAnswerButton_Click
    '*
    '* Purpose:      Event processor for remove answer button
    '*
    '* Comments:     if the program detects that the remove answer button 
    '*               is clicked, then the call to process the removal of an 
    '*               answer is made.
    '----------------------------------------------------------------------
    Private Sub RemoveAnswerButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveAnswerButton.Click
        RemoveAnswer()
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sAppPath As String
        Dim sWorkingFolder As String
        Dim sSourceFolder As String
        Dim sTempFile As String

        sAppPath = Application.StartupPath
        sAppPath = sAppPath.Substring(0, sAppPath.Length - 3)
        sWorkingFolder = sAppPath & "\bin"
        sSourceFolder = sWorkingFolder & "\Projects\FTPBin"
        sTempFile = sWorkingFolder & "\Projects\FTPBin\temp.mht"

        MHTMLSupport.sCreateMHTMLFile(sSourceFolder, sTempFile)

    End Sub
    '----------------------------------------------------------------------
    '* Name:         mnuISave_Click
    '*
    '* Purpose:      Event for the save button on the form
    '*
    '* Comments:     Calls the processor for saving the quiz
    '----------------------------------------------------------------------
    Private Sub mnuISave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuISave.Click
        SaveQuizButton()
    End Sub
    Private Sub rbYes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbYes.CheckedChanged

    End Sub
    '----------------------------------------------------------------------
    '* Name:         mnuIPHPFile_Click
    '*
    '* Purpose:      Processes event for saving quizzes as php files
    '*
    '* Comments:     Calls the SaveQuiz routine to save quizzes as
    '*               php files
    '----------------------------------------------------------------------
    Private Sub mnuIPHPFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIPHPFile.Click
        ' SaveOption is 8 only for this save and is set back to 0 afterwards, so the plain Save
        ' button keeps its own setting.
        SaveOption = 8
        SaveQuizButton()
        SaveOption = 0
    End Sub
#End Region
#Region " M a i n R o u t i n e s "
    '----------------------------------------------------------------------
    '* Name:         RemoveAnswer
    '*
    '* Purpose:      Utility routine for removing an answer in code
    '*
    '* Comments:     This routine is called from an event procesor but is 
    '*               necessary to get the answer removed from the Quiz object.
    '*
    '*               Once the answer is removed the status is assessed and
    '*               then displayed via GetQuizStatus.
    '----------------------------------------------------------------------
    Private Sub RemoveAnswer()

        Dim LabelHeight As Single                          '*Height of the label      
        Dim I As Integer                                   '* index variable
        Dim J As Integer                                   '* index variable
        Dim CK As CheckBox                                '/// Checkbox variable for
        '/// late-bounding.
        Dim temp1() As System.Windows.Forms.CheckBox

        Dim temp() As RichTextBox                          '///Temporary array.

        ' Same floor as in ResetAnswers: nothing is removed at 0 or 5 rows.
        If m_ControlCount = 0 Or m_ControlCount = 5 Then Exit Sub

        J = m_ControlCount
        ' Emptying the last field and running GetQuizStatus stores the question without that
        ' answer before its controls are removed.
        m_Textfields(UBound(m_Textfields)).Text = ""            '///Erase current box
        GetQuizStatus()                                         '///CK mark on last textbox

        ' When the box of the removed answer is the checked one, the correct answer is reset to 1,
        ' and the first box is checked to match.
        If m_CheckBoxes(UBound(m_CheckBoxes)).Checked Then
            MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) = 1
            CK = m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1)
            CK.Checked = True
        End If

        If MultiAnswers(m_CurrentQuestion - 1) = True Then
            ' The "*C*" marker is removed from this answer's tip. MultiAnswers then stays True
            ' only if another tip of this question still carries it.
            AnsTips(m_ControlCount - 1, m_CurrentQuestion - 1) = Replace(AnsTips(m_ControlCount - 1, m_CurrentQuestion - 1), "*C*", "")

            MultiAnswers(m_CurrentQuestion - 1) = False

            For I = 0 To (m_ControlCount - 1)

                If InStr(AnsTips(I, m_CurrentQuestion - 1), "*C*") <> 0 Then
                    MultiAnswers(m_CurrentQuestion - 1) = True
                End If

            Next

        End If

        ' Counting down keeps the indexes of controls not yet visited unchanged while items are
        ' removed.
        For I = (panAnswers.Controls.Count - 1) To 0 Step -1   '/// Remove loop
            If (IsNothing(panAnswers.Controls.Item(I))) = False Then
                If panAnswers.Controls.Item(I).Tag = J Then
                    If TypeOf (panAnswers.Controls.Item(I)) Is System.Windows.Forms.Label Then
                        LabelHeight = panAnswers.Controls.Item(I).Height
                    End If
                    panAnswers.Controls.Remove(panAnswers.Controls.Item(I))
                End If
            End If
        Next

        ReDim temp(UBound(m_Textfields) - 1)              '/// Redim Preserve only works
        ReDim temp1(UBound(m_Textfields) - 1)             '/// with last array index

        For I = 0 To UBound(m_Textfields) - 1
            temp(I) = m_Textfields(I)
            temp1(I) = m_CheckBoxes(I)
        Next

        m_Textfields = Nothing
        m_CheckBoxes = Nothing

        m_Textfields = temp
        m_CheckBoxes = temp1

        temp = Nothing
        temp1 = Nothing

        m_ControlCount -= 1
        m_AnswerPanelHeight -= LabelHeight + 16 + 1
        panAnswers.AutoScrollMinSize = New Size(0, m_AnswerPanelHeight)

        m_LocationLabel.Y -= (LabelHeight + 16)
        m_LocationTextBox.Y -= (LabelHeight + 16)
        m_LocationCheckBox.Y -= (LabelHeight + 16)

        ' Runs again so that the display and the saved status follow the shorter row arrays.
        GetQuizStatus()

    End Sub
    '----------------------------------------------------------------------
    '* Name:         InterfaceChoice
    '*
    '* Purpose:      Event procesor for language choices
    '*
    '* Comments:     Gets the user's choice for language and focuses on
    '*               the choice selected.
    '----------------------------------------------------------------------
    Private Sub InterfaceChoice(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIInterfaceChoice.Click

        MCQuizObj.LanguageChoice()
        Me.Focus()
        ChangeInterface()

    End Sub
#End Region
End Class
