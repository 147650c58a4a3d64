''' <summary>
''' Results submission to a results script on the local host (or a school server). OK stores the
''' script's address and the user name (LocalHostLocation, LocalHostUserName and the settings of
''' the same names), switches submission on and sets My.Settings.LocalHostSet, which the main
''' window then makes submission option 4. Cancel changes nothing.
''' </summary>
Public Class frmLan

    Private Sub frmLan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text1.Text = My.Settings.LocalHostLocation
        Text2.Text = My.Settings.LocalHostUserName
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not StoreLocalHost() Then
            MsgBox("Please enter the full address of the results script (http://...) and a user name without spaces or quotes.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' False, with nothing stored, unless Text1 is a web address (http:// or https://, no spaces)
    ''' and Text2 a user name without spaces or quotes.
    ''' </summary>
    Friend Function StoreLocalHost() As Boolean
        Dim Script As String = Trim(Text1.Text)
        Dim Name As String = Trim(Text2.Text)
        If Not (LCase(Script).StartsWith("http://") Or LCase(Script).StartsWith("https://")) Or InStr(Script, " ") <> 0 Then Return False
        If Name = "" Or Name.IndexOfAny(" '""".ToCharArray()) >= 0 Then Return False
        LocalHostLocation = Script
        LocalHostUserName = Name
        My.Settings.LocalHostLocation = Script
        My.Settings.LocalHostUserName = Name
        My.Settings.LocalHostSet = True
        My.Settings.Save()
        MCQuizObj.SubmitResults = True
        CGIMailerSet = False
        DataBaseSaveOption = False
        Return True
    End Function

End Class
