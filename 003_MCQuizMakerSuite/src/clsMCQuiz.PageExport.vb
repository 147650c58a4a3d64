Imports System.IO
Imports System.ComponentModel

Partial Public Class clsMCQuiz
    Implements IMCQuiz

    Private Const m_XMLTacMailer As String = "TacMailer"

    ''' <summary>True while makeHTML runs the page pipeline of makeSinglePageHTML on its own templates.</summary>
    Private m_OnePageQuiz As Boolean = False

#Region "Properties"

    ''' <summary>The picture of a question; the public face of Images (same growth and bounds rules).</summary>
    Public Property Image(ByVal QuestionIndex As Integer) As structPicture
        Get
            Return Images(QuestionIndex)
        End Get
        Set(ByVal Value As structPicture)
            Images(QuestionIndex) = Value
        End Set
    End Property

    ''' <summary>Whether the page sends the results with the program's own mailer (saved as TacMailer).</summary>
    Public Property TacMailer() As Boolean
        Get
            Return m_TacMailer
        End Get
        Set(ByVal Value As Boolean)
            m_TacMailer = Value
        End Set
    End Property

#End Region

#Region "Single page quiz"

    ''' <summary>
    ''' Builds the page of the quiz type 1 (all questions on one page, menu "Single page") and returns a
    ''' plain-text copy for printing; SaveOption 50 is the print run. It is built exactly as
    ''' makeSinglePageHTML builds its page, with the same template markers, from the templates of this
    ''' type: unregistered users always get the built-in page of the type (PageTemplate), plain or one of
    ''' the two PHP forms;
    ''' registered users get their own Templates\MCETemplate*.html, written from the built-in one when it
    ''' is missing. "Edit1" to "Edit5" return the template a registered user edits for each quiz type
    ''' (Edit4: the task manager); for an unregistered user they show why not and return "55".
    ''' </summary>
    Public Function makeHTML(ByVal PrintPrepare As String) As String
        If InStr(PrintPrepare, "Edit") > 0 Then Return EditTemplate(PrintPrepare)
        m_OnePageQuiz = True
        Try
            Return makeSinglePageHTML(PrintPrepare)
        Finally
            m_OnePageQuiz = False
        End Try
    End Function

    ''' <summary>
    ''' The built-in template of the page being made, for the plain page (0) and the two PHP pages (1, 2).
    ''' The one-page types (MCTemplate*, SMCTemplate* with the floating menu) are the same pages with their
    ''' ONEPAGE and FLOATING flags set, so their length, which the unregistered check measures, is the same.
    ''' </summary>
    Private Function PageTemplate(ByVal datholder As Integer) As String
        Dim page As String = My.Resources.EMCTemplate
        If datholder = 1 Then page = My.Resources.EMCTemplatePHP
        If datholder = 2 Then page = My.Resources.EMCTemplatePHP2
        If Not m_OnePageQuiz Then Return page
        page = page.Replace("var ONEPAGE=0;", "var ONEPAGE=1;")
        If m_FloatingMenu Then page = page.Replace("var FLOATING=0;", "var FLOATING=1;")
        Return page
    End Function

    ''' <summary>The file name of a registered user's own template in the Templates folder.</summary>
    Private Function PageTemplateFile(ByVal datholder As Integer) As String
        Dim name As String = If(m_OnePageQuiz, "MCETemplate", "EMCTemplate")
        If datholder = 1 Then name = name & "PHP"
        If datholder = 2 Then name = name & "PHP2"
        Return name & ".html"
    End Function

    Private Function EditTemplate(ByVal Mode As String) As String
        If Not RegisteredUser Then
            Dim msgForm As New MessageFormOK
            msgForm.Label1.Text = ResourcesManager.GetString("editMessage.Text")
            msgForm.ShowDialog()
            Return "55"
        End If
        Dim file As String = ""
        Dim builtIn As String = ""
        Select Case Mode
            Case "Edit1" : file = "MCETemplate.html" : builtIn = My.Resources.MCETemplate
            Case "Edit2" : file = "EMCTemplate.html" : builtIn = My.Resources.EMCTemplate
            Case "Edit3" : file = "RMCTemplate.html" : builtIn = My.Resources.RMCTemplate
            Case "Edit4" : file = "TaskManager.html" : builtIn = My.Resources.TaskManager
            Case "Edit5" : file = "PTTemplate.html" : builtIn = My.Resources.PTTemplate
            Case Else : Return ""
        End Select
        Dim path As String = UserProjectsFolder & "\Templates\" & file
        If System.IO.File.Exists(path) Then
            Using sr As New StreamReader(path)
                Return sr.ReadToEnd()
            End Using
        End If
        Return builtIn
    End Function

    ''' <summary>Runs the generator of the chosen quiz type; it writes temp.html in the projects folder.</summary>
    Private Sub MakePageForType()
        If m_ProgramType = PROGRAM_TYPE.ProgramQuiz Then MCQuizObj.makeHTML("hallo")
        If m_ProgramType = PROGRAM_TYPE.ProgramSinglePage Then MCQuizObj.makeSinglePageHTML("hallo")
        If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then MCQuizObj.makeRevisionHTML("hallo")
        If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then MCQuizObj.makePlaytimeHTML("hallo")
    End Sub

