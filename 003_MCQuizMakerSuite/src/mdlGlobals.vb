Imports System.IO

''' <summary>
''' The program-wide state that the main window, the quiz object, the dialogs and the output
''' generators share, their enumerations, and the small helpers they call unqualified.
''' </summary>
Public Module mdlGlobals

#Region "Enumerations"

    ''' <summary>Alignment of a question picture (structPicture.Alignment).</summary>
    Public Enum ImageAlign
        Left = 0
        Middle = 1
        Right = 2
    End Enum

    ''' <summary>How an opened quiz page was coded (clsMCQuiz.IsEncrypted; 0 is the default).</summary>
    Public Enum IsEncryption
        No = 0
        Yes = 1
        SimpleCoder = 2
    End Enum

    ''' <summary>The template chosen for the quiz (m_ProgramType, My.Settings.quizType).</summary>
    Public Enum PROGRAM_TYPE
        ProgramQuiz = 1
        ProgramSinglePage = 2
        ProgramRevision = 3
        ProgramPlaytime = 4
    End Enum

    ''' <summary>The template menu items: single page, one question a page, revision, playtime.</summary>
    Public Enum QuizMode
        SingleQuestionPage = 1
        OnePageOneQuestion = 2
        RevisionMode = 3
        PlaytimeQuestionPage = 4
    End Enum

    ''' <summary>The template as the export routines name it.</summary>
    Public Enum WizardType
        QuizNormal = 1
        QuizSinglePage = 2
        QuizRevision = 3
        QuizPlaytime = 4
    End Enum

    ''' <summary>
    ''' SaveOption values of the ebook collection. Save builds a page that sits in the collection
    ''' (SaveOption 9: the generators make an embedded page that goes back to the table of contents);
    ''' RunPreview is the temporary save made to preview a quiz (SaveOption 12, see SaveAsTemporaryHTML).
    ''' </summary>
    Public Enum RunOrSave
        Save = 9
        RunPreview = 12
    End Enum

    ''' <summary>SaveOption after a one-off export: back to the plain save.</summary>
    Public Enum SaveOptions
        OnceOnly = 0
    End Enum

    ''' <summary>The answer letters of old coded quiz pages; OpenOldQuiz adds one to get m_CorrectAnswer.</summary>
    Public Enum Answer
        a = 0
        b = 1
        c = 2
        d = 3
        e = 4
        f = 5
        g = 6
    End Enum

    ''' <summary>
    ''' EBookReturnValue after a failed ebook build: the worker maps TACEBook's EBookErrorCodes to
    ''' these numbers (clsMCQuiz.EBookWorker_DoWork), 14 being any other error.
    ''' </summary>
    Public Enum EBookCreatorResults
        DestinationPathDoesNotExist = 2
        EBookDllFilesNotFound = 3
        FileDoesNotExist = 4
        FilenameZeroLength = 5
        MissingArgument = 6
        NoError = 7
        PathDoesNotExist = 8
        ReadError = 9
        RenameFolderDoesNotExist = 10
        SourcePathDoesNotExist = 11
        UnknownError = 12
        WriteError = 13
    End Enum

#End Region

#Region "Folders, files and languages"
    Public UserProjectsFolder As String
    Public UserTempFolder As String
    Public CommonApplicationFolder As String
    Public LangChoiceInterface As String
    Public LangChoiceQuiz As String
    Public ResourcesManager As LanguageResources
    Public QResourcesManager As LanguageResources
    Public DefaultViewer As String
    Public MEDFileName As String
    Public QuizRestoreName As String
    Public FTPQuizFileName As String
    Public FTPQuizFilePath As String
    Public MHTSavePath As String
    Public SCORMPath As String
    Public TempHTMLFile As String
    Public xmlFileName As String
    Public xmlLanguage As String
#End Region

