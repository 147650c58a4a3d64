Option Strict Off
Option Explicit On

Imports MC_Quiz_Maker_Suite.Unicode
Imports MC_Quiz_Maker_Suite.mdlGlobals
Partial Public Class clsMCQuiz
    Implements mdlIQuiz.IMCQuiz

    Public m_Answers As Object()

    Public Function TimeOuter(ByRef text As String) As String

        Dim maxlength, fieldstart As Integer
        Dim starter As String = ""
        fieldstart = 0
        Dim NewText As String = ""
        Dim NewHeader As String = ""
        Dim UniBuild As String = ""
        Dim instlen As Integer = 0

        UniBuild = ""

        If m_ProgramType <> PROGRAM_TYPE.ProgramRevision Then

            If Timeout Then
                ' Labels for the time display are taken from the resources
                Dim ToTaken As String = ""
                Dim ToGiven As String = ""
                ToTaken = QResourcesManager.GetString("TimeOutAllowed.Text") ' Allowed time>
                ToGiven = QResourcesManager.GetString("TimeOutRemaining.Text") ' Time Remaining>
                NewHeader = "<FORM name=""timex"" action='...'><table SUMMARY='' border=""3""  width=""15%"" bgcolor=""#FFFF80"" align=""right""><tr align=""center""><td>" & ToTaken & "<br><input type=""text"" name=""given"" size=""7"" readonly value='01:00'></td></tr><tr align=""center""><td colspan=""2"">" & ToGiven & "<br><input type=""text"" name=""taken"" size=""7""></td></tr></table></FORM><BR><BR><BR>"
                maxlength = Len(text)
                fieldstart = InStr(text, "<!--*TIMIN-->")
                If fieldstart <> 0 Then
                    starter = Mid(text, 1, fieldstart - 1)
                    NewText = Mid(text, fieldstart, maxlength)
                    text = starter & NewHeader & NewText
                    ' Translate the timeout alert when the quiz is not in English
                    If LangChoiceQuiz <> "en" Then
                        maxlength = Len(text)
                        fieldstart = InStr(text, "Sorry, but the time allowed for this quiz has now expired.")
                        instlen = Len("Sorry, but the time allowed for this quiz has now expired.")
                        If fieldstart <> 0 Then
                            starter = Mid(text, 1, fieldstart - 1)
                            NewText = Mid(text, fieldstart + instlen, maxlength)
                            ' Replace timeout alert
                            NewHeader = ""
                            NewHeader = QResourcesManager.GetString("TimeOutExpired.Text")
                            If SaveOption = 3 Then
                                GetHex(NewHeader, UniBuild)
                                NewHeader = UniBuild
                            End If

                            text = starter & NewHeader & NewText
                        End If
                    End If

                    'TIME Allowed
                    fieldstart = InStr(text, "readonly value='01:00'>", 0)
                    If fieldstart <> 0 Then
                        starter = Mid(text, 1, fieldstart - 1)
                        NewText = Mid(text, fieldstart + 23, maxlength)
                        Dim AllowTime As String = "readonly value='" & Trim(TimeAllowed) & "'>"
                        text = starter & AllowTime & NewText
                        ' Write (Down) and register time quiz taken
                        fieldstart = InStr(text, "//*TIMIN", 0)
                        If fieldstart <> 0 Then
                            starter = Mid(text, 1, fieldstart - 1)
                            NewText = Mid(text, fieldstart, maxlength)
                            NewHeader = "Down();"
                            text = starter & NewHeader & NewText
                        End If
                    End If
                End If
            End If       'Timeout
        End If
        'Special case for saving to CD.
        If SaveOption = 8 Then
            Return Nothing
        End If


        If BrowserWindow = BrowserWindowSize.Fullscreen And Relocate Then
            BrowserWindow = BrowserWindowSize.MaximisedNoToolbar
        End If
        If RelocateLocation = "" Then
            RelocateLocation = "about:blank"
        End If
        text = Replace(text, "about:blank", RelocateLocation)
        text = Replace(text, "reLocate=0", "reLocate=1")
        Return text
    End Function

    ''' <summary>
    ''' Add tries and security to compiled document header
    ''' </summary>
    ''' <param name="Text">the compiled text</param>
    ''' <returns></returns>
    Public Function Restrictor(ByRef Text As String) As String
        'restrict access to finished Mcq and hourwncq programs.
        Dim strNewTitleChar As String
        Dim strNewQuizTitle As String
        Dim intTitleLength, intTitlePosition As Integer
        Dim strPasswordRestrict, strPasswordRestrictStart, strPasswordRestrictEnd As String
        Dim randomGomervariable As Integer
        Dim NewText As String = ""
        Dim NewString As String = ""
        intTitleLength = 0
        intTitlePosition = 0
        strNewTitleChar = ""
        strNewQuizTitle = ""
        strPasswordRestrictStart = ""
        strPasswordRestrictEnd = ""
        Dim strHourRestrict As String = ""
        Dim InsertNoTries As Integer = 0

        'disable tries for CD and CBT
        If MCQuizObj.AllowedTries > 0 & SaveOption = 3 & MCQuizObj.BrowserWindow = 2 Then
            MCQuizObj.BrowserWindow = BrowserWindowSize.MaximisedNoToolbar
        End If


        'security codes put in line 20 
        strHourRestrict = "Security20.txt"
        strPasswordRestrictStart = My.Resources.Security20
        If SaveOption = 3 Or SaveOption = 7 Then
            strHourRestrict = "Security21.txt" 'more secure for CBT and WORD
            strPasswordRestrictStart = My.Resources.Security21 'more secure for CBT and WORD
        End If
        NewText = BinarytoString(strPasswordRestrictStart)

        randomGomervariable = GetRandomNumber2(1, 999)

        intTitleLength = Len(MCQuizObj.QuizTitle)
        For intTitlePosition = 1 To intTitleLength
            If Mid(MCQuizObj.QuizTitle, intTitlePosition, 1) = " " Then
                strNewTitleChar = "!"
            Else
                strNewTitleChar = Mid(MCQuizObj.QuizTitle, intTitlePosition, 1)
            End If
            strNewQuizTitle = strNewQuizTitle + strNewTitleChar
        Next
        strNewQuizTitle = "tt" & Trim(randomGomervariable.ToString)
        strNewQuizTitle = RandomFunction() 'create flash
        strNewQuizTitle = GetRandomNumber(1, 5000)
        strNewQuizTitle = "MCQM" & strNewQuizTitle
        NewText = Replace(NewText, "var checkup='flash';", "var checkup='" & strNewQuizTitle & "';")

        intTitleLength = Len(NewText)
        intTitlePosition = InStr(NewText, "//**Red")
        strPasswordRestrictStart = Mid(NewText, 1, intTitlePosition - 1)
        strPasswordRestrictEnd = Mid(NewText, intTitlePosition + 15, intTitleLength)
        ' With the access restriction off the page gets no user password (and no tries limit below).
        NewText = strPasswordRestrictStart & "Red=""" & If(m_RestrictAccess, PasswordUser, "") & """" & strPasswordRestrictEnd
        '
        'This inserts the stored passwords into the text for comparison at startup.
        '
        intTitleLength = Len(NewText)
        intTitlePosition = InStr(NewText, "//**Yellow")
        strPasswordRestrictStart = Mid(NewText, 1, intTitlePosition - 1)
        strPasswordRestrictEnd = Mid(NewText, intTitlePosition + 21, intTitleLength)
        NewText = strPasswordRestrictStart & "Yellow=""" & PasswordAdmin & """" & strPasswordRestrictEnd

        Dim tries As Integer
        If SaveOption = 3 Then
            tries = MCQuizObj.AllowedTries
            If tries = -1 Then tries = 0
            MCQuizObj.AllowedTries = 0
        End If

        intTitleLength = Len(NewText)
        intTitlePosition = InStr(NewText, "//**Amber")
        strPasswordRestrictStart = Mid(NewText, 1, intTitlePosition - 1)
        strPasswordRestrictEnd = Mid(NewText, intTitlePosition + 23, intTitleLength)
        If MCQuizObj.AllowedTries = -1 Then
            MCQuizObj.AllowedTries = 0
        End If

        'ADDITION OF SECURITY FOR TRIES USING CD-ROM and CBT. 19 January 2012
        ' Firefox security does not allow cookies or JScripts timeing
        ' Write Amber global variable into document
        NewText = strPasswordRestrictStart & "var Amber=" & Str(If(m_RestrictAccess, MCQuizObj.AllowedTries, 0)) & strPasswordRestrictEnd
        ' The web archive's page has no tries limit; the quiz keeps its own.
        If SaveOption = 3 Then MCQuizObj.AllowedTries = tries
        Text = Replace(Text, "<!--ANCHOR#100-->", NewText)
        Return Nothing

    End Function

    ''' <summary>
    ''' Convert Unicode data to Ascii
    ''' </summary>
    ''' <param name="StIn"></param>
    ''' <returns></returns>
    Function FromUnicode(ByVal StIn As String) As String

        Dim lResult As Integer

        Dim sTemp As String
        Dim sResult As String = ""
        Dim i, lResult2 As Integer
        lResult = InStr(StIn, "&#", CompareMethod.Binary)
        If lResult = 0 Then
            'no unicode found
            Return StIn
        End If

        For i = 1 To Len(StIn)
            sTemp = Mid(StIn, i, 2)
            If StrComp(Mid(StIn, i, 2), "&#") = 0 Then
                'if unicoded, find end semi col
                lResult2 = InStr(i + 2, StIn, ";", CompareMethod.Binary)
                If lResult2 = 0 Then
                    sResult = sResult & Mid(StIn, i, 1)
                Else
                    'Truncate unicode to text
                    i = i + 2
                    sTemp = Mid(StIn, i, lResult2 - i)
                    If LCase(Mid(sTemp, 1, 1)) = "x" Then
                        sResult = sResult & ChrW(Convert.ToInt32(Mid(sTemp, 2), 16))
                    Else
                        sResult = sResult & ChrW(CLng(sTemp))
                    End If
                    i = i + Len(sTemp)
                End If
            Else
                sResult = sResult & Mid(StIn, i, 1)
            End If
        Next

        Return sResult

    End Function

    ' Returns True if quiz ok
    'Changed the MCAnswers To Object to Reserve Array memory.
    Function SetQuizStatus(ByVal PresentQuestionNumber As Integer, ByVal PresentQuestion As String, ByVal PresentAnswers As Array, _
                           ByVal RightAnswer As Integer, ByVal Written As Boolean, ByVal Picture As String, _
                           ByVal CurrentWidth As Integer, ByVal CurrentHeight As Integer, ByVal CurrentAlignment As Integer, _
                           ByVal CurrentBorder As String, ByVal Critical As Integer) As Boolean

        m_QuizModifed = True
        Dim Upper As Integer       ' Holds UBound of the question array.
        Dim AnswerUpper As Integer ' Holds UBound of the present answers array.
        Dim i As Integer
        Dim n As Integer = 0

        Try
            ' This number starts with 1 Not 0
            PresentQuestionNumber = PresentQuestionNumber
            If IsNothing(m_Question) Then
                ReDim m_Question(0)
                Upper = UBound(m_Question)
            Else
                Upper = UBound(m_Question)
                If PresentQuestionNumber > m_Question.Length Then
                    ReDim Preserve m_Question(Upper + 1)
                End If
            End If
            Console.WriteLine(PresentQuestion)
            m_Question(PresentQuestionNumber - 1) = PresentQuestion
        Catch
            n = 1
            GoTo Cleanup
        End Try
        Try
            If IsNothing(m_Hints) Then
                ReDim m_Hints(0)
            Else
                ' This will increase Array Hints by 1
                If PresentQuestionNumber > Upper Then
                    'Must increase the Ubound of the Array each time due to the VB compiler failing to control size itself.
                    ReDim Preserve m_Hints(Upper + 1)
                End If
            End If                          ' Hints Array
            Console.WriteLine(PresentQuestion)
        Catch
            n = 2
            GoTo Cleanup
        End Try

        Try
            If IsNothing(m_WrittenAnswer) Then
                ReDim m_WrittenAnswer(0)
            Else
                ' This will increase Array WrittenAnswer by 1
                If PresentQuestionNumber > Upper Then
                    'Must increase the Ubound of the Array each time due to the VB compiler failing to control size itself.
                    ReDim Preserve m_WrittenAnswer(Upper + 1)
                End If
            End If                          ' WrittenAnswer Array
            Console.WriteLine(Written)
            m_WrittenAnswer(PresentQuestionNumber - 1) = Written
        Catch
            n = 3
            GoTo Cleanup
        End Try

        Try
            If IsNothing(m_Critical) Then
                ReDim m_Critical(0)
            Else
                ' This will increase Array Critical by 1
                If PresentQuestionNumber > Upper Then
                    'Must increase the Ubound of the Array each time due to the VB compiler failing to control size itself.
                    ReDim Preserve m_Critical(Upper + 1)
                End If
            End If                          ' Critical Array
            Console.WriteLine(Critical)
            m_Critical(PresentQuestionNumber - 1) = Critical
        Catch
            n = 4
            GoTo Cleanup
        End Try

        'Answers array is desinged to handle either single or multiple answers for a MCQ quiz
        'The array itself is an array of objects. With each object being a collection of answers stored as structAnswer object.
        Try
            If Not IsNothing(m_Answers) And PresentQuestionNumber + 1 <= m_Question.Length Then
                ' So the code jumps down further in this function...
            Else
                If IsNothing(m_Answers) Then
                    ReDim m_Answers(0)
                Else
                    If PresentQuestionNumber > Upper Then
                        ReDim Preserve m_Answers(Upper + 1)
                    End If
                End If
                AnswerUpper = UBound(PresentAnswers)
                For i = 0 To AnswerUpper
                    If PresentAnswers(i) IsNot Nothing Then
                        If IsNothing(m_AnswerObj) Then
                            ReDim m_AnswerObj(0)
                            m_AnswerObj(UBound(m_AnswerObj)).Answer = PresentAnswers(i)
                        Else
                            ReDim Preserve m_AnswerObj(UBound(m_AnswerObj) + 1)
                            m_AnswerObj(UBound(m_AnswerObj)).Answer = PresentAnswers(i)
                        End If
                        Console.WriteLine(PresentAnswers(i))
                    End If
                Next
                ' Actually modify the questions array objects For answer 
                If Not (IsNothing(m_AnswerObj)) Then
                    m_Answers(UBound(m_Answers)) = m_AnswerObj
                End If
                m_AnswerObj = Nothing
            End If
        Catch
            n = 5
            GoTo Cleanup
        End Try

        Try
            AnswerUpper = UBound(PresentAnswers)
            If IsNothing(m_CorrectAnswer) Then
                ReDim m_CorrectAnswer(0)
            Else
                ' This will increase Array CorrectAnswer by 1
                If PresentQuestionNumber > Upper Then
                    'Must increase the Ubound of the Array each time due to the VB compiler failing to control size itself.
                    ReDim Preserve m_CorrectAnswer(Upper + 1)
                End If
            End If                          ' CorrectAnswer Array
            Console.WriteLine(RightAnswer)
            m_CorrectAnswer(PresentQuestionNumber - 1) = RightAnswer
        Catch
            n = 6
            GoTo Cleanup
        End Try

        Try
            'always define 100% percent accurate image path in file
            If Picture = Nothing Then Picture = "none"
            If IsNothing(m_Images) Then
                ReDim m_Images(0)
            Else
                ' This will increase Array Images by 1
                If PresentQuestionNumber > Upper Then
                    'Must increase the Ubound of the Array each time due to the VB compiler failing to control size itself.
                    ReDim Preserve m_Images(Upper + 1)
                End If
            End If                          ' Images array

            If CurrentWidth = 267 And CurrentHeight = 173 Then
                'image default height and width ignore
                CurrentWidth = 500
            End If
            If CurrentHeight = 173 And CurrentWidth = 500 Then
                CurrentHeight = 300
            End If

            m_Images(PresentQuestionNumber - 1).Path = Picture
            m_Images(PresentQuestionNumber - 1).Width = CurrentWidth
            m_Images(PresentQuestionNumber - 1).Height = CurrentHeight
            m_Images(PresentQuestionNumber - 1).Alignment = CurrentAlignment
            m_Images(PresentQuestionNumber - 1).Border = CInt(CurrentBorder)
            If IsNothing(m_Images) Then
                ReDim m_Images(0)
                m_Images(0).Path = "none"
                m_Images(0).Width = CurrentWidth
                m_Images(0).Height = CurrentHeight
                m_Images(0).Alignment = CurrentAlignment
                m_Images(0).Border = CInt(CurrentBorder)
            End If
        Catch
            n = 7
            GoTo Cleanup
        End Try

        Try
            If IsNothing(mdlGlobals.QuestionExplanation) Then
                ReDim mdlGlobals.QuestionExplanation(0)
            Else
                If PresentQuestionNumber > Upper Then
                    ReDim Preserve mdlGlobals.QuestionExplanation(Upper + 1)
                End If
            End If  ' Question explanation array
            If IsNothing(mdlGlobals.AnsTips) Then
                ReDim mdlGlobals.AnsTips(7, 0)
            Else
                If PresentQuestionNumber > Upper Then
                    ReDim Preserve mdlGlobals.AnsTips(7, Upper + 1)
                End If
            End If

            ' If tip letter already exists then delete it. ie change from Critical wrong check to normal check
            If InStr(mdlGlobals.AnsTips(RightAnswer - 1, PresentQuestionNumber - 1), "*C*", 0) <> 0 Then
                'delete C
                mdlGlobals.AnsTips(RightAnswer - 1, PresentQuestionNumber - 1) = Replace(mdlGlobals.AnsTips(RightAnswer - 1, PresentQuestionNumber - 1), "*C*", "")
            End If
        Catch
            n = 8
            GoTo Cleanup
        End Try

        Try
            If IsNothing(mdlGlobals.MultiAnswers) Then
                ReDim mdlGlobals.MultiAnswers(0)
                mdlGlobals.MultiAnswers(0) = False
            Else
                If PresentQuestionNumber > Upper Then
                    ReDim Preserve mdlGlobals.MultiAnswers(Upper + 1)
                End If
                If (PresentQuestionNumber > Upper) Then
                    If Not mdlGlobals.MultiAnswers(Upper + 1) Then
                        mdlGlobals.MultiAnswers(Upper + 1) = False
                    End If
                End If
            End If
        Catch
            n = 9
            GoTo Cleanup
        End Try

        ' Sync all file arrays together
Finished:
        SyncArrays(UBound(m_Question))
        Return True                 ' All good
Cleanup:
        ReDim Preserve m_Question(Upper)
        ReDim Preserve m_Hints(Upper)
        ReDim Preserve m_WrittenAnswer(Upper)
        ReDim Preserve m_Critical(Upper)
        ReDim Preserve m_Answers(Upper)
        ReDim Preserve m_Images(Upper)
        ReDim Preserve mdlGlobals.QuestionExplanation(Upper)
        ReDim Preserve mdlGlobals.AnsTips(7, Upper)
        ReDim Preserve mdlGlobals.MultiAnswers(Upper)
        Return False
    End Function

End Class
