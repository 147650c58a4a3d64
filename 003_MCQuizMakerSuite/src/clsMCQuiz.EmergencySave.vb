' Builds HTML for a question's explanation image or hover tooltip, and writes the quiz's in-memory
' state to an XML file. DealWithQuestionExplanation parses a string marked with "*P*", "*PE*" and
' "*PM*", adds the image name to PropertiesImages, picks a display size and returns an HTML
' fragment. EmergencySave first drops trailing blank questions from the per-question arrays. It
' then writes a properties element and a content element to temp.MCQuiz in UserProjectsFolder.
' Every per-question array is read at the same index i up to UBound(m_Question), so each must have
' at least that many entries.
Imports System.IO
Imports System.Xml

Partial Public Class clsMCQuiz

    Implements IMCQuiz

    ''' <summary>
    ''' Returns HTML for one question: type 1 gives a sized IMG tag after two line breaks, and type
    ''' 2 gives an info icon whose mouse-over shows a tooltip holding the explanation and/or image.
    ''' The optional text before "*P*" selects the size, and the text after "*PM*" is the
    ''' explanation. Each call that reaches the sizing step also appends one name to
    ''' PropertiesImages.
    ''' </summary>
    Function DealWithQuestionExplanation(ByVal answerpic As String, ByVal type As Integer, ByVal QuestNum As Integer, ByVal Template As Integer) As String

        Dim pos As Integer
        Dim pic As String = ""
        Dim pathpic As String = ""
        Dim poslast, postype As Integer
        Dim explain As String = ""
        ' Default size, kept when the prefix contains none of the digits 1 to 4.
        Dim w As Integer = 600
        Dim h As Integer = 400
        Dim typeimage As String
        pic = ""

        If type = 1 Then
            ' InStr is 1-based and returns 0 when the marker is absent, so 0 means "no image".
            pos = InStr(answerpic, "*P*")
            If pos = 0 Then
                pathpic = ""
            Else
                poslast = InStr(answerpic, "*PE*")
                ' Type 1 takes the path from just after "*P*", with its length counted from where
                ' the path starts up to "*PE*".
                pathpic = Mid(answerpic, pos + 3, poslast - pos - 3)
            End If

            If pathpic = "" Then
                GoTo hintonly
            End If
        End If

        If type = 2 Then

            pos = InStr(answerpic, "*P*")
            If pos = 0 Then
                pathpic = ""
            Else
                poslast = InStr(answerpic, "*PE*")
                ' Example: in "3*P*a.jpg*PE*", pos is 2 and "*PE*" is at 10, so the length is
                ' 10-2-3=5 and Mid returns "a.jpg" starting at 5.
                poslast = poslast - pos - 3
                pathpic = Mid(answerpic, pos + 3, poslast)
            End If

            If pathpic = "" Then
                ' With no image path, type 2 skips the file check, PropertiesImages and sizing,
                ' and can still build an explanation-only tooltip. Type 1 skips to the end and
                ' returns "".
                GoTo hintonly
            End If
        End If

        ' An image name that is not in Resources\Images is replaced by missing.gif. The "4" sizing
        ' branch below then opens missing.gif instead of the absent file.
        If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\" & pathpic) = False Then
            pathpic = "missing.gif"
        End If


        ' PropertiesImages grows by one slot per call, so the same image can be recorded more than
        ' once.
        If IsNothing(PropertiesImages) Then
            ReDim PropertiesImages(0)
        Else
            ReDim Preserve PropertiesImages(UBound(PropertiesImages) + 1)
        End If

        PropertiesImages(UBound(PropertiesImages)) = pathpic

        ' Takes the characters up to and including the first "*" of "*P*"; for "3*P*..." that is
        ' "3*".
        typeimage = Mid(answerpic, 1, pos)

        ' The digit checks run in the order 3, 2, 1, 4, so the last digit that matches wins. For
        ' example, a prefix containing both 3 and 1 gives 100x75.
        If InStr(typeimage, "3") Then
            w = 400
            h = 300
        End If

        If InStr(typeimage, "2") Then
            w = 200
            h = 150
        End If

        If InStr(typeimage, "1") Then
            w = 100
            h = 75
        End If

        If InStr(typeimage, "4") Then
            Dim mybitmap As Bitmap
            ' Reads the real pixel size from the file. Dispose releases the file handle before the
            ' limits below are applied.
            mybitmap = New Bitmap((UserProjectsFolder & "\Resources\Images\" & pathpic).Replace("\", "/"))
            w = mybitmap.Width
            h = mybitmap.Height
            mybitmap.Dispose()

            ' Example for an 800x500 image: first clamped to 600x400. Under Template 2 the width
            ' (over 500) becomes 400 and the height (over 300) becomes 300. A 450x200 image is
            ' left unchanged. Template 3 always ends at 200x150.
            If w > 600 Then
                w = 600
            End If
            If h > 400 Then
                h = 400
            End If

            If Not Template = 1 Then
                If w > 500 Then
                    w = 400
                End If
                If h > 300 Then
                    h = 300
                End If
            End If

            If Template = 3 Then
                w = 200
                h = 150
            End If
        End If

        If type = 1 Then
            ' Str puts a leading space before a positive number, and Trim removes it so the
            ' attribute reads HEIGHT=75.
            pathpic = "<br><br><IMG SRC='Resources/Images/" & pathpic & "' HEIGHT=" & Trim(Str(h)) & " WIDTH= " & Trim(Str(w)) & " BORDER=0 ALIGN=MIDDLE alt='' >"
        End If


' Reached by falling through, or by the GoTo when there is no image path.
hintonly:
        If type = 2 Then
            'have to get hint
            poslast = InStr(answerpic, "*PM*")
            ' explain is everything after "*PM*". Passing Len as the length just runs Mid to the
            ' end of the string.
            If poslast Then
                explain = Mid(answerpic, poslast + 4, Len(answerpic))
            End If
            Dim infoid As String
            ' Example: QuestNum 5 gives "id0x5". showWMTT and hideWMTT find the tooltip element by
            ' this id, so it must differ for each question on a page.
            infoid = "id0x" & Trim(Str(QuestNum))
            If Template = 1 Then
                ' The three pairs of blocks cover image plus explanation, image only, and
                ' explanation only. Each block overwrites pathpic with HTML, and only the explain
                ' test keeps the later blocks from firing again, so keep the conditions mutually
                ' exclusive when editing. Template 1 closes and reopens STRONG around the tooltip,
                ' Template 2 only closes it, and Template 3 uses a span and trailing non-breaking
                ' spaces. If both the path and the explanation are empty, "" is returned.
                If pathpic <> "" And explain <> "" Then
                    pathpic = "<a onMouseOver= ""showWMTT('" & infoid & "')"" onMouseOut= hideWMTT() > <IMG SRC= Resources/Images/info.gif alt=''>  </a></STRONG><div class= tooltip id= " & infoid & " >" & explain & " <br><br><CENTER><IMG SRC='Resources/Images/" & pathpic & "' HEIGHT=" & Trim(Str(h)) & " WIDTH= " & Trim(Str(w)) & " BORDER=0 ALIGN=MIDDLE alt='' ></CENTER> </div><STRONG>"
                End If
            End If

            If Template = 2 Then
                If pathpic <> "" And explain <> "" Then
                    pathpic = "<a onMouseOver= showWMTT('" & infoid & "') onMouseOut= hideWMTT() > <IMG SRC= Resources/Images/info.gif alt=''>  </a></STRONG><div class= tooltip id= " & infoid & " >" & explain & " <br><br><CENTER><IMG SRC='Resources/Images/" & pathpic & "' HEIGHT=" & Trim(Str(h)) & " WIDTH= " & Trim(Str(w)) & " BORDER=0 ALIGN=MIDDLE alt='' ></CENTER> </div>"
                End If
            End If


            If Template = 3 Then
                If pathpic <> "" And explain <> "" Then
                    pathpic = "<a onMouseOver= ""showWMTT('" & infoid & "')"" onMouseOut= hideWMTT() > <IMG SRC= Resources/Images/info.gif alt=''>  </a><span class= tooltip id= " & infoid & " >" & explain & " <br><br><CENTER><IMG SRC='Resources/Images/" & pathpic & "' HEIGHT=" & Trim(Str(h)) & " WIDTH= " & Trim(Str(w)) & " BORDER=0 ALIGN=Middle alt='' ></CENTER> </span>&nbsp;&nbsp;"
                End If
            End If

            If Template = 1 Then
                If pathpic <> "" And explain = "" Then
                    pathpic = "<a onMouseOver= ""showWMTT('" & infoid & "')"" onMouseOut= hideWMTT() > <IMG SRC= Resources/Images/info.gif alt=''>  </a></STRONG><div class= tooltip id= " & infoid & " >" & explain & " <br><br><CENTER><IMG SRC='Resources/Images/" & pathpic & "' HEIGHT=" & Trim(Str(h)) & " WIDTH= " & Trim(Str(w)) & " BORDER=0 ALIGN=MIDDLE alt='' ></CENTER> </div><STRONG>"
                End If
            End If

            If Template = 2 Then
                If pathpic <> "" And explain = "" Then
                    pathpic = "<a onMouseOver= showWMTT('" & infoid & "') onMouseOut= hideWMTT() > <IMG SRC= Resources/Images/info.gif alt=''>  </a></STRONG><div class= tooltip id= " & infoid & " >" & explain & " <br><br><CENTER><IMG SRC='Resources/Images/" & pathpic & "' HEIGHT=" & Trim(Str(h)) & " WIDTH= " & Trim(Str(w)) & " BORDER=0 ALIGN=MIDDLE alt='' ></CENTER> </div>"
                End If
            End If


            If Template = 3 Then
                If pathpic <> "" And explain = "" Then
                    pathpic = "<a onMouseOver= ""showWMTT('" & infoid & "')"" onMouseOut= hideWMTT() > <IMG SRC= Resources/Images/info.gif alt=''>  </a><span class= tooltip id= " & infoid & " >" & explain & " <br><br><CENTER><IMG SRC='Resources/Images/" & pathpic & "' HEIGHT=" & Trim(Str(h)) & " WIDTH= " & Trim(Str(w)) & " BORDER=0 ALIGN=Middle alt='' ></CENTER> </span>&nbsp;&nbsp;"
                End If
            End If

            If Template = 1 Then
                If pathpic = "" And explain <> "" Then
                    pathpic = "<a onMouseOver= ""showWMTT('" & infoid & "')"" onMouseOut= hideWMTT() > <IMG SRC= Resources/Images/info.gif alt=''>  </a></STRONG><div class= tooltip id= " & infoid & " >" & explain & "  </div><STRONG>"
                End If
            End If

            If Template = 2 Then
                If pathpic = "" And explain <> "" Then
                    pathpic = "<a onMouseOver= showWMTT('" & infoid & "') onMouseOut= hideWMTT() > <IMG SRC= Resources/Images/info.gif alt=''>  </a></STRONG><div class= tooltip id= " & infoid & " >" & explain & "  </div>"
                End If
            End If


            If Template = 3 Then
                If pathpic = "" And explain <> "" Then
                    pathpic = "<a onMouseOver= ""showWMTT('" & infoid & "')"" onMouseOut= hideWMTT() > <IMG SRC= Resources/Images/info.gif alt=''>  </a><span class= tooltip id= " & infoid & " >" & explain & "  </span>&nbsp;&nbsp;"
                End If
            End If

        End If
        Try
            ' Comparing a String to Nothing with = is also true for "", so this only turns a null
            ' into "".
            If pathpic = Nothing Then
                pathpic = ""
            End If

            If SaveOption = 8 Or SaveOption = 9 Then

                ' The fourth argument is the start position, so every occurrence is removed,
                ' including the info.gif source. The fragment then refers to files in the page's
                ' own folder when SaveOption is 8 or 9.
                pathpic = Replace(pathpic, "Resources/Images/", "", 1)
            End If

            ' Line feeds become <br> and carriage returns are dropped, so a CRLF yields a single
            ' <br>.
            pathpic = Replace(pathpic, vbLf, "<br>")
            pathpic = Replace(pathpic, vbCr, "")


            ' An encoded line feed in the explanation gets the same treatment as a raw one.
            pathpic = Replace(pathpic, "&#10;", "<br>")

        Catch
        End Try
        If pathpic = Nothing Then
            pathpic = ""
        End If

        Return pathpic

    End Function

    ''' <summary>
    ''' Writes the whole quiz to UserProjectsFolder\temp.MCQuiz. It returns True and clears
    ''' m_QuizModifed on success. On any exception it closes the writer, passes the exception to
    ''' CatchIt and returns False.
    ''' </summary>
    Public Function EmergencySave() As Boolean
        'version 9.0
        Dim sfd As New SaveFileDialog
        ' Used only to reduce each image path to its file name when the images are written.
        Dim oFSO As New Scripting.FileSystemObject()
        Dim i, j As Integer
        Dim thefile, picname As String
        Dim xmlsave As XmlTextWriter = Nothing
        Dim answers() As structAnswer
        'Update the properties - preserve the last loaded options if the 
        'modules aren't initialised
        Try
            ' SaveOption 12 is reset to 0 here, so later code sees 0.
            If SaveOption = 12 Then
                thefile = UserProjectsFolder & "\" & m_QuizTitle & ".MCQuiz"
                SaveOption = 0
            Else
                If SaveOption = 0 Then
                    m_Filename = m_QuizTitle & ".MCQuiz"
                End If
            End If
            ' Path.GetFileName gives "temp.MCQuiz", and that is the value the Filename property
            ' element records.
            Dim temp As String = UserProjectsFolder & "\temp" & ".MCQuiz"
            m_Filename = Path.GetFileName(temp)

            'ensure we have everything that comes through

            For i = 1 To UBound(m_Question)
                ' Each pass tests only the current last question, so the loop strips trailing
                ' questions that are empty or read "question" in any case. The upper bound is
                ' fixed when the loop starts, so at most UBound passes run and at least one entry
                ' always remains. Example: questions 0 to 3 with 2 and 3 blank leave 0 and 1.
                If m_Question(UBound(m_Question)) = "" Or LCase(m_Question(UBound(m_Question))) = "question" Then
                    ReDim Preserve m_Question(UBound(m_Question) - 1)
                    ReDim Preserve m_WrittenAnswer(UBound(m_WrittenAnswer) - 1)
                    ReDim Preserve m_Answers(UBound(m_Answers) - 1)
                    ReDim Preserve m_CorrectAnswer(UBound(m_CorrectAnswer) - 1)
                    ReDim Preserve m_Images(UBound(m_Images) - 1)
                    ReDim Preserve m_Hints(UBound(m_Hints) - 1)

                    ' These four arrays are resized to the new question count instead of being
                    ' shrunk by one. AnsTips keeps its first dimension of 0 to 7, since ReDim
                    ' Preserve may change only the last dimension.
                    ReDim Preserve m_Critical(UBound(m_Question))
                    ReDim Preserve AnsTips(7, UBound(m_Question))
                    ReDim Preserve QuestionExplanation(UBound(m_Question))
                    ReDim Preserve MultiAnswers(UBound(m_Question))
                End If

            Next
            ' An empty user password is saved as "user".
            If UserPasswordBackup = "" Then UserPasswordBackup = "user"
            ' When CGIMailerSet is on, results submission is saved as enabled whatever
            ' m_SubmitResults held.
            If CGIMailerSet Then
                m_SubmitResults = True
            End If

            ' The same version string goes into the header comment and the TemplateVersion
            ' element.
            If Not UnicodeEnabled Then
                m_TemplateVersion = "1.2"
            Else
                m_TemplateVersion = "1.0"
            End If
            'Create an xml file of the Quiz...
            xmlsave = New XmlTextWriter(temp, System.Text.Encoding.Unicode)
            'first lets set how we want the file to be formatted...
            xmlsave.Formatting = Formatting.Indented
            'Write the start of the document and nest the start elements.
            xmlsave.WriteStartDocument()

            xmlsave.WriteComment(m_XMLQuizComment & m_TemplateVersion)
            xmlsave.WriteStartElement(m_XMLQuizStartElement)
            ' Now is turned into text with the current culture's date format.
            xmlsave.WriteAttributeString(m_XMLQuizAttributeString, Now)
            'write the quiz properties to the xml file
            xmlsave.WriteStartElement(m_XMLQuizElementQuizProperties)
            xmlsave.WriteElementString(m_XMLTemplateVersion, m_TemplateVersion)
            xmlsave.WriteElementString(m_XMLFeedbackChoices, m_FeedbackChoices)
            xmlsave.WriteElementString(m_XMLType, m_Type)
            ' The password elements take their values from AdminPasswordBackup and
            ' UserPasswordBackup.
            xmlsave.WriteElementString(m_XMLAdminpassword, AdminPasswordBackup)
            xmlsave.WriteElementString(m_XMLAllowedTries, m_AllowedTries)

            xmlsave.WriteElementString(m_XMLBackgroundColour, m_BackgroundColour)
            xmlsave.WriteElementString(m_XMLBackgroundImage, m_BackgroundImage)
            xmlsave.WriteElementString(m_XMLBrowserWindow, m_BrowserWindow)
            xmlsave.WriteElementString(m_XMLQuizFeedback, m_QuizFeedback)
            xmlsave.WriteElementString(m_XMLColourChangeOption, m_ColourChangeOption)

            xmlsave.WriteElementString(m_XMLFilename, m_Filename)

            xmlsave.WriteElementString(m_XMLFloatingMenu, m_FloatingMenu)
            xmlsave.WriteElementString(m_XMLFontColour, m_FontColour)
            xmlsave.WriteElementString(m_XMLFontType, m_FontType)
            xmlsave.WriteElementString(m_XMLFontSize, m_FontSize)
            xmlsave.WriteElementString(m_XMLFontStyle, m_FontStyle)
            xmlsave.WriteElementString(m_XMLIsEncrypted, m_IsEncrypted)
            xmlsave.WriteElementString(m_XMLImageAlignment, m_ImageAlignment)
            xmlsave.WriteElementString(m_XMLImageBorder, m_ImageBorder)
            xmlsave.WriteElementString(m_XMLLanguage, m_Language)
            xmlsave.WriteElementString(m_XMLPartialMatching, m_PartialMatching)

            xmlsave.WriteElementString(m_XMLQuizTitle, m_QuizTitle)
            xmlsave.WriteElementString(m_XMLQuizType, m_QuizType)
            xmlsave.WriteElementString(m_XMLRestrictAccess, m_RestrictAccess)
            xmlsave.WriteElementString(m_XMLShowCorrectAnswer, m_ShowCorrectAnswer)
            xmlsave.WriteElementString(m_XMLSoundOne, m_SoundOne)
            xmlsave.WriteElementString(m_XMLSoundTwo, m_SoundTwo)
            xmlsave.WriteElementString(m_XMLSubmitResults, m_SubmitResults)
            xmlsave.WriteElementString(m_XMLSubmitResultsEMailAddress, m_SubmitResultsEMailAddress)
            xmlsave.WriteElementString(m_XMLTimeAllowed, m_TimeAllowed)
            xmlsave.WriteElementString(m_XMLTimeout, m_Timeout)
            xmlsave.WriteElementString(m_XMLUserPassword, UserPasswordBackup)
            xmlsave.WriteElementString(m_XMLTacMailer, m_TacMailer)
            xmlsave.WriteElementString(m_XMLTaskManager, m_TaskManager)

            xmlsave.WriteElementString(m_XMLRelocate, m_Relocate)
            xmlsave.WriteElementString(m_XMLRelocateLocation, m_RelocateLocation)

            xmlsave.WriteEndElement()

            'Write the quiz content:
            'each question, hint, correct answer, answers 1-7, tips 1-8 (including the answer 1 tip), images and written answer tick.
            xmlsave.WriteStartElement(m_XMLQuizElementQuizElemets)

            'write questions
            For i = 0 To UBound(m_Question)
                ' Example: MultiAnswers set gives "Q*y*Expl", or "Q*y*" with no explanation. An
                ' explanation alone gives "Q*x*Expl", and with neither the question is written
                ' unchanged.
                If Not QuestionExplanation(i) = "" Or MultiAnswers(i) = True Then
                    Try
                        If MultiAnswers(i) Then
                            QuestionForFile = m_Question(i) & "*y*" & QuestionExplanation(i)
                        End If
                        If Not MultiAnswers(i) Then
                            QuestionForFile = (m_Question(i) & "*x*" & QuestionExplanation(i))
                        End If
                    Catch
                        QuestionForFile = m_Question(i) & "*x*" & QuestionExplanation(i)
                    End Try

                Else
                    QuestionForFile = m_Question(i)
                End If
                xmlsave.WriteElementString(m_XMLQuizElementQuestionElement, QuestionForFile)
            Next

            'write hints
            For i = 0 To UBound(m_Question)

                ' An empty hint is stored as the literal "no".
                If m_Hints(i) = "" Then
                    xmlsave.WriteElementString(m_XMLQuizElementHintElement, "no")
                Else
                    xmlsave.WriteElementString(m_XMLQuizElementHintElement, m_Hints(i))
                End If
            Next

            'write correct answers
            For i = 0 To UBound(m_Question)
                xmlsave.WriteElementString(m_XMLQuizElementCorrectAnswerElement, m_CorrectAnswer(i))
            Next

            'write answers
            For i = 0 To UBound(m_Question)
                ' Each m_Answers entry holds an array of structAnswer. Since AnsTips has rows 0 to
                ' 7, a question may carry at most eight answers.
                answers = CType(m_Answers(i), clsMCQuiz.structAnswer())

                For j = 0 To UBound(answers)
                    If Not AnsTips(j, i) = "" Then
                        AnswerForFile = answers(j).Answer & "*x*" & AnsTips(j, i)
                    Else
                        AnswerForFile = answers(j).Answer
                    End If
                    ' The element name gets the question index appended, e.g. the base name plus
                    ' "2" for question 2, which groups the answers per question.
                    xmlsave.WriteElementString(m_XMLQuizElementAnswerElement & i, AnswerForFile)
                    AnswerForFile = ""
                Next

            Next

            'write written answers
            For i = 0 To UBound(m_Question)
                xmlsave.WriteElementString(m_XMLQuizElementWrittenAnswerElement, m_WrittenAnswer(i))
            Next

            'write Critical
            For i = 0 To UBound(m_Question)
                xmlsave.WriteElementString(m_XMLQuizElementCriticalElement, m_Critical(i))
            Next


            picname = ""

            'write images
            For i = 0 To UBound(m_Question)
                ' Only the file name of an image path is kept. An empty path or "none" is written
                ' as it stands.
                If Not m_Images(i).Path = Nothing And Not LCase(m_Images(i).Path) = "none" Then
                    picname = oFSO.GetFileName(m_Images(i).Path)
                Else
                    picname = m_Images(i).Path
                End If
                ' The five property elements share one name, so a reader must take them by
                ' position: name, width, height, border, alignment.
                xmlsave.WriteStartElement(m_XMLQuizElementImageElement)
                xmlsave.WriteElementString(m_XMLQuizElementImagePropertyElement, picname)
                xmlsave.WriteElementString(m_XMLQuizElementImagePropertyElement, m_Images(i).Width)
                xmlsave.WriteElementString(m_XMLQuizElementImagePropertyElement, m_Images(i).Height)
                xmlsave.WriteElementString(m_XMLQuizElementImagePropertyElement, m_Images(i).Border)
                xmlsave.WriteElementString(m_XMLQuizElementImagePropertyElement, m_Images(i).Alignment)
                xmlsave.WriteEndElement()

            Next


            xmlsave.WriteEndElement()


            'write end of document and close writer

            xmlsave.Close()

            EmergencySave = True
            ' The modified flag is cleared only after the writer has closed without error.
            m_QuizModifed = False
        Catch ex As Exception
            ' The writer is closed so the file is not left open. Errors from Close are ignored so
            ' that CatchIt and the False result still happen.
            If xmlsave IsNot Nothing Then
                Try
                    xmlsave.Close()
                Catch
                End Try
            End If
            CatchIt(ex)
            EmergencySave = False
        End Try
        'end version 9.0
    End Function

End Class
