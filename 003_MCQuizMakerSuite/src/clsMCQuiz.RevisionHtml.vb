' Turns a quiz held in this class's fields into a revision web page by loading an HTML template
' and editing it at marker comments. The template comes from an embedded resource or, for
' registered users, from the Templates folder of the user projects folder. The method then checks
' the template, patches it for window mode, language, tooltips, question count, hints, answers,
' questions, background, media and maths, and saves the page with mdlFileAccess.SaveTempFile. What
' it returns is a plain-text numbered listing of the questions, so callers get the page only
' through the saved file. Failures report progress 10 to the background worker selected by
' WhichBackgroundWorker, show a message, clear ReleaseMe and BackGroundWorkerSuccess, and return
' an empty string.
Imports System.IO

Partial Public Class clsMCQuiz
    Implements mdlIQuiz.IMCQuiz

    ''' <summary>
    ''' PrintPrepare picks the mode. Any value containing "Edit" returns a raw template resource.
    ''' Every other value builds and saves the page and is then overwritten with the text listing
    ''' that is returned. The result is "55" when an unregistered user asks for an Edit template,
    ''' and "" after any failure path.
    ''' </summary>
    Public Function makeRevisionHTML(ByVal PrintPrepare As String) As String
        Dim IECheck2, IE, answ, BHtml As Integer
        ' Both flags start True, and every failure exit below sets both to False before returning
        ' "". Callers can therefore tell success from failure by the flags as well as by the empty
        ' return.
        ReleaseMe = True
        BackGroundWorkerSuccess = True

        Dim mhtml As Integer
        Dim C3 As Integer
        Dim CounterBackgroundCheck As Integer
        Dim OO As Integer
        Dim marX As Integer
        Dim z As Integer
        Dim m As Integer
        Dim mysaver As Integer
        Dim imgIndex As Integer
        Dim myNum As Integer
        Dim myDT As Integer
        Dim mx As Integer
        Dim BC1 As Integer = 0
        Dim QuestionCount As Integer
        Dim wwhichfunc As Integer
        Dim a51 As Object
        Dim x, y As Object
        Dim mytimerVar As Object
        Dim PeeU As String = ""
        Dim PeeV As String = ""
        Dim myAm As String = ""
        Dim CutMe As String = ""
        Dim NumberWord As String = ""
        Dim FullScreen As String
        Dim myZX As String
        Dim myImage As String
        Dim myImage2 As String
        Dim myFile As String = ""
        Dim myW As String = ""
        Dim myBox3 As String
        Dim myScript As String = ""
        Dim imageChoice As String = ""
        Dim AlertText As String = ""
        Dim SurelyNot As String
        Dim OneImage As String
        Dim mybaked As String = ""
        Dim myRay As String
        Dim Ben As String
        Dim Mac As String
        Dim kk As String
        Dim MyU As String
        Dim mypath2 As String = ""
        Dim answerString As String = ""
        Dim saveitBin As String = ""
        Dim mypicker As String = ""
        Dim myX As String
        Dim TopText As String
        Dim MShow As String
        Dim MClose As String
        Dim Ext As String
        Dim myY As String
        Dim mytest As String
        Dim wwImage As String
        Dim MathDetected As Boolean = False
        Dim MediaDetected As Boolean = False
        Dim newCode As Boolean = False
        Dim mneFileCol As New Scripting.FileSystemObject
        Dim AnswerContainer(10) As String
        Dim BrowserWind As Integer = m_BrowserWindow
        Dim Question3() As String
        Dim TopicalHints() As String
        Dim ansQ() As String
        Dim MuchoStuff() As String
        Dim VarLine() As String
        Dim fread As MessageFormOK

        ' Edit mode never touches the quiz data. Edit1 and Edit3 both give the same template. A
        ' value such as "EditX" matches none of the five checks, so the empty string that mypicker
        ' was set to is returned.
        If InStr(PrintPrepare, "Edit") > 0 Then
            If Not RegisteredUser Then
                fread = New MessageFormOK
                fread.Label1.Text = ResourcesManager.GetString("editMessage.Text")
                fread.ShowDialog()
                ' Return "55" stops here, so the Edit template choices below are only reached by
                ' registered users.
                answ = 55
                Return "55"
            End If
            If PrintPrepare = "Edit1" Then
                mypicker = My.Resources.RMCTemplate
            End If

            If PrintPrepare = "Edit2" Then
                mypicker = My.Resources.EMCTemplate
            End If

            If PrintPrepare = "Edit3" Then
                mypicker = My.Resources.RMCTemplate
            End If
            If PrintPrepare = "Edit4" Then
                mypicker = My.Resources.TaskManager
            End If
            If PrintPrepare = "Edit5" Then
                mypicker = My.Resources.PTTemplate
            End If

            PrintPrepare = mypicker
            Return PrintPrepare
        End If

        ' The working arrays get one more slot than m_Question. Index m_Question.Length is
        ' therefore valid, which the ANSWER loop needs when it writes index m + 1.
        ReDim Question3(m_Question.Length)
        ReDim TopicalHints(m_Question.Length)
        ReDim ansQ(m_Question.Length)

        ' wwhichfunc is the last question index that gets processed. It is capped at 149, so at
        ' most 150 questions are used. If that last slot has no question text or no first answer,
        ' it drops by one: with 10 slots and slot 9 blank, it becomes 8. Only one trailing blank
        ' is dropped here.
        wwhichfunc = m_Question.Length - 1
        If wwhichfunc > 149 Then wwhichfunc = 149
        If m_Question(wwhichfunc) = "" Or Answers(wwhichfunc, 0) = "" Then wwhichfunc -= 1

        For QuestionCount = 0 To wwhichfunc
            ' Every ansQ entry gets the same tag-stripped quiz title. Later steps may convert
            ' these entries and use them as the page heading.
            ansQ(QuestionCount) = StripHTML(m_QuizTitle)
        Next QuestionCount

        TopText = StripHTML(m_QuizTitle)
        ' SaveOption 3 later switches the MHT flag in the page. SaveOption 8 gives IE = 1 and
        ' SaveOption 9 gives IE = 2. Any non-zero IE makes image paths bare file names and forces
        ' FULL=0, and IE = 2 also removes the close link and skips the task manager edit.
        If SaveOption = 3 Then BHtml = 1
        If SaveOption = 8 Then IE = 1
        If SaveOption = 9 Then IE = 2
        ' From here to the end of the method, any runtime error jumps to FolderProblem. That
        ' includes a string cut with a negative length when a template marker is missing, so a
        ' broken template usually ends in the "Revision Template is missing" message.
        On Error GoTo FolderProblem

        ' Unregistered users never read or write the Templates folder. They get the embedded
        ' template at TempProblem and must then pass the length check.
        If Not RegisteredUser Then GoTo TempProblem 'returns the saved template

        If RegisteredUser Then
            ' Ends as soon as RMCTemplate.html exists in the Templates folder. Otherwise the
            ' embedded template is written there and the loop checks again. A failed write raises
            ' an error, which On Error sends to FolderProblem.
            Do
                If Not RegisteredUser Then GoTo TempProblem
                saveitBin = UserProjectsFolder & "\Templates\RMCTemplate.html"
                If Dir(saveitBin) <> "" Then Exit Do
                mypicker = My.Resources.RMCTemplate

                'WRITES THE UPDATE
                saveitBin = UserProjectsFolder & "\Templates\RMCTemplate.html"
                If Dir(saveitBin) <> "" Then
                    File.Delete(saveitBin)
                    Dim mytext As New StreamWriter(saveitBin)
                    mytext.WriteLine(mypicker)
                    mytext.Close()
                Else
                    Dim mytext1 As New StreamWriter(saveitBin)
                    mytext1.WriteLine(mypicker)
                    mytext1.Close()
                End If
            Loop
            ' The template is read back from disk, so a registered user's edits to
            ' RMCTemplate.html take effect.
            Dim reader1 As New IO.StreamReader(saveitBin) 'this will let updates work OK without having to update the version
            mypicker = reader1.ReadToEnd
            reader1.Close()
            GoTo happyExit
        End If

' Shared failure exit for runtime errors. It reports progress 10 to whichever of the five workers
' is active and pauses 100 ms so the worker can handle the report before the modal message box
' opens.
FolderProblem:
        Unicode.UnicodeBackAgain("Me")
        If WhichBackgroundWorker = 1 Then
            phpWorker.ReportProgress(10)
        End If
        If WhichBackgroundWorker = 2 Then
            EBookWorker.ReportProgress(10)
        End If
        If WhichBackgroundWorker = 3 Then
            htmlWorker.ReportProgress(10)
        End If
        If WhichBackgroundWorker = 4 Then
            mhtWorker.ReportProgress(10)
        End If
        If WhichBackgroundWorker = 5 Then
            EBookCollectionWorker.ReportProgress(10)
        End If
        Threading.Thread.Sleep(100)

        MsgBox("The Revision Template is missing or cannot be compiled." & vbNewLine & "Please check your quiz entries and try again." & vbNewLine & "Your present work has been saved as " & Chr(39) & "temp.MCQuiz" & Chr(39) & " in your " & Chr(39) & "My Quizzes" & Chr(39) & " projects folder." & vbNewLine & "If the Template has been corrupted, it may be necessary to re-install the program!", MsgBoxStyle.Exclamation, "MC Quiz Maker")
        ' answ = 20 only marks this path. The caller sees the empty return and the two False
        ' flags.
        answ = 20
        BackGroundWorkerSuccess = False
        ReleaseMe = False
        Return ""

' The embedded template, which the code then falls through to happyExit with.
TempProblem:
        mypicker = My.Resources.RMCTemplate

happyExit:
        ' Registered users skip the length check because their template may have been edited. They
        ' get a version check at eString instead.
        If RegisteredUser Then GoTo eString 'for registered users go straight to the version check

        ' The unregistered template must be between 71600 and 71700 characters long, inclusive. A
        ' length of 71650 goes on to eString, while 72000 or 70000 falls through into TooBad.
        mhtml = Len(mypicker)
        If Not (mhtml < 71600 Or mhtml > 71700) Then GoTo eString

