' Saves the quiz and then exports it in the format that SaveOption selects. First it checks that
' referenced files are present. Some export options write straight away under the title in
' settings and stop there. The other options ask for a path, write the quiz as indented UTF-16 XML
' to temp.MCQuiz in the projects folder, copy that file under the chosen base name, and then run
' the matching HTML, MHT, PHP, e-book or full HTML build. Several variables serve more than one
' purpose along the way: m_Filename, pathandFileName, QuizRestoreName and the shared
' BackGroundWorkerSuccess flag, which each exporter step reads afterwards to decide whether the
' call failed.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Imports Rebex.Net
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Web
Imports System.Data
Imports System.Data.OleDb

Partial Public Class clsMCQuiz
    Implements mdlIQuiz.IMCQuiz

#Region "Methods"

    '**********************************************************************
    '*                                                                    *
    '*                              Methods                               *
    '*                                                                    *
    '**********************************************************************


    Public Function Save() As Boolean


        Dim Cnt As Integer
        Dim TempCnt As Integer
        Dim tempFilename As String
        ' The FileSystemObject is used for base names, file names, the existence test and the
        ' overwriting copies of the temp files.
        Dim fs As Scripting.FileSystemObject
        Dim TempAnswer() As structAnswer
        Dim sfd As New System.Windows.Forms.SaveFileDialog
        Dim XMLQuizFileName As String
        Dim pathandFileName As String
        Dim TotalFileIncludes As Integer
        Dim IPWebBase As String
        Dim xmlTXT As XmlTextWriter = Nothing

        tempFilename = m_QuizTitle
        fs = New Scripting.FileSystemObject

        ' The modified flag is cleared only when the save completes, just before Return True.


        Dim SchoolServADD As String = "0"
        'Check to see if all the necessary files are present or download may fail
        Dim MissingFile As String
        ' CheckFilesPresent returns "ok" or, judging by the message built below, the name of the
        ' first missing file. The save goes on by default and stops only if the user declines.
        MissingFile = CheckFilesPresent()
        Dim TempXMLQuizFileName As String
        If MissingFile <> "ok" Then
            Dim Result = MsgBox("The following file which is referenced in your quiz is missing!" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & MissingFile & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "This could cause a malfunction. It is strongly recommended that you either include the file or remove the reference to it in your quiz." & Chr(13) & Chr(10) & "Continue nevertheless?", MsgBoxStyle.YesNo, "MC Quiz Maker")       'Finally ask the user what to do
            ' 7 is the No result of a Yes/No message box. ReleaseMe is cleared and nothing is
            ' written.
            If Result = 7 Then
                ReleaseMe = False
                Return False
            End If
        End If

        ' This Try covers option dispatch, the file dialog and the XML write. Any exception closes
        ' the writer, is reported through CatchIt and returns False.
        Try
            ' PHP export (options 4 and 5, and 72 and 73 of the upload) is refused for program types
            ' 3 and 4. The user only sees the resource message, and nothing is written or uploaded.
            If SaveOption = 4 Or SaveOption = 5 Or SaveOption = 72 Or SaveOption = 73 Then
                ' The flag is set to False before either refusal message, so a caller that checks
                ' BackGroundWorkerSuccess sees this path as a failure as well as getting the False
                ' return value.
                If m_ProgramType = PROGRAM_TYPE.ProgramRevision Or m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then BackGroundWorkerSuccess = False
                If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
                    Dim msg As New MessageFormOK
                    Dim text As String
                    text = ResourcesManager.GetString("PHPMessage1.Text")
                    msg.Label1.Text = text
                    msg.ShowDialog()
                    Return False
                End If
                If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
                    Dim msg As New MessageFormOK
                    Dim text As String
                    text = ResourcesManager.GetString("PHPPlaytimeMessage.Text")
                    msg.Label1.Text = text
                    msg.ShowDialog()
                    Return False
                End If
            End If

            ' Options 7, 71, 70, 72, 73 and 74 export directly, using the title from settings (or
            ' m_QuizTitle when it reads "Unknown") with the format's extension. No dialog is shown
            ' and no .MCQuiz is written. Each one sets m_Filename to "Cancel" so the check that
            ' follows resets the name and leaves. Exit Function on a Boolean returns False.
            If SaveOption = 7 Then
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".mht"
                SaveAsMHT(m_Filename)
                m_Filename = "Cancel"
            End If

            ' This test also fires when m_Filename already held "Cancel" on entry, whatever
            ' SaveOption is. It ends the call with the name reset to "Untitled.MCQuiz".
            If m_Filename = "Cancel" Then
                m_Filename = "Untitled.MCQuiz"
                Exit Function
            End If

            If SaveOption = 71 Then
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".html"
                SaveAsHTML(m_Filename)
                m_Filename = "Cancel"
            End If

            If m_Filename = "Cancel" Then
                m_Filename = "Untitled.MCQuiz"
                Exit Function
            End If


            If SaveOption = 70 Then
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".html"
                SaveAsEncryptedHTML(m_Filename)
                m_Filename = "Cancel"
            End If

            If m_Filename = "Cancel" Then
                m_Filename = "Untitled.MCQuiz"
                Exit Function
            End If


            If SaveOption = 72 Then     'PHP Save option
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".php"
                SaveAsPHP(m_Filename)
                m_Filename = "Cancel"
            End If

            If m_Filename = "Cancel" Then
                m_Filename = "Untitled.MCQuiz"
                Exit Function
            End If

            If SaveOption = 73 Then     'PHP Save option
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".php"
                SaveAsPHP(m_Filename)
                m_Filename = "Cancel"
            End If

            If m_Filename = "Cancel" Then
                m_Filename = "Untitled.MCQuiz"
                Exit Function
            End If


            If SaveOption = 74 Then     'EBook Save option
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".exe"
                SaveAsEBook(m_Filename)
                m_Filename = "Cancel"
            End If

            If m_Filename = "Cancel" Then
                m_Filename = "Untitled.MCQuiz"
                Exit Function
            End If


            ' Option 12 skips the dialog, builds a .MCQuiz path in the projects folder straight
            ' from the title and turns into option 0. It therefore takes the option 0 export
            ' below. The jump still passes the invalid-character check, which falls back to the
            ' dialog if the title fails.
            If SaveOption = 12 Then
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                pathandFileName = UserProjectsFolder & "\" & m_Filename & ".MCQuiz"
                SaveOption = 0
                GoTo grabafileName
            End If


            ' The blocks from here through the SCORM test only choose the name that the dialog
            ' suggests, adding the extension of the target format. For example, option 3 with the
            ' title "Algebra" suggests "Algebra.mht".
            If SaveOption = 0 Then
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".MCQuiz"
            End If

            If SaveOption = 1 Or SaveOption = 71 Then
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".html"
            End If

            If SaveOption = 2 Or SaveOption = 70 Then
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".html"
            End If


            If SaveOption = 3 Or SaveOption = 7 Then
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".mht"
            End If

            If SaveOption = 4 Or SaveOption = 72 Then
                If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then m_ProgramType = PROGRAM_TYPE.ProgramQuiz
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".php"
            End If

            If SaveOption = 5 Or SaveOption = 73 Then
                If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then m_ProgramType = PROGRAM_TYPE.ProgramQuiz
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".php"
            End If

            If SaveOption = 8 Then
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".exe"
            End If


            If SaveOption = 71 Then  'PHP
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                pathandFileName = UserTempFolder & "\FTPUpload\" & m_Filename & ".html"
                GoTo grabafileName
            End If

            ' A SCORM save overrides any extension chosen above with .zip. StripHTML then removes
            ' markup from the suggested name before the dialog shows it.
            If SCORM = True Then
                m_Filename = My.Settings.QuizTitle
                If m_Filename = "Unknown" Then m_Filename = m_QuizTitle
                m_Filename = m_Filename & ".zip"
            End If

            m_Filename = StripHTML(m_Filename)

            'Save As... dialog box 
