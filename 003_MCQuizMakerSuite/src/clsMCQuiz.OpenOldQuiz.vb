' Loads a quiz saved as a generated HTML page back into this object's fields, which it first
' clears. The whole file is read as text and checked for marker comments that identify a genuine
' multiple-choice page; then either of two encodings is undone, and the results address, layout
' flags and title are picked up. After a key marker comes a '|'-delimited data block, read
' strictly in order with one shared cursor: questions, answer options, image paths, alignment,
' correct answers and replies, background image, sounds, image sizes, captions, font colour and
' border. Images are then copied into the user projects folder, and the per-question arrays for
' images, hints, critical flags, tips, explanations and multi-answer flags are sized to the
' question count. It returns Nothing when it exits right after a cancel, a missing file or a
' rejection message, and an empty string at its other exits.
Imports MC_Quiz_Maker_Suite.mdlGlobals
Imports MC_Quiz_Maker_Suite.mdlIQuiz
Partial Public Class clsMCQuiz
    Implements MC_Quiz_Maker_Suite.mdlIQuiz.IMCQuiz

#Region "Methods"


    ''' <summary>
    ''' m_Filename is the full path of the saved page. The literal "Cancel", an empty name or a path
    ''' that does not exist leaves every collection cleared and returns Nothing.
    ''' </summary>
    Public Function OpenOldQuiz(ByVal m_Filename As String) As String Implements MC_Quiz_Maker_Suite.mdlIQuiz.IMCQuiz.OpenOldQuiz
        Dim TempKey, intC, intV As Integer
        ' Per-question scratch arrays with indices 0 to 150. intask holds each correct-answer
        ' field and AnswerIsCorrect its numeric form. aib, aic, aid, aie and ami hold the first to
        ' fifth answer option of each question.
        Dim intask(150) As String
        Dim AnswerIsCorrect(150) As Integer
        Dim aib(150) As String
        Dim aic(150) As String
        Dim aid(150) As String
        Dim aie(150) As String
        Dim ami(150) As String
        Dim CCorrect(150) As String
        Dim fs As System.IO.FileInfo

        Dim NumLines As Integer
        Dim tempol, tempok As Object
        ' The COM FileSystemObject is used for the existence checks, folder names and copies of
        ' image files near the end.
        Dim isee As Scripting.FileSystemObject
        Dim crapi, X1, X2, TempExt As String
        Dim TempCount As Integer
        Dim found, isFound As String
        Dim sr As System.IO.StreamReader
        Dim TempPath As String
        Dim tempansweros(155) As String
        Dim tempanswers(155) As String
        Dim OpenKey As Integer
        ' nreply1 counts the questions read and bounds every per-question loop at the end. intch
        ' keeps the image alignment digit and intBorder the border flag. NoImages marks a page
        ' without an image section.
        Dim nreply1, intch, intBorder, NoImages, SoundIndex As Integer
        Dim tempip, temip, TempC As Integer
        Dim doane, TempEx As String
        Dim ImageFileName, QuizPath, ImageFileSource As String

        found = ""
        Dim reply(150) As String


        'create objects:
        isee = New Scripting.FileSystemObject
        ' Used only to test that the file exists before it is read.
        fs = New System.IO.FileInfo(m_Filename)
        ' Per-question image path, width and height, filled by index in the data sections and
        ' copied into m_Images at the end.
        Dim IMG(150) As String
        Dim CW(150) As Integer
        Dim CH(150) As Integer

        'open text file in variable
        Dim TempHtml As String
        OpenKey = 0
        ' Set the background options.
        m_BackgroundColour = "silver"


        ' Add to the variables
        m_Question = Nothing
        ' Every loaded collection is cleared before any check runs, so a cancelled or rejected
        ' open also leaves the object without questions. Each array is later rebuilt from Nothing
        ' by ReDim on first use.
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
        ' intV is the shared index into the scratch arrays. Each section resets it before use.
        intV = 0

        ' Cancel pressed.
        If m_Filename = "Cancel" Then
            ' Set the new filename.
            m_Filename = "Untitled.MCQuiz"
            ' Cancel.
            OpenOldQuiz = Nothing : Exit Function
        End If

        ' Needed for file dialog clean up.
        Application.DoEvents()

        ' Load the current quiz.
        If m_Filename <> "" And fs.Exists Then


            ' Initialise the variables.
            m_Question = Nothing
            m_Answers = Nothing
            m_AnswerObj = Nothing
            m_CorrectAnswer = Nothing
            m_WrittenAnswer = Nothing
            m_Images = Nothing
            m_Hints = Nothing

        Else

            ' Reached for an empty name or a missing file, after the fields were already cleared.
            OpenOldQuiz = Nothing : Exit Function  ' New/cancel - exit.
        End If

        ' The whole page is read into one string. All later parsing works on 1-based positions in
        ' this string through InStr and Mid.
        sr = New System.IO.StreamReader(m_Filename)
        TempHtml = sr.ReadToEnd()
        sr.Close()

        ' From here on, a statement that raises a runtime error is skipped and execution continues
        ' with the next statement. A non-digit where a digit is expected, an unset array or an
        ' index past 150 therefore does not stop the load.
        On Error Resume Next

        intC = Len(TempHtml)
        tempol = InStr(TempHtml, "<!--***GENUINE***-->")
        If tempol = 0 Then

            OpenKey = 1
            ' Each path in this method that shows a message and then exits sets Feedback to True
            ' before returning Nothing.
            MsgBox("Sorry! You must open a MC Quiz Maker Html file", MsgBoxStyle.Information, Nothing)
            Feedback = True
            OpenOldQuiz = Nothing : Exit Function

        Else
            OpenKey = 0
            intC = Len(TempHtml)
            ' Only pages carrying an MCTEMPLATE marker are parsed. The chain below only decides
            ' which message names the template that produced the page.
            tempol = InStr(TempHtml, "<!--***MCTEMPLATE")
            If tempol = 0 Then

                OpenKey = 1
                intC = Len(TempHtml)
                tempol = InStr(TempHtml, "<!--***ESTEMPLATE")

                ' When one of the known other-template markers is found, only a message is shown
                ' and there is no exit here. Control falls past the parsing block with no
                ' questions read, so the loops at the end run zero times and the method returns an
                ' empty string.
                If tempol > 0 Then

                    MsgBox("Sorry! The file you are trying to open was created with the ENERGY SAVER Template. For the MULTIPLE CHOICE template, the files are marked with ...MC.html in the project directory", MsgBoxStyle.Information, Nothing)

                Else
                    intC = Len(TempHtml)
                    tempol = InStr(TempHtml, "<!--***QTTEMPLATE")

                    If tempol > 0 Then
                        MsgBox("Sorry! The file you are trying to open was created with the QUESTION TIME Template. For the MULTIPLE CHOICE template, the files are marked with ...MC.html in the project directory", MsgBoxStyle.Information, Nothing)

                    Else

                        intC = Len(TempHtml)
                        tempol = InStr(TempHtml, "<!--***IOWTEMPLATE")

                        If tempol > 0 Then
                            MsgBox("Sorry! The file you are trying to open was created with the IN OTHER WORDS Template. For the MULTIPLE CHOICE template, the files are marked with ...MC.html in the project directory", MsgBoxStyle.Information, Nothing)

                        Else

                            intC = Len(TempHtml)
                            tempol = InStr(TempHtml, "<!--***WYOTEMPLATE")

                            If tempol > 0 Then
                                MsgBox("Sorry! The file you are trying to open was created with the WHAT'S YOUR OPINION Template. For the MULTIPLE CHOICE template, the files are marked with ...MC.html in the project directory", MsgBoxStyle.Information, Nothing)

                            Else

                                intC = Len(TempHtml)
                                tempol = InStr(TempHtml, "<!--***GTTEMPLATE")

                                If tempol > 0 Then
                                    MsgBox("Sorry! The file you are trying to open was created with the GAP TEXT Template. For the MULTIPLE CHOICE template, the files are marked with ...MC.html in the project directory", MsgBoxStyle.Information, Nothing)

                                Else

                                    intC = Len(TempHtml)
                                    tempol = InStr(TempHtml, "<!--***FCTEMPLATE")

                                    If tempol > 0 Then
                                         MsgBox("Sorry! The file you are trying to open was created with the FLASHCARDS Template. For the MULTIPLE CHOICE template, the files are marked with ...MC.html in the project directory", MsgBoxStyle.Information, Nothing)

                                    Else

                                        intC = Len(TempHtml)
                                        tempol = InStr(TempHtml, "<!--***MMTEMPLATE")

                                        If tempol > 0 Then
                                             MsgBox("Sorry! The file you are trying to open was created with the MASTERMIND Template. For the MULTIPLE CHOICE template, the files are marked with ...MC.html in the projects directory", MsgBoxStyle.Information, Nothing)

                                        Else

                                            intC = Len(TempHtml)
                                            tempol = InStr(TempHtml, "<!--***PTTEMPLATE")

                                            If tempol > 0 Then
                                                MsgBox("Sorry! The file you are trying to open was created with the PLAYTIME Template. For the MULTIPLE CHOICE template, the files are marked with ...MC.html in the projects directory", MsgBoxStyle.Information, Nothing)

                                            Else
                                                intC = Len(TempHtml)
                                                tempol = InStr(TempHtml, "<!--***PATEMPLATE")

                                                If tempol > 0 Then
                                                    MsgBox("Sorry! The file you are trying to open was created with the PAIRS Template. For the MULTIPLE CHOICE template, the files are marked with ...MC.html in the projects directory", MsgBoxStyle.Information, Nothing)

                                                Else
                                                    ' A page with the genuine marker but none of the
                                                    ' recognised template markers is rejected with
                                                    ' Nothing.
                                                    MsgBox("Sorry! You must open a genuine MULTIPLE CHOICE Html file", MsgBoxStyle.Information, Nothing)
                                                    Feedback = True
                                                    OpenOldQuiz = Nothing : Exit Function

                                                End If

                                            End If

                                        End If


                                    End If


                                End If


                            End If


                        End If

                    End If

                End If

            Else

                tempol = InStr(TempHtml, "<!--CODE2")
                If tempol > 0 Then

                    m_IsEncrypted = IsEncryption.Yes
                    crapi = ""
                    ' Both encoding markers are 9 characters long, so adding 9 puts the cursor on
                    ' the first character after the marker.
                    tempol = tempol + 9
                    ' Collects characters up to, but not including, the next '*'. Each pass
                    ' appends the current character and then peeks at the next one, and the loop
                    ' test sees the peeked character. For '<!--CODE2k1*' the collected text is
                    ' 'k1', and the cursor is left on the '*'.
                    Do Until TempExt = "*" Or tempol > Len(TempHtml)
                        TempExt = Mid(TempHtml, tempol, 1)
                        crapi = crapi + TempExt
                        tempol = tempol + 1
                        TempExt = Mid(TempHtml, tempol, 1)
                    Loop

                    ' In this form the whole page is passed to GlobalCoder.Decoder and the
                    ' collected text is not used. TempKey = 1 records that this branch ran.
                    TempHtml = GlobalCoder.Decoder(TempHtml)
                    TempKey = 1
                End If


                tempol = InStr(TempHtml, "<!--CODED")
                If tempol > 0 Then
                    m_IsEncrypted = IsEncryption.SimpleCoder
                    crapi = ""
                    tempol = tempol + 9
                    Do Until TempExt = "*" Or tempol > Len(TempHtml)
                        TempExt = Mid(TempHtml, tempol, 1)
                        crapi = crapi + TempExt
                        tempol = tempol + 1
                        TempExt = Mid(TempHtml, tempol, 1)
                    Loop

                    ' In this form the text collected after the marker is passed to URLDecode
                    ' together with the whole page, and the page string is replaced by the result.
                    TempHtml = URLDecode(crapi, TempHtml)

                End If

                ' m_IsEncrypted is set to No whenever TempKey is still 0, that is, whenever the
                ' CODE2 branch did not run.
                If TempKey = 0 Then
                    m_IsEncrypted = IsEncryption.No
                End If

                tempol = InStr(TempHtml, "var address")
                Dim i As Integer
                If tempol <> 0 Then

                    m_SubmitResults = True
                    tempok = InStr(TempHtml, "//***POSTNAM")
                    tempol = tempol + 13
                    tempok = tempok - 2
                    isFound = Trim(Mid(TempHtml, tempol, tempok - tempol))
                    isFound = Trim(isFound)

                    ' Remove unwanted characters.
                    Do
                        intC = Len(isFound)
                        tempol = InStr(isFound, Chr(34))
                        If tempol = 0 Then Exit Do

                        ' Each pass cuts out the first double quote by joining the text before and
                        ' after it, and stops when InStr finds none. Together with the semicolon
                        ' loop below, a value written as "abc"; becomes abc.
                        X1 = Microsoft.VisualBasic.Left(isFound, tempol - 1)
                        X2 = Mid(isFound, tempol + 1, intC)
                        isFound = X1 & X2
                    Loop

                    ' Remove unwanted characters.
                    Do
                        intC = Len(isFound)
                        ' Same removal, for every semicolon.
                        tempol = InStr(isFound, ";")
                        If tempol = 0 Then Exit Do
                        X1 = Microsoft.VisualBasic.Left(isFound, tempol - 1)
                        X2 = Mid(isFound, tempol + 1, intC)
                        isFound = X1 & X2
                    Loop

                    ' Save the address.
                    m_SubmitResultsEMailAddress = isFound
                Else
                    ' Without the address variable the page is treated as not submitting results,
                    ' and the stored address keeps its earlier value.
                    m_SubmitResults = False
                End If


                ' Find if the Solroren service is being used.
                If m_SubmitResults = True Then
                    ' This is checked only when results are submitted; otherwise m_SolroRen keeps
                    ' its earlier value.
                    tempol = InStr(TempHtml, "http://www.velbenor.com/submit/solroren.php")
                    ' m_SolroRen is True only when the page contains the specific submission
                    ' script address that this line searches for.
                    If tempol <> 0 Then m_SolroRen = True Else m_SolroRen = False
                End If

                ' Update the template number.
                tempol = InStr(TempHtml, "<!--***MCTEMPLATE1")
                ' The four MCTEMPLATE numbers map to the two layout flags: 1 sets neither, 2
                ' colour change only, 3 floating menu only, and 4 both. The checks run in order,
                ' so if several markers were present the last matching one decides.
                If tempol > 0 Then
                    m_FloatingMenu = False : m_ColourChangeOption = False
                End If

                tempol = InStr(TempHtml, "<!--***MCTEMPLATE2")
                If tempol > 0 Then
                    m_FloatingMenu = False : m_ColourChangeOption = True
                End If

                tempol = InStr(TempHtml, "<!--***MCTEMPLATE3")
                If tempol > 0 Then
                    m_FloatingMenu = True : m_ColourChangeOption = False
                End If

                tempol = InStr(TempHtml, "<!--***MCTEMPLATE4")
                If tempol > 0 Then
                    m_FloatingMenu = True : m_ColourChangeOption = True
                End If


                Dim picCount As Integer = 1


                intC = Len(TempHtml)
                ' The title is the text between '<TITLE>' (7 characters) and the next '<', using
                ' the same append-then-peek loop, and is then passed through FromUnicode.
                tempol = InStr(TempHtml, "<TITLE>")
                If tempol <> 0 Then
                    m_QuizTitle = ""
                End If
                tempol = tempol + 7

                Do Until TempExt = "<" Or tempol > Len(TempHtml)
                    TempExt = Mid(TempHtml, tempol, 1)
                    m_QuizTitle = m_QuizTitle & TempExt
                    tempol = tempol + 1
                    TempExt = Mid(TempHtml, tempol, 1)

                Loop

                m_QuizTitle = FromUnicode(m_QuizTitle)


                intC = Len(TempHtml)
                ' The data block starts right after '<!-- <KEY>'. A page without this marker is
                ' rejected with Nothing.
                tempol = InStr(TempHtml, "<!-- <KEY>")
                If tempol = 0 Then
                    OpenKey = 1
                    MsgBox("Sorry! You must open a genuine MC Quiz Maker Html file", MsgBoxStyle.Information, Nothing)
                    Feedback = True
                    OpenOldQuiz = Nothing : Exit Function
                End If

                tempol = InStr(TempHtml, "<!-- <KEY>")
                ' The marker is 10 characters long. The page string is then cut to everything
                ' after it, so every position from here on counts from the start of the data
                ' block.
                tempol = tempol + 10

                intV = 0

                Dim Tempstring As String = Mid(TempHtml, tempol, intC)
                TempHtml = Tempstring


                ' Import the questions.
                tempol = 1
                ' Questions section: fields are separated by '|' and the section is closed by
                ' '|*'. For 'Q1|Q2|*', Q1 ends on the '|' at 3, and position 4 is not '*', so
                ' reading resumes at 4. Q2 ends at 6, position 7 holds '*', and the cursor moves
                ' to 8, the first character of the answers section.
                Do


                    'string for Questions
                    Dim teem As String = ""
                    ' The loop leaves tempol on the closing '|'. Two pipes in a row give an empty
                    ' field, because the peeked character is already '|'.
                    Do Until TempExt = "|" Or tempol > Len(TempHtml)
                        TempExt = Mid(TempHtml, tempol, 1)
                        teem = teem & TempExt
                        tempol = tempol + 1
                        TempExt = Mid(TempHtml, tempol, 1)
                    Loop

                    tempok = tempol + 1
                    TempExt = Mid(TempHtml, tempok, 1)

                    teem = FromUnicode(teem)
                    If teem IsNot Nothing Then
                        If IsNothing(m_Question) Then
                            ReDim m_Question(0)
                        Else
                            ReDim Preserve m_Question(UBound(m_Question) + 1)
                        End If
                        Console.WriteLine(teem)


                        ' nreply1 must match the number of answer groups in the next section,
                        ' because the answer lists, images and defaults below are all built for
                        ' indices 0 to nreply1 - 1.
                        nreply1 = nreply1 + 1


                        ' Update.
                        m_Question(UBound(m_Question)) = teem

                    End If

                    If TempExt = "*" Then intV = 0
                    If TempExt = "*" Then tempol = tempol + 2
                    If TempExt = "*" Then Exit Do
                    ' A data block that runs out without a '*' also ends the section.
                    If tempok > Len(TempHtml) Then Exit Do

                    If TempExt <> "*" Then intV = intV + 1
                    If TempExt <> "*" Then tempol = tempok

                Loop