TooBad:
        Unicode.UnicodeBackAgain("Me")
        answ = 55
        If WhichBackgroundWorker = 1 Then
            phpWorker.ReportProgress(10)
        End If
        If WhichBackgroundWorker = 2 Then
            EBookWorker.ReportProgress(10)
        End If
        If WhichBackgroundWorker = 3 Then
            htmlWorker.ReportProgress(10)
        End If
        If WhichBackgroundWorker = 4 Then
            mhtWorker.ReportProgress(10)
        End If
        If WhichBackgroundWorker = 5 Then
            EBookCollectionWorker.ReportProgress(10)
        End If
        Threading.Thread.Sleep(100)

        MsgBox("The Multiple Choice Template is missing or seems to have been corrupted!" & vbNewLine & "Please repair it or re-install the program." & vbNewLine & "Your present work has been saved as " & Chr(39) & "temp.MCQuiz" & Chr(39) & " in your " & Chr(39) & "My Quizzes" & Chr(39) & " projects folder." & vbNewLine & "Please note that editing the templates is only allowed in the registered version!", MsgBoxStyle.Exclamation, "MC Quiz Maker")

        BackGroundWorkerSuccess = False
        ReleaseMe = False
        Return ""

eString:
        If RegisteredUser Then
            ' A registered template without the ***Version18*** text counts as outdated, and the
            ' user is asked whether to replace it.
            mhtml = InStr(mypicker, "***Version18***")
            If mhtml = 0 Then 'OLD MODIFIED EARLY USER TEMPLATE!!
                If WhichBackgroundWorker = 1 Then
                    phpWorker.ReportProgress(10)
                End If
                If WhichBackgroundWorker = 2 Then
                    EBookWorker.ReportProgress(10)
                End If
                If WhichBackgroundWorker = 3 Then
                    htmlWorker.ReportProgress(10)
                End If
                If WhichBackgroundWorker = 4 Then
                    mhtWorker.ReportProgress(10)
                End If
                If WhichBackgroundWorker = 5 Then
                    EBookCollectionWorker.ReportProgress(10)
                End If
                Threading.Thread.Sleep(100)

                answ = MsgBox("You appear to be using an old version of the Template for this quiz." & vbNewLine & "Would you like to automatically update to the latest version?" & vbNewLine & "Please note that any changes that you may have made to the original Template will be overwritten by the new version.", MsgBoxStyle.YesNo, "Update Template")
                ' MsgBox returns 7 for No, so any other answer replaces the working template with
                ' the embedded one. The file on disk is only rewritten if it exists, which the
                ' loop at 129 has already made sure of.
                If answ <> 7 Then
                    System.Windows.Forms.Application.DoEvents()
                    mypicker = My.Resources.RMCTemplate
                    saveitBin = UserProjectsFolder & "\Templates\RMCTemplate.html"
                    If Dir(saveitBin) <> "" Then
                        File.Delete(saveitBin)
                        Dim mytext2 As New StreamWriter(saveitBin)
                        mytext2.WriteLine(mypicker)
                        mytext2.Close()
                    End If
                End If
            End If
        End If

        '****************************************************************

        If MyBrowserIE And ViewerSelected And SaveOption <> 8 And SaveOption <> 9 Then
        ElseIf IE = 0 AndAlso SaveOption <> 3 AndAlso m_BrowserWindow <> BrowserWindowSize.Normal Then
            ' GET NEW BROWSER VERSION CHECKER INTO TEMPLATE
            x = "<!-- Begin" & vbNewLine & "var ver = getIEVersion();" & vbNewLine & "if (FULL !=0){" & vbNewLine & "if (ver > -1){" & vbNewLine & "if (ver >= 8.0)" & vbNewLine & "if (this.name!='fullscreen'){" & vbNewLine & "window.open(location.href,'fullscreen','fullscreen,scrollbars')" & vbNewLine & "}" & vbNewLine & "}" & vbNewLine & "}" & vbNewLine & "// END -->" & vbNewLine & "function getIEVersion(){" & vbNewLine & "var rv = -1;" & vbNewLine & "if (navigator.appName == 'Microsoft Internet Explorer') {" & vbNewLine & "var ua = navigator.userAgent;" & vbNewLine & "var re = new RegExp(" & Chr(34) & "MSIE ([0-9]{1,}[\.0-9]{0,})" & Chr(34) & ");" & vbNewLine & "if (re.exec(ua) != null)" & vbNewLine & "rv= parseFloat(RegExp.$1);" & vbNewLine & "}" & vbNewLine & "return rv;" & vbNewLine & "}" & vbNewLine & "function doit()" & vbNewLine
            ' x ends with "function doit()" again and y ends with the original FULL == 2 test
            ' again. Each Replace therefore puts new script in front of the text it matched and
            ' still leaves that text in place for the template's own code.
            y = "var ver = getIEVersion();" & vbNewLine & "if (ver > -1) {" & vbNewLine & "if (ver >= 8.0)" & vbNewLine & "return;" & vbNewLine & "}if (FULL == 2 && navigator.appName == " & Chr(39) & "Microsoft Internet Explorer" & Chr(39) & " )" & vbNewLine

            mypath2 = mypicker
            mypath2 = Replace(mypath2, "function doit()", x)
            mypath2 = Replace(mypath2, "if (FULL == 2 && navigator.appName == " & Chr(39) & "Microsoft Internet Explorer" & Chr(39) & " )", y)
            mypicker = mypath2
        End If

        ' For IE = 2 the opening anchor that calls wclose() and the "Close Quiz" label are both
        ' taken out, so no visible close link is left.
        If IE = 2 Then
            MShow = "<A HREF=" & Chr(34) & "wclose()" & Chr(34) & ">"
            mypath2 = mypicker
            mypath2 = Replace(mypath2, MShow, "")

            MShow = "Close Quiz"
            mypath2 = Replace(mypath2, MShow, "")
            mypicker = mypath2
        End If

        If IE <> 2 And Not QuizCloseButton Then
            MClose = "<A HREF=" & Chr(34) & "wclose()" & Chr(34) & ">"
            mypath2 = mypicker
            mypath2 = Replace(mypath2, MClose, "")

            MClose = "Close Quiz"
            mypath2 = Replace(mypath2, MClose, "")
            mypicker = mypath2
            If m_BrowserWindow = BrowserWindowSize.MaximisedNoToolbar Then m_BrowserWindow = BrowserWindowSize.Fullscreen
        End If

        ' Only the German quiz language gets these three result-message replacements here. Each
        ' Replace changes every copy of its English sentence.
        If LangChoiceQuiz = "de" Then
            mypath2 = mypicker
            mypath2 = Replace(mypath2, "I'm sorry, but you have not passed the test!", "Leider noch nicht bestanden!")
            mypicker = mypath2
            mypath2 = mypicker
            mypath2 = Replace(mypath2, "Your percentage correct is: ", "Fragen korrekt beantwortet: ")
            mypicker = mypath2
            mypath2 = mypicker
            mypath2 = Replace(mypath2, "You have passed your test!", "das Quiz ist bestanden!")
            mypicker = mypath2
        End If

        'CHECK TEXT HINT FOR *TM*
        For m = 0 To wwhichfunc
            marX = AnswerCount(m)
            For z = 0 To marX - 1
                If InStr(AnsTips(z, m), "*TM*") <> 0 And InStr(AnsTips(z, m), "*TME*") <> 0 Then
                    newCode = True
                    z = marX - 1 : m = wwhichfunc
                ElseIf InStr(AnsTips(z, m), "*P*") <> 0 And InStr(AnsTips(z, m), "*PE*") <> 0 Then
                    newCode = True
                    z = marX - 1 : m = wwhichfunc
                ElseIf InStr(AnsTips(z, m), "*TP*") <> 0 And InStr(AnsTips(z, m), "*TPE*") <> 0 Then
                    newCode = True
                    z = marX - 1 : m = wwhichfunc
                ElseIf InStr(AnsTips(z, m), "*TE*") <> 0 And InStr(AnsTips(z, m), "*TEE*") <> 0 Then
                    newCode = True
                    z = marX - 1 : m = wwhichfunc
                ElseIf QuestionExplanation(m) <> "" Then
                    newCode = True
                    z = marX - 1 : m = wwhichfunc
                End If
            Next z
        Next m

        '*************************************************************************
        If newCode Then
            ' Ben is the tooltip and feedback CSS. Mac is the mouse-tracking tooltip script, and
            ' it ends with //<!--ANCHOR#35--> again so the anchor is still there for later edits.
            Ben = "<style type='text/css'> .tooltip { position: absolute; display:none;border:1px; border-style:solid;padding:5px;width=400px; background-color:#FFFFFF;}#feedbacker{position:absolute; visibility: hidden; height:auto;margin:10 auto;overflow:visible;border:1px;border-style:solid; background-color:#FFFFFF; padding:5px;}</style>"
            Mac = "var wmtt = null; document.onmousemove = updateWMTT;function updateWMTT(e) { x = (document.all) ? window.event.x + document.body.scrollLeft : e.pageX;y = (document.all) ? window.event.y + document.body.scrollTop : e.pageY;if (wmtt != null) {wmtt.style.left = (75) + 'px'; wmtt.style.top = (10) + 'px';}}function showWMTT(id) {wmtt = document.getElementById(id);wmtt.style.display = 'block' }function hideWMTT() { wmtt.style.display = 'none';wmtt=null;}//<!--ANCHOR#35-->"
            mypath2 = mypicker
            mypath2 = Replace(mypath2, "//<!--ANCHOR#35-->", Mac)
            mypath2 = Replace(mypath2, "<!--STYLE#1-->", Ben)
            mypicker = mypath2
            mypath2 = ""
            Ben = ""
            Mac = ""
        End If
        '**************************************************************************
        If Not newCode Then
            ' Without tooltip content only the feedback box style is inserted. Either way,
            ' <!--STYLE#1--> is replaced exactly once in this block.
            kk = "<style type='text/css'>#feedbacker{position:absolute; visibility: hidden; height:auto;margin:10 auto;overflow:visible;border:1px;border-style:solid; background-color:#FFFFFF; padding:5px;}</style>"
            mypath2 = mypicker
            mypath2 = Replace(mypath2, "<!--STYLE#1-->", kk)
            mypicker = mypath2
            mypath2 = ""
        End If
        kk = ""
        '**************************************************************************

        System.Windows.Forms.Application.DoEvents()
        ' The anchor pass runs before the revision-text pass, and each one works on the result of
        ' the step before.
        mypath2 = MdlAnchorsandCleanUp.MakeHTMLAnchorsRevision(mypicker)
        mypicker = mypath2
        mypicker = mypath2
        mypath2 = MdlAnchorsandCleanUp.MakeHTMLRevisionText(mypicker)
        mypicker = mypath2

        ' BrowserConfig runs only for Normal windows. If it returns "failure", the template from
        ' before the call is kept.
        If m_BrowserWindow = BrowserWindowSize.Normal Then
            mypath2 = BrowserConfig(mypicker)
            If mypath2 <> "failure" Then mypicker = mypath2
        End If

        ' Registered users lose the span that runs from four characters before the first *TT* to
        ' three characters after the second *TT*. The FONTT = 1 script block takes its place. Ben
        ' keeps the first C3 - 5 characters, and each Mid starts 7 past a marker. If the first
        ' marker is missing, C3 is 0 and Left raises an error, which goes to FolderProblem.
        If RegisteredUser Then
            mhtml = Len(mypicker)

            C3 = InStr(mypicker, "*TT*")
            Ben = Left(mypicker, C3 - 5)
            Mac = Mid(mypicker, C3 + 7, mhtml)
            C3 = InStr(Mac, "*TT*")
            mhtml = Len(Mac)
            Mac = Mid(Mac, C3 + 7, mhtml)
            FullScreen = "<script type='text/javascript'>" & vbNewLine & "<!--" & vbNewLine & "FONTT = 1;" & vbNewLine & "//-->" & vbNewLine & "</script>"
            mypicker = Ben & FullScreen & Mac
        End If
        FullScreen = ""
        If RegisteredUser Then
            FullScreen = ""
            FullScreen = ""
            mypath2 = mypicker
            ' For registered users, every "q=answ;" in the script becomes an early return.
            mypath2 = Replace(mypath2, "q=answ;", "return;")
            mypicker = mypath2
        End If
        FullScreen = ""

        ' IE modes need a self-contained page. Image paths lose the Resources/Images/ prefix,
        ' wclose blanks the page, the button label changes, the mop setup becomes history.back(),
        ' and the window is forced to Normal.
        If IE <> 0 Then
            mypath2 = mypicker
            mypath2 = Replace(mypath2, "Resources/Images/", "")
            mypath2 = Replace(mypath2, "function wclose(){", "function wclose(){location.replace('about:blank');return;")
            mypath2 = Replace(mypath2, "value='Task Manager'", "value='Table of Contents'")
            mypath2 = Replace(mypath2, "var mop = 0;", "history.back();return;")
            mypicker = mypath2
            m_BrowserWindow = BrowserWindowSize.Normal
        End If

        ' Trims unused question slots out of the template. The band comes from m_Question.Length:
        ' under 25 uses the 25 markers, under 50 uses 50, and so on up to under 125. A length of
        ' 125 or more cuts nothing. For each band the text from the LAYER, DIV and NUMBER marker
        ' of that band up to the matching 150 marker is removed, and each step only runs if the
        ' step before found its markers.
        If m_Question.Length <= 125 Then
            If m_Question.Length < 25 Then
                mhtml = Len(mypicker)
                C3 = InStr(mypicker, "<!--CUT LAYER 25-->")
                If C3 <> 0 Then
                    ' Ben is everything before the band's LAYER marker. Mac starts at the 150
                    ' marker, so the 150 marker itself is kept until the Replace calls below.
                    Ben = Mid(mypicker, 1, C3 - 1)
                    C3 = InStr(mypicker, "<!--CUT LAYER 150-->")
                    If C3 <> 0 Then
                        Mac = Mid(mypicker, C3, mhtml)
                        mypicker = Ben & Mac

                        mypath2 = mypicker
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 25-->", "")
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 150-->", "")
                        mypicker = mypath2
                        mhtml = Len(mypicker)
                        ' These markers were not part of the Replace calls above. The 150 DIV and
                        ' NUMBER markers stay in the page, inside comment syntax.
                        C3 = InStr(mypicker, "<!--CUT DIV 25-->")
                        If C3 <> 0 Then
                            Ben = Mid(mypicker, 1, C3 - 1)
                            C3 = InStr(mypicker, "<!--CUT DIV 150-->")
                            If C3 <> 0 Then
                                Mac = Mid(mypicker, C3, mhtml)
                                mypicker = Ben & Mac
                                mhtml = Len(mypicker)
                                C3 = InStr(mypicker, "//CUT NUMBER 25")
                                If C3 <> 0 Then
                                    Ben = Mid(mypicker, 1, C3 - 1)
                                    C3 = InStr(mypicker, "//CUT NUMBER 150")
                                    If C3 <> 0 Then
                                        Mac = Mid(mypicker, C3, mhtml)
                                        mypicker = Ben & Mac
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf m_Question.Length < 50 Then
                ' With 40 slots this branch is used. The text from <!--CUT LAYER 50--> to <!--CUT
                ' LAYER 150--> goes, and the layers before the 50 marker stay.
                mhtml = Len(mypicker)
                C3 = InStr(mypicker, "<!--CUT LAYER 50-->")
                If C3 <> 0 Then
                    Ben = Mid(mypicker, 1, C3 - 1)
                    C3 = InStr(mypicker, "<!--CUT LAYER 150-->")

                    If C3 <> 0 Then
                        Mac = Mid(mypicker, C3, mhtml)
                        mypicker = Ben & Mac
                        mypath2 = mypicker
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 25-->", "")
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 50-->", "")
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 150-->", "")
                        mypicker = mypath2
                        mhtml = Len(mypicker)
                        C3 = InStr(mypicker, "<!--CUT DIV 50-->")
                        If C3 <> 0 Then
                            Ben = Mid(mypicker, 1, C3 - 1)
                            C3 = InStr(mypicker, "<!--CUT DIV 150-->")

                            If C3 <> 0 Then
                                Mac = Mid(mypicker, C3, mhtml)
                                mypicker = Ben & Mac
                                mhtml = Len(mypicker)
                                C3 = InStr(mypicker, "//CUT NUMBER 50")
                                If C3 <> 0 Then
                                    Ben = Mid(mypicker, 1, C3 - 1)
                                    C3 = InStr(mypicker, "//CUT NUMBER 150")

                                    If C3 <> 0 Then
                                        Mac = Mid(mypicker, C3, mhtml)
                                        mypicker = Ben & Mac
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf m_Question.Length < 75 Then
                mhtml = Len(mypicker)
                C3 = InStr(mypicker, "<!--CUT LAYER 75-->")
                If C3 <> 0 Then
                    Ben = Mid(mypicker, 1, C3 - 1)
                    C3 = InStr(mypicker, "<!--CUT LAYER 150-->")
                    If C3 <> 0 Then
                        Mac = Mid(mypicker, C3, mhtml)
                        mypicker = Ben & Mac
                        mypath2 = mypicker
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 25-->", "")
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 50-->", "")
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 75-->", "")
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 150-->", "")
                        mypicker = mypath2
                        mhtml = Len(mypicker)
                        C3 = InStr(mypicker, "<!--CUT DIV 75-->")
                        If C3 <> 0 Then
                            Ben = Mid(mypicker, 1, C3 - 1)
                            C3 = InStr(mypicker, "<!--CUT DIV 150-->")
                            If C3 <> 0 Then
                                Mac = Mid(mypicker, C3, mhtml)
                                mypicker = Ben & Mac
                                mhtml = Len(mypicker)
                                C3 = InStr(mypicker, "//CUT NUMBER 75")
                                If C3 <> 0 Then
                                    Ben = Mid(mypicker, 1, C3 - 1)
                                    C3 = InStr(mypicker, "//CUT NUMBER 150")
                                    If C3 <> 0 Then
                                        Mac = Mid(mypicker, C3, mhtml)
                                        mypicker = Ben & Mac
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf m_Question.Length < 100 Then
                mhtml = Len(mypicker)
                C3 = InStr(mypicker, "<!--CUT LAYER 100-->")
                If C3 <> 0 Then
                    Ben = Mid(mypicker, 1, C3 - 1)
                    C3 = InStr(mypicker, "<!--CUT LAYER 150-->")
                    If C3 <> 0 Then
                        Mac = Mid(mypicker, C3, mhtml)
                        mypicker = Ben & Mac
                        mypath2 = mypicker
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 25-->", "")
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 50-->", "")
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 75-->", "")
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 100-->", "")
                        mypath2 = Replace(mypath2, "<!--CUT LAYER 150-->", "")
                        mypicker = mypath2
                        mhtml = Len(mypicker)
                        C3 = InStr(mypicker, "<!--CUT DIV 100-->")
                        If C3 <> 0 Then
                            Ben = Mid(mypicker, 1, C3 - 1)
                            C3 = InStr(mypicker, "<!--CUT DIV 150-->")
                            If C3 <> 0 Then
                                Mac = Mid(mypicker, C3, mhtml)
                                mypicker = Ben & Mac
                                mhtml = Len(mypicker)
                                C3 = InStr(mypicker, "//CUT NUMBER 100")
                                If C3 <> 0 Then
                                    Ben = Mid(mypicker, 1, C3 - 1)
                                    C3 = InStr(mypicker, "//CUT NUMBER 150")
                                    If C3 <> 0 Then
                                        Mac = Mid(mypicker, C3, mhtml)
                                        mypicker = Ben & Mac
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            ElseIf m_Question.Length < 125 Then
                ' Unlike the lower bands, this one removes no markers after the layer cut. The
                ' general clean-up that follows does that.
                mhtml = Len(mypicker)
                C3 = InStr(mypicker, "<!--CUT LAYER 125-->")
                If C3 <> 0 Then
                    Ben = Mid(mypicker, 1, C3 - 1)
                    C3 = InStr(mypicker, "<!--CUT LAYER 150-->")
                    If C3 <> 0 Then
                        Mac = Mid(mypicker, C3, mhtml)
                        mypicker = Ben & Mac
                        mhtml = Len(mypicker)
                        C3 = InStr(mypicker, "<!--CUT DIV 125-->")
                        If C3 <> 0 Then
                            Ben = Mid(mypicker, 1, C3 - 1)
                            C3 = InStr(mypicker, "<!--CUT DIV 150-->")
                            If C3 <> 0 Then
                                Mac = Mid(mypicker, C3, mhtml)
                                mypicker = Ben & Mac
                                mhtml = Len(mypicker)
                                C3 = InStr(mypicker, "//CUT NUMBER 125")
                                If C3 <> 0 Then
                                    Ben = Mid(mypicker, 1, C3 - 1)
                                    C3 = InStr(mypicker, "//CUT NUMBER 150")
                                    If C3 <> 0 Then
                                        Mac = Mid(mypicker, C3, mhtml)
                                        mypicker = Ben & Mac
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Takes out every remaining LAYER marker whatever the question count. This covers the
        ' 125-and-over case and any band whose markers were not found.
        mypath2 = mypicker
        mypath2 = Replace(mypath2, "<!--CUT LAYER 25-->", "")
        mypath2 = Replace(mypath2, "<!--CUT LAYER 50-->", "")
        mypath2 = Replace(mypath2, "<!--CUT LAYER 75-->", "")
        mypath2 = Replace(mypath2, "<!--CUT LAYER 100-->", "")
        mypath2 = Replace(mypath2, "<!--CUT LAYER 125-->", "")
        mypath2 = Replace(mypath2, "<!--CUT LAYER 150-->", "")
        mypicker = mypath2

        ' The template is passed to TimeOuter only when a timeout or relocation option is set.
        If m_Timeout Or Relocate Then
            mytimerVar = TimeOuter(mypicker)
        End If

        If SaveOption <> 50 Then 'MISSED OUT ON EBOOK VIEW ONES
            For m = 0 To wwhichfunc
                marX = AnswerCount(m)
                For z = 0 To marX - 1
                    ' An answer or question with a <dfn element or "div class" counts as maths
                    ' markup. This turns on the maths stylesheet and the taller line height later,
                    ' and those items are never hex-converted or reformatted.
                    If InStr(Answers(m, z), "<dfn") <> 0 Or InStr(Answers(m, z), "div class") <> 0 Then
                        MathDetected = True
                        m = wwhichfunc : z = marX - 1
                    End If
                Next z
                If InStr(m_Question(m), "<dfn") <> 0 Or InStr(m_Question(m), "div class") <> 0 Then
                    MathDetected = True
                    m = wwhichfunc
                End If
            Next m

            For m = 0 To wwhichfunc
                marX = AnswerCount(m)
                For z = 0 To marX - 1
                    ' Any item holding both "<" and "</" turns off the class-level UnicodeEnabled
                    ' flag. Because the flag is not set back to True here, the setting carries
                    ' into later calls.
                    If InStr(Answers(m, z), "<") <> 0 And InStr(Answers(m, z), "</") <> 0 Then
                        UnicodeEnabled = False
                        m = wwhichfunc : z = marX - 1
                    End If
                Next z
                If InStr(m_Question(m), "<") <> 0 And InStr(m_Question(m), "</") <> 0 Then
                    UnicodeEnabled = False
                    m = wwhichfunc
                End If
            Next m
            ' Conversion runs when UnicodeEnabled is still True, or for SaveOption 2, 3 or 7 even
            ' when it is off. In every other case the conversion is skipped by jumping to Tippo.
            If UnicodeEnabled Then
            ElseIf SaveOption <> 2 And SaveOption <> 3 And SaveOption <> 7 Then
                GoTo Tippo
            End If
            ' For each question up to wwhichfunc, Unicode.GetHex writes a converted copy into
            ' CutMe. The title, the question and answers 0 to 6 are replaced by their copies, but
            ' items with maths markup are left alone. TopText ends up as the converted title of
            ' the last question.
            For OO = 0 To wwhichfunc
                mx = AnswerCount(OO)
                Unicode.GetHex(ansQ(OO), CutMe)
                ansQ(OO) = CutMe
                TopText = ansQ(OO)

                Unicode.GetHex(Question(OO), CutMe)
                If InStr(Question(OO), "<dfn") = 0 And InStr(Question(OO), "div class") = 0 Then Question(OO) = CutMe

                Unicode.GetHex(Answers(OO, 0), CutMe)
                If InStr(Answers(OO, 0), "<dfn") = 0 And InStr(Answers(OO, 0), "div class") = 0 Then Answers(OO, 0) = CutMe

                If mx > 1 Then
                    Unicode.GetHex(Answers(OO, 1), CutMe)
                    If InStr(Answers(OO, 1), "<dfn") = 0 And InStr(Answers(OO, 1), "div class") = 0 Then Answers(OO, 1) = CutMe
                End If
                If mx > 2 Then
                    Unicode.GetHex(Answers(OO, 2), CutMe)
                    If InStr(Answers(OO, 2), "<dfn") = 0 And InStr(Answers(OO, 2), "div class") = 0 Then Answers(OO, 2) = CutMe
                End If
                If mx > 3 Then
                    Unicode.GetHex(Answers(OO, 3), CutMe)
                    If InStr(Answers(OO, 3), "<dfn") = 0 And InStr(Answers(OO, 3), "div class") = 0 Then Answers(OO, 3) = CutMe
                End If
                If mx > 4 Then
                    Unicode.GetHex(Answers(OO, 4), CutMe)
                    If InStr(Answers(OO, 4), "<dfn") = 0 And InStr(Answers(OO, 4), "div class") = 0 Then Answers(OO, 4) = CutMe
                End If
                If mx > 5 Then
                    Unicode.GetHex(Answers(OO, 5), CutMe)
                    If InStr(Answers(OO, 5), "<dfn") = 0 And InStr(Answers(OO, 5), "div class") = 0 Then Answers(OO, 5) = CutMe
                End If
                If mx > 6 Then
                    Unicode.GetHex(Answers(OO, 6), CutMe)
                    If InStr(Answers(OO, 6), "<dfn") = 0 And InStr(Answers(OO, 6), "div class") = 0 Then Answers(OO, 6) = CutMe
                End If
            Next OO
        End If