#End Region

#Region "BackgroundWorkers HTML, PHP and EBook collection"

    ''' <summary>
    ''' The HTML export (SaveAsHTML): builds the page, writes it as FilePath's base name with .html next
    ''' to FilePath, or into UserTempFolder\FTPUpload for the upload (SaveOption 71), and copies the
    ''' pictures, sounds and template graphics it uses into Resources beside it. A SCORM export goes to
    ''' FTPUpload too, as index.html (the page imsmanifest.xml launches), where ProcessScorm zips it.
    ''' </summary>
    Private Sub htmlWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles htmlWorker.DoWork
        ExportPage(htmlWorker, ".html", SaveOption, SaveOption = 71 Or SCORM)
    End Sub

    ''' <summary>
    ''' The PHP export (SaveAsPHP): the page is built from the PHP template (SaveOption 4, or 5 for the
    ''' database template; 72 and 73 are the same for the upload, into UserTempFolder\FTPUpload) and
    ''' written with .php, with its Resources beside it.
    ''' </summary>
    Private Sub phpWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles phpWorker.DoWork
        Dim buildOption As Integer = SaveOption
        If SaveOption = 72 Then buildOption = 4
        If SaveOption = 73 Then buildOption = 5
        ExportPage(phpWorker, ".php", buildOption, SaveOption = 72 Or SaveOption = 73)
    End Sub

    ''' <summary>
    ''' First step of SaveAsEBookCollection: makes sure the collection folder Resources\MyEBook exists
    ''' and that the page of this quiz can be built; a failure clears ReleaseMe or BackGroundWorkerSuccess,
    ''' and SaveAsEBookCollection then adds nothing.
    ''' </summary>
    Private Sub EBookCollectionWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles EBookCollectionWorker.DoWork
        Dim fs As New Scripting.FileSystemObject
        Try
            RemoveWriteProtection()
            If Not fs.FolderExists(UserProjectsFolder & "\Resources") Then fs.CreateFolder(UserProjectsFolder & "\Resources")
            If Not fs.FolderExists(UserProjectsFolder & "\Resources\MyEBook") Then fs.CreateFolder(UserProjectsFolder & "\Resources\MyEBook")
            MakePageForType()
        Catch objException As Exception
            EBookCollectionWorker.ReportProgress(10)
            System.Threading.Thread.Sleep(100)
            MsgBox(objException.Message)
            BackGroundWorkerSuccess = False
        End Try
    End Sub

    Private Sub ExportPage(ByVal worker As BackgroundWorker, ByVal Extension As String, ByVal BuildOption As Integer, ByVal ForUpload As Boolean)
        Dim fs As New Scripting.FileSystemObject
        Dim baseName As String = fs.GetBaseName(StripHTML(bingo))
        Dim destFolder As String = fs.GetParentFolderName(bingo)
        Dim keptOption As Integer = SaveOption

        Try
            RemoveWriteProtection()
            If ForUpload Then
                ' As the other uploads do: the temp folder starts empty and the page goes to FTPUpload.
                If fs.FolderExists(UserTempFolder) Then fs.DeleteFolder(UserTempFolder, True)
                fs.CreateFolder(UserTempFolder)
                fs.CreateFolder(UserTempFolder & "\FTPUpload")
                destFolder = UserTempFolder & "\FTPUpload"
                If SCORM Then baseName = "index"
                FTPQuizFilePath = destFolder & "\"
                FTPQuizFileName = baseName & Extension
            End If
            SaveOption = BuildOption
            MakePageForType()
            SaveOption = keptOption
            If ReleaseMe = False Or BackGroundWorkerSuccess = False Then Exit Sub
        Catch objException As Exception
            SaveOption = keptOption
            worker.ReportProgress(10)
            System.Threading.Thread.Sleep(100)
            MsgBox(objException.Message)
            BackGroundWorkerSuccess = False
            Exit Sub
        End Try

        Try
            fs.CopyFile(UserProjectsFolder & "\temp.html", destFolder & "\" & baseName & Extension, True)
            CopyPageResources(destFolder)
        Catch objException As Exception
            worker.ReportProgress(10)
            System.Threading.Thread.Sleep(100)
            If IsPermissionDenied(objException) Then
                MsgBox("The folder you have chosen or one of its sub-folders is either write protected or you do not have the necessary user priveleges to use it as a quiz export location." & vbCrLf & "Please check or select an alternatice destination for your quiz.", MsgBoxStyle.Information, "Multiple Choice Quiz Maker")
            Else
                MsgBox(objException.Message)
            End If
            BackGroundWorkerSuccess = False
        End Try
    End Sub

    ''' <summary>
    ''' Copies what a written page refers to into DestFolder: question pictures and the pictures of the
    ''' answer tips and explanations to Resources\Images, the background, the graphics of the quiz type,
    ''' and the sounds, as SaveAsEncryptedHTML and the web archive do.
    ''' </summary>
    Private Sub CopyPageResources(ByVal DestFolder As String)
        Dim fs As New Scripting.FileSystemObject
        Dim images As String = DestFolder & "\Resources\Images\"
        Dim picPath, picExt As String
        ' A page saved into the projects folder itself finds everything there already.
        If IO.Path.GetFullPath(DestFolder).TrimEnd("\"c, "/"c) = IO.Path.GetFullPath(UserProjectsFolder).TrimEnd("\"c, "/"c) Then Exit Sub
        If Not fs.FolderExists(DestFolder & "\Resources") Then fs.CreateFolder(DestFolder & "\Resources")
        If Not fs.FolderExists(images) Then fs.CreateFolder(images)
        If Not fs.FolderExists(DestFolder & "\Resources\Sounds") Then fs.CreateFolder(DestFolder & "\Resources\Sounds")

        If m_Images IsNot Nothing Then
            For t As Integer = 0 To UBound(m_Images)
                picPath = m_Images(t).Path
                If LCase(picPath) <> "none" And picPath <> vbNullString Then
                    picExt = GetMediaType(picPath)
                    If picExt <> "ok" Then picPath = Mid(picPath, 1, Len(picPath) - 8) & picExt
                    If Not fs.FileExists(picPath) Then picPath = UserProjectsFolder & "\Resources\Images\f.gif"
                    fs.CopyFile(picPath, images & fs.GetFileName(picPath), True)
                End If
            Next
        End If

        If PropertiesImages IsNot Nothing Then
            For t As Integer = 0 To UBound(PropertiesImages)
                picPath = PropertiesImages(t)
                If picPath <> "" Then
                    If Not fs.FileExists(UserProjectsFolder & "\Resources\Images\" & picPath) Then picPath = "missing.gif"
                    fs.CopyFile(UserProjectsFolder & "\Resources\Images\" & picPath, images & LCase(picPath), True)
                End If
            Next
        End If

        If m_BackgroundImage <> "" And LCase(m_BackgroundImage) <> "none" Then
            fs.CopyFile(UserProjectsFolder & "\" & m_BackgroundImage, DestFolder & "\" & m_BackgroundImage, True)
        End If

        Dim graphics As New List(Of String)
        If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
            graphics.AddRange(New String() {"1a.gif", "2a.gif", "3a.gif", "bulb.gif", "money2.gif", "p1.gif", "p2.gif", "p3.gif", "p4.gif", "p5.gif",
                                            "play1.gif", "play2.gif", "quest.gif", "w1.gif", "w2.gif", "w3.gif", "w4.gif", "w5.gif", "w6.gif", "img6.gif"})
        End If
        If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
            graphics.AddRange(New String() {"scroller_up.gif", "scroller_up_button.gif", "scroller_down.gif", "scroller_down_button.gif"})
        End If
        graphics.AddRange(New String() {"arrow1.gif", "correct.gif", "incorrect.gif", "f.gif", "missing.gif", "info.gif"})
        For Each g As String In graphics
            fs.CopyFile(UserProjectsFolder & "\Resources\Images\" & g, images & g, True)
        Next

        fs.CopyFile(UserProjectsFolder & "\Resources\Sounds\tt.wav", DestFolder & "\Resources\Sounds\tt.wav", True)
        If m_SoundOne <> "" And LCase(m_SoundOne) <> "none" Then
            fs.CopyFile(UserProjectsFolder & "\" & m_SoundOne, DestFolder & "\" & m_SoundOne, True)
        End If
        If m_SoundTwo <> "" And LCase(m_SoundTwo) <> "none" Then
            fs.CopyFile(UserProjectsFolder & "\" & m_SoundTwo, DestFolder & "\" & m_SoundTwo, True)
        End If
    End Sub

#End Region

End Class