' Each question's answer group holds two to five options separated by '|' and closed by '|*',
' filling aib, aic, aid, aie and ami in turn. '*' is tested only after the second, third and
' fourth option, so every group has at least two options. After a fifth option, getitems skips the
' next two characters without a test.
getanswers:     NumLines = 0
                Do Until TempExt = "|" Or tempol > Len(TempHtml)
                    TempExt = Mid(TempHtml, tempol, 1)
                    aib(intV) = aib(intV) + TempExt
                    tempol = tempol + 1
                    TempExt = Mid(TempHtml, tempol, 1)
                Loop
                tempok = tempol + 1
                TempExt = Mid(TempHtml, tempok, 1)
                tempol = tempok
                NumLines = 1
                Do Until TempExt = "|" Or tempol > Len(TempHtml)
                    TempExt = Mid(TempHtml, tempol, 1)
                    aic(intV) = aic(intV) + TempExt
                    tempol = tempol + 1
                    TempExt = Mid(TempHtml, tempol, 1)
                Loop
                tempok = tempol + 1
                TempExt = Mid(TempHtml, tempok, 1)

                If TempExt = "*" Then GoTo getitems


                tempol = tempok
                NumLines = 2
                Do Until TempExt = "|" Or tempol > Len(TempHtml)
                    TempExt = Mid(TempHtml, tempol, 1)
                    aid(intV) = aid(intV) + TempExt
                    tempol = tempol + 1
                    TempExt = Mid(TempHtml, tempol, 1)
                Loop

                tempok = tempol + 1
                TempExt = Mid(TempHtml, tempok, 1)

                If TempExt = "*" Then GoTo getitems

                tempol = tempok
                NumLines = 3
                Do Until TempExt = "|" Or tempol > Len(TempHtml)
                    TempExt = Mid(TempHtml, tempol, 1)
                    aie(intV) = aie(intV) + TempExt
                    tempol = tempol + 1
                    TempExt = Mid(TempHtml, tempol, 1)
                Loop

                tempok = tempol + 1
                TempExt = Mid(TempHtml, tempok, 1)

                If TempExt = "*" Then GoTo getitems

                tempol = tempok
                NumLines = 4
                Do Until TempExt = "|" Or tempol > Len(TempHtml)
                    TempExt = Mid(TempHtml, tempol, 1)
                    ami(intV) = ami(intV) + TempExt
                    tempol = tempol + 1
                    TempExt = Mid(TempHtml, tempol, 1)
                Loop