Tippo:

        ' When access is restricted, the template is passed to Restrictor.
        If m_RestrictAccess Then
            mytimerVar = Restrictor(mypicker)
        End If

        m_ColourChangeOption = False
        ' With a background image set, nothing happens here. The image is applied in the
        ' background section after the questions.
        If m_BackgroundImage <> "" Then
        ElseIf m_ColourChangeOption Then
            mhtml = Len(mypicker)
            C3 = InStr(mypicker, "<!--***COLOR-->")
            Ben = Left(mypicker, C3 - 1)
            If m_BackgroundColour = "" Then
                m_BackgroundColour = "silver"
            End If
            FullScreen = "<br><center><form action='...'><input type=" & Chr(34) & "RADIO" & Chr(34) & " value= CHECKED name=color onClick =" & Chr(34) & "var bg=prompt('What colour would you like? Simply type in the name of the colour ... red, blue, yellow, pink etc.','" & m_BackgroundColour & "');Mycolor(bg);" & Chr(34) & ">Click me to change the background color!</form></center>"
            Mac = Mid(mypicker, C3 + 15, mhtml)
            mypicker = Ben & FullScreen & Mac
        End If

        '****************************************************

        If MyBrowserIE And ViewerSelected And SaveOption <> 8 And SaveOption <> 9 Then
            If m_BrowserWindow = BrowserWindowSize.MaximisedNoToolbar Then
                m_BrowserWindow = BrowserWindowSize.Fullscreen
            End If
        End If

        ' Chooses the FULL value. It is 0 for any non-Fullscreen window when IE is 0, and 1
        ' otherwise. For a Normal window the popup test becomes a plain assignment and
        ' window.open('','_parent','') becomes an early return, so no new window is opened.
        If m_BrowserWindow <> BrowserWindowSize.Fullscreen And IE = 0 Then
            FullScreen = "var FULL=0;"
            If m_BrowserWindow = BrowserWindowSize.Normal Then
                myScript = "TestPopup = " & Chr(39) & "true" & Chr(39) & ";"
                mypath2 = mypicker
                mypath2 = Replace(mypath2, "TestPopup = window.open('','','width=screen.width,height=screen.height');", myScript)
                mypicker = mypath2

                mypath2 = mypicker
                mypath2 = Replace(mypath2, "window.open('','_parent','');", "return;")
                mypicker = mypath2
            End If
        Else
            FullScreen = "var FULL=1;"

            If FullScreen = "var FULL=1;" Then
                myScript = "function PopupTest() {if (window.SymError || window[" & Chr(39) & "SymError" & Chr(39) & "] || window.SymWinOpen || window['SymWinOpen']){ alert('You appear to have a program installed on this computer that is blocking the javascript for the quiz on this page.'+ 'It is most likely an ad blocking program that might be part of a security program such as '+'Norton Internet Security or '+'Norton Personal Firewall '+' If the quiz does not show or does not function correctly, you can try disabling the ad blocking program on '+'your computer and refreshing this page. It may also be necessary to clear the '+'Temporary Internet Files cache for your browser ');}"
                mypath2 = mypicker
                mypicker = mypath2
            End If
        End If

        '*************************************Double check that the full screen code is not getting messed up
        If IE <> 0 Then
            ' Every IE mode writes FULL=0, whatever the window mode.
            FullScreen = "var FULL=0;"
        End If

        ' "var FULL=0;" is 11 characters long, so Mid from a51 + 11 keeps what follows it. Only
        ' the first copy gets the chosen value, and if the marker is missing this step is skipped.
        mhtml = Len(mypicker)
        a51 = InStr(mypicker, "var FULL=0;")
        If a51 = 0 Then GoTo Rumpus2
        Ben = Left(mypicker, a51 - 1)

        Mac = Mid(mypicker, a51 + 11, mhtml)
        mypicker = Ben & FullScreen & Mac
