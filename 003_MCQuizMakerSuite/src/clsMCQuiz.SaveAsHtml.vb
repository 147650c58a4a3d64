' Exports a multiple-choice quiz as a web page and holds the quiz's settings, with helpers for
' answer cleanup and file lookup. SaveAsEncryptedHTML has MCQuizObj build the page under
' SaveOption 2. It then copies temp.html beside the chosen path, or into a freshly made FTPUpload
' staging folder when SaveOption is 70, and fills a Resources tree with question images, fixed
' GIFs and sounds. SaveAsHTML and SaveAsMHT start a BackgroundWorker, show a splash form and pump
' UI events until it finishes, flagging the run through WhichBackgroundWorker (3 or 4). SaveAsMHT
' then copies temp.mht to its destination. Every path that reaches the end of an export empties
' the shared PropertiesImages list, and ReleaseMe decides whether the encrypted and MHT exports
' copy anything at all.
Imports MC_Quiz_Maker_Suite.mdlIQuiz
Imports System.IO
Imports Scripting
Imports System.Threading
Imports System.ComponentModel

Partial Public Class clsMCQuiz
    Implements IMCQuiz

    ''' <summary>
    ''' Set to the target path by SaveAsHTML and SaveAsMHT before their worker starts, so it holds
    ''' the path of the latest such save; Shadows hides any inherited member of the same name.
    ''' </summary>
    Public Shadows bingo As String
    Dim fred As New BackgroundWorker
    ''' <summary>
    ''' Replaced with a new form on each HTML or MHT save and closed once that save's worker is no
    ''' longer busy.
    ''' </summary>
    Dim splash As New frmSplashGeneral
    ''' <summary>
    ''' DateTime.Now.Ticks is a Long, and taking it Mod Integer.MaxValue gives a value from 0 to
    ''' Integer.MaxValue - 1, so the seed always fits Random's Integer constructor.
    ''' </summary>
    Dim objRandom As New Random(DateTime.Now.Ticks Mod Integer.MaxValue) '11-Jan-06
    Private m_TemplateVersion As String = "1.0"
    Private Const m_Type As String = "MCQMQuiz"
    ''' <summary>
    ''' File dialog filter in description|pattern pairs: three choices, all files, *.MCQuiz and the
    ''' older *MC.html.
    ''' </summary>
    Private m_QuizFileFilters As String = "All files (*.*)|*.*|Mutiple Choice files (*.MCQuiz)|*.MCQuiz|Old Multiple Choice Files (*MC.html)|*MC.html" '11 Jan 2006

    Private m_AdminPassword As String = "admin"
    Private m_AllowedTries As Integer = 0
    Private m_BackgroundColour As String = "silver"
    Private m_BackgroundImage As String = ""
    Private m_BrowserWindow As Integer = 0
    Private m_Feedback As Boolean = False
    Private m_QuizFeedback As Boolean = False
    Public m_Filename As String = "Untitled.MCQuiz"
    Private m_FloatingMenu As Boolean = False
    Private m_FontStyle As Boolean = False
    Private m_IsEncrypted As Integer = 0

    Private m_Language As String = "en"
    Private m_PartialMatching As Boolean = False
    Public m_QuizTitle As String = "Untitled"
    Private m_RestrictAccess As Boolean = False
    Private m_ShowCorrectAnswer As Boolean = True
    Private m_SoundOne As String = ""
    Private m_SoundTwo As String = ""
    Private m_SubmitResults As Boolean = True
    Private m_SubmitResultsEMailAddress As String = "mail@myserver.com"
    Private m_TimeAllowed As String = "000:00"
    Private m_Timeout As Boolean = False
    Private m_UserPassword As String = "user"
    ''' <summary>
    ''' Public backing field for QuizModified, so other code may set it without going through the
    ''' property.
    ''' </summary>
    Public m_QuizModifed As Boolean = False
    Private m_ColourChangeOption As Boolean = False
    Private m_TacMailer As Boolean = False
    Public m_TaskManager As Boolean = False
    Private m_Relocate As Boolean = False
    Private m_RelocateLocation As String = "about:blank"
    Private m_CGILocation As String = ""
    Private m_FeedbackChoices As String = "0.0.0"

    ''' <summary>
    ''' Builds the quiz page and publishes it with its resources. It returns True only when every
    ''' copy succeeds; it returns False when ReleaseMe is off, when the upload name comes back as
    ''' "cancelled", or when any copy throws.
    ''' </summary>
    Public Function SaveAsEncryptedHTML(ByVal FilePath As String) As Boolean
        Dim Option1 As Integer
        Dim sourceFile As String
        Dim tempFile As String
        Dim imagecounter As Integer
        Dim destFile As String
        Dim bn, pn As String
        Dim fso As New Scripting.FileSystemObject
        Dim sourceImage As String
        Dim tempImage As String
        Dim mediatype As String
        Dim Success As Boolean
        Dim QuizBaseName As String
        Dim QuizParentFolder As String
        ' For an FTP export (SaveOption 70) the path is first passed through StripHTML, and the
        ' base name and folder are taken from that result instead of from the raw path.
        If SaveOption = 70 Then
            Dim QuizPathName As Object
            QuizPathName = StripHTML(FilePath)
            QuizBaseName = fso.GetBaseName(QuizPathName)
            QuizParentFolder = fso.GetParentFolderName(QuizPathName)
        Else
            QuizBaseName = fso.GetBaseName(FilePath)
            QuizParentFolder = fso.GetParentFolderName(FilePath)
        End If
        ' Initial target is <folder>\<base>.html, so any extension on the chosen path is dropped;
        ' the FTP branch below replaces it.
        destFile = QuizParentFolder & "\" & QuizBaseName & ".html"
        sourceFile = UserProjectsFolder
        tempImage = sourceFile & "\temp.html"
        ' The generators run with SaveOption forced to 2, and the caller's value is put back
        ' straight after, so the later SaveOption = 70 test still sees the original request.
        Option1 = SaveOption
        SaveOption = 2
        ' Each test compares m_ProgramType with a different value, so at most one generator runs;
        ' the same "hallo" argument is passed whichever page type is built.
        If m_ProgramType = PROGRAM_TYPE.ProgramQuiz Then
            MCQuizObj.makeHTML("hallo")
        End If
        If m_ProgramType = PROGRAM_TYPE.ProgramSinglePage Then
            MCQuizObj.makeSinglePageHTML("hallo")
        End If

        If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
            MCQuizObj.makeRevisionHTML("hallo")
        End If
        If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
            MCQuizObj.makePlaytimeHTML("hallo")
        End If
        SaveOption = Option1

        ' Without ReleaseMe the page is generated but nothing is copied, and the function returns
        ' False.
        If Not ReleaseMe Then
            Exit Function
        End If

        ' FTP export first deletes UserTempFolder with everything in it, recreates it, and then
        ' stages the page and resources under its FTPUpload subfolder, recording the folder and
        ' file name in FTPQuizFilePath and FTPQuizFileName.
        If SaveOption = 70 Then
            If fso.FolderExists(UserTempFolder) Then
                fso.DeleteFolder(UserTempFolder, True)  'delete the temp folder
            End If
            fso.CreateFolder(UserTempFolder)
            destFile = UserTempFolder & "\FTPUpload\"
            FTPQuizFilePath = destFile
            If Not fso.FolderExists(destFile) Then
                fso.CreateFolder(destFile)
            End If
            QuizParentFolder = UserTempFolder & "\FTPUpload\"
            destFile = QuizParentFolder & QuizBaseName & ".html"
            FTPQuizFileName = QuizBaseName & ".html"
        End If
        GlobalCoder.URLPathEncode2("CodeIT")
        ' "cancelled" in FTPQuizFileName ends the export before any copy: the name is cleared and
        ' Feedback is switched off.
        If FTPQuizFileName = "cancelled" Then
            FTPQuizFileName = ""
            Feedback = False
            Exit Function
        End If
        Try
            tempFile = UserTempFolder & "\temp.html"
            ' Every CopyFile here passes True to overwrite, so re-exporting to the same folder
            ' replaces earlier files instead of failing.
            fso.CopyFile(tempFile, destFile, True)
            ' lets order the files we want to save
            destFile = QuizParentFolder & "\Resources\"

            If Not fso.FolderExists(destFile) Then
                fso.CreateFolder(destFile)
            End If
            destFile = QuizParentFolder & "\Resources\Images\"

            If Not fso.FolderExists(destFile) Then
                fso.CreateFolder(destFile)
            End If
            ' Walks every question image slot; entries that are "none" in any case, or Nothing,
            ' are skipped.
            For imagecounter = 0 To UBound(m_Images)
                sourceImage = m_Images(imagecounter).Path
                If LCase(sourceImage) <> "none" And sourceImage <> Nothing Then
                    mediatype = GetMediaType(sourceImage)
                    ' GetMediaType answers "ok" or a replacement suffix; when it is not "ok", the
                    ' last eight characters of the path are cut and the suffix appended, so a
                    ' 20-character path keeps its first 12 characters plus the returned text.
                    If mediatype <> "ok" Then
                        sourceImage = Mid(sourceImage, 1, Len(sourceImage) - 8)
                        sourceImage = sourceImage & mediatype
                    End If
                    ' An image that cannot be found is replaced by the f.gif placeholder, so the
                    ' export carries on instead of failing on a missing file.
                    If Not (fso.FileExists(sourceImage)) Then
                        'its not there label it as missing
                        sourceImage = UserProjectsFolder & "\Resources\Images\f.gif"
                    End If
                    tempImage = sourceFile & "\" & sourceImage
                    ' Only the file name is kept at the destination, so images from different
                    ' folders land flat in Resources\Images, and two with the same name overwrite
                    ' each other.
                    fso.CopyFile(sourceImage, QuizParentFolder & "\Resources\Images\" & fso.GetFileName(sourceImage), True)
                End If
            Next imagecounter
            ' PropertiesImages holds plain file names relative to the projects Images folder; when
            ' it is Nothing, this step is skipped.
            If IsNothing(PropertiesImages) Then

            Else
                For imagecounter = 0 To UBound(PropertiesImages)
                    sourceImage = PropertiesImages(imagecounter)
                    If sourceImage <> "" And sourceImage <> Nothing Then
                        ' A name not found in the projects Images folder is swapped for
                        ' missing.gif before copying.
                        If Not fso.FileExists(UserProjectsFolder & "\Resources\Images\" & sourceImage) Then
                            sourceImage = "missing.gif"
                        End If
                        tempImage = UserProjectsFolder & "\Resources\Images\" & sourceImage
                        ' The destination name is lowercased, while the source lookup used the
                        ' name as stored.
                        sourceImage = LCase(sourceImage)
                        fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\" & sourceImage, True)
                    End If

                Next imagecounter
            End If

            ' now copy the background image
            sourceImage = m_BackgroundImage
            ' The background image path is relative: it is read under the projects folder and
            ' written to the same relative path under the quiz folder. Any subfolder in that path
            ' must already exist there, or CopyFile throws and the catch below reports it.
            If sourceImage <> "" And LCase(sourceImage) <> "none" Then
                tempImage = sourceFile & "\" & sourceImage
                fso.CopyFile(tempImage, QuizParentFolder & "\" & sourceImage, True)
            End If

            ' The Playtime page needs these extra GIFs, copied by fixed name from the projects
            ' Images folder; if any one is absent, the whole export fails through the catch.
            If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
                ' copy gifs required by playtime
                tempImage = UserProjectsFolder & "\Resources\Images\" & "1a.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\1a.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "2a.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\2a.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "3a.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\3a.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "bulb.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\bulb.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "money2.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\money2.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "p1.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\p1.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "p2.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\p2.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "p3.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\p3.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "p4.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\p4.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "p5.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\p5.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "play1.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\play1.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "play2.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\play2.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "quest.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\quest.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "w1.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\w1.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "w2.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\w2.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "w3.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\w3.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "w4.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\w4.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "w5.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\w5.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "w6.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\w6.gif", True)

                tempImage = UserProjectsFolder & "\Resources\Images\" & "img6.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\img6.gif", True)
            End If
            ' The Revision page needs the four scroller GIFs.
            If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then                                           'Revise stuff
                tempImage = sourceFile & "\Resources\Images\scroller_up.gif"    'Copy gifs required by Revise.'Revision Quiz 'Directory 5
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\scroller_up.gif", True)
                tempImage = sourceFile & "\Resources\Images\scroller_up_button.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\scroller_up_button.gif", True)
                tempImage = sourceFile & "\Resources\Images\scroller_down.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\scroller_down.gif", True)
                tempImage = sourceFile & "\Resources\Images\scroller_down_button.gif"
                fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\scroller_down_button.gif", True)
            End If                                                                       'Revise stuff ends here

            ' These GIFs are copied for every program type, including f.gif and missing.gif, which
            ' stand in for absent images.
            tempImage = sourceFile & "\Resources\Images\arrow1.gif"             'following images added august 2006
            fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\arrow1.gif", True)

            tempImage = sourceFile & "\Resources\Images\correct.gif"
            fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\correct.gif", True)
            tempImage = sourceFile & "\Resources\Images\incorrect.gif"
            fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\incorrect.gif", True)

            tempImage = UserProjectsFolder & "\Resources\Images\" & "f.gif"
            fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\f.gif", True)

            tempImage = UserProjectsFolder & "\Resources\Images\" & "missing.gif"
            fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\missing.gif", True)

            tempImage = UserProjectsFolder & "\Resources\Images\" & "info.gif"
            fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Images\info.gif", True) '30 Jan 2007
            ' now copy the sounds back to the parent folder of the project (the sounds folder should be empty)
            destFile = QuizParentFolder & "\Resources\Sounds\"
            ' Resources\Sounds is created, and the read-only flag is cleared on the source tt.wav
            ' before it is copied.
            Dim fileInfo As System.IO.FileInfo
            If Not fso.FolderExists(destFile) Then
                fso.CreateFolder(destFile)
            End If
            'Prev Button fixes Aug 23rd 2006
            fileInfo = New System.IO.FileInfo(sourceFile & "\Resources\Sounds\tt.wav")
            Console.WriteLine(fileInfo.Attributes.ToString)

            ' Equality holds only when ReadOnly is the sole attribute (value 1). A file that is
            ' ReadOnly plus Archive (1 + 32 = 33) fails this test but passes the bitwise test
            ' below. Both tests only write to the console.
            If (fileInfo.Attributes = FileAttributes.ReadOnly) Then     'Aug 23rd 2006
                Console.WriteLine("Datei ist schreibgeschützt.")
            End If

            'use bitwise operations to check for read only attribute
            If (fileInfo.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                Console.WriteLine("Datei ist schreibgeschützt.")
            End If

            'Here we will clear the read only attribute
            fileInfo.Attributes = fileInfo.Attributes And Not FileAttributes.ReadOnly
            'end Prev Button fixes

            tempImage = sourceFile & "\Resources\Sounds\" & "tt.wav"
            ' tt.wav is copied for every export, whatever sounds the quiz chose.
            fso.CopyFile(tempImage, QuizParentFolder & "\Resources\Sounds\tt.wav", True)
            ' The two quiz sounds are relative paths handled like the background image: copied
            ' from the projects folder to the same relative path under the quiz folder, unless
            ' empty or "none".
            If (m_SoundOne <> "" And LCase(m_SoundOne) <> "none") Then
                tempImage = sourceFile & "\" & m_SoundOne
                fso.CopyFile(tempImage, QuizParentFolder & "\" & m_SoundOne, True)
            End If
            If (m_SoundTwo <> "" And LCase(m_SoundTwo) <> "none") Then
                tempImage = sourceFile & "\" & m_SoundTwo
                fso.CopyFile(tempImage, QuizParentFolder & "\" & m_SoundTwo, True)
            End If
            ' After a successful export the image list is cut down to one empty entry, so the next
            ' export does not copy these images again.
            If PropertiesImages IsNot Nothing Then
                ReDim PropertiesImages(0)
                PropertiesImages(0) = ""
            End If
            Return True
        Catch ex As Exception
            ' Failures whose message mentions a denied permission get a tailored dialog; any other
            ' failure shows its raw message.
            If IsPermissionDenied(ex) Then
                MsgBox("The folder you have chosen or one of its sub-folders is either write protected or you do not have the necessary user priveleges to use it as a quiz export location." & vbCrLf & "Please check or select an alternatice destination for your quiz.", MsgBoxStyle.Information, "Multiple Choice Quiz Maker")
            Else
                MsgBox(ex.Message)
            End If

        End Try
        ' Success is not assigned anywhere in this method, so reaching this line returns False.
        Return Success
    End Function

    ''' <summary>
    ''' Runs the HTML export on htmlWorker while a splash form shows, and waits for it before
    ''' returning. It returns True whatever the worker's outcome.
    ''' </summary>
    Public Function SaveAsHTML(ByVal FilePath As String) As Boolean
        Dim destFile As String
        Dim bn, pn As String
        Dim fso As New Scripting.FileSystemObject
        Dim sourceFile As String
        Dim tempImage As String

        bn = fso.GetBaseName(FilePath)
        pn = fso.GetParentFolderName(FilePath)
        destFile = pn & "\" & bn & ".html"
        sourceFile = UserProjectsFolder
        tempImage = sourceFile & "\temp.html"
        ' Records the requested path in the shared field before the worker starts; the same path
        ' is also passed as the worker's argument.
        bingo = FilePath
        splash = New frmSplashGeneral
        splash.Show()
        htmlWorker = New BackgroundWorker
        ' Marks the HTML worker (3) as the active one for the length of the run; it goes back to 0
        ' once the worker has stopped.
        WhichBackgroundWorker = 3
        htmlWorker.WorkerReportsProgress = True
        htmlWorker.WorkerSupportsCancellation = True
        ' Reset to True before each run.
        BackGroundWorkerSuccess = True
        htmlWorker.RunWorkerAsync(FilePath)
        ' Blocks this method until the worker finishes while Application.DoEvents keeps the splash
        ' form and the rest of the UI drawing and responding.
        While htmlWorker.IsBusy
            Application.DoEvents()
        End While
        splash.Close()
        WhichBackgroundWorker = 0
        ' The worker has already finished when CancelAsync is called here, so this only sets its
        ' cancellation flag before Dispose.
        htmlWorker.CancelAsync()
        htmlWorker.Dispose()
        ' Same reset of the image list as the other exports, so later exports start with only an
        ' empty entry.
        If PropertiesImages IsNot Nothing Then
            ReDim PropertiesImages(0)
            PropertiesImages(0) = ""
        End If
        Return True
    End Function

    ''' <summary>
    ''' Runs the MHT worker under the same splash-and-wait pattern as SaveAsHTML, then copies the
    ''' temp.mht it leaves in UserTempFolder to the destination. It returns True only if that copy
    ''' succeeds.
    ''' </summary>
    Public Function SaveAsMHT(ByVal FilePath As String) As Boolean
        Dim QuizPathName As Object
        Dim destFile As String
        Dim fso As New Scripting.FileSystemObject
        Dim Success As Boolean
        Dim QuizBaseName As String
        Dim QuizParentFolder As String
        ' The FTP case for MHT is SaveOption 7; as in the encrypted export, the path is passed
        ' through StripHTML first.
        If SaveOption = 7 Then
            QuizPathName = StripHTML(FilePath)
            QuizBaseName = fso.GetBaseName(QuizPathName)
            QuizParentFolder = fso.GetParentFolderName(QuizPathName)
        Else
            QuizBaseName = fso.GetBaseName(FilePath)
            QuizParentFolder = fso.GetParentFolderName(FilePath)
        End If
        destFile = QuizParentFolder & "\" & QuizBaseName & ".html"
        mhtWorker = New BackgroundWorker
        BackGroundWorkerSuccess = True
        ' Marks the MHT worker (4) as the active one; it goes back to 0 after the wait loop.
        WhichBackgroundWorker = 4
        bingo = FilePath
        splash = New frmSplashGeneral
        splash.Show()
        mhtWorker.WorkerReportsProgress = True
        mhtWorker.WorkerSupportsCancellation = True
        mhtWorker.RunWorkerAsync(FilePath)
        While mhtWorker.IsBusy
            Application.DoEvents()
        End While
        WhichBackgroundWorker = 0
        splash.Close()
        mhtWorker.CancelAsync()
        mhtWorker.Dispose()
        ' Without ReleaseMe the method returns False before any copy, and PropertiesImages keeps
        ' its contents.
        If Not ReleaseMe Then
            Return Success
        End If
        ' The image list is cleared before the copy, so it is emptied even if the copy below
        ' fails.
        If PropertiesImages IsNot Nothing Then
            ReDim PropertiesImages(0)
            PropertiesImages(0) = ""
        End If
        Try
            ' FTP export stages the file as <base>.mht in UserTempFolder\FTPUpload, creating that
            ' folder if needed, and records its folder and name for the upload.
            If SaveOption = 7 Then
                destFile = UserTempFolder & "\FTPUpload\"
                If Not fso.FolderExists(destFile) Then
                    fso.CreateFolder(destFile)
                End If
                FTPQuizFileName = QuizBaseName & ".mht"
                FTPQuizFilePath = UserTempFolder & "\FTPUpload\"
                fso.CopyFile(UserTempFolder & "\temp.mht", UserTempFolder & "\FTPUpload\" & QuizBaseName & ".mht", True)
            Else
                ' A normal export writes <base>.mht beside the chosen path, replacing any existing
                ' file.
                fso.CopyFile(UserTempFolder & "\temp.mht", QuizParentFolder & "\" & QuizBaseName & ".mht", True)
            End If
            Success = True
        Catch ex As Exception
            If IsPermissionDenied(ex) Then
                MsgBox("The folder you have chosen or one of its sub-folders is either write protected or you do not have the necessary user priveleges to use it as a quiz export location." & vbCrLf & "Please check or select an alternatice destination for your quiz.", MsgBoxStyle.Information, "Multiple Choice Quiz Maker")
            Else
                MsgBox(ex.Message)
            End If
        End Try
        Return Success
    End Function

    ''' <summary>
    ''' Sets the shared SaveOption to 12 and calls Save; SaveOption stays at 12 after the call.
    ''' </summary>
    Public Function SaveAsTemporaryHTML() As Boolean Implements mdlIQuiz.IMCQuiz.SaveAsTemporaryHTML
        SaveOption = 12
        Save()
    End Function

    Public Property ShowCorrectAnswer() As Boolean Implements mdlIQuiz.IMCQuiz.ShowCorrectAnswer
        Get
            Return m_ShowCorrectAnswer
        End Get

        Set(ByVal value As Boolean)
            m_ShowCorrectAnswer = value
        End Set
    End Property

    Public Property SoundOne() As String Implements mdlIQuiz.IMCQuiz.SoundOne
        Get
            Return m_SoundOne
        End Get

        Set(ByVal value As String)
            m_SoundOne = value
        End Set
    End Property

    Public Property SoundTwo() As String Implements mdlIQuiz.IMCQuiz.SoundTwo
        Get
            Return m_SoundTwo
        End Get

        Set(ByVal value As String)
            m_SoundTwo = value
        End Set
    End Property

    Public Property SubmitResults() As Boolean Implements mdlIQuiz.IMCQuiz.SubmitResults
        Get
            Return m_SubmitResults
        End Get

        Set(ByVal value As Boolean)
            m_SubmitResults = value
        End Set
    End Property

    Public Property SubmitResultsEMailAddress() As String _
    Implements mdlIQuiz.IMCQuiz.SubmitResultsEMailAddress
        Get
            Return m_SubmitResultsEMailAddress
        End Get

        Set(ByVal value As String)
            m_SubmitResultsEMailAddress = value
        End Set
    End Property

    Public Property TemplateVersion() As String Implements mdlIQuiz.IMCQuiz.TemplateVersion
        Get
            Return m_TemplateVersion
        End Get

        Set(ByVal value As String)
            m_TemplateVersion = value
        End Set
    End Property

    Public Property FeedbackChoices() As String Implements mdlIQuiz.IMCQuiz.FeedbackChoices
        Get
            Return m_FeedbackChoices
        End Get

        Set(ByVal Value As String)
            m_FeedbackChoices = Value
        End Set
    End Property
    Public Property TimeAllowed() As String Implements mdlIQuiz.IMCQuiz.TimeAllowed
        Get
            Return m_TimeAllowed
        End Get

        Set(ByVal Value As String)
            m_TimeAllowed = Value
        End Set
    End Property

    Public Property Timeout() As Boolean Implements mdlIQuiz.IMCQuiz.Timeout
        Get
            Return m_Timeout
        End Get

        Set(ByVal Value As Boolean)
            m_Timeout = Value
        End Set
    End Property

    ''' <summary>
    ''' Fixed type tag "MCQMQuiz"; there is no setter.
    ''' </summary>
    Public ReadOnly Property Type() As String Implements mdlIQuiz.IMCQuiz.Type
        Get
            Return m_Type
        End Get
    End Property

    Public Property UserPassword() As String Implements mdlIQuiz.IMCQuiz.UserPassword
        Get
            Return m_UserPassword
        End Get

        Set(ByVal Value As String)
            m_UserPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Indexed straight into m_WrittenAnswer with no range check, so an index outside the array
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Property WrittenAnswer(ByVal QuestionIndex As Integer) As Boolean _
    Implements mdlIQuiz.IMCQuiz.WrittenAnswer
        Get
            Return m_WrittenAnswer(QuestionIndex)
        End Get
        Set(ByVal value As Boolean)
            m_WrittenAnswer(QuestionIndex) = value
        End Set
    End Property
    ''' <summary>
    ''' Same direct indexing into m_Critical, with no range check.
    ''' </summary>
    Property Critical(ByVal QuestionIndex As Integer) As Integer _
    Implements mdlIQuiz.IMCQuiz.Critical
        Get
            Return m_Critical(QuestionIndex)
        End Get
        Set(ByVal value As Integer)
            m_Critical(QuestionIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps the public m_QuizModifed field, so writes made here and writes made to the field
    ''' directly are the same state.
    ''' </summary>
    Public Property QuizModified() As Boolean               'Feb 21st 2007
        Get
            Return m_QuizModifed
        End Get
        Set(ByVal value As Boolean)


            m_QuizModifed = value
        End Set
    End Property

    ''' <summary>
    ''' Compacts one question's answers by dropping entries with empty text, then keeps the
    ''' correct-answer number within the new count. It returns False through the Bogus handler on
    ''' any runtime error.
    ''' </summary>
    Public Function RemoveOrphanAnswers(ByVal QuestionIndex As Integer) As Boolean
        On Error GoTo Bogus
        Dim i As Integer
        ' A slot that does not hold a structAnswer array makes the cast fail, and the handler
        ' returns False.
        Dim objArray1() As clsMCQuiz.structAnswer = CType(Me.m_Answers(QuestionIndex), clsMCQuiz.structAnswer())
        Dim objArray2(0) As clsMCQuiz.structAnswer
        'reset the answer array
        objArray2 = Nothing
        ' Example: answers "A", "", "C" become a two-element array holding "A" and "C", in their
        ' original order.
        For i = 0 To objArray1.Length - 1
            If objArray1(i).Answer <> "" Then
                ' The new array grows one slot at a time with ReDim Preserve, starting from
                ' Nothing.
                If IsNothing(objArray2) Then
                    ReDim objArray2(0)
                Else
                    ReDim Preserve objArray2(UBound(objArray2) + 1)
                End If
                ' Only the Answer text is carried into the new element; the other members of each
                ' new element keep their default values.
                objArray2(UBound(objArray2)).Answer = objArray1(i).Answer
            End If
        Next i
        ' When every answer is empty, objArray2 is still Nothing and the slot is set to Nothing.
        ' The UBound call below then fails, and the method returns False with the slot already
        ' emptied.
        Me.m_Answers(QuestionIndex) = objArray2
        objArray2 = Nothing
        objArray1 = Nothing
        'tidy up the correct answer (you never know!)
        Me.m_CorrectAnswer(QuestionIndex) = Me.m_CorrectAnswer(QuestionIndex)
        ' This caps the value at the new answer count, UBound + 1. With two answers left (UBound
        ' 1), a correct answer of 3 becomes 2; 2 passes the test but is set to 2 again; 1 stays 1.
        If m_CorrectAnswer(QuestionIndex) > UBound(m_Answers(QuestionIndex)) Then
            Me.m_CorrectAnswer(QuestionIndex) = (UBound(Me.m_Answers(QuestionIndex))) + 1
        End If
        Return True
Done:
        Exit Function
' On Error GoTo sends any runtime error in the method here, and the method returns False.
Bogus:
        Return False
        Resume Done
    End Function

    Public Sub New()
        ErrorObject.ErrorNumber = 0
        ErrorObject.Line = 0
        ErrorObject.Message = "NO_ERROR"
        ErrorObject.ModuleName = ""
    End Sub

    ''' <summary>
    ''' Returns the text GetResourceFile yields for "text1.txt"; the value passed in as text is
    ''' overwritten before it is returned.
    ''' </summary>
    Public Function GetInternal(ByVal text As String, ByVal quiz As String) As String
        text = GetResourceFile("text1.txt")
        Return text
    End Function

    ''' <summary>
    ''' Checks for a file by a case-insensitive name match: the argument is trimmed and lowercased,
    ''' while each file's name is only lowercased. For example, " Quiz.HTML " matches quiz.html.
    ''' </summary>
    Public Function CheckIfFileExists(ByVal FolderPath As String, ByVal FileName As String) As Boolean
        Dim objFile As Scripting.File
        Dim objFolder As Scripting.Folder    '03 April 2006
        Dim fs As New Scripting.FileSystemObject
        ' GetFolder raises an error when the folder does not exist, and nothing here catches it,
        ' so it reaches the caller.
        objFolder = fs.GetFolder(FolderPath)            '03 April 2006
        'Feb 21st 2007
        For Each objFile In objFolder.Files
            ' filenames in Windows are CASE INSENSITIVE!
            If LCase(objFile.Name) = Trim(LCase(FileName)) Then
                ' Exit For on the first match keeps True. An empty folder leaves the result at its
                ' default, False, and each non-matching file sets it back to False.
                CheckIfFileExists = True
                Exit For
            Else
                CheckIfFileExists = False
            End If

        Next
        fs = Nothing
    End Function

    ''' <summary>
    ''' True when an export failed because the destination may not be written: the lowercased
    ''' message names a denied permission, as "permissiondenied" or "permission denied".
    ''' </summary>
    Private Shared Function IsPermissionDenied(ByVal Failure As Exception) As Boolean
        Return InStr(LCase(Failure.Message), "permissiondenied") <> 0 Or InStr(LCase(Failure.Message), "permission denied") <> 0
    End Function

End Class