' tempol sits on the '|' before the '*', so adding 2 lands on the next group. A '|' there ends the
' section and leaves the cursor on it. For 'A|B|*C|D|E|*|', question 0 gets A and B, question 1
' gets C, D and E, and the cursor stops on the final '|' at 13.
getitems:       tempol = tempol + 2
                TempExt = Mid(TempHtml, tempol, 1)


                If TempExt <> "|" Then intV = intV + 1


                If TempExt <> "|" And tempol <= Len(TempHtml) Then GoTo getanswers



                ' Builds one answer list per question from the scratch arrays. Options are taken
                ' in order until the first empty one, because an unfilled String element is
                ' Nothing and VB compares Nothing as equal to an empty string. Each non-empty
                ' option is passed through FromUnicode and appended as a new m_AnswerObj element.
                For TempCount = 0 To nreply1 - 1

                    ' Add to the answer list.
                    If IsNothing(m_Answers) Then
                        ReDim m_Answers(0)
                    Else
                        ReDim Preserve m_Answers(UBound(m_Answers) + 1)
                    End If

                    found = Nothing
                    intC = 0

' intC selects the slot: 0 for aib, 1 for aic, 2 for aid, 3 for aie and 4 for ami, and it grows by
' one per pass. An empty slot sets intC to 5, which EndAnswerGroup raises past 4 to leave. With
' options A and B only, passes 0 and 1 add them and pass 2 finds aid empty and stops.
AnswerGroup:

                    If intC = 0 Then found = aib(TempCount)
                    If found = Nothing Then intC = 5
                    If found = Nothing Then GoTo EndAnswerGroup

                    If intC = 1 Then found = aic(TempCount)
                    If found = Nothing Then intC = 5
                    If found = Nothing Then GoTo EndAnswerGroup

                    If intC = 2 Then found = aid(TempCount)
                    If found = Nothing Then intC = 5
                    If found = Nothing Then GoTo EndAnswerGroup
                    If intC = 3 Then found = aie(TempCount)
                    If found = Nothing Then intC = 5
                    If found = Nothing Then GoTo EndAnswerGroup

                    If intC = 4 Then found = ami(TempCount)
                    If found = Nothing Then intC = 5

                    If found = Nothing Then GoTo EndAnswerGroup
                    If found <> Nothing Then
                        found = FromUnicode(found)

                        If IsNothing(m_AnswerObj) Then
                            ReDim m_AnswerObj(0)
                        Else
                            ReDim Preserve m_AnswerObj(UBound(m_AnswerObj) + 1)
                        End If
                        Console.WriteLine(found)

                        m_AnswerObj(UBound(m_AnswerObj)).Answer = found

                    End If

