''' <summary>
''' A dialog for a quiz's time limit and its relocation address, read from and written back to the
''' shared MCQuizObj. The address is also saved in My.Settings. On load, the controls are filled
''' from MCQuizObj, and the saved address takes priority over the object's. OK checks the time and
''' the address, writes them back and closes; it stays open if either check fails. Cancel asks for
''' confirmation through a MessageForm, then turns both options off and resets their values. Verify
''' tries to open an http or https address.
''' </summary>
Friend Class FrmTimeout
    Inherits System.Windows.Forms.Form
#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As FrmTimeout
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Builds a new form on first use, or when the cached one has been disposed, for example after
    ''' Close. So every read returns a live instance. m_InitializingDefInstance is True only while
    ''' that constructor runs.
    ''' </summary>
    Public Shared Property DefInstance() As FrmTimeout
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New FrmTimeout()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As FrmTimeout)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim ILen As Integer
        Dim dotPos As Integer
        Dim strchar As String
        Dim retval As String
        Dim Ctr As Integer
        Ctr = 0
        retval = ""
        ' This loop runs at most once. A valid time leaves through Exit Do, and a bad one jumps to
        ' InvalidTime, which shows a message and exits the sub, leaving the form open. The label
        ' is reached only by GoTo.
        Do While (1)
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                ILen = Len(Me.MaskEdBox1.Text)
                If ILen <> 6 Then GoTo InvalidTime 'Save the pain of checking the rest of code below if the length is wrong!
                dotPos = InStr(Me.MaskEdBox1.Text, ":")
                ' The colon must be the fourth character. For example, "120:30" passes, while
                ' "12:300" has its colon at position 3 and fails.
                If dotPos <> 4 Then GoTo InvalidTime
                ' The count goes to 7 on a six-character text. At 7, Mid returns an empty string,
                ' and InStr of an empty string gives 1, so that pass never fails.
                For Ctr = 1 To 7
                    strchar = Mid(Me.MaskEdBox1.Text, Ctr, 1)
                    ILen = InStr("1234567890:", strchar)
                    If ILen = 0 Then GoTo InvalidTime ' A char found other than 0..9 and :, quit WORK!
                Next Ctr
                ' The all-zero time is rejected, even though it passes the format checks.
                If Me.MaskEdBox1.Text = "000:00" Then GoTo InvalidTime
                MCQuizObj.Timeout = True
                MCQuizObj.TimeAllowed = Me.MaskEdBox1.Text
            End If
            ' When the box is unchecked, Timeout becomes False and TimeAllowed keeps its previous
            ' value.
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                MCQuizObj.Timeout = True
            Else
                MCQuizObj.Timeout = False
            End If
            Exit Do
InvalidTime:
            MsgBox("Sorry! Something appears to be wrong with the time you entered. Please check it carefully.", , "Timer and Relocation Options")
            Exit Sub
        Loop
        ' Another single-pass loop. An invalid address jumps to InvalidURL and returns before
        ' Relocate is set or the form closes.
        Do While (1)
            If Me.Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                strchar = Trim(Me.Text2.Text)
                ' A blank address is turned into "about:blank", which the character check below
                ' skips.
                If strchar = "" Then strchar = "about:blank"
                Me.Text2.Text = strchar
                strchar = "*""<>|"
                For Ctr = 1 To Len(Trim(Me.Text2.Text))
                    retval = Mid(Me.Text2.Text, Ctr, 1)
                    ' Any of the characters * " < > | rejects the address. For "a|b", the loop
                    ' stops at the second character.
                    If InStr(strchar, retval) <> 0 And Me.Text2.Text <> "about:blank" Then GoTo InvalidURL
                Next Ctr
                MCQuizObj.Relocate = True
                MCQuizObj.RelocateLocation = Trim(Me.Text2.Text)
                ' The address is saved to settings only when relocation is checked.
                My.Settings.ReLocationAddress = MCQuizObj.RelocateLocation
                My.Settings.Save()
            End If
            Exit Do
InvalidURL:
            MsgBox("Sorry! Something appears to be wrong with the relocation address that you entered. Please check it carefully.", , "Timer and Relocation Options")
            Me.Text2.Focus()
            Exit Sub
        Loop
        If Me.Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
            MCQuizObj.Relocate = True
        Else
            MCQuizObj.Relocate = False
        End If
        Me.Close()
    End Sub
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Dim msgFrm As MessageForm = New MessageForm
        Dim msg1 As String
        msg1 = ResourcesManager.GetString("msgTimeoutCancel.Text")
        msgFrm.Label1.Text = msg1
        Dim msgresult As DialogResult = msgFrm.ShowDialog()
        msgFrm.Dispose()
        ' The reset below runs only if FeedBack is True after the confirmation dialog closes.
        ' Otherwise nothing changes and the form stays open.
        If FeedBack = False Then
            msgFrm = Nothing
            Exit Sub
        End If
        ' FeedBack is cleared, so the next confirmation starts from False.
        FeedBack = False
        MCQuizObj.Timeout = False
        ' "000:00" is the same value that OK rejects as a time limit.
        MCQuizObj.TimeAllowed = "000:00"
        MCQuizObj.Relocate = False
        MCQuizObj.RelocateLocation = "about:blank"
        My.Settings.ReLocationAddress = MCQuizObj.RelocateLocation
        My.Settings.Save()
        Me.Close()
    End Sub
    Private Sub FrmTimeout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The mask is set before the text, so TimeAllowed is laid into the "000:00" pattern.
        Me.MaskEdBox1.Mask = "000:00"
        Me.MaskEdBox1.Text = MCQuizObj.TimeAllowed
        If MCQuizObj.Timeout = True Then
            Me.Check1.Checked = True
        Else
            Me.Check1.Checked = False
        End If
        ' An empty address on the object is treated as "about:blank".
        If MCQuizObj.RelocateLocation = "" Then
            MCQuizObj.RelocateLocation = "about:blank"
        End If
        If MCQuizObj.RelocateLocation = My.Settings.ReLocationAddress Then
            Me.Text2.Text = MCQuizObj.RelocateLocation
        End If
        If My.Settings.ReLocationAddress = "about:blank" And MCQuizObj.RelocateLocation <> "about:blank" Then
            Me.Text2.Text = MCQuizObj.RelocateLocation
        Else
            MCQuizObj.RelocateLocation = My.Settings.ReLocationAddress
            Me.Text2.Text = MCQuizObj.RelocateLocation
        End If
        ' The text box never starts empty, which covers an empty value in settings.
        If Me.Text2.Text = "" Then
            Me.Text2.Text = "about:blank"
        End If
        If MCQuizObj.Relocate = True Then
            Me.Check2.Checked = True
        Else
            Me.Check2.Checked = False
        End If
        Me.Label6.Text = "Please make sure that you enter the COMPLETE path to the relocation address:" & vbLf & "                    For example: http://www.quizsite.example/index.html" & vbLf & "If you choose to leave the 'about:blank' text in the relocation box, the quiz taker will be sent to the familar Microsoft blank page." & vbLf & "For technical and security reasons, relocation is only available for the normal HTML quizzes. It should not be used for the EBook, the 'Save as an .exe' option."
    End Sub
    Private Sub Text1_Change()
        'Unused code.
    End Sub
    Private Sub Check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
        'Unused code.
    End Sub
    Public Function verifyURL(ByRef theURL As String) As Boolean
        Dim w As System.Net.WebClient = New System.Net.WebClient()
        Dim s As System.IO.Stream
        Dim result As Boolean
        ' The scheme can appear anywhere in the text, not only at its start.
        If InStr(LCase(theURL), "http://") > 0 OrElse InStr(LCase(theURL), "https://") > 0 Then 'verify the existence of the web site
            Try
                ' Reaching the address is the test. Any exception from opening or closing the
                ' stream counts as "does not exist".
                s = w.OpenRead(theURL)
                s.Close()
                MsgBox("The selected HTTP path exists.", MsgBoxStyle.Information, "Information")
                result = True
            Catch ex As Exception
                MsgBox("The selected HTTP path does not seem to exist or is invalid. Please check.", MsgBoxStyle.Information, "Information")
                result = False
            End Try
        Else
            MsgBox("Not a valid URL, cannot verify the HTTP path.", MsgBoxStyle.Information, "Information")
            ' The client is disposed here too, because this branch returns early.
            w.Dispose()
            Return False
        End If
        w.Dispose()
        Return result
    End Function
    Private Sub VerifyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerifyButton.Click
        If Trim(Me.Text2.Text) = "" Or Trim(Me.Text2.Text) = "about:blank" Then
            Exit Sub
        End If
        ' The value passed is the result of Trim, so the ByRef parameter cannot change Text2. The
        ' result is not used, and the message boxes inside verifyURL are the only feedback.
        Dim result As Boolean = verifyURL(Trim(Me.Text2.Text))
    End Sub
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
    End Sub
    Private Sub MaskEdBox1_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MaskEdBox1.MaskInputRejected
    End Sub
End Class
