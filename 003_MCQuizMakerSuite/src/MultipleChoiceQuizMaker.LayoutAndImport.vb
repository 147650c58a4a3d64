' Sizes and places this form on the primary screen at startup, edits answer properties, resizes
' and converts images, sets the answer-marker options and drives quiz import. FinalResize compares
' the DPI and screen width stored in the registry with the current ones; when either has changed
' it calls ResetSettings, which writes default sizes and locations to My.Settings before
' FinalResize reads them back. AnswerProperties_Click checks the current question's answers, shows
' FrmAnsProperties, then rebuilds the answer text boxes, checkboxes and radio buttons from
' MCQuizObj and AnsTips. QuizImportButton shows ImportIntro, can save first, and then moves to a
' question in the resulting quiz.
Imports System.Drawing.Drawing2D
Imports System.Resources.ResourceManager

Partial Public Class MultipleChoiceQuizMaker

    Inherits BaseForm

    ''' <summary>
    ''' Works in stages: detect DPI or resolution changes, apply the saved size and location,
    ''' enforce per-resolution minimum sizes, clamp to the screen, adjust for DPI and small screens,
    ''' lay out panAnswers, show the form, then run a last widen-and-clamp pass. Each stage can
    ''' override the one before it, so their order decides the final size.
    ''' </summary>
    Private Sub FinalResize()
        Dim ScreenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim ScreenHeight As Integer = Screen.PrimaryScreen.Bounds.Height
        Dim NewH As Integer

        Dim graphics As System.Drawing.Graphics = CreateGraphics()
        Dim SettingsLost As Boolean = False
        ' DpiSetting must be set here, before any call to ResetSettings, because ResetSettings
        ' reads it to choose the default width.
        DpiSetting = graphics.DpiX

        ' GetSetting reads the same "VB and VBA Program Settings" key that Registry.SetValue
        ' writes below. "xxx" is the default that means nothing is stored yet, so on a first run
        ' the value is only recorded and SettingsLost stays False.
        Dim sx As String = GetSetting("MC Quiz Maker Express", "Version", "DPI", "xxx")
        If sx = "xxx" Then
            Try
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz Maker Express\Version", "DPI", graphics.DpiX)
            Catch
            End Try
        ElseIf sx <> "xxx" AndAlso sx = graphics.DpiX Then
            ' NOP i.e. do nothing
        ElseIf sx <> "xxx" AndAlso sx <> graphics.DpiX Then
            ' The DPI differs from the one stored on the last run. The new value is saved, and the
            ' window settings are marked as lost so that sizes saved under the old DPI are
            ' discarded. Registry write errors are ignored.
            Try
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz Maker Express\Version", "DPI", graphics.DpiX)
            Catch
            End Try
            SettingsLost = True
        End If
        sx = ""
        sx = GetSetting("MC Quiz Maker Express", "Version", "Resolution", "xxx")
        If sx = "xxx" Then
            Try
                ' Str puts a leading space before a positive number, so Trim is needed to store
                ' "1280" rather than " 1280". The same form is compared on the next run.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz Maker Express\Version", "Resolution", Trim(Str(ScreenWidth)))
            Catch
            End Try
        ElseIf sx <> "xxx" AndAlso sx = Trim(Str(ScreenWidth)) Then
            ' NOP i.e. do nothing
        ElseIf sx <> "xxx" AndAlso sx <> Trim(Str(ScreenWidth)) Then
            Try
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz Maker Express\Version", "Resolution", Trim(Str(ScreenWidth)))
            Catch
            End Try
            ' Same as for DPI: a resolution change marks the saved window settings as lost.
            SettingsLost = True
        End If
        Dim Temp As Boolean = False
        Dim NewWidth As Integer
        ' ResetSettings overwrites MultipleChoiceQuizMakerSize and
        ' MultipleChoiceQuizMakerLocation, so the next line reads the defaults (850x550, or
        ' 870x550 when DPI is not 96). The location is set to (10,10) first so that (10,10) is
        ' what gets saved.
        If SettingsLost = True Then
            Location = New Point(10, 10)
            ResetSettings()
        End If
        Size = My.Settings.MultipleChoiceQuizMakerSize
        ' Only the saved top-left corner is tested, with both coordinates required to lie between
        ' 0 and the screen bounds. For example, X = -5, or X = 2000 on a 1920-wide screen, falls
        ' back to (10,10).
        Dim SavedLocationOnScreen As Boolean = Not (My.Settings.MultipleChoiceQuizMakerLocation.X > Screen.PrimaryScreen.Bounds.Width Or My.Settings.MultipleChoiceQuizMakerLocation.Y > Screen.PrimaryScreen.Bounds.Height Or My.Settings.MultipleChoiceQuizMakerLocation.X < 0 Or My.Settings.MultipleChoiceQuizMakerLocation.Y < 0)
        If Not SavedLocationOnScreen Then
            Location = New Point(10, 10)
        Else
            Location = My.Settings.MultipleChoiceQuizMakerLocation
        End If

        Temp = False

        ' MODIFIED CODE [25/01/2009]
        ' IDEA:
        ' 1. Firstly set Width of form to ScreenWidth
        ' 2. Then below set the Height
        ' This way the form position should centre on screen

        If ScreenWidth = 800 And Width < 760 Then
            ' Temp records that a per-resolution minimum width was applied. When none applied, the
            ' saved size, and the saved location when on screen, are applied again further down.
            Temp = True
            Width = 760
        End If

        ' Each check matches one exact screen width. A width not listed, such as 1366, gets no
        ' minimum and leaves Temp False. Widths 1400 and 1440 share 864x594, and anything wider
        ' than 1920 uses the 1920 values.
        If ScreenWidth = 1024 And Width < 768 Then
            Temp = True
            Width = 768
        End If

        If ScreenWidth = 1152 And Width < 749 Then
            Temp = True
            Width = 749
        End If

        ' From 1280 upward, the height is forced along with the width.
        If ScreenWidth = 1280 And Width < 900 Then ' 900 seems to solve this!
            Temp = True
            Width = 900
            Height = 580
        End If

        If ScreenWidth = 1440 And Width < 864 Then
            Temp = True
            Width = 864
            Height = 594
        End If

        If ScreenWidth = 1400 And Width < 864 Then
            Temp = True
            Width = 864
            Height = 594
        End If

        If ScreenWidth = 1600 And Width < 890 Then
            Temp = True
            Width = 890
            Height = 640
        End If

        If ScreenWidth = 1680 And Width < 900 Then ' 900 seems to solve this!
            Temp = True
            Width = 900
            Height = 640
        End If

        If ScreenWidth = 1920 And Width < 990 Then
            Temp = True
            Width = 990
            Height = 700

        End If

        If ScreenWidth > 1920 And Width < 990 Then
            Temp = True
            Width = 990
            Height = 700

        End If

        ' END OF MODIFIED CODE
        If height > ScreenHeight Then
            ' Any size larger than the screen is trimmed to the screen size minus 10 pixels.
            height = ScreenHeight - 10
        End If

        If width > ScreenWidth Then
            width = ScreenWidth - 10
        End If

        If Temp = False Then
            Size = My.Settings.MultipleChoiceQuizMakerSize
            If SavedLocationOnScreen Then
                Location = My.Settings.MultipleChoiceQuizMakerLocation
            End If
            If height > ScreenHeight Then
                height = ScreenHeight - 10
            End If

            If width > ScreenWidth Then
                width = ScreenWidth - 10
            End If
        End If

        ' On a DPI other than 96, the minimum height is 665. This can exceed a small screen, but
        ' the final clamp further down trims it.
        If graphics.DpiX <> 96 And Height < 665 Then
            Height = 665
        End If

        ' And binds tighter than Or, so this reads (DPI 96 And Height < 580) Or ScreenWidth = 800,
        ' and every 800-wide screen enters. Screens taller than 600 get Height 600. Shorter
        ' screens get the screen height minus 6, show PanelHide, move the image controls up by 53
        ' (56 for OriginalImageSize) and shrink pbMain by 53.
        If graphics.DpiX = 96 And Height < 580 Or ScreenWidth = 800 Then
            If ScreenHeight > 600 Then
                Height = 600
            ElseIf ScreenHeight < 601 Then
                Height = ScreenHeight - 6
                PanelHide.Visible = True
                PanelHide.Top = PanelHide.Top - 53
                pbMain.Width = pbMain.Width - 53
                pbMain.Height = pbMain.Height - 53
                BtnMax.Top = BtnMax.Top - 53
                btnReduceWidth.Top = btnReduceWidth.Top - 53
                lblImageWidth.Top = lblImageWidth.Top - 53
                btnIncreaseWidth.Top = btnIncreaseWidth.Top - 53
                btnReduceHeight.Top = btnReduceHeight.Top - 53
                lblImageHeight.Top = lblImageHeight.Top - 53
                btnIncreaseHeight.Top = btnIncreaseHeight.Top - 53
                BtnMin.Top = BtnMin.Top - 53
                OriginalImageSize.Top = OriginalImageSize.Top - 56
                BtnImageRemove.Top = BtnImageRemove.Top - 53

            End If
        End If

        ' panAnswers lines up with the top of pbMain and the left of GoToQuestionButton, and
        ' CHARS_PER_LINE serves as its right margin. Its height is the gap between the two buttons
        ' less 1.5 button heights. For example, tops of 100 and 400 with a height of 24 give 400 -
        ' 100 - 36 = 264.
        panAnswers.Top = pbMain.Top
        panAnswers.Left = GoToQuestionButton.Left
        panAnswers.Width = Me.Width - (panAnswers.Left + CHARS_PER_LINE)
        Dim Height1 As Integer = RemoveAnswerButton.Top - GoToQuestionButton.Top - (RemoveAnswerButton.Height * 1.5)
        panAnswers.Height = Height1

        ' On an 800-wide screen the form is maximized.
        If ScreenWidth = 800 Then
            WindowState = FormWindowState.Maximized
        End If
        Visible = True
        Try
            ' The CloseMe value is written as "true" only after the form has been made visible.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz Maker Express\Version", "CloseMe", "true")
        Catch
        End Try
        ' Final pass. The width is raised to at least 850, and on screens 800 wide or narrower a
        ' width over 801 hides the save toolbar button and becomes 760 centred, for example (800 -
        ' 760) \ 2 = 20. Any exception leaves the size as it stands.
        Try
            NewH = Screen.PrimaryScreen.Bounds.Height
            ScreenWidth = Screen.PrimaryScreen.Bounds.Width
            Dim NewST As Integer = 10
            If width < 850 Then ' widen it!
                Width = 850
            End If
            If ScreenWidth < 801 And Width > 801 Then ' we have to hide some elements!
                tlbBSaveQuiz.Visible = False
                NewST = (ScreenWidth - 760) \ 2
                Location = New Point(NewST, 10)
                Width = 760
            End If
            '-------------------UP TO 800----------------
            If NewH < 601 And Height > 550 Then
                ' On screens 600 or fewer pixels tall, the height is capped at 550 and the form is
                ' centred horizontally, using integer division.
                NewST = (ScreenWidth - Width) \ 2
                Location = New Point(NewST, 10)
                Height = 550
            End If
            ' Last clamp to the screen size minus 10 in both directions, whatever the earlier
            ' steps set.
            NewST = NewH - 10
            If Height > NewST Then Height = NewST
            NewST = ScreenWidth - 10
            If width > NewST Then width = NewST
        Catch
        End Try
        ' The Graphics object was kept open for its DpiX readings throughout, so it is disposed
        ' only here.
        graphics.Dispose()
    End Sub
    ''' <summary>
    ''' Sets the default window size (850x550, or 870 wide when DpiSetting is not 96) and stores it
    ''' with the current Location. It also resets the saved sizes and locations of other forms to
    ''' fixed values and saves immediately. DpiSetting must be assigned before this is called.
    ''' </summary>
    Private Sub ResetSettings()
        Width = 850
        Height = 550
        If DpiSetting <> 96 Then
            Width = 870
        End If
        My.Settings.MultipleChoiceQuizMakerSize = Size
        My.Settings.MultipleChoiceQuizMakerLocation = Location
        With My.Settings
            .FrmHTMLViewSize = New Size(635, 446)
            .FmrHTMLViewLocation = New Point(100, 100)
            .FrmPrinterSize = New Size(640, 480)
            .FrmPrinterLocation = New Point(100, 100)
            .FrmPrinterSize = New Size(640, 480)
            .FrmPrinterLocation = New Point(100, 100)
            .FrmPrintHTMLShowSize = New Size(640, 480)
            .FrmPrintHTMLShowLocation = New Point(100, 100)
            .frmMainFTPSize = New Size(640, 480)
            .frmMainFTPLocation = New Point(100, 100)
            .frmViewTemplateSize = New Size(640, 480)
            .frmViewTemplateLocation = New Point(100, 100)
            .frmTaskManagerSize = New Size(640, 480)
            .frmTaskManagerLocation = New Point(100, 100)
            .frmTaskManagerSize = New Size(640, 480)
            .frmTaskManagerLocation = New Point(100, 100)
            .BackImageLocation = New Point(100, 100)
            .frmSoundLocation = New Point(100, 100)
            .frmMCQ_ListLocation = New Point(100, 100)
            .frmMCQ_ListSize = New Size(792, 530)
            .QuizStatusLocation = New Point(100, 100)
            .frmSubmitMailLocation = New Point(100, 100)
        End With
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Validates the current question, shows the properties dialog, then reloads every answer of
    ''' the current question from MCQuizObj into the text boxes and checkboxes. Missing first or
    ''' second answers jump to Err1; a missing correct answer shows a message and returns.
    ''' </summary>
    Private Sub AnswerProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnswerProperties.Click
        'Bring up answer properties dialog box
        Dim MyDialog As New FrmAnsProperties
        Dim I As Integer
        Dim DisplayMessageOK As String = ""
        Dim mfOK As New MessageFormOK
        'Remove empty answers first
        MCQuizObj.RemoveOrphanAnswers(m_CurrentQuestion - 1)


        ' A question with no text that lies beyond the last stored question has nothing to edit.
        If txtQuestion.Text = "" And m_CurrentQuestion > MCQuizObj.Count Then
            Exit Sub
        End If
        If Me.m_Textfields(0).Text = "" Then ' No answers have been entered yet
            GoTo Err1
        Else
            ' A checkbox whose BackColor is not Tomato counts as a chosen correct answer and jumps
            ' to Wahr. Only when every checkbox is Tomato does the message show; it falls back to
            ' English text when the resource string is empty or "n/a".
            For I = 0 To m_CheckBoxes.Length - 1
                Dim TempBox As CheckBox = m_CheckBoxes(I)
                If TempBox.BackColor = Color.Tomato Then
                Else
                    GoTo Wahr
                End If
            Next
            DisplayMessageOK = ResourcesManager.GetString("MessCatchAll2.Text")
            If DisplayMessageOK = "" Or DisplayMessageOK = "n/a" Then DisplayMessageOK = "Please select the correct answer!"
            mfOK.Label1.Text = DisplayMessageOK
            mfOK.ShowDialog()
            Exit Sub