#Region "Quiz data shared with the forms"
    Public MCQuizObj As clsMCQuiz
    Public CurrentQuizObject As clsMCQuiz
    Public mymainform As Form
    ''' <summary>Answer tips, (answer 0-7, question).</summary>
    Public AnsTips(,) As String
    Public MultiAnswers() As Boolean
    Public ItemSelected() As Boolean
    Public QuestionExplanation() As String
    ''' <summary>Picture file names (in Resources\Images) the generated page uses beside the question pictures.</summary>
    Public PropertiesImages() As String
    Public PresQuestNumber As Integer
    Public SelectedQuestion As Integer
    Public NewQuizStart As Integer
    Public ImageMaxHeight As Integer
    Public ImageMaxWidth As Integer
    Public ActiveCont As String
    Public AnswerForFile As String
    Public QuestionForFile As String
    Public PassPercent As String
#End Region

#Region "Passwords and results"
    Public AdminPasswordBackup As String
    Public UserPasswordBackup As String
    Public PasswordAdmin As String
    Public PasswordUser As String
    Public DataBaseUserName As String
    Public LocalHostLocation As String
    Public LocalHostUserName As String
#End Region

#Region "State of the program"
    Public m_ProgramType As Integer
    Public SaveOption As Integer
    Public EBookReturnValue As Integer
    Public WhichBackgroundWorker As Integer
    Public DpiSetting As Single
    Public AllowBrowserRefresh As Boolean
    Public BackGroundWorkerSuccess As Boolean
    Public HideQuestionHints As Boolean
    Public MultipleAnswers As Boolean
    Public RandomisationSuccess As Boolean = True
    Public ReleaseMe As Boolean
    Public RemoveCalculateResultsButton As Boolean
    Public SaveToFileOption As Boolean
    Public ShowEBook As Boolean
    Public UnicodeEnabled As Boolean
    Public CGIMailerSet As Boolean
    Public DataBaseSaveOption As Boolean
    Public EmailWarningHide As Boolean
    Public FeedBack As Boolean
    Public MyBrowserIE As Boolean
    Public SCORM As Boolean
    Public RegisteredUser As Boolean
    Public ViewerSelected As Boolean
    Public HTABlocker As Boolean
    Public QuizCloseButton As Boolean
    Public SubmitQuizResults As Boolean
    Public SubmitQuizResultsCGI As Boolean
    Public DatasavingErrors As Boolean
    Public MediaViewerChoice As Boolean
    Public MEDIncluded As Boolean
    Public MHTViewOnline As Boolean
    Public PHPFtpUpload As Boolean
    Public SaveBeforeImport As Boolean
    Public ShowAutoUpdateReminder As Boolean
    Public UseOldFTP As Boolean
#End Region

    Private ReadOnly m_Random As New Random

