''' <summary>
''' Results submission to the quiz results database. OK takes the user name the quiz sends its
''' results under (DataBaseUserName, My.Settings.SubmitResultsUserName), switches submission on
''' and sets DataBaseSaveOption, which the main window then makes submission option 3. Cancel
''' changes nothing.
''' </summary>
Public Class DataBaseSubmit

    Private Sub DataBaseSubmit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text1.Text = My.Settings.SubmitResultsUserName
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not StoreUserName() Then
            MsgBox("Please enter your user name (letters and numbers, no spaces or quotes).", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' False, with nothing stored, for an empty name or one holding a space or a quote (the name
    ''' goes into the page's script between quotes).
    ''' </summary>
    Friend Function StoreUserName() As Boolean
        Dim Name As String = Trim(Text1.Text)
        If Name = "" Or Name.IndexOfAny(" '""".ToCharArray()) >= 0 Then Return False
        DataBaseUserName = Name
        My.Settings.SubmitResultsUserName = Name
        My.Settings.Save()
        MCQuizObj.SubmitResults = True
        DataBaseSaveOption = True
        CGIMailerSet = False
        Return True
    End Function

End Class
