Imports System.IO

''' <summary>
''' Shows the name under which the staged quiz (FTPQuizFileName in FTPQuizFilePath, the
''' UserTempFolder\FTPUpload folder) goes to the server, and lets the user change it before the FTP
''' window opens. A new name keeps the file's extension and renames the staged file. Cancel sets
''' FeedBack to True, OK sets it False.
''' </summary>
Public Class MessageFormFTPName

    Private Sub MessageFormFTPName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = FTPQuizFileName
        If LangChoiceInterface = "de" Then
            Label1.Text = "Das Quiz wird unter diesem Dateinamen auf Ihren Server geladen:"
            btnCancel.Text = "Abbrechen"
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not Rename(TextBox1.Text) Then
            MsgBox("Please enter a file name without the characters \ / : * ? "" < > |", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        FeedBack = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FeedBack = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Makes NewName the upload name of the staged quiz: the extension of FTPQuizFileName is added
    ''' when it is missing, and the staged file is renamed. False for an empty name or one with
    ''' characters a file name cannot hold.
    ''' </summary>
    Friend Function Rename(ByVal NewName As String) As Boolean
        NewName = Trim(NewName)
        If NewName = "" Or NewName.IndexOfAny("\/:*?""<>|".ToCharArray()) >= 0 Then Return False
        Dim Extension As String = Path.GetExtension(FTPQuizFileName)
        If LCase(Path.GetExtension(NewName)) <> LCase(Extension) Then NewName = NewName & Extension
        If NewName = FTPQuizFileName Then Return True

        Dim Folder As String = FTPQuizFilePath
        If Folder = "" Then Folder = UserTempFolder & "\FTPUpload\"
        If File.Exists(Folder & FTPQuizFileName) Then
            If File.Exists(Folder & NewName) Then File.Delete(Folder & NewName)
            File.Move(Folder & FTPQuizFileName, Folder & NewName)
        End If
        FTPQuizFileName = NewName
        Return True
    End Function

End Class
