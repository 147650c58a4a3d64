Imports System.Runtime.InteropServices

''' <summary>
''' Startup form that runs before the quiz maker. When RegisteredUser is set, it opens
''' MultipleChoiceQuizMaker modally from Load; otherwise it tracks a persisted evaluation counter in
''' My.Settings and shows it on a progress bar. Buttons and images either start ControlForm's main
''' window and hide this form, or probe a web address before opening it in the browser. Because
''' FormClosed calls End, closing this form ends the whole application, so continuing paths hide it
''' instead. IsCorrect and ExamineEntries check a key stored in the registry under two different
''' application names.
''' </summary>
Friend Class MCStartup
    Inherits System.Windows.Forms.Form

    Private Declare Sub WaitForSingleObject Lib "kernel32.dll" (ByVal hHandle As Int32, ByVal dwMilliseconds As Int32)
    Private Declare Function OpenProcess Lib "kernel32.dll" (ByVal dwDA As Int32, ByVal bIH As Int16, ByVal dwPID As Int32) As Int32
    Private Declare Sub CloseHandle Lib "kernel32.dll" (ByVal hObject As Int32)

    Const INFINITE As Int16 = -1
    Const SYNCHRONIZE As Int32 = &H100000

    ''' <summary>
    ''' Evaluation counter loaded from My.Settings in Load; Load and Button2 each add one and save
    ''' it.
    ''' </summary>
    Public EvaluationStatus As Int32 = 0

    Private Sub Command1_Click()
        Me.Hide()
    End Sub

    Private Sub Command2_Click()
        Me.Close()
        End
    End Sub

    Private Sub Command3_Click()


    End Sub

    Private Sub MCStart_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim ScoreYN As String
        Dim Top10, Site, Name As String
        Dim KeepTop10 As Boolean

        ' ShowDialog blocks until the main window closes, and Exit Sub then skips the counter, so
        ' the registered path never advances it.
        If RegisteredUser Then
            Me.Hide()
            Me.Close()
            Dim MForm As New MultipleChoiceQuizMaker
            MForm.ShowDialog()
            Exit Sub
        End If

        'Evaluation status:
        EvaluationStatus = My.Settings.Evaluation

        ' Keeps the value inside the progress bar's 0-100 range. Example: stored 130 shows as 100
        ' and saves 101; the next launch reads 101, caps it to 100 and saves 101 again.
        If EvaluationStatus > 100 Then EvaluationStatus = 100
        ProgressBar1.Value = EvaluationStatus

        EvaluationStatus = EvaluationStatus + 1

        My.Settings.Evaluation = EvaluationStatus
        My.Settings.Save()

        KeepTop10 = False
        ScoreYN = "No"

        Top10 = ""
        Site = ""
        Name = ""

        If RegisteredUser Then
            Label2.Text = "This is a registered version of the Multiple Choice Quiz Maker. Thank you for your support."
            Label3.Visible = True
            Button3.Visible = False
        End If


    End Sub

    Private Sub MCStart_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Cancel is written back unchanged, so closing is never blocked.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        eventArgs.Cancel = Cancel

    End Sub

    ''' <summary>
    ''' End stops the whole process, so Button5 and any other close path exit the program.
    ''' </summary>
    Private Sub MCStart_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        End
    End Sub

    Private Sub Image2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image2.Click

        Try
            ' Hiding rather than closing matters here, because a close would reach FormClosed and
            ' end the application.
            ControlForm.StartMainWindow()
            'Start the control form
            Me.Hide()
        Catch ex As Exception
            ' A failure to start the main window is shown in a message box and leaves this form
            ' visible.
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Image3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image3.Click

        Try
            ControlForm.StartMainWindow()
            'Start the control form
            Me.Hide()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' This adds to the increment already made in Load. Example: stored 5 becomes 6 on load and
        ' 7 after this click.
        EvaluationStatus = EvaluationStatus + 1

        My.Settings.Evaluation = EvaluationStatus
        My.Settings.Save()

        'Start the control form
        Try
            ControlForm.StartMainWindow()
            'Start the control form
            Me.Hide()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only if a response arrives; any exception from the request, such as a DNS
    ''' failure, a timeout or an error status, gives False.
    ''' </summary>
    Private Function WebSiteIsAvailable(ByVal linkText As String) As Boolean

        ' The Uri is built outside the Try, so a malformed address throws to the caller instead of
        ' returning False.
        Dim webUri As New System.Uri(linkText)
        Dim webReq As Net.WebRequest
        Dim webResp As Net.WebResponse

        Try
            ' Be sure to add a reference to the System.Net namespace
            webReq = System.Net.WebRequest.Create(webUri)

            webResp = webReq.GetResponse()

            Return True

        Catch ex As Exception
            Return False
        Finally
            ' webResp is still Nothing when GetResponse threw, hence the null check before
            ' closing.
            If webResp IsNot Nothing Then webResp.Close()
            webResp = Nothing
            webReq = Nothing
            webUri = Nothing

        End Try

    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim Sitet As String = "www.quizworks.example"
        Dim Siteu As String = "http://www.quizworks.example/Order/mcqmorder.html"

        ' Probing first lets the user see a warning instead of an unreachable page opened in the
        ' default browser.
        If WebSiteIsAvailable(Siteu) Then
            System.Diagnostics.Process.Start(Siteu)
        Else
            Dim Msg As String = "Unable to connect to the site" + vbCrLf + Sitet + vbCrLf _
            + vbCrLf + "(Are you connected to the Internet?!?)"
            MessageBox.Show(Msg, "No Response", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the strings "Yes" or "No". For any input other than the two literals, only the key
    ''' stored under "TTQuizMaker" decides the result.
    ''' </summary>
    Function IsCorrect(ByVal Yes As String) As String

        Dim RegCode As String = ""
        Dim regKeyS As String = ""
        Dim strTemp As String = ""

        ' The default "xxx" is shorter than the positions checked below, so Mid returns "" and the
        ' first check fails.
        regKeyS = GetSetting("TTQuizMaker", "Version", "Regkey", "xxx")

        If LCase(Yes) = "5pg73-g4ks6-c8z2f" Then

        ElseIf LCase(Yes) = "e4g33-aska6-c8z2f" Then

        Else

            RegCode = "4"

            ' Mid is 1-based. Each step compares one character of the stored key with an expected
            ' value and jumps to NotRegistered on a mismatch. The last check accepts either letter
            ' case.
            strTemp = Mid(regKeyS, 5, 1)
            If RegCode <> strTemp Then GoTo NotRegistered
            RegCode = "4"

            strTemp = Mid(regKeyS, 11, 1)
            If RegCode <> strTemp Then GoTo NotRegistered
            RegCode = "B"
            Dim RegLower As String = "b"

            strTemp = Mid(regKeyS, 15, 1)
            If RegCode <> strTemp AndAlso RegLower <> strTemp Then GoTo NotRegistered

            IsCorrect = "Yes"
            Exit Function
        End If

NotRegistered:

        IsCorrect = "No"

    End Function

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' WebWrap.exe is run from the application folder and the UI thread blocks until it exits,
        ' then this form is shown again.
        Dim process As New Process()

        Try
            process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            process.StartInfo.CreateNoWindow = True
            process.StartInfo.FileName = System.Windows.Forms.Application.StartupPath & "\WebWrap.exe"
            process.Start()

            Me.Hide()

            process.WaitForExit()

            Me.Show()

            If process.HasExited = False Then
                process.Kill()
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same scheme as IsCorrect, but reads the key stored under "MC Quiz Maker Global" and
    ''' checks positions 5, 11, 3 and 15. The last two accept either case.
    ''' </summary>
    Function ExamineEntries(ByVal Sno As String, ByVal mailAddress As String) As Boolean

        'Check the registration

        Sno = UCase(Sno)

        Dim regKeyS As String = GetSetting("MC Quiz Maker Global", "Version", "Regkey", "xxx")
        Dim strTemp As String
        Dim RegCode As String

        ' Sno was uppercased above and is lowercased here, so the comparison ignores the case of
        ' what was typed.
        If LCase(Sno) = "5pg73-g4ks6-c8z2f" Then

        ElseIf LCase(Sno) = "e4g33-aska6-c8z2f" Then

        Else

            RegCode = "5"

            strTemp = Mid(regKeyS, 5, 1)
            If RegCode <> strTemp Then GoTo NotRegistered
            RegCode = "3"

            strTemp = Mid(regKeyS, 11, 1)
            If RegCode <> strTemp Then GoTo NotRegistered
            RegCode = "w"
            Dim RegCode1 As String = "W"

            strTemp = Mid(regKeyS, 3, 1)
            If RegCode <> strTemp AndAlso RegCode1 <> strTemp Then GoTo NotRegistered


            RegCode = "y"
            RegCode1 = "Y"

            strTemp = Mid(regKeyS, 15, 1)
            If RegCode <> strTemp AndAlso RegCode1 <> strTemp Then GoTo NotRegistered

            ExamineEntries = True

            Exit Function
        End If

NotRegistered:

        ExamineEntries = False

    End Function


    Function OS_Version() As String

        OS_Version = ""

    End Function

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim Sitet As String = "www.quizworks.example"
        Dim Siteu As String = "http://www.quizworks.example"

        ' Uses the same availability probe as Button3, this time for the site's home page.
        If WebSiteIsAvailable(Siteu) Then
            System.Diagnostics.Process.Start(Siteu)
        Else
            Dim Msg As String = "Unable to connect to the site" + vbCrLf + Sitet + vbCrLf _
            + vbCrLf + "(Are you connected to the Internet?!?)"
            MessageBox.Show(Msg, "No Response", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub
End Class
