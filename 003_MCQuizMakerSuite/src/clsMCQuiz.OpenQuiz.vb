' Loads a saved quiz into this object's fields, several shared globals and My.Settings, and
' returns whether the load got through. Open may first ask about unsaved changes, then picks a
' file: temp.MCQuiz in the user projects folder when RandomisationSuccess is False, otherwise
' whatever the open dialog returns. Names containing ".htm" are handed to OpenOldQuiz. Other files
' are parsed as XML: each quiz property is read on its own with a fallback value, and the
' per-question arrays are built from element lists under QuizElements, with answers read in two
' passes and the submit-results options normalised afterwards. The final steps run even when no
' file name was chosen; they derive option flags from FeedbackChoices, prepare the passwords and
' copy the background into the settings.
Imports System.IO
Imports MC_Quiz_Maker_Suite.mdlGlobals
Imports MC_Quiz_Maker_Suite.mdlIQuiz
Imports MC_Quiz_Maker_Suite.mdlFileAccess
Imports MC_Quiz_Maker_Suite.mdlLangInterface
Imports Microsoft.VisualBasic.Compatibility
Imports System.Xml
Imports Microsoft.Win32


Partial Public Class clsMCQuiz
    Implements IMCQuiz

#Region "File Operations"

    
#Region "Open Quiz File"
    ''' <summary>
    ''' Returns True only at the very end or in the .htm branch; every other early Exit Function
    ''' leaves the result at False. Callers therefore see False after a declined save prompt, a
    ''' cancelled dialog, an unreadable file, or a quiz with no questions or answers.
    ''' </summary>
    Function Open() As Boolean Implements IMCQuiz.Open

        ' ========================================================
        ' = Function from the Interface IMCQuiz.Open
        ' = Returns:
        ' =    True if the function was successful.
        ' ========================================================

        Dim XMLQuizNode As XmlNode, NodeCount As Integer = 0
        ' Counter drives the fill loops; TacOne holds InStr positions and string lengths while
        ' question and answer texts are split.
        Dim Counter As Integer, TacOne As Integer = 0, TacTwo As Integer = 0
        ' The FileSystemObject is only used to check that a question image exists under
        ' Resources\Images.
        Dim fso As New Scripting.FileSystemObject()

        ' Each element name read below is appended to one of these prefixes to form an absolute
        ' XPath, so a property must sit directly under /Quiz/QuizProperties and a question element
        ' directly under /Quiz/QuizElements.
        Dim QuizProperties As String = "/Quiz/QuizProperties/"
        Dim QuizElements As String = "/Quiz/QuizElements/"

        Dim MsgBoxVar As MsgBoxResult
        Dim MLangTextString As String

        ' The warning only appears for a modified quiz that has a real title; an untitled or
        ' empty-titled quiz is replaced without asking. The prompt text is looked up with
        ' InterfaceChange under the key SaveWarning.Text, while the box title is fixed.
        If m_QuizModifed = True And m_QuizTitle <> "Untitled" And m_QuizTitle <> "" Then
            MLangTextString = ""
            MLangTextString = InterfaceChange("SaveWarning.Text", MLangTextString)
            MsgBoxVar = MsgBox(MLangTextString, CType (MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), "Save")

            Select Case MsgBoxVar
                Case MsgBoxResult.Yes
                    ' Answering Yes stops here without opening anything, and Open returns False
                    ' because nothing set its result.
                    Exit Function
                ' No falls through and loads over the unsaved changes.
                Case MsgBoxResult.No

                ' Any other answer, such as closing the box, also cancels the open with False.
                Case Else
                    Open = False
                    Exit Function
            End Select
        End If

        ' The flag is set back to True first, so only this one call takes the temp-file route,
        ' loading temp.MCQuiz from the projects folder without showing the dialog.
        If RandomisationSuccess = False Then
            RandomisationSuccess = True

            Try
                m_Filename = UserProjectsFolder & "\temp.MCQuiz"
                QuizRestoreName = m_Filename
            Catch
                ' If building the temp path throws, the name falls back to Untitled.MCQuiz and
                ' Open ends with False without loading.
                m_Filename = "Untitled.MCQuiz"
                QuizRestoreName = m_Filename
                Exit Function
            End Try
            ' Jumps past the dialog to the loading code with the temp path already in m_Filename.
            GoTo skippy
        End If

        ' The dialog is given the quiz extension, the filters, the current file name and the
        ' projects folder; QuizRestoreName mirrors every value m_Filename takes in this section,
        ' fallbacks included.
        m_Filename = (OpenQuizCommonDialog(m_QuizFileExtension, m_QuizFileFilters, 1, m_Filename, UserProjectsFolder))
        QuizRestoreName = m_Filename

        ' The dialog reports a cancel with the literal string "Cancel"; the name is reset to
        ' Untitled.MCQuiz and Open returns False.
        If m_Filename = "Cancel" Then
            m_Filename = "Untitled.MCQuiz"
            QuizRestoreName = m_Filename
            Exit Function
        End If
skippy:
        ' An empty name skips all parsing, yet the code after this block still runs and Open
        ' returns True with the previous quiz data left in place.
        If m_Filename <> "" Then
            Dim xmlQuiz As XmlDocument, xmlElements As XmlNodeList, xmlElelement As XmlNode

            Try
                ' The quiz title setting comes from the file name, so "Quizzes\Maths.MCQuiz"
                ' stores "Maths"; a name that GetFileNameWithoutExtension rejects stores "Unknown"
                ' instead.
                My.Settings.QuizTitle = System.IO.Path.GetFileNameWithoutExtension(m_Filename)
            Catch
                My.Settings.QuizTitle = "Unknown"
            End Try
            My.Settings.Save()

            ' InStr matches ".htm" anywhere in the name, so ".html" files, and names merely
            ' containing that text, also take the older-format route.
            If InStr(m_Filename, ".htm") <> 0 Then
                OpenOldQuiz(m_Filename)

                ' A True Feedback flag after OpenOldQuiz is cleared and turned into a False
                ' result; otherwise Open reports True at once. Either way none of the later steps,
                ' such as the feedback flags or password setup, run for these files.
                If Feedback = True Then
                    Feedback = False
                    Open = False
                    Exit Function
                Else
                    Open = True
                    Exit Function
                End If

            End If

            ' All per-question arrays are cleared before parsing because each list below only
            ' restarts at index 0 when its array is Nothing; a leftover array from the previous
            ' quiz would be extended instead.
            m_Question = Nothing
            m_Answers = Nothing
            m_AnswerObj = Nothing
            m_CorrectAnswer = Nothing
            m_WrittenAnswer = Nothing
            m_Images = Nothing
            m_Hints = Nothing
            m_Critical = Nothing
            QuestionExplanation = Nothing
            AnsTips = Nothing
            MultiAnswers = Nothing

            ' Open the document.
            xmlQuiz = New XmlDocument
            ' With no resolver, Load doesn't fetch external DTDs or entities referenced by the
            ' file.
            xmlQuiz.XmlResolver = Nothing
            Try
                ' A missing, locked or malformed file shows the parser's message and returns
                ' False; the object's arrays stay cleared at that point.
                xmlQuiz.Load(m_Filename)
            Catch VBErr As Exception

                MsgBox("Error loading quiz file." & vbNewLine & vbNewLine & "Error message is: " & VBErr.Message)
                xmlQuiz = Nothing
                xmlElements = Nothing
                xmlElelement = Nothing
                Exit Function
            End Try

            ' Get Template XMLVersion
            Try
                ' Every property read follows this shape: SelectSingleNode returns Nothing for a
                ' missing element, reading InnerText then throws, and the Catch installs the
                ' default. An element whose text won't convert, as in the CType reads, lands in
                ' the same Catch.
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLTemplateVersion) ' get the node
                ' The console write only traces the value and changes no state.
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_TemplateVersion = XMLQuizNode.InnerText
            Catch
                ' The default of "1.0" matters later, because that version turns UnicodeEnabled
                ' on.
                m_TemplateVersion = "1.0"  ' error, so use default value
            End Try

            ' Get Feedback Choices
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLFeedbackChoices) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_FeedbackChoices = XMLQuizNode.InnerText
            Catch
                ' The fallback uses the four-part form that the flag table near the end of Open
                ' maps to every option off except QuizCloseButton.
                m_FeedbackChoices = "0.0.0.0"  ' error, so use default value
            End Try

            ' Get the administrator's password
            Try

                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLAdminpassword) ' get the node
                m_AdminPassword = XMLQuizNode.InnerText

                ' A stored admin password longer than 30 characters is treated like a missing one
                ' and replaced with the default.
                If Len(m_AdminPassword) > 30 Then
                    m_AdminPassword = "admin"
                End If

            Catch
                m_AdminPassword = "admin"  ' error, so use default value
            End Try

            ' Get Tries
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLAllowedTries) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                ' Text such as "3" converts to 3; text like "three" throws and the allowed tries
                ' drop to 0.
                m_AllowedTries = CType(XMLQuizNode.InnerText, Integer)

            Catch
                m_AllowedTries = 0  ' error, so use default value
            End Try

            ' Get the QuizBackgroundColor
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLBackgroundColour) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText) ' show the text
                m_BackgroundColour = XMLQuizNode.InnerText

                ' Double-quote characters are removed, so a colour written with surrounding quotes
                ' is stored without them before the hex check further down reads it.
                m_BackgroundColour = Replace(m_BackgroundColour, Chr(34), "")

            Catch
                m_BackgroundColour = "silver"  ' error, so use default value
            End Try

            ' Get BackgroundImage
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLBackgroundImage)
                Console.WriteLine(XMLQuizNode.InnerText)
                m_BackgroundImage = XMLQuizNode.InnerText

            Catch
                m_BackgroundImage = ""
            End Try

            ' The image name is kept only if the file sits directly in the projects folder or the
            ' name contains "bkground"; otherwise it is cleared, which later makes the background
            ' colour the active setting. An empty name from the Catch above stays empty.
            If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\" & m_BackgroundImage) Or (InStr(m_BackgroundImage, "bkground") <> 0) Then
                m_BackgroundImage = m_BackgroundImage
            Else
                m_BackgroundImage = ""
            End If

            Try
                ' Any error from transferring the resource file is ignored, so a failed transfer
                ' doesn't stop the load.
                TransferResourceFile(m_BackgroundImage)
            Catch

            End Try

            ' Get BrowserWindow
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLBrowserWindow)
                Console.WriteLine(XMLQuizNode.InnerText)
                m_BrowserWindow = CType(XMLQuizNode.InnerText, Integer)
            Catch
                m_BrowserWindow = BrowserWindowSize.Normal
            End Try
            ' The value read above is overwritten, so every loaded quiz ends with
            ' BrowserWindowSize.Normal.
            m_BrowserWindow = BrowserWindowSize.Normal

            ' Get QuizFeedback 
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLQuizFeedback)
                Console.WriteLine(XMLQuizNode.InnerText)
                m_QuizFeedback = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_QuizFeedback = True
            End Try

            ' Get ColourChangeOption node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLColourChangeOption) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_ColourChangeOption = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_ColourChangeOption = False  ' error, so use default value
            End Try

            ' Get FloatingMenu node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLFloatingMenu) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_FloatingMenu = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_FloatingMenu = False  ' error, so use default value
            End Try
            ' As with the browser window, the file's value is discarded and the floating menu is
            ' always off after a load.
            m_FloatingMenu = False

            ' Get Relocate node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLRelocate) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_Relocate = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_Relocate = False  ' error, so use default value
            End Try

            ' Get RelocateLocation node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLRelocateLocation) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_RelocateLocation = XMLQuizNode.InnerText
            Catch
                m_RelocateLocation = "about:blank"  ' error, so use default value
            End Try

            ' Get CGILocationAddress node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLCGILocationAddress) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_CGILocation = XMLQuizNode.InnerText
            Catch
                m_CGILocation = "http://www.myserver.com/cgi-bin/MyFormMail.pl"  ' error, so use default value
            End Try

            ' Get FontColor node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLFontColour) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_FontColour = XMLQuizNode.InnerText
            Catch
                m_FontColour = "Black"  ' error, so use default value
            End Try

            ' Get FontType node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLFontType) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_FontType = XMLQuizNode.InnerText
            Catch
                m_FontType = "Arial Unicode MS"  ' error, so use default value
            End Try

            ' Get FontSize node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLFontSize) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_FontSize = CType(XMLQuizNode.InnerText, Integer)
            Catch
                m_FontSize = 12  ' error, so use default value
            End Try

            ' Get FontStyle node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLFontStyle) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_FontStyle = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_FontStyle = False  ' error, so use default value
            End Try

            ' Get ImageAlignment node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLImageAlignment) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_ImageAlignment = CType(XMLQuizNode.InnerText, Integer)
            Catch
                m_ImageAlignment = 1  ' error, so use default value
            End Try

            ' Get ImageBorder node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLImageBorder) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_ImageBorder = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_ImageBorder = True  ' error, so use default value
            End Try

            ' Get QuizType node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLQuizType) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_QuizType = CType(XMLQuizNode.InnerText, Integer)
            Catch
                m_QuizType = 1  ' error, so use default value
            End Try

            ' Types 4 and 3 are folded into 1 and 2, so after a load m_QuizType is never 3 or 4; a
            ' file holding 4 loads as type 1.
            If m_QuizType = 4 Then m_QuizType = 1
            If m_QuizType = 3 Then m_QuizType = 2

            ' Get Encrypted node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLIsEncrypted) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_IsEncrypted = CType(XMLQuizNode.InnerText, Integer)
            Catch
                m_IsEncrypted = 0  ' error, so use default value
            End Try

            ' Get Language node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLLanguage) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_Language = XMLQuizNode.InnerText
            Catch
                m_Language = "GB"  ' error, so use default value
            End Try

            ' The language read from the file is replaced, so every loaded quiz reports GB.
            m_Language = "GB"

            ' Get PartialMatching node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLPartialMatching) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_PartialMatching = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_PartialMatching = False  ' error, so use default value
            End Try

            ' Get QuizTitle node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLQuizTitle) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_QuizTitle = XMLQuizNode.InnerText
            Catch
                m_QuizTitle = "Untitled"  ' error, so use default value
            End Try

            ' Get RestrictAccess node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLRestrictAccess)
                ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_RestrictAccess = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_RestrictAccess = False  ' error, so use default value
            End Try

            ' Get ShowCorrectAnswer node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLShowCorrectAnswer) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_ShowCorrectAnswer = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_ShowCorrectAnswer = True  ' error, so use default value
            End Try

            ' Get SoundOne node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLSoundOne) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_SoundOne = XMLQuizNode.InnerText
            Catch
                m_SoundOne = ""  ' error, so use default value
            End Try

            ' Get SoundTwo node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLSoundTwo) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_SoundTwo = XMLQuizNode.InnerText
            Catch
                m_SoundTwo = ""  ' error, so use default value
            End Try

            ' Get SubmitResults node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLSubmitResults) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_SubmitResults = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_SubmitResults = True  ' error, so use default value
            End Try

            ' Get SubmitResultsEMailAddress node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLSubmitResultsEMailAddress)
                ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_SubmitResultsEMailAddress = XMLQuizNode.InnerText
            Catch
                m_SubmitResultsEMailAddress = "myaddress@myserver.com"  ' error, so use default val
            End Try

            ' Get TimeAllowed node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLTimeAllowed) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_TimeAllowed = XMLQuizNode.InnerText

                ' Times are kept with three minute digits: a five-character "15:00" becomes
                ' "015:00", matching the "000:00" default. Other lengths are kept as stored.
                If Len(m_TimeAllowed) = 5 Then m_TimeAllowed = "0" & m_TimeAllowed

            Catch
                m_TimeAllowed = "000:00"  ' error, so use default value
            End Try

            ' Get Timeout node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLTimeout)
                ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_Timeout = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_Timeout = False  ' error, so use default value
            End Try

            ' Get UserPassword node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLUserPassword) ' get the node
                m_UserPassword = XMLQuizNode.InnerText

                ' A user password over 30 characters, or the literal "user", is cleared, so such
                ' quizzes load without a user password.
                If Len(m_UserPassword) > 30 Then
                    m_UserPassword = ""
                End If

                If m_UserPassword = "user" Then
                    m_UserPassword = ""
                End If

            Catch
                m_UserPassword = "" ' error, pwd
            End Try

            ' Get TacCGIMailer node
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLTacMailer) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_TacMailer = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_TacMailer = False  ' error, so use default value
            End Try
            ' The mailer flag is forced False regardless of the file.
            m_TacMailer = False


           
            ' Get Task Manager
            Try
                XMLQuizNode = xmlQuiz.SelectSingleNode(QuizProperties & m_XMLTaskManager) ' get the node
                Console.WriteLine(XMLQuizNode.InnerText)  ' show the text
                m_TaskManager = CType(XMLQuizNode.InnerText, Boolean)
            Catch
                m_TaskManager = False  ' error, so use default value
            End Try

            ' The task manager flag is likewise always False after a load.
            m_TaskManager = False

            ' Get Questions
            xmlElements = Nothing
            ' One node per question element is returned in document order; its text fills the same
            ' index in m_Question, MultiAnswers and QuestionExplanation.
            xmlElements = xmlQuiz.SelectNodes(QuizElements & m_XMLQuizElementQuestionElement)

            Try
                ' Get a list of elements.
                For Each xmlElelement In xmlElements
                    ' Question elements with no child node are skipped and take no index, so an
                    ' empty question in the file moves every later question down by one.
                    If (Not xmlElelement.FirstChild Is Nothing) Then


                        ' The arrays grow one slot per question: ReDim creates index 0 the first
                        ' time, and ReDim Preserve appends after that while keeping the earlier
                        ' entries.
                        If IsNothing(m_Question) Then
                            ReDim m_Question(0)
                        Else
                            ReDim Preserve m_Question(UBound(m_Question) + 1)
                        End If
                        If IsNothing(MultiAnswers) Then
                            ReDim MultiAnswers(0)
                        Else
                            ReDim Preserve MultiAnswers(UBound(m_Question) + 1)
                        End If

                        Console.WriteLine(xmlElelement.FirstChild.Value)
                        ' NodeCount ends equal to the number of questions read and later bounds
                        ' both answer passes and the hint and critical fills.
                        NodeCount = NodeCount + 1
                        m_Question(UBound(m_Question)) = xmlElelement.FirstChild.Value

                        If IsNothing(QuestionExplanation) Then
                            ReDim QuestionExplanation(0)
                        Else
                            ReDim Preserve QuestionExplanation(UBound(m_Question) + 1)
                        End If

                        MultiAnswers(UBound(m_Question)) = False

                        QuestionForFile = xmlElelement.FirstChild.Value

                        ' The question text may carry an explanation after a marker: "*x*" keeps
                        ' MultiAnswers False and "*y*" sets it True, with "*x*" searched first.
                        ' For "Q?*y*Why", TacOne is 3, the question becomes "Q?" and the
                        ' explanation "Why". Text with neither marker keeps the whole text and an
                        ' empty explanation.
                        TacOne = InStr(xmlElelement.FirstChild.Value, "*x*")

                        If TacOne <> 0 Then
                            MultiAnswers(UBound(m_Question)) = False
                        End If

                        If TacOne = 0 Then
                            TacOne = InStr(xmlElelement.FirstChild.Value, "*y*")
                            If TacOne <> 0 Then
                                MultiAnswers(UBound(m_Question)) = True
                            End If
                        End If

                        If TacOne <> 0 Then
                            QuestionForFile = Mid(xmlElelement.FirstChild.Value, 1, TacOne - 1)
                        End If

                        m_Question(UBound(m_Question)) = QuestionForFile

                        If TacOne <> 0 Then
                            QuestionExplanation(UBound(m_Question)) = Mid(xmlElelement.FirstChild.Value, TacOne + 3, Len(xmlElelement.FirstChild.Value))
                        Else
                            QuestionExplanation(UBound(m_Question)) = ""
                        End If
                    End If

                Next

            Catch
                MsgBox("Error opening the Quiz File")
                Open = False
                Exit Function
            End Try

            ' Get Hints
            If IsNothing(m_Question) = True Then
                MsgBox("Error opening the Quiz File")
                Return False
            End If

            xmlElements = Nothing
            Try
                ' Hints are matched to questions purely by order, the nth non-empty hint going
                ' with the nth question.
                xmlElements = xmlQuiz.SelectNodes(QuizElements & m_XMLQuizElementHintElement)

                ' Get a list of elements.
                For Each xmlElelement In xmlElements
                    If (Not xmlElelement.FirstChild Is Nothing) Then

                        If IsNothing(m_Hints) Then
                            ReDim m_Hints(0)
                        Else
                            ReDim Preserve m_Hints(UBound(m_Hints) + 1)
                        End If

                        Console.WriteLine(xmlElelement.FirstChild.Value)
                        m_Hints(UBound(m_Hints)) = xmlElelement.FirstChild.Value

                        ' A stored hint of "no" means no hint and is kept as an empty string.
                        If m_Hints(UBound(m_Hints)) = "no" Then m_Hints(UBound(m_Hints)) = ""
                    End If


                Next
            Catch

                ' If reading the hints throws, the whole array is replaced by one empty hint per
                ' question, dropping any hints already read.
                ReDim m_Hints(UBound(m_Question))
                For Counter = 0 To UBound(m_Question)
                    m_Hints(Counter) = ""
                Next
            End Try


            ' A file without hint elements gets one empty hint per question, so later code can
            ' index m_Hints by question.
            If IsNothing(m_Hints) Then
                ReDim m_Hints(UBound(m_Question))
                For Counter = 0 To UBound(m_Question)
                    m_Hints(Counter) = ""
                Next
            End If

            ' Get CorrectAnswer.
            xmlElements = Nothing
            Try
                ' Correct answers are stored as integers in element order; the second answer pass
                ' below may replace them when an answer ends in "+".
                xmlElements = xmlQuiz.SelectNodes(QuizElements & m_XMLQuizElementCorrectAnswerElement)

                ' Get a list of elements.
                For Each xmlElelement In xmlElements
                    If (Not xmlElelement.FirstChild Is Nothing) Then
                        Console.WriteLine(xmlElelement.FirstChild.Value)
                        If IsNothing(m_CorrectAnswer) = True Then
                            ReDim m_CorrectAnswer(0)
                        Else
                            ReDim Preserve m_CorrectAnswer(UBound(m_CorrectAnswer) + 1)
                        End If
                        ' Non-numeric text makes CType throw, and the Catch then resets every
                        ' entry, not only the bad one, to answer 1.
                        m_CorrectAnswer(UBound(m_CorrectAnswer)) = CType(xmlElelement.FirstChild.Value, Integer)
                    End If

                Next
            Catch

                ' The fallback marks answer 1 as correct for every question, one entry per
                ' question.
                ReDim m_CorrectAnswer(UBound(m_Question))

                For Counter = 0 To UBound(m_Question)
                    m_CorrectAnswer(Counter) = 1
                Next

            End Try

            If IsNothing(m_CorrectAnswer) Then
                ReDim m_CorrectAnswer(UBound(m_Question))
                For Counter = 0 To UBound(m_Question)
                    m_CorrectAnswer(Counter) = 1
                Next
            End If

            ' Get Critical 
            xmlElements = Nothing
            Try
                ' Critical values are read as integers in order; a conversion error or an absent
                ' list gives 0 for every question.
                xmlElements = xmlQuiz.SelectNodes(QuizElements & m_XMLQuizElementCriticalElement)

                ' Get a list of elements.
                For Each xmlElelement In xmlElements
                    If (Not xmlElelement.FirstChild Is Nothing) Then
                        Console.WriteLine(xmlElelement.FirstChild.Value)
                        If (IsNothing(m_Critical) = True) Then
                            ReDim m_Critical(0)
                        Else
                            ReDim Preserve m_Critical(UBound(m_Critical) + 1)
                        End If
                        m_Critical(UBound(m_Critical)) = CType(xmlElelement.FirstChild.Value, Integer)
                    End If

                Next
            Catch

                ReDim m_Critical(UBound(m_Question))

                For Counter = 0 To UBound(m_Question)
                    m_Critical(Counter) = 0
                Next

            End Try

            If IsNothing(m_Critical) = True Then
                ReDim m_Critical(UBound(m_Question))

                For Counter = 0 To UBound(m_Question)
                    m_Critical(Counter) = 0
                Next

            End If

            ' Get Answers
            Try

                ' AnsTips is sized 8 by (questions + 1): the first index is the answer's position
                ' within its question (0 to 7), the second the question index. A ninth answer
                ' carrying a tip would index past 7, throw, and end the load with the error box
                ' below.
                ReDim AnsTips(7, UBound(m_Question) + 1)
                ' Answers live in one element list per question, named by appending the question
                ' index, so question 0 reads the answer element name followed by 0.
                For Counter = 0 To NodeCount - 1

                    ' Get Answer.
                    xmlElements = Nothing
                    xmlElements = xmlQuiz.SelectNodes(QuizElements & m_XMLQuizElementAnswerElement & Counter)

                    ' m_Answers gets one slot per question whether or not that question has any
                    ' answers.
                    If IsNothing(m_Answers) Then
                        ReDim m_Answers(0)
                    Else
                        ReDim Preserve m_Answers(UBound(m_Answers) + 1)
                    End If

                    ' Get a list of elements.
                    For Each xmlElelement In xmlElements
                        If (Not xmlElelement.FirstChild Is Nothing) Then

                            ' m_AnswerObj collects the answers of the current question only, and
                            ' starts at index 0 for each question because it is cleared after each
                            ' one.
                            If IsNothing(m_AnswerObj) Then
                                ReDim m_AnswerObj(0)
                            Else
                                ReDim Preserve m_AnswerObj(UBound(m_AnswerObj) + 1)
                            End If
                            AnswerForFile = xmlElelement.FirstChild.Value
                            ' A trailing "+" marks the correct answer and is removed from the
                            ' text: "Paris+" has length 6, its sixth character is "+", and the
                            ' stored answer is "Paris".
                            TacOne = Len(AnswerForFile)

                            If Mid(AnswerForFile, TacOne, 1) = "+" Then
                                AnswerForFile = Mid(xmlElelement.FirstChild.Value, 1, TacOne - 1)
                            End If

                            ' Text after "*x*" is the answer's tip. For "Paris*x*Capital" TacOne
                            ' is 6, the answer becomes "Paris" and the tip "Capital", stored at
                            ' AnsTips(answer position, question). This split starts from the
                            ' original text, so it replaces the result of the "+" trim.
                            TacOne = InStr(xmlElelement.FirstChild.Value, "*x*")

                            If TacOne <> 0 Then
                                AnswerForFile = Mid(xmlElelement.FirstChild.Value, 1, TacOne - 1)
                                ' what follows "*x*" is the answer's tip
                                AnsTips(UBound(m_AnswerObj), Counter) = Mid(xmlElelement.FirstChild.Value, TacOne + 3)
                            End If

                            m_AnswerObj(UBound(m_AnswerObj)).Answer = AnswerForFile
                            AnswerForFile = "bong"
                        End If
                    Next

                    ' A question with no non-empty answers leaves its m_Answers slot as Nothing.
                    If IsNothing(m_AnswerObj) = False Then
                        m_Answers(UBound(m_Answers)) = m_AnswerObj
                    End If
                    ' Clearing m_AnswerObj makes the next question build a fresh array, so answer
                    ' positions restart at 0.
                    m_AnswerObj = Nothing
                Next

                ' Both branches resize with Preserve to the same shape, so the tips stored above
                ' are kept.
                If IsNothing(AnsTips) Then
                    ReDim Preserve AnsTips(7, UBound(m_Question) + 1)
                Else
                    ReDim Preserve AnsTips(7, UBound(m_Question) + 1)
                End If

                ' The second pass walks the same per-question lists only to find correct answers,
                ' overriding m_CorrectAnswer wherever a "+" appears.
                For Counter = 0 To NodeCount - 1

                    ' SearchForCorrect counts the non-empty answers seen so far, so the stored
                    ' value is 1-based: a "+" on the third answer sets that question's correct
                    ' answer to 3. With several "+" answers, the last one wins.
                    Dim SearchForCorrect As Integer = 0

                    ' Get Answer.
                    xmlElements = Nothing
                    xmlElements = xmlQuiz.SelectNodes(QuizElements & m_XMLQuizElementAnswerElement & Counter)


                    For Each xmlElelement In xmlElements
                        If (Not xmlElelement.FirstChild Is Nothing) Then

                            AnswerForFile = xmlElelement.FirstChild.Value
                            TacOne = Len(AnswerForFile)

                            If Mid(AnswerForFile, TacOne, 1) = "+" Then
                                ' m_CorrectAnswer must already reach index Counter; fewer
                                ' correct-answer elements than questions makes this index throw
                                ' and the load end in the Catch below.
                                m_CorrectAnswer(Counter) = SearchForCorrect + 1
                            End If

                            AnswerForFile = "bong"
                            SearchForCorrect = SearchForCorrect + 1
                        End If

                    Next

                Next

            Catch
                ' Any error in either pass, such as an index past the AnsTips bounds, shows a
                ' generic message and returns False.
                MsgBox("Error opening the Quiz File")
                Open = False
                Exit Function

            End Try


            ' Without any answer slot the load is refused with the same message.
            If IsNothing(m_Answers) = True Then
                MsgBox("Error opening the Quiz File")
                Return False
            End If


            ' Get WrittenAnswer.
            xmlElements = Nothing
            Try
                ' Written-answer flags are read as Booleans, but the list built here is replaced a
                ' few steps below.
                xmlElements = xmlQuiz.SelectNodes(QuizElements & m_XMLQuizElementWrittenAnswerElement)

                ' Get a list of elements.
                For Each xmlElelement In xmlElements
                    If (Not xmlElelement.FirstChild Is Nothing) Then
                        If IsNothing(m_WrittenAnswer) = True Then
                            ReDim m_WrittenAnswer(0)
                        Else
                            ReDim Preserve m_WrittenAnswer(UBound(m_WrittenAnswer) + 1)
                        End If
                        Console.WriteLine(xmlElelement.FirstChild.Value)
                        m_WrittenAnswer(UBound(m_WrittenAnswer)) = CType(xmlElelement.FirstChild.Value, Boolean)
                    End If

                Next
            Catch
                ReDim m_WrittenAnswer(UBound(m_Question))

                For Counter = 0 To UBound(m_Question)
                    m_WrittenAnswer(Counter) = False
                Next
            End Try

            If IsNothing(m_WrittenAnswer) = True Then
                ReDim m_WrittenAnswer(UBound(m_Question))

                For Counter = 0 To UBound(m_Question)
                    m_WrittenAnswer(Counter) = False
                Next
            End If

            ' Whatever was read, m_WrittenAnswer is rebuilt with one entry per question, every
            ' entry False.
            ReDim m_WrittenAnswer(UBound(m_Question))


            For Counter = 0 To UBound(m_Question)
                m_WrittenAnswer(Counter) = False
            Next


            ' Get Image.
            xmlElements = Nothing
            Try
                ' Image entries are matched to questions by order, like hints.
                xmlElements = xmlQuiz.SelectNodes(QuizElements & m_XMLQuizElementImageElement)

                ' Get a list of elements.
                For Each xmlElelement In xmlElements
                    If (Not xmlElelement.FirstChild Is Nothing) Then
                        If IsNothing(m_Images) Then
                            ReDim m_Images(0)
                        Else
                            ReDim Preserve m_Images(UBound(m_Images) + 1)
                        End If

                        Dim ImageNodes As XmlNodeList
                        ' The children are read by position: 0 is the file name, 1 the width, 2
                        ' the height, 3 the border and 4 the alignment.
                        ImageNodes = xmlElelement.ChildNodes


                        If (Not (ImageNodes Is Nothing)) Then

                            Console.WriteLine(ImageNodes.Count)
                            Console.WriteLine(ImageNodes.Item(0).InnerXml)
                            ' Path keeps an empty value or "none" in any case as written, becomes
                            ' "none" when the named file is missing under Resources\Images, and
                            ' otherwise becomes the full path in that folder; "cat.png" present
                            ' there becomes the projects folder followed by
                            ' \Resources\Images\cat.png.
                            If ImageNodes.Item(0).InnerXml = "" Then

                                m_Images(UBound(m_Images)).Path = ImageNodes.Item(0).InnerXml
                            ElseIf LCase(ImageNodes.Item(0).InnerXml) = "none" Then
                                m_Images(UBound(m_Images)).Path = ImageNodes.Item(0).InnerXml
                            ElseIf fso.FileExists(UserProjectsFolder & "\Resources\Images\" & ImageNodes.Item(0).InnerXml) = False Then
                                m_Images(UBound(m_Images)).Path = "none"
                            Else
                                m_Images(UBound(m_Images)).Path = UserProjectsFolder & "\Resources\Images\" & ImageNodes.Item(0).InnerXml
                            End If
                            ' Fewer than five children or non-numeric sizes throw, and the Catch
                            ' below then resets every image, not just this one.
                            m_Images(UBound(m_Images)).Width = CType(ImageNodes.Item(1).InnerXml, Integer)
                            m_Images(UBound(m_Images)).Height = CType(ImageNodes.Item(2).InnerXml, Integer)
                            m_Images(UBound(m_Images)).Border = CType(ImageNodes.Item(3).InnerXml, Integer)
                            m_Images(UBound(m_Images)).Alignment = CType(ImageNodes.Item(4).InnerXml, Integer)

                        Else

                            ' This branch gives a "-1" path with zero sizes when the element
                            ' reports no child list.
                            m_Images(UBound(m_Images)).Path = "-1"
                            m_Images(UBound(m_Images)).Width = 0
                            m_Images(UBound(m_Images)).Height = 0
                            m_Images(UBound(m_Images)).Border = 0
                            m_Images(UBound(m_Images)).Alignment = 0

                        End If


                    End If

                Next
            Catch
                ' The fallback gives every question a "none" image with zero width, height, border
                ' and alignment.
                ReDim m_Images(UBound(m_Question))

                For Counter = 0 To UBound(m_Question)
                    m_Images(Counter).Path = "none"
                    m_Images(Counter).Width = 0
                    m_Images(Counter).Height = 0
                    m_Images(Counter).Border = 0
                    m_Images(Counter).Alignment = 0
                Next

            End Try

            ' A file with no image elements gets the same "none" entry for every question.
            If IsNothing(m_Images) = True Then

                ReDim m_Images(UBound(m_Question))

                For Counter = 0 To UBound(m_Question)
                    m_Images(Counter).Path = "none"
                    m_Images(Counter).Width = 0
                    m_Images(Counter).Height = 0
                    m_Images(Counter).Border = 0
                    m_Images(Counter).Alignment = 0
                Next

            End If

           

            Try
                ' LocalHostSet is switched off when the submit address is longer than two
                ' characters, doesn't contain "/qrm" and results submission is on. These values
                ' are read through MCQuizObj rather than the fields just loaded.
                If Len(MCQuizObj.SubmitResultsEMailAddress) > 2 And InStr(LCase(MCQuizObj.SubmitResultsEMailAddress), "/qrm") = 0 And MCQuizObj.SubmitResults = True Then

                    My.Settings.LocalHostSet = False
                    My.Settings.Save()


                End If

                ' With submission off, CGIMailerSet and the stored SubmitResultsOptions are reset
                ' to their off values.
                If m_SubmitResults = False Then
                    CGIMailerSet = False

                    My.Settings.SubmitResultsOptions = 0
                    My.Settings.Save()

                End If

                ' With submission on, the address element acts as a code or a legacy address: "0",
                ' anything with "@", and "1" are replaced by the saved settings address, or a
                ' placeholder when that setting is empty. The checks run in order on the updated
                ' value, so a saved address can match a later check too.
                If m_SubmitResults = True And (m_SubmitResultsEMailAddress = "0" Or InStr(m_SubmitResultsEMailAddress, "@") <> 0) Then

                    If My.Settings.SubmitResultsEMailAddress = "" Then
                        m_SubmitResultsEMailAddress = "myaddress@myserver.com"
                    Else

                        m_SubmitResultsEMailAddress = My.Settings.SubmitResultsEMailAddress

                    End If
                End If


                If m_SubmitResults = True And m_SubmitResultsEMailAddress = "1" Then
                    If My.Settings.SubmitResultsEMailAddress = "" Then
                        m_SubmitResultsEMailAddress = "myaddress@myserver.com"
                    Else
                        m_SubmitResultsEMailAddress = My.Settings.SubmitResultsEMailAddress
                    End If
                End If


                ' Code "2" or an address containing "cgi-bin" ends as code "1" with CGIMailerSet
                ' turned off. Tracing "2": the "@" and "1" checks fail, this one matches, the
                ' address is set from settings and then overwritten with "1", and the "/qrm" check
                ' below no longer matches.
                If m_SubmitResults = True And (m_SubmitResultsEMailAddress = "2" Or InStr(LCase(m_SubmitResultsEMailAddress), "cgi-bin") <> 0) Then
                    If My.Settings.SubmitResultsEMailAddress = "" Then
                        m_SubmitResultsEMailAddress = "myaddress@myserver.com"
                    Else
                        m_SubmitResultsEMailAddress = My.Settings.SubmitResultsEMailAddress
                    End If
                    m_SubmitResultsEMailAddress = "1"
                    CGIMailerSet = False
                End If

                ' Code "3" or an address containing "/qrm" likewise ends as "1", here turning
                ' DataBaseSaveOption off.
                If m_SubmitResults = True And (m_SubmitResultsEMailAddress = "3" Or InStr(LCase(m_SubmitResultsEMailAddress), "/qrm") <> 0) Then
                    If My.Settings.SubmitResultsEMailAddress = "" Then
                        m_SubmitResultsEMailAddress = "myaddress@myserver.com"
                    Else
                        m_SubmitResultsEMailAddress = My.Settings.SubmitResultsEMailAddress
                    End If
                    m_SubmitResultsEMailAddress = "1"
                    DataBaseSaveOption = False
                End If

                ' When m_Hints is still Nothing, one empty hint per question is created, growing
                ' from index 0 to NodeCount - 1; any error here makes Open return False.
                If IsNothing(m_Hints) = True Then

                    For Counter = 0 To NodeCount - 1

                        If IsNothing(m_Hints) Then
                            ReDim m_Hints(0)
                            m_Hints(0) = ""
                        Else
                            ReDim Preserve m_Hints(Counter)
                            m_Hints(Counter) = ""
                        End If
                    Next
                End If

            Catch
                Open = False
                Exit Function
            End Try

            Try
                ' The same one-slot-per-question fill is applied to m_Critical, with 0 for each
                ' question.
                If IsNothing(m_Critical) = True Then

                    For Counter = 0 To NodeCount - 1

                        If IsNothing(m_Critical) Then
                            ReDim m_Critical(0)
                            m_Critical(0) = 0
                        Else
                            ReDim Preserve m_Critical(Counter)
                            m_Critical(Counter) = 0
                        End If
                    Next
                End If

            Catch
                Open = False
                Exit Function

            End Try
        End If

        Try
            ' Browser refresh and save-to-file choices come from the saved settings; if reading
            ' them fails, refresh is allowed and saving to a file is off.
            AllowBrowserRefresh = My.Settings.BrowserRefresh
            SaveToFileOption = My.Settings.SaveToFileOption
        Catch
            AllowBrowserRefresh = True
            SaveToFileOption = False
        End Try


        ' Only template version "1.0", which is also the default for a missing version element,
        ' turns Unicode on; any other version turns it off. The choice is stored in the settings
        ' as well as the global.
        If m_TemplateVersion = "1.0" Then
            UnicodeEnabled = True
            My.Settings.UnicodeEnabled = True
            My.Settings.Save()
        Else
            UnicodeEnabled = False
            My.Settings.UnicodeEnabled = False
            My.Settings.Save()
        End If

        If FeedbackChoices = "1.1.1" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = True : HideQuestionHints = True : QuizCloseButton = True
        End If
        If FeedbackChoices = "1.1.0" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = True : HideQuestionHints = False : QuizCloseButton = True
        End If
        If FeedbackChoices = "1.0.0" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = False : HideQuestionHints = False : QuizCloseButton = True
        End If
        If FeedbackChoices = "1.0.1" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = False : HideQuestionHints = True : QuizCloseButton = True
        End If

        If FeedbackChoices = "0.1.1" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = True : HideQuestionHints = True : QuizCloseButton = True
        End If
        If FeedbackChoices = "0.0.1" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = False : HideQuestionHints = True : QuizCloseButton = True
        End If
        If FeedbackChoices = "0.0.0" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = False : HideQuestionHints = False : QuizCloseButton = True
        End If
        If FeedbackChoices = "0.1.0" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = True : HideQuestionHints = False : QuizCloseButton = True
        End If

        ' The four-part table below covers all sixteen digit combinations, each written out as its
        ' own If.
        If FeedbackChoices = "1.1.1.1" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = True : HideQuestionHints = True : QuizCloseButton = False
        End If
        If FeedbackChoices = "1.1.1.0" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = True : HideQuestionHints = True : QuizCloseButton = True
        End If
        If FeedbackChoices = "1.1.0.1" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = True : HideQuestionHints = False : QuizCloseButton = False
        End If
        If FeedbackChoices = "1.1.0.0" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = True : HideQuestionHints = False : QuizCloseButton = True
        End If

        If FeedbackChoices = "1.0.0.1" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = False : HideQuestionHints = False : QuizCloseButton = False
        End If
        If FeedbackChoices = "1.0.0.0" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = False : HideQuestionHints = False : QuizCloseButton = True
        End If
        If FeedbackChoices = "1.0.1.1" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = False : HideQuestionHints = True : QuizCloseButton = False
        End If
        If FeedbackChoices = "1.0.1.0" Then
            MultipleAnswers = True : RemoveCalculateResultsButton = False : HideQuestionHints = True : QuizCloseButton = True
        End If

        If FeedbackChoices = "0.1.1.1" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = True : HideQuestionHints = True : QuizCloseButton = False
        End If
        If FeedbackChoices = "0.1.1.0" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = True : HideQuestionHints = True : QuizCloseButton = True
        End If
        If FeedbackChoices = "0.0.1.1" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = False : HideQuestionHints = True : QuizCloseButton = False
        End If
        If FeedbackChoices = "0.0.1.0" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = False : HideQuestionHints = True : QuizCloseButton = True
        End If
        If FeedbackChoices = "0.0.0.1" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = False : HideQuestionHints = False : QuizCloseButton = False
        End If
        If FeedbackChoices = "0.0.0.0" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = False : HideQuestionHints = False : QuizCloseButton = True
        End If
        If FeedbackChoices = "0.1.0.1" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = True : HideQuestionHints = False : QuizCloseButton = False
        End If
        If FeedbackChoices = "0.1.0.0" Then
            MultipleAnswers = False : RemoveCalculateResultsButton = True : HideQuestionHints = False : QuizCloseButton = True
        End If

        ' The backups keep the passwords as read from the file, before the Passp step below.
        UserPasswordBackup = m_UserPassword
        AdminPasswordBackup = m_AdminPassword

        PasswordAdmin = m_AdminPassword
        PasswordUser = m_UserPassword

        ' Only non-empty passwords are passed through Password.Passp; an empty one stays empty in
        ' PasswordAdmin or PasswordUser.
        If PasswordAdmin <> "" Then PasswordAdmin = Password.Passp(m_AdminPassword)
        If PasswordUser <> "" Then PasswordUser = Password.Passp(m_UserPassword)


        ' The same settings are read again, with the same fallbacks as before the feedback table.
        Try
            AllowBrowserRefresh = My.Settings.BrowserRefresh
            SaveToFileOption = My.Settings.SaveToFileOption
        Catch
            AllowBrowserRefresh = True
            SaveToFileOption = False
        End Try

        Try

            ' A kept background image wins: the settings store it with a silver colour and name.
            ' Without an image, the quiz colour is stored as both BackgroundColor and BackName and
            ' then checked for hex form.
            If m_BackgroundImage <> "" Then

                My.Settings.BackgroundImage = m_BackgroundImage
                My.Settings.BackgroundColor = "silver"
                My.Settings.BackName = "silver"
                My.Settings.Save()
            Else
                My.Settings.BackgroundImage = ""
                My.Settings.BackgroundColor = m_BackgroundColour

                My.Settings.BackName = m_BackgroundColour
                My.Settings.Save()

                ' A colour holding "#" or "ff" is read as hex. "FF" is put in front, the "#" is
                ' removed, and four two-character pairs are parsed into BackColor1..4. For example
                ' "#00ff80" becomes "FF00FF80", giving 255, 0, 255, 128. A name that only contains
                ' "ff", such as "coffee", fails to parse, and the empty Catch swallows the error
                ' before BackName is changed.
                If InStr(m_BackgroundColour, "#") <> 0 Or InStr(LCase(m_BackgroundColour), "ff") <> 0 Then

                    ' HEX STRING
                    Dim HexStr As Object = Replace("FF" & UCase(m_BackgroundColour), "#", "")
                    Dim R As Byte = Convert.ToByte(HexStr.Substring(0, 2), 16)
                    Dim G As Byte = Convert.ToByte(HexStr.Substring(2, 2), 16)
                    Dim B As Byte = Convert.ToByte(HexStr.Substring(4, 2), 16)
                    Dim A As Byte = Convert.ToByte(HexStr.Substring(6, 2), 16)
                    My.Settings.BackName = CStr(HexStr)
                    My.Settings.BackColor1 = R
                    My.Settings.BackColor2 = G
                    My.Settings.BackColor3 = B
                    My.Settings.BackColor4 = A
                    My.Settings.Save()

                End If
            End If

        Catch
        End Try

        ' EmailWarningHide is refreshed from the settings on every path that reaches the end,
        ' including an empty file name.
        EmailWarningHide = My.Settings.EmailWarningHide
        Open = True
    End Function
#End Region

#End Region

End Class
