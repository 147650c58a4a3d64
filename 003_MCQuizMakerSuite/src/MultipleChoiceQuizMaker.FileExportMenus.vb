' Menu handlers for the quiz-maker form: they copy questions into the question-bank database,
' print, cut, copy and paste, export through SaveQuizButton, upload by FTP, and change page
' appearance. The export handlers share the SaveOption field: each sets a code, calls
' SaveQuizButton, then sets it back to 0, so SaveQuizButton reads the code only during that call.
' Modal dialogs report back through the shared FeedBack flag, which is cleared before a dialog
' opens and tested after it closes. Handlers that build HTML first call CatchAll when on question
' 1, then GetQuizStatus, then MCQuizObj.makeHTML. EnableControls locks the form and its top menus
' while the database write runs.
Imports System.IO

Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

    ''' <summary>
    ''' Copies the quiz's questions into the question bank. CheckProcedeConditions must allow it,
    ''' the question list is written to tempques.txt, and the Dbase dialog must set FeedBack. After
    ''' that, each question flagged in ItemSelected is saved, and the loop stops at the first
    ''' failure. On success the database file is backed up.
    ''' </summary>
    Private Sub mnuIPutQuestions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIPutQuestions.Click

        Dim MoveQs As New MoveQuestions()
        Dim qs, qtitle As String
        Dim AlreadyExists As Boolean
        Dim nextone As Boolean
        Dim ReplaceAll As Boolean
        Dim IsQuizNew As Boolean
        Dim name As String
        qs = ""
        AlreadyExists = False
        nextone = True
        ReplaceAll = False
        IsQuizNew = True
        Dim mReserve As New MessageFormOK
        ' sdd as string temporary file path before database move off
        Dim tmp As String
        Dim CancelQuizSave As Boolean


        Dim recordexists As Boolean


        IsQuizNew = False

        CancelQuizSave = True

        'This is for new questions

        CancelQuizSave = CheckProcedeConditions(1)
        ' A False result from CheckProcedeConditions(1) ends the handler before anything is
        ' written.
        If CancelQuizSave = False Then Exit Sub

        ' as the id number for Quizes, this will have to be changed
        Dim Previousitems As Integer

        Previousitems = MCQuizObj.Count

        GetQuizStatus()

        ' An empty quiz ends the handler here, before any file is written or any dialog is shown.
        If MCQuizObj.Count < 1 Then Exit Sub

        Dim i As Integer

        ' Builds one line of number|;text*|* entries, with line feeds turned into spaces. Str puts
        ' a leading space before positive numbers, so "What?" and "Why?" give " 1|;What?*|*
        ' 2|;Why?*|*".
        For i = 0 To (MCQuizObj.Count - 1)
            Dim str1 As String
            str1 = Replace(MCQuizObj.Question(i), vbLf, " ")
            qs += Str(i + 1) + "|;" + Trim(str1) + "*|*"
        Next i

        Dim file As String
        Dim StreamObj As StreamWriter
        Try
            tmp = UserProjectsFolder
            file = tmp + "\tempques.txt"
            ' The list goes to tempques.txt in the projects folder as a single line. Any failure
            ' to write it ends the handler with no message.
            StreamObj = New StreamWriter(file)
            StreamObj.WriteLine(qs)
            StreamObj.Close()
            SelectedQuestion = 0
            FeedBack = False

        Catch exc As Exception
            Exit Sub
        End Try
        'Temporary file is made for the moving file over to the database.


        Dim answers(6) As String

        Dim comm As String

        Dim n As Integer

        Dim selecteditems As Integer

        Dim mydb As New Dbase()
        FeedBack = False
        ' Questions are sent only if the Dbase dialog sets FeedBack to True. FeedBack is cleared
        ' again afterwards so later dialogs start from False.
        mydb.ShowDialog()

        If FeedBack = False Then
            Exit Sub
        End If

        FeedBack = False

        ' The progress bar runs from 0 to the question count. DoEvents lets the bar paint before
        ' the form is busy in the loop.
        If MCQuizObj.Count >= 1 Then
            EnableControls(Me, False)
            pBar.Minimum = 0
            pBar.Maximum = MCQuizObj.Count
            pBar.Value = 0
            pBar.Visible = True
            Application.DoEvents()
        End If

        Dim q, a As Integer

        For q = 0 To (MCQuizObj.Count - 1)

            selecteditems = MCQuizObj.AnswerCount(q)

            ' Pads the answers to seven slots. With three answers, slots 3 to 6 become "". Answers
            ' past the seventh are not sent.
            For a = 0 To 6
                If a <= (selecteditems - 1) Then
                    answers(a) = MCQuizObj.Answers(q, a)
                Else
                    answers(a) = ""
                End If
            Next

            Dim MyQ As New MCQuestionBank

            Try
                ' Before each question, clears the read-only flag on every file in the database
                ' folder so the database can be written. Any error, such as a missing folder, is
                ' ignored.
                Dim di As String() = Directory.GetFiles(UserProjectsFolder + "/Resources/DataBase/")
                Dim filename As String
                For Each filename In di
                    Dim s As New IO.FileInfo(filename)
                    s.Attributes = s.Attributes And Not IO.FileAttributes.ReadOnly
                Next
            Catch
            End Try

            ' ItemSelected is indexed by question position, so it needs an entry for every
            ' question. Unflagged questions are skipped.
            If ItemSelected(q) = True Then

                ' this category is not implemeted but it is there for future modifications
                Dim pquestion, pquiztitle, pcategory, panswr1, panswr4, panswr2, panswr3, panswr5, panswr6, panswr7 As String

                Dim records As Integer
                Dim s As Boolean
                Dim itemq As String

                Try
                    Try
                        ' Line feeds become two spaces and HTML is stripped. If either step
                        ' throws, the raw title is used.
                        pquiztitle = Replace(MCQuizObj.QuizTitle, vbLf, Space(2))
                        pquiztitle = MCQuizObj.StripHTML(pquiztitle)
                    Catch
                        pquiztitle = MCQuizObj.QuizTitle
                    End Try


                    Try
                        itemq = Replace(MCQuizObj.Question(q), vbLf, Space(2))

                    Catch
                        itemq = MCQuizObj.Question(q)
                    End Try

                    records = MCQuizObj.CorrectAnswer(q)
                    s = MCQuizObj.WrittenAnswer(q)

                    ' Whatever the variable names, SaveQuestion receives the seven answers in the
                    ' order answers(0) to answers(6).
                    If answers(0) <> "" Then panswr1 = Replace(answers(0), vbLf, Space(2)) Else panswr1 = answers(0)
                    If answers(1) <> "" Then panswr4 = Replace(answers(1), vbLf, Space(2)) Else panswr4 = answers(1)
                    If answers(2) <> "" Then panswr2 = Replace(answers(2), vbLf, Space(2)) Else panswr2 = answers(2)
                    If answers(3) <> "" Then pquestion = Replace(answers(3), vbLf, Space(2)) Else pquestion = answers(3)
                    If answers(4) <> "" Then panswr3 = Replace(answers(4), vbLf, Space(2)) Else panswr3 = answers(4)
                    If answers(5) <> "" Then panswr5 = Replace(answers(5), vbLf, Space(2)) Else panswr5 = answers(5)
                    If answers(6) <> "" Then panswr6 = Replace(answers(6), vbLf, Space(2)) Else panswr6 = answers(6)

                    ' The Boolean from SaveQuestion decides success. A False result or an
                    ' exception ends the loop, and later flagged questions are not sent.
                    AlreadyExists = MyQ.SaveQuestion(pquiztitle, itemq, records, s, panswr1, panswr4, panswr2, pquestion, panswr3, panswr5, panswr6)
                    ' Variable's names may be confused due to a late change in the database fields
                    ' Basically the fourth answer right at the bottom in the database appears to be
                    ' the second choice answer and so on. Though the interface may not show that,
                    ' this is the fact. So things may appear confused but things work fine.
                    pBar.Value = pBar.Value + 1
                    ' The bar advances only for questions that were actually saved.
                    pBar.Refresh()
                Catch
                    AlreadyExists = False
                    Exit For
                End Try

                If AlreadyExists = False Then
                    Exit For
                End If
            End If

        Next q
        pBar.Value = 0
        pBar.Visible = False
        EnableControls(Me, True)

        Me.Refresh()

        ' If no question was flagged, AlreadyExists keeps its starting value of False, and the
        ' McqFields64 message is shown just as for a failed save.
        If AlreadyExists = False Then
            Dim form As New MessageFormOK()
            form.Label1.Text = ResourcesManager.GetString("McqFields64.Text")
            form.ShowDialog()
        Else

            Try
                tmp = UserProjectsFolder
                file = tmp + "\Resources\Database\mc.mdb"
                ' After a successful send, mc.mdb is copied over mcReserve.mdb. Errors during the
                ' copy are ignored.
                If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Database\mc.mdb") Then
                    My.Computer.FileSystem.CopyFile(UserProjectsFolder & "\Resources\Database\mc.mdb", UserProjectsFolder & "\Resources\Database\mcReserve.mdb", True)
                End If
            Catch
            End Try

            Dim form As New MessageFormOK()
            form.Label1.Text = ResourcesManager.GetString("McqFields65.Text")
            form.ShowDialog()

        End If

        ' Resets ItemSelected to two False entries, which drops this run's selections.
        ReDim ItemSelected(1)


    End Sub

    ''' <summary>
    ''' Clears any background image and sets the colour to silver, in both the quiz and the saved
    ''' settings. The settings are saved straight away.
    ''' </summary>
    Private Sub mnuISetDefaultBackgroundColour_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuISetDefaultBackgroundColour.Click

        MCQuizObj.BackgroundImage = ""
        MCQuizObj.BackgroundColour = "silver"
        ' the page is made from the settings, which BackImage also sets
        My.Settings.BackgroundImage = ""
        My.Settings.BackgroundColor = "silver"
        My.Settings.Save()

    End Sub

    Private Sub Form_MouseDown(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.MouseEventArgs)

    End Sub

    ''' <summary>
    ''' Only the form's top-level controls are toggled; controls nested in containers keep their
    ''' state. The menus below always belong to this form, whichever form is passed in.
    ''' </summary>
    Public Sub EnableControls(ByVal frm As Form, ByVal enabled_state As Boolean)
        ' Enable or disable the state of all of the
        ' controls on the indicated form. 

        Dim ctl As Control
        For Each ctl In frm.Controls
            If ctl.Enabled <> enabled_state Then
                ' Errors are ignored for this one assignment only; On Error GoTo 0 restores normal
                ' error handling.
                On Error Resume Next
                ctl.Enabled = enabled_state
                On Error GoTo 0
            End If

        Next

        mnuIFile.Enabled = enabled_state
        mnuIEdit.Enabled = enabled_state
        mnuITools.Enabled = enabled_state
        mnuQuiz.Enabled = enabled_state
        mnuISecurity.Enabled = enabled_state
        mnuIEBook.Enabled = enabled_state
        mnuIQuestionBank.Enabled = enabled_state
        mnuIFormat.Enabled = enabled_state
    End Sub

    ''' <summary>
    ''' Builds the quiz HTML, saves it as print.rtf in the projects folder, and opens frmPrinter.
    ''' Nothing happens if the quiz has no question data and the question box is empty.
    ''' </summary>
    Private Sub mnuIPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIPrint.Click

        Dim PrintForm As New MC_Quiz_Maker_Suite.frmPrinter()

        If IsNothing(MCQuizObj.m_Question) = True And txtQuestion.Text = "" Then Exit Sub

        ' On question 1 the form's entries must first pass CatchAll; a False result cancels
        ' printing.
        If m_CurrentQuestion = 1 Then

            ReleaseMe = CatchAll()
            If ReleaseMe = False Then Exit Sub
            ReleaseMe = True
        End If

        ReleaseMe = True

        CurrentQuizObject = MCQuizObj

        GetQuizStatus()

        Dim temphtml As String
        temphtml = ""
        ' makeHTML runs with SaveOption set to 50, and the option goes back to 0 straight
        ' afterwards.
        SaveOption = 50
        temphtml = MCQuizObj.makeHTML(temphtml)
        SaveOption = 0


        ' ReleaseMe was set to True just above, so only a change made during GetQuizStatus or
        ' makeHTML can stop printing here.
        If ReleaseMe = False Then

            ReleaseMe = True
            PrintForm = Nothing
            Exit Sub
        End If

        RichTextBox1.Text = temphtml
        ' RichTextBox.SaveFile writes RTF, so the HTML source is stored as plain text inside
        ' print.rtf.
        RichTextBox1.SaveFile(UserProjectsFolder + "\print.rtf")

        PrintForm.ShowDialog()
        PrintForm = Nothing

    End Sub

    Private Sub mnuIExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIExit.Click
        ' The prompt appears only for a modified quiz whose title isn't "Untitled". Answering Yes
        ' leaves the form open so the user can save; No closes it.
        If MCQuizObj.m_QuizModifed = True And MCQuizObj.m_QuizTitle <> "Untitled" Then
            Dim ans As MsgBoxResult

            Dim mypromptstring As String
            mypromptstring = ""
            mypromptstring = MdlLangInterface.InterfaceChange("SaveWarning.Text", mypromptstring)
            ans = MsgBox(mypromptstring, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Save")
            If ans = MsgBoxResult.Yes Then
                Exit Sub


            ElseIf ans = MsgBoxResult.No Then
                Me.Close()
            Else
                Exit Sub
            End If

        End If

        Me.Close()

    End Sub

    Private Sub mnuICut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuICut.Click

        ' Acts on whichever control has focus, and only when it has a non-empty selection.
        If Me.ActiveControl.Name = "txtQuestion" And txtQuestion.SelectedText <> "" Then
            txtQuestion.Cut()
        End If

        If Me.ActiveControl.Name = "txtQuizTitle" And txtQuizTitle.SelectedText <> "" Then
            txtQuizTitle.Cut()

        End If

        ' Answer boxes are matched by name to m_Textfields: txtAnswer_3 maps to m_Textfields(2).
        Dim ArrayCount As Integer = m_Textfields.Length
        Dim i As Integer

        For i = 0 To ArrayCount - 1
            If Me.ActiveControl.Name = "txtAnswer_" & (i + 1) Then
                If m_Textfields(i).SelectedText <> "" Then
                    m_Textfields(i).Cut()
                End If
            End If

        Next i

    End Sub

    Private Sub txtQuestion_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuICopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuICopy.Click

        If Me.ActiveControl.Name = "txtQuestion" And txtQuestion.SelectedText <> "" Then
            txtQuestion.Copy()
        End If

        If Me.ActiveControl.Name = "txtQuizTitle" And txtQuizTitle.SelectedText <> "" Then
            txtQuizTitle.Copy()

        End If

        Dim ArrayCount As Integer = m_Textfields.Length
        Dim i As Integer

        For i = 0 To ArrayCount - 1

            If Me.ActiveControl.Name = "txtAnswer_" & (i + 1) Then
                If m_Textfields(i).SelectedText <> "" Then
                    m_Textfields(i).Copy()
                End If
            End If

        Next i

    End Sub

    Private Sub mnuIPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIPaste.Click

        ' Unlike cut and copy, paste doesn't need a selection. Answer boxes are matched by fixed
        ' names, txtAnswer_1 to txtAnswer_7.
        If Me.ActiveControl.Name = "txtQuizTitle" Then

            txtQuizTitle.Paste()
        End If

        If Me.ActiveControl.Name = "txtQuestion" Then

            txtQuestion.Paste()
        End If
        If Me.ActiveControl.Name = "txtAnswer_1" Then
            m_Textfields(0).Paste()
        End If
        If Me.ActiveControl.Name = "txtAnswer_2" Then
            m_Textfields(1).Paste()
        End If
        If Me.ActiveControl.Name = "txtAnswer_3" Then
            m_Textfields(2).Paste()
        End If
        If Me.ActiveControl.Name = "txtAnswer_4" Then
            m_Textfields(3).Paste()
        End If
        If Me.ActiveControl.Name = "txtAnswer_5" Then
            m_Textfields(4).Paste()
        End If
        If Me.ActiveControl.Name = "txtAnswer_6" Then
            m_Textfields(5).Paste()
        End If
        If Me.ActiveControl.Name = "txtAnswer_7" Then
            m_Textfields(6).Paste()
        End If


    End Sub

    Private Sub mnuIOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIOpen.Click

        OpenQuizButton()

    End Sub

    Private Sub mnuIHTMLDocument_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIHTMLDocument.Click


        ' SaveQuizButton reads SaveOption while it runs. Setting it back to 0 keeps later saves
        ' from inheriting this export code; the other export items below follow the same pattern.
        SaveOption = 1
        SaveQuizButton()
        SaveOption = 0

    End Sub

    Private Sub mnuIEncryptedHTMLDoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIEncryptedHTMLDoc.Click


        SaveOption = 2
        SaveQuizButton()
        SaveOption = 0

    End Sub

    Private Sub mnuIWebArchive_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIWebArchive.Click

        SaveOption = 3
        SaveQuizButton()
        SaveOption = 0


    End Sub

    ''' <summary>
    ''' Runs the FTP export: choose an upload type, save through SaveQuizButton, name the file, then
    ''' open MainForm. Each dialog can cancel the sequence.
    ''' </summary>
    Private Sub mnuIFtpUpload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIFtpUpload.Click
        If IsNothing(MCQuizObj.m_Question) = True And txtQuestion.Text = "" Then Exit Sub
        PHPFtpUpload = False
        ' PHPFtpUpload is cleared first, so only ticking CheckBox4 turns it on. The form's entries
        ' must pass CatchAll before any upload.
        ReleaseMe = CatchAll()
        If ReleaseMe = False Then
            ReleaseMe = True
            Exit Sub
        End If
        ReleaseMe = True

        Dim option_box As New FormUploadType
        option_box.ShowDialog()

        ' FormUploadType cancels by setting FeedBack to True, which is cleared on the way out.
        If FeedBack = True Then

            FeedBack = False
            Exit Sub
        End If

        ' check radio buttons
        If option_box.CheckBox1.Checked = True Then
            ' The boxes are checked in order and a later tick overrides an earlier one: ticking
            ' CheckBox2 and CheckBox5 gives 74. With none ticked, SaveOption keeps its current
            ' value.
            SaveOption = 71
        End If

        If option_box.CheckBox2.Checked = True Then
            SaveOption = 70
        End If

        If option_box.CheckBox3.Checked = True Then
            SaveOption = 7
        End If

        If option_box.CheckBox4.Checked = True Then
            PHPFtpUpload = True
            SaveOption = 72
        End If

        If option_box.CheckBox5.Checked = True Then
            SaveOption = 74
        End If

        ' special treatment for mysql option
        ' this option to have isp dbase form set, so have to open it up

        If SaveOption = 72 Then
            ' for the mysql style quiz put up dbase ispform here

            Dim mysql_form As New MYPHP()
            ' SaveOption is cleared so the MYPHP dialog can report its choice through it. A result
            ' of 0 leaves the handler, 4 becomes 72, 5 becomes 73, and any other value passes
            ' through unchanged.
            SaveOption = 0
            If mysql_form.ShowDialog() <> DialogResult.None Then
                ' if nothing was chosen leave this menu option
                If SaveOption = 0 Then
                    Exit Sub
                End If
                ' these are the plain mysql option and the text option
                If SaveOption = 4 Then
                    SaveOption = 72
                End If
                If SaveOption = 5 Then
                    SaveOption = 73
                End If
                mysql_form = Nothing
                Application.DoEvents()
            End If
            mysql_form = Nothing
        End If


        SaveQuizButton()

        ' below for labels only...these return only failed ftp upload result value...150

        If SaveOption = 150 Then
            SaveOption = 0
            Exit Sub
        End If

        ' if ftp session cancelled or failed then leave the routine here

        If FTPQuizFileName = "cancelled" Or BackGroundWorkerSuccess = False Then

            Exit Sub
        End If


        Dim name_form As New MessageFormFTPName()

        name_form.ShowDialog()

        ' FeedBack set to True by the name dialog cancels the upload and clears SaveOption.
        If FeedBack = True Then

            FeedBack = False
            SaveOption = 0

            Exit Sub
        End If

        ' The wait cursor stays on while MainForm is open modally; the wait label and cursor are
        ' reset when it closes.
        Me.Cursor = Cursors.WaitCursor

        Dim FTPForm As New MainForm()
        FTPForm.ShowDialog()

        LblWait.Visible = False

        Me.Cursor = Cursors.Arrow

        FTPForm = Nothing
        SaveOption = 0

    End Sub

    Private Sub mnuIEBookSingle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIEBookSingle.Click

        SaveOption = 8
        SaveQuizButton()
        SaveOption = 0

    End Sub


    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuIEditHTMLTemplate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIEditHTMLTemplate.Click

        ' creates and displays the present html code in a template form which allows it to be
        ' modified and saved as the correct template for that particular program type

        Dim template_form As New frmViewTemplate()

        Dim strValue, template As String
        strValue = ""
        template = ""
        If m_CurrentQuestion = 1 Then

            ReleaseMe = CatchAll()
            If ReleaseMe = False Then Exit Sub
            ReleaseMe = True
        End If

        ReleaseMe = True

        CurrentQuizObject = MCQuizObj

        GetQuizStatus()

        Dim html As String
        html = ""

        ' Picks the makeHTML argument and the default template file name from the program type.
        ' Any other type leaves both as "".
        If m_ProgramType = PROGRAM_TYPE.ProgramQuiz Then
            strValue = "Edit1"
            template = "MCETemplate.html"
        End If
        If m_ProgramType = PROGRAM_TYPE.ProgramSinglePage Then
            strValue = "Edit2"
            template = "EMCTemplate.html"
        End If
        If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
            strValue = "Edit3"
            template = "RMCTemplate.html"
        End If
        If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
            strValue = "Edit5"
            template = "PTTemplate.html"
        End If
        html = MCQuizObj.makeHTML(strValue)
        ' A return of "55" from makeHTML ends the handler without opening the template form.
        If html = "55" Then Exit Sub

        RichTextBox1.Text = html
        template_form.TextBox1.Text = html
        ' The save dialog starts in the Templates folder of the projects folder, with the chosen
        ' template name filled in.
        template_form.SaveFile1.FileName = template
        template_form.SaveFile1.InitialDirectory = UserProjectsFolder & "\Templates"
        template_form.ShowDialog()
        template_form = Nothing

    End Sub

    ''' <summary>
    ''' Opens the HTML editor on the quiz page written last (the HTML file the last save reported,
    ''' else temp.html in the projects folder, which the quiz view writes). Its preview goes beside
    ''' that file; the editor's own File menu opens and saves other pages.
    ''' </summary>
    Private Sub mnuIHTMLEditor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIHTMLEditor.Click
        Dim Editor As New FormHTML1
        Dim Page As String = ""
        If CurrentQuizObject IsNot Nothing Then Page = CurrentQuizObject.SavedFileToLocation
        ' Falls back to temp.html when the saved path is empty, missing, or its lower-cased
        ' extension doesn't begin with ".htm". So both ".HTML" and ".htm" are kept, while
        ' "quiz.zip" falls back.
        If Page = "" OrElse Not File.Exists(Page) OrElse Not LCase(Path.GetExtension(Page)).StartsWith(".htm") Then
            Page = UserProjectsFolder & "\temp.html"
        End If
        Editor.FileTextPath = Page
        ' If even temp.html is missing, the editor gets only the path and no text.
        If File.Exists(Page) Then Editor.FileText = File.ReadAllText(Page)
        Editor.Show()
    End Sub

    ''' <summary>
    ''' Lets the user pick the authoring window's background colour, starting from the current one.
    ''' The choice is applied to the form and saved as the AuthoringColor setting.
    ''' </summary>
    Private Sub mnuIEditEBookTemplate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIEditEBookTemplate.Click

        Dim colorDlog As New ColorDialog
        Dim dlgColor As DialogResult
        With colorDlog
            .Color = Me.BackColor
        End With
        colorDlog.FullOpen = True
        colorDlog.SolidColorOnly = True
        dlgColor = colorDlog.ShowDialog()
        ' Both Cancel and None leave the colour and settings unchanged.
        If dlgColor = DialogResult.Cancel Then
            colorDlog = Nothing
            Exit Sub
        End If
        If dlgColor = DialogResult.None Then
            colorDlog = Nothing
            Exit Sub
        End If
        Me.BackColor = colorDlog.Color
        My.Settings.AuthoringColor = colorDlog.Color
        My.Settings.Save()
        colorDlog = Nothing
    End Sub

    Private Sub mnuIEditWebArchiveTemplate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIEditWebArchiveTemplate.Click
        Dim webarchivetemplateform As New ImportWizard
        ' Runs the import wizard modally, then always moves to question 1, whatever the wizard's
        ' result.
        webarchivetemplateform.ShowDialog()
        GoToNewQuizSelectedQuestion(1)
    End Sub

    Private Sub mnuITaskManagerConfigure_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuITaskManagerConfigure.Click
        Dim timerform As New taskManager
        timerform.ShowDialog()
        timerform = Nothing
    End Sub

    Private Sub mnuIInsertBackgroundColourChange_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIInsertBackgroundColourChange.Click

        Dim changebackcolour As New BackImage
        Dim x As DialogResult

        ' Opens the BackImage dialog and keeps its result for the Cancel check below.
        x = changebackcolour.ShowDialog()

        ' The background image file is passed to TransferResourceFile whatever the dialog result,
        ' since this runs before the Cancel check.
        If MCQuizObj.BackgroundImage <> "" And MCQuizObj.BackgroundImage <> Nothing Then
            TransferResourceFile(MCQuizObj.BackgroundImage)
        End If
        ' reset toolbar label / have not removed image array as not done so at first quiz making so there is no concern
        ' at this stage

        If x = DialogResult.Cancel Then

            changebackcolour = Nothing
            Exit Sub
        End If
        changebackcolour = Nothing

    End Sub

    Private Sub mnuIIncludeSound_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIIncludeSound.Click
        Dim back_sound As New FrmSound
        back_sound.ShowDialog()
        back_sound = Nothing
    End Sub

    Private Sub mnuIIncludeFloatingMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIInsertFloatingMenu.Click
        ' Keeps the insert and remove menu items mutually exclusive in their check marks, and
        ' stores the choice in MCQuizObj.FloatingMenu.
        mnuIInsertFloatingMenu.Checked = True
        mnuIRemoveFloatingMenu.Checked = False
        MCQuizObj.FloatingMenu = True
    End Sub

    Private Sub mnuIRemoveFloatingMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIRemoveFloatingMenu.Click
        mnuIInsertFloatingMenu.Checked = False
        mnuIRemoveFloatingMenu.Checked = True
        MCQuizObj.FloatingMenu = False
    End Sub

End Class
