Imports System.IO
Imports System.Net

''' <summary>
''' The FTP client of "Upload this quiz to my server": it sends everything staged in
''' UserTempFolder\FTPUpload (the quiz page FTPQuizFileName and its Resources folder) to the server
''' in the Ftp* settings (FtpSetting address, FtpPort, FtpUser, FtpPassword, FtpRemoteDir,
''' ftpPassiveConnection "1" = passive). Sub folders are made on the server as needed. The
''' settings shown are stored again when the upload starts.
''' </summary>
Public Class MainForm

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtServer.Text = My.Settings.FtpSetting
        txtPort.Text = My.Settings.FtpPort
        txtUser.Text = My.Settings.FtpUser
        txtPassword.Text = My.Settings.FtpPassword
        txtRemoteDir.Text = My.Settings.FtpRemoteDir
        chkPassive.Checked = (My.Settings.ftpPassiveConnection = "1")
        lblFile.Text = "Quiz: " & FTPQuizFileName
        lstFiles.Items.Clear()
        For Each Item As String In StagedFiles()
            lstFiles.Items.Add(Item)
        Next
    End Sub

    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        StoreSettings()
        btnUpload.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim Done As Boolean = UploadQuiz()
        Me.Cursor = Cursors.Default
        btnUpload.Enabled = True
        If Done Then
            MsgBox("Your quiz has been uploaded:" & vbCrLf & ServerFolder() & FTPQuizFileName, MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("The upload has failed:" & vbCrLf & CStr(lstFiles.Items(lstFiles.Items.Count - 1)), MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>The server values on the form become the Ftp* settings.</summary>
    Friend Sub StoreSettings()
        My.Settings.FtpSetting = Trim(txtServer.Text)
        My.Settings.FtpPort = Trim(txtPort.Text)
        My.Settings.FtpUser = txtUser.Text
        My.Settings.FtpPassword = txtPassword.Text
        My.Settings.FtpRemoteDir = Trim(txtRemoteDir.Text)
        My.Settings.ftpPassiveConnection = If(chkPassive.Checked, "1", "0")
        My.Settings.Save()
    End Sub

    ''' <summary>The local staging folder, UserTempFolder\FTPUpload, as a path of this system.</summary>
    Private Shared Function StagingFolder() As DirectoryInfo
        Return New DirectoryInfo((UserTempFolder & "\FTPUpload").Replace("\"c, Path.DirectorySeparatorChar))
    End Function

    ''' <summary>The staged files, relative to the staging folder, with / between folder names.</summary>
    Friend Shared Function StagedFiles() As List(Of String)
        Dim Files As New List(Of String)
        Dim Folder As DirectoryInfo = StagingFolder()
        If Not Folder.Exists Then Return Files
        For Each Item As FileInfo In Folder.GetFiles("*", SearchOption.AllDirectories)
            Files.Add(Item.FullName.Substring(Folder.FullName.Length).TrimStart(Path.DirectorySeparatorChar).Replace(Path.DirectorySeparatorChar, "/"c))
        Next
        Files.Sort()
        Return Files
    End Function

    ''' <summary>
    ''' ftp://address:port/folder/ from the settings; the address may be given with or without
    ''' ftp:// and the port defaults to 21.
    ''' </summary>
    Friend Shared Function ServerFolder() As String
        Dim Host As String = Trim(My.Settings.FtpSetting)
        If LCase(Host).StartsWith("ftp://") Then Host = Host.Substring(6)
        Host = Host.TrimEnd("/"c)
        Dim Port As Integer
        If Not Integer.TryParse(Trim(My.Settings.FtpPort), Port) OrElse Port <= 0 Then Port = 21
        Dim Folder As String = Trim(My.Settings.FtpRemoteDir).Replace("\"c, "/"c).Trim("/"c)
        If Folder <> "" Then Folder = Folder & "/"
        Return "ftp://" & Host & ":" & Port & "/" & Folder
    End Function

    ''' <summary>
    ''' Sends the staged files to the server. Each step is listed in lstFiles; the last line says why
    ''' an upload failed. False when nothing is staged, the address is not usable or the server
    ''' refuses a file.
    ''' </summary>
    Friend Function UploadQuiz() As Boolean
        lstFiles.Items.Clear()
        Dim Files As List(Of String) = StagedFiles()
        If Files.Count = 0 Then
            Report("There is no quiz to upload in " & UserTempFolder & "\FTPUpload")
            Return False
        End If
        Dim Root As Uri
        Try
            Root = New Uri(ServerFolder())
        Catch ex As UriFormatException
            Report("The server address '" & My.Settings.FtpSetting & "' is not valid.")
            Return False
        End Try

        ProgressBar1.Maximum = Files.Count
        ProgressBar1.Value = 0
        Dim Made As New List(Of String)
        Try
            For Each Name As String In Files
                ' The folders above the file are made first; one that exists already is refused
                ' by the server, which does no harm.
                Dim Parts() As String = Name.Split("/"c)
                Dim Folder As String = ""
                For p As Integer = 0 To Parts.Length - 2
                    Folder = Folder & Uri.EscapeDataString(Parts(p)) & "/"
                    If Not Made.Contains(Folder) Then
                        Made.Add(Folder)
                        MakeFolder(New Uri(Root, Folder))
                    End If
                Next
                SendFile(Path.Combine(StagingFolder().FullName, Name.Replace("/"c, Path.DirectorySeparatorChar)), New Uri(Root, Folder & Uri.EscapeDataString(Parts(Parts.Length - 1))))
                Report("Uploaded: " & Name)
                ProgressBar1.Value += 1
                Application.DoEvents()
            Next
        Catch ex As WebException
            Report(ex.Message)
            Return False
        Catch ex As IOException
            Report(ex.Message)
            Return False
        End Try
        Return True
    End Function

    Private Function NewRequest(ByVal Address As Uri, ByVal Method As String) As FtpWebRequest
        Dim Request As FtpWebRequest = CType(WebRequest.Create(Address), FtpWebRequest)
        Request.Method = Method
        Request.Credentials = New NetworkCredential(My.Settings.FtpUser, My.Settings.FtpPassword)
        Request.UsePassive = (My.Settings.ftpPassiveConnection = "1")
        Request.UseBinary = True
        Request.KeepAlive = False
        Return Request
    End Function

    Private Sub MakeFolder(ByVal Address As Uri)
        Try
            NewRequest(Address, WebRequestMethods.Ftp.MakeDirectory).GetResponse().Close()
        Catch ex As WebException
            ' 550: the folder is there already. Any other refusal stops the upload.
            Dim Answer As FtpWebResponse = TryCast(ex.Response, FtpWebResponse)
            If Answer Is Nothing OrElse Answer.StatusCode <> FtpStatusCode.ActionNotTakenFileUnavailable Then Throw
        End Try
    End Sub

    Private Sub SendFile(ByVal LocalFile As String, ByVal Address As Uri)
        Dim Request As FtpWebRequest = NewRequest(Address, WebRequestMethods.Ftp.UploadFile)
        Dim Content() As Byte = File.ReadAllBytes(LocalFile)
        Request.ContentLength = Content.Length
        Using Stream As Stream = Request.GetRequestStream()
            Stream.Write(Content, 0, Content.Length)
        End Using
        Request.GetResponse().Close()
    End Sub

    Private Sub Report(ByVal Line As String)
        lstFiles.Items.Add(Line)
        lstFiles.TopIndex = lstFiles.Items.Count - 1
    End Sub

End Class
