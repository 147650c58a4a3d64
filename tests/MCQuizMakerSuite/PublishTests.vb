Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' Publishing and results submission: the FTP upload of the staged quiz (MainForm, against an FTP
''' server on this machine, Debian's python3-pyftpdlib), the upload name (MessageFormFTPName), the
''' PHP page with the options of MYPHP, and the submission settings SubmitCGI, DataBaseSubmit and
''' frmLan hand to the exported quiz.
''' </summary>
Public Class PublishTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "publish_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly dialogs As New DialogWatch
    ''' <summary>
    ''' The process is kept in a field so that Dispose can stop it even after a failed assertion.
    ''' </summary>
    Private server As Process

    Public Sub New()
        PrepareProjects(root)
        NewQuiz("Published", New String() {"Two plus two?", "2", "three", "four"})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tests that start no server leave this field as Nothing.
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
        CleanUp(root, dialogs)
    End Sub

    ''' <summary>An FTP server on this machine serving Folder to the user quizzer (password secret); the settings point at it.</summary>
    Private Sub StartFtpServer(ByVal Folder As String)
        ' Port 0 lets the system choose a free loopback port. The listener is stopped at once so
        ' that pyftpdlib can bind to that port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        ' The absolute path is used when it exists. Otherwise python3 is looked up on PATH.
        Dim python As String = If(File.Exists("/usr/bin/python3"), "/usr/bin/python3", "python3")
        ' The server listens on loopback only. -w allows uploads, -u and -P set its single login,
        ' and -d is the served folder, quoted in case the path holds spaces.
        Dim start As New ProcessStartInfo(python, "-m pyftpdlib -i 127.0.0.1 -p " & port & " -w -u quizzer -P secret -d """ & Folder & """")
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        start.RedirectStandardError = True
        server = Process.Start(start)
        ' Both streams are redirected and drained asynchronously, so the server never blocks on a
        ' full pipe.
        server.BeginOutputReadLine()
        server.BeginErrorReadLine()
        ' The loop tries to connect up to 100 times, 100 ms apart, about ten seconds in all. If
        ' the process has already exited, for example because the module is missing, the test
        ' fails with a clear message instead of waiting out the loop.
        For attempt As Integer = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Assert.False(server.HasExited, "python3-pyftpdlib is needed for the upload tests")
                Threading.Thread.Sleep(100)
            End Try
        Next
        ' The port and the passive flag are stored as strings, like the other settings.
        Settings.FtpSetting = "127.0.0.1"
        Settings.FtpPort = CStr(port)
        Settings.FtpUser = "quizzer"
        Settings.FtpPassword = "secret"
        Settings.FtpRemoteDir = "/"
        Settings.ftpPassiveConnection = "1"
    End Sub

    ''' <summary>A quiz page and a picture staged for the upload, as the exports leave them.</summary>
    Private Sub StageQuiz()
        ' The files are staged in UserTempFolder\FTPUpload, the folder that UploadQuiz,
        ' MessageFormFTPName and the PHP export all use here.
        Dim stage As String = Path.Combine(UserTempFolder, "FTPUpload")
        Directory.CreateDirectory(Path.Combine(stage, "Resources", "Images"))
        File.WriteAllText(Path.Combine(stage, "My Quiz.html"), "<html>quiz</html>")
        File.WriteAllBytes(Path.Combine(stage, "Resources", "Images", "f.gif"), New Byte() {71, 73, 70, 0, 13, 10, 255})
        ' The path ends in a backslash, and the file name is kept separately.
        FTPQuizFilePath = stage & "\"
        FTPQuizFileName = "My Quiz.html"
    End Sub

    ''' <summary>The page a PHP export (SaveOption 72 text file, 73 database) stages for the upload.</summary>
    Private Function StagedPage(ByVal Extension As String) As String
        ' The export's success is checked before the staged file is read, so a failed build is
        ' reported here rather than as a missing file.
        MCQuizObj.SaveAsPHP(Path.Combine(UserProjectsFolder, "Published.MCQuiz"))
        Assert.True(BackGroundWorkerSuccess)
        Return File.ReadAllText(Path.Combine(UserTempFolder, "FTPUpload", "Published" & Extension))
    End Function

    ''' <summary>The quiz page as the HTML export writes it.</summary>
    Private Function ExportedPage() As String
        Return QuizSetup.ExportedPage(Path.Combine(root, "Published.MCQuiz"))
    End Function

    <Fact>
    Public Sub FtpUploadPutsTheStagedQuizOnTheServer()
        Dim served As String = Path.Combine(root, "server")
        Directory.CreateDirectory(Path.Combine(served, "quizzes"))
        StartFtpServer(served)
        ' This has to come after StartFtpServer, which resets the remote folder to "/". "quizzes"
        ' is relative to the served root.
        Settings.FtpRemoteDir = "quizzes"
        StageQuiz()

        Dim uploader As New MainForm
        Assert.True(uploader.UploadQuiz())

        ' Both the page and the picture in the Resources subfolder arrive byte for byte.
        Assert.Equal("<html>quiz</html>", File.ReadAllText(Path.Combine(served, "quizzes", "My Quiz.html")))
        Assert.Equal(New Byte() {71, 73, 70, 0, 13, 10, 255}, File.ReadAllBytes(Path.Combine(served, "quizzes", "Resources", "Images", "f.gif")))
        uploader.Dispose()
    End Sub

    <Fact>
    Public Sub UploadStopsWhenNothingIsStagedOrTheServerRefusesTheLogin()
        Dim served As String = Path.Combine(root, "server")
        Directory.CreateDirectory(served)
        StartFtpServer(served)
        Dim uploader As New MainForm

        ' Nothing staged: no connection is made.
        Assert.False(uploader.UploadQuiz())

        ' A wrong password: the server's refusal is the last line of the list, nothing arrives.
        StageQuiz()
        ' This time the upload also uses an active connection, to cover the other value of the
        ' passive flag.
        Settings.FtpPassword = "wrong"
        Settings.ftpPassiveConnection = "0"
        Assert.False(uploader.UploadQuiz())
        ' 530 is the FTP reply for a refused login, and it is the last line in lstFiles.
        Assert.Contains("530", CStr(uploader.lstFiles.Items(uploader.lstFiles.Items.Count - 1)))
        ' The refused login left the served folder empty.
        Assert.Empty(Directory.GetFileSystemEntries(served))

        ' An address that is no address.
        Settings.FtpSetting = "My server's internet address"
        ' A host that cannot be resolved also makes UploadQuiz return False.
        Assert.False(uploader.UploadQuiz())
        uploader.Dispose()
    End Sub

    <Fact>
    Public Sub UploadNameKeepsTheExtensionAndRenamesTheStagedFile()
        StageQuiz()
        Dim dialog As New MessageFormFTPName
        ' Rename trims the name, keeps the staged file's extension and renames the file on disk,
        ' so " Capitals " becomes "Capitals.html".
        Assert.True(dialog.Rename(" Capitals "))
        Assert.Equal("Capitals.html", FTPQuizFileName)
        Assert.True(File.Exists(Path.Combine(UserTempFolder, "FTPUpload", "Capitals.html")))
        Assert.False(File.Exists(Path.Combine(UserTempFolder, "FTPUpload", "My Quiz.html")))

        ' A slash or an all-blank name returns False, and FTPQuizFileName keeps its last accepted
        ' value.
        Assert.False(dialog.Rename("a/b"))
        Assert.False(dialog.Rename("   "))
        Assert.Equal("Capitals.html", FTPQuizFileName)
        dialog.Dispose()
    End Sub

    <Fact>
    Public Sub PhpDatabasePageCarriesTheServerDetailsAndTheChosenFields()
        Dim options As New MYPHP
        options.rbDatabase.Checked = True
        options.txtHost.Text = "db.school.example"
        options.txtUser.Text = "teacher"
        options.txtLogin.Text = "pw"
        options.txtDBase.Text = "quizmaker"
        options.txtTable.Text = "results"
        ' Categories 1 and 9 get "0" and the rest get "1". The page is then checked for the Name
        ' and GP fields.
        For n As Integer = 1 To 12
            Settings("CatChoice" & n) = If(n = 1 Or n = 9, "0", "1")
        Next
        ' With the database option, StoreChoice sets SaveOption to 5; the text file option below
        ' gives 4.
        Assert.True(options.StoreChoice())
        Assert.Equal(5, SaveOption)

        ' The PHP build needs the upload code 73, which is set by hand here rather than taken from
        ' StoreChoice.
        SaveOption = 73
        Dim page As String = StagedPage(".php")
        Assert.Contains("var userloc=""db.school.example""; var username=""teacher"";", page)
        Assert.Contains("var dbasename=""quizmaker""; var dbasecat=""results"";", page)
        Assert.Contains("Name, GP", page)
        Assert.Contains("'$Name', '$GP'", page)
        ' No category placeholder is left unreplaced in the page.
        Assert.DoesNotContain("*Catchoice", page)
        options.Dispose()
    End Sub

    <Fact>
    Public Sub PhpTextFilePageNamesTheResultsFileAndEmptyFieldsAreRefused()
        Dim options As New MYPHP
        options.rbText.Checked = True
        options.txtFile.Text = ""
        ' An empty file name is refused, and SaveOption stays 0.
        Assert.False(options.StoreChoice())
        Assert.Equal(0, SaveOption)

        options.txtFile.Text = "scores.txt"
        Assert.True(options.StoreChoice())
        Assert.Equal(4, SaveOption)
        SaveOption = 72
        Assert.Contains("$resultsfile=""scores.txt"";", StagedPage(".php"))

        ' The database option wants every field.
        options.rbDatabase.Checked = True
        options.txtTable.Text = ""
        ' SaveOption is reset first, so the assertion below shows that the refusal wrote nothing.
        SaveOption = 0
        Assert.False(options.StoreChoice())
        Assert.Equal(0, SaveOption)
        options.Dispose()
    End Sub

    <Fact>
    Public Sub PhpUploadOfARevisionQuizIsRefusedAndNothingIsStaged()
        Dim messages As New List(Of String)
        ' The program type is set to Revision, which the PHP export refuses.
        m_ProgramType = PROGRAM_TYPE.ProgramRevision
        ' As File > Upload > PHP page hands it on after MYPHP.
        SaveOption = 72
        ' The English language file from the test output folder is loaded, so the refusal message
        ' matches the English text compared below.
        ResourcesManager = New LanguageResources(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "QuizResources", "language", "en", "Resource.xml"))
        ' QuizModified is set first, so the assertion after the save shows that the refused save
        ' did not clear it.
        MCQuizObj.QuizModified = True
        ' The empty file name means that no dialog answer is given. Each message shown is
        ' collected in messages.
        WithDialogs("", messages, Sub() Assert.False(MCQuizObj.Save()))
        ' Nothing was saved, so the quiz still asks to be saved.
        Assert.True(MCQuizObj.QuizModified)
        ' After the question about the revision page's pictures (this projects folder lacks them).
        Assert.Equal("The Revision template cannot be saved as a PHP quiz. Please choose another template.", messages.Last())
        ' The upload stops here: nothing was built.
        Assert.False(BackGroundWorkerSuccess)
        ' Because the export stopped, no page was staged.
        Assert.False(File.Exists(Path.Combine(UserTempFolder, "FTPUpload", "Published.php")))
    End Sub

    <Fact>
    Public Sub CgiMailerAddressGoesIntoTheExportedQuiz()
        Dim dialog As New SubmitCGI
        dialog.Text1.Text = "http://www.school.example/cgi-bin/FormMail.pl"
        dialog.Text2.Text = "teacher@school.example"
        ' An http address and an address containing @ are accepted. Accepting them sets
        ' CGIMailerSet and stores the location in Settings.
        Assert.True(dialog.StoreAddresses())
        Assert.True(CGIMailerSet)
        Assert.Equal("http://www.school.example/cgi-bin/FormMail.pl", Settings.CGILocationAddress)

        Dim page As String = ExportedPage()
        Assert.Contains("var cgiloc=""http://www.school.example/cgi-bin/FormMail.pl"";", page)
        ' The same address goes into both the script variable and the form's action.
        Assert.Contains("<FORM action='http://www.school.example/cgi-bin/FormMail.pl' method='post'>", page)
        Assert.Contains("var address=""teacher@school.example"";", page)
        dialog.Dispose()
    End Sub

    <Fact>
    Public Sub SubmissionDialogsRefuseAddressesThatAreNoAddresses()
        ' CGIMailerSet is cleared first, so the check below shows that neither refused pair set
        ' it.
        CGIMailerSet = False
        Dim cgi As New SubmitCGI
        ' An address without a scheme is refused.
        cgi.Text1.Text = "www.school.example/cgi-bin/FormMail.pl"
        cgi.Text2.Text = "teacher@school.example"
        Assert.False(cgi.StoreAddresses())
        cgi.Text1.Text = "http://www.school.example/cgi-bin/FormMail.pl"
        ' A mail address without @ is refused.
        cgi.Text2.Text = "teacher"
        Assert.False(cgi.StoreAddresses())
        Assert.False(CGIMailerSet)

        Dim database As New DataBaseSubmit
        ' A user name containing a space is refused.
        database.Text1.Text = "my name"
        Assert.False(database.StoreUserName())
        Assert.False(DataBaseSaveOption)

        Dim lan As New frmLan
        lan.Text1.Text = "localhost/QRM/getresults.php"
        lan.Text2.Text = "teacher"
        Assert.False(lan.StoreLocalHost())
        Assert.False(Settings.LocalHostSet)
        cgi.Dispose()
        database.Dispose()
        lan.Dispose()
    End Sub

    <Fact>
    Public Sub DatabaseUserNameGoesIntoTheExportedQuiz()
        Dim dialog As New DataBaseSubmit
        ' The name is stored trimmed, as "Teacher7", but the page writes it in lower case, as
        ' 'teacher7'.
        dialog.Text1.Text = " Teacher7 "
        Assert.True(dialog.StoreUserName())
        Assert.True(DataBaseSaveOption)
        Assert.Equal("Teacher7", DataBaseUserName)

        Assert.Contains("window.document.forms.host.QA.value='teacher7';", ExportedPage())
        dialog.Dispose()
    End Sub

    <Fact>
    Public Sub LocalHostAddressGoesIntoTheExportedQuiz()
        Dim dialog As New frmLan
        dialog.Text1.Text = "http://intranet.school.example/QRM/getresults.php"
        dialog.Text2.Text = "class5"
        ' Only accepting the address sets LocalHostSet; the export then writes both the address
        ' and the class name.
        Assert.True(dialog.StoreLocalHost())
        Assert.True(Settings.LocalHostSet)

        Dim page As String = ExportedPage()
        Assert.Contains("http://intranet.school.example/QRM/getresults.php", page)
        Assert.Contains("window.document.forms.host.QA.value='class5';", page)
        dialog.Dispose()
    End Sub

End Class