Rumpus2:
        If m_RestrictAccess Then
            ' Restricted access puts the hw1 check at anchor 110x. That check returns early unless
            ' passed or runner is non-zero.
            mypicker = Replace(mypicker, "//<!--ANCHOR#110x-->", "hw1(nextQuestion,verify,'RT');if (passed==0 & runner==0){return;}")
        End If
        FullScreen = ""

        ' A MaximisedNoToolbar window with IE = 0 got FULL=0 above, so that text is found again
        ' and becomes FULL=2.
        If m_BrowserWindow = BrowserWindowSize.MaximisedNoToolbar And IE = 0 Then
            mhtml = Len(mypicker)
            a51 = InStr(mypicker, "var FULL=0;")
            If a51 = 0 Then GoTo Rumpus1
            Ben = Left(mypicker, a51 - 1)

            Mac = Mid(mypicker, a51 + 11, mhtml)
            FullScreen = "var FULL=2;"
            mypicker = Ben & FullScreen & Mac

            myScript = "function PopupTest() {if (window.SymError || window[" & Chr(39) & "SymError" & Chr(39) & "] || window.SymWinOpen || window['SymWinOpen']){ alert('You appear to have a program installed on this computer that is blocking the javascript for the quiz on this page.'+ 'It is most likely an ad blocking program that might be part of a security program such as '+'Norton Internet Security or '+'Norton Personal Firewall '+' If the quiz does not show or does not function correctly, you can try disabling the ad blocking program on '+'your computer and refreshing this page. It may also be necessary to clear the '+'Temporary Internet Files cache for your browser ');}"
            mypath2 = mypicker
            mypicker = mypath2
Rumpus1:
            If m_RestrictAccess Then
                mhtml = Len(mypicker)

                a51 = InStr(mypicker, "//*COUNT3")
                If a51 = 0 Then GoTo Rumpus6
                Ben = Left(mypicker, a51 - 1)
                Mac = Mid(mypicker, a51 + 10, mhtml)
                FullScreen = ""
                mypicker = Ben & FullScreen & Mac
            End If
        End If
