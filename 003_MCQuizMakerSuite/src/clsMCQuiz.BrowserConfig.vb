' Prepares generated quiz HTML and checks a quiz project's files before output. StripHTML turns a
' line into plain text. BrowserConfig checks for twelve marker comments in the quiz script and,
' depending on m_Timeout, either deletes only the markers or replaces each marked block with a
' fixed stub. IncludeLocalHost and IncludeQRM both insert the ADDQRM resource at an anchor chosen
' by quiz number and then fill in the user name and quiz title. CheckFilesPresent uses Scripting's
' FileSystemObject to test each needed file in turn and returns the first path it can't find, or
' "ok".
Imports Scripting

Partial Public Class clsMCQuiz
    Implements IMCQuiz

#Region "Enumerators"
    ''' <summary>
    ''' Fixed integers, so code that stores the marker as a number depends on Has_Image being 0 and
    ''' No_Image being -1.
    ''' </summary>
    Public Enum ImageMarker
        Has_Image = 0
        No_Image = -1
    End Enum
    ''' <summary>
    ''' Three window modes numbered 0 to 2 in the order listed.
    ''' </summary>
    Public Enum BrowserWindowSize
        Normal = 0
        MaximisedNoToolbar = 1
        Fullscreen = 2
    End Enum
    ''' <summary>
    ''' Numbered 0 to 2 from left to right, the same range an Integer field such as
    ''' structPicture.Alignment would carry.
    ''' </summary>
    Public Enum PicAlignment
        Picture_Left = 0
        Picture_Middle = 1
        Picture_Right = 2
    End Enum
#End Region

#Region "Variables"

#End Region

#Region "Structures"

    ''' <summary>
    ''' Wraps a single answer string.
    ''' </summary>
    Public Structure structAnswer
        Dim Answer As String
    End Structure

    ''' <summary>
    ''' Groups the message, number, module name and line of one error so they can be passed around
    ''' as one value.
    ''' </summary>
    Public Structure structError
        Dim Message As String
        Dim ErrorNumber As Integer
        Dim ModuleName As String
        Dim Line As Integer
    End Structure

    ''' <summary>
    ''' Holds the file path, size, border and alignment of one picture.
    ''' </summary>
    Public Structure structPicture
        Dim Path As String
        Dim Width As Integer
        Dim Height As Integer
        Dim Border As Integer
        Dim Alignment As Integer
    End Structure

#End Region

#Region "General Methods"

    ''' <summary>
    ''' Each pass cuts from the first "&lt;" to the next "&gt;" after it, then the entities and
    ''' stray comment markers are dropped, so "a&lt;b&gt;c&lt;/b&gt;" gives "ac".
    ''' </summary>
    Public Function StripHTML(ByVal line As String) As String
        Dim StartPos1, StartPos2, TagStart As Integer
        StartPos1 = 1
        ' InStr is 1-based and returns 0 when nothing is found, so a positive StartPos1 means the
        ' line holds at least one "<".
        StartPos1 = InStr(StartPos1, line, "<")
        If InStr(line, ">") = 0 Then StartPos1 = 0 'check that there is end char or it will be an endless loop. InStr will continue to find it.
        Do While StartPos1 > 0
            ' InStr only decides whether to keep looping, while the cut uses 0-based IndexOf and
            ' always removes the first tag left in the string.
            TagStart = line.IndexOf("<")
            StartPos2 = line.IndexOf(">", TagStart + 1)
            ' A "<" with no ">" after it ends the loop and is left as it is: "a>b<c" passes the
            ' check above, but IndexOf finds no ">" after position 3, so the text comes back
            ' unchanged.
            If StartPos2 = -1 Then Exit Do
            line = line.Remove(TagStart, (StartPos2 + 1) - TagStart) 'REMOVE WHOLE HTML BLOCK
            ' Searching from the old position is enough, because the tag just removed held the
            ' first "<", so nothing before it can hold another. If the line is now shorter than
            ' that position, InStr returns 0 and the loop stops.
            StartPos1 = InStr(StartPos1, line, "<") 'SEARCH FOR ANOTHER HTML TAG
        Loop
        ' Entities go after the tags, and "&nbsp;" goes before "&nbsp" so no ";" is left behind.
        ' They are dropped, not turned into spaces, so "a&nbsp;b" gives "ab".
        line = Replace(line, "&nbsp;", "")
        line = Replace(line, "&nbsp", "")
        ' Whole comments were already cut out as tags above, so these two calls only catch
        ' leftover fragments, such as a "-->" with no "<" before it.
        line = Replace(line, "<!--", "")
        line = Replace(line, "-->", "")
        StripHTML = line
    End Function

    ''' <summary>
    ''' Returns the literal "failure" unless all twelve markers are present. Otherwise it returns
    ''' the script with the markers handled in six pairs: 1–2, 3–4 and so on up to 11–12.
    ''' </summary>
    Public Function BrowserConfig(ByVal line As String) As String

        ' The leading "//" makes each marker a script line comment. Each odd marker opens a block
        ' and the even one after it closes that block.
        Const element1 As String = "//<!--BROWSERCHECK#1-->"
        Const element2 As String = "//<!--BROWSERCHECK#2-->"
        Const element3 As String = "//<!--BROWSERCHECK#3-->"
        Const element4 As String = "//<!--BROWSERCHECK#4-->"
        Const element5 As String = "//<!--BROWSERCHECK#5-->"
        Const element6 As String = "//<!--BROWSERCHECK#6-->"
        Const element7 As String = "//<!--BROWSERCHECK#7-->"
        Const element8 As String = "//<!--BROWSERCHECK#8-->"
        Const element9 As String = "//<!--BROWSERCHECK#9-->"
        Const element10 As String = "//<!--BROWSERCHECK#10-->"
        Const element11 As String = "//<!--BROWSERCHECK#11-->"
        Const element12 As String = "//<!--BROWSERCHECK#12-->"

        Dim buffer As String = ""
        Dim NewText As String = ""
        Dim Start As Integer = 0
        Dim Endpos As Integer = 0

        '************************** CHECKS ALL SCRIPT ELEMENTS ******************************

        If InStr(line, element1) = 0 Then
            ' All twelve markers are checked before anything is changed, so a missing marker gives
            ' "failure" and never a half-rewritten page. Callers must test for that string.
            Return "failure"
        End If

        If InStr(line, element2) = 0 Then
            Return "failure"
        End If

        If InStr(line, element3) = 0 Then
            Return "failure"
        End If

        If InStr(line, element4) = 0 Then
            Return "failure"
        End If

        If InStr(line, element5) = 0 Then
            Return "failure"
        End If

        If InStr(line, element6) = 0 Then
            Return "failure"
        End If

        If InStr(line, element7) = 0 Then
            Return "failure"
        End If

        If InStr(line, element8) = 0 Then
            Return "failure"
        End If

        If InStr(line, element9) = 0 Then
            Return "failure"
        End If

        If InStr(line, element10) = 0 Then
            Return "failure"
        End If

        If InStr(line, element11) = 0 Then
            Return "failure"
        End If

        If InStr(line, element12) = 0 Then
            Return "failure"
        End If


        ' Every marker is known to be present at this point. This branch keeps the script between
        ' the markers and only deletes the markers themselves, and Replace also removes any
        ' repeated copies.
        If m_Timeout = True Then

            If InStr(line, element1) <> 0 Then
                line = Replace(line, element1, "")
            End If

            If InStr(line, element2) <> 0 Then
                line = Replace(line, element2, "")
            End If

            If InStr(line, element3) <> 0 Then
                line = Replace(line, element3, "")
            End If

            If InStr(line, element4) <> 0 Then
                line = Replace(line, element4, "")
            End If

            If InStr(line, element5) <> 0 Then
                line = Replace(line, element5, "")
            End If

            If InStr(line, element6) <> 0 Then
                line = Replace(line, element6, "")
            End If

            If InStr(line, element7) <> 0 Then
                line = Replace(line, element7, "")
            End If

            If InStr(line, element8) <> 0 Then
                line = Replace(line, element8, "")
            End If

            If InStr(line, element9) <> 0 Then
                line = Replace(line, element9, "")
            End If

            If InStr(line, element10) <> 0 Then
                line = Replace(line, element10, "")
            End If

            If InStr(line, element11) <> 0 Then
                line = Replace(line, element11, "")

            End If

            If InStr(line, element12) <> 0 Then
                line = Replace(line, element12, "")
            End If

            ' Returns here, so the stub rewriting below runs only when m_Timeout is False.
            Return line

        Else
            ' Each pair is handled the same way. The text from the start of the odd marker up to
            ' the even marker is swapped for NewText, and then the even marker is deleted.
            NewText = "function closeWindow() {top.close();}"

            Start = InStr(line, element1)
            Endpos = InStr(line, element2)
            ' Mid is 1-based and both bounds come from InStr, so buffer includes the odd marker
            ' but not the even one. For "X" + element1 + "code" + element2 + "Y", Start is 2 and
            ' Endpos is 29 because element1 is 23 characters, so buffer is element1 + "code". The
            ' result becomes "X" + NewText + "Y". If the even marker came first, the length would
            ' be negative and Mid would raise an error.
            buffer = Mid(line, Start, Endpos - Start)
            ' Replace swaps every occurrence of buffer, not just the one at Start.
            line = Replace(line, buffer, NewText)
            line = Replace(line, element2, "")

            Start = InStr(line, element3)
            Endpos = InStr(line, element4)
            ' The second pair gets an empty NewText, so the block between markers 3 and 4 is
            ' deleted outright.
            NewText = ""
            buffer = Mid(line, Start, Endpos - Start)
            line = Replace(line, buffer, NewText)
            line = Replace(line, element4, "")

            ' Positions are looked up again for each pair because the replacements before have
            ' changed the length of the string.
            Start = InStr(line, element5)
            Endpos = InStr(line, element6)
            ' StatusQuo now only calls doit, which the last pair turns into a function that just
            ' returns, so the two stubs together do nothing.
            NewText = "function StatusQuo(){doit();}"
            buffer = Mid(line, Start, Endpos - Start)
            line = Replace(line, buffer, NewText)
            line = Replace(line, element6, "")

            Start = InStr(line, element7)
            Endpos = InStr(line, element8)
            NewText = "function goLoca(){return;}"
            buffer = Mid(line, Start, Endpos - Start)
            line = Replace(line, buffer, NewText)
            line = Replace(line, element8, "")

            Start = InStr(line, element9)
            Endpos = InStr(line, element10)
            ' The stub clears warning and sends the page to about:blank.
            NewText = "function wclose(){warning=false;location.replace('about:blank');return;}"
            buffer = Mid(line, Start, Endpos - Start)
            line = Replace(line, buffer, NewText)
            line = Replace(line, element10, "")

            Start = InStr(line, element11)
            Endpos = InStr(line, element12)
            NewText = "function doit(){return;}"
            buffer = Mid(line, Start, Endpos - Start)
            line = Replace(line, buffer, NewText)
            line = Replace(line, element12, "")
        End If

        Return line

    End Function

    ''' <summary>
    ''' Works like IncludeQRM but reads LocalHostUserName, and it also points the form's post
    ''' address at LocalHostLocation.
    ''' </summary>
    Private Function IncludeLocalHost(ByVal NewQuizText As String, ByVal QuizNumber As Integer) As String
        Dim StartPos1, StartPos2, bodyelementcount As Integer
        Dim StrippedLine, NewText, QRMFileName As String
        Dim ResourceContent, AnchorBufferString As String
        Dim ReplaceString As String = ""
        Dim ResourceString As String = ""

        StartPos1 = 0
        StartPos2 = 0
        StrippedLine = ""
        NewText = ""
        QRMFileName = ""
        AnchorBufferString = ""
        bodyelementcount = 0
        NewText = NewQuizText
        QRMFileName = "ADDQRM.txt"

        ' GET THE TEMPLATE TEXT FROM THE PROGRAMS ASSEMBLY
        ResourceContent = My.Resources.ADDQRM

        'CONVERT FROM BINARY TO STRING
        ResourceString = BinarytoString(ResourceContent)

        Dim CommandText As String
        CommandText = ""

        'ADD SCRIPT TO NEWTEXT AT A SPECIFIED PLACE

        If QuizNumber = 1 Then
            ' The anchor is put back in front of the template, so the anchor survives and the
            ' template lands right after it. Every copy of the anchor gets its own copy of the
            ' template.
            ResourceString = "<!--ANCHOR#43-->" & ResourceString
            ' Both quiz-number branches start from NewQuizText, and at most one can match. Any
            ' other QuizNumber leaves the text unchanged here, but the steps below still run.
            NewText = Replace(NewQuizText, "<!--ANCHOR#43-->", ResourceString)
        End If

        If QuizNumber = 2 Then
            ResourceString = "<!--ANCHOR#38-->" & ResourceString
            NewText = Replace(NewQuizText, "<!--ANCHOR#38-->", ResourceString)
        End If

        If LocalHostUserName <> "" Then
            ' The name is trimmed, lowercased and has each single quote escaped as \' so it stays
            ' inside the script's quoted string: " O'Neil" becomes o\'neil. If the placeholder
            ' text doesn't match exactly, nothing changes.
            CommandText = "window.document.forms.host.QA.value='" & Replace(Trim(LCase(LocalHostUserName)), "'", "\'") & "';"
            NewText = Replace(NewText, "window.document.forms.host.QA.value='myusername';", CommandText)
        End If

        ' Any error while building the title line is swallowed, and NewText keeps the placeholder.
        Try

            CommandText = "window.document.forms.host.QN.value='" & Replace(Trim(m_QuizTitle), "'", "\'") & "';"
            NewText = Replace(NewText, "window.document.forms.host.QN.value=quiztitle;", CommandText)
        Catch
        End Try

        ' Every copy of the built-in collection address is swapped for LocalHostLocation, whatever
        ' QuizNumber was passed.
        ReplaceString = "http://www.velbenor.com/cgi-bin/dbcollect.pl"
        ResourceString = LocalHostLocation
        NewText = Replace(NewText, ReplaceString, ResourceString)

        IncludeLocalHost = NewText
    End Function

    ''' <summary>
    ''' Inserts the template and fills in the user name and quiz title in the same way as
    ''' IncludeLocalHost, but uses DataBaseUserName and leaves the post address as it is.
    ''' </summary>
    Private Function IncludeQRM(ByVal NewQuizText As String, ByVal QuizNumber As Integer) As String
        Dim StartPos1, StartPos2, bodyelementcount As Integer
        Dim StrippedLine, NewText, QRMFileName As String
        Dim ResourceContent, AnchorBufferString As String

        StartPos1 = 0
        StartPos2 = 0
        StrippedLine = ""
        NewText = ""
        QRMFileName = ""
        AnchorBufferString = ""
        bodyelementcount = 0
        NewText = NewQuizText
        QRMFileName = "ADDQRM.txt"

        ' GET THE TEMPLATE TEXT FROM THE PROGRAMS RESOURCES
        ResourceContent = My.Resources.ADDQRM
        ' The converted text is stored back into the same variable, so ResourceContent holds the
        ' text version from here on.
        ResourceContent = BinarytoString(ResourceContent)

        Dim CommandText As String
        CommandText = ""

        'ADD SCRIPT TO NEWTEXT AT A SPECIFIED PLACE
        If QuizNumber = 1 Then
            ' The anchor is kept in front of the template for the same reason as in
            ' IncludeLocalHost.
            ResourceContent = "<!--ANCHOR#43-->" & ResourceContent
            NewText = Replace(NewQuizText, "<!--ANCHOR#43-->", ResourceContent)
        End If

        If QuizNumber = 2 Then
            ResourceContent = "<!--ANCHOR#38-->" & ResourceContent
            NewText = Replace(NewQuizText, "<!--ANCHOR#38-->", ResourceContent)
        End If

        ' An empty DataBaseUserName leaves the placeholder user name in the script.
        If DataBaseUserName <> "" Then
            CommandText = "window.document.forms.host.QA.value='" & Replace(Trim(LCase(DataBaseUserName)), "'", "\'") & "';"
            NewText = Replace(NewText, "window.document.forms.host.QA.value='myusername';", CommandText)
        End If

        Try
            ' The title's single quotes are escaped so the script string stays valid. Any error
            ' leaves the placeholder in place.
            CommandText = "window.document.forms.host.QN.value='" & Replace(Trim(m_QuizTitle), "'", "\'") & "';"
            NewText = Replace(NewText, "window.document.forms.host.QN.value=quiztitle;", CommandText)
        Catch
        End Try

        Return NewText

    End Function

    'THIS CREATES A RANDOM 6 BYTE STRING WITh DC IN FRONT FOR USE AS RANDOM FILENAMES
    Public Function RandomFunction() As String
        ' Rnd gives a value from 0 up to but not including 1, and CInt rounds, so i runs from 1 to
        ' 10000.
        Dim i As Long = CInt(Rnd() * 9999) + 1
        Dim returnvalue As String
        ' The value is padded and the last four digits are kept: 7 gives "DC0007", and 10000 gives
        ' "DC0000". The result is always six characters.
        returnvalue = "DC" & Right("0000" & i, 4)
        Return returnvalue
    End Function

    ''' <summary>
    ''' Before each test the candidate path is stored in the function's return value, so an early
    ''' Return reports the file that failed. "ok" comes back only when every check passes.
    ''' </summary>
    Public Function CheckFilesPresent() As String
        Dim i As Integer
        Dim fs As IFileSystem3
        ' The file checks use Scripting's FileSystemObject through its IFileSystem3 interface.
        fs = New FileSystemObject
        Dim File, MediaType As String
        ' CHECK THAT ALL THE QUESTION IMAGES ARE PRESENT
        ' IF NOT RETURN PATH TO THE PROJECT, AS AN IMAGE IS PROBABLY MISSING

        For i = 0 To UBound(m_Images)
            ' UBound needs m_Images to be allocated. A path of "none", in any case, means the
            ' question has no image.
            File = m_Images(i).Path
            ' The path is recorded before the media-type swap below, so a failure reports the path
            ' as stored, not the one that was tested.
            CheckFilesPresent = File
            If LCase(File) <> "none" Then
                ' When GetMediaType returns anything other than "ok", that text replaces the last
                ' eight characters of the path before the existence test.
                MediaType = GetMediaType(File)
                If MediaType <> "ok" Then
                    File = Mid(File, 1, Len(File) - 8)
                    File = File & MediaType
                End If

                If fs.FileExists(File) = False Then
                    Return CheckFilesPresent
                End If
            End If
        Next

        'CHECK THAT ALL THE NAVIGATION IMAGES ARE PRESENT


        If IsNothing(PropertiesImages) = True Then
            'GO PAST THIS STEP
        Else
            'CHECK FOR INTERFACE IMAGES
            For i = 0 To UBound(PropertiesImages)
                ' Entries are bare file names looked up under Resources\Images. A failure returns
                ' the bare name, not the full path.
                File = PropertiesImages(i)
                CheckFilesPresent = File
                ' In Visual Basic an empty string equals Nothing, so blank and missing entries are
                ' both skipped.
                If File <> "" And File <> Nothing Then
                    If fs.FileExists(UserProjectsFolder & "\Resources\Images\" & File) = False Then
                        Return CheckFilesPresent
                    End If
                End If
            Next
        End If

        'CHECKS THAT ONE OF THE BACKGROUND FILES IS PRESENT
        File = m_BackgroundImage
        ' A blank background, "none" in any case, or exactly "silver" needs no file. Any other
        ' value is a path relative to UserProjectsFolder.
        If File <> "" And LCase(File) <> "none" And File <> "silver" Then
            CheckFilesPresent = UserProjectsFolder & "\" & File
            If fs.FileExists(UserProjectsFolder & "\" & File) = False Then
                Return CheckFilesPresent
            End If
        End If

        ' These navigation images are needed only for the Playtime program type, and they are
        ' checked in the order listed.
        If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
            'CHECK FOR NAVIGATION IMAGES
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\1a.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\1a.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\2a.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\2a.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\3a.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\3a.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\bulb.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\bulb.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\money2.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\money2.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\p1.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\p1.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\p2.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\p2.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\p3.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\p3.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\p4.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\p4.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\p5.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\p5.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\play1.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\play1.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\play2.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\play2.gif") = False Then
                Return CheckFilesPresent
            End If

            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\quest.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\quest.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\w1.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\w1.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\w2.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\w2.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\w3.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\w3.gif") = False Then
                Return CheckFilesPresent
            End If

            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\w4.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\w4.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\w5.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\w5.gif") = False Then
                Return CheckFilesPresent
            End If
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\w6.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\w6.gif") = False Then
                Return CheckFilesPresent
            End If

            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\img6.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\img6.gif") = False Then
                Return CheckFilesPresent
            End If
        End If

        ' The four scroller images are needed only for the Revision program type.
        If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
            'CHECK FOR NAVIGATION IMAGES USED WITH SCROLLER TEMPLATES ONLY
            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\scroller_up.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\scroller_up.gif") = False Then
                Return CheckFilesPresent
            End If

            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\scroller_up_button.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\scroller_up_button.gif") = False Then
                Return CheckFilesPresent
            End If

            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\scroller_down.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\scroller_down.gif") = False Then
                Return CheckFilesPresent
            End If

            CheckFilesPresent = UserProjectsFolder & "\Resources\Images\scroller_down_button.gif"
            If fs.FileExists(UserProjectsFolder & "\Resources\Images\scroller_down_button.gif") = False Then
                Return CheckFilesPresent
            End If
        End If

        'THESE ARE REQUIRED BY ALL TEMPLATES
        CheckFilesPresent = UserProjectsFolder & "\Resources\Images\arrow1.gif"
        ' These images are checked for every program type.
        If fs.FileExists(UserProjectsFolder & "\Resources\Images\arrow1.gif") = False Then
            Return CheckFilesPresent
        End If

        CheckFilesPresent = UserProjectsFolder & "\Resources\Images\correct.gif"
        If fs.FileExists(UserProjectsFolder & "\Resources\Images\correct.gif") = False Then
            Return CheckFilesPresent
        End If
        CheckFilesPresent = UserProjectsFolder & "\Resources\Images\incorrect.gif"
        If fs.FileExists(UserProjectsFolder & "\Resources\Images\incorrect.gif") = False Then
            Return CheckFilesPresent
        End If
        CheckFilesPresent = UserProjectsFolder & "\Resources\Images\f.gif"
        If fs.FileExists(UserProjectsFolder & "\Resources\Images\f.gif") = False Then
            Return CheckFilesPresent
        End If
        CheckFilesPresent = UserProjectsFolder & "\Resources\Images\missing.gif"
        If fs.FileExists(UserProjectsFolder & "\Resources\Images\missing.gif") = False Then
            Return CheckFilesPresent
        End If
        CheckFilesPresent = UserProjectsFolder & "\Resources\Images\info.gif"
        If fs.FileExists(UserProjectsFolder & "\Resources\Images\info.gif") = False Then
            Return CheckFilesPresent
        End If

        'COMMON TO ALL TEMPLATES
        CheckFilesPresent = UserProjectsFolder & "\Resources\Sounds\tt.wav"
        ' The sound file is checked for every program type.
        If fs.FileExists(UserProjectsFolder & "\Resources\Sounds\tt.wav") = False Then
            Return CheckFilesPresent
        End If


        'CHECKS THAT THE FIRST SOUND FILE IS PRESENT
        If m_SoundOne <> "" And LCase(m_SoundOne) <> "none" And m_SoundOne <> Nothing Then
            ' Sound paths are relative to UserProjectsFolder. A blank value or "none", in any
            ' case, skips the check.
            CheckFilesPresent = UserProjectsFolder & "\" & m_SoundOne
            If fs.FileExists(UserProjectsFolder & "\" & m_SoundOne) = False Then
                Return CheckFilesPresent
            End If
        End If

        'CHECKS THAT THE 2ND SOUND FILE IS PRESENT
        If m_SoundTwo <> "" And LCase(m_SoundTwo) <> "none" And m_SoundTwo <> Nothing Then
            CheckFilesPresent = UserProjectsFolder & "\" & m_SoundTwo
            If fs.FileExists(UserProjectsFolder & "\" & m_SoundTwo) = False Then
                Return CheckFilesPresent
            End If
        End If

        'IF ALL TESTS PASS RETURN 'OK' TO QUIZ MAKER PROGRAM
        Return "ok"
    End Function

#End Region

End Class
