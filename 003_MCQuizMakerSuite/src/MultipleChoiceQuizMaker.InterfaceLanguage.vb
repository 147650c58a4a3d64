' Localises the quiz editor window and clears it for a new quiz. ChangeInterface fetches the
' current language choices. It then walks the menus, toolbar buttons, labels and answer rows,
' giving each a caption looked up by string key through InterfaceChange or
' ResourcesManager.GetString. It finishes with hard-coded German or English text chosen by
' LangChoiceInterface, and it rebuilds one form-wide ToolTip, so it can run again after the
' language changes. The New menu handler clears the editor controls, the shared MCQuizObj fields
' and the per-question arrays in place; if any step throws, it resets the arrays and opens a fresh
' main window before closing this one.
Imports MC_Quiz_Maker_Suite.MdlLangInterface
Imports MC_Quiz_Maker_Suite.Form_Load
Imports MC_Quiz_Maker_Suite.MdlColourConfig
Imports MC_Quiz_Maker_Suite.MdlLangConfig
Imports MC_Quiz_Maker_Suite.MdlMySettings
Imports MC_Quiz_Maker_Suite.MdlAdvancedOptionsMenu
Imports MC_Quiz_Maker_Suite.MdlGlobals
Imports MC_Quiz_Maker_Suite.MdlQuizConfig
Imports System.Windows.Forms.Form
Imports MC_Quiz_Maker_Suite.MdlQuizObjectToTextFile
Imports MC_Quiz_Maker_Suite.MdlTextFileToQuizObject
Imports MC_Quiz_Maker_Suite.MdlRoutines
Imports MC_Quiz_Maker_Suite.ConvertHTML
Imports System.Windows.Forms.MenuItem
Imports System.Windows.Forms.Keys
Imports System.Management