Rumpus6:
        FullScreen = ""
        ' QuizLanguage works on the template after all the window edits above.
        mypicker = mdlQuizLanguage.QuizLanguage(mypicker)
        FullScreen = ""

        myZX = ""

        ' Only the first image's Border value is used for every question image. The values 0 and
        ' 10 give "0", 1 and 11 give "1", and any other value leaves the BORDER attribute empty.
        If m_Images(0).Border = 0 Then myZX = "0"
        If m_Images(0).Border = 10 Then myZX = "0"
        If m_Images(0).Border = 1 Then myZX = "1"
        If m_Images(0).Border = 11 Then myZX = "1"

        QuestionCount = m_Question.Length - 1
        If m_Question(QuestionCount) = "" And m_Images(QuestionCount).Path = "" Then QuestionCount = QuestionCount - 1
        If m_Question(QuestionCount) = "" And m_Images(QuestionCount).Path = UserProjectsFolder & "\Resources\Images\fblank.gif" Then QuestionCount = QuestionCount - 1
        If m_Question(QuestionCount) = "" Or Answers(QuestionCount, 0) = "" Then QuestionCount = QuestionCount - 1

        'GET HINTS
        FullScreen = ""
        ReDim MuchoStuff(m_Question.Length)

        For m = 0 To QuestionCount
            ' The leading space means a hint with no quotes still goes through the same trim as
            ' one that had quotes.
            MuchoStuff(m) = " " & m_Hints(m)

' Each double quote in the hint is turned into a single quote, one per pass, until none is left.
' The hint is later placed inside a double-quoted script string, where a double quote would end
' the string.
OmegaWonky:
            mhtml = Len(MuchoStuff(m))
            a51 = InStr(MuchoStuff(m), Chr(34))
            If a51 = 0 Then GoTo CounterWonky
            kk = Left(MuchoStuff(m), a51 - 1)
            MyU = Mid(MuchoStuff(m), a51 + 1, mhtml)
            MuchoStuff(m) = kk & "'" & MyU
            GoTo OmegaWonky
CounterWonky:
            MuchoStuff(m) = Trim(MuchoStuff(m))
            MuchoStuff(m) = MuchoStuff(m).Replace(vbLf, "<BR>")
            MuchoStuff(m) = MuchoStuff(m).Replace(vbCr, " ")

            ' Hints are numbered from 1, so question 0 becomes hints[1]="..."; in the script.
            TopicalHints(m) = "hints[" & Trim(Str(m + 1)) & "] =" & Chr(34) & MuchoStuff(m) & Chr(34) & ";"
        Next m
        FullScreen = ""
        For m = 0 To QuestionCount
            FullScreen = FullScreen & TopicalHints(m)
        Next m

        mhtml = Len(mypicker)
        a51 = InStr(mypicker, "***QUIZTIP")
        If a51 = 0 Then GoTo Wonky1
        ' The replaced span runs from six characters before ***QUIZTIP to six characters after it:
        ' Left keeps a51 - 7 characters, and Mid starts 16 past the marker start of a 10-character
        ' marker. If the marker is missing, the hints are not placed.
        Ben = Left(mypicker, a51 - 7)
        Mac = Mid(mypicker, a51 + 16, mhtml)
        mypicker = Ben & FullScreen & Mac

        FullScreen = ""
