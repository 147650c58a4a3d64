' Dialog where the quiz author picks how quiz takers submit results by mail, either through their
' own mail program or through a relay server, and enters the address the results go to. Load
' restores the window position and the address from My.Settings and chooses the option from
' MCQuizObj.TacMailer. The OK handler checks and cleans the address, then writes it to MCQuizObj
' and the settings. Every close goes through FormClosing, which stores the position, the quiz's
' address and the chosen option, so the quiz object, the settings and shared globals such as
' CGIMailerSet and EmailWarningHide stay in step.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class FrmMailSubmit
	Inherits System.Windows.Forms.Form

#Region "Upgrade Support "
	''' <summary>
	''' Single shared form instance handed out by DefInstance, replaced with a new form once the old
	''' one is disposed.
	''' </summary>
	Private Shared m_vb6FormDefInstance As FrmMailSubmit
	''' <summary>
	''' True only while DefInstance is constructing a new form.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As FrmMailSubmit
		Get
			' A closed form is disposed, so opening the dialog again after closing it gives a
			' fresh instance rather than a dead one.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New FrmMailSubmit()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As FrmMailSubmit)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region
	
	''' <summary>
	''' Validates and saves the address. Any failed check shows a warning and returns before
	''' anything is stored, so the quiz and the settings stay unchanged.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim Buffer As String
		Dim length As Integer
		Dim Pos1 As Integer
		Dim Pos2 As Integer
		Dim Temp As String
		Dim Temp2 As String
		Dim x As Integer
		If Text1.Text = "" Then
            MsgBox("Please enter a valid e-mail address!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		
		If Option1.Checked = True Then
            x = MsgBox("You have selected to include a Submit Results button in your quiz and to allow the Quiz taker to mail the results via their own mail program to: " & Text1.Text & vbLf & "Is this what you want?", MsgBoxStyle.YesNo, "Submit Quiz Results")
			' 7 is the No result of MsgBox, so declining cancels the whole save and leaves the
			' dialog open.
			If x = 7 Then
				Exit Sub
			End If
		End If
		
		If Option2.Checked = True Then
            x = MsgBox("You have selected to include a Submit Results button in your quiz and to allow the Quiz taker to mail the results via the Tornenor server to: " & Text1.Text & vbLf & "Is this what you want?", MsgBoxStyle.YesNo, "Submit Quiz Results")
            If x = 7 Then
                Exit Sub
            End If
        End If
		'Check for valid e-mail addresses
		
Check_Again: 
		'strip quotes from string
		Temp = Text1.Text
Remove_Spaces: 
        Temp = Trim(Temp)
		length = Len(Temp)
		Pos1 = InStr(Temp, """")
		If Pos1 = 0 Then GoTo No_Spaces
		
		Temp2 = Mid(Temp, 1, Pos1 - 1)
		' Passing the full length as the count simply takes everything after the quote.
		Buffer = Mid(Temp, Pos1 + 1, length)
		Temp = Temp2 & Buffer
		GoTo Remove_Spaces
		
No_Spaces: 
		'locate the @ sign
		Pos1 = InStr(Temp, "@")
		If Pos1 = 0 Then
            MsgBox("Please enter a valid e-mail address!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		
		'locate a period
        Pos1 = InStr(Temp, ".")
		If Pos1 = 0 Then
            MsgBox("Please enter a valid e-mail address!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		
		'length must be at least 10
        Pos1 = Len(Temp)
		If Pos1 < 10 Then
            MsgBox("Please enter a valid e-mail address!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		
		
		' The cleaned address is stored, not the raw text box. The settings are saved at once,
		' with SubmitResultsOptions set to 1 here and to 0 by the restore button.
		MCQuizObj.SubmitResultsEMailAddress = Temp
		My.Settings.SubmitResultsEMailAddress = Temp
		My.Settings.SubmitResultsOptions = 1
		My.Settings.Save()
		
		If Option1.Checked = True Then
			MCQuizObj.TacMailer = False
		End If
		' TacMailer is true exactly when the relay option (Option2) is chosen. False keeps the
		' quiz taker's own mail program.
		If Option1.Checked = False Then
			MCQuizObj.TacMailer = True
		End If
		
		MCQuizObj.SubmitResults = True
        CGIMailerSet = False
		' Closing runs FormClosing, which writes the position and the chosen option to the
		' settings.
		Me.Close()
	End Sub
	
	''' <summary>
	''' Resets to the placeholder address and the own-mail-program option, updating the quiz object,
	''' the globals and the settings together before closing.
	''' </summary>
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Dim x As Integer
		
		x = MsgBox("This will restore the settings to the default values. Is this what you want?", MsgBoxStyle.YesNo, "Submit Quiz Results")
		If x = MsgBoxResult.Yes Then
			Option1.Checked = True
			Option2.Checked = False
			Text1.Text = "myaddress@myserver.com"
			MCQuizObj.SubmitResults = True
			MCQuizObj.SubmitResultsEMailAddress = "myaddress@myserver.com"
			MCQuizObj.TacMailer = False
			CGIMailerSet = False
            DataBaseSaveOption = False
            EmailWarningHide = False
            CheckBox1.Checked = True
			My.Settings.SubmitResultsOptions = 0
            My.Settings.EmailWarningHide = True
            My.Settings.Save()
			Me.Close()
		End If
	End Sub
	
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		Me.Close()
	End Sub
	
    ''' <summary>
    ''' This runs for every close path, including Exit and the title bar. The window position is
    ''' stored, and the address held by the quiz, so text that was not confirmed is not kept.
    ''' </summary>
    Private Sub FrmMailSubmit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.frmSubmitMailLocation = Me.Location
        My.Settings.SubmitResultsEMailAddress = MCQuizObj.SubmitResultsEMailAddress
        If Option1.Checked = True Then
            ' TMMail stores the option as a string: "0" for the own mail program and "1" for the
            ' relay.
            My.Settings.TMMail = "0"
        End If
        If Option1.Checked = False Then
            My.Settings.TMMail = "1"
        End If
        ' Re-reads the global from the settings, so after a restore the global takes the saved
        ' value rather than the one set in that handler.
        EmailWarningHide = My.Settings.EmailWarningHide
    End Sub
	
    Private Sub FrmMailSubmit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Only the saved top-left corner is tested against the primary screen. A point off screen,
        ' such as X = 2500 on a 1920-pixel-wide screen, falls back to (10, 10).
        If My.Settings.frmSubmitMailLocation.X > Screen.PrimaryScreen.Bounds.Width Or My.Settings.frmSubmitMailLocation.Y > Screen.PrimaryScreen.Bounds.Height Or My.Settings.frmSubmitMailLocation.X < 0 Or My.Settings.frmSubmitMailLocation.Y < 0 Then
            Me.Location = New Point(10, 10)
        Else
            Me.Location = My.Settings.frmSubmitMailLocation
        End If
        Label1.Text = "There are two ways of submitting the quiz results to your e-mail address." & vbLf & vbLf & _
                   "OPTION 1" & vbLf & "The first uses the normal HTML" & _
                   """MailTo:"" command .There are sometimes problems. If you are running a pop-up killer to facilitate your Internet surfing, the pop-up window containing the results cannot appear ... it's logical! " & _
                   "Secondly, to use the" & _
                   """Submit Results"" " & _
                   "option the Quiz taker must have a standard mail program installed with full access to the Windows resources. " & _
                   "There are normally no problems with the major mail programs(Outlook, Outlook Express, Eudora etc.) You will probably not be able to submit the quiz results if you are using programs like Calypso Mail and others which are not fully integrated in Windows."
        Label2.Text = "OPTION 2" & vbLf & _
                    "Several of our users have experienced difficulties using the normal 'MailTo' function " & _
                    "which under Windows should open your standard mail program (e.g. Outlook) and send the quiz results to the mail address that you have specified " & _
                    "in the Quiz Options menu." & _
                    "The reasons for a possible malfunction are system-based and unfortunately cannot be directly influenced by the Multiple Choice Quiz Maker program!" & Chr(10) & _
                    " If you are unable to send normal emails, we offer you the opportunity to use our server as a relay station to allow the quiz takers to send their results directly" & _
                    " to your address." & _
                    "This is a free service but relies on your co-operation to ensure that it is not misused for bulk mailing or other illegal activities." & Chr(10) & _
                    "To use the service, you must first register the mail address to which you would like the quiz results sent. " & _
                    "This you can do absolutely without obligation at the following location:" & _
                    Chr(10) & Chr(10) & _
                    Chr(10) & Chr(10) & _
                    "Then you can include the necessary submit button in your quizzes and the results will be sent by email to your registered address from our server." & _
                    Chr(10) & Chr(10) & _
                    "Please note that we reserve the right to suspend this free service without further notice if it is used for any other purpose than submitting quiz results."



        ' An empty stored address is replaced by the placeholder, so the text box never opens
        ' blank.
        MCQuizObj.SubmitResultsEMailAddress = My.Settings.SubmitResultsEMailAddress
        If MCQuizObj.SubmitResultsEMailAddress = "" Then MCQuizObj.SubmitResultsEMailAddress = "myaddress@myserver.com"
        Text1.Text = MCQuizObj.SubmitResultsEMailAddress
        ' The option comes from the quiz object's TacMailer, not from the TMMail setting written
        ' on close.
        If MCQuizObj.TacMailer = True Then
            Option2.Checked = True
        Else
            Option1.Checked = True
        End If
        EmailWarningHide = My.Settings.EmailWarningHide
        CheckBox1.Checked = True

    End Sub

    Private Sub Label3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Label3.LinkClicked
        ' Opens the registration page for the relay service in the default browser.
        System.Diagnostics.Process.Start("http://www.quizrelay.example/submit/signup.php")
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