EndAnswerGroup:

                    intC = intC + 1
                    If intC > 4 Then GoTo AnswerNextQuestion


                    GoTo AnswerGroup

AnswerNextQuestion:

                    ' The gathered elements become this question's entry in m_Answers, and
                    ' m_AnswerObj is cleared so the next question starts a new list. A question
                    ' with no options leaves its m_Answers slot unset.
                    If Not IsNothing(m_AnswerObj) Then
                        m_Answers(UBound(m_Answers)) = m_AnswerObj
                    End If
                    m_AnswerObj = Nothing

                    intC = 0

                Next


                ' The character after the answers' closing '|' decides the layout. '#' starts the
                ' image path section. Anything else means there are no image paths, no alignment
                ' and no separate correct-answer fields, and parsing jumps to getitemstrt1 with
                ' NoImages set.
                intV = 0
                tempol = tempol + 1
                TempExt = Mid(TempHtml, tempol, 1)

                If TempExt = "#" Then
                    tempol = tempol + 1
                Else
                    NoImages = 1
                    GoTo getitemstrt1
                End If
                GoTo getimagepath


' Appends one character of the current image path. Control bounces between this label and
' getimagepath until the next '|'.
getimagecount:  TempExt = Mid(TempHtml, tempol, 1)
                IMG(intV) = IMG(intV) + TempExt
                tempol = tempol + 1
                TempExt = Mid(TempHtml, tempol, 1)

