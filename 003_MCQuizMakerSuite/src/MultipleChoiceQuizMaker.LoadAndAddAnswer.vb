' Saves the author's menu choices, quiz defaults and window geometry to application settings when
' the form closes. On load it restores submit options, creates a fresh quiz object, builds five
' answer rows and shows the stored pass mark. AddAnswer lays out each answer row (label, rich text
' box, toggle checkbox) in the scrolling answers panel, advancing shared Y positions and appending
' to the text-field and checkbox arrays, up to seven rows. SetCheckAnswerButtons keeps one
' checkbox checked, and text edits or checkbox changes mark the quiz modified unless startup is
' still under way.
Imports System.Drawing.Color
Imports System.Web.HttpUtility
Imports System.Data.OleDb
Imports DevPower.Net.Ftp

Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

    ''' <summary>
    ''' Declared WithEvents so methods of this class can handle the bank's events through Handles
    ''' clauses.
    ''' </summary>
    Public WithEvents QuestionBank As MCQuestionBank

    Private Sub MultipleChoiceQuizMaker_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub MultipleChoiceQuizMaker_FormClosing(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' All saves share one Try, so an exception skips every later assignment and the final
            ' Save, and only shows the message box.
            My.Settings.AuthoringColor = Me.BackColor

            ' Size and location are stored only in the normal state, so maximized or minimized
            ' bounds never replace the restorable geometry.
            If Me.WindowState <> FormWindowState.Maximized AndAlso Me.WindowState <> FormWindowState.Minimized Then
                My.Settings.MultipleChoiceQuizMakerSize = Me.Size
                My.Settings.MultipleChoiceQuizMakerLocation = Me.Location
            End If


            ' ImageBorder is stored as the inverse of the remove-border menu check.
            If Me.mnuIRemoveImageBorder.Checked = False Then
                My.Settings.ImageBorder = True
            Else
                My.Settings.ImageBorder = False
            End If


            If Me.mnuIInsertFloatingMenu.Checked Then
                ' Stored as 1 or 0 rather than a Boolean, like TMButtonEnabled below.
                My.Settings.FloatingMenuEnabled = 1
            Else
                My.Settings.FloatingMenuEnabled = 0
            End If


            If Me.mnuIIncludeTaskManager.Checked Then
                My.Settings.TMButtonEnabled = 1
            Else
                My.Settings.TMButtonEnabled = 0
            End If

            'added for 1.7
            My.Settings.BackgroundColor = MCQuizObj.BackgroundColour
            My.Settings.BackgroundImage = MCQuizObj.BackgroundImage
            My.Settings.SoundOne = MCQuizObj.SoundOne
            My.Settings.SoundTwo = MCQuizObj.SoundTwo

            If Me.mnuIShowCorrectAnswerYes.Checked Then
                My.Settings.ShowCorrectAnswer = True
            Else
                My.Settings.ShowCorrectAnswer = False
            End If

            My.Settings.browserConfiguration = MCQuizObj.BrowserWindow

            ' If several of these items are checked, the last matching check wins; if none is, the
            ' previously saved quizType is kept.
            If Me.mnuISinglePage.Checked = True Then
                My.Settings.quizType = 1
            End If

            If Me.mnuISingleQuestion.Checked = True Then
                My.Settings.quizType = 2
            End If

            If Me.mnuIRevision.Checked = True Then
                My.Settings.quizType = 3
            End If


            ' quizFeedback is stored as the inverse of the hide-feedback check.
            If Me.mnuIHideImmediateFeedbackYes.Checked = True Then
                My.Settings.quizFeedback = False
            End If

            If Me.mnuIHideImmediateFeedbackYes.Checked = False Then
                My.Settings.quizFeedback = True
            End If

            My.Settings.Save()
        Catch ex As Exception
            MsgBox("There was a problem saving your settings.", MsgBoxStyle.Critical, "Save Error...")
        End Try

        ' A registered user closing outside a new-quiz start ends the whole application at once;
        ' anyone else in that case goes back to the reminder form.
        If RegisteredUser And NewQuizStart = 0 Then
            End
        End If

        If NewQuizStart = 0 Then
            ControlForm.BackToReminder()
        End If

        ' Reset so the next close is treated as an ordinary close unless NewQuizStart is set
        ' again.
        NewQuizStart = 0

    End Sub

    Private Sub MultipleChoiceQuizMaker_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub


    Private Sub MultipleChoiceQuizMaker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The reminder flag is cleared only for registered users, so for others it stays set.
        If ShowAutoUpdateReminder = True And My.Settings.ShowUpdateMessage = True Then

            If RegisteredUser = True Then
                UpdateNetworkInfo()
                ShowAutoUpdateReminder = False
            End If

        End If

        ' The title reset and the hidden e-mail warning are saved immediately, not on close.
        My.Settings.QuizTitle = "Unknown"

        My.Settings.EmailWarningHide = True
        My.Settings.Save()


        mnuIIncludeSubmitOption.Checked = True
        mnuISetEMailAddress.Checked = True

        ' A value of 0 means no submit option: every submit menu is unchecked and the stored
        ' destination flags are cleared.
        If My.Settings.SubmitResultsOptions = 0 Then
            mnuIIncludeSubmitOption.Checked = False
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
            My.Settings.Save()
        End If

        QuizRestoreName = ""

        If My.Settings.LocalHostSet Then
            Me.MenuItem5.Checked = True
            mnuIIncludeSubmitOption.Checked = True
            mnuISetEMailAddress.Checked = False
            MenuISubmitCGI.Checked = False
            MenuItem5.Checked = False
            mnuIRemoveSubmitOption.Checked = False
        End If

        ' Runs after both branches above, so MenuItem5 ends checked whatever SubmitResultsOptions
        ' or LocalHostSet held.
        Me.MenuItem5.Checked = True
        NotYet = False

        MCQuizObj = New clsMCQuiz

        ' Five calls build answer rows 1 to 5; row 1 starts as the checked answer, and
        ' RemoveAnswerButton stays hidden until a sixth row exists.
        AddAnswer()
        AddAnswer()
        AddAnswer()
        AddAnswer()
        AddAnswer()

        Me.Visible = False
        ' Both start at the current height.
        oldSize = Me.Height
        newSize = Me.Height

        Me.ChangeInterface()

        ' Questions are numbered from 1, while the per-question arrays are read at
        ' m_CurrentQuestion - 1.
        m_CurrentQuestion = 1
        LblQuestionNumber.Text = m_CurrentQuestion

        isStartup = False

        Dim oneMinute As String = ""
        ' Reads the pass mark from the registry; the "xxx" default marks a missing value, which is
        ' then shown as 0%.
        oneMinute = GetSetting("MC Quiz Maker Express", "Version", "Percentage", "xxx")

        If oneMinute = "xxx" Then
            oneMinute = "0%"
        End If

        ComboBox1.Text = oneMinute
        oneMinute = ""

        NotYet = True
        ' The pass mark box (ComboBox1 with its label) is shown once it holds the stored value, in
        ' front of the question box it overlaps.
        Panel1.Visible = True
        Panel1.BringToFront()

        GetMenuSettings()

        ' The question box shares the double-click handler used by every answer box.
        AddHandler Me.txtQuestion.DoubleClick, _
            AddressOf TextChangeDoubleClickHandler

        FinalResize()

    End Sub


    Private Sub AddAnswer()

        Dim locPanel As Point = panAnswers.AutoScrollPosition
        ' The count rises first; once it would pass 7, the Else branch sets it back to 7 so
        ' repeated calls cannot push it higher.
        m_ControlCount += 1

        If m_ControlCount <= 7 Then
            If m_ControlCount > 5 Then
                RemoveAnswerButton.Visible = True
            End If
            ' New rows are placed with the panel scrolled to the top, so the stored Y positions
            ' are used as measured from the top of the content.
            panAnswers.AutoScrollPosition = New Point(0, 0)

            Dim txtAnswer As New RichTextBox()
            Dim lblAnswer As New Label()
            lblAnswer.Text = ResourcesManager.GetString("lblAnswer.Text") & " " & m_ControlCount & ":"
            lblAnswer.Name = "lblAnswer_" & m_ControlCount
            lblAnswer.Location = New Point(m_LocationLabel.X, m_LocationLabel.Y + 8)
            lblAnswer.Size = New Size(100, lblAnswer.Height)
            lblAnswer.Font = LblQuizNameDesc.Font
            lblAnswer.Tag = m_ControlCount

            Dim myGraphics As Graphics = Me.CreateGraphics
            ' At other resolutions the label font shrinks by 0.1 point per DPI above 96, e.g. at
            ' 120 DPI a 9 pt font becomes 9 - 2.4 = 6.6 pt.
            If myGraphics.DpiX <> 96 Then

                lblAnswer.Font = _
                  New Font(LblQuizNameDesc.Font.Name, _
                    CSng(LblQuizNameDesc.Font.SizeInPoints - (0.1 * (myGraphics.DpiX - 96))), _
                     LblQuizNameDesc.Font.Style)

            Else

                lblAnswer.Font = LblQuizNameDesc.Font

            End If

            myGraphics.Dispose()

            ' The scrollable height grows by label height plus 17 per row, so the panel shows a
            ' scrollbar once the rows exceed it.
            m_AnswerPanelHeight += lblAnswer.Height + 16 + 1
            panAnswers.AutoScrollMinSize = New Size(0, m_AnswerPanelHeight)

            panAnswers.Controls.Add(lblAnswer)
            ' Label and text box Y positions advance by label height plus 16; the checkbox
            ' position advances separately by plus 14, with 2 more for rows beyond five.
            m_LocationLabel.Y = m_LocationLabel.Y + lblAnswer.Height + 16

            txtAnswer.Text = ""
            txtAnswer.Name = "txtAnswer_" & m_ControlCount
            txtAnswer.Location = New Point(m_LocationTextBox.X, m_LocationTextBox.Y)

            ' The text box leaves 170 px of panel width, or 187 once the content is taller than
            ' the panel, 17 px more room beside the text box.
            Dim PanelWidthAdjust As Integer = 170
            Dim mysize As Size = panAnswers.AutoScrollMinSize
            If mysize.Height > panAnswers.Height Then
                PanelWidthAdjust = 187
            End If

            txtAnswer.Size = New Size(panAnswers.Width - PanelWidthAdjust, CHARS_PER_LINE)

            ' Each array grows by one slot per row, so starting from Nothing, row n's controls sit
            ' at index n - 1.
            If IsNothing(m_Textfields) Then
                ReDim m_Textfields(0)
            Else
                ReDim Preserve _
                  m_Textfields(UBound(m_Textfields) + 1)
            End If

            m_Textfields(UBound(m_Textfields)) = txtAnswer
            panAnswers.Controls.Add(txtAnswer)
            txtAnswer.Tag = m_ControlCount

            txtAnswer.Font = Me.txtQuizTitle.Font
            m_LocationTextBox.Y = m_LocationTextBox.Y + lblAnswer.Height + 16

            panAnswers.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or _
                AnchorStyles.Left Or AnchorStyles.Right

            Dim chbTest As New CheckBox()
            chbTest.Anchor = AnchorStyles.Top Or AnchorStyles.Right


            ' The checkbox sits 50 px from the panel's right edge, or 67 once the content is
            ' taller than the panel.
            PanelWidthAdjust = 50
            If m_ControlCount > 5 Then
                m_LocationCheckBox.Y += 2
            End If

            mysize = panAnswers.AutoScrollMinSize
            If mysize.Height > panAnswers.Height Then
                PanelWidthAdjust = 67
            End If

            chbTest.Text = ""
            chbTest.Name = "ckbAnswer_" & m_ControlCount
            chbTest.Location = _
              New Point(panAnswers.Width - PanelWidthAdjust, m_LocationCheckBox.Y + 10)
            chbTest.Size = New Size(18, 18)
            chbTest.Appearance = Appearance.Button
            ' Row 1 starts checked and green, others red; this is set before CheckedChanged is
            ' wired, so SetCheckAnswerButtons does not run for it.
            If m_ControlCount = 1 Then
                chbTest.BackColor = GreenYellow
                chbTest.Checked = True
            Else
                chbTest.BackColor = Tomato
            End If
            txtAnswer.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or _
                AnchorStyles.Right
            chbTest.Tag = m_ControlCount

            If IsNothing(m_CheckBoxes) Then
                ReDim m_CheckBoxes(0)
            Else
                ReDim Preserve _
                  m_CheckBoxes(UBound(m_CheckBoxes) + 1)
            End If

            m_CheckBoxes(UBound(m_CheckBoxes)) = chbTest
            panAnswers.Controls.Add(chbTest)
            m_LocationCheckBox.Y = m_LocationCheckBox.Y + lblAnswer.Height + 14

            ' Handlers are attached last, after all the row's properties are set.
            AddHandler txtAnswer.DoubleClick, _
                AddressOf TextChangeDoubleClickHandler
            AddHandler txtAnswer.TextChanged, _
                 AddressOf TextChangeHandlerHandler

            AddHandler chbTest.CheckedChanged, _
                AddressOf SetCheckAnswerButtons
        Else
            m_ControlCount = 7
            MsgBox("You've reached the maximum of " & 7 & " possible answer for this question.", MsgBoxStyle.OkOnly, Me.Text)
        End If

    End Sub



    ''' <summary>
    ''' Nesting counter: unchecking the other boxes raises CheckedChanged again, and those nested
    ''' calls see a value above 1 and return at once.
    ''' </summary>
    Dim WhatAmI As Integer
    Private Sub SetCheckAnswerButtons(ByVal sender As Object, ByVal e As System.EventArgs)

        'This procedure looks into each of the checkboxes and un-checks all the others
        'That way only one checkbox is ever checked

        Dim cntrl As Control
        Dim chk As CheckBox
        Dim checkedName As String

        If TypeOf sender Is CheckBox Then
            WhatAmI = WhatAmI + 1
            If WhatAmI > 1 Then
                Exit Sub
            End If
            chk = sender
            checkedName = chk.Name
            chk.BackColor = GreenYellow
            ' Re-checking the sender means clicking the checked box leaves it checked, so one box
            ' stays selected.
            chk.Checked = True
            QuizModified()
            For Each cntrl In panAnswers.Controls
                If TypeOf cntrl Is CheckBox Then
                    chk = cntrl
                    If checkedName <> chk.Name Then
                        chk.Checked = False
                        chk.BackColor = Tomato
                    End If
                End If
            Next cntrl
        End If

        ' Only the outermost call reaches this reset, because nested calls exit before it.
        WhatAmI = 0

        Try
            ' For multi-answer questions, every other checkbox whose answer tip contains "*C*"
            ' turns dark olive green; l counts checkboxes in panel order to match answer indexes.
            ' Any exception here is swallowed.
            If MultiAnswers(m_CurrentQuestion - 1) Then
                Dim l As Integer = 0
                Dim chk1 As CheckBox
                chk1 = sender
                checkedName = chk1.Name
                For Each cntrl In panAnswers.Controls
                    If TypeOf cntrl Is CheckBox Then
                        If InStr(AnsTips(l, m_CurrentQuestion - 1), "*C*") <> 0 Then
                            chk = cntrl
                            If checkedName <> chk.Name Then
                                chk.BackColor = DarkOliveGreen
                            End If
                        End If
                        l = l + 1
                    End If
                Next cntrl
            End If
        Catch : End Try

    End Sub

    Private Sub QuizModified()
        ' Changes made while isStartup is set do not mark the quiz modified.
        If isStartup Then
            Exit Sub
        End If
        MCQuizObj.QuizModified = True
    End Sub

    Private Sub TextChangeHandlerHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is RichTextBox Then
            Dim rich As RichTextBox
            rich = CType(sender, RichTextBox)
            Console.WriteLine(rich.Text)
            Me.QuizModified()
        End If
    End Sub

    ''' <summary>
    ''' Skipped while rbYes is checked; otherwise a new row is refused while any existing answer box
    ''' is empty, showing a message instead.
    ''' </summary>
    Public Overrides Sub AddAnswerButton()
        'checks to see if the user selects single answer so that there
        'is not a conflict
        If rbYes.Checked = True Then
            Exit Sub
        End If


        Dim i As Integer
        For i = 0 To m_Textfields.Length - 1
            If m_Textfields(i).Text = "" Then
                Dim msg As New MessageFormOK
                Dim myMessage As String
                myMessage = ResourcesManager.GetString("MessCatchAllSix.Text")
                msg.Label1.Text = myMessage
                msg.ShowDialog()
                Exit Sub
            End If
        Next

        AddAnswer()
    End Sub


End Class