Wonky1:
        ' Builds each question's HTML into Question3. For each answer there is line-break
        ' conversion, trimming and a two-space indent. Tip pictures or texts are attached, and the
        ' image or media button goes in front of the question text.
        For m = 0 To QuestionCount

            marX = AnswerCount(m)

            For z = 0 To marX - 1

                'Answers are displayed here
                AnswerContainer(z) = Answers(m, z)

                mhtml = Len(AnswerContainer(z))

                AnswerContainer(z) = AnswerContainer(z).Replace(vbLf, "<BR>")
                AnswerContainer(z) = AnswerContainer(z).Replace("&#10;", "<br>")
                AnswerContainer(z) = AnswerContainer(z).Replace(vbCr, "")
                AnswerContainer(z) = Trim(AnswerContainer(z))
                AnswerContainer(z) = Space(2) & AnswerContainer(z)

                ' Maths answers skip all the reformatting above and keep their original text.
                If InStr(Answers(m, z), "<dfn") <> 0 Or InStr(Answers(m, z), "div class") <> 0 Then AnswerContainer(z) = Answers(m, z)

                ' A tip containing "E*" matches the end markers such as *TME* or *PE*. Part 2 from
                ' AnswerGetPicture goes in front of the answer and part 1 after it. Centre and
                ' paragraph tags are removed so the extra content stays inline in the numbered
                ' list.
                If InStr(AnsTips(z, m), "E*") <> 0 Then
                    PeeU = AnswerGetPicture(AnsTips(z, m), 1, m, z, 3)
                    PeeV = AnswerGetPicture(AnsTips(z, m), 2, m, z, 3)

                    If PeeV <> "" Then
                        PeeV = Replace(PeeV, "<CENTER>", "")
                        PeeV = Replace(PeeV, "</CENTER>", "")
                        PeeV = Replace(PeeV, "<P>", "<br>")
                        PeeV = Replace(PeeV, "</P>", "")
                        PeeV = Replace(PeeV, "<p>", "<br>")
                        PeeV = Replace(PeeV, "</p>", "")
                    End If
                    If PeeU <> "" Then
                        PeeU = Replace(PeeU, "<CENTER>", "")
                        PeeU = Replace(PeeU, "</CENTER>", "")
                        PeeU = Replace(PeeU, "<P>", "<br>")
                        PeeU = Replace(PeeU, "</P>", "")
                        PeeU = Replace(PeeU, "<p>", "<br>")
                        PeeU = Replace(PeeU, "</p>", "")
                    End If
                    AnswerContainer(z) = PeeV & AnswerContainer(z) & PeeU
                End If
            Next z
            myBox3 = m_Question(m)

            mhtml = Len(myBox3)

            ' Here only LF and "&#10;" are converted, and CR is kept.
            myBox3 = myBox3.Replace(vbLf, "<br>")
            myBox3 = myBox3.Replace("&#10;", "<br>")

            If InStr(m_Question(m), "<dfn") <> 0 Or InStr(m_Question(m), "div class") <> 0 Then myBox3 = m_Question(m)

            ' An explanation containing "*P" has its picture part put in front of the question
            ' text. After that, the paragraph tags in the whole question box become line breaks.
            If InStr(QuestionExplanation(m), "*P") <> 0 Then
                PeeV = DealWithQuestionExplanation(QuestionExplanation(m), 2, m, 3)
                PeeV = PeeV.Replace(vbLf, "<br>")
                PeeV = PeeV.Replace("&#10;", "<br>")
                If PeeV <> "" Then
                    PeeV = Replace(PeeV, "<CENTER>", "")
                    PeeV = Replace(PeeV, "</CENTER>", "")
                End If
                myBox3 = PeeV & myBox3
                myBox3 = Replace(myBox3, "<P>", "<br>")
                myBox3 = Replace(myBox3, "</P>", "")
                myBox3 = Replace(myBox3, "<p>", "<br>")
                myBox3 = Replace(myBox3, "</p>", "")
            End If

            ' Paths "none" and "" mean there is no image. With IE < 1 the file is referred to
            ' under Resources/Images/, and in IE modes by its bare file name.
            If LCase(m_Images(m).Path) <> "none" And m_Images(m).Path <> "" Then
                AlertText = System.IO.Path.GetFileName(m_Images(m).Path)
                If IE < 1 Then
                    AlertText = "Resources/Images/" & AlertText
                End If

                If m_Images(m).Alignment = ImageAlign.Left Then imageChoice = "LEFT"
                If m_Images(m).Alignment = ImageAlign.Middle Then imageChoice = "MIDDLE"
                If m_Images(m).Alignment = ImageAlign.Right Then imageChoice = "RIGHT"

                ' A height or width of 0 becomes 60 or 90. A height over 400 is capped at 400, and
                ' a width over 540 becomes 500: 600 gives 500 while 530 stays 530.
                myImage = Str(m_Images(m).Height)
                If Trim(myImage) = "0" Then myImage = "60"
                myImage2 = Str(m_Images(m).Width)
                If Trim(myImage2) = "0" Then myImage2 = "90"
                If m_Images(m).Height > 400 Then myImage = "400"
                If m_Images(m).Width > 540 Then myImage2 = "500"

                'setup for media player extension
                Ext = GetMediaType(AlertText)

                ' GetMediaType returns "ok" for an ordinary image. Anything else is appended as
                ' the media file's extension after the last 8 characters of the thumbnail name are
                ' removed: "clip_thmb.gif" gives "clip" followed by that value. The player box is
                ' 125 taller and 100 wider than the stored size.
                If Ext <> "ok" Then
                    myY = Mid(AlertText, 1, Len(AlertText) - 8) 'strip the "_thmb.gif from filename
                    myY = myY & Ext
                    myImage = Str(m_Images(m).Height + 125)
                    myImage2 = Str(m_Images(m).Width + 100)

                    Question3(m) = "&nbsp;</STRONG><Center><BUTTON onclick='showHide(" & Trim(Str(m + 1)) & ",""" & myY & """," & Trim(Str(myImage)) & "," & Trim(Str(myImage2)) & ")'>Media: show - hide</BUTTON></Center><DIV id=layer" & Trim(Str(m + 1)) & "x>&nbsp;</div><P ALIGN='LEFT'><STRONG>"
                Else
                    If IE <> 0 Then
                        AlertText = System.IO.Path.GetFileName(m_Images(m).Path)
                    End If
                    Question3(m) = "<IMG SRC=" & Chr(34) & AlertText & Chr(34) & " HEIGHT=" & myImage & " WIDTH=" & myImage2 & " BORDER=" & Trim(myZX) & " ALIGN=" & imageChoice & " alt=" & Chr(34) & Chr(34) & "><br> "
                End If
            End If

            ' The question becomes image, text and a numbered list of marX answers, but only when
            ' the last of those answers is not empty. In every other case, including marX outside
            ' 1 to 8, Question3(m) is set to empty. Str adds a leading space to each number, for
            ' example " 1. ".
            mybaked = ""
            If marX = 8 Then
                If Answers(m, 7) <> "" Then
                    mybaked = Question3(m) & myBox3 & "  <br><br>&nbsp;&nbsp;" & Str(1) & ". " & AnswerContainer(0) & "<br> &nbsp;&nbsp;" & Str(2) & ". " & AnswerContainer(1) & "<br> &nbsp;&nbsp;" & Str(3) & ". " & AnswerContainer(2) & "<br> &nbsp;&nbsp;" & Str(4) & ". " & AnswerContainer(3) & "<br>&nbsp;&nbsp;" & Str(5) & ". " & AnswerContainer(4) & "<br>&nbsp;&nbsp;" & Str(6) & ". " & AnswerContainer(5) & "<br>&nbsp;&nbsp;" & Str(7) & ". " & AnswerContainer(6) & "<br>&nbsp;&nbsp;" & Str(8) & ". " & AnswerContainer(7)
                End If
            ElseIf marX = 7 Then
                If Answers(m, 6) <> "" Then
                    mybaked = Question3(m) & myBox3 & "  <br><br>&nbsp;&nbsp;" & Str(1) & ". " & AnswerContainer(0) & "<br> &nbsp;&nbsp;" & Str(2) & ". " & AnswerContainer(1) & "<br> &nbsp;&nbsp;" & Str(3) & ". " & AnswerContainer(2) & "<br> &nbsp;&nbsp;" & Str(4) & ". " & AnswerContainer(3) & "<br>&nbsp;&nbsp;" & Str(5) & ". " & AnswerContainer(4) & "<br>&nbsp;&nbsp;" & Str(6) & ". " & AnswerContainer(5) & "<br>&nbsp;&nbsp;" & Str(7) & ". " & AnswerContainer(6)
                End If
            ElseIf marX = 6 Then
                If Answers(m, 5) <> "" Then
                    mybaked = Question3(m) & myBox3 & "  <br><br>&nbsp;&nbsp;" & Str(1) & ". " & AnswerContainer(0) & "<br> &nbsp;&nbsp;" & Str(2) & ". " & AnswerContainer(1) & "<br> &nbsp;&nbsp;" & Str(3) & ". " & AnswerContainer(2) & "<br> &nbsp;&nbsp;" & Str(4) & ". " & AnswerContainer(3) & "<br>&nbsp;&nbsp;" & Str(5) & ". " & AnswerContainer(4) & "<br>&nbsp;&nbsp;" & Str(6) & ". " & AnswerContainer(5)
                End If
            ElseIf marX = 5 Then
                If Answers(m, 4) <> "" Then
                    mybaked = Question3(m) & myBox3 & "  <br><br>&nbsp;&nbsp;" & Str(1) & ". " & AnswerContainer(0) & "<br> &nbsp;&nbsp;" & Str(2) & ". " & AnswerContainer(1) & "<br> &nbsp;&nbsp;" & Str(3) & ". " & AnswerContainer(2) & "<br> &nbsp;&nbsp;" & Str(4) & ". " & AnswerContainer(3) & "<br>&nbsp;&nbsp;" & Str(5) & ". " & AnswerContainer(4)
                End If
            ElseIf marX = 4 Then
                If Answers(m, 3) <> "" Then
                    mybaked = Question3(m) & myBox3 & "  <br><br>&nbsp;&nbsp;" & Str(1) & ". " & AnswerContainer(0) & "<br> &nbsp;&nbsp;" & Str(2) & ". " & AnswerContainer(1) & "<br> &nbsp;&nbsp;" & Str(3) & ". " & AnswerContainer(2) & "<br> &nbsp;&nbsp;" & Str(4) & ". " & AnswerContainer(3)
                End If
            ElseIf marX = 3 Then
                If Answers(m, 2) <> "" Then
                    mybaked = Question3(m) & myBox3 & "  <br><br>&nbsp;&nbsp;" & Str(1) & ". " & AnswerContainer(0) & "<br> &nbsp;&nbsp;" & Str(2) & ". " & AnswerContainer(1) & "<br> &nbsp;&nbsp;" & Str(3) & ". " & AnswerContainer(2)
                End If
            ElseIf marX = 2 Then
                If Answers(m, 1) <> "" Then
                    mybaked = Question3(m) & myBox3 & "  <br><br>&nbsp;&nbsp;" & Str(1) & ". " & AnswerContainer(0) & "<br> &nbsp;&nbsp;" & Str(2) & ". " & AnswerContainer(1)
                End If
            ElseIf marX = 1 Then
                If Answers(m, 0) <> "" Then
                    mybaked = Question3(m) & myBox3 & "  <br><br>&nbsp;&nbsp;" & Str(1) & ". " & AnswerContainer(0)
                End If
            End If

            Question3(m) = mybaked
        Next m

        ' The answer and question steps count from wwhichfunc, not from the count used for the
        ' hints. One more slot is dropped only if its Question text is empty.
        QuestionCount = wwhichfunc
        If Question(QuestionCount) = "" Then QuestionCount = QuestionCount - 1

        If m_FontColour = Nothing Then m_FontColour = "black"
        If m_FontType <> "" Then myFile = m_FontType

        ' Font sizes below 8 fall back to 12, and the question text is 4 points larger. A size of
        ' 10 gives 14pt.
        If m_FontSize < 8 Then m_FontSize = 12

        myDT = 12
        myDT = m_FontSize + 4

        If m_FontStyle Then
            myW = "italic"
        Else
            myW = "normal"
        End If
        ' The chosen font goes first, followed by fallback fonts that include Arial Unicode MS.
        ' The line is built so the font list still works when no font is set.
        If myFile = "Arial Unicode MS" Or myFile = "" Then
            myX = "'Arial Unicode MS','Arial','Microsoft Sans Serif'"
        Else
            myX = "'" & myFile & "','Arial Unicode MS','Arial','Microsoft Sans Serif'"
        End If
        ' The bold weight follows m_PartialMatching.
        If m_PartialMatching Then
            myAm = "bold"
        Else
            myAm = "normal"
        End If

        ' The line height is 20pt. With maths markup it is 25pt, or 35pt when the weight is bold,
        ' to leave room for taller formulas.
        mysaver = 20
        If MathDetected Then
            mysaver = 25
            If myAm = "bold" Then
                mysaver += 10
            End If
        Else
            mysaver = 20
        End If
        FullScreen = "STRONG{font-family:" & myX & ";font-size:" & Trim(Str(myDT)) & "pt;font-weight:" & myAm & ";color:" & m_FontColour & ";line-height:" & Trim(Str(mysaver)) & "pt;font-style:" & myW & ";}"

        ' Replaces the template's default STRONG rule only when it appears with exactly this
        ' spacing and these values. An edited template keeps its own rule.
        If InStr(mypicker, "STRONG{font-family:'Arial Unicode MS','Arial','Microsoft Sans Serif'; font-size:12pt; font-weight:bold; line-height:20pt;}") > 0 Then mypicker = mypicker.Replace("STRONG{font-family:'Arial Unicode MS','Arial','Microsoft Sans Serif'; font-size:12pt; font-weight:bold; line-height:20pt;}", FullScreen)

        ' The task manager buttons stay when m_TaskManager is set, unless IE is 1, and they always
        ' stay for IE = 2.
        If m_TaskManager And IE <> 1 Then GoTo GetOut3
        'SAVED USERS GO STRAIGHT TO REVISION
        If IE = 2 Then GoTo GetOut3
        'TASK MANAGER FOR HTML ONLY
        myNum = Len(mypicker)

        a51 = InStr(mypicker, "***BUTTO1")
        If a51 < 1 Then GoTo GetOut3
        ' Cuts from four characters before ***BUTTO1 to three characters after BUTTO2 and puts
        ' twelve non-breaking spaces in their place. If either marker is missing, the page is left
        ' as it is.
        Ben = Mid(mypicker, 1, a51 - 5)
        Mac = Mid(mypicker, a51 + 10, myNum)
        myNum = Len(Mac)
        a51 = InStr(Mac, "BUTTO2")

        If a51 < 1 Then GoTo GetOut3
        Mac = Mid(Mac, a51 + 9, myNum)
        FullScreen = "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;"
        mypicker = Ben & FullScreen & Mac
GetOut3:
        '*********************
        If m_BrowserWindow = BrowserWindowSize.Fullscreen And IECheck2 = 0 Then
            mhtml = Len(mypicker)
            a51 = InStr(mypicker, "var FULL=0;")
            If a51 = 0 Then GoTo Rumpus3
            Ben = Mid(mypicker, 1, a51 - 1)

            Mac = Mid(mypicker, a51 + 11, mhtml)
            FullScreen = "var FULL=1;"
            mypicker = Ben & FullScreen & Mac
Rumpus3:
            If m_RestrictAccess Then
                mhtml = Len(mypicker)

                a51 = InStr(mypicker, "//*COUNT1")
                If a51 <> 0 Then
                    Ben = Mid(mypicker, 1, a51 - 1)
                    Mac = Mid(mypicker, a51 + 10, mhtml)
                    FullScreen = "Count();"
                    mypicker = Ben & FullScreen & Mac
                End If
                mhtml = Len(mypicker)

                a51 = InStr(mypicker, "//*COUNT2")
                If a51 = 0 Then GoTo Rumpus4EBK
                Ben = Mid(mypicker, 1, a51 - 1)
                Mac = Mid(mypicker, a51 + 10, mhtml)
                FullScreen = "Count();"
                mypicker = Ben & FullScreen & Mac
            End If
        End If

Rumpus4EBK:
        FullScreen = ""
        'FULLSCREEN FOR NON IE EBOOKS
        If m_BrowserWindow = BrowserWindowSize.Fullscreen And IE = 0 Then
            mhtml = Len(mypicker)

            a51 = InStr(mypicker, "var FULL=0;")
            If a51 = 0 Then GoTo Rumpus5EBK
            Ben = Mid(mypicker, 1, a51 - 1)
            Mac = Mid(mypicker, a51 + 11, mhtml)
            FullScreen = "var FULL=2;"
            mypicker = Ben & FullScreen & Mac

Rumpus5EBK:
            If m_RestrictAccess Then
                mhtml = Len(mypicker)

                a51 = InStr(mypicker, "//*COUNT3")
                If a51 = 0 Then GoTo Rumpus6EBK
                Ben = Mid(mypicker, 1, a51 - 1)
                Mac = Mid(mypicker, a51 + 10, mhtml)
                FullScreen = "Count();"
                mypicker = Ben & FullScreen & Mac
            End If
        End If
Rumpus6EBK:
        FullScreen = ""

        myNum = Len(mypicker)

        ' ">title<" is 7 characters long. Ben keeps the text up to the ">", and Mac starts at the
        ' "<". Only the word "title" is replaced, by the quiz title plus " - Revision" for
        ' SaveOption 3 or 7.
        a51 = InStr(mypicker, ">title<")
        If a51 > 0 Then
            Ben = Mid(mypicker, 1, a51)
            Mac = Mid(mypicker, a51 + 6, myNum)
            If SaveOption = 3 Or SaveOption = 7 Then
                FullScreen = " - Revision"
            End If

            mypicker = Ben & TopText & FullScreen & Mac

            FullScreen = ""
        End If
        myNum = Len(mypicker)

        ' Replaces the span from six characters before ***SIZE to six characters after it with
        ' "var COUNT = N;", where N is QuestionCount + 1. Str puts a leading space before N.
        ' TopicalHints(1) is only used here to hold the line for a moment.
        a51 = InStr(mypicker, "***SIZE")
        If a51 > 0 Then
            Ben = Mid(mypicker, 1, a51 - 7)
            Mac = Mid(mypicker, a51 + 13, myNum)
            m = 1

            TopicalHints(m) = "var COUNT = " & Str(QuestionCount + 1) & ";"

            FullScreen = ""
            FullScreen = FullScreen & TopicalHints(m)
            mypicker = Ben & FullScreen & Mac
        End If

        'ANSWERS
        mhtml = Len(mypicker)
        a51 = InStr(mypicker, "//***ANSWERS")
        ' The ANSWERS marker is required. Without it the method ends at TooBad with the
        ' corrupted-template message.
        If a51 = 0 Then GoTo TooBad
        Ben = Mid(mypicker, 1, a51 - 1)
        Mac = Mid(mypicker, a51 + 12, mhtml)
        FullScreen = ""

        For m = 0 To QuestionCount

            MuchoStuff(m + 1) = ""
            ' A stored correct answer of 0 or 1 gives "1", and values 2 to 8 give the same digit.
            ' Any other value gives an empty string.
            If m_CorrectAnswer(m) = 0 Then MuchoStuff(m + 1) = "1"
            If m_CorrectAnswer(m) = 1 Then MuchoStuff(m + 1) = "1"
            If m_CorrectAnswer(m) = 2 Then MuchoStuff(m + 1) = "2"
            If m_CorrectAnswer(m) = 3 Then MuchoStuff(m + 1) = "3"
            If m_CorrectAnswer(m) = 4 Then MuchoStuff(m + 1) = "4"
            If m_CorrectAnswer(m) = 5 Then MuchoStuff(m + 1) = "5"
            If m_CorrectAnswer(m) = 6 Then MuchoStuff(m + 1) = "6"
            If m_CorrectAnswer(m) = 7 Then MuchoStuff(m + 1) = "7"
            If m_CorrectAnswer(m) = 8 Then MuchoStuff(m + 1) = "8"
            MuchoStuff(m + 1) = " " & MuchoStuff(m + 1)
OmegaWonkyNW:
            mhtml = Len(MuchoStuff(m + 1))
            a51 = InStr(MuchoStuff(m + 1), Chr(34))
            If a51 = 0 Then GoTo CounterWonkyNW
            kk = Left(MuchoStuff(m + 1), a51 - 1)
            MyU = Mid(MuchoStuff(m + 1), a51 + 1, mhtml)
            MuchoStuff(m + 1) = kk & "'" & MyU
            GoTo OmegaWonkyNW
CounterWonkyNW:
            MuchoStuff(m + 1) = Trim(MuchoStuff(m + 1))

            mx = AnswerCount(m)

            If mx = 1 Then NumberWord = "one"
            If mx = 2 Then NumberWord = "two"
            If mx = 3 Then NumberWord = "three"
            If mx = 4 Then NumberWord = "four"
            If mx = 5 Then NumberWord = "five"
            If mx = 6 Then NumberWord = "six"
            If mx = 7 Then NumberWord = "seven"
            If mx = 8 Then NumberWord = "eight"

            BC1 = 0
            ' Checks tips 0 to 6 whatever the answer count. Each tip marked *C* adds " + k", where
            ' k is its 1-based number. Then the count word is added. For correct answer 2, *C* on
            ' tips 1 and 3 and four answers, the line is ANSWER[1] = '2 + 2 + 4four';.
            Do
                If InStr(AnsTips(BC1, m), "*C*") <> 0 Then
                    If BC1 = 0 Then answerString = answerString & " + 1"
                    If BC1 = 1 Then answerString = answerString & " + 2"
                    If BC1 = 2 Then answerString = answerString & " + 3"
                    If BC1 = 3 Then answerString = answerString & " + 4"
                    If BC1 = 4 Then answerString = answerString & " + 5"
                    If BC1 = 5 Then answerString = answerString & " + 6"
                    If BC1 = 6 Then answerString = answerString & " + 7"
                End If
                BC1 += 1
            Loop Until BC1 > 6

            MuchoStuff(m + 1) = Trim(MuchoStuff(m + 1) & answerString & NumberWord)
            ' answerString is cleared after each question so that extra correct answers from one
            ' question do not carry into the next.
            answerString = ""

            TopicalHints(m + 1) = "ANSWER[" & Trim(Str(m + 1)) & "] = '" & MuchoStuff(m + 1) & "';"
        Next m
        FullScreen = ""
        For m = 0 To QuestionCount
            FullScreen = FullScreen & TopicalHints(m + 1)
        Next m

        mypicker = Ben & FullScreen & Mac
        FullScreen = ""

        'QUESTIONS
        QuestionCount = wwhichfunc
        If Question(QuestionCount) = "" Then QuestionCount = QuestionCount - 1

        myNum = Len(mypicker)

        FullScreen = ""
        FullScreen = ""

        QuestionCount = wwhichfunc
        If Question(QuestionCount) = "" Then QuestionCount = QuestionCount - 1

        ' Fills the ">**Q" markers in document order, question m going into the m-th marker. Ben
        ' keeps the ">", and Mac skips six more characters. If the markers run out first, the
        ' remaining questions are left out of the page.
        For m = 0 To QuestionCount
            myNum = Len(mypicker)
            a51 = InStr(mypicker, ">**Q")
            If a51 = 0 Then Exit For

            Ben = Mid(mypicker, 1, a51)
            Mac = Mid(mypicker, a51 + 7, myNum)
            FullScreen = FullScreen & Question3(m)

            mypicker = Ben & FullScreen & Mac
            FullScreen = ""
        Next m

        myNum = Len(mypicker)
        ' After the loop, m is one past the last question filled and is capped at 50. Question3(m)
        ' is only used as scratch space for the heading, which replaces the 14-character
        ' <H3>TOPIC</H3>.
        If m > 50 Then m = 50

        a51 = InStr(mypicker, "<H3>TOPIC</H3>")

        If a51 < 1 Then GoTo Hyrax
        Ben = Mid(mypicker, 1, a51 - 1)
        Mac = Mid(mypicker, a51 + 14, myNum)
        Question3(m) = "<H2><FONT COLOR=" & Chr(34) & "BLACK" & Chr(34) & "> " & TopText & "</FONT></H2>"
        FullScreen = FullScreen & Question3(m)
        mypicker = Ben & FullScreen & Mac
Hyrax:
        'QUESTIONS FINISHED HERE

AgainBackground:
        FullScreen = ""
        FullScreen = ""

        myNum = Len(mypicker)
        ' The span from 18 characters after the start of <!--BACKGROUND up to <!--***BACKGROUND2
        ' becomes a body tag with the background colour and the key and load handlers. An empty
        ' colour and "ping" both become silver. Both window branches build the same tag.
        a51 = InStr(mypicker, "<!--BACKGROUND")
        If a51 >= 1 Then
            CounterBackgroundCheck = InStr(mypicker, "<!--***BACKGROUND2")

            If CounterBackgroundCheck >= 1 Then
                Ben = Mid(mypicker, 1, a51 + 18)
                Mac = Mid(mypicker, CounterBackgroundCheck, myNum)
                If m_BackgroundColour = "" Then
                    m_BackgroundColour = "silver"
                End If

                If m_BackgroundColour = "ping" Then
                    m_BackgroundColour = "silver"
                End If

                If m_BrowserWindow <> BrowserWindowSize.Normal Then
                    FullScreen = "<body bgcolor=" & Chr(34) & m_BackgroundColour & Chr(34) & " text=" & Chr(34) & "#000000" & Chr(34) & " link=" & Chr(34) & "#0000FF" & Chr(34) & " vlink=" & Chr(34) & "#600042" & Chr(34) & " onKeyDown=" & Chr(34) & "onKeyDown();" & Chr(34) & " onLoad=" & Chr(34) & "initAvail(); reg();" & Chr(34) & ">"
                End If

                If m_BrowserWindow = BrowserWindowSize.Normal Then
                    FullScreen = "<body bgcolor=" & Chr(34) & m_BackgroundColour & Chr(34) & " text=" & Chr(34) & "#000000" & Chr(34) & " link=" & Chr(34) & "#0000FF" & Chr(34) & " vlink=" & Chr(34) & "#600042" & Chr(34) & " onKeyDown=" & Chr(34) & "onKeyDown();" & Chr(34) & " onLoad=" & Chr(34) & "initAvail(); reg();" & Chr(34) & ">"
                End If

                Ben = Replace(Ben, "overflow:hidden;", "")

                mypicker = Ben & FullScreen & Mac
            End If
        End If

        ' With no background image the colour body is kept. A missing image file falls back to
        ' Resources/Images/f.gif, and IE modes use only the file name.
        myRay = m_BackgroundImage

        If myRay = "" Then GoTo ExitBackground
        If Not mneFileCol.FileExists(UserProjectsFolder & "/" & m_BackgroundImage) Then
            m_BackgroundImage = "Resources/Images/f.gif"
            myRay = m_BackgroundImage
        End If

        If IE <> 0 Then myRay = mneFileCol.GetFileName(m_BackgroundImage)

        FullScreen = ""
        myNum = Len(mypicker)
        a51 = InStr(mypicker, "<!--BACKGROUND")
        If a51 >= 1 Then
            CounterBackgroundCheck = InStr(mypicker, "<!--***BACKGROUND2")

            If CounterBackgroundCheck >= 1 Then
                ' This reuses the same marker positions, so the colour body tag written above is
                ' replaced by the image body tag.
                Ben = Mid(mypicker, 1, a51 + 18)
                Mac = Mid(mypicker, CounterBackgroundCheck, myNum)

                If m_BrowserWindow <> BrowserWindowSize.Normal Then
                    FullScreen = "<body background =" & Chr(34) & myRay & Chr(34) & " text=" & Chr(34) & "#000000" & Chr(34) & " link=" & Chr(34) & "#0000FF" & Chr(34) & " vlink=" & Chr(34) & "#600042" & Chr(34) & " onKeyDown=" & Chr(34) & "onKeyDown();" & Chr(34) & " onLoad=" & Chr(34) & "initAvail(); reg();" & Chr(34) & ">"
                End If

                If m_BrowserWindow = BrowserWindowSize.Normal Then
                    FullScreen = "<body background =" & Chr(34) & myRay & Chr(34) & " text=" & Chr(34) & "#000000" & Chr(34) & " link=" & Chr(34) & "#0000FF" & Chr(34) & " vlink=" & Chr(34) & "#600042" & Chr(34) & " onKeyDown=" & Chr(34) & "onKeyDown();" & Chr(34) & " onLoad=" & Chr(34) & "initAvail(); reg();" & Chr(34) & ">"
                End If

                ' A file name without "bkground" also gets a fixed img element and scroller divs.
                ' Otherwise only the body tag is used, and overflow:hidden is taken out of the
                ' head part so the page can scroll.
                If InStr(myRay, "bkground") = 0 Then
                    kk = "<div><img id='background' src=" & Chr(34) & myRay & Chr(34) & " alt='' title=''> </div><div id='scroller'><div id='content'>"
                    mypicker = Ben & FullScreen & kk & Mac
                Else
                    Ben = Replace(Ben, "overflow:hidden;", "")
                    mypicker = Ben & FullScreen & Mac
                End If
            End If
        End If
        '****************************

        FullScreen = ""
        myNum = Len(mypicker)

        a51 = InStr(mypicker, "<!--BLOCK BEGIN")
        If a51 < 1 Then GoTo ExitBackground
        CounterBackgroundCheck = InStr(mypicker, "<!--BLOCK END")
        ' When "<!--BLOCK BEGIN" is present but "<!--BLOCK END" is not, the block removal is
        ' skipped.
        If CounterBackgroundCheck < 1 Then GoTo ExitBackground

        ' The BLOCK markers and the content between them go. The text keeps 18 characters past the
        ' start of BLOCK BEGIN and resumes 19 past the start of BLOCK END, and nothing is put in
        ' their place.
        Ben = Mid(mypicker, 1, a51 + 18)
        Mac = Mid(mypicker, CounterBackgroundCheck + 19, myNum)
        mypicker = Ben & FullScreen & Mac

ExitBackground:
        ' The first image slot whose file is not a plain image sets MediaDetected and ends the
        ' loop. Slots with no file name are skipped.
        For imgIndex = 0 To UBound(m_Images)
            OneImage = mneFileCol.GetFileName(m_Images(imgIndex).Path)

            If OneImage = "" Then Continue For
            OneImage = GetMediaType(m_Images(imgIndex).Path)

            If OneImage <> "ok" Then
                MediaDetected = True
                imgIndex = UBound(m_Images)
            End If
        Next
        If MediaDetected Then

            If IECheck2 = 0 Then
                SurelyNot = My.Resources.MediaFileRevision
            Else
                SurelyNot = My.Resources.MediaFileRevisionEB
            End If

            mhtml = Len(mypicker)
            If mhtml <> 0 Then
                C3 = InStr(mypicker, "//***MEDIA OUT")

                If C3 <> 0 Then
                    mypath2 = mypicker
                    mypath2 = Replace(mypath2, "//***MEDIA OUT", SurelyNot)
                    mypicker = mypath2
                End If
            End If
        End If

        If MathDetected Then
            ' Every "--></style>" is replaced by the maths stylesheet resource. Its "color: navy;"
            ' then becomes the quiz font colour so formulas match the text.
            SurelyNot = My.Resources.MathFiler
            mhtml = Len(mypicker)
            If mhtml <> 0 Then
                C3 = InStr(mypicker, "--></style>")

                If C3 <> 0 Then
                    mypath2 = mypicker
                    mypath2 = Replace(mypath2, "--></style>", SurelyNot)
                    mypicker = mypath2
                    If m_FontColour = "" Or m_FontColour = "black" Then FontColour = "black"
                    SurelyNot = "color: " & m_FontColour & ";"
                    mypath2 = Replace(mypicker, "color: navy;", SurelyNot)
                    mypicker = mypath2
                End If
            End If
        End If

        mypicker = mdlQuizLanguage.LangChange2(mypicker)

        ' SaveOption 3 sets the MHT switch in the page script.
        If BHtml = 1 Then
            mypicker = Replace(mypicker, "var MHT=0;", "var MHT=1;")
        End If
        ' A Normal window has the popuptest onload removed. Any other window mode has the twelve
        ' BROWSERCHECK markers removed.
        If m_BrowserWindow = BrowserWindowSize.Normal Then
            mypicker = Replace(mypicker, "onload " & Chr(34) & "popuptest" & Chr(34) & ";", "")
        Else
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#1-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#2-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#3-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#4-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#5-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#6-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#7-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#8-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#9-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#10-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#11-->", "")
            mypicker = Replace(mypicker, "//<!--BROWSERCHECK#12-->", "")
        End If

        ' The compatibility meta tag goes in front of the Version16 comment if the template has
        ' one, and otherwise in front of every Version18 comment.
        If InStr(mypicker, "<!--***Version16***-->") <> 0 Then
            mytest = "<meta http-equiv=" & Chr(34) & "X-UA-Compatible" & Chr(34) & "content=" & Chr(34) & "IE=EmulateIE7" & Chr(34) & ">" & vbNewLine & "<!--***Version16***-->"
            mypicker = Replace(mypicker, "<!--***Version16***-->", mytest)
        Else
            wwImage = "<meta http-equiv=" & Chr(34) & "X-UA-Compatible" & Chr(34) & "content=" & Chr(34) & "IE=EmulateIE7" & Chr(34) & ">" & vbNewLine & "<!--***Version18***-->"
            mypicker = Replace(mypicker, "<!--***Version18***-->", wwImage)
        End If
        mypicker = MdlAnchorsandCleanUp.CleanUpCodeRevision(mypicker)

        ' Only when <html> appears within the first 100 characters is the saved-from-url comment
        ' added after it.
        a51 = InStr(mypicker, "<html>")
        If a51 = 0 Or a51 > 100 Then GoTo MINEALONG

        mhtml = Len(mypicker)
        Ben = Left(mypicker, a51 - 1)
        Mac = Mid(mypicker, a51 + 6, mhtml)

        FullScreen = "<html>" & vbNewLine & "<!-- saved from url=(0014)about:internet -->"
        mypicker = Ben & FullScreen & Mac

MINEALONG:

        ' The finished page only leaves the method through this temporary file. mypicker is
        ' cleared and the return value is the text listing.
        mdlFileAccess.SaveTempFile(mypicker)

        mypicker = ""
        FullScreen = ""

        '**************************************************************
        ReDim VarLine(m_Question.Length)
        ' Covers every question slot, not just the first 150. Questions with written answers get
        ' an answer prompt, and Str adds a leading space to each number.
        For m = 0 To m_Question.Length - 1

            If WrittenAnswer(m) Then
                VarLine(m) = Str(m + 1) & ". " & Question(m) & vbNewLine & "          What's your answer? ..." & vbNewLine & vbNewLine
                FullScreen = FullScreen & VarLine(m)
            Else

                ' Only questions with two to seven choices get a lettered list. Other counts add
                ' nothing for that question.
                If AnswerCount(m) = 7 Then
                    VarLine(m) = Str(m + 1) & ". " & Question(m) & vbNewLine & Space(10) & "a) " & Answers(m, 0) & vbNewLine & Space(10) & "b) " & Answers(m, 1) & vbNewLine & Space(10) & "c) " & Answers(m, 2) & vbNewLine & Space(10) & "d) " & Answers(m, 3) & vbNewLine & Space(10) & "e) " & Answers(m, 4) & vbNewLine & Space(10) & "f) " & Answers(m, 5) & vbNewLine & Space(10) & "g) " & Answers(m, 6) & vbNewLine & vbNewLine
                    FullScreen = FullScreen & VarLine(m)
                End If
                If AnswerCount(m) = 6 Then
                    VarLine(m) = Str(m + 1) & ". " & Question(m) & vbNewLine & Space(10) & "a) " & Answers(m, 0) & vbNewLine & Space(10) & "b) " & Answers(m, 1) & vbNewLine & Space(10) & "c) " & Answers(m, 2) & vbNewLine & Space(10) & "d) " & Answers(m, 3) & vbNewLine & Space(10) & "e) " & Answers(m, 4) & vbNewLine & Space(10) & "f) " & Answers(m, 5) & vbNewLine & vbNewLine
                    FullScreen = FullScreen & VarLine(m)
                End If
                If AnswerCount(m) = 5 Then
                    VarLine(m) = Str(m + 1) & ". " & Question(m) & vbNewLine & Space(10) & "a) " & Answers(m, 0) & vbNewLine & Space(10) & "b) " & Answers(m, 1) & vbNewLine & Space(10) & "c) " & Answers(m, 2) & vbNewLine & Space(10) & "d) " & Answers(m, 3) & vbNewLine & Space(10) & "e) " & Answers(m, 4) & vbNewLine & vbNewLine
                    FullScreen = FullScreen & VarLine(m)
                End If
                If AnswerCount(m) = 4 Then
                    VarLine(m) = Str(m + 1) & ". " & Question(m) & vbNewLine & Space(10) & "a) " & Answers(m, 0) & vbNewLine & Space(10) & "b) " & Answers(m, 1) & vbNewLine & Space(10) & "c) " & Answers(m, 2) & vbNewLine & Space(10) & "d) " & Answers(m, 3) & vbNewLine & vbNewLine
                    FullScreen = FullScreen & VarLine(m)
                End If
                If AnswerCount(m) = 3 Then
                    VarLine(m) = Str(m + 1) & ". " & Question(m) & vbNewLine & Space(10) & "a) " & Answers(m, 0) & vbNewLine & Space(10) & "b) " & Answers(m, 1) & vbNewLine & Space(10) & "c) " & Answers(m, 2) & vbNewLine & vbNewLine
                    FullScreen = FullScreen & VarLine(m)
                End If

                If AnswerCount(m) = 2 Then
                    VarLine(m) = Str(m + 1) & ". " & Question(m) & vbNewLine & Space(10) & "a) " & Answers(m, 0) & vbNewLine & Space(10) & "b) " & Answers(m, 1) & vbNewLine & vbNewLine
                    FullScreen = FullScreen & VarLine(m)
                End If
            End If
        Next

        ' The quiz title is indented 36 spaces above the question list, using the possibly
        ' converted TopText.
        FullScreen = Space(36) & TopText & vbNewLine & vbNewLine & FullScreen
        PrintPrepare = FullScreen

        ' Skipped for SaveOption 50, the same option that skipped the GetHex conversion.
        If SaveOption <> 50 Then Unicode.UnicodeBackAgain("Me")

        m_BrowserWindow = BrowserWind

        ' The failure messages tell the user their work was saved as temp.MCQuiz. After a
        ' successful build, that file is deleted if it is present.
        If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\temp.MCQuiz") Then
            My.Computer.FileSystem.DeleteFile(UserProjectsFolder & "\temp.MCQuiz")
        End If

        Return PrintPrepare

    End Function

End Class