getimagepath:   If TempExt <> "|" And tempol <= Len(TempHtml) Then GoTo getimagecount
                ' 'ping' is the placeholder for a question without an image and is stored as
                ' 'none'.
                If LCase(IMG(intV)) = "ping" Then IMG(intV) = "none"

                ' The same '|*' ending as the other sections: after '*' the cursor skips both
                ' characters; otherwise it moves past the '|' to the next path, whose index is one
                ' higher.
                tempok = tempol + 1
                TempExt = Mid(TempHtml, tempok, 1)
                If TempExt = "*" Then intV = 1
                If TempExt = "*" Then tempol = tempol + 2
                If TempExt <> "*" Then intV = intV + 1
                If TempExt <> "*" Then tempol = tempok
                If TempExt <> "*" And tempol <= Len(TempHtml) Then GoTo getimagepath


                ' Alignment field: each character up to the next '|' is read as a digit, so only
                ' the last digit read stays in intch, and intV ends as the number of digits.
                intV = 0


                TempExt = Mid(TempHtml, tempol, 1)

                Do Until TempExt = "|" Or tempol > Len(TempHtml)
                    TempExt = Mid(TempHtml, tempol, 1)
                    intch = Int(TempExt)
                    tempol = tempol + 1
                    TempExt = Mid(TempHtml, tempol, 1)
                    intV = intV + 1
                Loop

                If intch = 0 Then m_Images(intV).Alignment = 0
                If intch = 1 Then m_Images(intV).Alignment = 1
                If intch = 2 Then m_Images(intV).Alignment = 2

                ' intch is the alignment kept for all images. It goes to MCQuizObj.ImageAlignment
                ' here and to every m_Images entry in the loop at the end.
                MCQuizObj.ImageAlignment = intch

                ' A '#' after the alignment field's '|' starts the correct-answer fields.
                ' Otherwise the cursor steps back onto the '|', so that getitemstrt1, which adds 1
                ' when NoImages is 0, starts on this same character.
                tempol = tempol + 1
                TempExt = Mid(TempHtml, tempol, 1)

                If TempExt <> "#" Then
                    tempol = tempol - 1
                Else

                    tempol = tempol + 1
                    intV = 0

                    ' Each '|'-separated field is one question's correct answer. A single letter
                    ' from a to g maps to the Answer member of that name, and a field longer than
                    ' one character marks a written answer and stores 0.
                    Do
                        doane = ""
                        Do Until TempExt = "|" Or tempol > Len(TempHtml)
                            TempExt = Mid(TempHtml, tempol, 1)
                            doane = doane & TempExt
                            tempol = tempol + 1
                            TempExt = Mid(TempHtml, tempol, 1)
                        Loop

                        intask(intV) = doane


                        ' Update properties.
                        If intask(intV) = "a" Then AnswerIsCorrect(intV) = Answer.a
                        If intask(intV) = "b" Then AnswerIsCorrect(intV) = Answer.b
                        If intask(intV) = "c" Then AnswerIsCorrect(intV) = Answer.c
                        If intask(intV) = "d" Then AnswerIsCorrect(intV) = Answer.d
                        If intask(intV) = "e" Then AnswerIsCorrect(intV) = Answer.e
                        If intask(intV) = "f" Then AnswerIsCorrect(intV) = Answer.f
                        If intask(intV) = "g" Then AnswerIsCorrect(intV) = Answer.g
                        m_WrittenAnswer(intV) = False

                        If Len(intask(intV)) > 1 Then
                            AnswerIsCorrect(intV) = 0
                            m_WrittenAnswer(intV) = True
                        End If

                        ' This list is only a working copy: m_WrittenAnswer is cleared and rebuilt
                        ' from the reply comparison after this loop.
                        If IsNothing(m_WrittenAnswer) Then
                            ReDim m_WrittenAnswer(0)
                        Else


                            ReDim Preserve m_WrittenAnswer(UBound(m_WrittenAnswer) + 1)
                            Console.WriteLine(m_WrittenAnswer(intV))

                            m_WrittenAnswer(UBound(m_WrittenAnswer)) = m_WrittenAnswer(intV)


                        End If

                        ' Shifts the value up by one before it is appended. The stored number is
                        ' one more than the Answer value found above, and a written answer, or a
                        ' single character that matched no letter, stores 1.
                        AnswerIsCorrect(intV) = AnswerIsCorrect(intV) + 1

                        ' doane starts as an empty string and is only appended to, so this test
                        ' passes for each field. m_CorrectAnswer gets one element per field, in
                        ' order.
                        If doane IsNot Nothing Then
                            Console.WriteLine(AnswerIsCorrect(intV))

                            If IsNothing(m_CorrectAnswer) Then
                                ReDim m_CorrectAnswer(0)
                            Else
                                ReDim Preserve m_CorrectAnswer(UBound(m_CorrectAnswer) + 1)
                            End If
                            m_CorrectAnswer(UBound(m_CorrectAnswer)) = AnswerIsCorrect(intV)

                        End If

                        tempok = tempol + 1
                        TempExt = Mid(TempHtml, tempok, 1)
                        ' '|*' ends the field list, and so does a data block that runs out.
                        If TempExt = "*" Then intV = 1
                        If TempExt = "*" Then tempol = tempol + 2
                        If TempExt = "*" Then Exit Do
                        If tempok > Len(TempHtml) Then Exit Do
                        If TempExt <> "*" Then intV = intV + 1
                        If TempExt <> "*" Then tempol = tempok
                    Loop

                    intV = 0

                    ' The reply field is read one character at a time into reply(0), reply(1) and
                    ' so on, so intV ends as its length.
                    TempExt = Mid(TempHtml, tempol, 1)

                    Do Until TempExt = "|" Or tempol > Len(TempHtml)
                        TempExt = Mid(TempHtml, tempol, 1)
                        reply(intV) = TempExt
                        tempol = tempol + 1
                        TempExt = Mid(TempHtml, tempol, 1)
                        intV = intV + 1
                        intC = intV
                        i = intV - 1
                    Loop


                    ' m_WrittenAnswer is rebuilt with entries 0 to intV. Each entry compares a
                    ' reply character with the correct-answer field of the same index, assigning
                    ' "False" on a match and "True" otherwise. For fields 'a' and 'paris' with
                    ' reply 'ab': index 0 matches (False), 'b' differs from 'paris' (True), and
                    ' index 2 compares two unset strings, which count as equal (False).
                    m_WrittenAnswer = Nothing

                    For temip = 0 To intV

                        If reply(temip) = intask(temip) Then

                            found = "False"

                            If IsNothing(m_WrittenAnswer) Then
                                ReDim m_WrittenAnswer(0)
                            Else
                                ReDim Preserve m_WrittenAnswer(UBound(m_WrittenAnswer) + 1)
                            End If
                            Console.WriteLine(found)

                            m_WrittenAnswer(UBound(m_WrittenAnswer)) = found


                        Else

                            found = "True"

                            If IsNothing(m_WrittenAnswer) Then
                                ReDim m_WrittenAnswer(0)
                            Else
                                ReDim Preserve m_WrittenAnswer(UBound(m_WrittenAnswer) + 1)
                            End If
                            Console.WriteLine(found)

                            m_WrittenAnswer(UBound(m_WrittenAnswer)) = found

                        End If


                    Next

                    GoTo nextone
                End If

