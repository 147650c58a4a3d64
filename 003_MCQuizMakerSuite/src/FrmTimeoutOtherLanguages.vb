' Lets the user set a quiz time limit and a relocation address on the shared MCQuizObj, validating
' both before storing them. On load, captions come from ResourcesManager and the relocation
' address is reconciled between MCQuizObj and My.Settings. Accepting checks the time first, then
' the address, saves the address to settings and closes the form. Cancelling resets both options
' only when FeedBack is True, and a separate button checks that the address can be fetched over
' HTTP.
Option Strict Off
Option Explicit On
Imports System.Net
Imports System.IO
Friend Class FrmTimeoutOtherLanguages
    Inherits System.Windows.Forms.Form
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		
		Dim Temp As String
		Dim Found As Integer
		Dim EchoChar As String
		Dim LetterCheck As Integer
		Dim myForm As MessageFormOK
        Dim TempStr As String
        Dim Letter As String

        LetterCheck = 0
        Found = 0
        EchoChar = ""

        Letter = ""
        myForm = New MessageFormOK


		If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
			' The time must be exactly six characters with its first colon at position 4, as in
			' "010:30"; any failure jumps to ErrHandler before Timeout or TimeAllowed is changed.
			Found = Len(MaskEdBox1.Text)
			If Found <> 6 Then
                GoTo ErrHandler
            Else
                Found = InStr(MaskEdBox1.Text, ":")  'Test if the entry contains a colon
                If Found <> 4 Then
                    GoTo ErrHandler
                Else
                    LetterCheck = 1
                    ' Every one of the six characters must be a digit or a colon; anything else,
                    ' such as "01a:30", goes to ErrHandler.
                    Do
                        EchoChar = Mid(MaskEdBox1.Text, LetterCheck, 1)
                        Found = InStr("1234567890:", EchoChar)
                        If Found = 0 Then
                            GoTo ErrHandler
                        End If
                        LetterCheck = LetterCheck + 1
                    Loop While LetterCheck <= 6
                    MCQuizObj.Timeout = True
                    MCQuizObj.TimeAllowed = MaskEdBox1.Text
                End If
            End If
		End If


        ' Timeout is set again from Check1 whatever happened above; when unchecked, TimeAllowed
        ' keeps its earlier value.
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
            MCQuizObj.Timeout = True
        Else
            MCQuizObj.Timeout = False
        End If

        ' Jumps over the LocationError block, which is only reached by GoTo from the address
        ' check.
        GoTo UpdateRelocFlag


' Reached when the address holds a forbidden character; the Timeout change already made stays,
' Relocate is left as it was, and the form stays open with focus on the address box.
LocationError:
        Temp = ResourcesManager.GetString("msgTimeoutLocationError.Text")
        myForm.Label1.Text = Temp
        Dim msgres As System.Windows.Forms.DialogResult

        msgres = myForm.ShowDialog
        Text2.Focus()
        myForm = Nothing
        Exit Sub

UpdateRelocFlag:

        
        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' A blank address is stored as about:blank, so the address is never left empty when
            ' relocation is on.
            Temp = Trim(Text2.Text)
            If Temp = "" Then
                Temp = "about:blank"    'ver. 1.6.0.1
            End If
            Text2.Text = Temp
            ' The forbidden characters are asterisk, double quote, less-than, greater-than and
            ' pipe.
            TempStr = "*" & Chr(34) & "<>|"
            For LetterCheck = 1 To Len(Trim(Text2.Text))
                Letter = Mid(Text2.Text, LetterCheck, 1)

                If InStr(TempStr, Letter) <> 0 And Text2.Text <> "about:blank" Then
                    GoTo LocationError
                Else
                    'Letter OK
                End If
            Next LetterCheck
            MCQuizObj.Relocate = True
            MCQuizObj.RelocateLocation = Trim(Text2.Text)
            ' Saving to My.Settings lets the load handler restore this address next time.
            My.Settings.ReLocationAddress = MCQuizObj.RelocateLocation
            My.Settings.Save()
        End If

UpdateRestartFlag:
        
        ' When Check2 is unchecked only the flag changes; RelocateLocation and the saved setting
        ' are left untouched.
        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
            MCQuizObj.Relocate = True
        Else
            MCQuizObj.Relocate = False
        End If

        Me.Close()

        Exit Sub