Wahr:
            GetQuizStatus()
            ' A second answer is required unless the question is marked as a written answer with
            ' rbYes.
            If Me.m_Textfields(1).Text = "" And Me.rbYes.Checked = False Then GoTo Err1
            ' Written-answer questions cannot be edited here. The message is German when
            ' LangChoiceInterface is "de" and English otherwise.
            If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) Then
                If LangChoiceInterface = "de" Then
                    MsgBox("Leider gibt es im Moment für eine schriftliche Antwort" & vbCrLf & "noch keine Möglichkeit zur Veränderung.", , "MC Quiz Maker - Answer Properties")
                Else
                    MsgBox("Sorry, but at present it is not possible to modify" & vbCrLf & "the properties of a written answer.", , "MC Quiz Maker - Answer Properties")
                End If
                Exit Sub


            Else

                MyDialog.AnswersTextBox1.Font = txtQuizTitle.Font
                MyDialog.AnswersTextBox2.Font = txtQuizTitle.Font
                MyDialog.AnswerTipTextBox.Font = txtQuizTitle.Font

                MyDialog.ShowDialog()

                'reload current question
                PictureBox3.Visible = False
                ' This local Location shadows the form's Location property inside this method.
                ' ResetAnswers runs m_ControlCount - 5 times, which is not at all when
                ' m_ControlCount is 5 or less.
                Dim Location As Integer
                Location = m_ControlCount - 5
                For I = 1 To Location
                    ResetAnswers()
                Next
                For I = 0 To Me.m_Textfields.Length - 1
                    Me.m_Textfields(I).Text = ""
                Next

                Dim MyQuestions As RichTextBox
                ' Each stored answer reuses an existing text box while I < m_ControlCount;
                ' otherwise AddAnswer creates one first. An answer equal to the lblAnswer resource
                ' text is blanked in both the model and the view. PictureBox3 becomes visible when
                ' any answer has a non-empty tip.
                For I = 0 To MCQuizObj.AnswerCount(m_CurrentQuestion - 1) - 1
                    If m_ControlCount > I Then
                        MyQuestions = Me.m_Textfields(I)
                        If MCQuizObj.Answers(m_CurrentQuestion - 1, I).Trim = ResourcesManager.GetString("lblAnswer.Text") Then
                            MCQuizObj.Answers(m_CurrentQuestion - 1, I) = ""
                        End If
                        MyQuestions.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, I).Trim
                        If AnsTips(I, m_CurrentQuestion - 1) = "" Then
                        Else
                            PictureBox3.Visible = True
                        End If
                    Else
                        AddAnswer()
                        MyQuestions = Me.m_Textfields(I)
                        If MCQuizObj.Answers(m_CurrentQuestion - 1, I).Trim = ResourcesManager.GetString("lblAnswer.Text") Then
                            MCQuizObj.Answers(m_CurrentQuestion - 1, I) = ""
                        End If
                        MyQuestions.Text = MCQuizObj.Answers(m_CurrentQuestion - 1, I).Trim
                        If AnsTips(I, m_CurrentQuestion - 1) = "" Then
                        Else
                            PictureBox3.Visible = True
                        End If
                    End If
                Next

                ' CorrectAnswer is 1-based and the checkbox array is 0-based, so a correct answer
                ' of 3 checks m_CheckBoxes(2).
                Dim myCBox As CheckBox = Me.m_CheckBoxes(MCQuizObj.CorrectAnswer(m_CurrentQuestion - 1) - 1)
                myCBox.Checked = True
                ' A Critical value of exactly 1 checks CheckBox1; any other value clears it.
                If MCQuizObj.Critical(m_CurrentQuestion - 1) = 1 Then
                    CheckBox1.Checked = True
                Else
                    CheckBox1.Checked = False
                End If
                ' The radio buttons mirror WrittenAnswer, with the selected one highlighted
                ' GreenYellow.
                If MCQuizObj.WrittenAnswer(m_CurrentQuestion - 1) Then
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
                ' ResetAnswersMulti runs twice for a multi-answer question and once otherwise. Any
                ' exception here is ignored, so the reload above is kept.
                Try
                    If MultiAnswers(m_CurrentQuestion - 1) Then

                        PictureBox3.Visible = True
                        ResetAnswersMulti()
                    End If
                    ResetAnswersMulti()
                Catch dimerror As Exception
                End Try

            End If
        End If
        Exit Sub