' Path for pages without image data: characters up to the next '|' fill both intask and reply from
' index 1, one character each. m_CorrectAnswer and m_WrittenAnswer stay unset on this path.
getitemstrt1:   intV = 1



                ' Arriving from the '#' test with NoImages = 1, the cursor is already on the first
                ' character. Arriving from the alignment step, it sits on the '|' and must move
                ' one on.
                If NoImages = 0 Then tempol = tempol + 1
                NoImages = 0
                TempExt = Mid(TempHtml, tempol, 1)
                Do Until TempExt = "|" Or tempol > Len(TempHtml)
                    TempExt = Mid(TempHtml, tempol, 1)
                    intask(intV) = TempExt
                    reply(intV) = TempExt
                    tempol = tempol + 1
                    TempExt = Mid(TempHtml, tempol, 1)

                    intV = intV + 1
                    intC = intV
                    i = intV - 1

                Loop

' Background image field. A '*' met while reading it ends the method at once with an empty string,
' before the sounds, sizes and per-question arrays are filled.
nextone:        TempExt = ""
                TempPath = ""

                tempol = tempol + 1

                Do Until TempExt = "|" Or tempol > Len(TempHtml)
                    TempExt = Mid(TempHtml, tempol, 1)
                    If TempExt = "*" Then
                        OpenOldQuiz = "" : Exit Function
                    End If

                    TempPath = TempPath & TempExt
                    tempol = tempol + 1
                    TempExt = Mid(TempHtml, tempol, 1)


                Loop

                If TempPath = "ping" Then TempPath = ""

                ' 'ping' was already turned into an empty string, so only a real file name sets a
                ' background, stored with a 'Resources/' prefix.
                If TempPath <> "" Then m_BackgroundImage = "Resources/" & TempPath

                ' When the image is not yet in the user projects Resources\Images folder, it is
                ' looked for in an Images folder beside the opened page and copied over, with
                ' overwriting allowed. If it is in neither place, the background image is dropped.
                If TempPath <> "" Then
                    ' Copy the image to the Images directory of the quiz, if required.
                    ImageFileName = System.IO.Path.GetFileName(TempPath)

                    ' Save filename.
                    QuizPath = ImageFileName

                    ' Store new path.
                    ImageFileName = "\Resources\Images\" & ImageFileName

                    ' Build the string.
                    ImageFileSource = mdlGlobals.UserProjectsFolder & ImageFileName

                    ' Already exists?
                    If isee.FileExists(ImageFileSource) = False Then

                        ' Create the path.
                        ImageFileName = isee.GetParentFolderName(m_Filename)
                        ImageFileName = ImageFileName & "\Images\" & isee.GetFileName(TempPath)

                        ' Check if there is a file in the images directory
                        If isee.FileExists(ImageFileName) Then
                            isee.CopyFile(ImageFileName, ImageFileSource, True)
                        Else
                            ' There is no image, so clear the background image.
                            m_BackgroundImage = ""
                        End If
                    End If
                End If

                ' Sound fields fill ReDimlist from index 1, and index 0 is not used. They are
                ' closed by '|*' like the other sections, and 'ping' means no sound and becomes an
                ' empty string. Only the first two become m_SoundOne and m_SoundTwo.
                SoundIndex = 1
                tempol = tempol + 1
                Dim ReDimlist() As String
                ReDim ReDimlist(5)
