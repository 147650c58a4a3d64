''' <summary>
''' Results submission through a CGI mail script on the user's server. OK stores the script's
''' address as the quiz's CGILocation (My.Settings.CGILocationAddress) and the address the results
''' go to (SubmitResultsEMailAddress), switches submission on and sets CGIMailerSet, which the main
''' window then makes submission option 2. Cancel changes nothing.
''' </summary>
Public Class SubmitCGI

    Private Sub SubmitCGI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text1.Text = My.Settings.CGILocationAddress
        Text2.Text = My.Settings.SubmitResultsEMailAddress
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not StoreAddresses() Then
            MsgBox("Please enter the full address of the script (http://...) and a valid e-mail address!", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' False, with nothing stored, unless Text1 is a web address (http:// or https://, no spaces)
    ''' and Text2 a mail address (an @ and a dot).
    ''' </summary>
    Friend Function StoreAddresses() As Boolean
        Dim Script As String = Trim(Text1.Text)
        Dim Mail As String = Trim(Text2.Text).Replace(Chr(34), "")
        If Not (LCase(Script).StartsWith("http://") Or LCase(Script).StartsWith("https://")) Or InStr(Script, " ") <> 0 Or Len(Script) < 12 Then Return False
        If InStr(Mail, "@") = 0 Or InStr(Mail, ".") = 0 Then Return False

        MCQuizObj.CGILocation = Script
        MCQuizObj.SubmitResultsEMailAddress = Mail
        MCQuizObj.SubmitResults = True
        My.Settings.CGILocationAddress = Script
        My.Settings.SubmitResultsEMailAddress = Mail
        My.Settings.Save()
        CGIMailerSet = True
        DataBaseSaveOption = False
        Return True
    End Function

End Class