lookforafile:
            ' The dialog result is expected to be a full path, or an empty string or "Cancel" when
            ' nothing was chosen. The test further down relies on those two values.
            pathandFileName = SaveQuizCommonDialog(m_QuizFileExtension, m_QuizFileFilters, 1, m_Filename, UserProjectsFolder, True)


grabafileName:
            m_Filename = System.IO.Path.GetFileName(pathandFileName)

            ' Only the file-name part is tested. Any hit shows the message and reopens the dialog,
            ' so this repeats until the user picks a valid name or cancels.
            Dim found As Object = (m_Filename.IndexOfAny("\/:*?<>|".ToCharArray))
            If found > -1 Then
                MsgBox("Please avoid these characters '\ / : * ?  < > | &' in your file name", MsgBoxStyle.Information, "Multiple Choice Quiz Maker")
                GoTo lookforafile
            End If


            If pathandFileName <> "" And pathandFileName <> "Cancel" Then

                ' QuizRestoreName must point at a .MCQuiz project file. Each export extension is
                ' therefore replaced with .MCQuiz in the projects folder. For example,
                ' "C:\Out\Algebra.html" becomes "Algebra.MCQuiz" at the .html test, and the .htm
                ' test then finds nothing, so the name is not changed twice. The .exe test is
                ' case-sensitive; the others lowercase the name first.
                QuizRestoreName = pathandFileName 'This is used when restoring and saving after a preview
                'check that the right file type is displayed so that the quiz can be re-opened when restoring after a preview
                m_Filename = System.IO.Path.GetFileName(pathandFileName)
                If InStr(m_Filename, ".exe") Then
                    m_Filename = Replace(m_Filename, ".exe", ".MCQuiz")
                    QuizRestoreName = UserProjectsFolder & "\" & m_Filename
                End If
                If InStr(LCase(m_Filename), ".mht") Then
                    m_Filename = Replace(m_Filename, ".mht", ".MCQuiz")
                    QuizRestoreName = UserProjectsFolder & "\" & m_Filename
                End If

                If InStr(LCase(m_Filename), ".php") Then
                    m_Filename = Replace(m_Filename, ".php", ".MCQuiz")
                    QuizRestoreName = UserProjectsFolder & "\" & m_Filename
                End If

                If InStr(LCase(m_Filename), ".html") Then
                    m_Filename = Replace(m_Filename, ".html", ".MCQuiz")
                    QuizRestoreName = UserProjectsFolder & "\" & m_Filename
                End If

                If InStr(LCase(m_Filename), ".htm") Then
                    m_Filename = Replace(m_Filename, ".htm", ".MCQuiz")
                    QuizRestoreName = UserProjectsFolder & "\" & m_Filename

                End If

                If InStr(LCase(m_Filename), ".zip") Then
                    m_Filename = Replace(m_Filename, ".zip", ".MCQuiz")
                    QuizRestoreName = UserProjectsFolder & "\" & m_Filename

                End If

                ' MHTSavePath keeps the full chosen path, including its original extension.
                MHTSavePath = pathandFileName