soundone:
                TempExt = ""
                Do Until TempExt = "|" Or tempol > Len(TempHtml)
                    TempExt = Mid(TempHtml, tempol, 1)
                    ReDimlist(SoundIndex) = ReDimlist(SoundIndex) & TempExt
                    tempol = tempol + 1
                    TempExt = Mid(TempHtml, tempol, 1)
                Loop
                tempok = tempol + 1
                TempExt = Mid(TempHtml, tempok, 1)
                If TempExt <> "*" Then SoundIndex = SoundIndex + 1
                If TempExt <> "*" Then tempol = tempok
                If TempExt <> "*" Then
                    ' When another sound follows, the field just finished is at SoundIndex - 1.
                    ' The last field is checked after the loop, at SoundIndex.
                    If ReDimlist(SoundIndex - 1) = "ping" Then ReDimlist(SoundIndex - 1) = ""
                End If
                If TempExt <> "*" And tempol <= Len(TempHtml) Then GoTo soundone
                If ReDimlist(SoundIndex) = "ping" Then ReDimlist(SoundIndex) = ""
                m_SoundOne = ReDimlist(1)
                m_SoundTwo = ReDimlist(2)

                TempExt = ""
                ' tempol sits on the '|' before the sounds' '*', so adding 2 reaches the character
                ' after it. A '#' there means explicit image width and height codes follow.
                tempol = tempol + 2
                TempExt = Mid(TempHtml, tempol, 1)
                If TempExt <> "#" Then
                    ' Dummy height and width values.
                    For tempip = 1 To intV - 1
                        ' Indices 1 to intV - 1 get 1215, with intV as left by the correct-answer
                        ' or reply reading above. Index 0 keeps its earlier value.
                        CW(tempip) = 1215
                        CH(tempip) = 1215
                    Next
                    ' Stepping back one lets the +1 at backgroundcolour land on this same
                    ' character, which is then read as the border digit.
                    tempol = tempol - 1
                    GoTo backgroundcolour
                End If
                TempExt = ""
                tempol = tempol + 1
                intV = 0
' Width codes: one digit per question from index 0. A digit d from 1 to 9 gives 21 + 20 × d, so 1
' gives 41 and 9 gives 201, and 0 leaves the entry unchanged.
W1:
                If TempExt = "|" Or tempol > Len(TempHtml) Then GoTo W2
                TempExt = Mid(TempHtml, tempol, 1)
                Dim intW As Integer
                intW = Int(TempExt)
                If intW = 9 Then CW(intV) = 201
                If intW = 8 Then CW(intV) = 181
                If intW = 7 Then CW(intV) = 161
                If intW = 6 Then CW(intV) = 141
                If intW = 5 Then CW(intV) = 121
                If intW = 4 Then CW(intV) = 101
                If intW = 3 Then CW(intV) = 81
                If intW = 2 Then CW(intV) = 61
                If intW = 1 Then CW(intV) = 41
                tempol = tempol + 1
                TempExt = Mid(TempHtml, tempol, 1)
                intV = intV + 1
                GoTo W1
W2:
                TempExt = ""
                intV = 0
                tempol = tempol + 1
' Height codes use the same layout, but d from 0 to 9 gives 61 + 20 × d, so 0 gives 61 and 9 gives
' 241.
HIT3:           If TempExt = "|" Or tempol > Len(TempHtml) Then GoTo getimagecaptions
                TempExt = Mid(TempHtml, tempol, 1)
                intW = Int(TempExt)
                If intW = 9 Then CH(intV) = 241
                If intW = 8 Then CH(intV) = 221
                If intW = 7 Then CH(intV) = 201
                If intW = 6 Then CH(intV) = 181
                If intW = 5 Then CH(intV) = 161
                If intW = 4 Then CH(intV) = 141
                If intW = 3 Then CH(intV) = 121
                If intW = 2 Then CH(intV) = 101
                If intW = 1 Then CH(intV) = 81
                If intW = 0 Then CH(intV) = 61
                tempol = tempol + 1
                TempExt = Mid(TempHtml, tempol, 1)
                intV = intV + 1
                GoTo HIT3
