' Handles the authoring form's option menus. Each click updates the shared quiz object MCQuizObj
' and mirrors the choice in the menu ticks; persistent options are also written to My.Settings and
' saved. Result submission is driven by a numeric SubmitResultsOptions code, read after the e-mail
' dialog closes and turned into menu ticks and flags, while the Include and Remove handlers set
' that state directly. Font, window size, feedback, timeout and template handlers each stand
' alone. The e-book routine reads the slot list in index.html, saves the quiz into the first free
' slot file, then passes that file to Indexing.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports System.Math
Imports System.Drawing.Point
Imports System.Object
Imports ExtensionMethods.Ext
Imports System.Web.HttpUtility
Imports System.Resources


Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

    Private a As Integer

    ''' <summary>
    ''' Shows the language-appropriate e-mail dialog, then reads My.Settings.SubmitResultsOptions as
    ''' a code and ticks the matching submission item while clearing the others. Code 0 means no
    ''' submission, 1 generic mail, 2 CGI, 3 results database with QRMSet, and 4 localhost with
    ''' MenuItem5.
    ''' </summary>
    Private Sub mnuISetEMailAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuISetEMailAddress.Click
        'allow user to enter an E-Mail address and Display Name for returned submissions

        Dim Remember As Boolean
        Remember = MCQuizObj.SubmitResults

        ' Any interface language other than "en" gets the other-languages variant of the dialog.
        If LangChoiceInterface = "en" Then
            Dim mailsubobj As New FrmMailSubmit
            mailsubobj.ShowDialog()
            mailsubobj = Nothing
        Else
            Dim mailsubobj As New FrmMailSubmitOtherLanguages
            mailsubobj.ShowDialog()
            mailsubobj = Nothing
        End If

        ' Code 1 leaves SubmitResults as it was, so the generic mail tick appears only if
        ' submission was already switched on.
        If MCQuizObj.SubmitResults And My.Settings.SubmitResultsOptions = 1 Then
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            mnuISetEMailAddress.Checked = True
            MenuISubmitCGI.Checked = False
            MenuIResultstoDatabase.Checked = False
            DataBaseSaveOption = False

            MenuItem5.Checked = False
            My.Settings.LocalHostSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.QRMSet = False
            My.Settings.SubmitResultsOptions = 1 'save generic mailer e mail address

            'apply & save new settings
            My.Settings.Save()
        End If
        ' Each code block below sets SubmitResults itself and clears every per-method setting flag
        ' except its own, so at most one of QRMSet, CGIMailerSet and LocalHostSet is left True.
        If My.Settings.SubmitResultsOptions = 0 Then
            'the submit option has to be replaced with mailto - but don't remove the Ask to save tick
            MCQuizObj.SubmitResults = False
            mnuIIncludeSubmitOption.Checked = False
            mnuIRemoveSubmitOption.Checked = True
            MenuIResultstoDatabase.Checked = False
            MenuISubmitCGI.Checked = False
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = False
            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.LocalHostSet = False

            'apply & save new settings
            My.Settings.Save()
        End If

        If My.Settings.SubmitResultsOptions = 2 Then
            MCQuizObj.SubmitResults = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuISubmitCGI.Checked = True
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = False
            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.LocalHostSet = False
            'apply & save new settings
            My.Settings.Save()
        End If


        If My.Settings.SubmitResultsOptions = 3 Then
            MCQuizObj.SubmitResults = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = True
            MenuISubmitCGI.Checked = False
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = False
            My.Settings.QRMSet = True
            My.Settings.CGIMailerSet = False
            My.Settings.LocalHostSet = False
            'apply & save new settings
            My.Settings.Save()
        End If


        If My.Settings.SubmitResultsOptions = 4 Then
            MCQuizObj.SubmitResults = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuISubmitCGI.Checked = False
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = True
            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.LocalHostSet = True 'save localhost e-mail address

            'apply & save new settings
            My.Settings.Save()
        End If

        ' These checks run in order and each may override the one before. A True SubmitResults or
        ' the shared CGIMailerSet ticks Include, and only when both are False is Remove ticked;
        ' for example code 3 leaves SubmitResults True, so Include stays ticked even with
        ' CGIMailerSet False.
        If MCQuizObj.SubmitResults = False Then
            mnuIIncludeSubmitOption.Checked = False
            mnuIRemoveSubmitOption.Checked = True
        End If

        ' This is the shared CGIMailerSet variable, not My.Settings.CGIMailerSet, which the blocks
        ' above clear.
        If CGIMailerSet = True Then
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
        End If
        If MCQuizObj.SubmitResults = True Then
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
        End If

        If CGIMailerSet = False And MCQuizObj.SubmitResults = False Then
            mnuIIncludeSubmitOption.Checked = False
            mnuIRemoveSubmitOption.Checked = True
        End If
        ' Repeats the code-0 clearing last, so nothing above, including a set CGIMailerSet, can
        ' leave a submission item ticked when no method is chosen.
        If My.Settings.SubmitResultsOptions = 0 Then
            mnuIIncludeSubmitOption.Checked = False
            mnuIRemoveSubmitOption.Checked = True
            MenuIResultstoDatabase.Checked = False
            MenuISubmitCGI.Checked = False
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Turns submission on without choosing a method. If no method has been saved yet (code 0), the
    ''' user is prompted and the e-mail handler is run through PerformClick, which then sets the
    ''' ticks from whatever code is saved when that dialog closes.
    ''' </summary>
    Private Sub mnuIIncludeSubmitOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIIncludeSubmitOption.Click
        'not quite right as uses generic ASP or PHP scripts on webserver.
        'More secure version is to use theGenericMailer CGI script on server.
        mnuIIncludeSubmitOption.Checked = True
        MCQuizObj.SubmitResults = True
        mnuIRemoveSubmitOption.Checked = False
        If My.Settings.SubmitResultsOptions = 0 Then
            MsgBox("Please check your mail address ")
            mnuISetEMailAddress.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Returns every submission setting to the no-submission state: code 0, all method flags False
    ''' in both settings and shared variables, and only Remove ticked. Saving makes the choice
    ''' persist.
    ''' </summary>
    Private Sub mnuIRemoveSubmitOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIRemoveSubmitOption.Click
        mnuIIncludeSubmitOption.Checked = False
        MCQuizObj.SubmitResults = False
        mnuISetEMailAddress.Checked = False
        MenuISubmitCGI.Checked = False
        MenuIResultstoDatabase.Checked = False
        MenuItem5.Checked = False
        mnuIRemoveSubmitOption.Checked = True
        DataBaseSaveOption = False
        CGIMailerSet = False
        My.Settings.SubmitResultsOptions = 0
        My.Settings.LocalHostSet = False
        My.Settings.QRMSet = False
        My.Settings.CGIMailerSet = False

        'apply & save new settings
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' The three advanced items act as a radio group; this one also sets AnswerDesignation True and
    ''' AnswerMarker 1 and saves them at once.
    ''' </summary>
    Private Sub mnuIAdvancedFontColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIAdvancedFontColour.Click
        mnuIAdvancedFontColour.Checked = True
        mnuIAdvancedLanguage.Checked = False
        mnuIAdvancedFontSize.Checked = False
        My.Settings.AnswerDesignation = True
        My.Settings.AnswerMarker = 1
        My.Settings.Save()
    End Sub

    Private Sub MenuIQuizFontSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This handles both settings font & purely font size
        Dim diaFont As New System.Windows.Forms.FontDialog
        With diaFont
            .ShowColor = True
            .Color = My.Settings.quizFontColor
            .ScriptsOnly = False
            .Font = My.Settings.newQuizFontType
            ' The dialog only offers sizes 8 to 20 points, so the stored size stays in that range.
            .MaxSize = 20
            .MinSize = 8
            .FontMustExist = True
        End With
        Dim result As System.Windows.Forms.DialogResult
        result = diaFont.ShowDialog()

        ' Cancel, or no result at all, returns before anything is written, so the quiz and the
        ' saved settings keep their previous font.
        If result = Windows.Forms.DialogResult.Cancel Then
            'Cancel button was pressed.
            diaFont = Nothing
            Exit Sub
        End If

        If result = Windows.Forms.DialogResult.None Then
            'No button was pressed.
            diaFont = Nothing
            Exit Sub
        End If

        ' Color.Name gives a known colour's name such as "Red", or an ARGB hex string for a custom
        ' colour, and that text is what the quiz object keeps.
        MCQuizObj.FontColour = diaFont.Color.Name
        ' CInt rounds the point size half to even, e.g. 10.5 becomes 10 and 11.5 becomes 12.
        MCQuizObj.FontSize = CInt(diaFont.Font.Size)
        MCQuizObj.FontType = diaFont.Font.Name
        My.Settings.quizFontColor = diaFont.Color
        My.Settings.quizFontSize = CInt(diaFont.Font.Size)
        ' Both the whole Font and its family name are saved: newQuizFontType seeds the dialog next
        ' time, and quizFontType holds the name alone.
        My.Settings.newQuizFontType = diaFont.Font
        My.Settings.quizFontType = diaFont.Font.Name
        My.Settings.Save()
        diaFont = Nothing
    End Sub

    Private Sub mnuIBrowserWindowFullscreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIBrowserWindowFullscreen.Click
        Dim UserChoice
        ' Choosing fullscreen while the Task Manager button is included asks the user first. OK
        ' removes the button and flips its menu pair, Cancel keeps it, and in both cases
        ' fullscreen is still applied below.
        If mnuIIncludeTaskManager.Checked = True Then
            UserChoice = MsgBox("Full screen viewing should not be selected together with the Task Manager Button which you have chosen to include in this quiz (in the Extras menu at the top of the authoring screen). If you click 'OK' the button will be removed automatically from the quiz.", _
                 vbOKCancel)
            If UserChoice = vbOK Then

                mnuIIncludeTaskManager.Checked = False
                mnuIRemoveTaskManager.Checked = True
                MCQuizObj.m_TaskManager = False
            Else
            End If
        End If
        ' The three window-size items are mutually exclusive: each click ticks its own item and
        ' clears the other two.
        MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.Fullscreen
        mnuIBrowserWindowFullscreen.Checked = True
        mnuIBrowserWindowMaxNoToolbar.Checked = False
        mnuIBrowserWindowNormal.Checked = False
    End Sub

    Private Sub mnuIBrowserWindowMaxNoToolbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIBrowserWindowMaxNoToolbar.Click
        Dim UserChoice
        ' Same conflict check as for fullscreen, here for the maximised window without toolbar.
        If mnuIIncludeTaskManager.Checked = True Then
            UserChoice = MsgBox("Maximised screen viewing should not be selected together with the Task Manager Button which you have chosen to include in this quiz (in the Extras menu at the top of the authoring screen). If you click 'OK' the button will be removed automatically from the quiz.", _
                  vbOKCancel)
            If UserChoice = vbOK Then

                mnuIIncludeTaskManager.Checked = False
                mnuIRemoveTaskManager.Checked = True
                MCQuizObj.m_TaskManager = False
            Else
            End If
        End If
        MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.MaximisedNoToolbar
        mnuIBrowserWindowFullscreen.Checked = False
        mnuIBrowserWindowMaxNoToolbar.Checked = True
        mnuIBrowserWindowNormal.Checked = False
    End Sub

    ''' <summary>
    ''' Normal size has no conflict with the Task Manager button, so no prompt is shown.
    ''' </summary>
    Private Sub mnuIBrowserWindowNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIBrowserWindowNormal.Click
        MCQuizObj.BrowserWindow = clsMCQuiz.BrowserWindowSize.Normal
        mnuIBrowserWindowFullscreen.Checked = False
        mnuIBrowserWindowMaxNoToolbar.Checked = False
        mnuIBrowserWindowNormal.Checked = True
    End Sub

    Private Sub mnuIQuizAccessRestrictions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIQuizAccessRestrictions.Click
        Dim pwdform As New Password
        pwdform.ShowDialog()
    End Sub

    Private Sub mnuIHideImmediateFeedbackYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIHideImmediateFeedbackYes.Click
        'Proceed to next question
        mnuIHideImmediateFeedbackYes.Checked = True
        mnuIHideImmediateFeedbackNo.Checked = False
        ' Choosing Yes stores QuizFeedback as False and No stores True, so the flag is the
        ' opposite of the menu wording.
        MCQuizObj.QuizFeedback = False
    End Sub

    Private Sub mnuIHideImmediateFeedbackNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIHideImmediateFeedbackNo.Click
        'Hide next question button
        mnuIHideImmediateFeedbackYes.Checked = False
        mnuIHideImmediateFeedbackNo.Checked = True
        MCQuizObj.QuizFeedback = True
    End Sub

    Private Sub mnuISetQuizTimeout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuISetQuizTimeout.Click
        ' Same language split as the e-mail dialog: only "en" uses the English timeout form.
        If LangChoiceInterface = "en" Then
            Dim TimeOtForm As New FrmTimeout
            TimeOtForm.ShowDialog()
            TimeOtForm = Nothing
        Else
            Dim TimeOtForm As New FrmTimeoutOtherLanguages
            TimeOtForm.ShowDialog()
            TimeOtForm = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Works like the routine above, but also records the style flags of the chosen font in both
    ''' MCQuizObj and My.Settings before saving.
    ''' </summary>
    Private Sub MnuIQuizFontSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuIQuizFontSettings.Click
        Dim diaFont As New System.Windows.Forms.FontDialog
        With diaFont
            .ShowColor = True
            .Color = My.Settings.quizFontColor
            .ScriptsOnly = False
            .Font = My.Settings.newQuizFontType
            .MaxSize = 20
            .MinSize = 8
            .FontMustExist = True

        End With
        Dim result As System.Windows.Forms.DialogResult
        result = diaFont.ShowDialog()

        If result = Windows.Forms.DialogResult.Cancel Then
            'Cancel button was pressed.
            diaFont = Nothing
            Exit Sub
        End If

        If result = Windows.Forms.DialogResult.None Then
            'No button was pressed.
            diaFont = Nothing
            Exit Sub
        End If

        MCQuizObj.FontColour = diaFont.Color.Name
        MCQuizObj.FontSize = CInt(diaFont.Font.Size)
        MCQuizObj.FontType = diaFont.Font.Name
        If diaFont.Font.Bold = True Then
            MCQuizObj.PartialMatching = True
            My.Settings.PartialMatching = True
        Else
            MCQuizObj.PartialMatching = False
            My.Settings.PartialMatching = False
        End If

        ' Italic maps to FontStyle True and a non-italic font to False, kept the same in the quiz
        ' and the settings.
        If diaFont.Font.Italic = True Then
            MCQuizObj.FontStyle = True
            My.Settings.FontStyle = True
        Else
            MCQuizObj.FontStyle = False
            My.Settings.FontStyle = False
        End If

        My.Settings.quizFontColor = diaFont.Color
        My.Settings.quizFontSize = CInt(diaFont.Font.Size)
        My.Settings.newQuizFontType = diaFont.Font
        My.Settings.quizFontType = diaFont.Font.Name
        My.Settings.Save()

        diaFont = Nothing
    End Sub

    ''' <summary>
    ''' Each template item keeps m_ProgramType and MCQuizObj.QuizType in step, ticks itself and
    ''' clears the other three templates, then shows the template name in the title bar.
    ''' </summary>
    Private Sub mnuISinglePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuISinglePage.Click
        Dim returnString As String
        returnString = ""
        m_ProgramType = QuizMode.SingleQuestionPage
        MCQuizObj.QuizType = QuizMode.SingleQuestionPage
        mnuISinglePage.Checked = True
        mnuISingleQuestion.Checked = False
        mnuIRevision.Checked = False
        mnuIPlaytime.Checked = False
        ' InterfaceChange is given the resource key of this menu item's text and returns the
        ' interface-language name used in the title.
        returnString = MdlLangInterface.InterfaceChange("mnuISinglePage.Text", returnString)
        Me.Text = "Multiple Choice Quiz Maker - Template: " & returnString

    End Sub

    Private Sub MenuIAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuIAbout.Click

        If txtQuizTitle.Text = "spectrum" Then ProgreleaseMe()
        Dim aboutForm As New frmAboutBox
        aboutForm.ShowDialog()
    End Sub

    Private Sub mnuIPlaytime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIPlaytime.Click
        Dim returnString As String
        returnString = ""
        m_ProgramType = QuizMode.PlaytimeQuestionPage
        MCQuizObj.QuizType = QuizMode.PlaytimeQuestionPage
        mnuISinglePage.Checked = False
        mnuISingleQuestion.Checked = False
        mnuIPlaytime.Checked = True
        mnuIRevision.Checked = False
        ' Playtime uses a fixed English name instead of an InterfaceChange lookup.
        returnString = "Playtime"
        Me.Text = "Multiple Choice Quiz Maker - Template: " & returnString
    End Sub

    Private Sub mnuISingleQuestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuISingleQuestion.Click
        'Annoyingly checks for "last" by default
        My.Settings.AllowContinue = True
        My.Settings.Save()
        Dim returnString As String
        returnString = ""
        m_ProgramType = QuizMode.OnePageOneQuestion
        MCQuizObj.QuizType = QuizMode.OnePageOneQuestion
        mnuISinglePage.Checked = False
        mnuISingleQuestion.Checked = True
        mnuIRevision.Checked = False
        mnuIPlaytime.Checked = False
        returnString = MdlLangInterface.InterfaceChange("mnuISingleQuestion.Text", returnString)
        Me.Text = "Multiple Choice Quiz Maker - Template: " & returnString

    End Sub

    Private Sub mnuIRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIRevision.Click
        Dim returnString As String
        returnString = ""
        m_ProgramType = QuizMode.RevisionMode
        MCQuizObj.QuizType = QuizMode.RevisionMode
        mnuISinglePage.Checked = False
        mnuISingleQuestion.Checked = False
        mnuIRevision.Checked = True
        mnuIPlaytime.Checked = False
        returnString = MdlLangInterface.InterfaceChange("mnuIRevision.Text", returnString)
        Me.Text = "Multiple Choice Quiz Maker - Template: " & returnString
    End Sub

    Private Sub mnuIViewEBokk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIViewEBokk.Click

        Dim EbookFileString As String

        Dim MyFSO3 As New Scripting.FileSystemObjectClass()


        EbookFileString = UserProjectsFolder & "\Resources\MyEBook\index.html"
        ' The viewer opens only if the e-book index page exists under the user projects folder;
        ' otherwise a localized not-found message is shown.
        If MyFSO3.FileExists(EbookFileString) = False Then
            Dim okForm As New MessageFormOK()
            okForm.Label1.Text = ResourcesManager.GetString("ebookNotFound.Text")
            okForm.ShowDialog()
            okForm = Nothing
        Else

            'Lauch this EBook in the browser
            Dim BrowserForEBook As New EBooker

            ' ShowDialog blocks until the viewer closes, and Hide runs only afterwards.
            BrowserForEBook.ShowDialog()
            BrowserForEBook.Hide()

        End If

    End Sub

    ''' <summary>
    ''' Adds the current quiz to the e-book. If needed, and after the user agrees, it creates the
    ''' e-book folder and index from the embedded template. It then parses the slot titles from the
    ''' index, saves the quiz as EBookN.html in the first free slot, and calls Indexing to record
    ''' it. At most ten quizzes fit.
    ''' </summary>
    Private Sub mnuIAddQuizToEBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIAddQuizToEBook.Click
        'If the EBook directory has not previously been created it will be created. . 
        'It is the most convenient way of creating a EBook format courseware and indexing it. 

        Dim MessageString As String
        MessageString = ""
        Dim MessageString2 As String
        MessageString2 = ""
        Dim MessageString3 As String
        MessageString3 = ""
        Dim Size As Integer
        Dim result As Boolean
        Dim MyFSO3 As New Scripting.FileSystemObjectClass()
        Dim Items(10) As String
        ' This local hides the global path of the same name. It is pointed at file paths below and
        ' reset from mdlGlobals, and later path building relies on that reset.
        Dim UserProjectsFolder As String
        UserProjectsFolder = mdlGlobals.UserProjectsFolder
        Dim FreeFileNumber As Short
        FreeFileNumber = FreeFile()

        'Check if there is a current question
        If MCQuizObj.Count = -1 Then Exit Sub 'If no question is available exit the sub routine

        ' The CatchAll check runs only when the current question is the first one, and a False
        ' result cancels the whole operation.
        If Me.m_CurrentQuestion = 1 Then
            'only do this for the 1st question
            ReleaseMe = CatchAll()
            If ReleaseMe = False Then Exit Sub
            ReleaseMe = True
        End If

        ' ReleaseMe ends up True on every path that continues past here.
        ReleaseMe = True 'set flag so not saved with problem

        GetQuizStatus()

        Dim Form2 As New MessageForm


        'now look for the file and create if it doesn't exist
        If MyFSO3.FileExists(UserProjectsFolder & "\Resources\MyEBook\index.html") = False Then
            MessageString = ResourcesManager.GetString("ebookMessagerLabel.Text")

            Form2.Label1.Text = MessageString
            FeedBack = False
            Form2.ShowDialog()

            If FeedBack = False Then
                Form2 = Nothing
                Exit Sub
            Else
                FeedBack = False
                'create index.html
                Dim myFSO2 As New Scripting.FileSystemObjectClass()

                If myFSO2.FolderExists(UserProjectsFolder & "\Resources\MyEBook") = False Then
                    MkDir(UserProjectsFolder & "\Resources\MyEBook")
                End If

                Dim ResultsPage As String
                ResultsPage = ""

                ' The index starts as the embedded EBookindex template, which must contain the
                ' marker and slot list that the parser below reads.
                ResultsPage = My.Resources.EBookindex
                UserProjectsFolder = UserProjectsFolder & "\Resources\MyEBook\index.html"

                If Dir$(UserProjectsFolder, Microsoft.VisualBasic.FileAttribute.Normal) <> "" Then
                    System.IO.File.Delete(UserProjectsFolder)
                End If
                Dim objWriter As New System.IO.StreamWriter(UserProjectsFolder)
                objWriter.WriteLine(ResultsPage)
                objWriter.Close()

                ' Restores the folder path after it was used for the index file.
                UserProjectsFolder = mdlGlobals.UserProjectsFolder

            End If
        End If

        ' Open the index.html file for reading

        Dim r As New System.IO.StreamReader(UserProjectsFolder & "\Resources\MyEBook\index.html")
        Dim fline As String = r.ReadToEnd()
        r.Close()

        Size = (Len(fline))
        ' Colect Information about the index. 
        Dim Marker As Integer
        Dim MarkerLast As Integer
        Dim Current As String
        Current = ""
        Dim CounterNumber As Integer
        ' Reading starts just past the nine-character "<!--<KEY>" marker. The slot list is
        ' expected as titles separated by "|" and ended by "|*", e.g. "<!--<KEY>Quiz A|No quiz
        ' available|*".
        Marker = InStr(fline, "<!--<KEY>", CompareMethod.Binary) + 9

        CounterNumber = 1
        ' The inner loop copies one title, character by character, into Items(CounterNumber) until
        ' the next character is "|". The character after that "|" then decides the next step: "*"
        ' ends the list, and anything else moves to the next slot and resumes reading there. For
        ' "A|B|*" this gives Items(1)="A" and Items(2)="B", then stops; Items(0) is never used.
        Do Until Current = "*"

            Do Until Current = "|"
                Current = Mid(fline, Marker, 1)
                Items(CounterNumber) = Items(CounterNumber) & Current
                Marker = Marker + 1
                Current = Mid(fline, Marker, 1)
            Loop
            MarkerLast = Marker + 1
            Current = Mid(fline, MarkerLast, 1)
            'get next character after l to see if it is the '*' 
            If Current = "*" Then
                'if so set counter back to 1 for next item number
                CounterNumber = 1
            End If
            If Current = "*" Then
                Marker = Marker + 2
            End If
            If Current = "*" Then

            Else 'if not proceed to next number before getting tilte & answer.
                If Current <> "*" Then
                    CounterNumber = CounterNumber + 1
                End If

            End If
            If Current <> "*" Then
                Marker = MarkerLast

            End If


            If Current = "*" Then

                Exit Do
            End If

        Loop

        'returns the string for indexing
        'But finishes with * from index.html which needs to be removed

        'Don't allow more items in Ebook than it has slots
        'could get resource problems if user adds on too many 
        'especially if they are large e.g. loads of images.
        If Items(10) <> "No quiz available" Then
            MessageString = ResourcesManager.GetString("ebookMessageMaxNumber.Text")
            MsgBox(MessageString, , "EBook Full")
            Exit Sub


        End If

        'find next blank slot in ebook
        Dim TitleIndex As Integer
        ' Finds the first free slot. With "Quiz A", "Quiz B", "No quiz available", … TitleIndex
        ' becomes 3, which gives EBook3.html.
        For TitleIndex = 1 To UBound(Items)
            If (Items(TitleIndex) = "No quiz available") Then
                Exit For
            End If

        Next
        Dim x As Integer
        x = CInt(TitleIndex)

        'Add item to the ebook

        Dim WhereToWrite As Short
        Dim WhereToWriteX As Object
        WhereToWriteX = 0
        Dim WhereToWriteLast As Short
        WhereToWriteLast = 0

        Dim EbookFileNumber As Integer
        EbookFileNumber = x

        Dim EbookFile1 As String
        ' Str puts a leading space before a positive number, so Trim is needed to get
        ' "EBook3.html" rather than "EBook 3.html".
        EbookFile1 = "EBook" & Trim(Str(EbookFileNumber)) & ".html"
        UserProjectsFolder = UserProjectsFolder & "\Resources\MyEBook\" & EbookFile1
        ' Check the files used in the quiz are present and alert user if they are not
        Dim ans As String
        ans = MCQuizObj.CheckFilesPresent
        ' CheckFilesPresent gives "ok" when all referenced files are present and otherwise the
        ' text shown as the missing file. Answering No cancels and clears ReleaseMe.
        If ans <> "ok" Then
            Dim askUser As Object
            askUser = MsgBox("The following file which is referenced in your quiz is missing!" & vbNewLine & vbNewLine & ans & vbNewLine & vbNewLine & _
            "This could cause a malfunction. It is strongly recommended that you either include the file or remove the reference to it in your quiz." & vbNewLine & _
            "Continue nevertheless?", MsgBoxStyle.YesNo, "MC Quiz Maker")
            If askUser = vbNo Then
                ReleaseMe = False
                Exit Sub
            End If
        End If
        ' The quiz is written to the slot file path built above, and the result decides which
        ' branch runs next.
        result = MCQuizObj.SaveAsEBookCollection(UserProjectsFolder)


        ':Call an index function which adds the file to the list. This function then sets WhereToWrite and
        'and puts it into the array Items() which will hold the whole list once it is read from the 
        'Ebook .html file. 


        If Not result Or Not BackGroundWorkerSuccess Then
            ' A failed save or background worker resets the worker flag for the next run and shows
            ' an error. If EBook1.html does not exist the e-book holds no quiz, so the index is
            ' deleted rather than left with no entries.
            BackGroundWorkerSuccess = True
            SaveOption = SaveOptions.OnceOnly

            MessageString = ResourcesManager.GetString("ebookError.Text")
            MsgBox(MessageString, MsgBoxStyle.Exclamation, "MC Quiz Maker")
            WhereToWrite = 0
            If MyFSO3.FileExists(mdlGlobals.UserProjectsFolder & "\Resources\MyEBook\EBook1.html") = False Then
                If My.Computer.FileSystem.FileExists(mdlGlobals.UserProjectsFolder & "\Resources\MyEBook\index.html") Then
                    My.Computer.FileSystem.DeleteFile(mdlGlobals.UserProjectsFolder & "\Resources\MyEBook\index.html")
                End If
            End If


        Else
            SaveOption = SaveOptions.OnceOnly

            Dim success2 As Boolean
            success2 = False

            If result Then

                ' Indexing receives the new quiz file path and WhereToWrite. A False result shows
                ' an error and jumps to abort, skipping the completion message.
                success2 = Indexing(UserProjectsFolder, WhereToWrite)
                If success2 = False Then
                    MessageString = ResourcesManager.GetString("ebookError2.Text")
                    MsgBox(MessageString, MsgBoxStyle.OkOnly)
                    WhereToWrite = 0
                    GoTo abort
                End If

            End If
            success2 = False
            Dim TitleNumber2 As Integer
            ' Items still holds the index as it was read before saving, so this finds the same
            ' free slot the quiz was written to, and that number is shown to the user.
            For TitleNumber2 = 1 To UBound(Items)
                If Items(TitleNumber2) = "No quiz available" Then
                    Exit For
                End If
            Next
            MessageString = ResourcesManager.GetString("ebookFinished1.Text")
            MessageString2 = ResourcesManager.GetString("ebookFinished2.Text")
            MessageString3 = ResourcesManager.GetString("ebookFinished3.Text")

            Dim updatedTitles As Object
            updatedTitles = MsgBox(MessageString & " " & TitleNumber2 & " " & MessageString2, vbOKOnly, MessageString3)

            WhereToWrite = 0
            Exit Sub


' Reached only by the GoTo after a failed Indexing call, and ends the routine.
abort:
        End If
    End Sub

End Class