Lookinintemp:
                ' The base name without its extension, such as "Algebra" for
                ' "C:\Out\Algebra.html", names the final .MCQuiz copy.
                XMLQuizFileName = fs.GetBaseName(pathandFileName)   'Error can occur here, if cancel is clicked
                ' The XML is always written to temp.MCQuiz first and copied only after the writer
                ' has closed. A failure part way through therefore leaves any existing project
                ' file untouched.
                TempXMLQuizFileName = UserProjectsFolder & "\temp.MCQuiz"
                ' m_Filename now reads "temp.MCQuiz", and that is the value stored in the Filename
                ' property element below.
                m_Filename = System.IO.Path.GetFileName(TempXMLQuizFileName)

                'Strip any leading _ from the question array
                TotalFileIncludes = UBound(m_Question)
                ' This removes trailing placeholder questions, not leading ones. Each pass looks
                ' only at the last question and shrinks every parallel array by one when it is
                ' empty or reads "question" in any case. For example, with bounds 0..4 and the
                ' last two blank, the bound goes 4, then 3, then 2, and stays at 2. At most UBound
                ' passes run, so index 0 always survives.
                For Cnt = 1 To TotalFileIncludes
                    If m_Question(UBound(m_Question)) = "" Or LCase(m_Question(UBound(m_Question))) = "question" Then

                        ReDim Preserve m_Question(UBound(m_Question) - 1)
                        ReDim Preserve m_WrittenAnswer(UBound(m_WrittenAnswer) - 1)
                        ReDim Preserve m_Answers(UBound(m_Answers) - 1)
                        ReDim Preserve m_CorrectAnswer(UBound(m_CorrectAnswer) - 1)
                        ReDim Preserve m_Images(UBound(m_Images) - 1) ' As structPicture
                        ReDim Preserve m_Hints(UBound(m_Hints) - 1)
                        ' These arrays are resized to the question array's new bound rather than
                        ' to their own bound minus one, which keeps them the same length as the
                        ' questions. For AnsTips, ReDim Preserve can change only the last
                        ' dimension, so the first stays 0..7.
                        ReDim Preserve m_Critical(UBound(m_Question))
                        ReDim Preserve AnsTips(7, UBound(m_Question))
                        ReDim Preserve QuestionExplanation(UBound(m_Question))
                        ReDim Preserve MultiAnswers(UBound(m_Question))

                    End If
                Next


                ' An empty user password is stored as "user".
                If UserPasswordBackup = "" Then
                    UserPasswordBackup = "user"
                End If

                ' A CGI mailer or a database save forces result submission on. The submission
                ' setting then selects what goes into the address element: option 4 the local host
                ' location, 3 the user-name setting, 2 the CGI address, 1 the e-mail address, and
                ' 0 a placeholder address. When submission stays off, "0" is kept.
                If CGIMailerSet = True Then m_SubmitResults = True
                If DataBaseSaveOption = True Then m_SubmitResults = True
                If m_SubmitResults Then
                    If My.Settings.SubmitResultsOptions = 4 Then SchoolServADD = My.Settings.LocalHostLocation
                    If My.Settings.SubmitResultsOptions = 3 Then     'School Server
                        SchoolServADD = My.Settings.SubmitResultsUserName
                    End If

                    If My.Settings.SubmitResultsOptions = 2 Then
                        SchoolServADD = My.Settings.CGILocationAddress
                    End If

                    If My.Settings.SubmitResultsOptions = 1 Then
                        SchoolServADD = My.Settings.SubmitResultsEMailAddress
                    End If
                    If My.Settings.SubmitResultsOptions = 0 Then SchoolServADD = "myaddress@myserver.com"
                End If

                ' The placeholder for option 0 is applied even when results are not submitted.
                If My.Settings.SubmitResultsOptions = 0 Then SchoolServADD = "myaddress@myserver.com"

                ' The template version is 1.2 without Unicode and 1.0 with it. It goes into both
                ' the leading comment and the properties.
                If UnicodeEnabled = False Then
                    m_TemplateVersion = "1.2"
                Else
                    m_TemplateVersion = "1.0"
                End If
                ' Encoding.Unicode writes UTF-16. Indented formatting puts each element on its own
                ' line.
                xmlTXT = New XmlTextWriter(TempXMLQuizFileName, Encoding.Unicode)
                xmlTXT.Formatting = Formatting.Indented
                'Write the root element
                xmlTXT.WriteStartDocument()
                xmlTXT.WriteComment(m_XMLQuizComment & m_TemplateVersion)

                xmlTXT.WriteStartElement(m_XMLQuizStartElement)
                ' With Option Strict Off, Now is converted implicitly to a string, so the
                ' attribute follows the current culture's date format.
                xmlTXT.WriteAttributeString(m_XMLQuizAttributeString, Now)

                'Write the Quiz properties elements


                xmlTXT.WriteStartElement(m_XMLQuizElementQuizProperties)
                xmlTXT.WriteElementString(m_XMLTemplateVersion, m_TemplateVersion)
                xmlTXT.WriteElementString(m_XMLFeedbackChoices, m_FeedbackChoices)
                xmlTXT.WriteElementString(m_XMLType, m_Type)
                xmlTXT.WriteElementString(m_XMLAdminpassword, AdminPasswordBackup)
                xmlTXT.WriteElementString(m_XMLAllowedTries, m_AllowedTries)
                xmlTXT.WriteElementString(m_XMLBackgroundColour, m_BackgroundColour)
                xmlTXT.WriteElementString(m_XMLBackgroundImage, m_BackgroundImage)
                xmlTXT.WriteElementString(m_XMLBrowserWindow, m_BrowserWindow)
                xmlTXT.WriteElementString(m_XMLQuizFeedback, m_QuizFeedback)
                xmlTXT.WriteElementString(m_XMLColourChangeOption, m_ColourChangeOption)
                xmlTXT.WriteElementString(m_XMLFilename, m_Filename)
                xmlTXT.WriteElementString(m_XMLFloatingMenu, m_FloatingMenu)
                xmlTXT.WriteElementString(m_XMLFontColour, m_FontColour)
                xmlTXT.WriteElementString(m_XMLFontType, m_FontType)
                xmlTXT.WriteElementString(m_XMLFontSize, m_FontSize)
                xmlTXT.WriteElementString(m_XMLFontStyle, m_FontStyle)
                xmlTXT.WriteElementString(m_XMLIsEncrypted, m_IsEncrypted)
                xmlTXT.WriteElementString(m_XMLImageAlignment, m_ImageAlignment)
                xmlTXT.WriteElementString(m_XMLImageBorder, m_ImageBorder)
                xmlTXT.WriteElementString(m_XMLLanguage, m_Language)
                xmlTXT.WriteElementString(m_XMLPartialMatching, m_PartialMatching)
                xmlTXT.WriteElementString(m_XMLQuizTitle, m_QuizTitle)
                xmlTXT.WriteElementString(m_XMLQuizType, m_QuizType)
                xmlTXT.WriteElementString(m_XMLRestrictAccess, m_RestrictAccess)
                xmlTXT.WriteElementString(m_XMLShowCorrectAnswer, m_ShowCorrectAnswer)
                xmlTXT.WriteElementString(m_XMLSoundOne, m_SoundOne)
                xmlTXT.WriteElementString(m_XMLSoundTwo, m_SoundTwo)
                xmlTXT.WriteElementString(m_XMLSubmitResults, m_SubmitResults)
                xmlTXT.WriteElementString(m_XMLSubmitResultsEMailAddress, SchoolServADD)    'This can also contain the database name
                xmlTXT.WriteElementString(m_XMLTimeAllowed, m_TimeAllowed)
                xmlTXT.WriteElementString(m_XMLTimeout, m_Timeout)
                xmlTXT.WriteElementString(m_XMLUserPassword, UserPasswordBackup)
                xmlTXT.WriteElementString(m_XMLTacMailer, m_TacMailer)
                xmlTXT.WriteElementString(m_XMLTaskManager, m_TaskManager)
                xmlTXT.WriteElementString(m_XMLRelocate, m_Relocate)
                xmlTXT.WriteElementString(m_XMLRelocateLocation, m_RelocateLocation)
                xmlTXT.WriteEndElement()


                'Write the Quiz Elements
                xmlTXT.WriteStartElement(m_XMLQuizElementQuizElemets)

                ' Question text carries two extra values inline. A multi-answer question gets
                ' "*y*" and the explanation appended, and any other question with an explanation
                ' gets "*x*" and the explanation. For example, "2+2?" with the explanation "Sum"
                ' and a single answer is stored as "2+2?*x*Sum". A question with neither is stored
                ' unchanged.
                For Cnt = 0 To UBound(m_Question)
                    If QuestionExplanation(Cnt) <> "" Or MultiAnswers(Cnt) = True Then
                        Try
                            If MultiAnswers(Cnt) = True Then QuestionForFile = m_Question(Cnt) & "*y*" & QuestionExplanation(Cnt)
                            If MultiAnswers(Cnt) = False Then QuestionForFile = m_Question(Cnt) & "*x*" & QuestionExplanation(Cnt)
                        Catch ex As Exception
                            ' If the multi-answer lookup fails inside the inner Try, the question
                            ' is stored as single-answer.
                            QuestionForFile = m_Question(Cnt) & "*x*" & QuestionExplanation(Cnt)
                        End Try

                    Else

                        QuestionForFile = m_Question(Cnt)

                    End If
                    xmlTXT.WriteElementString(m_XMLQuizElementQuestionElement, QuestionForFile)
                Next

                ' An empty hint is stored as "no", so every question has exactly one hint element.
                For Cnt = 0 To UBound(m_Question)
                    If m_Hints(Cnt) = "" Then

                        xmlTXT.WriteElementString(m_XMLQuizElementHintElement, "no")
                    Else
                        xmlTXT.WriteElementString(m_XMLQuizElementHintElement, m_Hints(Cnt))
                    End If
                Next

                ' The correct-answer, written-answer and critical sections each hold one element
                ' per question, in question order, so position pairs each element with its
                ' question.
                For Cnt = 0 To UBound(m_Question)

                    xmlTXT.WriteElementString(m_XMLQuizElementCorrectAnswerElement, m_CorrectAnswer(Cnt))

                Next

                Dim FileosAnswers As String


                ' Each answer element's name ends with its question index. For example, every
                ' answer of question 2 is written as an element named
                ' m_XMLQuizElementAnswerElement followed by "2", in answer order. A non-empty tip
                ' from AnsTips is appended after "*x*".
                For Cnt = 0 To UBound(m_Question)
                    TempAnswer = m_Answers(Cnt)

                    For TempCnt = 0 To UBound(TempAnswer)
                        If AnsTips(TempCnt, Cnt) <> "" Then
                            AnswerForFile = TempAnswer(TempCnt).Answer & "*x*" & AnsTips(TempCnt, Cnt)
                        Else

                            AnswerForFile = TempAnswer(TempCnt).Answer
                        End If

                        xmlTXT.WriteElementString(m_XMLQuizElementAnswerElement & Cnt, AnswerForFile)
                        ' The answer text is cleared after each write so no value carries over to
                        ' the next answer.
                        AnswerForFile = ""
                    Next


                Next


                For Cnt = 0 To UBound(m_Question)
                    xmlTXT.WriteElementString(m_XMLQuizElementWrittenAnswerElement, m_WrittenAnswer(Cnt))
                Next

                For Cnt = 0 To UBound(m_Question)
                    xmlTXT.WriteElementString(m_XMLQuizElementCriticalElement, m_Critical(Cnt))
                Next

                Dim FileBaseName As String = ""

                ' A real image path is reduced to its file name. An empty path or "none" is
                ' written as it stands.
                For Cnt = 0 To UBound(m_Question)
                    If m_Images(Cnt).Path <> Nothing And LCase(m_Images(Cnt).Path) <> "none" Then
                        FileBaseName = fs.GetFileName(m_Images(Cnt).Path)
                    Else
                        FileBaseName = m_Images(Cnt).Path
                    End If

                    ' The five property elements share one name, so their fixed order (file,
                    ' width, height, border, alignment) is the only thing that tells them apart.
                    xmlTXT.WriteStartElement(m_XMLQuizElementImageElement)
                    xmlTXT.WriteElementString(m_XMLQuizElementImagePropertyElement, FileBaseName)
                    xmlTXT.WriteElementString(m_XMLQuizElementImagePropertyElement, m_Images(Cnt).Width)
                    xmlTXT.WriteElementString(m_XMLQuizElementImagePropertyElement, m_Images(Cnt).Height)
                    xmlTXT.WriteElementString(m_XMLQuizElementImagePropertyElement, m_Images(Cnt).Border)
                    xmlTXT.WriteElementString(m_XMLQuizElementImagePropertyElement, m_Images(Cnt).Alignment)
                    xmlTXT.WriteEndElement()

                Next


                ' This closes the quiz-elements section. Close then flushes the writer and
                ' releases temp.MCQuiz so that it can be copied.
                xmlTXT.WriteEndElement()
                xmlTXT.Close()

                ' The copy overwrites any existing project with the same base name. It is always a
                ' .MCQuiz file in the projects folder, even when the chosen path was an export
                ' elsewhere.
                If fs.FileExists(UserProjectsFolder & "\temp.MCQuiz") Then fs.CopyFile(UserProjectsFolder & "\temp.MCQuiz", UserProjectsFolder & "\" & XMLQuizFileName & ".MCQuiz", True)

            End If

        Catch ex As Exception
            ' The writer is closed before the error is reported so that the temp file is not left
            ' open.
            If xmlTXT IsNot Nothing Then xmlTXT.Close()
            CatchIt(ex)
            Return False
        End Try


        'Check that the file name and  path are not blank which indicates that no exception is triggered but the save parameters passed to the save dialog are faulty(SAW-23) 
        If pathandFileName <> "" And pathandFileName <> "Cancel" Then

            ' From here the chosen path drives the format export, after the XML project already
            ' exists. Each branch treats a False BackGroundWorkerSuccess after its exporter as
            ' failure. It resets the flag to True so the next call starts clean, then returns
            ' False without clearing the modified flag.
            If SaveOption = 71 Then
                Try
                    SaveAsHTML(pathandFileName)
                    If BackGroundWorkerSuccess = False Then
                        BackGroundWorkerSuccess = True
                        Return False
                    End If
                Catch ex As Exception
                    CatchIt(ex)
                    Return False

                End Try

            End If
            If SaveOption = 1 Then
                Try
                    SaveAsHTML(pathandFileName)
                    If BackGroundWorkerSuccess = False Then
                        BackGroundWorkerSuccess = True
                        Return False
                    End If
                Catch ex As Exception
                    CatchIt(ex)
                    Return False


                End Try


            End If

            If SaveOption = 2 Then
                Try
                    SaveAsEncryptedHTML(pathandFileName)
                    If BackGroundWorkerSuccess = False Then
                        BackGroundWorkerSuccess = True
                        Return False
                    End If
                Catch ex As Exception
                    CatchIt(ex)
                    Return False


                End Try


            End If

            If SaveOption = 3 Then
                Try
                    SaveAsMHT(pathandFileName)
                    If BackGroundWorkerSuccess = False Then
                        BackGroundWorkerSuccess = True
                        Return False
                    End If
                Catch ex As Exception
                    CatchIt(ex)
                    Return False


                End Try


            End If

            If SaveOption = 4 Then  'PHP
                Try
                    ' DoEvents lets pending window messages run before the PHP export starts.
                    System.Windows.Forms.Application.DoEvents()
                    SaveAsPHP(pathandFileName)
                    If BackGroundWorkerSuccess = False Then
                        BackGroundWorkerSuccess = True
                        Return False
                    End If
                Catch ex As Exception
                    CatchIt(ex)
                    Return False

                End Try
            End If

            If SaveOption = 5 Then  'Custom skin PHP
                Try
                    System.Windows.Forms.Application.DoEvents()
                    SaveAsPHP(pathandFileName)
                    If BackGroundWorkerSuccess = False Then
                        BackGroundWorkerSuccess = True
                        Return False
                    End If
                Catch ex As Exception
                    CatchIt(ex)
                    Return False

                End Try
            End If

            If SaveOption = 8 Then
                Try
                    SaveAsEBook(pathandFileName)
                    If BackGroundWorkerSuccess = False Then
                        BackGroundWorkerSuccess = True
                        Return False
                    End If
                Catch ex As Exception
                    CatchIt(ex)
                    Return False
                End Try
            End If


            ' Option 12 was changed to 0 earlier, so both arrive here. The program type picks
            ' which MCQuizObj builder runs, and each is passed the fixed argument "hallo".
            If SaveOption = 0 Or SaveOption = 12 Then

                Try
                    TempXMLQuizFileName = pathandFileName
                    If m_ProgramType = PROGRAM_TYPE.ProgramQuiz Then
                        System.Windows.Forms.Application.DoEvents()
                        MCQuizObj.makeHTML("hallo")
                    End If
                    If m_ProgramType = PROGRAM_TYPE.ProgramSinglePage Then
                        System.Windows.Forms.Application.DoEvents()
                        MCQuizObj.makeSinglePageHTML("hallo")
                    End If
                    If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
                        System.Windows.Forms.Application.DoEvents()
                        MCQuizObj.makeRevisionHTML("hallo")
                    End If
                    If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
                        System.Windows.Forms.Application.DoEvents()
                        MCQuizObj.makePlaytimeHTML("hallo")
                    End If
                    If BackGroundWorkerSuccess = False Then
                        BackGroundWorkerSuccess = True
                        Return False
                    End If
                    'Now make a copy of the compiled temp.html file and rename it to the original file name
                    Dim TempHTMLFile As String = fs.GetBaseName(pathandFileName)
                    ' The builder's output is taken from temp.html in the projects folder and
                    ' copied, with overwrite, to the chosen base name plus .html. For example,
                    ' "Algebra.MCQuiz" gives "Algebra.html". Windows accepts the forward-slash
                    ' separators.
                    TempXMLQuizFileName = UserProjectsFolder & "/" & TempHTMLFile & ".html"
                    fs.CopyFile(UserProjectsFolder & "/temp.html", TempXMLQuizFileName, True)

                    If BackGroundWorkerSuccess = False Then
                        BackGroundWorkerSuccess = True
                        Return False
                    End If
                Catch ex As Exception

                    CatchIt(ex)
                    Return False
                End Try
            End If

        Else

            ' An empty or cancelled path returns False and leaves the modified flag set.
            Return False

        End If

        m_QuizModifed = False
        Return True

    End Function

#End Region


End Class