' The caption field is read into TempEx only to move the cursor past it; the text is not stored.
getimagecaptions:
                TempExt = ""
                TempEx = ""
                tempol = tempol + 1
HIT4:           If TempExt = "|" Or tempol > Len(TempHtml) Then GoTo HIT5
                TempExt = Mid(TempHtml, tempol, 1)
                TempEx = TempEx & TempExt
                tempol = tempol + 1
                TempExt = Mid(TempHtml, tempol, 1)
                GoTo HIT4
HIT5:
                ' Get font colour.
                m_FontColour = ""
                TempExt = ""
                ' A '*' right after the caption field's '|' marks a font colour field, read up to
                ' the next '|' into m_FontColour. Without it the colour stays empty.
                TempExt = Mid(TempHtml, tempol + 1, 1)
                If TempExt <> "*" Then GoTo backgroundcolour
                tempol = tempol + 2
NE4:            If TempExt = "|" Or tempol > Len(TempHtml) Then GoTo backgroundcolour
                TempExt = Mid(TempHtml, tempol, 1)
                m_FontColour = m_FontColour & TempExt
                tempol = tempol + 1
                TempExt = Mid(TempHtml, tempol, 1)
                GoTo NE4
backgroundcolour:
                TempExt = ""
                tempol = tempol + 1
                TempExt = Mid(TempHtml, tempol, 1)

                intW = CInt(TempExt)
                ' The border digit: 0 gives intBorder 1, and any other digit gives 0.
                If intW = "0" Then intBorder = 1 Else intBorder = 0

                TempExt = ""
                tempol = tempol + 1

                TempExt = Mid(TempHtml, tempol, 1)
                intW = CInt(TempExt)

            End If

        End If

        ' Create a counter for images.

        For tempip = 0 To nreply1 - 1

            ' Each question's image is resolved to a file in the user projects Resources\Images
            ' folder. If it is absent there, it is copied from a Clips folder beside the opened
            ' page; if it is missing there too, the path becomes 'none'.
            If LCase(IMG(tempip)) <> "none" Then

                ' Copy the image to the Images directory of the quiz, if required.
                ImageFileName = System.IO.Path.GetFileName(IMG(tempip))

                ' Save filename.
                QuizPath = ImageFileName

                ' Store new path.
                ImageFileName = "\Resources\Images\" & ImageFileName

                ' Build the string.
                ImageFileSource = mdlGlobals.UserProjectsFolder & ImageFileName

                ' Already exists?
                If Not isee.FileExists(ImageFileSource) Then
                    ' Create the path.
                    ImageFileName = isee.GetParentFolderName(m_Filename)
                    ImageFileName = ImageFileName + "\Clips\" & isee.GetFileName(IMG(tempip))

                    ' Check if there is a file in the clip directory
                    If isee.FileExists(ImageFileName) Then
                        isee.CopyFile(ImageFileName, ImageFileSource, True)
                    Else
                        ' There is no image, so set to "none".
                        IMG(tempip) = "none" : GoTo NextImageOne
                    End If
                End If

                ' The stored path joins the projects folder and the file name with forward
                ' slashes, while the existence check above used the backslash form.
                IMG(tempip) = mdlGlobals.UserProjectsFolder & "/Resources/Images/" & QuizPath

            End If

NextImageOne:

            ' An image set to 'none' gets zero sizes, whatever codes were read for it.
            If LCase(IMG(tempip)) = "none" Then
                CH(tempip) = 0
                CW(tempip) = 0
            End If

            ' m_Images starts from Nothing here and grows by one per question, so its index
            ' matches tempip. Every entry takes the same border and alignment.
            If IsNothing(m_Images) Then
                ReDim m_Images(0)
            Else
                ReDim Preserve m_Images(UBound(m_Images) + 1)
            End If
            m_Images(tempip).Path = IMG(tempip)
            Console.WriteLine(IMG(tempip))

            m_Images(tempip).Width = CH(tempip)
            m_Images(tempip).Height = CW(tempip)
            m_Images(tempip).Border = intBorder
            m_Images(tempip).Alignment = intch


        Next

        ' This loop and the next ones size the remaining per-question arrays to indices 0 to
        ' nreply1 - 1 with blank defaults. With zero questions they stay Nothing.
        For tempip = 0 To nreply1 - 1
            If IsNothing(m_Hints) Then
                ReDim m_Hints(0) : m_Hints(0) = ""
            Else
                ReDim Preserve m_Hints(tempip) : m_Hints(tempip) = ""
            End If
        Next

        For tempip = 0 To nreply1 - 1
            If IsNothing(m_Critical) Then
                ReDim m_Critical(0) : m_Critical(0) = 0
            Else
                ReDim Preserve m_Critical(tempip) : m_Critical(tempip) = 0
            End If
        Next

        ' AnsTips is two-dimensional with a first dimension of 0 to 7. ReDim Preserve can change
        ' only the last dimension, which here follows the question index.
        For TempC = 0 To nreply1 - 1
            If IsNothing(AnsTips) Then
                ReDim AnsTips(7, 0)
            Else
                ReDim Preserve AnsTips(7, TempC)
            End If
        Next

        For tempip = 0 To nreply1 - 1
            If IsNothing(QuestionExplanation) Then
                ReDim QuestionExplanation(0)
            Else
                ReDim Preserve QuestionExplanation(tempip)
            End If
        Next

                For tempip = 0 To nreply1 - 1
                    If IsNothing(MultiAnswers) Then
                        ReDim MultiAnswers(0)
                    Else
                        ReDim Preserve MultiAnswers(tempip)
                    End If
                    MultiAnswers(tempip) = False
                Next


        ' Reaching this point, including after a known-other-template message, returns an empty
        ' string.
        OpenOldQuiz = "" : Exit Function ' All done.
    End Function

#End Region

End Class