' Reached by GoTo when the first answer is empty, or when the second is empty and the question is
' not a written answer.
Err1:
        If LangChoiceInterface = "de" Then
            MsgBox("Im Moment sind zu wenig Antworten vorhanden!")
        Else
            MsgBox("There are not enough entries available at the moment!")
        End If
    End Sub

    Private Sub TipLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TipLabel.Click

    End Sub
    ''' <summary>
    ''' Scales pbPreview.Image to exactly ImW x ImH with bicubic interpolation, ignoring the
    ''' original aspect ratio, and writes it to UserTempFolder under ImageName, replacing any
    ''' existing file. FileType 1 is JPEG, 2 is GIF and 3 is BMP; any other value writes nothing yet
    ''' still returns True. Any exception returns False.
    ''' </summary>
    Private Function ImageResizer(ByVal ImageName As String, ByVal ImW As Integer, ByVal ImH As Integer, ByVal FileType As Integer) As Boolean
        Dim bitmap1 As Bitmap = Nothing
        Dim graphics1 As Graphics = Nothing
        Dim bitmap2 As Bitmap = Nothing
        Try
            bitmap1 = New Bitmap(pbPreview.Image)
            Dim Width1 As Integer
            Dim Height1 As Integer
            Dim W As Integer = ImW
            Dim H As Integer = ImH
            Width1 = Val(W)
            Height1 = Val(H)
            bitmap2 = New Bitmap(Width1, Height1)
            graphics1 = Graphics.FromImage(bitmap2)

            graphics1.InterpolationMode = InterpolationMode.HighQualityBicubic

            ' The source rectangle covers the whole original bitmap and the destination covers the
            ' whole new one, so the full image is stretched into the new size.
            graphics1.DrawImage(bitmap1, New Rectangle(0, 0, Width1, Height1), _
            New Rectangle(0, 0, _
            bitmap1.Width, bitmap1.Height), GraphicsUnit.Pixel)
            graphics1.Dispose()
            If My.Computer.FileSystem.FileExists(UserTempFolder & "\" & ImageName) Then
                My.Computer.FileSystem.DeleteFile(UserTempFolder & "\" & ImageName)
            End If
            If FileType = 1 Then
                bitmap2.Save(UserTempFolder & "\" & ImageName, System.Drawing.Imaging.ImageFormat.Jpeg)
            End If

            If FileType = 2 Then

                bitmap2.Save(UserTempFolder & "\" & ImageName, System.Drawing.Imaging.ImageFormat.Gif)
            End If
            If FileType = 3 Then

                bitmap2.Save(UserTempFolder & "\" & ImageName, System.Drawing.Imaging.ImageFormat.Bmp)
            End If

            bitmap1.Dispose()
            bitmap2.Dispose()
        Catch
            Return False

        Finally
            If graphics1 IsNot Nothing Then graphics1.Dispose()
            If bitmap1 IsNot Nothing Then bitmap1.Dispose()
            If bitmap2 IsNot Nothing Then bitmap2.Dispose()
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Loads Filename and saves it to NewFilename in DesiredFormat. Using releases the file as soon
    ''' as the save ends, and any error is passed on to the caller.
    ''' </summary>
    Private Sub ConvertMyBMPImage(ByVal Filename As String, ByVal DesiredFormat As System.Drawing.Imaging.ImageFormat, ByVal NewFilename As String)

        Try
            Using anImage As Image = Image.FromFile(Filename)
                anImage.Save(NewFilename, DesiredFormat)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' These two handlers act as an exclusive menu group. Font size stores AnswerDesignation False
    ''' with marker 0, language stores True with marker 2, and both save at once.
    ''' </summary>
    Private Sub mnuIAdvancedFontSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIAdvancedFontSize.Click
        mnuIAdvancedFontSize.Checked = True
        mnuIAdvancedLanguage.Checked = False
        mnuIAdvancedFontColour.Checked = False
        My.Settings.AnswerDesignation = False
        My.Settings.AnswerMarker = 0
        My.Settings.Save()
    End Sub
    Private Sub mnuIAdvancedLanguage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIAdvancedLanguage.Click
        mnuIAdvancedLanguage.Checked = True
        mnuIAdvancedFontColour.Checked = False
        mnuIAdvancedFontSize.Checked = False
        My.Settings.AnswerDesignation = True
        My.Settings.AnswerMarker = 2
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' The feedback dialog opens only while NotYet is True and the selection is not "0%".
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim message As New FeedbackMessage
        If NotYet = True Then
            If ComboBox1.Text = "0%" Then Exit Sub
            message.ShowDialog()
        End If
    End Sub
#Region "Code to Import a Quiz"
    ''' <summary>
    ''' Remembers the current question, runs the import dialog, and then shows a question of the
    ''' resulting quiz. If the quiz still has no questions afterwards, it resets the tips and
    ''' explanations, opens a new main window and closes this form.
    ''' </summary>
    Public Overrides Sub QuizImportButton()

        GetQuizStatus()

        Dim QuestionStart As Integer = 1
        ' The current question is clamped to the existing question count, with a minimum of 1. For
        ' example, question 7 of a 5-question quiz becomes 5.
        Dim LocationQuestion = m_CurrentQuestion ' current question number
        If MCQuizObj.m_Question IsNot Nothing Then
            If (MCQuizObj.m_Question.Length < LocationQuestion) Then
                LocationQuestion = MCQuizObj.m_Question.Length
                If LocationQuestion = 0 Then LocationQuestion = 1
            End If
        End If


        ' A quiz with no questions and an empty question box has nothing to restore, so
        ' QuizRestoreName is cleared.
        If MCQuizObj.m_Question Is Nothing And txtQuestion.Text = "" Then
            QuizRestoreName = "" ' Cannot be restored if it doesn't exist yet!
        End If
        Dim NewForm As ImportIntro

        '1. show intro dialog
        '2. user clicks next or back

        NewForm = New ImportIntro
        NewForm.ShowDialog()
        ' When SaveBeforeImport is True after the dialog closes, the quiz is saved and the dialog
        ' is shown again. The flag is then cleared so the next import starts fresh.
        If SaveBeforeImport = True Then
            SaveQuizButton()
            NewForm.ShowDialog()
        End If

        SaveBeforeImport = False

        ' With still no questions, the tips (8 rows, 1 question) and the explanations are reset,
        ' OpenNewMainWindow runs and this form closes.
        If MCQuizObj.m_Question Is Nothing Then 'WE wish to leave without importing a quiz!!!
            NewQuizStart = 1
            ReDim AnsTips(7, 0)
            AnsTips(0, 0) = ""
            AnsTips(1, 0) = ""
            AnsTips(2, 0) = ""
            AnsTips(3, 0) = ""
            AnsTips(4, 0) = ""
            AnsTips(5, 0) = ""
            AnsTips(6, 0) = ""
            AnsTips(7, 0) = ""
            ReDim QuestionExplanation(0)
            QuestionExplanation(0) = ""
            OpenNewMainWindow()
            Me.Close()
            Exit Sub
        End If
        '** set QuestionStart to the number of questions in the newly imported list



        QuestionStart = MCQuizObj.m_Question.Length

        ' Unless FeedBack is set, the quiz status is read again. Otherwise the title is taken from
        ' MCQuizObj and FeedBack is cleared.
        If FeedBack = False Then

            GetQuizStatus()
        Else
            txtQuizTitle.Text = MCQuizObj.QuizTitle
                    FeedBack = False
        End If

        ' Restore UI status
        MakeQuizWithSelectedQuestions.Visible = False
        GoToQuestionButton.Visible = False
        ' Goes to the last question first, then back to the earlier position if that position is
        ' lower. For example, starting at question 5 with 12 questions after the import ends at 5.
        ' Any error falls back to question 1.
        Try
            ' ONLY GO TO THE QUESTION THAT WE IMPORTED!
            GoToSelectedQuestion(QuestionStart) ' first selected question!


            If LocationQuestion < QuestionStart Then GoToSelectedQuestion(LocationQuestion)
        Catch
            GoToSelectedQuestion(1)
        End Try

    End Sub

#End Region

End Class
