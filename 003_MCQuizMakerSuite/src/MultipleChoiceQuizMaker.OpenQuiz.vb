' Loads a quiz through MCQuizObj.Open and, only when that returns True, rebuilds the editor form
' from it. The first question's text, answers, correct choice, flags and image go into the
' controls, then the menu check marks, window title and m_ProgramType are set from the quiz-wide
' options. The results-submission mode is decoded from MCQuizObj.SubmitResultsEMailAddress by a
' chain of tests run in order; each may overwrite the menu state and My.Settings values left by
' earlier ones, and saves the settings. Per-question arrays are read at m_CurrentQuestion - 1.
' GetQuizStatus and ResetAnswersMulti run once everything is loaded, and QuizModified is cleared
' last.
Imports System.IO
Imports SearchableControls.SearchControls
Imports System.Drawing.Printing
Imports EBookCreator

Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm
    ''' <summary>
    ''' Every step below depends on MCQuizObj already holding the opened quiz, so the order is load
    ''' first, then fill the question controls, then the image, then menus and submission settings.
    ''' </summary>
    Public Overrides Sub OpenQuizButton()
        Dim x As Integer
        ' Used only to take the file name part of the stored image path when the image is looked
        ' up in the project's own images folder.
        Dim fso As Scripting.FileSystemObject
        fso = New Scripting.FileSystemObject
        ' Receives the translated menu caption from MdlLangInterface.InterfaceChange for the
        ' window title when QuizType is 1, 2 or 3.
        Dim str As String = ""
        ' If Open returns anything but True, the Else branch exits at once and the form, menus and
        ' settings are left exactly as they were.
        If MCQuizObj.Open = True Then

            ' Editor state from any previously open quiz is reset here before the new quiz is
            ' shown, so no picture, size limit or answer text carries over.
            MakeQuizWithSelectedQuestions.Visible = False
            Me.GoToQuestionButton.Visible = False

            m_CheckBoxes(0).Checked = True
            m_CheckBoxes(0).BackColor = Color.GreenYellow
            CurrentPicture = Nothing
            ' Zeroing ImageMaxWidth here makes the later "ImageMaxWidth = 0" test true on this
            ' path, so the image's natural size is always read afresh for the new quiz.
            ImageMaxWidth = 0
            ImageMaxHeight = 0
            ' The original-size option stays unchecked and hidden unless the question's image
            ' border value is 10 or 11 further down.
            OriginalImageSize.Checked = False
            OriginalImageSize.Visible = False
            ' The editor always opens on question 1, and all stored arrays are read at
            ' m_CurrentQuestion - 1, so question 1 sits at index 0.
            m_CurrentQuestion = 1
            ' Clears the Text of the controls at indexes 4, 7, 10 and 13 inside panAnswers; the
            ' code reads them only by position, so changing the panel's control order changes what
            ' gets cleared.
            panAnswers.Controls(4).Text = ""
            panAnswers.Controls(7).Text = ""
            panAnswers.Controls(10).Text = ""
            panAnswers.Controls(13).Text = ""
            PictureBox1.Visible = False

            txtQuizTitle.Text = MCQuizObj.QuizTitle
            txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1).Trim
            ' PictureBox1 is shown if any one of three things is present for the question: an
            ' explanation here, the critical flag below, or a hint near the end of this branch.
            If QuestionExplanation(m_CurrentQuestion - 1) <> "" Then PictureBox1.Visible = True
            LblQuestionNumber.Text = m_CurrentQuestion
            ' ResetAnswers runs once for each control beyond five; with m_ControlCount 8 it runs
            ' three times, and with five or fewer the loop body never runs.
            Dim intTemp As Integer = m_ControlCount - 5
            For x = 1 To intTemp
                Call ResetAnswers()
            Next
            ' Every answer field is emptied before refilling, so when the new question has fewer
            ' answers than there are fields, the extra fields show blank instead of text from the
            ' previous quiz.
            For x = 0 To m_Textfields.Length - 1
                m_Textfields(x).Text = ""
            Next
            Me.PictureBox3.Visible = False
            ' Existing fields are reused while x is below m_ControlCount; otherwise AddAnswer is
            ' called first. For example, 6 stored answers with m_ControlCount 4 fill indexes 0 to
            ' 3 directly and call AddAnswer before indexes 4 and 5, so m_Textfields(x) must exist
            ' right after AddAnswer returns.
            For x = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1
                If m_ControlCount > x Then
                    With m_Textfields(x)
                        .Text = MCQuizObj.Answers(m_CurrentQuestion - 1, x).Trim
                    End With
                Else
                    AddAnswer()
                    With m_Textfields(x)
                        .Text = MCQuizObj.Answers(m_CurrentQuestion - 1, x).Trim
                    End With
                End If
                ' AnsTips is indexed answer first, then question, which is the reverse of
                ' Answers(question, answer). PictureBox3 is shown if any answer has a tip, or
                ' further down if the question allows multiple answers.
                If AnsTips(x, m_CurrentQuestion - 1) <> "" Then PictureBox3.Visible = True
            Next
            If MultiAnswers(m_CurrentQuestion - 1) = True Then PictureBox3.Visible = True
            ' CorrectAnswer is stored 1-based, so a stored 3 checks m_CheckBoxes(2); a stored 0
            ' would give index -1, so the value must be at least 1.
            With m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1)
                .Checked = True
            End With

            ' The critical flag is stored as the number 1, not as a Boolean; any other value
            ' leaves CheckBox1 unchecked.
            If MCQuizObj.Critical(m_CurrentQuestion - 1) = 1 Then
                CheckBox1.Checked = True
                PictureBox1.Visible = True
            Else
                CheckBox1.Checked = False
            End If
            ' Both radio buttons are set explicitly, and the chosen one is highlighted in
            ' GreenYellow while the other is made transparent.
            If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) = True Then
                rbNo.Checked = False
                Me.rbNo.BackColor = Color.Transparent

                Me.rbYes.Checked = True
                Me.rbYes.BackColor = Color.GreenYellow
            Else
                Me.rbYes.Checked = False
                Me.rbYes.BackColor = Color.Transparent
                Me.rbNo.BackColor = Color.GreenYellow

                rbNo.Checked = True
            End If
            LblQuestionNumber.Text = m_CurrentQuestion
            If MCQuizObj.Hints(m_CurrentQuestion - 1) <> "" Then PictureBox1.Visible = True
        Else
            Exit Sub
        End If
        ' Runs only after a successful open, because the Else branch above exits. Only the file
        ' name of the stored path is used: a stored path ending in "pics\cat.png" is looked up as
        ' UserProjectsFolder & "\Resources\Images\cat.png".
        CurrentPicture = MCQuizObj.Image(m_CurrentQuestion - 1).Path
        ' An empty path or the word "none" in any letter case means the question has no image, and
        ' the preview is left untouched.
        If CurrentPicture <> Nothing And LCase(CurrentPicture) <> "none" Then
            CurrentPicture = UserProjectsFolder & "\Resources\Images\" & fso.GetFileName(CurrentPicture)
            pbPreview.Image = GetImageFromFile(CurrentPicture)
            ' The preview takes the width and height saved with the question, while ImageMaxWidth
            ' and ImageMaxHeight below hold the file's natural size for the caption.
            pbPreview.Width = MCQuizObj.Image(m_CurrentQuestion - 1).Width
            pbPreview.Height = MCQuizObj.Image(m_CurrentQuestion - 1).Height
            If ImageMaxWidth = 0 Then
                ' A second copy of the image is loaded only to read its dimensions and is disposed
                ' straight away; the copy shown in pbPreview is a separate load.
                Dim Temp As Image = GetImageFromFile(CurrentPicture)
                ImageMaxHeight = Temp.Height
                ImageMaxWidth = Temp.Width
                Temp.Dispose()
                Temp = Nothing
            End If
            If MCQuizObj.ImageBorder = True Then pbPreview.BorderStyle = BorderStyle.FixedSingle
            ' Conversion.Str puts a leading space before positive numbers, so Trim removes it; a
            ' 640 by 480 image gives the caption ending "(640 x480)".
            OriginalImageSize.Text = "Retain original image size in quiz? (" & Trim(Conversion.Str(ImageMaxWidth)) & " x" & Trim(Conversion.Str(ImageMaxHeight)) & ")"
            If LangChoiceInterface = "de" Then
                OriginalImageSize.Text = "Originalbildgrösse in dem Quiz ...? (" & Trim(Conversion.Str(ImageMaxWidth)) & " x" & Trim(Conversion.Str(ImageMaxHeight)) & ")"
            End If
            ' The same caption is set again here, and the option is checked and shown only for
            ' stored border values 10 and 11.
            If MCQuizObj.Image(m_CurrentQuestion - 1).Border = 11 Or MCQuizObj.Image(m_CurrentQuestion - 1).Border = 10 Then
                OriginalImageSize.Checked = True
                OriginalImageSize.Visible = True
                OriginalImageSize.Text = "Retain original image size in quiz? (" & Trim(Conversion.Str(ImageMaxWidth)) & " x" & Trim(Conversion.Str(ImageMaxHeight)) & ")"
                If LangChoiceInterface = "de" Then
                    OriginalImageSize.Text = "Originalbildgrösse in dem Quiz ...? (" & Trim(Conversion.Str(ImageMaxWidth)) & " x" & Trim(Conversion.Str(ImageMaxHeight)) & ")"
                End If
            End If
        End If
        ' Each pair of menu items mirrors one Boolean quiz option, with exactly one item of the
        ' pair checked.
        If MCQuizObj.FloatingMenu = True Then
            Me.mnuIInsertFloatingMenu.Checked = True
            Me.mnuIRemoveFloatingMenu.Checked = False
        Else
            Me.mnuIInsertFloatingMenu.Checked = False
            Me.mnuIRemoveFloatingMenu.Checked = True
        End If
        If MCQuizObj.TaskManager = True Then
            Me.mnuIIncludeTaskManager.Checked = True
            Me.mnuIRemoveTaskManager.Checked = False
        Else
            Me.mnuIIncludeTaskManager.Checked = False
            Me.mnuIRemoveTaskManager.Checked = True
        End If
        If MCQuizObj.FloatingMenu = True Then
            Me.mnuIInsertFloatingMenu.Checked = True
            Me.mnuIRemoveFloatingMenu.Checked = False

        Else
            Me.mnuIInsertFloatingMenu.Checked = False
            Me.mnuIRemoveFloatingMenu.Checked = True
        End If
        If MCQuizObj.TaskManager = True Then

            Me.mnuIIncludeTaskManager.Checked = True
            Me.mnuIRemoveTaskManager.Checked = False
        Else

            Me.mnuIIncludeTaskManager.Checked = False
            Me.mnuIRemoveTaskManager.Checked = True
        End If
        If MCQuizObj.ShowCorrectAnswer = True Then

            Me.mnuIShowCorrectAnswerYes.Checked = True
            Me.mnuIShowCorrectAnswerNo.Checked = False
        Else

            Me.mnuIShowCorrectAnswerYes.Checked = False
            Me.mnuIShowCorrectAnswerNo.Checked = True
        End If
        ' Only the three listed BrowserWindowSize values change these items; any other value
        ' leaves whatever check marks were already there.
        If MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.Normal Then
            mnuIBrowserWindowFullscreen.Checked = False
            mnuIBrowserWindowMaxNoToolbar.Checked = False
            mnuIBrowserWindowNormal.Checked = True
        End If
        If MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.MaximisedNoToolbar Then
            mnuIBrowserWindowFullscreen.Checked = False
            mnuIBrowserWindowMaxNoToolbar.Checked = True
            mnuIBrowserWindowNormal.Checked = False
        End If
        If MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.Fullscreen Then
            mnuIBrowserWindowFullscreen.Checked = True
            mnuIBrowserWindowMaxNoToolbar.Checked = False
            mnuIBrowserWindowNormal.Checked = False
        End If

        ' The flag is inverted in the menu: QuizFeedback True checks the "No" item of the
        ' hide-immediate-feedback pair.
        If MCQuizObj.QuizFeedback = True Then


            Me.mnuIHideImmediateFeedbackYes.Checked = False
            Me.mnuIHideImmediateFeedbackNo.Checked = True

        Else


            Me.mnuIHideImmediateFeedbackYes.Checked = True
            Me.mnuIHideImmediateFeedbackNo.Checked = False

        End If


        If MCQuizObj.SubmitResults = True Then

            Me.mnuIIncludeSubmitOption.Checked = True
            Me.mnuIRemoveSubmitOption.Checked = False
        Else

            Me.mnuIIncludeSubmitOption.Checked = False
            Me.mnuIRemoveSubmitOption.Checked = True
        End If
        ' QuizType values 1 to 4 each set the menu check, the window title and m_ProgramType. Type
        ' 1 checks mnuISinglePage but sets ProgramQuiz, and type 2 checks mnuISingleQuestion but
        ' sets ProgramSinglePage. Any other value leaves all three unchanged.
        If MCQuizObj.QuizType = 1 Then
            Me.mnuISinglePage.Checked = True
            Me.mnuISingleQuestion.Checked = False
            Me.mnuIRevision.Checked = False
            Me.mnuIPlaytime.Checked = False
            str = MdlLangInterface.InterfaceChange("mnuISinglePage.Text", str)
            Me.Text = "Multiple Choice Quiz Maker: " & str
            m_ProgramType = PROGRAM_TYPE.ProgramQuiz
        End If
        If MCQuizObj.QuizType = 2 Then
            Me.mnuISinglePage.Checked = False
            Me.mnuISingleQuestion.Checked = True
            Me.mnuIRevision.Checked = False
            Me.mnuIPlaytime.Checked = False
            str = MdlLangInterface.InterfaceChange("mnuISingleQuestion.Text", str)
            Me.Text = "Multiple Choice Quiz Maker: " & str
            m_ProgramType = PROGRAM_TYPE.ProgramSinglePage
        End If
        If MCQuizObj.QuizType = 3 Then
            Me.mnuISinglePage.Checked = False
            Me.mnuISingleQuestion.Checked = False
            Me.mnuIRevision.Checked = True
            Me.mnuIPlaytime.Checked = False
            str = MdlLangInterface.InterfaceChange("mnuIRevision.Text", str)
            Me.Text = "Multiple Choice Quiz Maker: " & str
            m_ProgramType = PROGRAM_TYPE.ProgramRevision
        End If
        If MCQuizObj.QuizType = 4 Then
            Me.mnuISinglePage.Checked = False
            Me.mnuISingleQuestion.Checked = False
            Me.mnuIRevision.Checked = False
            Me.mnuIPlaytime.Checked = True
            ' Type 4 uses a fixed English title instead of a caption from InterfaceChange.
            Me.Text = "Multiple Choice Quiz Maker: Playtime"
            m_ProgramType = PROGRAM_TYPE.ProgramPlaytime
        End If

        ' Alignment codes are 0 for left, 1 for middle and 2 for right.
        If MCQuizObj.ImageAlignment = 0 Then
            Me.mnuIAlignImageLeft.Checked = True
            Me.mnuIAlignImageRight.Checked = False
            Me.mnuIAlignImageMiddle.Checked = False
        End If
        If MCQuizObj.ImageAlignment = 1 Then
            Me.mnuIAlignImageLeft.Checked = False
            Me.mnuIAlignImageRight.Checked = False
            Me.mnuIAlignImageMiddle.Checked = True
        End If
        If MCQuizObj.ImageAlignment = 2 Then
            Me.mnuIAlignImageLeft.Checked = False
            Me.mnuIAlignImageRight.Checked = True
            Me.mnuIAlignImageMiddle.Checked = False
        End If
        If MCQuizObj.ImageBorder = True Then
            Me.mnuIRemoveImageBorder.Checked = False
        Else
            Me.mnuIRemoveImageBorder.Checked = True
        End If

        ' UnicodeEnabled comes from form or program state, not from the quiz object, so this
        ' reflects the current session setting.
        If UnicodeEnabled = True Then

            MenuIUnicodeEnabled.Checked = True
            MenuIUnicodeDisabled.Checked = False
        Else

            MenuIUnicodeEnabled.Checked = False
            MenuIUnicodeDisabled.Checked = True
        End If



        ' When submission is on, the delivery item is chosen from the saved
        ' My.Settings.SubmitResultsOptions, not from the quiz. Option 0 clears all three items,
        ' and option 3 also sets DataBaseSaveOption.
        If MCQuizObj.SubmitResults = True Then
            If My.Settings.SubmitResultsOptions = 0 Then

                Me.mnuISetEMailAddress.Checked = False
                MenuISubmitCGI.Checked = False
                MenuIResultstoDatabase.Checked = False
            End If
            If My.Settings.SubmitResultsOptions = 1 Then
                Me.mnuISetEMailAddress.Checked = True
                MenuISubmitCGI.Checked = False
                MenuIResultstoDatabase.Checked = False
                Me.mnuIIncludeSubmitOption.Checked = True
                Me.mnuIRemoveSubmitOption.Checked = False
            End If
            If My.Settings.SubmitResultsOptions = 2 Then
                Me.mnuISetEMailAddress.Checked = False
                MenuISubmitCGI.Checked = True
                MenuIResultstoDatabase.Checked = False
                Me.mnuIIncludeSubmitOption.Checked = True
                Me.mnuIRemoveSubmitOption.Checked = False
            End If
            If My.Settings.SubmitResultsOptions = 3 Then
                Me.mnuISetEMailAddress.Checked = False
                MenuISubmitCGI.Checked = False
                MenuIResultstoDatabase.Checked = True
                Me.mnuIIncludeSubmitOption.Checked = True
                Me.mnuIRemoveSubmitOption.Checked = False
                DataBaseSaveOption = True
            End If
        Else

            Me.mnuISetEMailAddress.Checked = False
            MenuISubmitCGI.Checked = False
            MenuIResultstoDatabase.Checked = False
            Me.mnuIIncludeSubmitOption.Checked = False
            Me.mnuIRemoveSubmitOption.Checked = True
        End If

        ' From here on, SubmitResultsEMailAddress is classified by its content, and each later
        ' block can override the earlier ones. A value containing "@" selects e-mail delivery when
        ' SubmitResults is True, copies the value into the saved address and clears the three
        ' server flags.
        If InStr(MCQuizObj.SubmitResultsEMailAddress, "@") <> 0 And MCQuizObj.SubmitResults = True Then
            MCQuizObj.SubmitResults = True
            Me.mnuIIncludeSubmitOption.Checked = True
            Me.mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = True
            My.Settings.SubmitResultsEMailAddress = MCQuizObj.SubmitResultsEMailAddress
            My.Settings.LocalHostSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.QRMSet = False
            My.Settings.Save()
        ElseIf InStr(MCQuizObj.SubmitResultsEMailAddress, "@") <> 0 And MCQuizObj.SubmitResults = False Then

            MCQuizObj.SubmitResults = False
            Me.mnuIIncludeSubmitOption.Checked = False
            Me.mnuIRemoveSubmitOption.Checked = True

            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.LocalHostSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.QRMSet = False
            My.Settings.Save()
        End If

        ' A value containing ".cgi" or ".pl" and no "@" selects the CGI mailer, saves the value as
        ' CGILocationAddress and sets only CGIMailerSet.
        If (InStr(MCQuizObj.SubmitResultsEMailAddress, ".cgi") <> 0 Or InStr(MCQuizObj.SubmitResultsEMailAddress, ".pl") <> 0) And InStr(MCQuizObj.SubmitResultsEMailAddress, "@") = 0 And MCQuizObj.SubmitResults = True Then

            MCQuizObj.SubmitResults = True
            Me.mnuIIncludeSubmitOption.Checked = True
            Me.mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = True
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.CGILocationAddress = MCQuizObj.SubmitResultsEMailAddress
            My.Settings.LocalHostSet = False
            My.Settings.CGIMailerSet = True
            My.Settings.QRMSet = False
            My.Settings.Save()
        ElseIf (InStr(MCQuizObj.SubmitResultsEMailAddress, ".cgi") <> 0 Or InStr(MCQuizObj.SubmitResultsEMailAddress, ".pl") <> 0) And MCQuizObj.SubmitResults = False Then
            MCQuizObj.SubmitResults = False
            Me.mnuIIncludeSubmitOption.Checked = False
            Me.mnuIRemoveSubmitOption.Checked = True

            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.LocalHostSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.QRMSet = False
            My.Settings.Save()
        End If

        If Len(MCQuizObj.SubmitResultsEMailAddress) > 2 And _
        InStr(MCQuizObj.SubmitResultsEMailAddress, "@") = 0 And _
        InStr(MCQuizObj.SubmitResultsEMailAddress, "http://") = 0 And _
        InStr(MCQuizObj.SubmitResultsEMailAddress, "https://") = 0 And _
        MCQuizObj.SubmitResults = True Then
            Me.mnuIIncludeSubmitOption.Checked = True
            Me.mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = True
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.SubmitResultsUserName = MCQuizObj.SubmitResultsEMailAddress
            My.Settings.LocalHostSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.QRMSet = True
            My.Settings.Save()
        ElseIf Len(MCQuizObj.SubmitResultsEMailAddress) > 2 And _
        InStr(MCQuizObj.SubmitResultsEMailAddress, "@") = 0 And _
        InStr(MCQuizObj.SubmitResultsEMailAddress, "http://") = 0 And _
        MCQuizObj.SubmitResults = False Then
            MCQuizObj.SubmitResults = False
            Me.mnuIIncludeSubmitOption.Checked = False
            Me.mnuIRemoveSubmitOption.Checked = True

            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.LocalHostSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.QRMSet = False
            My.Settings.Save()
        End If

        If Len(MCQuizObj.SubmitResultsEMailAddress) > 2 And _
        InStr(LCase(MCQuizObj.SubmitResultsEMailAddress), "/qrm") <> 0 And _
        MCQuizObj.SubmitResults = True Then
            Me.mnuIIncludeSubmitOption.Checked = True
            Me.mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = True
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.LocalHostLocation = MCQuizObj.SubmitResultsEMailAddress
            My.Settings.LocalHostSet = True
            My.Settings.CGIMailerSet = False
            My.Settings.QRMSet = False
            My.Settings.Save()
        ElseIf Len(MCQuizObj.SubmitResultsEMailAddress) > 2 And _
        InStr(LCase(MCQuizObj.SubmitResultsEMailAddress), "/qrm") <> 0 And _
        MCQuizObj.SubmitResults = False Then
            MCQuizObj.SubmitResults = False
            Me.mnuIIncludeSubmitOption.Checked = False
            Me.mnuIRemoveSubmitOption.Checked = True

            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.LocalHostSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.QRMSet = False
            My.Settings.Save()
        End If

        ' Single digits 0 to 4 are stored mode codes; being one character long with no "@", they
        ' pass none of the content tests above. Each code is replaced by the saved address, or by
        ' a placeholder if none is saved. Code 0 turns submission off.
        If MCQuizObj.SubmitResultsEMailAddress = "0" Then
            MCQuizObj.SubmitResultsEMailAddress = My.Settings.SubmitResultsEMailAddress
            If MCQuizObj.SubmitResultsEMailAddress = "" Then MCQuizObj.SubmitResultsEMailAddress = "myaddress@myserver.com"
            MCQuizObj.SubmitResults = False
            Me.mnuIIncludeSubmitOption.Checked = False
            Me.mnuIRemoveSubmitOption.Checked = True
            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.LocalHostSet = False
            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.LocalHostSet = False
            My.Settings.Save()
        End If
        ' Code 1 selects e-mail delivery, using the saved address or the placeholder.
        If MCQuizObj.SubmitResultsEMailAddress = "1" Then
            MCQuizObj.SubmitResultsEMailAddress = My.Settings.SubmitResultsEMailAddress

            If MCQuizObj.SubmitResultsEMailAddress = "" Then MCQuizObj.SubmitResultsEMailAddress = "myaddress@myserver.com"
            MCQuizObj.SubmitResults = True
            Me.mnuIIncludeSubmitOption.Checked = True
            Me.mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = True
            My.Settings.LocalHostSet = False
            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.Save()
        End If
        ' Code 2 selects the CGI mailer and also fills CGILocation from the saved CGI address, or
        ' from a placeholder URL if none is saved.
        If MCQuizObj.SubmitResultsEMailAddress = "2" Then
            MCQuizObj.SubmitResultsEMailAddress = My.Settings.SubmitResultsEMailAddress

            If MCQuizObj.SubmitResultsEMailAddress = "" Then MCQuizObj.SubmitResultsEMailAddress = "myaddress@myserver.com"
            MCQuizObj.CGILocation = My.Settings.CGILocationAddress

            If MCQuizObj.CGILocation = "" Then MCQuizObj.CGILocation = "http://www.myserver.com/cgi-bin/MySendMail.pl"
            MCQuizObj.SubmitResults = True
            Me.mnuIIncludeSubmitOption.Checked = True
            Me.mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = True
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.LocalHostSet = False
            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = True
            My.Settings.Save()
        End If

        ' Code 3 selects database delivery; DataBaseUserName falls back to a placeholder name when
        ' none is saved, and the address and CGI location get the same defaults as for code 2.
        If MCQuizObj.SubmitResultsEMailAddress = "3" Then
            DataBaseUserName = My.Settings.SubmitResultsUserName
            If DataBaseUserName = "" Then DataBaseUserName = "myusername"

            MCQuizObj.SubmitResultsEMailAddress = My.Settings.SubmitResultsEMailAddress
            If MCQuizObj.SubmitResultsEMailAddress = "" Then MCQuizObj.SubmitResultsEMailAddress = "myaddress@myserver.com"
            MCQuizObj.CGILocation = My.Settings.CGILocationAddress
            If MCQuizObj.CGILocation = "" Then MCQuizObj.CGILocation = "http://www.myserver.com/cgi-bin/MySendMail.pl"
            MCQuizObj.SubmitResults = True
            Me.mnuIIncludeSubmitOption.Checked = True
            Me.mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = True
            MenuItem5.Checked = False
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.LocalHostSet = False
            My.Settings.QRMSet = True
            My.Settings.CGIMailerSet = False
            My.Settings.Save()

        End If
        ' Code 4 selects local-host delivery and loads LocalHostLocation and LocalHostUserName,
        ' each with its own placeholder when the saved setting is empty.
        If MCQuizObj.SubmitResultsEMailAddress = "4" Then
            DataBaseUserName = My.Settings.SubmitResultsUserName
            If DataBaseUserName = "" Then DataBaseUserName = "myusername"
            LocalHostLocation = My.Settings.LocalHostLocation
            If LocalHostLocation = "" Then LocalHostLocation = "http://localhost/QRM/getresults.php"
            LocalHostUserName = My.Settings.LocalHostUserName
            If LocalHostUserName = "" Then LocalHostUserName = "myusername"
            MCQuizObj.SubmitResultsEMailAddress = My.Settings.SubmitResultsEMailAddress
            If MCQuizObj.SubmitResultsEMailAddress = "" Then MCQuizObj.SubmitResultsEMailAddress = "myaddress@myserver.com"
            MCQuizObj.CGILocation = My.Settings.CGILocationAddress
            If MCQuizObj.CGILocation = "" Then MCQuizObj.CGILocation = "http://www.myserver.com/cgi-bin/MySendMail.pl"
            MCQuizObj.SubmitResults = True
            Me.mnuIIncludeSubmitOption.Checked = True
            Me.mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = True
            MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = False
            My.Settings.LocalHostSet = True
            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.Save()
        End If

        ' QuizModified is cleared after all the property writes above, so the opened quiz starts
        ' out flagged as unmodified even though SubmitResults and the address may have been
        ' rewritten during loading.
        GetQuizStatus()
        ResetAnswersMulti()
        MCQuizObj.QuizModified = False
    End Sub

End Class
