' Checks a ping result for host reachability and, when the host answers, downloads a short
' pipe-delimited version record, compares it with the running product version and offers to close
' the program and open the download page. The ping callback can arrive off the UI thread, so it
' re-enters itself through Invoke before touching any control. The update prompt relies on the
' shared FeedBack flag: it is cleared before the notice dialog, and the shutdown question is asked
' only if the flag is True afterwards. The other handlers show help text or flip paired Yes/No
' menu items, keeping the check marks, a form field and the saved setting in step.
Imports System.IO

Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

    Private helpChapterIdentifier As Integer

    Public Sub p_PingCompleted(ByVal sender As Object, ByVal e As Net.NetworkInformation.PingCompletedEventArgs)

        ' Ping completion may be raised on a worker thread; passing the same arguments back
        ' through the pingHandler delegate makes the Else branch run on the thread that owns the
        ' controls.
        If Me.InvokeRequired Then
            Invoke(pingHandler, New Object() {sender, e})
        Else
            ' AndAlso short-circuits, so Reply is not read when the ping ended with an error; an
            ' error or a non-success status leaves the box unchecked, and that skips the whole
            ' update check.
            hostReachableCheckBox.CheckState = IIf((e.Error Is Nothing AndAlso e.Reply.Status = Net.NetworkInformation.IPStatus.Success), CheckState.Checked, CheckState.Unchecked)

            If hostReachableCheckBox.Checked = True Then

                Dim UpdateAvailable1 As String = ""
                Dim UpdateAvailable2 As String = ""
                Dim serverName As String = "www.quizmaker-updates.example"
                Dim updateInformationFile As String = "http://www.quizmaker-updates.example/update/mcqmupdate.dat"
                Dim theLatestVersion As String = ""

                Dim updateAvailableDisplay As MessageUpdateForm

                Try
                    Dim lineOne As String
                    ' The client and the reader are both disposed on leaving the Using block, and
                    ' the response is read as one string.
                    Using webClient As New System.Net.WebClient(), reader As New StreamReader(webClient.OpenRead(updateInformationFile))
                        lineOne = reader.ReadToEnd

                        reader.Close()
                    End Using

                    If lineOne <> "" Then
                        ' Field 0 is a version string compared by System.Version, and field 1 is
                        ' the label shown to the user; for example "2.1.0|2.1" against a product
                        ' version of 2.0.5 takes the newer branch and shows "( v. 2.1 )".
                        Dim memorHolder() As String = Split(lineOne, "|")

                        ' Version compares part by part, so 2.10 counts as newer than 2.9, unlike
                        ' a string comparison; an equal or older server version ends the handler
                        ' with no message.
                        If New Version(memorHolder(0)) <= New Version(Application.ProductVersion) Then

                            UpdateAvailable1 = "No updates are at present available."
                            Exit Sub

                        ElseIf New Version(memorHolder(0)) > New Version(Application.ProductVersion) Then
                            UpdateAvailable1 = InterfaceChange("UpdateAvailable1.Text", UpdateAvailable1)
                            UpdateAvailable2 = InterfaceChange("UpdateAvailable2.Text", UpdateAvailable2)

                            theLatestVersion = memorHolder(1)
                        End If
                    End If

                Catch
                    ' A failed download, a missing field or a malformed version string ends up
                    ' here and ends the check without telling the user.
                    Exit Sub

                End Try

                ' The flag is cleared before the dialog, so the flow below continues only if it is
                ' set to True while the notice is open.
                FeedBack = False

                ' When the notice is turned off in settings, the flag stays False and the handler
                ' exits at the next check.
                If My.Settings.ShowUpdateMessage = True Then

                    updateAvailableDisplay = New MessageUpdateForm
                    ' Writing Chr(13) & Chr(10) twice leaves a blank line between the version line
                    ' and the second message.
                    updateAvailableDisplay.Label1.Text = UpdateAvailable1 & " ( v. " & theLatestVersion & " )" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & UpdateAvailable2
                    updateAvailableDisplay.ShowDialog()

                End If

                If FeedBack = False Then Exit Sub

                ' The flag is reset so that a later ping does not inherit a stale True.
                FeedBack = False

                Try
                    Dim MsgBoxAnswer As Object
                    Dim updateInternet As System.Diagnostics.Process

                    MsgBoxAnswer = MsgBox("The MC Quiz Maker will now shutdown to allow you to download and install the update. Is this OK?", vbYesNo, "MC Quiz Maker - Update")

                    If MsgBoxAnswer = vbYes Then
                        updateInformationFile = "http://www.quizmaker-updates.example/update/Download/DownloadMCQM.html"

                        ' The page opens with the shell's default handler, and the End statement
                        ' that follows stops the whole application at once, without the usual form
                        ' closing.
                        updateInternet = System.Diagnostics.Process.Start(updateInformationFile)

                        End

                    End If

                Catch
                    ' This is reached if asking the question or launching the page throws, and the
                    ' program then keeps running.
                    MsgBox("Unable to connect to the download site", , "Online Update")
                    Exit Sub

                End Try

            End If

        End If

    End Sub

    Private Sub UpdatePowerInfo()

    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click

        MsgBox("If you select the fullscreen option, the quiz will be presented to the user in 'kiosk' (fullscreen) mode.This automatically removes all the browser's toolbars and buttons (Refresh, Reload etc. etc.) Please use this option carefully. If you get 'trapped' in the browser window, you may have to use one of the hotkey combinations(Alt/Tab, Alt/F4 or perhaps even Ctrl/Alt/Delete) to close the screen!" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Firefox and the most recent releases of Internet Explorer (8++) may prevent viewing the quizzes fullscreen.The only alternative is then to press the F11 key to switch your browser into the required kiosk mode.", MsgBoxStyle.Information, )

    End Sub

    Private Sub mnuISaveToFileYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuISaveToFileYes.Click

        ' Yes and No work as a radio pair: one item is checked, the SaveToFileOption field changes
        ' for the current session, and Save writes the setting at once so the choice is kept after
        ' a restart.
        mnuISaveToFileYes.Checked = True
        mnuISaveToFileNo.Checked = False

        SaveToFileOption = True

        My.Settings.SaveToFileOption = True
        My.Settings.Save()

    End Sub

    Private Sub mnuISaveToFileNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuISaveToFileNo.Click

        mnuISaveToFileYes.Checked = False
        mnuISaveToFileNo.Checked = True

        ' This mirrors the Yes handler with all three values inverted.
        SaveToFileOption = False

        My.Settings.SaveToFileOption = False
        My.Settings.Save()

    End Sub

    Private Sub MenuAboutRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAboutRefresh.Click

        MsgBox("When activated, the quiz taker will not be able to click on the browser's refresh button or use the function keys to re-take the quiz after at least one question has been answered. " & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Please note that for technical reasons the option is not activated when viewing your quizzes locally with the Multiple Choice Quiz Maker internal browser. To see how it works, you must view the quiz you have created in Firefox or Internet Explorer." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "We understand and apologise to those Internet purists who, not without justification, object to any attempt to influence a browser's functional scope!", MsgBoxStyle.Information, "Multiple Choice Quiz Maker")

    End Sub


    Private Sub MenuRefreshNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRefreshNo.Click

        MenuRefreshYes.Checked = False
        MenuRefreshNo.Checked = True

        ' The field serves the running session, while the saved BrowserRefresh setting holds the
        ' same value for later runs.
        AllowBrowserRefresh = False

        My.Settings.BrowserRefresh = False
        My.Settings.Save()

    End Sub

    Private Sub MenuRefreshYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRefreshYes.Click

        MenuRefreshYes.Checked = True
        MenuRefreshNo.Checked = False

        ' The check marks, the field and the setting change together, so the menu, the session and
        ' the saved choice stay in agreement.
        AllowBrowserRefresh = True


        My.Settings.BrowserRefresh = True
        My.Settings.Save()

    End Sub

    Private Sub MnuISaveToFileAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuISaveToFileAbout.Click

        MsgBox("It is rather surprising but at present both Firefox and Internet Explorer allow writing a Results.txt file to disk. Firefox always stores the Results.txt file on the user's desktop. Internet Explorer permits the quiz taker to select the location. " & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Please note that the save to file operation can be rendered impossible if the browser security settings are too high or a security program running in the background blocks the process. " & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Please also note that the option is not activated when viewing your quiz files locally in the Multiple Choice Quiz Maker's internal browser. ", MsgBoxStyle.Information, "Multiple Choice Quiz Maker")

    End Sub

    Private Sub tlbBaseForm_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbBaseForm.ButtonClick

    End Sub

End Class