Partial Public Class MultipleChoiceQuizMaker

    Inherits BaseForm

    ''' <summary>
    ''' Sets every translatable caption on the form. Order matters here: where a control receives
    ''' text more than once, the last assignment is what appears on screen. The fixed German or
    ''' English blocks at the end therefore take precedence over lookups made for the same controls
    ''' near the top.
    ''' </summary>
    Private Sub ChangeInterface()


        ' InterfaceItem carries each looked-up string from one InterfaceChange call to the next,
        ' because it is passed back in as the second argument of every call.
        Dim InterfaceItem As String
        Dim varLangChoice As String


        ' The interface and quiz language choices are stored in shared variables rather than
        ' locals. The "de" and "en" tests further down this method therefore see the values
        ' fetched on this call.
        varLangChoice = GetLangChoice()
        LangChoiceInterface = GetLangChoiceInterface()
        LangChoiceQuiz = GetLangChoiceQuiz()

        ' The first InterfaceChange call receives this empty string as its second argument. Each
        ' later call receives the text produced for the key before it.
        InterfaceItem = ""

        ' Each pair looks up a key and assigns the result to one control. Keys are independent
        ' strings and need not match the control name; for example, ButtonSelectQuestion.Text
        ' feeds GoToQuestionButton and mnuUnicode.Text feeds MenuItemUnicode. Renaming a control
        ' does not change which entry it reads.
        InterfaceItem = InterfaceChange("mnuIRestoreDB.Text", InterfaceItem)
        MenuIRestoreDB.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIBackupDB.Text", InterfaceItem)
        MenuIBackupDB.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIQuizFeedbackOptions.Text", InterfaceItem)
        mnuIQuizFeedbackOptions.Text = InterfaceItem

        InterfaceItem = InterfaceChange("ButtonMakeQuizWithSelectedQues.Text", InterfaceItem)
        MakeQuizWithSelectedQuestions.Text = InterfaceItem

        InterfaceItem = InterfaceChange("ButtonSelectQuestion.Text", InterfaceItem)
        GoToQuestionButton.Text = InterfaceItem

        InterfaceItem = InterfaceChange("ButtonQuestionHelp.Text", InterfaceItem)
        HelpButton1.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIOpen.Text", InterfaceItem)
        mnuIOpen.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIFile.Text", InterfaceItem)
        mnuIFile.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuINew.Text", InterfaceItem)
        mnuINew.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIOpen.Text", InterfaceItem)
        mnuIOpen.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuISave.Text", InterfaceItem)
        mnuISave.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuISaveAs.Text", InterfaceItem)
        mnuISaveAs.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIHTMLDocument.Text", InterfaceItem)
        mnuIHTMLDocument.Text = InterfaceItem

        ' This literal is assigned after the lookup, so the menu item shows this English text
        ' whatever the interface language is.
        mnuIHTMLDocument.Text = "HTML Document (.html file)"


        InterfaceItem = InterfaceChange("mnuIEncryptedHTMLDoc.Text", InterfaceItem)
        mnuIEncryptedHTMLDoc.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIWebArchive.Text", InterfaceItem)
        mnuIWebArchive.Text = InterfaceItem
        mnuIWebArchive.Text = "Microsoft Web Archive (.mht file)"

        InterfaceItem = InterfaceChange("mnuIPHPFile.Text", InterfaceItem)
        mnuIPHPFile.Text = InterfaceItem
        mnuIPHPFile.Text = "EBook (.exe file)"

        InterfaceItem = InterfaceChange("mnuIEBookSingle.Text", InterfaceItem)
        mnuIEBookSingle.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIEBookCollection.Text", InterfaceItem)
        mnuIEBookCollection.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIFtpUpload.Text", InterfaceItem)
        mnuIFtpUpload.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIPrint.Text", InterfaceItem)
        mnuIPrint.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIExit.Text", InterfaceItem)
        mnuIExit.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIEdit.Text", InterfaceItem)
        mnuIEdit.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuICut.Text", InterfaceItem)
        mnuICut.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuICopy.Text", InterfaceItem)
        mnuICopy.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIPaste.Text", InterfaceItem)
        mnuIPaste.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIFontChange.Text", InterfaceItem)
        mnuFontChange.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIEditEBookTemplate.Text", InterfaceItem)
        mnuIEditEBookTemplate.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIEditWebArchiveTemplate.Text", InterfaceItem)
        ' The looked-up text is not assigned to this item, which gets a fixed caption instead. The
        ' lookup result only travels on as the second argument of the next call.
        mnuIEditWebArchiveTemplate.Text = "Quiz Import Wizard"

        InterfaceItem = InterfaceChange("mnuIEditHTMLTemplate.Text", InterfaceItem)
        mnuIEditHTMLTemplate.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuITools.Text", InterfaceItem)
        mnuITools.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIOptions.Text", InterfaceItem)
        mnuIOptions.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIInterfaceChoice.Text", InterfaceItem)
        mnuIInterfaceChoice.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIShowQuizStatus.Text", InterfaceItem)
        mnuIShowQuizStatus.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuUnicode.Text", InterfaceItem)
        MenuItemUnicode.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuUnicodeEnabled.Text", InterfaceItem)
        MenuIUnicodeEnabled.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuUnicodeDisabled.Text", InterfaceItem)
        MenuIUnicodeDisabled.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIFloatingMenu.Text", InterfaceItem)
        mnuIFloatingMenu.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIInsertFloatingMenu.Text", InterfaceItem)
        mnuIInsertFloatingMenu.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIRemoveFloatingMenu.Text", InterfaceItem)
        mnuIRemoveFloatingMenu.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIIncludeSound.Text", InterfaceItem)
        mnuIIncludeSound.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIGlobalImagePosition.Text", InterfaceItem)
        mnuIGlobalImagePosition.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIAlignImageLeft.Text", InterfaceItem)
        mnuIAlignImageLeft.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIAlignImageRight.Text", InterfaceItem)
        mnuIAlignImageRight.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIAlignImageMiddle.Text", InterfaceItem)
        mnuIAlignImageMiddle.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIRemoveImageBorder.Text", InterfaceItem)
        mnuIRemoveImageBorder.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuRandomise.Text", InterfaceItem)
        mnuRandomise.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIRandomiseQuestions.Text", InterfaceItem)
        mnuIRandomiseQuestions.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIRandomiseAnswers.Text", InterfaceItem)
        mnuIRandomiseAnswers.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuIShowCorrectAnswer.Text", InterfaceItem)
        mnuIShowCorrectAnswer.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIShowCorrectAnswerYes.Text", InterfaceItem)
        mnuIShowCorrectAnswerYes.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIShowCorrectAnswerNo.Text", InterfaceItem)
        mnuIShowCorrectAnswerNo.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIRestoreDefaultValues.Text", InterfaceItem)
        mnuIRestoreDefaultValues.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuISecurity.Text", InterfaceItem)
        mnuISecurity.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIBrowserWindow.Text", InterfaceItem)
        mnuIBrowserWindow.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIInterfaceChangeProjectFolder.Text", InterfaceItem)
        mnuIInterfaceChangeProjectFolderLocation.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIAddQuizToEBook.Text", InterfaceItem)
        mnuIAddQuizToEBook.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuIViewEBokk.Text", InterfaceItem)
        mnuIViewEBokk.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuICompileExe.Text", InterfaceItem)
        MenuICompileExe.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuICompileEBookCollection.Text", InterfaceItem)
        MenuICompileEBookCollection.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIQuestionBank.Text", InterfaceItem)
        mnuIQuestionBank.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuIPutQuestions.Text", InterfaceItem)
        mnuIPutQuestions.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIGetQuestions.Text", InterfaceItem)
        mnuIGetQuestions.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIHelp.Text", InterfaceItem)
        MnuIHelp.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIAbout.Text", InterfaceItem)
        MnuIAbout.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIHelpTopic.Text", InterfaceItem)
        MnuIHelpTopic.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIFormat.Text", InterfaceItem)
        mnuIFormat.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuISinglePage.Text", InterfaceItem)
        mnuISinglePage.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuISingleQuestion.Text", InterfaceItem)
        mnuISingleQuestion.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIRevision.Text", InterfaceItem)
        mnuIRevision.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuITaskManagerConfigure.Text", InterfaceItem)
        mnuITaskManagerConfigure.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIIncludeTaskManager.Text", InterfaceItem)
        mnuIIncludeTaskManager.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIRemoveTaskManager.Text", InterfaceItem)
        mnuIRemoveTaskManager.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIBackgroundColourChange.Text", InterfaceItem)
        mnuIBackgroundColourChange.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuIInsertBackgroundColourChange.Text", InterfaceItem)
        mnuIInsertBackgroundColourChange.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuISetDefaultBackgroundColour.Text", InterfaceItem)
        mnuISetDefaultBackgroundColour.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuISubmitResultsOption.Text", InterfaceItem)
        mnuISubmitResultsOption.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIIncludeSubmitOption.Text", InterfaceItem)
        mnuIIncludeSubmitOption.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuIRemoveSubmitOption.Text", InterfaceItem)
        mnuIRemoveSubmitOption.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuISetEMailAddress.Text", InterfaceItem)
        mnuISetEMailAddress.Text = InterfaceItem


        InterfaceItem = InterfaceChange("MenuISubmitCGI.Text", InterfaceItem)
        MenuISubmitCGI.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuIAdvanced.Text", InterfaceItem)
        ' This caption is fixed English here and is replaced with German just below when the
        ' interface language is "de". Every other language keeps the English text.
        mnuIAdvanced.Text = "Answer markers"

        If LangChoiceInterface = "de" Then
            mnuIAdvanced.Text = "Antwortbezeichnung"
            mnuIAdvancedFontSize.Text = "Keine"
        End If

        InterfaceItem = InterfaceChange("mnuIQuizFontSettings.Text", InterfaceItem)
        MnuIQuizFontSettings.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIBrowserFullScreenWindow.Text", InterfaceItem)
        mnuIBrowserWindowFullscreen.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuIBrowserNormalWindow.Text", InterfaceItem)
        mnuIBrowserWindowNormal.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuIBrowserWithoutToolbarWindow.Text", InterfaceItem)
        mnuIBrowserWindowMaxNoToolbar.Text = InterfaceItem


        InterfaceItem = InterfaceChange("mnuIQuizAccessRestrictions.Text", InterfaceItem)
        mnuIQuizAccessRestrictions.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIHideImmediateFeedback.Text", InterfaceItem)
        mnuIHideImmediateFeedback.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIHideImmediateFeedbackYes.Text", InterfaceItem)
        mnuIHideImmediateFeedbackYes.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuIHideImmediateFeedbackNo.Text", InterfaceItem)
        mnuIHideImmediateFeedbackNo.Text = InterfaceItem

        InterfaceItem = InterfaceChange("mnuISetQuizTimeout.Text", InterfaceItem)
        mnuISetQuizTimeout.Text = InterfaceItem


        ' Toolbar buttons read two keys each, one for the button Text and one for its ToolTipText.
        InterfaceItem = InterfaceChange("tlbBOpenQuiz.Text", InterfaceItem)
        tlbBOpenQuiz.Text = InterfaceItem
        tlbBOpenQuiz.Text = "Open Quiz"

        InterfaceItem = InterfaceChange("tlbBOpenQuiz.ToolTipText", InterfaceItem)
        tlbBOpenQuiz.ToolTipText = InterfaceItem


        InterfaceItem = InterfaceChange("tlbBSaveQuiz.Text", InterfaceItem)
        tlbBSaveQuiz.Text = InterfaceItem

        InterfaceItem = InterfaceChange("tlbBSaveQuiz.ToolTipText", InterfaceItem)
        tlbBSaveQuiz.ToolTipText = InterfaceItem

        InterfaceItem = InterfaceChange("tlbBGoFirstQuestion.Text", InterfaceItem)
        tlbBGoFirstQuestion.Text = "First Question"

        InterfaceItem = InterfaceChange("tlbBGoFirstQuestion.ToolTipText", InterfaceItem)
        tlbBGoFirstQuestion.ToolTipText = InterfaceItem


        InterfaceItem = InterfaceChange("tlbBPreviousQuestion.Text", InterfaceItem)
        tlbBPreviousQuestion.Text = InterfaceItem

        InterfaceItem = InterfaceChange("tlbBPreviousQuestion.ToolTipText", InterfaceItem)
        tlbBPreviousQuestion.ToolTipText = InterfaceItem


        InterfaceItem = InterfaceChange("tlbBNextQuestion.Text", InterfaceItem)
        tlbBNextQuestion.Text = InterfaceItem

        InterfaceItem = InterfaceChange("tlbBNextQuestion.ToolTipText", InterfaceItem)
        tlbBNextQuestion.ToolTipText = InterfaceItem

        InterfaceItem = InterfaceChange("tlbBGoLastQuestion.Text", InterfaceItem)
        tlbBGoLastQuestion.Text = "Last Question"

        InterfaceItem = InterfaceChange("tlbBGoLastQuestion.ToolTipText", InterfaceItem)
        tlbBGoLastQuestion.ToolTipText = InterfaceItem


        InterfaceItem = InterfaceChange("tlbBAddAnswer.Text", InterfaceItem)
        tlbBAddAnswer.Text = InterfaceItem
        tlbBAddAnswer.Text = "Add Answer"

        InterfaceItem = InterfaceChange("tlbBAddAnswer.ToolTipText", InterfaceItem)
        tlbBAddAnswer.ToolTipText = InterfaceItem


        InterfaceItem = InterfaceChange("tlbBInsertImage.Text", InterfaceItem)
        tlbBInsertImage.Text = InterfaceItem

        InterfaceItem = InterfaceChange("tlbBInsertImage.ToolTipText", InterfaceItem)
        tlbBInsertImage.ToolTipText = InterfaceItem

        InterfaceItem = InterfaceChange("tlbBDeleteQuestion.Text", InterfaceItem)
        tlbBDeleteQuestion.Text = InterfaceItem
        tlbBDeleteQuestion.Text = "Delete Question"

        InterfaceItem = InterfaceChange("tlbBDeleteQuestion.ToolTipText", InterfaceItem)
        ' Only the English interface has this tooltip replaced. Any other language keeps the text
        ' looked up on the line above.
        If LangChoiceInterface = "en" Then
            InterfaceItem = "Remove this question from the quiz"
        End If
        tlbBDeleteQuestion.ToolTipText = InterfaceItem


        InterfaceItem = InterfaceChange("tlbBViewQuiz.Text", InterfaceItem)
        tlbBViewQuiz.Text = InterfaceItem
        tlbBViewQuiz.Text = "View Quiz"

        InterfaceItem = InterfaceChange("tlbBViewQuiz.ToolTipText", InterfaceItem)
        tlbBViewQuiz.ToolTipText = InterfaceItem

        InterfaceItem = InterfaceChange("lblQuizNameDesc.Text", InterfaceItem)
        ' A few lines down, ResourcesManager.GetString assigns this same label again, so that
        ' later value is what the label finally shows.
        LblQuizNameDesc.Text = InterfaceItem

        InterfaceItem = InterfaceChange("lblQuestionDesc.Text", InterfaceItem)
        LblQuestionDesc.Text = InterfaceItem

        InterfaceItem = InterfaceChange("lblAllowWrittenAnswer.Text", InterfaceItem)
        lblAllowWrittenAnswer.Text = InterfaceItem

        ' From here on, captions come straight from ResourcesManager.GetString with the key passed
        ' in directly and no previous-item argument.
        LblQuestionNumberDesc.Text = ResourcesManager.GetString("lblQuestionNumberDesc.Text")
        LblQuizNameDesc.Text = ResourcesManager.GetString("lblQuizNameDesc.Text")
        rbYes.Text = ResourcesManager.GetString("ButtonYes.Text")
        rbNo.Text = ResourcesManager.GetString("ButtonNo.Text")
        lblImagePreview.Text = ResourcesManager.GetString("lblImagePreview.Text")
        RemoveAnswerButton.Text = ResourcesManager.GetString("Button1.Text")
        ' For every interface language except "de", this caption is replaced near the end of the
        ' method by a fixed English one.
        Button1.Text = ResourcesManager.GetString("Button1ImageInsert.Text")
        AddMediatoQuestionButton.Text = ResourcesManager.GetString("AddMediaButton.Text")
        lblImageHeight.Text = ResourcesManager.GetString("lblImageHeight.Text")
        lblImageWidth.Text = ResourcesManager.GetString("lblImageWidth.Text")
        BtnImageRemove.Text = ResourcesManager.GetString("btnImageRemove.Text")
        TipLabel.Text = ResourcesManager.GetString("TipLabel.Text")  'New for version 1.0.8.3

        'New for version 1.0.9.0 - changing the answer text boxes too
        panAnswers.Controls(0).Text = ResourcesManager.GetString("lblAnswer.Text") & " 1:"
        ' These indexes assume each answer row occupies three consecutive controls in panAnswers,
        ' with its label first. Answer 1 is at index 0, answer 2 at 3, and so on up to answer 5 at
        ' 12. For example, Controls(6) gets the lblAnswer text followed by " 3:". Changing the
        ' panel's control order or count moves these captions onto other controls, and only five
        ' rows are relabelled here.
        panAnswers.Controls(3).Text = ResourcesManager.GetString("lblAnswer.Text") & " 2:"
        panAnswers.Controls(6).Text = ResourcesManager.GetString("lblAnswer.Text") & " 3:"
        panAnswers.Controls(9).Text = ResourcesManager.GetString("lblAnswer.Text") & " 4:"
        panAnswers.Controls(12).Text = ResourcesManager.GetString("lblAnswer.Text") & " 5:"

        'end new

        If m_ProgramType = PROGRAM_TYPE.ProgramQuiz Then
            ' The window title reuses the format menu keys. ProgramQuiz takes the mnuISinglePage
            ' text, ProgramSinglePage takes the mnuISingleQuestion text, and ProgramRevision takes
            ' the mnuIRevision text. The three tests are separate Ifs on one value, so at most one
            ' of them runs, and any other program type leaves the title unchanged.
            InterfaceItem = InterfaceChange("mnuISinglePage.Text", InterfaceItem)
            Me.Text = "Multiple Choice Quiz Maker - Template: " & InterfaceItem
        End If

        If m_ProgramType = PROGRAM_TYPE.ProgramSinglePage Then
            InterfaceItem = InterfaceChange("mnuISingleQuestion.Text", InterfaceItem)
            Me.Text = "Multiple Choice Quiz Maker - Template: " & InterfaceItem
        End If

        If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
            InterfaceItem = InterfaceChange("mnuIRevision.Text", InterfaceItem)
            Me.Text = "Multiple Choice Quiz Maker - Template: " & InterfaceItem

        End If
        ' One ToolTip is built on the first call and cleared on each later call, and every
        ' tooltip set below belongs to this instance.
        Static TipAnswer As New ToolTip
        TipAnswer.RemoveAll()

        Dim intCounter As Integer

        ' UBound gives the last index, so every entry of m_Textfields gets the same big-edit hint.
        ' For an empty array, UBound returns -1 and the loop body does not run. The delay settings
        ' apply to the whole ToolTip, so setting them on each pass has the same effect as setting
        ' them once.
        For intCounter = 0 To UBound(m_Textfields)
            TipAnswer.AutoPopDelay = 5000   '5  seconds
            TipAnswer.InitialDelay = 500    '1/2 second
            TipAnswer.ReshowDelay = 500     '1/2 second
            TipAnswer.ShowAlways = True
            InterfaceItem = ResourcesManager.GetString("OpenBigEditToolTip.Text")
            TipAnswer.SetToolTip(m_Textfields(intCounter), InterfaceItem)
        Next

        'New to allow for writing large questions (Version 1.6.0.0)
        InterfaceItem = ResourcesManager.GetString("OpenBigEditToolTip.Text")
        ' The question box gets the same hint as the answer boxes, so a long question can be
        ' opened for editing in the same way.
        TipAnswer.SetToolTip(txtQuestion, InterfaceItem)
        'End new

        TipAnswer.SetToolTip(CheckBox1, " Giving the question top priority means that the quiz cannot be passed unless this question is answered correctly.")
        TipAnswer.SetToolTip(Panel1, "Set or leave as '0%' to use the original feedback messages.")
        TipAnswer.SetToolTip(ComboBox1, "Set or leave as '0%' to use the original feedback messages.")


        ' Any interface language other than "de" takes the English branch, including languages
        ' that have entries of their own in the lookups above.
        If LangChoiceInterface = "de" Then
            CheckBox1.Text = "Dieser Frage höhere Priorität zuweisen"
            Label1.Text = "Quiz bestanden mit ...?"
            TipAnswer.SetToolTip(CheckBox1, "Mit höherer Priorität gesetzt, kann das Quiz nicht bestanden werden ohne diese Frage richtig zu beantworten.")
            TipAnswer.SetToolTip(Panel1, "Auf '0%' setzen um das altbekannte feedback zu benutzen.")
            TipAnswer.SetToolTip(ComboBox1, "Auf '0%' setzen um das altbekannte feedback zu benutzen.")
        Else
            CheckBox1.Text = "Give this question top priority"
            Label1.Text = "Quiz pass mark ...?"
            TipAnswer.SetToolTip(CheckBox1, " Giving the question top priority means that the quiz can only be passed if this question is answered correctly.")
            TipAnswer.SetToolTip(Panel1, "Leave or set to '0%' to use the original feedback messages.")
            TipAnswer.SetToolTip(ComboBox1, "Leave or set to '0%' to use the original feedback messages.")
        End If


        'quick translations needed
        If LangChoiceInterface = "de" Then
            ' HelpButton1 and AnswerProperties get their captions here, overriding the HelpButton1
            ' lookup made near the top. For non-German interfaces, both are set once more in the
            ' block below.
            MnuViewOnline.Text = "Quiz online ansehen"
            MenuItem8.Text = "Fragen verschieben"
            AnswerProperties.Text = "Eigenschaften - Antworten"
            HelpButton1.Text = "Eigenschaften - Frage"
            mnuIRemoveBackgoundColourChange.Text = "Fragemarkierung"
        Else
            MnuViewOnline.Text = "View this quiz online"
            MenuItem8.Text = "Change question order"
            AnswerProperties.Text = "Answer properties ... ?"
            HelpButton1.Text = "Question properties ... ?"
            mnuIRemoveBackgoundColourChange.Text = "Question marker image"
        End If

        'quick translations couldn't fit into zip although this
        'translations were done in resources
        If LangChoiceInterface = "de" Then
            ' Like the blocks above, this one tests only for "de", so English is the default for
            ' every other language choice.
            MenuItem5.Text = "Ergebnisse per 'localhost server' verwalten"
            MenuScorm1.Text = "Über"
            MenuScorm2.Text = "Speichern"
            MenuItem14.Text = "Speichern als Datei zulassen?"
            mnuISaveToFileYes.Text = "Ja"
            mnuISaveToFileNo.Text = "Nein"
            MnuISaveToFileAbout.Text = "Über"
            MenuIRefresh.Text = "Browseraktualisieren erlauben?"
            MenuRefreshYes.Text = "Ja"
            MenuRefreshNo.Text = "Nein"
            MenuAboutRefresh.Text = "Über"
            'v1.7
            mnuIAdvancedFontSize.Text = "Keine"
        Else
            MenuItem5.Text = "Send results to my localhost"
            MenuScorm1.Text = "About"
            MenuScorm2.Text = "Save"
            MenuItem14.Text = "Allow save results to file option?"
            mnuISaveToFileYes.Text = "Yes"
            mnuISaveToFileNo.Text = "No"
            MnuISaveToFileAbout.Text = "About"
            MenuIRefresh.Text = "Allow browser refresh?"
            MenuRefreshYes.Text = "Yes"
            MenuRefreshNo.Text = "No"
            MenuAboutRefresh.Text = "About"
            'v1.7
            mnuIAdvancedFontSize.Text = "None"
            ' These three assignments replace captions set earlier in this method, which makes
            ' them the final English text for those controls.
            Button1.Text = "Insert image"
            HelpButton1.Text = "Question properties"
            AnswerProperties.Text = "Answer properties"
        End If
    End Sub

    ''' <summary>
    ''' Starts a blank quiz. The save prompt appears only when the quiz is marked modified and has a
    ''' real title; an untitled quiz or one with an empty title is cleared without asking.
    ''' </summary>
    Private Sub mnuINew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuINew.Click
        If MCQuizObj.m_QuizModifed = True And _
            MCQuizObj.m_QuizTitle <> "Untitled" And _
            MCQuizObj.m_QuizTitle <> "" Then
            Dim Answer As MsgBoxResult
            Dim InterfaceItem As String
            InterfaceItem = ""
            InterfaceItem = InterfaceChange("SaveWarning.Text", InterfaceItem)
            Answer = MsgBox(InterfaceItem, _
                MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Save")
            ' With the YesNo style, MsgBox returns only Yes or No. Yes leaves the handler with
            ' nothing cleared so the user can save first, while No goes on to the reset.
            If Answer = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        ' The Try block ends in Exit Sub, so the code after End Try runs only when a step inside
        ' has thrown. The empty Catch discards the exception itself.
        Try
            ' Save writes the setting out immediately instead of leaving it until the application
            ' exits.
            My.Settings.QuizTitle = "Unknown"
            My.Settings.Save()


            RemoveAnswer()
            RemoveAnswer()
            txtQuestion.Text = ""
            txtQuizTitle.Text = ""
            pbPreview.BorderStyle = BorderStyle.None
            txtQuizTitle.Focus()

            ' The preview goes back to 110 by 60 pixels with no image and no border, and the
            ' current picture reference is dropped.
            CurrentPicture = Nothing
            pbPreview.Height = 60
            pbPreview.Width = 110
            pbPreview.Image = Nothing

            PanelHide.Visible = True

            Dim intCounter As Integer
            ' Only the text is cleared; the boxes themselves remain in m_Textfields.
            For intCounter = 0 To m_Textfields.Length - 1
                m_Textfields(intCounter).Text = ""

            Next

            ' Setting these members to Nothing leaves MCQuizObj with no question data. Code that
            ' reads them before a new question is stored gets Nothing.
            MCQuizObj.m_AnswerObj = Nothing
            MCQuizObj.m_Hints = Nothing
            MCQuizObj.m_Question = Nothing
            MCQuizObj.m_Hints = Nothing
            MCQuizObj.m_WrittenAnswer = Nothing
            MCQuizObj.m_Answers = Nothing
            MCQuizObj.m_CorrectAnswer = Nothing
            MCQuizObj.m_Images = Nothing
            MCQuizObj.m_Critical = Nothing
            'new v1.7
            ReDim AnsTips(7, 0)
            ' ReDim without Preserve discards the old tips and leaves eight rows by one column.
            ' Each cell is then set to an empty string, so later reads of AnsTips(i, 0) get ""
            ' rather than Nothing.
            AnsTips(0, 0) = ""
            AnsTips(1, 0) = ""
            AnsTips(2, 0) = ""
            AnsTips(3, 0) = ""
            AnsTips(4, 0) = ""
            AnsTips(5, 0) = ""
            AnsTips(6, 0) = ""
            AnsTips(7, 0) = ""
            'end new
            ReDim MultiAnswers(0)
            ' MultiAnswers keeps one element at its type's default value, while
            ' QuestionExplanation's single slot is set to an empty string.
            ReDim QuestionExplanation(0)
            QuestionExplanation(0) = ""

            MCQuizObj.m_Question = Nothing
            LblQuestionNumber.Text = "1"
            ' The current question index matches the "1" shown in LblQuestionNumber.
            m_CurrentQuestion = 1

            MCQuizObj.QuizModified = False
            ' "Untitled" is the title the save prompt above skips. A second New therefore asks
            ' nothing until the title is changed away from "Untitled".
            MCQuizObj.m_QuizTitle = "Untitled"
            MCQuizObj.m_Filename = "Untitled.MCQuiz"
            ' QuizRestoreName follows the new filename, so both refer to Untitled.MCQuiz.
            QuizRestoreName = MCQuizObj.m_Filename
            ' GetQuizStatus is called only after the title, filename and modified flag have been
            ' reset.
            GetQuizStatus()
            MakeQuizWithSelectedQuestions.Visible = False
            PictureBox1.Visible = False
            PictureBox3.Visible = False
            GoToQuestionButton.Visible = False
            Exit Sub

        Catch
        End Try
        ' This is the fallback path. It repeats the per-answer array reset, because the throw may
        ' have come before that reset ran. OpenNewMainWindow is called before this form closes, so it runs
        ' while the form is still open.
        NewQuizStart = 1
        'new v1.7
        ReDim AnsTips(7, 0)
        AnsTips(0, 0) = ""
        AnsTips(1, 0) = ""
        AnsTips(2, 0) = ""
        AnsTips(3, 0) = ""
        AnsTips(4, 0) = ""
        AnsTips(5, 0) = ""
        AnsTips(6, 0) = ""
        AnsTips(7, 0) = ""
        'end new
        ReDim MultiAnswers(0)
        ReDim QuestionExplanation(0)
        QuestionExplanation(0) = ""

        GoToQuestionButton.Visible = False
        OpenNewMainWindow()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Overriding ResetText with an empty body means a call to ResetText on this form leaves its
    ''' Text unchanged, so the title set in ChangeInterface stays in place.
    ''' </summary>
    Public Overrides Sub ResetText()
    End Sub

End Class
