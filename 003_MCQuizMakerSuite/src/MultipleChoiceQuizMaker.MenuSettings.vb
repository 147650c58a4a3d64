' Loads saved application settings into the quiz maker's menus and its MCQuizObj quiz object, and
' handles the menu clicks that change those options later. GetMenuSettings reads each My.Settings
' value, ticks the matching menu items as groups where one item excludes the others, and copies
' the value onto MCQuizObj so that menu state and quiz object agree. The click handlers keep the
' same pairing: each updates its group of check marks and the matching MCQuizObj property, and
' some also call ImageCharacteristics or write to My.Settings. Restoring defaults rewrites the
' settings, resets MCQuizObj and the per-question arrays, and ends by calling GetMenuSettings so
' the menus are rebuilt from the stored settings.
Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

#Region " Menu, font formatting and menu checking & properties sub-routines "

    ''' <summary>
    ''' Brings the form in line with My.Settings by working through one setting after another: it
    ''' sets the check marks of each menu group and copies the value onto MCQuizObj or a form-level
    ''' flag. For numeric settings, a value outside the listed cases leaves that group and its
    ''' MCQuizObj property as they were before the call. It also runs at the end of the
    ''' restore-defaults handler to rebuild the menus.
    ''' </summary>
    Private Sub GetMenuSettings()
        'Purpose: Check the status of all menu items and apply values
        Dim n As Integer
        ' Holds the string-typed settings one after another; numeric codes go through n and
        ' Boolean settings through valuechecked.
        Dim valuemade As String = ""
        Dim valuechecked As Boolean
        Dim Colour As Color
        ' The authoring colour is a Color setting, so it is applied to the form directly, with no
        ' conversion.
        Colour = My.Settings.AuthoringColor
        Me.BackColor = Colour

        'Check to see if the floating menu has been included
        valuemade = My.Settings.FloatingMenuEnabled
        ' The setting is stored as the text "1" or "0". Any text other than "1", including an
        ' empty one, ticks the Remove item.
        If valuemade = "1" Then
            mnuIInsertFloatingMenu.Checked = True
            mnuIRemoveFloatingMenu.Checked = False
        Else
            mnuIInsertFloatingMenu.Checked = False
            mnuIRemoveFloatingMenu.Checked = True
        End If

        ' Same "1"/other text convention as the floating menu setting, applied to the Task Manager
        ' button pair.
        valuemade = My.Settings.TMButtonEnabled
        If valuemade = "1" Then
            mnuIIncludeTaskManager.Checked = True
            mnuIRemoveTaskManager.Checked = False
        Else
            mnuIIncludeTaskManager.Checked = False
            mnuIRemoveTaskManager.Checked = True
        End If

        'Recall values from saved settings - background color
        valuemade = My.Settings.BackgroundColor
        ' The colour is passed on as the stored text, for example "silver" after a restore of
        ' defaults, and is not parsed into a Color here.
        MCQuizObj.BackgroundColour = valuemade

        'Recall values from saved settings - background image
        valuemade = My.Settings.BackgroundImage
        MCQuizObj.BackgroundImage = valuemade
        ' A saved image path is kept only if the file still exists; otherwise the quiz gets no
        ' background image. The path is relative to the projects folder (Resources/Images/...).
        If Not My.Computer.FileSystem.FileExists(UserProjectsFolder & "\" & valuemade) Then
            MCQuizObj.BackgroundImage = ""
        End If

        'Recall values from saved settings - sound one
        valuemade = My.Settings.SoundOne
        ' The sound settings are passed on as stored; an empty text is copied through unchanged.
        MCQuizObj.SoundOne = valuemade

        'Recall values from saved settings - sound two
        valuemade = My.Settings.SoundTwo
        MCQuizObj.SoundTwo = valuemade

        'Recall values from saved settings - floating menu
        valuemade = My.Settings.FloatingMenuEnabled
        ' The same FloatingMenuEnabled text read above is converted here; VB's string-to-Boolean
        ' conversion accepts numeric text, so "1" gives True and "0" gives False.
        MCQuizObj.FloatingMenu = CType(valuemade, Boolean)

        'Recall values from saved settings - show correct answer
        valuechecked = My.Settings.ShowCorrectAnswer
        ' Ticks the Yes or No item and sets MCQuizObj.ShowCorrectAnswer to match, the same pairing
        ' the two click handlers below keep.
        If valuechecked Then
            MCQuizObj.ShowCorrectAnswer = True
            Me.mnuIShowCorrectAnswerYes.Checked = True
            Me.mnuIShowCorrectAnswerNo.Checked = False
        Else
            MCQuizObj.ShowCorrectAnswer = False
            Me.mnuIShowCorrectAnswerYes.Checked = False
            Me.mnuIShowCorrectAnswerNo.Checked = True
        End If

        'Recall values from saved settings - browser window
        n = My.Settings.browserConfiguration
        ' Browser window codes: 0 gives Normal, 1 gives Maximised without toolbar, and 2 gives
        ' Fullscreen. The three items work as one radio group.
        If n = 0 Then
            MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.Normal
            mnuIBrowserWindowFullscreen.Checked = False
            mnuIBrowserWindowMaxNoToolbar.Checked = False
            mnuIBrowserWindowNormal.Checked = True
        End If
        If n = 1 Then
            MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.MaximisedNoToolbar
            mnuIBrowserWindowFullscreen.Checked = False
            mnuIBrowserWindowMaxNoToolbar.Checked = True
            mnuIBrowserWindowNormal.Checked = False
        End If
        If n = 2 Then
            MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.Fullscreen
            mnuIBrowserWindowFullscreen.Checked = True
            mnuIBrowserWindowMaxNoToolbar.Checked = False
            mnuIBrowserWindowNormal.Checked = False
        End If

        'Recall values from saved settings - submit results e-mail address
        valuemade = My.Settings.SubmitResultsEMailAddress
        MCQuizObj.SubmitResultsEMailAddress = valuemade

        'Recall values from saved settings - quiz results
        If MCQuizObj.Feedback = True Then
            Me.mnuIHideImmediateFeedbackYes.Checked = False
            Me.mnuIHideImmediateFeedbackNo.Checked = True
        End If

        'Recall values from saved settings - quiz type
        n = My.Settings.quizType
        Dim anym As String = ""
        ' Quiz type codes 1 to 4 each set m_ProgramType, tick one of the four template items and
        ' put the template name in the window caption. For example, a stored 3 checks mnuIRevision
        ' and appends the text returned for the "mnuIRevision.Text" key.
        If n = 1 Then
            m_ProgramType = PROGRAM_TYPE.ProgramQuiz
            Me.mnuISinglePage.Checked = True
            Me.mnuISingleQuestion.Checked = False
            Me.mnuIRevision.Checked = False
            Me.mnuIPlaytime.Checked = False
            Dim sSearchWord As String = "mnuISinglePage.Text"
            ' anym is passed in and the return value replaces it; the result becomes the template
            ' name in the caption.
            anym = mdlLangInterface.InterfaceChange(sSearchWord, anym)
            Me.Text = "Multiple Choice Quiz Maker - Template: " & anym
        End If
        If n = 2 Then
            m_ProgramType = PROGRAM_TYPE.ProgramSinglePage
            Me.mnuISinglePage.Checked = False
            Me.mnuISingleQuestion.Checked = True
            Me.mnuIRevision.Checked = False
            Me.mnuIPlaytime.Checked = False
            Dim sSearchWord As String = "mnuISingleQuestion.Text"
            anym = mdlLangInterface.InterfaceChange(sSearchWord, anym)
            Me.Text = "Multiple Choice Quiz Maker - Template: " & anym
        End If
        If n = 3 Then
            m_ProgramType = PROGRAM_TYPE.ProgramRevision
            Me.mnuISinglePage.Checked = False
            Me.mnuISingleQuestion.Checked = False
            Me.mnuIRevision.Checked = True
            Me.mnuIPlaytime.Checked = False
            Dim sSearchWord As String = "mnuIRevision.Text"
            anym = mdlLangInterface.InterfaceChange(sSearchWord, anym)
            Me.Text = "Multiple Choice Quiz Maker - Template: " & anym
        End If
        If n = 4 Then
            m_ProgramType = PROGRAM_TYPE.ProgramPlaytime
            Me.mnuISinglePage.Checked = False
            Me.mnuISingleQuestion.Checked = False
            Me.mnuIRevision.Checked = False
            Me.mnuIPlaytime.Checked = True
            ' The Playtime name is a fixed English word and is not looked up through
            ' mdlLangInterface.
            anym = "Playtime"
            Me.Text = "Multiple Choice Quiz Maker - Template: " & anym
        End If

        'Recall values from saved settings - quiz feedback
        valuechecked = My.Settings.quizFeedback
        ' The check marks are inverted against the setting: when feedback is on, the Hide item's
        ' No entry is ticked. For example, quizFeedback = True ticks mnuIHideImmediateFeedbackNo
        ' and sets QuizFeedback to True.
        If valuechecked Then
            Me.mnuIHideImmediateFeedbackYes.Checked = False
            Me.mnuIHideImmediateFeedbackNo.Checked = True
            MCQuizObj.QuizFeedback = True
        End If
        If valuechecked = False Then
            Me.mnuIHideImmediateFeedbackYes.Checked = True
            Me.mnuIHideImmediateFeedbackNo.Checked = False
            MCQuizObj.QuizFeedback = False
        End If

        'Recall values from saved settings - image characteristics
        valuechecked = My.Settings.imageBorder
        ' Only mnuIRemoveImageBorder reflects this setting, so its check mark is the opposite of
        ' the border flag. The preview picture box border follows the flag.
        MCQuizObj.ImageBorder = valuechecked
        If valuechecked Then
            Me.mnuIRemoveImageBorder.Checked = False
            pbPreview.BorderStyle = BorderStyle.FixedSingle
        Else
            Me.mnuIRemoveImageBorder.Checked = True
            pbPreview.BorderStyle = BorderStyle.None
        End If
        ' Alignment codes match the click handlers below: 0 is left, 1 is middle, 2 is right.
        n = My.Settings.imageAlignment
        If n = 0 Then
            Me.mnuIAlignImageLeft.Checked = True
            Me.mnuIAlignImageRight.Checked = False
            Me.mnuIAlignImageMiddle.Checked = False
            MCQuizObj.ImageAlignment = 0
        ElseIf n = 1 Then
            Me.mnuIAlignImageLeft.Checked = False
            Me.mnuIAlignImageRight.Checked = False
            Me.mnuIAlignImageMiddle.Checked = True
            MCQuizObj.ImageAlignment = 1
        ElseIf n = 2 Then
            Me.mnuIAlignImageLeft.Checked = False
            Me.mnuIAlignImageRight.Checked = True
            Me.mnuIAlignImageMiddle.Checked = False
            MCQuizObj.ImageAlignment = 2
        End If

        'Recall values from saved settings - SaveToFileOption unicode
        valuechecked = My.Settings.UnicodeEnabled
        ' Sets the form-level UnicodeEnabled flag along with the Enabled/Disabled pair. This flag
        ' is separate from MCQuizObj.
        If valuechecked Then
            UnicodeEnabled = True
            MenuIUnicodeEnabled.Checked = True
            MenuIUnicodeDisabled.Checked = False
        Else
            UnicodeEnabled = False
            MenuIUnicodeEnabled.Checked = False
            MenuIUnicodeDisabled.Checked = True
        End If

        'Set correct tip for turning on/off question marker
        Dim searchword As String = "TipLabel.Text"
        ' anym still holds the template name from above and is passed in together with the tip
        ' key; only the returned text is shown in TipLabel.
        anym = mdlLangInterface.InterfaceChange(searchword, anym)
        TipLabel.Text = anym
        ' Only German gets its own labels here; every other interface language gets the English
        ' texts.
        If mdlGlobals.LangChoiceInterface = "de" Then
            AnswerProperties.Text = "Eigenschaften - Antworten"
            HelpButton1.Text = "Eigenschaften - Frage"
            Me.mnuIRemoveBackgoundColourChange.Text = "Fragemarkierung"
        Else
            AnswerProperties.Text = "Answer properties ... ?"
            HelpButton1.Text = "Question properties ... ?"
            Me.mnuIRemoveBackgoundColourChange.Text = "Question marker image"
        End If

        'Recall values from saved settings - marker
        If My.Settings.AnswerMarker = 1 Then
            mnuIAdvancedLanguage.Checked = False
            mnuIAdvancedFontColour.Checked = True
            mnuIAdvancedFontSize.Checked = False
        End If
        If My.Settings.AnswerMarker = 2 Then
            mnuIAdvancedLanguage.Checked = True
            mnuIAdvancedFontColour.Checked = False
            mnuIAdvancedFontSize.Checked = False
        End If
        If My.Settings.AnswerMarker = 0 Then
            mnuIAdvancedLanguage.Checked = False
            mnuIAdvancedFontColour.Checked = False
            mnuIAdvancedFontSize.Checked = True
        End If

        'Read saved settings from the My.Setting section.
        'My.Settings.SubmitResultsOptions = 0 - no submission option was saved
        'My.Settings.SubmitResultsOptions = 1 - save results to email was saved
        'My.Settings.SubmitResultsOptions = 2 - save results to CGI was saved
        'My.Settings.SubmitResultsOptions = 3 - save to DataBase
        If My.Settings.SubmitResultsOptions = 0 Then
            ' Option 0 clears the three submit-target items and MenuItem5 but does not touch the
            ' Include/Remove submit option pair.
            mnuISetEMailAddress.Checked = False
            MenuISubmitCGI.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = False
        End If
        If My.Settings.SubmitResultsOptions = 1 Then
            mnuISetEMailAddress.Checked = True
            MenuISubmitCGI.Checked = False
            MenuIResultstoDatabase.Checked = False
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuItem5.Checked = False
        End If
        If My.Settings.SubmitResultsOptions = 2 Then
            mnuISetEMailAddress.Checked = False
            MenuISubmitCGI.Checked = True
            MenuIResultstoDatabase.Checked = False
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuItem5.Checked = False
        End If
        If My.Settings.SubmitResultsOptions = 3 Then     'save to database
            mnuISetEMailAddress.Checked = False
            MenuISubmitCGI.Checked = False
            MenuIResultstoDatabase.Checked = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            ' Only the database option loads the saved user name and sets DataBaseSaveOption. This
            ' branch does not change MenuItem5.
            DataBaseUserName = My.Settings.SubmitResultsUserName
            DataBaseSaveOption = True
        End If

        'Recall value fromsaved settings - save to file option off/on
        mnuISaveToFileYes.Checked = True
        mnuISaveToFileNo.Checked = False
        ' Both branches set the pair, so what remains is decided by the SaveToFileOption setting
        ' alone.
        If My.Settings.SaveToFileOption = True Then
            mnuISaveToFileYes.Checked = True
            mnuISaveToFileNo.Checked = False
        Else
            mnuISaveToFileYes.Checked = False
            mnuISaveToFileNo.Checked = True
        End If

        'Recall values from my.settings - browser refresh option
        If My.Settings.BrowserRefresh = True Then
            MenuRefreshYes.Checked = True
            MenuRefreshNo.Checked = False
        Else
            MenuRefreshYes.Checked = False
            MenuRefreshNo.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick one font for the authoring text boxes, applies it to the title, the
    ''' question and every m_Textfields entry, and stores it in My.Settings straight away.
    ''' </summary>
    Private Sub mnuFontChange_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuFontChange.Click

        '&&&& Purpose: To change form font throughout application using the font dialog

        Dim answer As DialogResult
        Dim i As Integer
        Dim dlg As New System.Windows.Forms.FontDialog()
        With dlg
            ' The dialog opens on the title box's current font; sizes are limited to 8 through 14
            ' points.
            .Font = Me.txtQuizTitle.Font
            .MaxSize = 14
            .MinSize = 8
            .FontMustExist = True
        End With
        answer = dlg.ShowDialog
        ' On Cancel or None the method returns before any control or setting is changed.
        If answer = Windows.Forms.DialogResult.Cancel Then
            dlg = Nothing
            Exit Sub
        End If
        If answer = Windows.Forms.DialogResult.None Then
            dlg = Nothing
            Exit Sub
        End If
        Me.txtQuizTitle.Font = dlg.Font
        Me.txtQuestion.Font = dlg.Font
        For i = 0 To UBound(m_Textfields)
            m_Textfields(i).Font = dlg.Font
        Next
        ' Saving right away keeps the chosen font even if the application later ends without
        ' saving settings again.
        My.Settings.AuthoringScreenFont = dlg.Font
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Turns on the Task Manager button. If full screen or maximised viewing is ticked, the user is
    ''' first asked whether to reset to normal viewing.
    ''' </summary>
    Private Sub mnuIIncludeTaskManager_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIIncludeTaskManager.Click

        'PURPOSE: Allow access to the 'Task Manager' button within the quiz.
        If mnuIBrowserWindowFullscreen.Checked = True Then
            Dim msg As Object
            msg = MsgBox("The full screen viewing which you have selected " & _
                   "in the Security menu should not be used together with the " & _
                   "Task Manager Button. If you click 'OK' the screen options will " & _
                   "be reset automatically to normal viewing.", MsgBoxStyle.OkCancel)
            ' 1 is the MsgBoxResult value for OK. On Cancel the browser window option stays as it
            ' was, but the Task Manager button is still enabled below.
            If msg = 1 Then
                MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.Normal
                mnuIBrowserWindowFullscreen.Checked = False
                mnuIBrowserWindowMaxNoToolbar.Checked = False
                mnuIBrowserWindowNormal.Checked = True
            End If

        End If
        ' Runs after the full screen check, so when OK was clicked above, this item is already
        ' unticked and no second prompt appears.
        If mnuIBrowserWindowMaxNoToolbar.Checked = True Then
            Dim msg As Object
            msg = MsgBox("The maximised screen viewing which you have selected " & _
                         "in the Security menu should not be used together with the " & _
                         "Task Manager Button. If you click 'OK' the screen options will " & _
                         "be reset automatically to normal viewing.", MsgBoxStyle.OkCancel)
            If msg = 1 Then
                MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.Normal
                mnuIBrowserWindowFullscreen.Checked = False
                mnuIBrowserWindowMaxNoToolbar.Checked = False
                mnuIBrowserWindowNormal.Checked = True
            End If

        End If
        Me.mnuIIncludeTaskManager.Checked = True
        Me.mnuIRemoveTaskManager.Checked = False
        MCQuizObj.TaskManager = True
    End Sub

    ''' <summary>
    ''' Disables the Task Manager button in the quiz and updates its Include/Remove menu pair.
    ''' </summary>
    Private Sub mnuIRemoveTaskManager_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIRemoveTaskManager.Click

        ' Purpose: Removes the access of the 'Task Manager' button within the quiz.
        Me.mnuIIncludeTaskManager.Checked = False
        Me.mnuIRemoveTaskManager.Checked = True
        MCQuizObj.TaskManager = False
    End Sub

    Private Sub mnuIShowQuizStatus_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIShowQuizStatus.Click
        'Purpose: Create form caption - Quiz maker/quiz taking status window form
        Dim frm As New QuizStatus()
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Each alignment handler ticks its own item, stores the code on MCQuizObj and passes the same
    ''' code to ImageCharacteristics with the "alignment" key, using 0 for left.
    ''' </summary>
    Private Sub mnuIAlignImageLeft_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIAlignImageLeft.Click
        mnuIAlignImageLeft.Checked = True
        mnuIAlignImageRight.Checked = False
        mnuIAlignImageMiddle.Checked = False
        MCQuizObj.ImageAlignment = 0
        MCQuizObj.ImageCharacteristics(0, "alignment")
    End Sub

    Private Sub mnuIAlignImageMiddle_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIAlignImageMiddle.Click
        mnuIAlignImageLeft.Checked = False
        mnuIAlignImageRight.Checked = False
        mnuIAlignImageMiddle.Checked = True
        ' Code 1 means middle, the same value GetMenuSettings maps to mnuIAlignImageMiddle.
        MCQuizObj.ImageAlignment = 1
        MCQuizObj.ImageCharacteristics(1, "alignment")
    End Sub

    Private Sub mnuIAlignImageRight_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIAlignImageRight.Click
        mnuIAlignImageLeft.Checked = False
        mnuIAlignImageRight.Checked = True
        mnuIAlignImageMiddle.Checked = False
        ' Code 2 means right, the same value GetMenuSettings maps to mnuIAlignImageRight.
        MCQuizObj.ImageAlignment = 2
        MCQuizObj.ImageCharacteristics(2, "alignment")
    End Sub

    ''' <summary>
    ''' Toggles the border setting. A ticked Remove item means no border, so clicking a ticked item
    ''' turns the border on and passes 1 to ImageCharacteristics, and clicking an unticked one
    ''' passes 0.
    ''' </summary>
    Private Sub mnuIRemoveImageBorder_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIRemoveImageBorder.Click
        'Purpose: Displays a border around the images or not
        If mnuIRemoveImageBorder.Checked = True Then
            Me.mnuIRemoveImageBorder.Checked = False
            MCQuizObj.ImageCharacteristics(1, "border")
            MCQuizObj.ImageBorder = True
            ' The preview picture box follows the border flag, so the author sees the effect at
            ' once.
            pbPreview.BorderStyle = BorderStyle.FixedSingle
        Else
            Me.mnuIRemoveImageBorder.Checked = True
            MCQuizObj.ImageCharacteristics(0, "border")
            MCQuizObj.ImageBorder = False
            pbPreview.BorderStyle = BorderStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Sets the Yes/No pair and MCQuizObj.ShowCorrectAnswer together so they stay in step with what
    ''' GetMenuSettings would load.
    ''' </summary>
    Private Sub mnuIShowCorrectAnswerYes_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIShowCorrectAnswerYes.Click
        'Show correct answer
        Me.mnuIShowCorrectAnswerYes.Checked = True
        Me.mnuIShowCorrectAnswerNo.Checked = False
        MCQuizObj.ShowCorrectAnswer = True
    End Sub

    Private Sub mnuIShowCorrectAnswerNo_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIShowCorrectAnswerNo.Click
        'Hide correct answer
        Me.mnuIShowCorrectAnswerYes.Checked = False
        Me.mnuIShowCorrectAnswerNo.Checked = True
        MCQuizObj.ShowCorrectAnswer = False
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, rewrites many stored settings, resets MCQuizObj options and the
    ''' per-question arrays, and then reloads the menus. A No answer changes nothing.
    ''' </summary>
    Private Sub mnuIRestoreDefaultSettings_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIRestoreDefaultValues.Click

        '&&&& Purpose: Restores default settings.
        Dim msg As String
        Dim ansMoveQuestions As MsgBoxResult
        Dim ttl As String

        ' Only the German interface gets a German prompt; every other language uses the English
        ' one.
        If mdlGlobals.LangChoiceInterface = "de" Then
            msg = "Sie müssen diesen Vorgang bestätigen!"
            ttl = "Bestätigung"
        Else
            msg = "Your confirmation is required" & vbCrLf & "for this action!"
            ttl = "Confirmation"
        End If

        'Show message box: yes/no = Save/Don't save
        ansMoveQuestions = MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, ttl)

        ' Everything below runs only on Yes.
        If ansMoveQuestions = MsgBoxResult.Yes Then
            Dim blanket As String = ""
            With My.Settings
                .QuizTitle = "Unknown"
                .ShowViewSplash = True
                .BackgroundColor = "silver"
                .BackgroundImage = ""
                ' The catChoice settings are checkbox states stored as the text "0".
                .catChoice2 = "0"    'checkbox values
                .catChoice3 = "0"
                .catChoice4 = "0"
                .catChoice5 = "0"
                .catChoice6 = "0"
                .catChoice7 = "0"
                .catChoice8 = "0"
                .catChoice9 = "0"
                .catChoice10 = "0"
                .catChoice11 = "0"
                .catChoice12 = "0"
                .Category = "results"
                .DBaseName = "quizmaker"    'database
                .FleName = "results.dat"
                .HostLocation = "127.0.0.1"
                .UserName = "velbenor"
                .Login = "password"
                .Type = "0"    'normal
                .FtpConnection = "Name for this profile"
                .FtpSetting = "My server's internet address"
                .FtpPort = "21"
                .FtpUser = "My user name for the server"
                .FtpPassword = "My password for the server"
                .FtpRemoteDir = "/"
                .FtpLocalDir = "C:\"
                .ftpPassiveConnection = "0" 'no
                .TmMailAdress = "myaddress@myserver.com"
                .SubmitResultsEMailAddress = "myaddress@myserver.com"
                .SubmitMailChoice = "0"    'not set
                .TMMail = "0"    'nothing
                .TMButtonEnabled = "0"
                .FloatingMenuEnabled = "0"
                .SoundOne = ""
                .SoundTwo = ""
                .ShowCorrectAnswer = True
                ' The quiz font and colour start from the RichTextBox1 control's current font and
                ' colour.
                .newQuizFontType = Me.RichTextBox1.Font
                .quizFontColor = Me.RichTextBox1.ForeColor
                .browserConfiguration = 0    'browser window size (set to normal)
                .quizFeedback = True  'show feedback
                .quizType = 1    'quiz type (set to Single page)
                .imageAlignment = 1
                .imageBorder = False
                ' This second assignment replaces the colour taken from RichTextBox1 above, so the
                ' value stored is black.
                .quizFontColor = Color.Black
                .QuizFontSize = 10
                .QuizFontType = "Arial"
                .cgiLocationAddress = "http://www.myserver.com/cgi-bin/MyFormMail.pl"
                .UnicodeEnabled = True
                .FeedbackMessage = "I'm sorry, but you have not passed the test!"
                .FeedbackMessageSuccess = "You have passed your test!"
                .SubmitResultsOptions = 1 'setup e-mail address
                .SubmitResultsUserName = "myusername"
                .LocalHostSet = False 'turn off login options
                .QRMSet = False
                .CGIMailerSet = False
            End With

            'Misc variables
            DataBaseSaveOption = False
            MultipleAnswers = False
            RemoveCalculateResultsButton = False
            HideQuestionHints = False

            BackColor = Color.LightGray
            My.Settings.AuthoringColor = System.Drawing.SystemColors.Control
            My.Settings.ShowViewSplash = True
            My.Settings.ShowUpdateMessage = True
            ' VB names are not case-sensitive, so saveToFileOption is the same setting that
            ' GetMenuSettings reads as SaveToFileOption.
            My.Settings.saveToFileOption = False
            My.Settings.BrowserRefresh = True
            My.Settings.Save()


            'Reset main objects to default settings.
            MCQuizObj.AllowedTries = 0
            MCQuizObj.UserPassword = ""
            MCQuizObj.AdminPassword = "admin"
            MCQuizObj.RestrictAccess = False
            MCQuizObj.Feedback = False
            MCQuizObj.QuizType = 1
            m_ProgramType = PROGRAM_TYPE.ProgramQuiz
            MCQuizObj.ImageAlignment = 1
            MCQuizObj.ImageBorder = True
            MCQuizObj.FontColour = "black"
            MCQuizObj.FontSize = 10
            MCQuizObj.FontType = "Arial Unicode MS"
            MCQuizObj.Timeout = False
            MCQuizObj.Relocate = False
            Me.txtQuestion.Font = DefaultFont
            Me.txtQuizTitle.Font = DefaultFont

            'Set default submit results - use project.
            Me.mnuIIncludeSubmitOption.Checked = True
            MCQuizObj.SubmitResults = True
            Me.mnuIRemoveSubmitOption.Checked = False
            Me.MenuIResultstoDatabase.Checked = False
            Me.MenuISubmitCGI.Checked = False
            Me.mnuISetEMailAddress.Checked = True
            Me.MenuItem5.Checked = False
            CGIMailerSet = False

            'Set default Unicode - enabled.
            Me.MenuIUnicodeEnabled.Checked = True
            Me.MenuIUnicodeDisabled.Checked = False
            MCQuizObj.FontStyle = False 'bold, underline, italics flag

            'Set Partial Matching to off
            MCQuizObj.PartialMatching = False

            'ReDim the item arrays (Warning: All stored answers will be lost for all items !!!)
            If Not MCQuizObj.m_Question Is Nothing Then
                ReDim AnsTips(7, UBound(MCQuizObj.m_Question))
                ReDim QuestionExplanation(UBound(MCQuizObj.m_Question))
                ReDim MCQuizObj.m_Critical(UBound(MCQuizObj.m_Question))
                ReDim MCQuizObj.m_Hints(UBound(MCQuizObj.m_Question))
                ReDim MultiAnswers(UBound(MCQuizObj.m_Question))
            End If
            'Load empty default picture box for preview
            Me.PictureBox1.Visible = False
            'Load empty default feedback picture box
            Me.PictureBox3.Visible = False

            ' Resets the pass mark in the combo box and in PassPercent together, so both show 0.
            Me.ComboBox1.Text = "0%"
            PassPercent = "0"

            ' Every extra answer text field goes back to the default control font, matching the
            ' question and title boxes above.
            For i As Integer = 0 To UBound(m_Textfields)
                m_Textfields(i).Font = System.Windows.Forms.Control.DefaultFont 'reset textbox after font purge
            Next
            Me.mnuISaveToFileYes.Checked = False
            Me.mnuISaveToFileNo.Checked = True

            Me.MenuRefreshYes.Checked = True
            Me.MenuRefreshNo.Checked = False

            ' Reset returns My.Settings to its default values, so EmailWarningHide and the menus
            ' rebuilt by GetMenuSettings are read from those defaults.
            My.Settings.Reset()
            EmailWarningHide = My.Settings.EmailWarningHide
            Call GetMenuSettings() 'reset menus
            ' Focus is called to put the cursor back in the question box; the Boolean it returns
            ' is compared but not used.
            Me.txtQuestion.Focus.Equals(True)
        End If
    End Sub

    Private Sub mnuIAdvanced_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuIAdvanced.Click

    End Sub

#End Region

End Class