ErrHandler:
		
		' Shows the resource message and then a second fixed English message box; the form stays
		' open for correction.
		Temp = ResourcesManager.GetString("msgTimeoutTimeError.Text")
        myForm.Label1.Text = Temp

        msgres = myForm.ShowDialog
        MsgBox("Sorry! Something appears to be wrong with the time you entered. Please check it carefully.", 0 + 0, "Timer and Relocation Options")
		myForm = Nothing
		Exit Sub
		
	End Sub
	
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Dim myForm As MessageForm
		Dim Temp As String
		
		myForm = New MessageForm
		Temp = ResourcesManager.GetString("msgTimeoutCancel.Text")
        myForm.Label1.Text = Temp

        Dim msgres As System.Windows.Forms.DialogResult
        msgres = myForm.ShowDialog
        myForm.Dispose()

		' Only when FeedBack is True are both options reset to their defaults, the address saved
		' and the form closed; FeedBack is cleared first so later checks start from False.
		If FeedBack = True Then
			FeedBack = False
            MCQuizObj.Timeout = False
            MCQuizObj.TimeAllowed = "000:00"
            MCQuizObj.Relocate = False
            MCQuizObj.RelocateLocation = "about:blank"
            My.Settings.ReLocationAddress = MCQuizObj.RelocateLocation
            My.Settings.Save()
            Me.Close()
		Else
			myForm = Nothing
			Exit Sub
		End If
	End Sub
	
	Private Sub FrmTimeout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        Dim Temp As String
        Temp = ""

        'CHange the form's text to another language
        Temp = ResourcesManager.GetString("frmTimeout.Text")
        Me.Text = Temp
        Temp = ResourcesManager.GetString("frmTimeoutLabel3.Text")
        Me.Label3.Text = Temp
        Temp = ResourcesManager.GetString("frmTimeoutLabel4.Text")
        Me.Label4.Text = Temp
        Temp = ResourcesManager.GetString("frmTimeoutLabel5.Text")
        Me.Label5.Text = Temp
        Temp = ResourcesManager.GetString("frmTimeoutCheck1.Text")
        Me.Check1.Text = Temp
        Temp = ResourcesManager.GetString("frmTimeoutCheck2.Text")
        Me.Check2.Text = Temp
        Temp = ResourcesManager.GetString("frmTimeoutLabel2.Text")
        Me.Label2.Text = Temp
        Temp = ResourcesManager.GetString("btnTimeoutCancel.Text")
        Me.Command2.Text = Temp
        Temp = ResourcesManager.GetString("btnTimeoutAccept.Text")
        Me.Command1.Text = Temp


		MaskEdBox1.Text = "000:00"

		' The "000:00" default is immediately replaced by the stored TimeAllowed.
		MaskEdBox1.Text = MCQuizObj.TimeAllowed
		If MCQuizObj.Timeout Then
			Check1.Checked = True
		Else
			Check1.Checked = False
		End If

        If MCQuizObj.RelocateLocation = "" Then     'ver. 1.6.0.1
            MCQuizObj.RelocateLocation = "about:blank"
        End If

        If MCQuizObj.RelocateLocation = My.Settings.ReLocationAddress Then
            Text2.Text = MCQuizObj.RelocateLocation
        End If

        If My.Settings.ReLocationAddress = "about:blank" And MCQuizObj.RelocateLocation <> "about:blank" Then   'ver. 1.4.0.4.5
            Text2.Text = MCQuizObj.RelocateLocation
        Else
            MCQuizObj.RelocateLocation = My.Settings.ReLocationAddress
            Text2.Text = MCQuizObj.RelocateLocation
        End If
		
		' Guards against an empty setting leaving the box blank.
		If Text2.Text = "" Then Text2.Text = "about:blank"     'ver. 1.6.0.1
		
        If MCQuizObj.Relocate = True Then
            Check2.Checked = True
        Else
            Check2.Checked = False
        End If
	End Sub
	
    Private Sub Text1_Change()
        
    End Sub

    Private Sub VerifyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerifyButton.Click
        ' Nothing is checked for a blank box or about:blank; the Boolean result of verifyURL is
        ' not used here.
        If Trim(Text2.Text) = "" Or Trim(Text2.Text) = "about:blank" Then Exit Sub
        verifyURL(Trim(Text2.Text))
    End Sub
    Public Function verifyURL(ByRef theURL As String) As Boolean
        Dim theWC As New WebClient
        If InStr(LCase(theURL), "http://") <> 0 Or InStr(LCase(theURL), "https://") <> 0 Then
            Try
                ' The stream is opened only to prove the address answers and is closed without
                ' reading.
                Dim theStream As IO.Stream = theWC.OpenRead(theURL)
                theStream.Close()
                MsgBox("Weiterletung OK.", MsgBoxStyle.Information, "Information")
                verifyURL = True
            Catch ex As Exception
                MsgBox("URL nicht gefunden! Bitte überprüfen Sie Ihren Eintrag.", MsgBoxStyle.Information, "Information")
                verifyURL = False
            End Try
        Else
            MsgBox("URL nicht gefunden! Bitte überprüfen Sie Ihren Eintrag.", MsgBoxStyle.Information, "Information")
            theWC.Dispose()
            Return False
        End If
        theWC.Dispose()
    End Function

End Class