#Region "Helpers"

    ''' <summary>The language code of the quiz program (My.Settings.LangChoice).</summary>
    Public Function GetLangChoice() As String
        Return LanguageCode(My.Settings.LangChoice)
    End Function

    ''' <summary>The language code of the menus and dialogs ("en", "de", ...).</summary>
    Public Function GetLangChoiceInterface() As String
        Return LanguageCode(My.Settings.LangChoiceInterface)
    End Function

    ''' <summary>The language code of the quiz pages the program writes.</summary>
    Public Function GetLangChoiceQuiz() As String
        Return LanguageCode(My.Settings.LangChoiceQuiz)
    End Function

    ''' <summary>A stored language code; an empty one (a setting never written) is the default, English.</summary>
    Private Function LanguageCode(ByVal Code As String) As String
        If Code Is Nothing OrElse Code.Trim() = "" Then Return "en"
        Return Code.Trim()
    End Function

    ''' <summary>A random whole number from Low to High, both included.</summary>
    Public Function GetRandomNumber2(ByVal Low As Integer, ByVal High As Integer) As Integer
        Return m_Random.Next(Low, High + 1)
    End Function

    ''' <summary>
    ''' The page of the quiz written last: the file the save reported through SavedFileToLocation,
    ''' else TempHTMLFile, else (when that file is not there) temp.html in the projects folder.
    ''' </summary>
    Public Function LastSavedPage() As String
        Dim page As String = ""
        If CurrentQuizObject IsNot Nothing Then page = CurrentQuizObject.SavedFileToLocation
        If page = "" Then page = TempHTMLFile
        If page = "" OrElse Not File.Exists(page) Then page = UserProjectsFolder & "\temp.html"
        Return page
    End Function

    ''' <summary>
    ''' Opens a page in DefaultViewer when one is set, otherwise in the program the system opens
    ''' .html files with. Returns the process started (Nothing when the system handed the page to a
    ''' running one).
    ''' </summary>
    Public Function ShowPage(ByVal page As String) As Process
        page = page.Replace("\"c, Path.DirectorySeparatorChar)
        If DefaultViewer <> "" Then Return Process.Start(DefaultViewer, """" & page & """")
        Return Process.Start(page)
    End Function

    ''' <summary>Shows the page of the quiz just saved (LastSavedPage) through ShowPage.</summary>
    Public Sub GetMeAfterSave()
        Dim page As String = LastSavedPage()
        If Not File.Exists(page) Then Exit Sub
        Try
            ShowPage(page)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "MC Quiz Maker")
        End Try
    End Sub

    ''' <summary>
    ''' The HTML an answer's tip record (AnsTips) adds to the answer on the quiz page, in the manner of
    ''' clsMCQuiz.DealWithQuestionExplanation. The record holds "size*P*picture*PE*" (a picture shown with
    ''' the answer), "size*TP*picture*TPE*" and "*TM*text*TME*" (a tip shown over an info icon); the size
    ''' digit is 3 (400x300), 2 (200x150), 1 (100x75) or 4 (the picture's own size, at most 600x400).
    ''' Type 1 gives the answer picture, placed after the answer; type 2 the tip, placed before it.
    ''' Template 2 is the single-page layout (a div tooltip), 3 the revision layout (a span tooltip).
    ''' Each picture used is added to PropertiesImages so that the exports copy it. Returns "" when the
    ''' record has nothing of the type asked for.
    ''' </summary>
    Public Function AnswerGetPicture(ByVal answerpic As String, ByVal type As Integer, ByVal QuestNum As Integer, ByVal AnswerNum As Integer, ByVal Template As Integer) As String

        If answerpic = "" Then Return ""

        If type = 1 Then
            Dim pic As String = TipPart(answerpic, "*P*", "*PE*")
            If pic = "" Then Return ""
            Return "<br>" & TipImage(answerpic, "*P*", pic, Template) & "<br>"
        End If

        Dim tipText As String = TipPart(answerpic, "*TM*", "*TME*")
        Dim tipPic As String = TipPart(answerpic, "*TP*", "*TPE*")
        If tipText = "" And tipPic = "" Then Return ""

        Dim content As String = tipText
        If tipPic <> "" Then content = content & " <br><br><CENTER>" & TipImage(answerpic, "*TP*", tipPic, Template) & "</CENTER>"

        Dim infoid As String = "id" & Trim(Str(AnswerNum + 1)) & "x" & Trim(Str(QuestNum))
        ' The single-page layout writes the answer into a double-quoted script string (its double quotes
        ' become apostrophes), so there the handler goes unquoted, as DealWithQuestionExplanation does.
        Dim handler As String = If(Template = 3, """showWMTT('" & infoid & "')""", "showWMTT('" & infoid & "')")
        Dim icon As String = "<a onMouseOver= " & handler & " onMouseOut= hideWMTT() > <IMG SRC= Resources/Images/info.gif alt=''>  </a>"
        If Template = 3 Then
            Return icon & "<span class= tooltip id= " & infoid & " >" & content & " </span>&nbsp;&nbsp;"
        End If
        Return icon & "<div class= tooltip id= " & infoid & " >" & content & " </div>"

    End Function

    ''' <summary>The text between the first StartMarker and the EndMarker after it; "" if either is missing.</summary>
    Private Function TipPart(ByVal record As String, ByVal StartMarker As String, ByVal EndMarker As String) As String
        Dim pos As Integer = InStr(record, StartMarker)
        If pos = 0 Then Return ""
        Dim posEnd As Integer = InStr(pos + Len(StartMarker), record, EndMarker)
        If posEnd = 0 Then Return ""
        Return Mid(record, pos + Len(StartMarker), posEnd - pos - Len(StartMarker))
    End Function

    ''' <summary>The IMG tag of a tip picture, sized by the digit in front of Marker, and notes the picture for the exports.</summary>
    Private Function TipImage(ByVal record As String, ByVal Marker As String, ByVal pic As String, ByVal Template As Integer) As String
        Dim w As Integer = 600
        Dim h As Integer = 400
        Dim pos As Integer = InStr(record, Marker)
        Dim sizeCode As String = If(pos > 1, Mid(record, pos - 1, 1), "")

        If Not File.Exists(ImagePath(pic)) Then pic = "missing.gif"

        If IsNothing(PropertiesImages) Then
            ReDim PropertiesImages(0)
        Else
            ReDim Preserve PropertiesImages(UBound(PropertiesImages) + 1)
        End If
        PropertiesImages(UBound(PropertiesImages)) = pic

        Select Case sizeCode
            Case "3" : w = 400 : h = 300
            Case "2" : w = 200 : h = 150
            Case "1" : w = 100 : h = 75
            Case Else
                Try
                    Using bmp As New Bitmap(ImagePath(pic))
                        w = Math.Min(bmp.Width, 600)
                        h = Math.Min(bmp.Height, 400)
                    End Using
                Catch ex As Exception
                    ' A picture that cannot be read keeps the largest size.
                End Try
                If Template = 3 Then w = Math.Min(w, 200) : h = Math.Min(h, 150)
        End Select

        Return "<IMG SRC='Resources/Images/" & pic & "' HEIGHT=" & Trim(Str(h)) & " WIDTH= " & Trim(Str(w)) & " BORDER=0 ALIGN=MIDDLE alt='' >"
    End Function

    ''' <summary>
    ''' Lets the user pick a picture file, copies it into the projects folder's Resources\Images
    ''' under its lower-case name (the name the property dialogs store) and returns that name, or ""
    ''' when nothing was picked.
    ''' </summary>
    Public Function CopyImageToProject(ByVal Owner As IWin32Window) As String
        Dim ImageFolder As String = Path.Combine(UserProjectsFolder.Replace("\"c, Path.DirectorySeparatorChar), "Resources", "Images")
        Directory.CreateDirectory(ImageFolder)
        Dim Dlg As New OpenFileDialog
        Dlg.Filter = "Image Files(*.gif;*.jpg;*.jpeg;*.png;*.bmp)|*.gif;*.jpg;*.jpeg;*.png;*.bmp|All files(*.*)|*.*"
        Dlg.InitialDirectory = ImageFolder
        If Dlg.ShowDialog(Owner) <> DialogResult.OK Then Return ""
        Dim ImageName As String = LCase(Path.GetFileName(Dlg.FileName))
        Dim Target As String = Path.Combine(ImageFolder, ImageName)
        If Path.GetFullPath(Dlg.FileName) <> Path.GetFullPath(Target) Then
            My.Computer.FileSystem.CopyFile(Dlg.FileName, Target, True)
        End If
        Return ImageName
    End Function

    ''' <summary>The full path of a picture in the projects folder's Resources\Images.</summary>
    Private Function ImagePath(ByVal pic As String) As String
        Dim p As String = UserProjectsFolder & "\Resources\Images\" & pic
        If Path.DirectorySeparatorChar = "/"c Then p = p.Replace("\"c, "/"c)
        Return p
    End Function

#End Region

End Module
