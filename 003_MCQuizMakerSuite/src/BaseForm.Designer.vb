<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mnuBaseForm = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuIFile = New System.Windows.Forms.MenuItem
        Me.mnuINew = New System.Windows.Forms.MenuItem
        Me.mnuIOpen = New System.Windows.Forms.MenuItem
        Me.mnuISave = New System.Windows.Forms.MenuItem
        Me.mnuISaveAs = New System.Windows.Forms.MenuItem
        Me.mnuIHTMLDocument = New System.Windows.Forms.MenuItem
        Me.mnuIEncryptedHTMLDoc = New System.Windows.Forms.MenuItem
        Me.mnuIWebArchive = New System.Windows.Forms.MenuItem
        Me.mnuIPHPFile = New System.Windows.Forms.MenuItem
        Me.MenuScorm = New System.Windows.Forms.MenuItem
        Me.MenuScorm1 = New System.Windows.Forms.MenuItem
        Me.MenuScorm2 = New System.Windows.Forms.MenuItem
        Me.mnuIQuizImport = New System.Windows.Forms.MenuItem
        Me.mnuISep1 = New System.Windows.Forms.MenuItem
        Me.mnuIFtpUpload = New System.Windows.Forms.MenuItem
        Me.MnuViewOnline = New System.Windows.Forms.MenuItem
        Me.mnuISep2 = New System.Windows.Forms.MenuItem
        Me.mnuIPrint = New System.Windows.Forms.MenuItem
        Me.mnuISep3 = New System.Windows.Forms.MenuItem
        Me.mnuIExit = New System.Windows.Forms.MenuItem
        Me.mnuIEdit = New System.Windows.Forms.MenuItem
        Me.MnuIUndo = New System.Windows.Forms.MenuItem
        Me.mnuISep4 = New System.Windows.Forms.MenuItem
        Me.mnuICut = New System.Windows.Forms.MenuItem
        Me.mnuICopy = New System.Windows.Forms.MenuItem
        Me.mnuIPaste = New System.Windows.Forms.MenuItem
        Me.mnuITools = New System.Windows.Forms.MenuItem
        Me.mnuITaskManagerConfigure = New System.Windows.Forms.MenuItem
        Me.mnuIIncludeTaskManager = New System.Windows.Forms.MenuItem
        Me.mnuIRemoveTaskManager = New System.Windows.Forms.MenuItem
        Me.mnuISep5 = New System.Windows.Forms.MenuItem
        Me.mnuIEditHTMLTemplate = New System.Windows.Forms.MenuItem
        Me.mnuIHTMLEditor = New System.Windows.Forms.MenuItem
        Me.mnuIEditWebArchiveTemplate = New System.Windows.Forms.MenuItem
        Me.mnuISep6 = New System.Windows.Forms.MenuItem
        Me.mnuIShowQuizStatus = New System.Windows.Forms.MenuItem
        Me.MenuIRsultsViewer = New System.Windows.Forms.MenuItem
        Me.mnuISep7 = New System.Windows.Forms.MenuItem
        Me.mnuIOptions = New System.Windows.Forms.MenuItem
        Me.mnuIInterfaceChoice = New System.Windows.Forms.MenuItem
        Me.mnuIInterfaceChangeProjectFolderLocation = New System.Windows.Forms.MenuItem
        Me.mnuIRestoreDefaultValues = New System.Windows.Forms.MenuItem
        Me.mnuQuiz = New System.Windows.Forms.MenuItem
        Me.mnuISinglePage = New System.Windows.Forms.MenuItem
        Me.mnuISingleQuestion = New System.Windows.Forms.MenuItem
        Me.mnuIRevision = New System.Windows.Forms.MenuItem
        Me.mnuIPlaytime = New System.Windows.Forms.MenuItem
        Me.mnuISep8 = New System.Windows.Forms.MenuItem
        Me.mnuRandomise = New System.Windows.Forms.MenuItem
        Me.mnuIRandomiseQuestions = New System.Windows.Forms.MenuItem
        Me.mnuIRandomiseAnswers = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuISep9 = New System.Windows.Forms.MenuItem
        Me.mnuISubmitResultsOption = New System.Windows.Forms.MenuItem
        Me.mnuIIncludeSubmitOption = New System.Windows.Forms.MenuItem
        Me.mnuIRemoveSubmitOption = New System.Windows.Forms.MenuItem
        Me.mnuISep10 = New System.Windows.Forms.MenuItem
        Me.mnuISetEMailAddress = New System.Windows.Forms.MenuItem
        Me.MenuISubmitCGI = New System.Windows.Forms.MenuItem
        Me.MenuIResultstoDatabase = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuISep11 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.mnuISaveToFileYes = New System.Windows.Forms.MenuItem
        Me.mnuISaveToFileNo = New System.Windows.Forms.MenuItem
        Me.MnuISaveToFileAbout = New System.Windows.Forms.MenuItem
        Me.mnuISecurity = New System.Windows.Forms.MenuItem
        Me.mnuIQuizAccessRestrictions = New System.Windows.Forms.MenuItem
        Me.mnuIBrowserWindow = New System.Windows.Forms.MenuItem
        Me.mnuIBrowserWindowNormal = New System.Windows.Forms.MenuItem
        Me.mnuIBrowserWindowMaxNoToolbar = New System.Windows.Forms.MenuItem
        Me.mnuIBrowserWindowFullscreen = New System.Windows.Forms.MenuItem
        Me.mnuISep12 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuISetQuizTimeout = New System.Windows.Forms.MenuItem
        Me.mnuIQuizFeedbackOptions = New System.Windows.Forms.MenuItem
        Me.mnuIShowCorrectAnswer = New System.Windows.Forms.MenuItem
        Me.mnuIShowCorrectAnswerYes = New System.Windows.Forms.MenuItem
        Me.mnuIShowCorrectAnswerNo = New System.Windows.Forms.MenuItem
        Me.mnuIHideImmediateFeedback = New System.Windows.Forms.MenuItem
        Me.mnuIHideImmediateFeedbackYes = New System.Windows.Forms.MenuItem
        Me.mnuIHideImmediateFeedbackNo = New System.Windows.Forms.MenuItem
        Me.MenuIRefresh = New System.Windows.Forms.MenuItem
        Me.MenuRefreshYes = New System.Windows.Forms.MenuItem
        Me.MenuRefreshNo = New System.Windows.Forms.MenuItem
        Me.MenuAboutRefresh = New System.Windows.Forms.MenuItem
        Me.mnuIEBook = New System.Windows.Forms.MenuItem
        Me.mnuIAddQuizToEBook = New System.Windows.Forms.MenuItem
        Me.mnuIViewEBokk = New System.Windows.Forms.MenuItem
        Me.mnuISep13 = New System.Windows.Forms.MenuItem
        Me.MenuIEBookCreate = New System.Windows.Forms.MenuItem
        Me.mnuIEBookSingle = New System.Windows.Forms.MenuItem
        Me.mnuIEBookCollection = New System.Windows.Forms.MenuItem
        Me.MenuICompileExe = New System.Windows.Forms.MenuItem
        Me.MenuICompileEBookCollection = New System.Windows.Forms.MenuItem
        Me.mnuIQuestionBank = New System.Windows.Forms.MenuItem
        Me.mnuIPutQuestions = New System.Windows.Forms.MenuItem
        Me.mnuIGetQuestions = New System.Windows.Forms.MenuItem
        Me.mnuISep14 = New System.Windows.Forms.MenuItem
        Me.MenuIBackupDB = New System.Windows.Forms.MenuItem
        Me.MenuIRestoreDB = New System.Windows.Forms.MenuItem
        Me.mnuIFormat = New System.Windows.Forms.MenuItem
        Me.mnuFontChange = New System.Windows.Forms.MenuItem
        Me.MnuIQuizFontSettings = New System.Windows.Forms.MenuItem
        Me.mnuIEditEBookTemplate = New System.Windows.Forms.MenuItem
        Me.mnuISep15 = New System.Windows.Forms.MenuItem
        Me.mnuIBackgroundColourChange = New System.Windows.Forms.MenuItem
        Me.mnuIInsertBackgroundColourChange = New System.Windows.Forms.MenuItem
        Me.mnuISetDefaultBackgroundColour = New System.Windows.Forms.MenuItem
        Me.mnuIIncludeSound = New System.Windows.Forms.MenuItem
        Me.mnuIFloatingMenu = New System.Windows.Forms.MenuItem
        Me.mnuIInsertFloatingMenu = New System.Windows.Forms.MenuItem
        Me.mnuIRemoveFloatingMenu = New System.Windows.Forms.MenuItem
        Me.mnuIGlobalImagePosition = New System.Windows.Forms.MenuItem
        Me.mnuIAlignImageLeft = New System.Windows.Forms.MenuItem
        Me.mnuIAlignImageMiddle = New System.Windows.Forms.MenuItem
        Me.mnuIAlignImageRight = New System.Windows.Forms.MenuItem
        Me.mnuISep16 = New System.Windows.Forms.MenuItem
        Me.mnuIRemoveImageBorder = New System.Windows.Forms.MenuItem
        Me.mnuIRemoveBackgoundColourChange = New System.Windows.Forms.MenuItem
        Me.mnuIAdvanced = New System.Windows.Forms.MenuItem
        Me.mnuIAdvancedFontSize = New System.Windows.Forms.MenuItem
        Me.mnuIAdvancedFontColour = New System.Windows.Forms.MenuItem
        Me.mnuIAdvancedLanguage = New System.Windows.Forms.MenuItem
        Me.MenuItemUnicode = New System.Windows.Forms.MenuItem
        Me.MenuIUnicodeEnabled = New System.Windows.Forms.MenuItem
        Me.MenuIUnicodeDisabled = New System.Windows.Forms.MenuItem
        Me.MnuIHelp = New System.Windows.Forms.MenuItem
        Me.MnuIHelpTopic = New System.Windows.Forms.MenuItem
        Me.mnuISep17 = New System.Windows.Forms.MenuItem
        Me.MnuIAbout = New System.Windows.Forms.MenuItem
        Me.tlbBaseForm = New System.Windows.Forms.ToolBar
        Me.tlbBOpenQuiz = New System.Windows.Forms.ToolBarButton
        Me.tlbBSaveQuiz = New System.Windows.Forms.ToolBarButton
        Me.tlbBGoFirstQuestion = New System.Windows.Forms.ToolBarButton
        Me.tlbBPreviousQuestion = New System.Windows.Forms.ToolBarButton
        Me.tlbBNextQuestion = New System.Windows.Forms.ToolBarButton
        Me.tlbBGoLastQuestion = New System.Windows.Forms.ToolBarButton
        Me.tlbBAddAnswer = New System.Windows.Forms.ToolBarButton
        Me.tlbBDeleteQuestion = New System.Windows.Forms.ToolBarButton
        Me.tlbBInsertImage = New System.Windows.Forms.ToolBarButton
        Me.tlbBViewQuiz = New System.Windows.Forms.ToolBarButton
        Me.SuspendLayout()
        '
        'mnuBaseForm
        '
        Me.mnuBaseForm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIFile, Me.mnuIEdit, Me.mnuITools, Me.mnuQuiz, Me.mnuISecurity, Me.mnuIEBook, Me.mnuIQuestionBank, Me.mnuIFormat, Me.MnuIHelp})
        '
        'mnuIFile
        '
        Me.mnuIFile.Index = 0
        Me.mnuIFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuINew, Me.mnuIOpen, Me.mnuISave, Me.mnuISaveAs, Me.mnuIQuizImport, Me.mnuISep1, Me.mnuIFtpUpload, Me.MnuViewOnline, Me.mnuISep2, Me.mnuIPrint, Me.mnuISep3, Me.mnuIExit})
        Me.mnuIFile.Text = "&File"
        '
        'mnuINew
        '
        Me.mnuINew.Index = 0
        Me.mnuINew.Text = "&New"
        '
        'mnuIOpen
        '
        Me.mnuIOpen.Index = 1
        Me.mnuIOpen.Visible = False
        Me.mnuIOpen.Text = "&Open ..."
        '
        'mnuISave
        '
        Me.mnuISave.Index = 2
        Me.mnuISave.Text = "&Save"
        '
        'mnuISaveAs
        '
        Me.mnuISaveAs.Index = 3
        Me.mnuISaveAs.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIHTMLDocument, Me.mnuIEncryptedHTMLDoc, Me.mnuIWebArchive, Me.mnuIPHPFile, Me.MenuScorm})
        Me.mnuISaveAs.Text = "Save &as ..."
        '
        'mnuIHTMLDocument
        '
        Me.mnuIHTMLDocument.Index = 0
        Me.mnuIHTMLDocument.Text = "HTML Document (.html file)"
        '
        'mnuIEncryptedHTMLDoc
        '
        Me.mnuIEncryptedHTMLDoc.Index = 1
        Me.mnuIEncryptedHTMLDoc.Visible = False
        Me.mnuIEncryptedHTMLDoc.Text = "Encrypted HTML Document (.html file)"
        '
        'mnuIWebArchive
        '
        Me.mnuIWebArchive.Index = 2
        Me.mnuIWebArchive.Text = "Microsoft Web Archive (.mht file)"
        '
        'mnuIPHPFile
        '
        Me.mnuIPHPFile.Index = 3
        Me.mnuIPHPFile.Visible = False
        Me.mnuIPHPFile.Text = "EBook (.exe file)"
        '
        'MenuScorm
        '
        Me.MenuScorm.Index = 4
        Me.MenuScorm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuScorm1, Me.MenuScorm2})
        Me.MenuScorm.Text = "SCORM package (.zip file)"
        '
        'MenuScorm1
        '
        Me.MenuScorm1.Index = 0
        Me.MenuScorm1.Text = "About"
        '
        'MenuScorm2
        '
        Me.MenuScorm2.Index = 1
        Me.MenuScorm2.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.MenuScorm2.Text = "Save"
        '
        'mnuIQuizImport
        '
        Me.mnuIQuizImport.Index = 4
        Me.mnuIQuizImport.Text = "&Import a quiz ..."
        '
        'mnuISep1
        '
        Me.mnuISep1.Index = 5
        Me.mnuISep1.Text = "-"
        '
        'mnuIFtpUpload
        '
        Me.mnuIFtpUpload.Index = 6
        Me.mnuIFtpUpload.Text = "Upload this quiz to my server"
        '
        'MnuViewOnline
        '
        Me.MnuViewOnline.Index = 7
        Me.MnuViewOnline.Text = "View this quiz online"
        '
        'mnuISep2
        '
        Me.mnuISep2.Index = 8
        Me.mnuISep2.Text = "-"
        '
        'mnuIPrint
        '
        Me.mnuIPrint.Index = 9
        Me.mnuIPrint.Text = "&Print"
        '
        'mnuISep3
        '
        Me.mnuISep3.Index = 10
        Me.mnuISep3.Text = "-"
        '
        'mnuIExit
        '
        Me.mnuIExit.Index = 11
        Me.mnuIExit.Text = "E&xit"
        '
        'mnuIEdit
        '
        Me.mnuIEdit.Index = 1
        Me.mnuIEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuIUndo, Me.mnuISep4, Me.mnuICut, Me.mnuICopy, Me.mnuIPaste})
        Me.mnuIEdit.Text = "&Edit"
        '
        'MnuIUndo
        '
        Me.MnuIUndo.Index = 0
        Me.MnuIUndo.Text = "&Undo"
        '
        'mnuISep4
        '
        Me.mnuISep4.Index = 1
        Me.mnuISep4.Text = "-"
        '
        'mnuICut
        '
        Me.mnuICut.Index = 2
        Me.mnuICut.Text = "Cu&t"
        '
        'mnuICopy
        '
        Me.mnuICopy.Index = 3
        Me.mnuICopy.Text = "&Copy"
        '
        'mnuIPaste
        '
        Me.mnuIPaste.Index = 4
        Me.mnuIPaste.Text = "&Paste"
        '
        'mnuITools
        '
        Me.mnuITools.Index = 2
        Me.mnuITools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuITaskManagerConfigure, Me.mnuIIncludeTaskManager, Me.mnuIRemoveTaskManager, Me.mnuISep5, Me.mnuIEditHTMLTemplate, Me.mnuIHTMLEditor, Me.mnuIEditWebArchiveTemplate, Me.mnuISep6, Me.mnuIShowQuizStatus, Me.MenuIRsultsViewer, Me.mnuISep7, Me.mnuIOptions})
        Me.mnuITools.Text = "&Tools"
        '
        'mnuITaskManagerConfigure
        '
        Me.mnuITaskManagerConfigure.Index = 0
        Me.mnuITaskManagerConfigure.Text = "Create and configure your Task Manager"
        '
        'mnuIIncludeTaskManager
        '
        Me.mnuIIncludeTaskManager.Index = 1
        Me.mnuIIncludeTaskManager.Text = "Include a Task Manager link in this quiz"
        '
        'mnuIRemoveTaskManager
        '
        Me.mnuIRemoveTaskManager.Index = 2
        Me.mnuIRemoveTaskManager.Checked = True
        Me.mnuIRemoveTaskManager.Text = "Do not include a Task Manager link in this quiz"
        '
        'mnuISep5
        '
        Me.mnuISep5.Index = 3
        Me.mnuISep5.Text = "-"
        '
        'mnuIEditHTMLTemplate
        '
        Me.mnuIEditHTMLTemplate.Index = 4
        Me.mnuIEditHTMLTemplate.Text = "Edit the template"
        '
        'mnuIHTMLEditor
        '
        Me.mnuIHTMLEditor.Index = 5
        Me.mnuIHTMLEditor.Text = "HTML Editor"
        '
        'mnuIEditWebArchiveTemplate
        '
        Me.mnuIEditWebArchiveTemplate.Index = 6
        Me.mnuIEditWebArchiveTemplate.Text = "Quiz Import Wizard"
        '
        'mnuISep6
        '
        Me.mnuISep6.Index = 7
        Me.mnuISep6.Text = "-"
        '
        'mnuIShowQuizStatus
        '
        Me.mnuIShowQuizStatus.Index = 8
        Me.mnuIShowQuizStatus.Text = "Show quiz status"
        '
        'MenuIRsultsViewer
        '
        Me.MenuIRsultsViewer.Index = 9
        Me.MenuIRsultsViewer.Text = "Results viewer"
        '
        'mnuISep7
        '
        Me.mnuISep7.Index = 10
        Me.mnuISep7.Text = "-"
        '
        'mnuIOptions
        '
        Me.mnuIOptions.Index = 11
        Me.mnuIOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIInterfaceChoice, Me.mnuIInterfaceChangeProjectFolderLocation, Me.mnuIRestoreDefaultValues})
        Me.mnuIOptions.Text = "Options"
        '
        'mnuIInterfaceChoice
        '
        Me.mnuIInterfaceChoice.Index = 0
        Me.mnuIInterfaceChoice.Text = "Interface language ..."
        '
        'mnuIInterfaceChangeProjectFolderLocation
        '
        Me.mnuIInterfaceChangeProjectFolderLocation.Index = 1
        Me.mnuIInterfaceChangeProjectFolderLocation.Text = "Projects folder location ..."
        '
        'mnuIRestoreDefaultValues
        '
        Me.mnuIRestoreDefaultValues.Index = 2
        Me.mnuIRestoreDefaultValues.Text = "Restore default values"
        '
        'mnuQuiz
        '
        Me.mnuQuiz.Index = 3
        Me.mnuQuiz.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuISinglePage, Me.mnuISingleQuestion, Me.mnuIRevision, Me.mnuIPlaytime, Me.mnuISep8, Me.mnuRandomise, Me.MenuItem8, Me.mnuISep9, Me.mnuISubmitResultsOption})
        Me.mnuQuiz.Text = "&Quiz"
        '
        'mnuISinglePage
        '
        Me.mnuISinglePage.Index = 0
        Me.mnuISinglePage.Checked = True
        Me.mnuISinglePage.Text = "Single Page Template"
        '
        'mnuISingleQuestion
        '
        Me.mnuISingleQuestion.Index = 1
        Me.mnuISingleQuestion.Text = "Single Question Template"
        '
        'mnuIRevision
        '
        Me.mnuIRevision.Index = 2
        Me.mnuIRevision.Text = "Revision Template"
        '
        'mnuIPlaytime
        '
        Me.mnuIPlaytime.Index = 3
        Me.mnuIPlaytime.Text = "Playtime Template"
        '
        'mnuISep8
        '
        Me.mnuISep8.Index = 4
        Me.mnuISep8.Text = "-"
        '
        'mnuRandomise
        '
        Me.mnuRandomise.Index = 5
        Me.mnuRandomise.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIRandomiseQuestions, Me.mnuIRandomiseAnswers})
        Me.mnuRandomise.Text = "Randomise"
        '
        'mnuIRandomiseQuestions
        '
        Me.mnuIRandomiseQuestions.Index = 0
        Me.mnuIRandomiseQuestions.Text = "Questions"
        '
        'mnuIRandomiseAnswers
        '
        Me.mnuIRandomiseAnswers.Index = 1
        Me.mnuIRandomiseAnswers.Text = "Answers"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 6
        Me.MenuItem8.Text = "Change question order"
        '
        'mnuISep9
        '
        Me.mnuISep9.Index = 7
        Me.mnuISep9.Text = "-"
        '
        'mnuISubmitResultsOption
        '
        Me.mnuISubmitResultsOption.Index = 8
        Me.mnuISubmitResultsOption.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIIncludeSubmitOption, Me.mnuIRemoveSubmitOption, Me.mnuISep10, Me.mnuISetEMailAddress, Me.MenuISubmitCGI, Me.MenuIResultstoDatabase, Me.MenuItem5, Me.mnuISep11, Me.MenuItem14})
        Me.mnuISubmitResultsOption.Text = "Submit results"
        '
        'mnuIIncludeSubmitOption
        '
        Me.mnuIIncludeSubmitOption.Index = 0
        Me.mnuIIncludeSubmitOption.Text = "Include the submit option"
        '
        'mnuIRemoveSubmitOption
        '
        Me.mnuIRemoveSubmitOption.Index = 1
        Me.mnuIRemoveSubmitOption.Text = "Remove the submit option"
        '
        'mnuISep10
        '
        Me.mnuISep10.Index = 2
        Me.mnuISep10.Text = "-"
        '
        'mnuISetEMailAddress
        '
        Me.mnuISetEMailAddress.Index = 3
        Me.mnuISetEMailAddress.Text = "Send results by e-mail ..."
        '
        'MenuISubmitCGI
        '
        Me.MenuISubmitCGI.Index = 4
        Me.MenuISubmitCGI.Text = "Send results with my CGI mailer ..."
        '
        'MenuIResultstoDatabase
        '
        Me.MenuIResultstoDatabase.Index = 5
        Me.MenuIResultstoDatabase.Text = "Send results to my results data bank ..."
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 6
        Me.MenuItem5.Text = "Send results to my localhost server ..."
        '
        'mnuISep11
        '
        Me.mnuISep11.Index = 7
        Me.mnuISep11.Text = "-"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 8
        Me.MenuItem14.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuISaveToFileYes, Me.mnuISaveToFileNo, Me.MnuISaveToFileAbout})
        Me.MenuItem14.Text = "Allow save results to file option?"
        '
        'mnuISaveToFileYes
        '
        Me.mnuISaveToFileYes.Index = 0
        Me.mnuISaveToFileYes.Text = "Yes"
        '
        'mnuISaveToFileNo
        '
        Me.mnuISaveToFileNo.Index = 1
        Me.mnuISaveToFileNo.Checked = True
        Me.mnuISaveToFileNo.Text = "No"
        '
        'MnuISaveToFileAbout
        '
        Me.MnuISaveToFileAbout.Index = 2
        Me.MnuISaveToFileAbout.Text = "About"
        '
        'mnuISecurity
        '
        Me.mnuISecurity.Index = 4
        Me.mnuISecurity.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIQuizAccessRestrictions, Me.mnuIBrowserWindow, Me.mnuISetQuizTimeout, Me.mnuIQuizFeedbackOptions, Me.MenuIRefresh})
        Me.mnuISecurity.Text = "&Security"
        '
        'mnuIQuizAccessRestrictions
        '
        Me.mnuIQuizAccessRestrictions.Index = 0
        Me.mnuIQuizAccessRestrictions.Text = "Quiz access restrictions ..."
        '
        'mnuIBrowserWindow
        '
        Me.mnuIBrowserWindow.Index = 1
        Me.mnuIBrowserWindow.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIBrowserWindowNormal, Me.mnuIBrowserWindowMaxNoToolbar, Me.mnuIBrowserWindowFullscreen, Me.mnuISep12, Me.MenuItem9})
        Me.mnuIBrowserWindow.Text = "Browser window"
        '
        'mnuIBrowserWindowNormal
        '
        Me.mnuIBrowserWindowNormal.Index = 0
        Me.mnuIBrowserWindowNormal.Checked = True
        Me.mnuIBrowserWindowNormal.Text = "Normal window"
        '
        'mnuIBrowserWindowMaxNoToolbar
        '
        Me.mnuIBrowserWindowMaxNoToolbar.Index = 1
        Me.mnuIBrowserWindowMaxNoToolbar.Text = "Maximised window without toolbar"
        '
        'mnuIBrowserWindowFullscreen
        '
        Me.mnuIBrowserWindowFullscreen.Index = 2
        Me.mnuIBrowserWindowFullscreen.Text = "Full screen"
        '
        'mnuISep12
        '
        Me.mnuISep12.Index = 3
        Me.mnuISep12.Text = "-"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 4
        Me.MenuItem9.Text = "About"
        '
        'mnuISetQuizTimeout
        '
        Me.mnuISetQuizTimeout.Index = 2
        Me.mnuISetQuizTimeout.Text = "Quiz timeout ..."
        '
        'mnuIQuizFeedbackOptions
        '
        Me.mnuIQuizFeedbackOptions.Index = 3
        Me.mnuIQuizFeedbackOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIShowCorrectAnswer, Me.mnuIHideImmediateFeedback})
        Me.mnuIQuizFeedbackOptions.Text = "Quiz feedback options"
        '
        'mnuIShowCorrectAnswer
        '
        Me.mnuIShowCorrectAnswer.Index = 0
        Me.mnuIShowCorrectAnswer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIShowCorrectAnswerYes, Me.mnuIShowCorrectAnswerNo})
        Me.mnuIShowCorrectAnswer.Text = "Show the correct answer"
        '
        'mnuIShowCorrectAnswerYes
        '
        Me.mnuIShowCorrectAnswerYes.Index = 0
        Me.mnuIShowCorrectAnswerYes.Checked = True
        Me.mnuIShowCorrectAnswerYes.Text = "Yes"
        '
        'mnuIShowCorrectAnswerNo
        '
        Me.mnuIShowCorrectAnswerNo.Index = 1
        Me.mnuIShowCorrectAnswerNo.Text = "No"
        '
        'mnuIHideImmediateFeedback
        '
        Me.mnuIHideImmediateFeedback.Index = 1
        Me.mnuIHideImmediateFeedback.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIHideImmediateFeedbackYes, Me.mnuIHideImmediateFeedbackNo})
        Me.mnuIHideImmediateFeedback.Text = "Hide immediate feedback"
        '
        'mnuIHideImmediateFeedbackYes
        '
        Me.mnuIHideImmediateFeedbackYes.Index = 0
        Me.mnuIHideImmediateFeedbackYes.Text = "Yes"
        '
        'mnuIHideImmediateFeedbackNo
        '
        Me.mnuIHideImmediateFeedbackNo.Index = 1
        Me.mnuIHideImmediateFeedbackNo.Checked = True
        Me.mnuIHideImmediateFeedbackNo.Text = "No"
        '
        'MenuIRefresh
        '
        Me.MenuIRefresh.Index = 4
        Me.MenuIRefresh.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuRefreshYes, Me.MenuRefreshNo, Me.MenuAboutRefresh})
        Me.MenuIRefresh.Text = "Allow browser refresh?"
        '
        'MenuRefreshYes
        '
        Me.MenuRefreshYes.Index = 0
        Me.MenuRefreshYes.Checked = True
        Me.MenuRefreshYes.Text = "Yes"
        '
        'MenuRefreshNo
        '
        Me.MenuRefreshNo.Index = 1
        Me.MenuRefreshNo.Text = "No"
        '
        'MenuAboutRefresh
        '
        Me.MenuAboutRefresh.Index = 2
        Me.MenuAboutRefresh.Text = "About"
        '
        'mnuIEBook
        '
        Me.mnuIEBook.Index = 5
        Me.mnuIEBook.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIAddQuizToEBook, Me.mnuIViewEBokk, Me.mnuISep13, Me.MenuIEBookCreate, Me.MenuICompileExe, Me.MenuICompileEBookCollection})
        Me.mnuIEBook.Text = "E&Book"
        '
        'mnuIAddQuizToEBook
        '
        Me.mnuIAddQuizToEBook.Index = 0
        Me.mnuIAddQuizToEBook.Text = "Include this quiz in my EBook collection"
        '
        'mnuIViewEBokk
        '
        Me.mnuIViewEBokk.Index = 1
        Me.mnuIViewEBokk.Text = "View my EBook collection"
        '
        'mnuISep13
        '
        Me.mnuISep13.Index = 2
        Me.mnuISep13.Text = "-"
        '
        'MenuIEBookCreate
        '
        Me.MenuIEBookCreate.Index = 3
        Me.MenuIEBookCreate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIEBookSingle, Me.mnuIEBookCollection})
        Me.MenuIEBookCreate.Text = "Create an EBook"
        '
        'mnuIEBookSingle
        '
        Me.mnuIEBookSingle.Index = 0
        Me.mnuIEBookSingle.Text = "Current Quiz"
        '
        'mnuIEBookCollection
        '
        Me.mnuIEBookCollection.Index = 1
        Me.mnuIEBookCollection.Text = "My Collection"
        '
        'MenuICompileExe
        '
        Me.MenuICompileExe.Index = 4
        Me.MenuICompileExe.Text = "Compile this quiz (.exe file)"
        '
        'MenuICompileEBookCollection
        '
        Me.MenuICompileEBookCollection.Index = 5
        Me.MenuICompileEBookCollection.Text = "Compile my EBook collection (.exe file)"
        '
        'mnuIQuestionBank
        '
        Me.mnuIQuestionBank.Index = 6
        Me.mnuIQuestionBank.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIPutQuestions, Me.mnuIGetQuestions, Me.mnuISep14, Me.MenuIBackupDB, Me.MenuIRestoreDB})
        Me.mnuIQuestionBank.Text = "Question &bank"
        '
        'mnuIPutQuestions
        '
        Me.mnuIPutQuestions.Index = 0
        Me.mnuIPutQuestions.Text = "Put this question in the question bank"
        '
        'mnuIGetQuestions
        '
        Me.mnuIGetQuestions.Index = 1
        Me.mnuIGetQuestions.Text = "Fetch questions from the question bank"
        '
        'mnuISep14
        '
        Me.mnuISep14.Index = 2
        Me.mnuISep14.Text = "-"
        '
        'MenuIBackupDB
        '
        Me.MenuIBackupDB.Index = 3
        Me.MenuIBackupDB.Text = "Back up the question bank"
        '
        'MenuIRestoreDB
        '
        Me.MenuIRestoreDB.Index = 4
        Me.MenuIRestoreDB.Text = "Restore the question bank"
        '
        'mnuIFormat
        '
        Me.mnuIFormat.Index = 7
        Me.mnuIFormat.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFontChange, Me.MnuIQuizFontSettings, Me.mnuIEditEBookTemplate, Me.mnuISep15, Me.mnuIBackgroundColourChange, Me.mnuIIncludeSound, Me.mnuIFloatingMenu, Me.mnuIGlobalImagePosition, Me.mnuIRemoveBackgoundColourChange, Me.mnuIAdvanced, Me.MenuItemUnicode})
        Me.mnuIFormat.Text = "F&ormat"
        '
        'mnuFontChange
        '
        Me.mnuFontChange.Index = 0
        Me.mnuFontChange.Text = "Authoring font ..."
        '
        'MnuIQuizFontSettings
        '
        Me.MnuIQuizFontSettings.Index = 1
        Me.MnuIQuizFontSettings.Text = "Quiz font ..."
        '
        'mnuIEditEBookTemplate
        '
        Me.mnuIEditEBookTemplate.Index = 2
        Me.mnuIEditEBookTemplate.Text = "Authoring screen colour ..."
        '
        'mnuISep15
        '
        Me.mnuISep15.Index = 3
        Me.mnuISep15.Text = "-"
        '
        'mnuIBackgroundColourChange
        '
        Me.mnuIBackgroundColourChange.Index = 4
        Me.mnuIBackgroundColourChange.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIInsertBackgroundColourChange, Me.mnuISetDefaultBackgroundColour})
        Me.mnuIBackgroundColourChange.Text = "Quiz background"
        '
        'mnuIInsertBackgroundColourChange
        '
        Me.mnuIInsertBackgroundColourChange.Index = 0
        Me.mnuIInsertBackgroundColourChange.Text = "Background image or colour ..."
        '
        'mnuISetDefaultBackgroundColour
        '
        Me.mnuISetDefaultBackgroundColour.Index = 1
        Me.mnuISetDefaultBackgroundColour.Text = "Default background colour"
        '
        'mnuIIncludeSound
        '
        Me.mnuIIncludeSound.Index = 5
        Me.mnuIIncludeSound.Text = "Sound ..."
        '
        'mnuIFloatingMenu
        '
        Me.mnuIFloatingMenu.Index = 6
        Me.mnuIFloatingMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIInsertFloatingMenu, Me.mnuIRemoveFloatingMenu})
        Me.mnuIFloatingMenu.Text = "Floating menu"
        '
        'mnuIInsertFloatingMenu
        '
        Me.mnuIInsertFloatingMenu.Index = 0
        Me.mnuIInsertFloatingMenu.Text = "Include"
        '
        'mnuIRemoveFloatingMenu
        '
        Me.mnuIRemoveFloatingMenu.Index = 1
        Me.mnuIRemoveFloatingMenu.Checked = True
        Me.mnuIRemoveFloatingMenu.Text = "Remove"
        '
        'mnuIGlobalImagePosition
        '
        Me.mnuIGlobalImagePosition.Index = 7
        Me.mnuIGlobalImagePosition.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIAlignImageLeft, Me.mnuIAlignImageMiddle, Me.mnuIAlignImageRight, Me.mnuISep16, Me.mnuIRemoveImageBorder})
        Me.mnuIGlobalImagePosition.Text = "Image position"
        '
        'mnuIAlignImageLeft
        '
        Me.mnuIAlignImageLeft.Index = 0
        Me.mnuIAlignImageLeft.Text = "Left"
        '
        'mnuIAlignImageMiddle
        '
        Me.mnuIAlignImageMiddle.Index = 1
        Me.mnuIAlignImageMiddle.Checked = True
        Me.mnuIAlignImageMiddle.Text = "Middle"
        '
        'mnuIAlignImageRight
        '
        Me.mnuIAlignImageRight.Index = 2
        Me.mnuIAlignImageRight.Text = "Right"
        '
        'mnuISep16
        '
        Me.mnuISep16.Index = 3
        Me.mnuISep16.Text = "-"
        '
        'mnuIRemoveImageBorder
        '
        Me.mnuIRemoveImageBorder.Index = 4
        Me.mnuIRemoveImageBorder.Checked = True
        Me.mnuIRemoveImageBorder.Text = "No image border"
        '
        'mnuIRemoveBackgoundColourChange
        '
        Me.mnuIRemoveBackgoundColourChange.Index = 8
        Me.mnuIRemoveBackgoundColourChange.Visible = False
        Me.mnuIRemoveBackgoundColourChange.Text = "Question marker image ..."
        '
        'mnuIAdvanced
        '
        Me.mnuIAdvanced.Index = 9
        Me.mnuIAdvanced.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIAdvancedFontSize, Me.mnuIAdvancedFontColour, Me.mnuIAdvancedLanguage})
        Me.mnuIAdvanced.Text = "Answer markers"
        '
        'mnuIAdvancedFontSize
        '
        Me.mnuIAdvancedFontSize.Index = 0
        Me.mnuIAdvancedFontSize.Text = "None"
        '
        'mnuIAdvancedFontColour
        '
        Me.mnuIAdvancedFontColour.Index = 1
        Me.mnuIAdvancedFontColour.Checked = True
        Me.mnuIAdvancedFontColour.Text = "Letters (a, b, c ...)"
        '
        'mnuIAdvancedLanguage
        '
        Me.mnuIAdvancedLanguage.Index = 2
        Me.mnuIAdvancedLanguage.Text = "Letters of the quiz language"
        '
        'MenuItemUnicode
        '
        Me.MenuItemUnicode.Index = 10
        Me.MenuItemUnicode.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuIUnicodeEnabled, Me.MenuIUnicodeDisabled})
        Me.MenuItemUnicode.Text = "Unicode"
        '
        'MenuIUnicodeEnabled
        '
        Me.MenuIUnicodeEnabled.Index = 0
        Me.MenuIUnicodeEnabled.Checked = True
        Me.MenuIUnicodeEnabled.Text = "Enabled"
        '
        'MenuIUnicodeDisabled
        '
        Me.MenuIUnicodeDisabled.Index = 1
        Me.MenuIUnicodeDisabled.Text = "Disabled"
        '
        'MnuIHelp
        '
        Me.MnuIHelp.Index = 8
        Me.MnuIHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuIHelpTopic, Me.mnuISep17, Me.MnuIAbout})
        Me.MnuIHelp.Text = "&Help"
        '
        'MnuIHelpTopic
        '
        Me.MnuIHelpTopic.Index = 0
        Me.MnuIHelpTopic.Text = "Help topics"
        '
        'mnuISep17
        '
        Me.mnuISep17.Index = 1
        Me.mnuISep17.Text = "-"
        '
        'MnuIAbout
        '
        Me.MnuIAbout.Index = 2
        Me.MnuIAbout.Text = "About ..."
        '
        'tlbBaseForm
        '
        Me.tlbBaseForm.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbBaseForm.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tlbBOpenQuiz, Me.tlbBSaveQuiz, Me.tlbBGoFirstQuestion, Me.tlbBPreviousQuestion, Me.tlbBNextQuestion, Me.tlbBGoLastQuestion, Me.tlbBAddAnswer, Me.tlbBDeleteQuestion, Me.tlbBInsertImage, Me.tlbBViewQuiz})
        Me.tlbBaseForm.DropDownArrows = True
        Me.tlbBaseForm.Location = New System.Drawing.Point(0, 0)
        Me.tlbBaseForm.Name = "tlbBaseForm"
        Me.tlbBaseForm.ShowToolTips = True
        Me.tlbBaseForm.Size = New System.Drawing.Size(792, 28)
        Me.tlbBaseForm.TabIndex = 0
        Me.tlbBaseForm.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'tlbBOpenQuiz
        '
        Me.tlbBOpenQuiz.Name = "tlbBOpenQuiz"
        Me.tlbBOpenQuiz.Text = "Open Quiz"
        Me.tlbBOpenQuiz.ToolTipText = "Open a saved quiz."
        '
        'tlbBSaveQuiz
        '
        Me.tlbBSaveQuiz.Name = "tlbBSaveQuiz"
        Me.tlbBSaveQuiz.Text = "Save Quiz"
        Me.tlbBSaveQuiz.ToolTipText = "Save this quiz."
        '
        'tlbBGoFirstQuestion
        '
        Me.tlbBGoFirstQuestion.Name = "tlbBGoFirstQuestion"
        Me.tlbBGoFirstQuestion.Text = "First"
        Me.tlbBGoFirstQuestion.ToolTipText = "Go to the first question."
        '
        'tlbBPreviousQuestion
        '
        Me.tlbBPreviousQuestion.Name = "tlbBPreviousQuestion"
        Me.tlbBPreviousQuestion.Text = "Previous"
        Me.tlbBPreviousQuestion.ToolTipText = "Go to the previous question."
        '
        'tlbBNextQuestion
        '
        Me.tlbBNextQuestion.Name = "tlbBNextQuestion"
        Me.tlbBNextQuestion.Text = "Next"
        Me.tlbBNextQuestion.ToolTipText = "Go to the next question (past the last one a new question starts)."
        '
        'tlbBGoLastQuestion
        '
        Me.tlbBGoLastQuestion.Name = "tlbBGoLastQuestion"
        Me.tlbBGoLastQuestion.Text = "Last"
        Me.tlbBGoLastQuestion.ToolTipText = "Go to the last question."
        '
        'tlbBAddAnswer
        '
        Me.tlbBAddAnswer.Name = "tlbBAddAnswer"
        Me.tlbBAddAnswer.Text = "Add Answer"
        Me.tlbBAddAnswer.ToolTipText = "Add another answer to this question."
        '
        'tlbBDeleteQuestion
        '
        Me.tlbBDeleteQuestion.Name = "tlbBDeleteQuestion"
        Me.tlbBDeleteQuestion.Text = "Delete Question"
        Me.tlbBDeleteQuestion.ToolTipText = "Remove this question from the quiz."
        '
        'tlbBInsertImage
        '
        Me.tlbBInsertImage.Name = "tlbBInsertImage"
        Me.tlbBInsertImage.Text = "Image"
        Me.tlbBInsertImage.ToolTipText = "Include an image with this question."
        '
        'tlbBViewQuiz
        '
        Me.tlbBViewQuiz.Name = "tlbBViewQuiz"
        Me.tlbBViewQuiz.Text = "View Quiz"
        Me.tlbBViewQuiz.ToolTipText = "View the quiz in your Internet browser."
        '
        'BaseForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 473)
        Me.Controls.Add(Me.tlbBaseForm)
        Me.Menu = Me.mnuBaseForm
        Me.Name = "BaseForm"
        Me.Text = "BaseForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuBaseForm As System.Windows.Forms.MainMenu
    Friend WithEvents mnuIFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuINew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIHTMLDocument As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIEncryptedHTMLDoc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIWebArchive As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIPHPFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuScorm As System.Windows.Forms.MenuItem
    Friend WithEvents MenuScorm1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuScorm2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIQuizImport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIFtpUpload As System.Windows.Forms.MenuItem
    Friend WithEvents MnuViewOnline As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIUndo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuICut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuICopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuITools As System.Windows.Forms.MenuItem
    Friend WithEvents mnuITaskManagerConfigure As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIIncludeTaskManager As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIRemoveTaskManager As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIEditHTMLTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIHTMLEditor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIEditWebArchiveTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIShowQuizStatus As System.Windows.Forms.MenuItem
    Friend WithEvents MenuIRsultsViewer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIInterfaceChoice As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIInterfaceChangeProjectFolderLocation As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIRestoreDefaultValues As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuiz As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISinglePage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISingleQuestion As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIRevision As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIPlaytime As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRandomise As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIRandomiseQuestions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIRandomiseAnswers As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISubmitResultsOption As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIIncludeSubmitOption As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIRemoveSubmitOption As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISetEMailAddress As System.Windows.Forms.MenuItem
    Friend WithEvents MenuISubmitCGI As System.Windows.Forms.MenuItem
    Friend WithEvents MenuIResultstoDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISaveToFileYes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISaveToFileNo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuISaveToFileAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISecurity As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIQuizAccessRestrictions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIBrowserWindow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIBrowserWindowNormal As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIBrowserWindowMaxNoToolbar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIBrowserWindowFullscreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISetQuizTimeout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIQuizFeedbackOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIShowCorrectAnswer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIShowCorrectAnswerYes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIShowCorrectAnswerNo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIHideImmediateFeedback As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIHideImmediateFeedbackYes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIHideImmediateFeedbackNo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuIRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRefreshYes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRefreshNo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAboutRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIEBook As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIAddQuizToEBook As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIViewEBokk As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuIEBookCreate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIEBookSingle As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIEBookCollection As System.Windows.Forms.MenuItem
    Friend WithEvents MenuICompileExe As System.Windows.Forms.MenuItem
    Friend WithEvents MenuICompileEBookCollection As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIQuestionBank As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIPutQuestions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIGetQuestions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuIBackupDB As System.Windows.Forms.MenuItem
    Friend WithEvents MenuIRestoreDB As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIFormat As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFontChange As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIQuizFontSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIEditEBookTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep15 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIBackgroundColourChange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIInsertBackgroundColourChange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISetDefaultBackgroundColour As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIIncludeSound As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIFloatingMenu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIInsertFloatingMenu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIRemoveFloatingMenu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIGlobalImagePosition As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIAlignImageLeft As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIAlignImageMiddle As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIAlignImageRight As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIRemoveImageBorder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIRemoveBackgoundColourChange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIAdvanced As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIAdvancedFontSize As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIAdvancedFontColour As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIAdvancedLanguage As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemUnicode As System.Windows.Forms.MenuItem
    Friend WithEvents MenuIUnicodeEnabled As System.Windows.Forms.MenuItem
    Friend WithEvents MenuIUnicodeDisabled As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIHelpTopic As System.Windows.Forms.MenuItem
    Friend WithEvents mnuISep17 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIAbout As System.Windows.Forms.MenuItem
    Friend WithEvents tlbBaseForm As System.Windows.Forms.ToolBar
    Friend WithEvents tlbBOpenQuiz As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBSaveQuiz As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBGoFirstQuestion As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBPreviousQuestion As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBNextQuestion As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBGoLastQuestion As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBAddAnswer As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBDeleteQuestion As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBInsertImage As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBViewQuiz As System.Windows.Forms.ToolBarButton
End Class
