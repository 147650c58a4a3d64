' Builds a single-page multiple-choice quiz by loading an HTML and JavaScript template and
' rewriting its marker strings with the quiz's questions, answers, settings and resources.
' makeSinglePageHTML picks the template from SaveOption (the plain one or one of two server
' variants), reads it from the user's Templates folder for registered users or from the built-in
' resources otherwise, and checks that it is recognisable before editing it. A long,
' order-dependent chain of Replace calls and Left/Mid splices on one string then fills the page,
' which is written through SaveTempFile, with a cut-down copy for the server variants going
' through SaveTempPHPFile. On the way the class's Question and Answers entries are rewritten for
' encoding and pictures and then put back, and the window size is restored, but the mail and
' submit fields are restored only after a SCORM build. The return value is a plain-text version of
' the quiz for printing, while requests containing 'Edit' return a raw template instead.
Imports System.IO

Partial Public Class clsMCQuiz
    Implements mdlIQuiz.IMCQuiz

#Region "Creator Methods"

    ''' <summary>
    ''' PrintPrepare selects the mode. A value containing 'Edit' returns a raw template, or '55' for
    ''' unregistered users. Any other value builds the page and returns the plain-text print
    ''' version, or an empty string when the template is missing, cannot be parsed or fails the
    ''' checks.
    ''' </summary>
    Public Function makeSinglePageHTML(ByVal PrintPrepare As String) As String
        ' datholder, fullfile and mhtml are derived from SaveOption further down. datholder 1 and
        ' 2 select the two server template variants (SaveOption 4 and 5). fullfile 1 and 2 mark
        ' the full-page outputs (SaveOption 8 and 9). mhtml marks SaveOption 3, and later also 7.
        ' x serves both as a status code and as a message-box result.
        Dim EbookWiseCrack As Integer, fullfile As Integer, x As Integer, mhtml As Integer, datholder As Integer

        ' These settings are written and saved before anything else, so every call leaves
        ' AnswerDesignation True and AnswerMarker 2 stored, even when it takes an Edit or failure
        ' exit.
        My.Settings.AnswerDesignation = True
        My.Settings.AnswerMarker = 2
        My.Settings.Save()

        ' Any background colour whose name contains 'silver' is reduced to plain 'silver'. That
        ' value later goes into the bgcolor attribute and replaces the template's default colour.
        m_BackgroundColour = My.Settings.BackgroundColor
        If InStr(m_BackgroundColour, "silver") <> 0 Then m_BackgroundColour = "silver"
        m_BackgroundImage = My.Settings.BackgroundImage
        AllowBrowserRefresh = My.Settings.BrowserRefresh
        SaveToFileOption = My.Settings.SaveToFileOption
        ' ReleaseMe and BackGroundWorkerSuccess start True and are set False only on the two
        ' failure exits, so a caller can tell a failed build from a finished one.
        ReleaseMe = True
        BackGroundWorkerSuccess = True

        Dim tempholder As String, newcode() As String, stringfixer As String, choicer As String
        Dim MyArray1(,) As String, BrowserWinSave As Integer
        Dim SendIt As Boolean, Earth As Boolean, SubmitMini As Boolean, EarthSend As Boolean, OtherSend As Boolean
        Dim MyArray() As String, EmailWarningHideAllowed As Boolean
        Dim cnt As Integer, counter As Integer
        Dim strarray() As String
        Dim resultstring As String, stringer As String, testqhold As String, soundpath1 As String
        Dim occurance As Integer, j2 As Integer, strOP As Integer
        Dim pstring As String
        Dim ctrl As Object
        Dim y As Integer, fpos As Integer
        Dim fsys As Scripting.FileSystemObject
        Dim switches As Integer
        Dim saveLabel As String
        Dim si As Integer, l As Integer
        Dim strs2 As String
        Dim foer As Object, fposa As Object
        Dim stadium As String
        Dim val2 As Integer, j As Integer
        Dim quiz() As String
        Dim imageIndex As Integer, BrowserWinCopy As Integer
        Dim submitstring As String
        Dim multtip As Boolean
        Dim borderSize As Integer
        Dim newsquid As Boolean
        Dim ImageHeight As String, ImageWidth As String
        Dim mheight As Integer, mwidth As Integer, n As Integer
        Dim newlight As String, wstring As String
        Dim thearray() As String
        Dim bocst As String
        Dim bizstring As String = ""
        Dim nlimit As Integer, counter1 As Integer
        Dim MyAlignment As String, MyImageLine As String, newimage As String
        Dim tempobj As Object
        Dim anotherstring As String, imas As String
        Dim qnum As Integer
        Dim varstring As String
        Dim savedIndex As Integer
        Dim jstring1 As String, imps As String, MandupMarqueeB As String
        ' Most splices below follow one pattern. tatstring takes the text before a marker,
        ' JAscript takes the text at or after it, stadium holds the replacement, and ContentMC is
        ' rebuilt from the three.
        Dim tatstring As String, JAscript As String, hitter As String, JAscript1 As String
        Dim soarray() As String
        Dim soundon1 As Integer, soundon2 As Integer
        Dim strmine1 As String
        Dim critcode() As String
        Dim phppath As String
        Dim arrayofquestions() As String, setupstr() As String
        ' ContentMC holds the page being built from start to finish. TempContent keeps a snapshot
        ' taken before a splice that needs two markers, so a missing second marker can roll the
        ' page back.
        Dim ContentMC As String
        Dim TempContent As String = ""
        Dim tempusedform As Object

        multtip = False
        newsquid = False
        imps = ""
        strs2 = ""
        ' strarray is sized one past the last question index. It is reused in turn for critical
        ' flags, hints and correct-answer strings, and each pass overwrites the one before.
        ReDim strarray(m_Question.Length)
        fsys = New Scripting.FileSystemObjectClass
        tempholder = ""
        newlight = ""
        ImageHeight = ""
        ImageWidth = ""
        borderSize = 0
        MyImageLine = ""
        ' thearray holds one question's answers while its QUESTION entry is assembled. Its eleven
        ' slots cover the eight answers the entry builder uses.
        ReDim thearray(10)
        switches = 0
        varstring = ""
        ' Only setupstr slots 1 to 4 receive sound entries.
        ReDim setupstr(5)
        wstring = ""
        pstring = ""
        MyAlignment = ""
        ContentMC = ""
        phppath = ""
        strmine1 = ""
        BrowserWinCopy = m_BrowserWindow
        occurance = 0
        j2 = 0
        stringfixer = ""
        Dim areafalse As Boolean = False
        choicer = ""
        Dim maintext() As String
        Dim sfsize As String, varstring3 As String, sizep As String, letstring As String
        Dim companycc As Integer, val1 As Integer
        Dim msgForm As MessageFormOK

        ' Return the raw template if the user wants to edit it
        If InStr(PrintPrepare, "Edit") > 0 Then
            ' InStr sends any PrintPrepare that contains 'Edit' anywhere down this path.
            ' Unregistered users get the message and the '55' code instead of template text.
            If Not RegisteredUser Then
                msgForm = New MessageFormOK
                msgForm.Label1.Text = ResourcesManager.GetString("editMessage.Text")
                msgForm.ShowDialog()
                x = 55
                Return "55"
            End If
            ' Edit1 and Edit2 return the same resource. A value other than Edit1 to Edit5 leaves
            ' ContentMC empty, so an empty string comes back.
            If PrintPrepare = "Edit1" Then ContentMC = My.Resources.EMCTemplate
            If PrintPrepare = "Edit2" Then ContentMC = My.Resources.EMCTemplate
            If PrintPrepare = "Edit3" Then ContentMC = My.Resources.RMCTemplate
            If PrintPrepare = "Edit4" Then ContentMC = My.Resources.TaskManager
            If PrintPrepare = "Edit5" Then ContentMC = My.Resources.PTTemplate
            PrintPrepare = ContentMC
            Return PrintPrepare
        End If

        ' These arrays get one slot more than there are questions, matching strarray, so index
        ' companycc always fits.
        ReDim arrayofquestions(m_Question.Length)
        ReDim critcode(m_Question.Length)
        ReDim maintext(m_Question.Length)

        ' get the length of the quiz
        val1 = m_Question.Length - 1
        ' val1 is the index of the last question to build. If the final slot has no question text
        ' or no first answer, it is dropped. For example, ten slots with an empty last one give
        ' val1 = 8.
        If m_Question(val1) = "" Or Answers(val1, 0) = "" Then val1 = val1 - 1

        Dim titler As String
        Dim writelabel As String, dbase As String, whos As String, youll As String, who As String, sohi As String
        Dim ImageType As String, tempstring As String, StrLine As String
        Dim counter2 As Integer
        Dim correctsuffix As String
        Dim bargystring As String, strsave As String
        Dim strh As String, scormtext As String, refreshtext As String

        ' Every maintext slot gets the same stripped title. When this loop ends, companycc equals
        ' val1 + 1, and the two image loops further down use that as their bound.
        For companycc = 0 To val1
            maintext(companycc) = StripHTML(m_QuizTitle)
        Next

        ' letstring keeps the plain title for the quiztitle variable and for the heading of the
        ' print version.
        letstring = StripHTML(m_QuizTitle)

        ' SaveOption values not listed here leave all three flags at 0. That means the plain
        ' template, a normal page and no archive.
        If SaveOption = 4 Then datholder = 1
        If SaveOption = 5 Then datholder = 2
        If SaveOption = 8 Then fullfile = 1
        If SaveOption = 3 Then mhtml = 1
        If SaveOption = 9 Then fullfile = 2
        strOP = 0
        ' From here on, any runtime error jumps to label 2, which reports a missing or
        ' uncompilable template and returns an empty string. Several splices below rely on this.
        ' When their marker is absent, Left receives a negative length and raises an error that
        ' lands there.
        On Error GoTo 2
        ' Unregistered users skip the Templates folder and go straight to the built-in templates
        ' at label 3.
        If RegisteredUser = False Then GoTo 3

        If RegisteredUser = True Then
            ' if the template is not in the user's templates folder, write it there
            Do
                ' The loop makes sure the chosen template file exists in the user's Templates
                ' folder. When it is missing, control jumps to label 1, which writes the built-in
                ' text there, and the next pass finds the file. The file, not the resource, is
                ' then read, so changes made to it take effect.
                If datholder = 1 Then
                    If RegisteredUser = False Then GoTo 3
                    phppath = UserProjectsFolder & "\" & "Templates\" & PageTemplateFile(1)
                    If Dir(phppath) = "" Then GoTo 1
                End If
                If datholder = 2 Then
                    If RegisteredUser = False Then GoTo 3
                    phppath = UserProjectsFolder & "\" & "Templates\" & PageTemplateFile(2)
                    If Dir(phppath) = "" Then GoTo 1
                End If
                ' For the two server variants the file exists if control gets this far, so the
                ' loop can end. Only the plain template is checked below.
                If datholder <> 0 Then Exit Do
                If RegisteredUser = False Then GoTo 3
                phppath = UserProjectsFolder & "\" & "Templates\" & PageTemplateFile(0)
                If Dir(phppath) <> "" Then Exit Do
1:
                ' Label 1 takes the built-in text for the current variant before writing it out as
                ' the missing file.
                If datholder = 1 Then ContentMC = PageTemplate(1)
                If datholder = 2 Then ContentMC = PageTemplate(2)
                If datholder = 0 Then ContentMC = PageTemplate(0)

                If Not Dir(phppath) = "" Then
                    File.Delete(phppath)
                    Dim sw As StreamWriter = New StreamWriter(phppath)
                    sw.WriteLine(ContentMC)
                    sw.Close()
                Else
                    Dim sw As StreamWriter = New StreamWriter(phppath)
                    sw.WriteLine(ContentMC)
                    sw.Close()
                End If
            Loop

            ' Registered builds always read the page back from the file, then continue at label 4,
            ' where the length check does not apply to them.
            Dim sr As New StreamReader(phppath)
            ContentMC = sr.ReadToEnd()
            sr.Close()
            GoTo 4
        End If
2:
        ' Label 2 is the general failure exit. It is reached through On Error, or by an explicit
        ' GoTo when the SIZE marker is missing.
        tempusedform = "Me"
        Unicode.UnicodeBackAgain(tempusedform)
        ' Progress goes to whichever background worker started the build, so the caller's display
        ' moves before the message box appears. The short sleep gives that update time to go
        ' through.
        If WhichBackgroundWorker = 1 Then phpWorker.ReportProgress(10)
        If WhichBackgroundWorker = 2 Then EBookWorker.ReportProgress(10)
        If WhichBackgroundWorker = 3 Then htmlWorker.ReportProgress(10)
        If WhichBackgroundWorker = 4 Then mhtWorker.ReportProgress(10)
        If WhichBackgroundWorker = 5 Then EBookCollectionWorker.ReportProgress(10)
        Threading.Thread.Sleep(100)

        MsgBox("The Multiple Choice Template is missing or cannot be compiled" & vbCrLf & "Please check your quiz entries and try again." & vbCrLf & "Your present work has been saved as 'temp.MCQuiz' in your 'My Quizzes' projects folder." & vbCrLf & "If the Template has been corrupted, it may be necessary to re-install the program!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "MC Quiz Maker")

        ' x = 20 and the two False flags mark a failed build. The empty return tells the caller
        ' that no page was made.
        x = 20
        BackGroundWorkerSuccess = False
        ReleaseMe = False
        Return ""

3:
        ' Label 3: unregistered builds use the built-in template for their variant.
        counter1 = FreeFile()

        If datholder = 1 Then ContentMC = PageTemplate(1)
        If datholder = 2 Then ContentMC = PageTemplate(2)
        If datholder = 0 Then ContentMC = PageTemplate(0)
4:
        ' the unregistered version only runs the original templates
        If Not RegisteredUser Then
            ' Unregistered builds accept a template only if its length falls in a fixed window for
            ' its variant, for example 41400 to 41500 characters for datholder 1. Anything outside
            ' the window goes to the failure exit at label 5.
            counter = Len(ContentMC)
            If datholder = 1 Then
                If counter < 41400 Or counter > 41500 Then GoTo 5
            End If
            If datholder = 2 Then
                If counter < 43200 Or counter > 43300 Then GoTo 5
            End If
            If datholder = 0 Then
                If counter < 39700 Or counter > 39800 Then GoTo 5
            End If
        End If
        GoTo 6
5:
        ' Label 5 is the second failure exit. It handles an unregistered template that fails the
        ' length check and a template that has neither the QUESTIONS marker nor a checkIt
        ' function.
        tempusedform = "Me"
        Unicode.UnicodeBackAgain(tempusedform)
        ' x = 55 marks this exit, the same code the unregistered Edit path returns.
        x = 55
        If WhichBackgroundWorker = 1 Then phpWorker.ReportProgress(10)
        If WhichBackgroundWorker = 2 Then EBookWorker.ReportProgress(10)
        If WhichBackgroundWorker = 3 Then htmlWorker.ReportProgress(10)
        If WhichBackgroundWorker = 4 Then mhtWorker.ReportProgress(10)
        If WhichBackgroundWorker = 5 Then EBookCollectionWorker.ReportProgress(10)
        Threading.Thread.Sleep(100)

        MsgBox("The Multiple Choice Template is missing or seems to have been corrupted!" & vbCrLf & "Please repair it or re-install the program." & vbCrLf & "Your present work has been saved as 'temp.MCQuiz' in your 'My Quizzes' projects folder." & vbCrLf & "Please note that editing the templates is only allowed in the registered version!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "MC Quiz Maker")
        BackGroundWorkerSuccess = False
        ReleaseMe = False
        Return ""
6:
        ' if the template is an old template without the anchors on it - prompt the user to update
        If RegisteredUser = True Then
            ' A registered template counts as current only when it contains both 'var Express=0'
            ' and '***Version20***'. Missing either one leads to the update prompt.
            counter = InStr(ContentMC, "var Express=0")
            If Not counter = 0 Then
                counter = InStr(ContentMC, "***Version20***")
                If Not counter = 0 Then GoTo 7
            End If
            If WhichBackgroundWorker = 1 Then phpWorker.ReportProgress(10)
            If WhichBackgroundWorker = 2 Then EBookWorker.ReportProgress(10)
            If WhichBackgroundWorker = 3 Then htmlWorker.ReportProgress(10)
            If WhichBackgroundWorker = 4 Then mhtWorker.ReportProgress(10)
            If WhichBackgroundWorker = 5 Then EBookCollectionWorker.ReportProgress(10)
            Threading.Thread.Sleep(100)

            ' MsgBox returns 7 for No, so any other answer replaces ContentMC with the built-in
            ' template for this build. The file on disk is overwritten only if it already exists.
            ' After a No, the old template stays in use.
            x = MsgBox("You appear to be using an old version of the Template for this quiz." & vbCrLf & "Would you like to automatically update to the latest version?" & vbCrLf & "Please note that any changes that you may have made to the original Template will be overwritten by the new version.", MsgBoxStyle.YesNo, "Update Template")
            If x <> 7 Then
                Application.DoEvents()
                If datholder = 0 Then ContentMC = PageTemplate(0)
                If datholder = 0 Then strmine1 = PageTemplateFile(0)
                If datholder = 1 Then ContentMC = PageTemplate(1)
                If datholder = 1 Then strmine1 = PageTemplateFile(1)
                If datholder = 2 Then ContentMC = PageTemplate(2)
                If datholder = 2 Then strmine1 = PageTemplateFile(2)
                phppath = UserProjectsFolder & "\" & "Templates\" & strmine1
                If Not Dir(phppath) = "" Then
                    File.Delete(phppath)
                    Dim sw As StreamWriter = New StreamWriter(phppath)
                    sw.WriteLine(ContentMC)
                    sw.Close()
                End If
            End If
        End If
7:
        ' DoEvents lets the UI process pending messages left over from the prompt before the long
        ' rewrite begins.
        Application.DoEvents()
        ' Are we saving for SCORM?
        If SCORM = True Then GoTo 20
        ' Unless we are saving a full HTML page, if frames are necessary GoTo 20
        If MyBrowserIE And ViewerSelected And Not SaveOption = 8 And Not SaveOption = 9 Then GoTo 20
        ' Only normal pages (not full-file and not SaveOption 3) with a window size other than
        ' Normal get the fullscreen launcher script.
        If fullfile = 0 Then
            If Not SaveOption = 3 Then
                If Not m_BrowserWindow = BrowserWindowSize.Normal Then
                    ' foer ends with 'function doit()' itself. Replacing that header therefore
                    ' keeps doit defined and puts the fullscreen opener and the getIEVersion
                    ' helper in front of it.
                    foer = "<!-- Begin" & vbCrLf & "var ver = getIEVersion();" & vbCrLf & "if (FULL !=0){" & vbCrLf & "if (ver > -1){" & vbCrLf & "if (ver >= 8.0)" & vbCrLf & "if (this.name!='fullscreen'){" & vbCrLf & "window.open(location.href,'fullscreen','fullscreen,scrollbars')" & vbCrLf & "}" & vbCrLf & "}" & vbCrLf & "}" & vbCrLf & "// END -->" & vbCrLf & "function getIEVersion(){" & vbCrLf & "var rv = -1;" & vbCrLf & "if (navigator.appName == 'Microsoft Internet Explorer') {" & vbCrLf & "var ua = navigator.userAgent;" & vbCrLf & "var re = new RegExp(""MSIE ([0-9]{1,}[\.0-9]{0,})"");" & vbCrLf & "if (re.exec(ua) != null)" & vbCrLf & "rv= parseFloat(RegExp.$1);" & vbCrLf & "}" & vbCrLf & "return rv;" & vbCrLf & "}" & vbCrLf & "function doit()" & vbCrLf

                    ' fposa makes the FULL == 2 branch return early when the reported browser
                    ' version is 8.0 or higher. It ends with the original if-condition, so the
                    ' existing body still follows that condition.
                    fposa = "var ver = getIEVersion();" & vbCrLf & "if (ver > -1) {" & vbCrLf & "if (ver >= 8.0)" & vbCrLf & "return;" & vbCrLf & "}if (FULL == 2 && navigator.appName == 'Microsoft Internet Explorer' )" & vbCrLf
                    imps = ContentMC
                    imps = Replace(imps, "function doit()", foer)
                    imps = Replace(imps, "if (FULL == 2 && navigator.appName == 'Microsoft Internet Explorer' )", fposa)
                    ContentMC = imps
                End If
            End If
        End If
20:
        ' Checking the save options
        ' we need to pay particular attention to the SCORM save options here
        SendIt = CGIMailerSet
        ' These settings are saved because the SCORM branch switches them off. Only a SCORM build
        ' copies them back at the end of the method.
        EarthSend = m_TacMailer
        SubmitMini = m_SubmitResults
        OtherSend = MCQuizObj.SubmitResults
        Earth = DataBaseSaveOption
        EmailWarningHideAllowed = QuizCloseButton
        BrowserWinSave = m_BrowserWindow
        MandupMarqueeB = ""

        ' A SCORM build turns off every way of sending results, and removes the reload button and
        ' the script line that shows it.
        If SCORM = True Then
            CGIMailerSet = False
            m_TacMailer = False
            m_SubmitResults = False
            MCQuizObj.SubmitResults = False
            DataBaseSaveOption = False
            imps = ContentMC
            imps = Replace(imps, "<input id= 'reload1' type='button' onClick='Quit();' value='//<!--TEXT#63-->'>", "")
            imps = Replace(imps, "document.getElementById('reload1').style.visibility = 'visible';", "")
            ContentMC = imps

            ' When the calculate button is removed, the close and submit buttons go as well.
            If RemoveCalculateResultsButton Then
                imps = ContentMC
                imps = Replace(imps, "<INPUT id= 'close1' TYPE='button' VALUE='//<!--TEXT#65-->' onClick='wclose()'>", "")
                imps = Replace(imps, "<INPUT id = 'submit1'  TYPE='BUTTON' VALUE='//<!--TEXT#66-->' onClick='AlertCC(correctList, incorrectList, totalcorrect,totaltried, totalincorrect, quiztitle, tries, SIZE, address)'>", "")
                ContentMC = imps
            End If

            ' The close button is then reused as a 'Hide Score' button calling hideScorm(), in
            ' English or German. For any other language the replacement is an empty string, so the
            ' button disappears.
            QuizCloseButton = False
            strh = "<INPUT id= 'close1' TYPE='button' VALUE='//<!--TEXT#65-->' onClick='wclose()'>"
            imps = ContentMC
            MandupMarqueeB = ""
            If LangChoiceQuiz = "en" Then MandupMarqueeB = "<INPUT id= 'close1' TYPE='button' VALUE='Hide Score' onClick='hideScorm()'>"
            If LangChoiceQuiz = "de" Then MandupMarqueeB = "<INPUT id= 'close1' TYPE='button' VALUE='Ergebnisse verstecken' onClick='hideScorm()'>"
            ContentMC = Replace(ContentMC, strh, MandupMarqueeB)

            If LangChoiceQuiz = "de" Then
                MandupMarqueeB = "keine Ergebnisse im Moment zur Verfügung!"
                ContentMC = Replace(ContentMC, "No results to show at the moment!", MandupMarqueeB)
            End If
            ' Every onClick that calls calculate() is redirected to showScorm with the score
            ' variables.
            MandupMarqueeB = "onClick='showScorm(correctList, incorrectList, totalcorrect,totaltried, totalincorrect, quiztitle, tries, SIZE, address)"
            ContentMC = Replace(ContentMC, "onClick='calculate()", MandupMarqueeB)
            MandupMarqueeB = ""

            ' Add a hidden form for SCORM
            MandupMarqueeB = "<form action='...'><input name=" & Chr(34&) & "userText" & Chr(34&) & " id=" & Chr(34&) & "userText" & Chr(34&) & " type=" & Chr(34&) & "hidden" & Chr(34&) & " value=" & Chr(34&) & Chr(34&) & "></form>"
            ' The hidden userText form replaces the SCORM anchor. Non-SCORM builds simply delete
            ' that anchor further down.
            ContentMC = Replace(ContentMC, "<!--ANCHOR-SCORM-->", MandupMarqueeB)
            MandupMarqueeB = ""
            ' SCORM content runs in a normal window. The original size comes back at the end of
            ' the method.
            m_BrowserWindow = BrowserWindowSize.Normal
            ContentMC = Replace(ContentMC, "var SCORM = false;", "var SCORM = true;")
            ' These replaces uncomment every block written as '<!--<div id' … '</div>-->' and the
            ' commented QuizSize declaration.
            ContentMC = Replace(ContentMC, "<!--<div id", "<div id")
            ContentMC = Replace(ContentMC, "</div>-->", "</div>")
            ContentMC = Replace(ContentMC, "//var QuizSize", "var QuizSize")
            scormtext = My.Resources.scormtext1
            ' The SCORM script is placed after ANCHOR#2, and the anchor itself stays in front of
            ' it.
            imps = "<!--ANCHOR#2-->" & vbCrLf & scormtext
            ContentMC = Replace(ContentMC, "<!--ANCHOR#2-->", imps)

            If RemoveCalculateResultsButton Then
                ' Prefixing the debug console's CSS rule with visibility:hidden hides that box
                ' when the calculate button is removed.
                ContentMC = Replace(ContentMC, "#debugConsole {", "#debugConsole {visibility:hidden;")
            End If
        End If

        ' The instruction text is localised. German gets its own sentence. Languages other than
        ' English and German get an English wording that names the Calculate button.
        If LangChoiceQuiz = "de" Then
            MandupMarqueeB = "Klicken Sie bitte auf 'Ergebnisse' am Quizende um die detaillierten Resultate hier anzuzeigen."
            imps = ContentMC
            imps = Replace(imps, "Your detailed results will be shown here when you click the Calculate Score button at the bottom of the quiz.", MandupMarqueeB)
            ContentMC = imps
        End If
        If Not LangChoiceQuiz = "de" And Not LangChoiceQuiz = "en" Then
            MandupMarqueeB = "Your detailed results will be shown here when you click the Calculate button at the bottom of the quiz."
            imps = ContentMC
            imps = Replace(imps, "Your detailed results will be shown here when you click the Calculate Score button at the bottom of the quiz.", MandupMarqueeB)
            ContentMC = imps
        End If

        ' Corrects the misspelling 'inccorrect' wherever it appears in the template.
        MandupMarqueeB = "inccorrect"
        imps = ContentMC
        imps = Replace(imps, MandupMarqueeB, "incorrect")
        ContentMC = imps
        ' Clean up the code (if not SCORM)
        If SCORM = False Then
            If InStr(ContentMC, "<!--ANCHOR-SCORM-->") <> 0 Then
                imps = ContentMC
                imps = Replace(imps, "<!--ANCHOR-SCORM-->", "")
                ContentMC = imps
            End If
        End If

        ' A SCORM build and a disabled AllowContinue setting both switch the JavaScript flag to
        ' false.
        If SCORM = True Or My.Settings.AllowContinue = False Then
            If InStr(ContentMC, "var AllowContinue = true;") <> 0 Then
                imps = ContentMC
                imps = Replace(imps, "var AllowContinue = true;", "var AllowContinue = false;")
                ContentMC = imps
            End If
        End If

        If LangChoiceQuiz = "de" Then
            MandupMarqueeB = "Frage bitte beantworten!"
            imps = ContentMC
            imps = Replace(imps, "Please answer the question!", MandupMarqueeB)
            ContentMC = imps
        End If

        ' Adjust the quiz to bypass the e-mail warning/confirmation screen if selected by the user.
        If EmailWarningHide Then
            ' The confirm call is replaced by a constant true, so the page carries on as if the
            ' user had confirmed.
            ContentMC = Replace(ContentMC, "temp=window.confirm(decodeIT('//<!--TEXT#16-->'));", "temp=true;")
        End If

        ' Cleanup the code for a single quiz frame launched in a popup
        If fullfile = 2 Then
            ' The popup frame (fullfile 2) loses the close button and the script line that shows
            ' it.
            imps = ContentMC
            imps = Replace(imps, "<INPUT id= 'close1' TYPE='button' VALUE='//<!--TEXT#65-->' onClick='wclose()'>", "")
            imps = Replace(imps, "document.getElementById('close1').style.visibility = 'visible';", "")
            ContentMC = imps
        End If

        ' If no close button was requested, the button is removed here as well, and a fullscreen
        ' window is changed to maximised without toolbar.
        If Not fullfile = 2 And Not QuizCloseButton Then
            imps = ContentMC
            imps = Replace(imps, "<INPUT id= 'close1' TYPE='button' VALUE='//<!--TEXT#65-->' onClick='wclose()'>", "")
            imps = Replace(imps, "document.getElementById('close1').style.visibility = 'visible';", "")
            ContentMC = imps
            If m_BrowserWindow = BrowserWindowSize.Fullscreen Then m_BrowserWindow = BrowserWindowSize.MaximisedNoToolbar
        End If
        If RemoveCalculateResultsButton Then
            imps = ContentMC
            imps = Replace(imps, "&nbsp;<input id= 'calculate1' type='button' onClick='calculate();' value='//<!--TEXT#64-->'>", "")
            imps = Replace(imps, "document.getElementById('calculate1').style.visibility = 'visible';", "")
            ContentMC = imps
        End If

        ' Set the user's own feedback messages
        tatstring = My.Settings.FeedbackMessage
        ' The custom failure message replaces the default only when it is set and differs from it.
        If Not tatstring = "" And Not tatstring = "I'm sorry, but you have not passed the test!" Then
            imps = ContentMC
            imps = Replace(imps, "I'm sorry, but you have not passed the test!", tatstring)
            ContentMC = imps
        End If

        JAscript = My.Settings.FeedbackMessageSuccess
        ' For a custom success message, the 'Your percentage correct is: ' prefix is removed
        ' everywhere, and the default ending is replaced by a space followed by the custom text.
        If Not JAscript = "" And Not JAscript = "You have passed your test!" Then
            imps = ContentMC
            imps = Replace(imps, "Your percentage correct is: ", "")
            imps = Replace(imps, ".  You have passed your test!", " " & JAscript)
            ContentMC = imps
        End If
        tatstring = ""
        JAscript = ""

        ' if refresh is denied for the quiz, switch "onbeforeunload" for "onunload"
        If AllowBrowserRefresh = False Then
            ' Every onbeforeunload handler becomes an onunload handler. The refresh script
            ' resource is then inserted after each '</NOSCRIPT></CENTER>'.
            refreshtext = "onunload"
            imps = Replace(ContentMC, "onbeforeunload", refreshtext)
            ContentMC = imps
            refreshtext = ""
            refreshtext = My.Resources.refresh
            counter = Len(ContentMC)
            If Not counter = 0 Then
                y = InStr(ContentMC, "</NOSCRIPT></CENTER>")
                If Not y = 0 Then
                    imps = ContentMC
                    imps = Replace(imps, "</NOSCRIPT></CENTER>", "</NOSCRIPT></CENTER>" & vbCrLf & refreshtext)
                    ContentMC = imps
                    refreshtext = ""
                End If
            End If
        End If

        ' With no background image, both image blocks are skipped.
        If m_BackgroundImage = "" Then GoTo 106

        ' An image whose name contains 'bkground' is handled through the body attribute at label
        ' 106. Any other image becomes a fixed, centred CSS background, but only if the file
        ' exists in the project folder and both ANCHOR#6 and ANCHOR#7 are present.
        If InStr(m_BackgroundImage, "bkground") = 0 Then
            If fsys.FileExists(UserProjectsFolder & "/" & m_BackgroundImage) = False Then GoTo 106
            ctrl = InStr(ContentMC, "<!--ANCHOR#6-->")
            If ctrl = 0 Then GoTo 106
            ctrl = InStr(ContentMC, "<!--ANCHOR#7-->")
            If ctrl = 0 Then GoTo 106
            jstring1 = m_BackgroundImage
            ' Full-file outputs refer to the image by its file name alone. The same applies to the
            ' other paths that full-file builds strip.
            If fullfile Then jstring1 = fsys.GetFileName(m_BackgroundImage)
            ' The STYLE#1 anchor is written back after the style block because the tooltip and
            ' feedback styles are inserted at that anchor later.
            stadium = "<style type='text/css'>body { background: url(" & jstring1 & ") fixed center no-repeat;} </style>" & vbCrLf & "<!--STYLE#1-->"
            imps = ContentMC
            imps = Replace(imps, "<!--STYLE#1-->", stadium)
            ContentMC = imps
            imps = ""
            stadium = ""
        End If
106:
        ' Only the plain template (datholder 0) has the 'BODY BGCOLOR' attribute that this block
        ' rewrites. The 'bkground' check here ignores case, unlike the one above.
        If datholder = 0 Then
            If m_BackgroundImage = "" Then GoTo 105
            If Not fsys.FileExists(UserProjectsFolder & "/" & m_BackgroundImage) Then GoTo 105
            If InStr(LCase(m_BackgroundImage), "bkground") <> 0 Then
                jstring1 = m_BackgroundImage
                If fullfile Then jstring1 = fsys.GetFileName(m_BackgroundImage)
                stadium = "body background ='" & jstring1 & Chr(39&)
                imps = ContentMC
                imps = Replace(imps, "BODY BGCOLOR='#FFFF80'", stadium)
                ContentMC = imps
                imps = ""
                stadium = ""
            End If
105:
            ' The template's default colour '#FFFF80' is replaced everywhere by the chosen colour,
            ' but only when no background image is set.
            If Not m_BackgroundColour = "" Then
                If m_BackgroundImage = "" Then
                    imps = ContentMC
                    imps = Replace(imps, "#FFFF80", m_BackgroundColour)
                    ContentMC = imps
                    imps = ""
                End If
            End If
        End If
104:
        ' Check for tooltips and explanations
        For n = 0 To val1
            ' AnsTips is indexed by answer first and question second, the reverse of Answers.
            val2 = AnswerCount(n)

            For j = 0 To val2 - 1
                If Not InStr(AnsTips(j, n), "*TM*") = 0 And Not InStr(AnsTips(j, n), "*TME*") = 0 Then
                    areafalse = True : j = val2 - 1 : n = val1
                ElseIf Not InStr(AnsTips(j, n), "*P*") = 0 And Not InStr(AnsTips(j, n), "*PE*") = 0 Then
                    areafalse = True : j = val2 - 1 : n = val1
                ElseIf Not InStr(AnsTips(j, n), "*TP*") = 0 And Not InStr(AnsTips(j, n), "*TPE*") = 0 Then
                    areafalse = True : j = val2 - 1 : n = val1
                ElseIf Not InStr(AnsTips(j, n), "*TE*") = 0 And Not InStr(AnsTips(j, n), "*TEE*") = 0 Then
                    areafalse = True : j = val2 - 1 : n = val1
                ElseIf Not QuestionExplanation(n) = "" Then
                    areafalse = True : j = val2 - 1 : n = val1
                End If
            Next
        Next

        ' add the tooltip javascript to the html code if necessary
        If areafalse = True Then
            ' The tooltip CSS goes into STYLE#1. The mouse-following tooltip script goes in front
            ' of 'function Mycolor(bg)', and because the script ends with that header, Mycolor
            ' stays defined.
            tatstring = "<style type='text/css'> .tooltip { position: absolute; display:none; border-width:0.05cm; border-style:solid; padding:3; background-color:#FFFFFF;}#feedbacker{position:absolute; visibility: hidden; height:auto;margin:10 auto;overflow:visible;border:1px;border-style:solid; background-color:#FFFFFF; padding:5px;}</style>"
            JAscript = "var wmtt = null; document.onmousemove = updateWMTT;function updateWMTT(e) { x = (document.all) ? window.event.x + document.body.scrollLeft : e.pageX;y = (document.all) ? window.event.y + document.body.scrollTop : e.pageY;if (wmtt != null) {wmtt.style.left = (x+10) + 'px'; wmtt.style.top = (y-100) + 'px';}}function showWMTT(id) {wmtt = document.getElementById(id);wmtt.style.display = 'block' }function hideWMTT() { wmtt.style.display = 'none';wmtt=null;}function Mycolor(bg)"
            imps = ContentMC
            imps = Replace(imps, "function Mycolor(bg)", JAscript)
            imps = Replace(imps, "<!--STYLE#1-->", tatstring)
            ContentMC = imps
            imps = ""
            tatstring = ""
            JAscript = ""
        End If
        ' Without tooltips, only the feedback box style is needed at STYLE#1.
        If areafalse = False Then
            hitter = "<style type='text/css'>#feedbacker{position:absolute; visibility: hidden; height:auto;margin:10 auto;overflow:visible;border:1px;border-style:solid; background-color:#FFFFFF; padding:5px;}</style>"
            imps = ContentMC
            imps = Replace(imps, "<!--STYLE#1-->", hitter)
            ContentMC = imps
            imps = ""
        End If
        hitter = ""

        ' Is the user compiling a database template?
        If datholder = 0 And DataBaseSaveOption Then
            ' A database build on the plain template passes the page through IncludeQRM, then
            ' turns off the CGI mailer, the TAC mailer and result submission.
            imps = ContentMC
            imps = IncludeQRM(imps, 2)
            ContentMC = imps
            CGIMailerSet = False
            m_TacMailer = False
            m_SubmitResults = False
        End If
        ' Is the user compiling for a LocalHost?
        If datholder = 0 And My.Settings.LocalHostSet And Not SCORM Then
            ' The local-host variant does the same through IncludeLocalHost, but never for a SCORM
            ' build.
            imps = ContentMC
            imps = IncludeLocalHost(imps, 2)
            ContentMC = imps
            CGIMailerSet = False
            m_TacMailer = False
            m_SubmitResults = False
        End If

        ' HTML ANCHORS
        ' anchors unique to each type of template are in MdlAnchorsandCleanUp module
        If datholder <> 0 Then
            ' Both branches make the same call.
            imps = MakeHTMLAnchorsSingleQuestion(ContentMC)
        Else
            imps = MakeHTMLAnchorsSingleQuestion(ContentMC)
        End If

        ContentMC = imps
        ' MakeHTMLSingleQuestionText runs on the anchored page before any of the marker splices
        ' below.
        imps = MakeHTMLSingleQuestionText(ContentMC)
        ContentMC = imps
        ' BrowserConfig runs only for a normal window without a timeout. Its result is used unless
        ' it is the string 'failure'.
        If m_BrowserWindow = BrowserWindowSize.Normal And Not m_Timeout Then
            imps = BrowserConfig(ContentMC)
            If Not imps = "failure" Then ContentMC = imps
        End If

        If RegisteredUser = True Then
            ' Registered builds cut out the span that runs from four characters before the first
            ' '*TT*' to three characters past the second '*TT*', and put the FONTT script there.
            ' If '*TT*' is absent, Left gets a negative length and the error handler takes the
            ' failure exit.
            counter = Len(ContentMC)
            y = InStr(ContentMC, "*TT*")
            tatstring = Left(ContentMC, y - 5)
            JAscript = Mid(ContentMC, y + 7, counter)
            y = InStr(JAscript, "*TT*")
            counter = Len(JAscript)
            JAscript = Mid(JAscript, y + 7, counter)
            stadium = "<script type='text/javascript'>FONTT = 1 </script>"
            ContentMC = tatstring & stadium & JAscript
        End If

        stadium = ""
        If RegisteredUser = True Then
            stadium = ""
            imps = ContentMC
            ' Registered builds make quiz() return at once.
            imps = Replace(imps, "function quiz(){", "function quiz(){return;")
            ContentMC = imps
        End If

        stadium = ""
        ' MyArray and MyArray1 hold each question and its first seven answers before the picture
        ' and Unicode rewrites change them, and the restore loop near the end copies them back.
        ' Answer index 7 is not rewritten by either path, so it needs no copy.
        ReDim MyArray(val1)
        ReDim MyArray1(val1, 7)

        ' if embedding a quiz in a tutorial
        If Not fullfile = 0 Then
            ' Full-file outputs reference resources by file name only. wclose becomes a redirect
            ' to a blank page, the Task Manager button is relabelled, and the page runs in a
            ' normal window.
            imps = ContentMC
            imps = Replace(imps, "Resources/Images/", "")
            imps = Replace(imps, "function wclose(){", "function wclose(){warning=false;location.replace('about:blank');return;")
            imps = Replace(imps, "value='Task Manager'", "value='Table of Contents'")

            ' On wclosing, the popup variant goes back two history steps and the other full-file
            ' variant loads a blank page.
            If fullfile = 2 Then
                imps = Replace(imps, "='wclosing()", "='history.go(-2)")
            Else
                imps = Replace(imps, "='wclosing()", "='location.replace(\""about:blank\"")")
            End If
            ' 'var mop = 0;' becomes an immediate history.back(), so the script that held that
            ' statement now returns to the previous page.
            imps = Replace(imps, "var mop = 0;", "history.back();return;")
            ContentMC = imps
            m_BrowserWindow = BrowserWindowSize.Normal
        End If

        ' TimeOuter runs for timed or relocating quizzes. Its result goes to tempobj, not to
        ' ContentMC.
        If m_Timeout Or Relocate Then
            tempobj = TimeOuter(ContentMC)
        End If

        ' Setup the dynamic parameters
        imps = ""
        ' The pass mark is read from the registry, where the main window's pass mark box stores it,
        ' and a missing value counts as 0%. Example: '75%' becomes 'var PassCent = 75;'.
        imps = GetSetting("MC Quiz Maker Express", "Version", "Percentage", "xxx")
        If imps = "xxx" Then imps = "0%"
        PassPercent = imps
        PassPercent = Replace(PassPercent, "%", "")
        ContentMC = Replace(ContentMC, "var PassCent = 0;", "var PassCent = " & PassPercent & ";")

        ' Set up submit results and CGI mail variables for saving options
        If Not SaveOption = 50 Then
            ' The current submit settings are copied into SubmitQuizResults and
            ' SubmitQuizResultsCGI. After that, SaveOption 4 and 5 (the server variants) turn off
            ' CGI mail, result submission and Unicode.
            SubmitQuizResults = m_SubmitResults
            SubmitQuizResultsCGI = CGIMailerSet
            If SaveOption = 4 Then CGIMailerSet = False
            If SaveOption = 5 Then CGIMailerSet = False
            If SaveOption = 4 Then m_SubmitResults = False
            If SaveOption = 5 Then m_SubmitResults = False
            If SaveOption = 4 Then UnicodeEnabled = False
            If SaveOption = 5 Then UnicodeEnabled = False

            ' Any '<dfn' or 'div class' markup in a question or answer turns Unicode on and sets
            ' multtip, which later adds the MathFiler styles. The scan covers questions 0 to val1
            ' - 1 and stops at the first hit by pushing j and n to their limits.
            For n = 0 To val1 - 1
                val2 = AnswerCount(n)

                For j = 0 To val2 - 1
                    If Not InStr(Answers(n, j), "<dfn") = 0 Or Not InStr(Answers(n, j), "div class") = 0 Then
                        multtip = True
                        UnicodeEnabled = True
                        j = val2 - 1 : n = val1
                    End If
                Next
                If Not InStr(m_Question(n), "<dfn") = 0 Or Not InStr(m_Question(n), "div class") = 0 Then
                    multtip = True
                    UnicodeEnabled = True
                    n = val1
                End If
            Next

            ' The Unicode rewrite runs only when Unicode is on, or for SaveOption 2, 3 or 7.
            ' SaveOption 7 also sets mhtml.
            If Not UnicodeEnabled And Not SaveOption = 2 And Not SaveOption = 3 And Not SaveOption = 7 Then GoTo 9

            titler = ""
            If SaveOption = 7 Then mhtml = 1
            ' The title, each question and each answer pass through Unicode.GetHex, which returns
            ' the converted text in strs2. The unconverted text is copied into MyArray and
            ' MyArray1 first.
            For l = 0 To val1
                ' Here nlimit is one less than the answer count, so answer k is handled when
                ' nlimit > k - 1. The plain loop uses the full count and tests nlimit > k. Both
                ' cover the same answers: with four answers, indices 0 to 3.
                nlimit = AnswerCount(l) - 1
                Unicode.GetHex(maintext(l), strs2)
                maintext(l) = strs2
                letstring = maintext(l)
                MyArray(l) = Question(l)

                ' Markup questions lose their line breaks both before and after conversion, so the
                ' text fits on one line inside a JavaScript string literal.
                If Not InStr(Question(l), "<dfn") = 0 Or Not InStr(Question(l), "div class") = 0 Then
                    Question(l) = Replace(Question(l), Chr(10), "")
                    Question(l) = Replace(Question(l), Chr(13), "")
                End If
                ' An explanation containing '*P' puts the text from DealWithQuestionExplanation in
                ' front of the question before conversion.
                occurance = InStr(QuestionExplanation(l), "*P")
                If Not occurance = 0 Then
                    choicer = DealWithQuestionExplanation(QuestionExplanation(l), 2, l, 2)
                    Question(l) = choicer & Question(l)
                End If
                Unicode.GetHex(Question(l), strs2)
                Question(l) = strs2

                If Not InStr(Question(l), "<dfn") = 0 Or Not InStr(Question(l), "div class") = 0 Then
                    Question(l) = Replace(Question(l), Chr(10), "")
                    Question(l) = Replace(Question(l), Chr(13), "")
                End If

                MyArray1(l, 0) = Answers(l, 0)
                ' A tip containing 'E*' wraps the answer: AnswerGetPicture in mode 2 supplies the
                ' part before it and mode 1 the part after it. The question and answer indexes are
                ' passed in.
                occurance = InStr(AnsTips(0, l), "E*")
                If Not occurance = 0 Then
                    stringfixer = AnswerGetPicture(AnsTips(0, l), 1, l, 0, 2)
                    choicer = AnswerGetPicture(AnsTips(0, l), 2, l, 0, 2)
                    Answers(l, 0) = choicer & Answers(l, 0) & stringfixer
                End If
                Unicode.GetHex(Answers(l, 0), strs2)
                Answers(l, 0) = strs2
                If Not InStr(Answers(l, 0), "<dfn") = 0 Or Not InStr(Answers(l, 0), "div class") = 0 Then
                    Answers(l, 0) = Replace(Answers(l, 0), Chr(10), "")
                    Answers(l, 0) = Replace(Answers(l, 0), Chr(13), "")
                End If

                If nlimit > 0 Then
                    MyArray1(l, 1) = Answers(l, 1)
                    occurance = InStr(AnsTips(1, l), "E*")
                    If Not occurance = 0 Then
                        stringfixer = AnswerGetPicture(AnsTips(1, l), 1, l, 1, 2)
                        choicer = AnswerGetPicture(AnsTips(1, l), 2, l, 1, 2)
                        Answers(l, 1) = choicer & Answers(l, 1) & stringfixer
                    End If
                    Unicode.GetHex(Answers(l, 1), strs2)
                    Answers(l, 1) = strs2
                    If Not InStr(Answers(l, 1), "<dfn") = 0 Or Not InStr(Answers(l, 1), "div class") = 0 Then
                        Answers(l, 1) = Replace(Answers(l, 1), Chr(10), "")
                        Answers(l, 1) = Replace(Answers(l, 1), Chr(13), "")
                    End If
                End If

                If nlimit > 1 Then
                    MyArray1(l, 2) = Answers(l, 2)
                    occurance = InStr(AnsTips(2, l), "E*")
                    If Not occurance = 0 Then
                        stringfixer = AnswerGetPicture(AnsTips(2, l), 1, l, 2, 2)
                        choicer = AnswerGetPicture(AnsTips(2, l), 2, l, 2, 2)
                        Answers(l, 2) = choicer & Answers(l, 2) & stringfixer
                    End If
                    Unicode.GetHex(Answers(l, 2), strs2)
                    Answers(l, 2) = strs2
                    If Not InStr(Answers(l, 2), "<dfn") = 0 Or Not InStr(Answers(l, 2), "div class") = 0 Then
                        Answers(l, 2) = Replace(Answers(l, 2), Chr(10), "")
                        Answers(l, 2) = Replace(Answers(l, 2), Chr(13), "")
                    End If
                End If

                If nlimit > 2 Then
                    MyArray1(l, 3) = Answers(l, 3)
                    occurance = InStr(AnsTips(3, l), "E*")
                    If Not occurance = 0 Then
                        stringfixer = AnswerGetPicture(AnsTips(3, l), 1, l, 3, 2)
                        choicer = AnswerGetPicture(AnsTips(3, l), 2, l, 3, 2)
                        Answers(l, 3) = choicer & Answers(l, 3) & stringfixer
                    End If
                    Unicode.GetHex(Answers(l, 3), strs2)
                    Answers(l, 3) = strs2
                    If Not InStr(Answers(l, 3), "<dfn") = 0 Or Not InStr(Answers(l, 3), "div class") = 0 Then
                        Answers(l, 3) = Replace(Answers(l, 3), Chr(10), "")
                        Answers(l, 3) = Replace(Answers(l, 3), Chr(13), "")
                    End If
                End If

                If nlimit > 3 Then
                    MyArray1(l, 4) = Answers(l, 4)
                    occurance = InStr(AnsTips(4, l), "E*")
                    If Not occurance = 0 Then
                        stringfixer = AnswerGetPicture(AnsTips(4, l), 1, l, 4, 2)
                        choicer = AnswerGetPicture(AnsTips(4, l), 2, l, 4, 2)
                        Answers(l, 4) = choicer & Answers(l, 4) & stringfixer
                    End If
                    Unicode.GetHex(Answers(l, 4), strs2)
                    Answers(l, 4) = strs2
                    If Not InStr(Answers(l, 4), "<dfn") = 0 Or Not InStr(Answers(l, 4), "div class") = 0 Then
                        Answers(l, 4) = Replace(Answers(l, 4), Chr(10), "")
                        Answers(l, 4) = Replace(Answers(l, 4), Chr(13), "")
                    End If
                End If

                If nlimit > 4 Then
                    MyArray1(l, 5) = Answers(l, 5)
                    occurance = InStr(AnsTips(5, l), "E*")
                    If Not occurance = 0 Then
                        stringfixer = AnswerGetPicture(AnsTips(5, l), 1, l, 5, 2)
                        choicer = AnswerGetPicture(AnsTips(5, l), 2, l, 5, 2)
                        Answers(l, 5) = choicer & Answers(l, 5) & stringfixer
                    End If
                    Unicode.GetHex(Answers(l, 5), strs2)
                    Answers(l, 5) = strs2
                    If Not InStr(Answers(l, 5), "<dfn") = 0 Or Not InStr(Answers(l, 5), "div class") = 0 Then
                        Answers(l, 5) = Replace(Answers(l, 5), Chr(10), "")
                        Answers(l, 5) = Replace(Answers(l, 5), Chr(13), "")
                    End If
                End If

                If nlimit > 5 Then
                    MyArray1(l, 6) = Answers(l, 6)
                    occurance = InStr(AnsTips(6, l), "E*")
                    If Not occurance = 0 Then
                        stringfixer = AnswerGetPicture(AnsTips(6, l), 1, l, 6, 2)
                        choicer = AnswerGetPicture(AnsTips(6, l), 2, l, 6, 2)
                        Answers(l, 6) = choicer & Answers(l, 6) & stringfixer
                    End If
                    Unicode.GetHex(Answers(l, 6), strs2)
                    Answers(l, 6) = strs2
                    If Not InStr(Answers(l, 6), "<dfn") = 0 Or Not InStr(Answers(l, 6), "div class") = 0 Then
                        Answers(l, 6) = Replace(Answers(l, 6), Chr(10), "")
                        Answers(l, 6) = Replace(Answers(l, 6), Chr(13), "")
                    End If
                End If
            Next
        End If

9:
        ' The standard form without Unicode
        ' (also for the print run, SaveOption 50, which skipped the Unicode path above)
        If UnicodeEnabled = False Or SaveOption = 50 Then
            For l = 0 To val1
                MyArray(l) = Question(l)

                ' The plain path prepends the explanation text in the same way.
                occurance = InStr(QuestionExplanation(l), "*P")
                If Not occurance = 0 Then
                    choicer = DealWithQuestionExplanation(QuestionExplanation(l), 2, l, 2)
                    Question(l) = choicer & Question(l)
                End If
                nlimit = AnswerCount(l)

                MyArray1(l, 0) = Answers(l, 0)
                ' In the plain path, any tip that is set and differs from the answer text triggers
                ' the picture wrapping, not only tips containing 'E*'.
                If Not AnsTips(0, l) = "" And Not AnsTips(0, l) = Answers(l, 0) Then
                    stringfixer = AnswerGetPicture(AnsTips(0, l), 1, l, 0, 2)
                    choicer = AnswerGetPicture(AnsTips(0, l), 2, l, 0, 2)
                    Answers(l, 0) = choicer & Answers(l, 0) & stringfixer
                End If

                If nlimit > 1 Then
                    MyArray1(l, 1) = Answers(l, 1)
                    If Not AnsTips(1, l) = "" And Not AnsTips(1, l) = Answers(l, 1) Then
                        stringfixer = AnswerGetPicture(AnsTips(1, l), 1, l, 1, 2)
                        choicer = AnswerGetPicture(AnsTips(1, l), 2, l, 1, 2)
                        Answers(l, 1) = choicer & Answers(l, 1) & stringfixer
                    End If
                End If

                If nlimit > 2 Then
                    MyArray1(l, 2) = Answers(l, 2)
                    If Not AnsTips(2, l) = "" And Not AnsTips(2, l) = Answers(l, 2) Then
                        stringfixer = AnswerGetPicture(AnsTips(2, l), 1, l, 2, 2)
                        choicer = AnswerGetPicture(AnsTips(2, l), 2, l, 2, 2)
                        Answers(l, 2) = choicer & Answers(l, 2) & stringfixer
                    End If
                End If

                If nlimit > 3 Then
                    MyArray1(l, 3) = Answers(l, 3)
                    If Not AnsTips(3, l) = "" And Not AnsTips(3, l) = Answers(l, 3) Then
                        stringfixer = AnswerGetPicture(AnsTips(3, l), 1, l, 3, 2)
                        choicer = AnswerGetPicture(AnsTips(3, l), 2, l, 3, 2)
                        Answers(l, 3) = choicer & Answers(l, 3) & stringfixer
                    End If
                End If

                If nlimit > 4 Then
                    MyArray1(l, 4) = Answers(l, 4)
                    If Not AnsTips(4, l) = "" And Not AnsTips(4, l) = Answers(l, 4) Then
                        stringfixer = AnswerGetPicture(AnsTips(4, l), 1, l, 4, 2)
                        choicer = AnswerGetPicture(AnsTips(4, l), 2, l, 4, 2)
                        Answers(l, 4) = choicer & Answers(l, 4) & stringfixer
                    End If
                End If

                If nlimit > 5 Then
                    MyArray1(l, 5) = Answers(l, 5)
                    If Not AnsTips(5, l) = "" And Not AnsTips(5, l) = Answers(l, 5) Then
                        stringfixer = AnswerGetPicture(AnsTips(5, l), 1, l, 5, 2)
                        choicer = AnswerGetPicture(AnsTips(5, l), 2, l, 5, 2)
                        Answers(l, 5) = choicer & Answers(l, 5) & stringfixer
                    End If
                End If

                If nlimit > 6 Then
                    MyArray1(l, 6) = Answers(l, 6)
                    If Not AnsTips(6, l) = "" And Not AnsTips(6, l) = Answers(l, 6) Then
                        stringfixer = AnswerGetPicture(AnsTips(6, l), 1, l, 6, 2)
                        choicer = AnswerGetPicture(AnsTips(6, l), 2, l, 6, 2)
                        Answers(l, 6) = choicer & Answers(l, 6) & stringfixer
                    End If
                End If
            Next
        End If

        ' Place the size of the array in the javascript to enable matching of the user's array sizes with the size of the quiz
        counter = Len(ContentMC)
        y = InStr(ContentMC, "//***SIZE")
        If y = 0 Then GoTo 2
        tatstring = Mid(ContentMC, 1, y - 1)
        JAscript = Mid(ContentMC, y, counter)
        stadium = "SIZE=" & Str(val1 + 1) & ";"
        ContentMC = tatstring & stadium & JAscript

        ' Restrictor is called whether or not access is restricted, and its result goes to
        ' tempobj.
        If m_RestrictAccess Then tempobj = Restrictor(ContentMC)
        If Not m_RestrictAccess Then tempobj = Restrictor(ContentMC)

        ' With a background image, the colour-changer form is skipped.
        If m_BackgroundImage <> "" Then GoTo 102

        ' Now put the colour changer in if there is no background image
        If m_ColourChangeOption = True Then
            ' The colour-changer radio form goes just before '<HR></center>'. An unset background
            ' colour defaults to silver here.
            counter = Len(ContentMC)
            y = InStr(ContentMC, "<HR></center>")
            If Not y = 0 Then
                tatstring = Left(ContentMC, y - 1)
                If m_BackgroundColour = "" Then
                    m_BackgroundColour = "silver"
                End If
                stadium = "<center><form name=cCheck action='...'><input type=" & Chr(34&) & "RADIO" & Chr(34&) & " value= CHECKED name=color onClick =" & Chr(34&) & "var bg=hw7();" & Chr(34&) & ">  Click me to change the background color!</form></center>"
                JAscript = Mid(ContentMC, y, counter)
                ContentMC = tatstring & stadium & JAscript
            End If
        End If

102:
        ' The second server variant (datholder 2) gets its host, login, database and category
        ' settings written into the page. who is always empty at this point, so myname is written
        ' as an empty string.
        If datholder = 2 Then
            stadium = ""
            whos = My.Settings.HostLocation
            sohi = My.Settings.UserName
            who = ""
            youll = My.Settings.Login
            dbase = My.Settings.DBaseName
            writelabel = My.Settings.Category
            counter = Len(ContentMC)
            y = InStr(ContentMC, "//PHPDETAILS")

            If y = 0 Then GoTo 11
            tatstring = Left(ContentMC, y - 1)
            JAscript = Mid(ContentMC, y + 12, counter)
            ' '//PHPDETAILS' is twelve characters long, so Mid at y + 12 drops exactly the marker,
            ' and the variable list takes its place.
            stadium = "var userloc=" & Chr(34&) & whos & Chr(34&) & "; var username=" & Chr(34&) & sohi & Chr(34&) & "; var myname=" & Chr(34&) & who & Chr(34&) & "; var keyword=" & Chr(34&) & youll & Chr(34&) & "; var dbasename=" & Chr(34&) & dbase & Chr(34&) & "; var dbasecat=" & Chr(34&) & writelabel & Chr(34&) & ";"
            ContentMC = tatstring & stadium & JAscript
            counter = Len(ContentMC)

            stadium = ""
            ' If formdata1 check box ticks have not been used, set the form data to Name by default
            y = InStr(ContentMC, "*Catchoice1*")

            If y = 0 Then GoTo 11
            tatstring = Left(ContentMC, y - 1)
            JAscript = Mid(ContentMC, y + 12, counter)
            ' Each category whose setting is 0 adds its field to the list, and an empty list falls
            ' back to Name. Trim removes the trailing space and Left removes the trailing comma,
            ' so 'Name, Date, ' becomes 'Name, Date'.
            If My.Settings.CatChoice1 = 0 Then stadium = stadium & "Name, "
            If My.Settings.CatChoice2 = 0 Then stadium = stadium & "Date, "
            If My.Settings.CatChoice3 = 0 Then stadium = stadium & "QT, "
            If My.Settings.CatChoice4 = 0 Then stadium = stadium & "QN, "
            If My.Settings.CatChoice5 = 0 Then stadium = stadium & "TA, "
            If My.Settings.CatChoice6 = 0 Then stadium = stadium & "TQA, "
            If My.Settings.CatChoice7 = 0 Then stadium = stadium & "TC, "
            If My.Settings.CatChoice8 = 0 Then stadium = stadium & "TI, "
            If My.Settings.CatChoice9 = 0 Then stadium = stadium & "GP, "
            If My.Settings.CatChoice10 = 0 Then stadium = stadium & "QAC, "
            If My.Settings.CatChoice11 = 0 Then stadium = stadium & "QAI, "
            If My.Settings.CatChoice12 = 0 Then stadium = stadium & "QA, "

            If stadium = "" Then
                stadium = "Name, "
            End If
            stadium = Trim(stadium)
            stadium = Left(stadium, Len(stadium) - 1)
            ContentMC = tatstring & stadium & JAscript
            counter = Len(ContentMC)
            stadium = ""
            ' If formdata2 check box ticks have not been used, set the form data to Name by default
            y = InStr(ContentMC, "*Catchoice2*")

            If y = 0 Then GoTo 11
            tatstring = Left(ContentMC, y - 1)
            JAscript = Mid(ContentMC, y + 12, counter)
            ' The same choices are written a second time as quoted PHP variables, for example
            ' "'$Name', '$Date'", with the same fallback and trimming.
            If My.Settings.CatChoice1 = 0 Then stadium = stadium & "'$Name', "
            If My.Settings.CatChoice2 = 0 Then stadium = stadium & "'$Date', "
            If My.Settings.CatChoice3 = 0 Then stadium = stadium & "'$QT', "
            If My.Settings.CatChoice4 = 0 Then stadium = stadium & "'$QN', "
            If My.Settings.CatChoice5 = 0 Then stadium = stadium & "'$TA', "
            If My.Settings.CatChoice6 = 0 Then stadium = stadium & "'$TQA', "
            If My.Settings.CatChoice7 = 0 Then stadium = stadium & "'$TC', "
            If My.Settings.CatChoice8 = 0 Then stadium = stadium & "'$TI', "
            If My.Settings.CatChoice9 = 0 Then stadium = stadium & "'$GP', "
            If My.Settings.CatChoice10 = 0 Then stadium = stadium & "'$QAC', "
            If My.Settings.CatChoice11 = 0 Then stadium = stadium & "'$QAI', "
            If My.Settings.CatChoice12 = 0 Then stadium = stadium & "'$QA', "

            If stadium = "" Then
                stadium = "'$Name', "
            End If
            stadium = Trim(stadium)
            stadium = Left(stadium, Len(stadium) - 1)
            ContentMC = tatstring & stadium & JAscript
        End If

        ' Only the first server variant (datholder 1) gets the results file name. It is written
        ' between the '#HERE' and '#THERE' markers, and both markers survive the splice.
        If datholder <> 1 Then GoTo 12
        stadium = ""
        counter = Len(ContentMC)
        y = InStr(ContentMC, "#HERE")
        If Not y = 0 Then
            fpos = InStr(ContentMC, "#THERE")
            If Not fpos = 0 Then
                tatstring = Left(ContentMC, y + 5)
                JAscript = Mid(ContentMC, fpos - 1, counter)
                stadium = "$resultsfile=" & Chr(34&) & My.Settings.FleName & Chr(34&) & ";"
                ContentMC = tatstring & stadium & JAscript
                GoTo 12
            End If
        End If
11:
        ContentMC = TempContent
12:
        counter = Len(ContentMC)
        ' '<!--***MCTEMPLATES***-->' is 24 characters long. It is replaced by one of four numbered
        ' markers chosen from the floating-menu and colour-change options. For example, a floating
        ' menu without colour change gives MCTEMPLATE3.
        y = InStr(ContentMC, "<!--***MCTEMPLATES***-->")
        If Not y = 0 Then
            tatstring = Mid(ContentMC, 1, y - 1)
            JAscript = Mid(ContentMC, y + 24, counter)

            If m_FloatingMenu And m_ColourChangeOption Then stadium = "<!--***MCTEMPLATE4***-->"
            If m_FloatingMenu And Not m_ColourChangeOption Then stadium = "<!--***MCTEMPLATE3***-->"
            If Not m_FloatingMenu And m_ColourChangeOption Then stadium = "<!--***MCTEMPLATE2***-->"
            If Not m_FloatingMenu And Not m_ColourChangeOption Then stadium = "<!--***MCTEMPLATE1***-->"

            ContentMC = tatstring & stadium & JAscript
        End If

        TempContent = ContentMC
        MyImageLine = ""
        ' When there is at least one question, the first loop below overwrites this border value.
        If Not m_ImageBorder Then borderSize = 0
        If m_ImageBorder = True Then borderSize = 1

        ' companycc is still val1 + 1 from the title loop, so n runs over every question. Each
        ' pass takes the alignment, border and size of that question's image, with a 0 height
        ' becoming 60 and a 0 width becoming 90. The loop stops at the first question without a
        ' real image and zeroes the border.
        For n = 0 To companycc - 1
            MyImageLine = System.IO.Path.GetFileName(m_Images(n).Path)
            tempobj = ImageAlignment
            If ImageAlignment = 0 Then MyAlignment = "LEFT"
            If ImageAlignment = 1 Then MyAlignment = "ABSMIDDLE"
            If ImageAlignment = 2 Then MyAlignment = "RIGHT"
            borderSize = m_Images(n).Border
            ImageHeight = Trim(Str(m_Images(n).Height))
            If ImageHeight = "0" Then ImageHeight = "60"
            ImageWidth = Trim(Str(m_Images(n).Width))
            If ImageWidth = "0" Then ImageWidth = "90"

            If MyImageLine = "none" Or MyImageLine = "f.gif" Or MyImageLine = Nothing Then borderSize = 0
            If MyImageLine = "none" Or MyImageLine = "f.gif" Or MyImageLine = Nothing Then n = companycc
        Next

        ' The second pass repeats the alignment and size lookup but stops at the first question
        ' that has a real image, so the answer image below gets that image's size. The border
        ' keeps the value from the first pass.
        For n = 0 To companycc - 1
            MyImageLine = System.IO.Path.GetFileName(m_Images(n).Path)
            tempobj = ImageAlignment
            If ImageAlignment = 0 Then MyAlignment = "LEFT"
            If ImageAlignment = 1 Then MyAlignment = "ABSMIDDLE"
            If ImageAlignment = 2 Then MyAlignment = "RIGHT"
            ImageHeight = Trim(Str(m_Images(n).Height))
            If ImageHeight = "0" Then ImageHeight = "60"
            ImageWidth = Trim(Str(m_Images(n).Width))
            If ImageWidth = "0" Then ImageWidth = "90"

            If Not MyImageLine = "" And Not MyImageLine = "f.gif" And Not LCase(MyImageLine) = "none" Then
                n = companycc
            End If
        Next

        ' Set up the image that is revealed when the answer is correct
        counter = Len(ContentMC)
        ' The answer image tag is rewritten between "img name='MCQuiz'" and the second form's
        ' opening. It starts as the blank f.gif with the border, size and alignment found above,
        ' and full-file outputs drop the Resources/Images/ prefix. If either marker is missing,
        ' the tag is left as it is.
        ctrl = InStr(ContentMC, "img name='MCQuiz'")
        If ctrl = 0 Then GoTo 64
        fpos = InStr(ContentMC, "</CENTER><FORM METHOD=post NAME=secondform>")
        If fpos = 0 Then GoTo 64

        tatstring = Mid(ContentMC, 1, ctrl - 1)
        JAscript = Mid(ContentMC, fpos - 1, counter)

        stadium = "img name='MCQuiz' src='Resources/Images/f.gif' border='" & Trim(Str(borderSize)) & "' width='" & ImageWidth & "' height='" & ImageHeight & "' alt='' align='" & MyAlignment & "'><p> "
        If fullfile <> 0 Then
            stadium = "img name='MCQuiz' src='f.gif' border='" & Trim(Str(borderSize)) & "' width='" & ImageWidth & "' height='" & ImageHeight & "' alt='' align='" & MyAlignment & "'><p> "
        End If
        ContentMC = tatstring & stadium & JAscript
        TempContent = ContentMC

64:
        ContentMC = TempContent

        mheight = 12
        mwidth = 12

        If m_FontColour = Nothing Then
            m_FontColour = "black"
        End If
        If m_FontType <> "" Then
            newlight = m_FontType
        End If

        ' Font sizes below 8 fall back to 12. The CSS size is four points larger, so 12 becomes
        ' 16pt.
        If m_FontSize < 8 Then m_FontSize = 12

        mheight = m_FontSize + 4
        mwidth = m_FontSize + 4

        If m_FontStyle = True Then
            wstring = "italic"
        Else
            wstring = "normal"
        End If

        ' Arial Unicode MS, or no font at all, gives the default family list. Any other font is
        ' placed at the front of that list.
        If newlight = "Arial Unicode MS" Or newlight = "" Then
            varstring3 = ""
        Else
            varstring3 = newlight
        End If

        pstring = "normal"
        wstring = "normal"
        ' Partial matching makes the text bold, and the italic setting follows m_FontStyle.
        ' wstring as set above is reset here.
        If m_PartialMatching = True Then pstring = "bold"
        If m_FontStyle = True Then wstring = "italic"
        If varstring3 = "" Then
            stadium = "font-family:'Arial Unicode MS','Arial','Microsoft Sans Serif';font-size:" & Trim(Str(mheight)) & "pt;font-style:" & wstring & ";font-weight: " & pstring & ";background"
        Else
            stadium = "font-family: '" & varstring3 & "','Arial Unicode MS','Arial','Microsoft Sans Serif';font-size:" & Trim(Str(mheight)) & "pt;font-style:" & wstring & ";font-weight: " & pstring & ";background"
        End If
        ' Only the template's default ';font-size:16pt;background' sequence is rewritten, so a
        ' template with other values keeps them.
        ContentMC = ContentMC.Replace(";font-size:16pt;background", stadium)

        If varstring3 = "" Then
            stadium = "TEXTAREA{PADDING-RIGHT:5px;PADDING-LEFT:5px;PADDING-BOTTOM:5px;PADDING-TOP:5px;FONT-WEIGHT:" & pstring & ";background-color:white;font-family:'Arial Unicode MS','Arial','Microsoft Sans Serif';font-size:" & Trim(Str(mheight)) & "pt;color:'" & m_FontColour & "';font-style=" & wstring & ";}"
        Else
            stadium = "TEXTAREA{PADDING-RIGHT:5px;PADDING-LEFT:5px;PADDING-BOTTOM:5px;PADDING-TOP:5px;FONT-WEIGHT:" & pstring & ";background-color:white;font-family:'" & varstring3 & "','Arial Unicode MS','Arial','Microsoft Sans Serif';font-size:" & Trim(Str(mheight)) & "pt;color:'" & m_FontColour & "';font-style=" & wstring & ";}"
        End If
        ' The TEXTAREA rule is replaced only if the template still contains the exact default
        ' rule.
        If InStr(ContentMC, "TEXTAREA{PADDING-RIGHT:5px;PADDING-LEFT:5px;PADDING-BOTTOM:5px;PADDING-TOP:5px;FONT-WEIGHT:normal;background-color:white;font-family:'Arial Unicode MS','Arial','Microsoft Sans Serif';font-size:16pt;color:'black';font-style=normal") > 0 Then
            ContentMC = ContentMC.Replace("TEXTAREA{PADDING-RIGHT:5px;PADDING-LEFT:5px;PADDING-BOTTOM:5px;PADDING-TOP:5px;FONT-WEIGHT:normal;background-color:white;font-family:'Arial Unicode MS','Arial','Microsoft Sans Serif';font-size:16pt;color:'black';font-style=normal;}", stadium)
        End If

        ' The FONT SIZE step follows the font size: below 11 gives +1, below 14 gives +2, below 18
        ' gives +3, below 25 gives +4, and anything larger gives +5. For example, 16 gives +3.
        ' Each later test overrides the earlier ones, so the smallest threshold must stay last.
        sfsize = "FONT SIZE='+5'"
        sizep = "B></FONT><FONT SIZE='+5'"

        If m_FontSize < 25 Then sfsize = "FONT SIZE='+4'"
        If m_FontSize < 25 Then sizep = "B></FONT><FONT SIZE='+4'"
        If m_FontSize < 18 Then sfsize = "FONT SIZE='+3'"
        If m_FontSize < 18 Then sizep = "B></FONT><FONT SIZE='+3'"
        If m_FontSize < 14 Then sfsize = "FONT SIZE='+2'"
        If m_FontSize < 14 Then sizep = "B></FONT><FONT SIZE='+2'"
        If m_FontSize < 11 Then sfsize = "FONT SIZE='+1'"
        If m_FontSize < 11 Then sizep = "B></FONT><FONT SIZE='+1'"

        If MyBrowserIE And ViewerSelected And Not SaveOption = 8 And Not SaveOption = 9 Then
            If m_BrowserWindow = BrowserWindowSize.MaximisedNoToolbar Then m_BrowserWindow = BrowserWindowSize.Fullscreen
        End If
        ' FULL in the page encodes the window mode: 0 for normal, 1 for fullscreen, and 2 for
        ' maximised without toolbar, which is set further down. A normal window also has its popup
        ' test and its window.open call disabled, so the page opens no extra window.
        If Not m_BrowserWindow = BrowserWindowSize.Fullscreen And fullfile = 0 Then
            stadium = "var FULL=0;"

            If m_BrowserWindow = BrowserWindowSize.Normal Then
                bizstring = "TestPopup = 'true';"
                imps = ContentMC
                imps = Replace(imps, "TestPopup = window.open('','','width=screen.width,height=screen.height');", bizstring)
                ContentMC = imps
                imps = ContentMC
                imps = Replace(imps, "window.open('','_parent','');", "return;")
                ContentMC = imps
            End If
        Else
            stadium = "var FULL=1;"

            If stadium = "var FULL=1;" Then
                bizstring = "function PopupTest() {if (window.SymError || window['SymError'] || window.SymWinOpen || window['SymWinOpen']){ alert('You appear to have a program installed on this computer that is blocking the javascript for the quiz on this page.'+ 'It is most likely an ad blocking program that might be part of a security program such as '+'Norton Internet Security or '+'Norton Personal Firewall '+' If the quiz does not show or does not function correctly, you can try disabling the ad blocking program on '+'your computer and refreshing this page. It may also be necessary to clear the '+'Temporary Internet Files cache for your browser ');}"
                imps = ContentMC
                ContentMC = imps
            End If
        End If

        ' Full-file outputs always get FULL=0.
        If fullfile <> 0 Then stadium = "var FULL=0;"

        counter = Len(ContentMC)
        ' The 11-character 'var FULL=0;' marker is replaced by the chosen value. Without the
        ' marker, the FULL settings are skipped.
        ctrl = InStr(ContentMC, "var FULL=0;")
        If ctrl = 0 Then GoTo 8

        tatstring = Left(ContentMC, ctrl - 1)
        JAscript = Mid(ContentMC, ctrl + 11, counter)
        ContentMC = tatstring & stadium & JAscript
8:
        If m_RestrictAccess = True Then
            ' With restricted access, both the ANCHOR#110 spot and WritAnswer2 call hw1 first and
            ' return when passed and runner are both 0.
            ContentMC = Replace(ContentMC, "//<!--ANCHOR#110-->", "hw1('One',input,'SQ');if (passed==0 & runner==0){return;}")
            ContentMC = Replace(ContentMC, "function WritAnswer2(PassQues){", "function WritAnswer2(PassQues){hw1('One',PassQues,'SQ1');if (passed==0 & runner==0){return;}")
        End If

        stadium = ""
        ' For a maximised window without toolbar, the earlier block wrote 'var FULL=0;' back over
        ' itself. The marker is therefore still present and is now replaced by FULL=2.
        If m_BrowserWindow = BrowserWindowSize.MaximisedNoToolbar And fullfile = 0 Then
            counter = Len(ContentMC)
            ctrl = InStr(ContentMC, "var FULL=0;")
            If ctrl = 0 Then GoTo 17

            tatstring = Left(ContentMC, ctrl - 1)
            JAscript = Mid(ContentMC, ctrl + 11, counter)

            stadium = "var FULL=2;"
            ContentMC = tatstring & stadium & JAscript

            bizstring = "function PopupTest() {if (window.SymError || window['SymError'] || window.SymWinOpen || window['SymWinOpen']){ alert('You appear to have a program installed on this computer that is blocking the javascript for the quiz on this page.'+ 'It is most likely an ad blocking program that might be part of a security program such as '+'Norton Internet Security or '+'Norton Personal Firewall '+' If the quiz does not show or does not function correctly, you can try disabling the ad blocking program on '+'your computer and refreshing this page. It may also be necessary to clear the '+'Temporary Internet Files cache for your browser ');}"
            imps = ContentMC
            ContentMC = imps
        End If

17:
        ' Hide the feedback if the user has turned it off
        stadium = ""

        ' Turning feedback off replaces 'var HIDE=0;' with HIDE=1.
        If m_QuizFeedback = False Then
            counter = Len(ContentMC)
            ctrl = InStr(ContentMC, "var HIDE=0;")
            If ctrl = 0 Then GoTo 18

            tatstring = Left(ContentMC, ctrl - 1)
            JAscript = Mid(ContentMC, ctrl + 11, counter)

            stadium = "var HIDE=1;"
            ContentMC = tatstring & stadium & JAscript
        End If

18:
        ' IF THE CGI MAILER IS SET, RECOMPILE THE HTML PAGE TO SEND MAIL WITH CORRECT ADDRESS, SUBJECT ETC.
        submitstring = ""
        TempContent = ContentMC
        ' With the CGI mailer, cgiloc is inserted before the ADDRESS marker, the script-built form
        ' action becomes a fixed post to CGILocation, and an e-mail field with a send button
        ' follows the textarea. m_SubmitResults is forced on, so the submit block below also runs.
        ' If the form marker is missing, label 19 turns the mailer off and restores the snapshot.
        If CGIMailerSet = True Then
            counter = Len(ContentMC)
            m_SubmitResults = True

            ctrl = InStr(ContentMC, "//***ADDRESS")

            tatstring = Left(ContentMC, ctrl - 1)
            JAscript = Mid(ContentMC, ctrl, counter)

            ContentMC = tatstring & "var cgiloc=" & Chr(34&) & CGILocation & Chr(34&) & ";" & JAscript
            stadium = "<FORM action='" & CGILocation & "' method='post'>" & Chr(39&) & Chr(34&)
            counter = Len(ContentMC)
            ctrl = InStr(ContentMC, "<FORM action=" & Chr(34&) & " + submitString")

            If ctrl = 0 Then GoTo 19
            ContentMC = Replace(ContentMC, "<FORM action=" & Chr(34&) & " + submitString", stadium)
            imps = ContentMC

            stadium = "</textarea><P><input type = submit Value='Send message'><P>What is your email address?  <input type='text' name='email'><input type=hidden name='required' value='email'><input type='hidden' name='subject' value='Quiz Results'><P>"

            imps = ContentMC
            imps = Replace(imps, "</textarea><BR><BR>", stadium)
            ContentMC = imps
            GoTo 23
19:
            CGIMailerSet = False
            ContentMC = TempContent
        End If

23:
        ' submitstring is still empty here, so the address comes from m_SubmitResultsEMailAddress
        ' with its double quotes removed, and it replaces the ADDRESS marker. The QUIZTIT marker
        ' becomes the quiztitle variable, with double quotes in the title turned into apostrophes
        ' so the string literal stays closed.
        If m_SubmitResults = True Then
            If submitstring = "" Then submitstring = m_SubmitResultsEMailAddress

            counter = Len(ContentMC)
            ctrl = InStr(ContentMC, "//***ADDRESS")

            If ctrl = 0 Then GoTo 21

            tatstring = Left(ContentMC, ctrl - 1)
            JAscript = Mid(ContentMC, ctrl + 12, counter)
            submitstring = submitstring.Replace("""", "")
            ContentMC = tatstring & "var address=" & Chr(34&) & submitstring & Chr(34&) & ";" & JAscript
            counter = Len(ContentMC)
            ctrl = InStr(ContentMC, "//***QUIZTIT")

            If ctrl = 0 Then GoTo 21

            tatstring = Left(ContentMC, ctrl - 1)
            JAscript = Mid(ContentMC, ctrl + 12, counter)
            ' This loop removes any double quote still left in submitstring. It runs after the
            ' address has been written, so it only changes the variable.
            Do
                counter = Len(submitstring)
                ctrl = InStr(submitstring, Chr(34&))
                If ctrl = 0 Then Exit Do
                hitter = Left(submitstring, ctrl - 1)
                JAscript1 = Mid(submitstring, ctrl + 1, counter)
                submitstring = hitter & JAscript1
            Loop
            ContentMC = tatstring & "var quiztitle =" & Chr(34&) & letstring.Replace("""", "'") & Chr(34&) & ";" & JAscript

            GoTo 22
        End If

        ' Without result submission, the title is still written. Everything from the SUBMIT1
        ' marker up to the SUBMIT2 marker is cut out, together with the script line that shows the
        ' submit button.
        ctrl = InStr(ContentMC, "//***QUIZTIT")

        If ctrl = 0 Then GoTo 21

        tatstring = Left(ContentMC, ctrl - 1)
        JAscript = Mid(ContentMC, ctrl + 12, counter)
        ContentMC = tatstring & "var quiztitle =" & Chr(34&) & letstring.Replace("""", "'") & Chr(34&) & ";" & JAscript
        counter = Len(ContentMC)

        ctrl = InStr(ContentMC, "<!--***SUBMIT1-->")
        If ctrl = 0 Then GoTo 21

        tatstring = Left(ContentMC, ctrl - 1)
        ctrl = InStr(ContentMC, "<!--***SUBMIT2-->")
        If ctrl = 0 Then GoTo 21
        JAscript = Mid(ContentMC, ctrl, counter)
        ContentMC = tatstring & JAscript
        ContentMC = Replace(ContentMC, "document.getElementById('submit1').style.visibility = 'visible';", "")
        GoTo 22
21:
        ' Label 21 goes back to the snapshot taken before the CGI block when one of the markers is
        ' missing.
        ContentMC = TempContent

22:
        TempContent = ContentMC
        ' Without the TAC mailer, the code between the TACMAIL1 and TACMAIL2 markers is replaced
        ' by a statement that closes the form and writes the results page, leaving out m7 when the
        ' CGI mailer is on. The save-to-file step near the end looks for exactly these write
        ' statements.
        If Not m_TacMailer = True Then
            counter = Len(ContentMC)
            ctrl = InStr(ContentMC, "//*TACMAIL1")

            If ctrl = 0 Then GoTo 33

            tatstring = Left(ContentMC, ctrl - 1)
            ctrl = InStr(ContentMC, "//*TACMAIL2")

            If ctrl = 0 Then GoTo 33

            JAscript = Mid(ContentMC, ctrl - 1, counter)

            stadium = Chr(34&) & "</FORM></CENTER>" & Chr(34&) & "; window.document.write(m1+m2+m3+m4+m7+'</body></html>');"
            If CGIMailerSet = True Then
                stadium = Chr(34&) & "</FORM></CENTER>" & Chr(34&) & "; window.document.write(m1+m2+m3+m4+'</body></html>');"
            End If
            ContentMC = tatstring & stadium & JAscript
        End If
        GoTo 34

33:
        ContentMC = TempContent
34:
        ' When the correct answer is not to be shown, 'showAnswer=0;' (13 characters) is replaced
        ' by 'showAnswer=1;'.
        If Not m_ShowCorrectAnswer = True Then
            counter = Len(ContentMC)
            ctrl = InStr(ContentMC, "showAnswer=0;")
            If ctrl = 0 Then GoTo 41
            tatstring = Left(ContentMC, ctrl - 1)
            JAscript = Mid(ContentMC, ctrl + 13, counter)

            ContentMC = tatstring & "showAnswer=1;" & JAscript
        End If
41:
        ' The button block is cut only when the quiz is neither the popup frame nor a task-manager
        ' quiz. The cut runs from four characters before '***BUTTO1' to three characters past
        ' 'BUTTO2', and the snapshot is restored if either marker is missing.
        If m_TaskManager And Not fullfile = 2 Then GoTo 205

        If Not fullfile = 2 Then
            TempContent = ContentMC

            counter = Len(ContentMC)
            ctrl = InStr(ContentMC, "***BUTTO1")

            If ctrl = 0 Then GoTo 204
            tatstring = Left(ContentMC, ctrl - 5)
            JAscript = Mid(ContentMC, ctrl + 12, counter)

            counter = Len(JAscript)
            ctrl = InStr(JAscript, "BUTTO2")
            If ctrl = 0 Then GoTo 204

            JAscript = Mid(JAscript, ctrl + 9, counter)

            ContentMC = tatstring & JAscript

            GoTo 205
204:
            ContentMC = TempContent
        End If
205:
        counter = Len(ContentMC)
        ' '>title<' is split so that '>' and '<' stay and only the word between them is replaced
        ' by the stripped quiz title. MHT outputs use 'Multiple Choice' instead.
        ctrl = InStr(ContentMC, ">title<")

        If ctrl = 0 Then GoTo 207

        tatstring = Left(ContentMC, ctrl)
        JAscript = Mid(ContentMC, ctrl + 6, counter)

        stadium = m_QuizTitle
        stadium = StripHTML(stadium)

        If mhtml = 1 Then stadium = "Multiple Choice"

        ContentMC = tatstring & stadium & JAscript
207:
        counter = Len(ContentMC)
        ' The heading marker becomes an H2 holding the title as entered, markup included.
        ctrl = InStr(ContentMC, "***Multiple Choice Quiz***")

        If ctrl = 0 Then GoTo 55

        tatstring = Left(ContentMC, ctrl - 1)
        JAscript = Mid(ContentMC, ctrl + 26, counter)
        ContentMC = tatstring & "<H2>" & m_QuizTitle & "</H2>" & JAscript
55:
        ' QuizLanguage runs after the title and heading are in place and before the count and the
        ' arrays are written.
        ContentMC = QuizLanguage(ContentMC)

        counter = Len(ContentMC)
        ' The question count goes in front of the colour-change marker, or in front of the
        ' FEEDBACK OPTION marker when that one is missing. m_Question.Length counts every slot,
        ' including an empty last one that val1 leaves out, and Str adds a space, so ten slots
        ' give 'question =  10; '.
        ctrl = InStr(ContentMC, "//<!--***COLOUR CHANGE PLACE***-->")
        If ctrl = 0 Then GoTo 72

        tatstring = Left(ContentMC, ctrl - 1)
        JAscript = Mid(ContentMC, ctrl, counter)
        stadium = "question = " & Str(m_Question.Length) & "; "
        ContentMC = tatstring & stadium & JAscript
        stadium = ""
        ' From here on, companycc is the last question index. n is saved because the loops below
        ' reuse it.
        companycc = val1
        savedIndex = n
        GoTo 77
72:
        counter = Len(ContentMC)
        ctrl = InStr(ContentMC, "//***FEEDBACK OPTION***")
        ' A template with neither marker makes Left fail here and takes the error exit.
        tatstring = Left(ContentMC, ctrl - 1)
        JAscript = Mid(ContentMC, ctrl, counter)
        stadium = "question = " & Str(m_Question.Length) & "; "
        ContentMC = tatstring & stadium & JAscript
        stadium = ""
        companycc = val1
        savedIndex = n
77:
        ReDim newcode(companycc)
        n = 0
        ' Each test can drop companycc by one more when trailing slots have no question and either
        ' no image or the blank placeholder, or no first answer. For example, val1 = 8 with slot 8
        ' blank gives 7.
        If m_Question(companycc) = "" And m_Images(companycc).Path = "" Then companycc = companycc - 1
        If m_Question(companycc) = "" And m_Images(companycc).Path = UserProjectsFolder & "\Resources\Images\fblank.gif" Then companycc = companycc - 1
        If m_Question(companycc) = "" Or Answers(companycc, 0) = "" Then companycc = companycc - 1

        ' SET UP THE CRITICAL QUESTIONS ARRAY
        resultstring = ""
        stringer = ""
        testqhold = ""
        n = 0 : stadium = ""
        ' Each critical flag becomes a one-based crit entry, so m_Critical(0) = 1 gives crit[1]
        ' ="1";. makeFalse then sets Critical = 1 at its start for a question flagged '1'.
        For n = 0 To companycc
            strarray(n) = " " & Str(m_Critical(n))
            strarray(n) = Trim(strarray(n))
            critcode(n) = "crit[" & Trim(Str(n + 1)) & "] =" & Chr(34&) & strarray(n) & Chr(34&) & ";"
        Next
        n = 0 : stadium = ""
        For n = 0 To companycc
            stadium = stadium & critcode(n)
        Next
        resultstring = "var crit=new Array;" & vbCrLf & stadium
        stringer = "function makeFalse(questionNum){" & vbCrLf & "if (crit[questionNum] ==" & Chr(39&) & "1" & Chr(39&) & "){" & vbCrLf & "Critical = 1;}"
        imps = ContentMC
        imps = Replace(imps, "function makeFalse(questionNum){", stringer)
        ContentMC = imps

        ' SET UP THE HINTS ARRAY HERE
        n = 0
        stadium = ""
        ' Hints are prepared for a double-quoted string: quotes become apostrophes, line feeds
        ' become <BR>, and carriage returns become spaces. HideQuestionHints writes empty hints
        ' but keeps every slot.
        For n = 0 To companycc
            strarray(n) = " " & m_Hints(n)

            Do
                counter = Len(strarray(n))
                ctrl = InStr(strarray(n), Chr(34&))
                If ctrl = 0 Then Exit Do
                hitter = Left(strarray(n), ctrl - 1)
                JAscript1 = Mid(strarray(n), ctrl + 1, counter)
                strarray(n) = hitter & Chr(39&) & JAscript1
            Loop
            strarray(n) = Trim(strarray(n))

            strarray(n) = strarray(n).Replace(vbLf, "<BR>")
            strarray(n) = strarray(n).Replace(vbCr, " ")
            critcode(n) = "hints[" & Trim(Str(n + 1)) & "] =" & Chr(34&) & strarray(n) & Chr(34&) & ";"
            If HideQuestionHints = True Then critcode(n) = "hints[" & Trim(Str(n + 1)) & "] =" & Chr(34&) & Chr(34&) & ";"
        Next
        n = 0 : stadium = ""

        For n = 0 To companycc
            stadium = stadium & critcode(n)
        Next

        counter = Len(ContentMC)
        ' The crit and hints arrays replace the QUIZTIP marker together with six characters on
        ' each side. Without the marker, neither array is written.
        ctrl = InStr(ContentMC, "***QUIZTIP")
        If ctrl = 0 Then GoTo 78

        tatstring = Left(ContentMC, ctrl - 7)
        JAscript = Mid(ContentMC, ctrl + 16, counter)
        ContentMC = tatstring & resultstring & stadium & JAscript
        stadium = ""
78:
        ' set up the questions and correct answers strings
        For n = 0 To companycc
            ' Each pass builds one IMAGES, QUESTION and ANSWER entry into arrayofquestions. val2
            ' keeps the answer count for choosing the branch below.
            val2 = AnswerCount(n)
            For j = 0 To val2 - 1
                thearray(j) = Answers(n, j)

                ' Backslashes become forward slashes and double quotes become apostrophes. The
                ' text goes inside a double-quoted JavaScript string, where either character would
                ' start an escape or end the literal.
                Do
                    counter = Len(thearray(j))
                    ctrl = InStr(thearray(j), "\")
                    If ctrl = 0 Then Exit Do
                    hitter = Left(thearray(j), ctrl - 1)
                    JAscript1 = Mid(thearray(j), ctrl + 1, counter)
                    thearray(j) = hitter & "/" & JAscript1
                Loop

                Do
                    counter = Len(thearray(j))
                    ctrl = InStr(thearray(j), Chr(34&))
                    If ctrl = 0 Then Exit Do
                    hitter = Left(thearray(j), ctrl - 1)
                    JAscript1 = Mid(thearray(j), ctrl + 1, counter)
                    thearray(j) = hitter & Chr(39&) & JAscript1
                Loop

                ' Markup answers lose all line breaks, while plain answers turn line feeds into
                ' <br>. Markup answers are then taken again from Answers with only their quotes
                ' swapped, which discards the slash and break changes.
                If Not InStr(thearray(j), "<dfn") = 0 Or Not InStr(thearray(j), "div class") = 0 Then
                    thearray(j) = Replace(thearray(j), vbLf, "")
                    thearray(j) = Replace(thearray(j), vbCr, "")
                    thearray(j) = Replace(thearray(j), vbCrLf, "")
                    thearray(j) = Replace(thearray(j), "<br>", "")
                    thearray(j) = Replace(thearray(j), "\n", "")
                End If
                thearray(j) = thearray(j).Replace(vbLf, "<br>")
                thearray(j) = Replace(thearray(j), vbCr, "")
                thearray(j) = thearray(j).Replace("&#10;", "&#60;" & "&#66;" & "&#82;" & "&#62;")

                thearray(j) = Trim(thearray(j))
                If Not InStr(Answers(n, j), "<dfn") = 0 Or Not InStr(Answers(n, j), "div class") = 0 Then
                    multtip = True
                    thearray(j) = Answers(n, j)
                    imps = thearray(j)
                    imps = Replace(imps, Chr(34&), Chr(39&))
                    thearray(j) = imps
                End If
            Next

            ' The question text is escaped the same way, and its '<' and '>' are also turned into
            ' character references so that tags show as text. A question with '<dfn' markup, or
            ' with a '*P' explanation while Unicode is off, is instead taken raw with only its
            ' quotes swapped.
            bocst = m_Question(n)
            Do
                counter = Len(bocst)
                ctrl = InStr(bocst, "\")
                If ctrl = 0 Then Exit Do
                hitter = Left(bocst, ctrl - 1)
                JAscript1 = Mid(bocst, ctrl + 1, counter)
                bocst = hitter & "/" & JAscript1
            Loop

            Do
                counter = Len(bocst)
                ctrl = InStr(bocst, Chr(34&))
                If ctrl = 0 Then Exit Do
                hitter = Left(bocst, ctrl - 1)
                JAscript1 = Mid(bocst, ctrl + 1, counter)
                bocst = hitter & Chr(39&) & JAscript1
            Loop

            Do
                counter = Len(bocst)
                ctrl = InStr(bocst, "<")
                If ctrl = 0 Then Exit Do
                hitter = Left(bocst, ctrl - 1)
                JAscript1 = Mid(bocst, ctrl + 1, counter)
                bocst = hitter & "&#60;" & JAscript1
            Loop

            Do
                counter = Len(bocst)
                ctrl = InStr(bocst, ">")
                If ctrl = 0 Then Exit Do
                hitter = Left(bocst, ctrl - 1)
                JAscript1 = Mid(bocst, ctrl + 1, counter)
                bocst = hitter & "&#62;" & JAscript1
            Loop

            bocst = bocst.Replace(vbLf, "<br>")
            bocst = Replace(bocst, vbCr, "")
            bocst = bocst.Replace("&#10;", "&#60;" & "&#66;" & "&#82;" & "&#62;")
            If Not InStr(m_Question(n), "<dfn") = 0 Then
                multtip = True
                bocst = m_Question(n)
                imps = bocst
                imps = Replace(imps, Chr(34&), Chr(39&))
                bocst = imps
            End If
            If Not InStr(QuestionExplanation(n), "*P") = 0 And UnicodeEnabled = False Then
                bocst = m_Question(n)
                imps = bocst
                imps = Replace(imps, Chr(34&), Chr(39&))
                bocst = imps
            End If

            If Not UnicodeEnabled Then
                bocst = bocst.Replace(vbLf, "<br>")
                bocst = Replace(bocst, vbCr, "")
            End If

            qnum = n + 1
            ' Each question's image path becomes 'Resources/Images/' plus its file name, or the
            ' blank f.gif when there is no image. Full-file outputs keep only the file name.
            If Not LCase(m_Images(n).Path) = "none" And Not m_Images(n).Path = "" Then
                newimage = System.IO.Path.GetFileName(m_Images(n).Path)
                newimage = "Resources/Images/" & newimage
            Else
                newimage = "Resources/Images/f.gif"
            End If
            If fullfile <> 0 Then
                newimage = System.IO.Path.GetFileName(newimage)
            End If

            ' check the number of answers here
            If m_CorrectAnswer(n) = 0 Then strarray(n) = "A"
            ' m_CorrectAnswer is one-based, and 0 is treated like 1: both give 'A', and 2 gives
            ' 'B'.
            If m_CorrectAnswer(n) = 1 Then strarray(n) = "A"
            If m_CorrectAnswer(n) = 2 Then strarray(n) = "B"
            If m_CorrectAnswer(n) = 3 Then strarray(n) = "C"
            If m_CorrectAnswer(n) = 4 Then strarray(n) = "D"
            If m_CorrectAnswer(n) = 5 Then strarray(n) = "E"
            If m_CorrectAnswer(n) = 6 Then strarray(n) = "F"
            If m_CorrectAnswer(n) = 7 Then strarray(n) = "G"

            correctsuffix = ""
            counter2 = 0

            ' Every answer whose tip contains '*C*' adds its letter. For example, correct answer 2
            ' with '*C*' on answers 0 and 3 gives 'B + a + d'. Because that is longer than one
            ' character, it is lower-cased and rebuilt in letter order as '*a+b+d'.
            For counter2 = 0 To 6
                ' further correct answers
                If Not InStr(AnsTips(counter2, n), "*C*") = 0 Then
                    If counter2 = 0 Then correctsuffix = correctsuffix & " + a"
                    If counter2 = 1 Then correctsuffix = correctsuffix & " + b"
                    If counter2 = 2 Then correctsuffix = correctsuffix & " + c"
                    If counter2 = 3 Then correctsuffix = correctsuffix & " + d"
                    If counter2 = 4 Then correctsuffix = correctsuffix & " + e"
                    If counter2 = 5 Then correctsuffix = correctsuffix & " + f"
                    If counter2 = 6 Then correctsuffix = correctsuffix & " + g"
                End If
            Next
            strarray(n) = Trim(strarray(n) & correctsuffix)

            correctsuffix = ""
            tempstring = ""
            If Len(strarray(n)) > 1 And WrittenAnswer(n) = False Then
                strarray(n) = LCase(strarray(n))

                If Not InStr(strarray(n), "a") = 0 Then tempstring = "a"
                If Not InStr(strarray(n), "b") = 0 And Len(tempstring) > 0 Then tempstring = tempstring & "+" & "b"
                If Not InStr(strarray(n), "b") = 0 And Len(tempstring) = 0 Then tempstring = tempstring & "b"
                If Not InStr(strarray(n), "c") = 0 And Len(tempstring) > 0 Then tempstring = tempstring & "+" & "c"
                If Not InStr(strarray(n), "c") = 0 And Len(tempstring) = 0 Then tempstring = tempstring & "c"
                If Not InStr(strarray(n), "d") = 0 And Len(tempstring) > 0 Then tempstring = tempstring & "+" & "d"
                If Not InStr(strarray(n), "d") = 0 And Len(tempstring) = 0 Then tempstring = tempstring & "d"
                If Not InStr(strarray(n), "e") = 0 And Len(tempstring) > 0 Then tempstring = tempstring & "+" & "e"
                If Not InStr(strarray(n), "e") = 0 And Len(tempstring) = 0 Then tempstring = tempstring & "e"
                If Not InStr(strarray(n), "f") = 0 And Len(tempstring) > 0 Then tempstring = tempstring & "+" & "f"
                If Not InStr(strarray(n), "f") = 0 And Len(tempstring) = 0 Then tempstring = tempstring & "f"
                If Not InStr(strarray(n), "g") = 0 And Len(tempstring) > 0 Then tempstring = tempstring & "+" & "g"
                If Not InStr(strarray(n), "g") = 0 And Len(tempstring) = 0 Then tempstring = tempstring & "g"

                strarray(n) = "*" & tempstring
            End If
            tempstring = ""
            correctsuffix = ""
            ' A written-answer question expects the text of its first answer instead of a letter.
            If m_WrittenAnswer(n) = True Then
                strarray(n) = Answers(n, 0)
            End If

            ' Answer markers
            Dim ArrayC(9) As String
            ' ArrayC holds the separators placed around the answers: slot 0 closes the entry, slot
            ' 1 opens the first answer after a double break, and slots 2 to 8 open the rest.
            ' Character-reference forms are used when Unicode is on outside the print run, and
            ' always for SaveOption 2, 3 and 7. The settings written at the start of the method
            ' select the upper-case branch unless they change in between.
            If Not My.Settings.AnswerMarker = 1 And My.Settings.AnswerDesignation = True Then

                If Not SaveOption = 50 And UnicodeEnabled = True Then
                    ArrayC(0) = "&#32;"
                    ArrayC(1) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#65;" & "&#41;" & "&#32;"
                    ArrayC(2) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#66;" & "&#41;" & "&#32;"
                    ArrayC(3) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#67;" & "&#41;" & "&#32;"
                    ArrayC(4) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#68;" & "&#41;" & "&#32;"
                    ArrayC(5) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#69;" & "&#41;" & "&#32;"
                    ArrayC(6) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#70;" & "&#41;" & "&#32;"
                    ArrayC(7) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#71;" & "&#41;" & "&#32;"
                    ArrayC(8) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#72;" & "&#41;" & "&#32;"
                Else
                    ArrayC(0) = ""
                    ArrayC(1) = "<br><br> A) " & " "
                    ArrayC(2) = "<br> B) " & " "
                    ArrayC(3) = "<br> C) " & " "
                    ArrayC(4) = "<br> D) " & " "
                    ArrayC(5) = "<br> E) " & " "
                    ArrayC(6) = "<br> F) " & " "
                    ArrayC(7) = "<br> G) " & " "
                    ArrayC(8) = "<br> H) " & " "
                End If

                If SaveOption = 2 Or SaveOption = 3 Or SaveOption = 7 Then
                    ArrayC(0) = "&#32;"
                    ArrayC(1) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#65;" & "&#41;" & "&#32;"
                    ArrayC(2) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#66;" & "&#41;" & "&#32;"
                    ArrayC(3) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#67;" & "&#41;" & "&#32;"
                    ArrayC(4) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#68;" & "&#41;" & "&#32;"
                    ArrayC(5) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#69;" & "&#41;" & "&#32;"
                    ArrayC(6) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#70;" & "&#41;" & "&#32;"
                    ArrayC(7) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#71;" & "&#41;" & "&#32;"
                    ArrayC(8) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#72;" & "&#41;" & "&#32;"
                End If
            Else
                If Not SaveOption = 50 And UnicodeEnabled = True Then
                    ArrayC(0) = "&#32;"
                    ArrayC(1) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#97;" & "&#41;" & "&#32;"
                    ArrayC(2) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#98;" & "&#41;" & "&#32;"
                    ArrayC(3) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#99;" & "&#41;" & "&#32;"
                    ArrayC(4) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#100;" & "&#41;" & "&#32;"
                    ArrayC(5) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#101;" & "&#41;" & "&#32;"
                    ArrayC(6) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#102;" & "&#41;" & "&#32;"
                    ArrayC(7) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#103;" & "&#41;" & "&#32;"
                    ArrayC(8) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#104;" & "&#41;" & "&#32;"
                Else
                    ArrayC(0) = ""
                    ArrayC(1) = "<br><br> a) " & " "
                    ArrayC(2) = "<br> b) " & " "
                    ArrayC(3) = "<br> c) " & " "
                    ArrayC(4) = "<br> d) " & " "
                    ArrayC(5) = "<br> e) " & " "
                    ArrayC(6) = "<br> f) " & " "
                    ArrayC(7) = "<br> g) " & " "
                    ArrayC(8) = "<br> h) " & " "
                End If
                If SaveOption = 2 Or SaveOption = 3 Or SaveOption = 7 Then
                    ArrayC(0) = "&#32;"
                    ArrayC(1) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#97;" & "&#41;" & "&#32;"
                    ArrayC(2) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#98;" & "&#41;" & "&#32;"
                    ArrayC(3) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#99;" & "&#41;" & "&#32;"
                    ArrayC(4) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#100;" & "&#41;" & "&#32;"
                    ArrayC(5) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#101;" & "&#41;" & "&#32;"
                    ArrayC(6) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#102;" & "&#41;" & "&#32;"
                    ArrayC(7) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#103;" & "&#41;" & "&#32;"
                    ArrayC(8) = "&#60;" & "&#98;" & "&#114;" & "&#62;" & "&#32;" & "&#32;" & "&#104;" & "&#41;" & "&#32;"
                End If
            End If

            ' GetMediaType returns 'ok' for a plain image, which gets an img tag with the stored
            ' size. Anything else gets a show/hide button: the call drops the last eight
            ' characters of the path, appends the returned type, and adds 125 to the height and
            ' 100 to the width, so 200 high by 300 wide becomes 325 by 400.
            ImageType = GetMediaType(newimage)
            If ImageType = "ok" Then
                StrLine = "<img src = '" & newimage & "' height=" & Str(m_Images(n).Height) & " width=" & Str(m_Images(n).Width) & " > "
            Else
                StrLine = Mid(newimage, 1, Len(newimage) - 8)
                StrLine = StrLine & ImageType
                ImageHeight = Str(m_Images(n).Height + 125)
                ImageWidth = Str(m_Images(n).Width + 100)
                StrLine = "<center><BUTTON onclick=showHide(1,'" & StrLine & "'," & Trim(Str(ImageHeight)) & "," & Trim(Str(ImageWidth)) & ")>Media #1 show - hide</BUTTON><DIV id=layer1></DIV></center>"
            End If

            ' A written answer writes only the question and the expected text. Otherwise the
            ' answer count picks a branch, and that branch writes only if its last answer is
            ' filled in; a question that no branch writes gets no entry.
            varstring = ""
            If m_WrittenAnswer(n) AndAlso Not Answers(n, 0) = "" Then
                ' Str(n + 1) carries a leading space, so the first entry reads 'IMAGES[ 1]=',
                ' which JavaScript accepts as index 1.
                varstring = "IMAGES[" & Str(n + 1) & "]=" & Chr(34&) & StrLine & Chr(34&) & ";" & "QUESTION[" & Str(n + 1) & "]=" & Chr(34&) & bocst & ArrayC(0) & Chr(34&) & ";" & "ANSWER[" & Str(n + 1) & "]=" & Chr(34&) & strarray(n) & ArrayC(0) & Chr(34&) & ";"
            ElseIf val2 = 8 Then
                If Not Answers(n, 7) = "" Then
                    varstring = "IMAGES[" & Str(n + 1) & "]=" & Chr(34&) & StrLine & Chr(34&) & ";" & "QUESTION[" & Str(n + 1) & "]=" & Chr(34&) & bocst & ArrayC(1) & thearray(0) & ArrayC(2) & thearray(1) & ArrayC(3) & thearray(2) & ArrayC(4) & thearray(3) _
                        & ArrayC(5) & thearray(4) & ArrayC(6) & thearray(5) & ArrayC(7) & thearray(6) & ArrayC(8) & thearray(7) & ArrayC(0) & Chr(34&) & ";" & "ANSWER[" & Str(n + 1) & "]=" & Chr(34&) & strarray(n) _
                        & Chr(34&) & ";"
                End If
            ElseIf val2 = 7 Then
                If Not Answers(n, 6) = "" Then
                    varstring = "IMAGES[" & Str(n + 1) & "]=" & Chr(34&) & StrLine & Chr(34&) & ";" & "QUESTION[" & Str(n + 1) & "]=" & Chr(34&) & bocst & ArrayC(1) & thearray(0) & ArrayC(2) & thearray(1) & ArrayC(3) & thearray(2) & ArrayC(4) & thearray(3) _
                        & ArrayC(5) & thearray(4) & ArrayC(6) & thearray(5) & ArrayC(7) & thearray(6) & ArrayC(0) & Chr(34&) & ";" & "ANSWER[" & Str(n + 1) & "]=" & Chr(34&) & strarray(n) & Chr(34&) & ";"
                End If
            ElseIf val2 = 6 Then
                If Not Answers(n, 5) = "" Then
                    varstring = "IMAGES[" & Str(n + 1) & "]=" & Chr(34&) & StrLine & Chr(34&) & ";" & "QUESTION[" & Str(n + 1) & "]=" & Chr(34&) & bocst & ArrayC(1) & thearray(0) & ArrayC(2) & thearray(1) & ArrayC(3) & thearray(2) & ArrayC(4) & thearray(3) _
                        & ArrayC(5) & thearray(4) & ArrayC(6) & thearray(5) & ArrayC(0) & Chr(34&) & ";" & "ANSWER[" & Str(n + 1) & "]=" & Chr(34&) & strarray(n) & Chr(34&) & ";"
                End If
            ElseIf val2 = 5 Then
                If Not Answers(n, 4) = "" Then
                    varstring = "IMAGES[" & Str(n + 1) & "]=" & Chr(34&) & StrLine & Chr(34&) & ";" & "QUESTION[" & Str(n + 1) & "]=" & Chr(34&) & bocst & ArrayC(1) & thearray(0) & ArrayC(2) & thearray(1) & ArrayC(3) & thearray(2) & ArrayC(4) & thearray(3) _
                        & ArrayC(5) & thearray(4) & ArrayC(0) & Chr(34&) & ";" & "ANSWER[" & Str(n + 1) & "]=" & Chr(34&) & strarray(n) & Chr(34&) & ";"
                End If
            ElseIf val2 = 4 Then
                ' Example with four answers, the fourth filled in: QUESTION holds the question,
                ' then ArrayC(1) with answer 0, ArrayC(2) with answer 1, and so on up to answer 3,
                ' closed by ArrayC(0). ANSWER holds a letter string such as 'B' or '*a+b+d'.
                If Not Answers(n, 3) = "" Then
                    varstring = "IMAGES[" & Str(n + 1) & "]=" & Chr(34&) & StrLine & Chr(34&) & ";" & "QUESTION[" & Str(n + 1) & "]=" & Chr(34&) & bocst & ArrayC(1) & thearray(0) & ArrayC(2) & thearray(1) & ArrayC(3) & thearray(2) & ArrayC(4) & thearray(3) & ArrayC(0) & Chr(34&) & ";" & "ANSWER[" & Str(n + 1) & "]=" & Chr(34&) & strarray(n) & Chr(34&) & ";"
                End If
            ElseIf val2 = 3 Then
                If Not Answers(n, 2) = "" Then
                    varstring = "IMAGES[" & Str(n + 1) & "]=" & Chr(34&) & StrLine & Chr(34&) & ";" & "QUESTION[" & Str(n + 1) & "]=" & Chr(34&) & bocst & ArrayC(1) & thearray(0) & ArrayC(2) & thearray(1) & ArrayC(3) & thearray(2) & ArrayC(0) & Chr(34&) & ";" & "ANSWER[" & Str(n + 1) & "]=" & Chr(34&) & strarray(n) & Chr(34&) & ";"
                End If
            ElseIf val2 = 2 Then
                If Not Answers(n, 1) = "" Then
                    varstring = "IMAGES[" & Str(n + 1) & "]=" & Chr(34&) & StrLine & Chr(34&) & ";" & "QUESTION[" & Str(n + 1) & "]=" & Chr(34&) & bocst & ArrayC(1) & thearray(0) & ArrayC(2) & thearray(1) & ArrayC(0) & Chr(34&) & ";" & "ANSWER[" & Str(n + 1) & "]=" & Chr(34&) & strarray(n) & Chr(34&) & ";"
                End If
            End If

            arrayofquestions(n) = varstring
        Next

        n = 0
        counter = Len(ContentMC)
        ' The collected entries replace the 24-character QUESTIONS marker. Templates without it
        ' get the entries in front of 'function checkIt(verify)'. A template with neither goes to
        ' the corrupted-template exit at label 5.
        ctrl = InStr(ContentMC, "//<!--***QUESTIONS***-->")

        If ctrl = 0 Then GoTo 27

        tatstring = Left(ContentMC, ctrl - 1)
        JAscript = Mid(ContentMC, ctrl + 24, counter)
        GoTo 37
27:
        ctrl = InStr(ContentMC, "function checkIt(verify)")
        If ctrl = 0 Then GoTo 5

        tatstring = Left(ContentMC, ctrl - 1)
        JAscript = Mid(ContentMC, ctrl, counter)
37:
        stadium = ""
        For n = 0 To companycc
            stadium = stadium & arrayofquestions(n)
        Next

        ContentMC = tatstring & stadium & JAscript
        n = 0
        stadium = ""

        ' FontColour is set to black here only when the chosen colour is empty or black. Otherwise
        ' it keeps whatever value it already had.
        If m_FontColour = "" Or m_FontColour = "black" Then FontColour = "black"

        If Not m_BackgroundImage = "" Then GoTo 48

        ' Set the body colours when there is no background image
        stadium = ""

        ' Without a background image, the body tag between the BACKGROUND markers is rebuilt with
        ' the background and font colours and the key and load handlers. The first marker and the
        ' five characters after it are kept, and 'overflow:hidden;' is removed from the text
        ' before them.
        counter = Len(ContentMC)
        ctrl = InStr(ContentMC, "<!--BACKGROUND")
        If ctrl = 0 Then GoTo 28
        fpos = InStr(ContentMC, "<!--***BACKGROUND2")
        If fpos = 0 Then GoTo 28

        tatstring = Left(ContentMC, ctrl + 18)
        JAscript = Mid(ContentMC, fpos, counter)
        If m_BrowserWindow = BrowserWindowSize.Normal Then
            If Not datholder = 0 Then
                stadium = "<body bgcolor=" & Chr(34&) & m_BackgroundColour & Chr(34&) & " text=" & Chr(34&) & FontColour & Chr(34&) & " link=" & Chr(34&) & "#003333" & Chr(34&) & " alink=" & Chr(34&) & "#ffff00" & Chr(34&) & " vlink=" & Chr(34&) & "#336633" & Chr(34&) & " onKeyDown=" & Chr(34&) & " onKeyDown();" & Chr(34&) & " onLoad=" & Chr(34&) & "initAvail();" & Chr(34&) & ">"
            Else
                stadium = "<body bgcolor=" & Chr(34&) & m_BackgroundColour & Chr(34&) & " text=" & Chr(34&) & FontColour & Chr(34&) & " link=" & Chr(34&) & "#003333" & Chr(34&) & " alink=" & Chr(34&) & "#ffff00" & Chr(34&) & " vlink=" & Chr(34&) & "#336633" & Chr(34&) & " onKeyDown=" & Chr(34&) & " onKeyDown();" & Chr(34&) & " onLoad=" & Chr(34&) & "initAvail();" & Chr(34&) & ">"
            End If

            tatstring = Replace(tatstring, "overflow:hidden;", "")
            ContentMC = tatstring & stadium & JAscript
        End If

        If m_BrowserWindow <> BrowserWindowSize.Normal Then
            If Not datholder = 0 Then
                stadium = "<body bgcolor=" & Chr(34&) & m_BackgroundColour & Chr(34&) & " text=" & Chr(34&) & FontColour & Chr(34&) & " link=" & Chr(34&) & "#003333" & Chr(34&) & " alink=" & Chr(34&) & "#ffff00" & Chr(34&) & " vlink=" & Chr(34&) & "#336633" & Chr(34&) & " onKeyDown=" & Chr(34&) & " onKeyDown();" & Chr(34&) & " onLoad=" & Chr(34&) & "initAvail();" & Chr(34&) & ">"
            Else
                stadium = "<body bgcolor=" & Chr(34&) & m_BackgroundColour & Chr(34&) & " text=" & Chr(34&) & FontColour & Chr(34&) & " link=" & Chr(34&) & "#003333" & Chr(34&) & " alink=" & Chr(34&) & "#ffff00" & Chr(34&) & " vlink=" & Chr(34&) & "#336633" & Chr(34&) & " onKeyDown=" & Chr(34&) & " onKeyDown();" & Chr(34&) & " onLoad=" & Chr(34&) & "initAvail();" & Chr(34&) & ">"
            End If

            tatstring = Replace(tatstring, "overflow:hidden;", "")
            ContentMC = tatstring & stadium & JAscript
        End If
48:
        ' Set the body for a background image
        jstring1 = m_BackgroundImage
        ' With a background image, the body tag uses the image instead. A file missing from the
        ' project folder is replaced by the blank f.gif, and full-file outputs use the file name
        ' alone.
        If jstring1 = "" Then GoTo 38

        If fsys.FileExists(UserProjectsFolder & "/" & m_BackgroundImage) = False Then
            m_BackgroundImage = "Resources/Images/f.gif"
            jstring1 = m_BackgroundImage
        End If
        If fullfile <> 0 Then jstring1 = fsys.GetFileName(m_BackgroundImage)

        stadium = ""
        counter = Len(ContentMC)
        ctrl = InStr(ContentMC, "<!--BACKGROUND")
        If ctrl = 0 Then GoTo 28
        fpos = InStr(ContentMC, "<!--***BACKGROUND2")
        If fpos = 0 Then GoTo 28

        tatstring = Left(ContentMC, ctrl + 18)
        JAscript = Mid(ContentMC, fpos, counter)
        If m_BrowserWindow = BrowserWindowSize.Normal Then
            If Not datholder = 0 Then
                stadium = "<body background =" & Chr(34&) & jstring1 & Chr(34&) & " text=" & Chr(34&) & FontColour & Chr(34&) & " link=" & Chr(34&) & "#0000FF" & Chr(34&) & " vlink=" & Chr(34&) & "#600042" & Chr(34&) & " onKeyDown=" & Chr(34&) & "onKeyDown();" & Chr(34&) & " onLoad=" & Chr(34&) & "initAvail();" & Chr(34&) & ">"
            Else
                stadium = "<body background =" & Chr(34&) & jstring1 & Chr(34&) & " text=" & Chr(34&) & FontColour & Chr(34&) & " link=" & Chr(34&) & "#0000FF" & Chr(34&) & " vlink=" & Chr(34&) & "#600042" & Chr(34&) & " onKeyDown=" & Chr(34&) & "onKeyDown();" & Chr(34&) & " onLoad=" & Chr(34&) & "initAvail();" & Chr(34&) & ">"
            End If

            tatstring = Replace(tatstring, "overflow:hidden;", "")
            ContentMC = tatstring & stadium & JAscript
        End If

        If Not m_BrowserWindow = BrowserWindowSize.Normal Then
            If Not datholder = 0 Then
                stadium = "<body background =" & Chr(34&) & jstring1 & Chr(34&) & " text=" & Chr(34&) & FontColour & Chr(34&) & " link=" & Chr(34&) & "#0000FF" & Chr(34&) & " vlink=" & Chr(34&) & "#600042" & Chr(34&) & " onKeyDown=" & Chr(34&) & "onKeyDown();" & Chr(34&) & " onLoad=" & Chr(34&) & "initAvail();" & Chr(34&) & ">"
            Else
                stadium = "<body background =" & Chr(34&) & jstring1 & Chr(34&) & " text=" & Chr(34&) & FontColour & Chr(34&) & " link=" & Chr(34&) & "#0000FF" & Chr(34&) & " vlink=" & Chr(34&) & "#600042" & Chr(34&) & " onKeyDown=" & Chr(34&) & "onKeyDown();" & Chr(34&) & " onLoad=" & Chr(34&) & "initAvail();" & Chr(34&) & ">"
            End If

            tatstring = Replace(tatstring, "overflow:hidden;", "")
            ContentMC = tatstring & stadium & JAscript
        End If
        GoTo 38
28:
        ' Label 28 runs when either BACKGROUND marker is missing. The window mode falls back to
        ' FULL=0, and the overflow rules and PopupTest calls are removed.
        imps = ContentMC
        imps = Replace(imps, "var FULL=1;", "var FULL=0;")
        imps = Replace(imps, "var FULL=2;", "var FULL=0;")
        imps = Replace(imps, "overflow:hidden;", "")
        imps = Replace(imps, "PopupTest();", "")
        ContentMC = imps
38:
        ' This snapshot is taken before the sound splices. A missing SOUNDARRAY marker restores
        ' it, which also drops the SOUNDON flags.
        TempContent = ContentMC
        ReDim soarray(5)

        ' Set up the sounds
        If m_SoundOne = "" And m_SoundTwo = "" Then
            ' With no sounds, or with both sounds set to 'tt.wav', the block from REM1 up to the
            ' REM2 marker is cut out.
            cnt = Len(ContentMC)
            ctrl = InStr(ContentMC, "<!--*REM1*-->")
            If ctrl = 0 Then GoTo 35
            fpos = InStr(ContentMC, "<!--*REM2*-->")
            If Not fpos = 0 Then
                tatstring = Mid(ContentMC, 1, ctrl - 1)
                JAscript = Mid(ContentMC, fpos, cnt)
                ContentMC = tatstring & JAscript
            End If
        ElseIf Not InStr(m_SoundOne, "tt.wav") = 0 And Not InStr(m_SoundTwo, "tt.wav") = 0 Then
            cnt = Len(ContentMC)
            ctrl = InStr(ContentMC, "<!--*REM1*-->")
            If ctrl = 0 Then GoTo 35
            fpos = InStr(ContentMC, "<!--*REM2*-->")
            If Not fpos = 0 Then
                tatstring = Mid(ContentMC, 1, ctrl - 1)
                JAscript = Mid(ContentMC, fpos, cnt)
                ContentMC = tatstring & JAscript
            End If
        Else
            stadium = ""
            cnt = Len(ContentMC)
            ctrl = InStr(ContentMC, "//***SOUNDPLACE")

            If ctrl = 0 Then GoTo 35
            tatstring = Mid(ContentMC, 1, ctrl - 1)
            JAscript = Mid(ContentMC, ctrl + 49, cnt)

            ' figure out how many sound resources we've got
            soundon1 = 1
            soundon2 = 1
            soundpath1 = UserProjectsFolder & "\" & "Resources\Sounds\"
            If m_SoundOne = "" Then soundon1 = 0
            If m_SoundTwo = "" Then soundon2 = 0
            ' Each sound file is copied into the project's Resources\Sounds folder unless a file
            ' with that name is already there, and its name goes into soarray slot 1 or 2.
            If Not m_SoundOne = "" Then
                jstring1 = fsys.GetFileName(m_SoundOne)
                soarray(1) = jstring1
                If fsys.FileExists(soundpath1 & jstring1) = False Then
                    fsys.CopyFile(m_SoundOne, soundpath1 & jstring1, True)
                End If
            End If
            If Not m_SoundTwo = "" Then
                jstring1 = fsys.GetFileName(m_SoundTwo)
                soarray(2) = jstring1
                If fsys.FileExists(soundpath1 & jstring1) = False Then
                    fsys.CopyFile(m_SoundTwo, soundpath1 & jstring1, True)
                End If
            End If
            si = 1
            stadium = "SOUNDON1=" & Str(soundon1) & ";SOUNDON2=" & Str(soundon2) & ";"
            ContentMC = tatstring & stadium & JAscript
            stadium = ""
            cnt = Len(ContentMC)
            ctrl = InStr(ContentMC, "//***SOUNDARRAY")
            If ctrl = 0 Then
                ContentMC = TempContent
            Else
                tatstring = Mid(ContentMC, 1, ctrl - 1)
                ' The SOUNDARRAY marker and the five characters after it are replaced by the sound
                ' entries.
                JAscript = Mid(ContentMC, ctrl + 20, cnt)
                If fullfile = 0 Then
                    ' Four entries are written, and slots 3 and 4 of soarray are not filled here,
                    ' so they come out empty. For example, a first sound named ding.wav gives
                    ' "sound[ 1] ='Resources/Sounds/ding.wav';", or just the file name for
                    ' full-file outputs.
                    For n = 1 To 4
                        setupstr(n) = "sound[" & Str(n) & "] =" & Chr(39&) & "Resources/Sounds/" & soarray(n) & Chr(39&) & ";"
                    Next
                End If
                If Not fullfile = 0 Then
                    For n = 1 To 4
                        setupstr(n) = "sound[" & Str(n) & "] =" & Chr(39&) & soarray(n) & Chr(39&) & ";"
                    Next
                End If
                n = 1
                For n = 1 To 4
                    stadium = stadium & setupstr(n)
                Next
                ContentMC = tatstring & stadium & JAscript

                If fullfile = 0 Then
                    stadium = ""
                    tempholder = ""
                End If
            End If
        End If

35:
        ' Check whether any of the images are media files
        For imageIndex = 0 To UBound(m_Images)
            ' Any image with a file name that GetMediaType does not report as 'ok' marks the quiz
            ' as having media. The loop ends at the first such image.
            imas = fsys.GetFileName(m_Images(imageIndex).Path)
            If imas = "" Then Continue For
            imas = GetMediaType(m_Images(imageIndex).Path)
            If Not imas = "ok" Then
                newsquid = True
                imageIndex = UBound(m_Images)
            End If
        Next

        If newsquid = True Then
            If EbookWiseCrack = 0 Then
                anotherstring = My.Resources.MediaFile
            Else
                anotherstring = My.Resources.MediaFileEB
            End If
            counter = Len(ContentMC)
            If Not counter = 0 Then
                y = InStr(ContentMC, "//***MEDIA OUT")

                If Not y = 0 Then
                    imps = ContentMC
                    imps = Replace(imps, "//***MEDIA OUT", anotherstring)
                    ContentMC = imps
                End If
            End If
        End If

        ' For markup content, the MathFiler styles replace every '--></style>', and 'color: navy;'
        ' takes the chosen font colour.
        If multtip = True Then
            anotherstring = My.Resources.MathFiler

            counter = Len(ContentMC)
            If Not counter = 0 Then
                y = InStr(ContentMC, "--></style>")

                If Not y = 0 Then
                    imps = ContentMC
                    imps = Replace(imps, "--></style>", anotherstring)
                    ContentMC = imps
                    If m_FontColour = "" Or m_FontColour = "black" Then FontColour = "black"
                    anotherstring = "color: " & m_FontColour & ";"
                    imps = Replace(ContentMC, "color: navy;", anotherstring)
                    ContentMC = imps
                End If
            End If
        End If

        ContentMC = LangChange2(ContentMC)
        TempContent = ""

        ' MHT outputs switch the MHT flag in the script to 1.
        If mhtml = 1 Then
            ContentMC = Replace(ContentMC, "var MHT=0;", "var MHT=1;")
        End If

        ' For any window size other than Normal, the twelve BROWSERCHECK markers are removed. Each
        ' marker starts with '//', so any script after it on the same line is no longer commented
        ' out.
        If m_BrowserWindow <> BrowserWindowSize.Normal Then
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#1-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#2-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#3-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#4-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#5-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#6-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#7-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#8-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#9-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#10-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#11-->", "")
            ContentMC = Replace(ContentMC, "//<!--BROWSERCHECK#12-->", "")
        End If

        ' A compatibility meta tag goes in front of the first of the Version16 and Version17
        ' markers that is found, and in front of each Version18, 19 and 20 marker that is present.
        ' The markers themselves remain.
        If InStr(ContentMC, "<!--***Version16***-->") Then
            bargystring = "<meta http-equiv" & Chr(61&) & Chr(34&) & "X-UA-Compatible" & Chr(34&) & "content" & Chr(61&) & Chr(34&) & "IE=EmulateIE7" & Chr(34&) & ">" & vbCrLf & "<!--***Version16***-->"
            ContentMC = Replace(ContentMC, "<!--***Version16***-->", bargystring)
        ElseIf InStr(ContentMC, "<!--***Version17***-->") Then
            bargystring = "<meta http-equiv" & Chr(61&) & Chr(34&) & "X-UA-Compatible" & Chr(34&) & "content" & Chr(61&) & Chr(34&) & "IE=EmulateIE7" & Chr(34&) & ">" & vbCrLf & "<!--***Version17***-->"
            ContentMC = Replace(ContentMC, "<!--***Version17***-->", bargystring)
        End If

        If InStr(ContentMC, "<!--***Version18***-->") Then
            bargystring = "<meta http-equiv" & Chr(61&) & Chr(34&) & "X-UA-Compatible" & Chr(34&) & "content" & Chr(61&) & Chr(34&) & "IE=EmulateIE7" & Chr(34&) & ">" & vbCrLf & "<!--***Version18***-->"
            ContentMC = Replace(ContentMC, "<!--***Version18***-->", bargystring)
        End If
        If InStr(ContentMC, "<!--***Version19***-->") Then
            bargystring = "<meta http-equiv" & Chr(61&) & Chr(34&) & "X-UA-Compatible" & Chr(34&) & "content" & Chr(61&) & Chr(34&) & "IE=EmulateIE7" & Chr(34&) & ">" & vbCrLf & "<!--***Version19***-->"
            ContentMC = Replace(ContentMC, "<!--***Version19***-->", bargystring)
        End If
        If InStr(ContentMC, "<!--***Version20***-->") Then
            bargystring = "<meta http-equiv" & Chr(61&) & Chr(34&) & "X-UA-Compatible" & Chr(34&) & "content" & Chr(61&) & Chr(34&) & "IE=EmulateIE7" & Chr(34&) & ">" & vbCrLf & "<!--***Version20***-->"
            ContentMC = Replace(ContentMC, "<!--***Version20***-->", bargystring)
        End If

        If datholder Then
            ' Every variant is finished through CleanUpCodeSMC in the same way.
            ContentMC = CleanUpCodeSMC(ContentMC)
        Else
            ContentMC = CleanUpCodeSMC(ContentMC)
        End If

        ' Put the original questions and answers back
        For l = 0 To val1
            ' The question and answer text saved before the picture and Unicode rewrites is put
            ' back, using the same answer ranges, so the class's data matches what it was before
            ' the build.
            Question(l) = MyArray(l)
            nlimit = AnswerCount(l)
            Answers(l, 0) = MyArray1(l, 0)

            If nlimit > 1 Then Answers(l, 1) = MyArray1(l, 1)
            If nlimit > 2 Then Answers(l, 2) = MyArray1(l, 2)
            If nlimit > 3 Then Answers(l, 3) = MyArray1(l, 3)
            If nlimit > 4 Then Answers(l, 4) = MyArray1(l, 4)
            If nlimit > 5 Then Answers(l, 5) = MyArray1(l, 5)
            If nlimit > 6 Then Answers(l, 6) = MyArray1(l, 6)
        Next

        ' The copies are cleared once they have been restored.
        For l = 0 To val1
            MyArray1(l, 7) = Nothing
            MyArray1(l, 6) = Nothing
            MyArray1(l, 5) = Nothing
            MyArray1(l, 4) = Nothing
            MyArray1(l, 3) = Nothing
            MyArray1(l, 2) = Nothing
            MyArray1(l, 1) = Nothing
            MyArray1(l, 0) = Nothing
            MyArray(l) = Nothing
        Next

        ' When '<html>' appears within the first hundred characters, the saved-from-url comment is
        ' inserted right after it.
        ctrl = InStr(ContentMC, "<html>")
        If ctrl = 0 Or ctrl > 100 Then GoTo 108

        counter = Len(ContentMC)
        tatstring = Left(ContentMC, ctrl - 1)
        JAscript = Mid(ContentMC, ctrl + 6, counter)
        stadium = "<html>" & vbCrLf & "<!-- saved from url=(0014)about:internet -->"
        ContentMC = tatstring & stadium & JAscript
108:
        saveLabel = ""
        saveLabel = QResourcesManager.GetString("mnuISave.Text")

        ' Save-to-file adds the SaveToFile script and m9 to whichever results write statement the
        ' mailer settings produced: TAC mailer, CGI mailer or neither. A language other than
        ' English swaps in the localised button label when one is available.
        If m_SubmitResults And SaveToFileOption Then
            If m_TacMailer = True Then
                strsave = My.Resources.SaveToFile
                imps = MakeHTMLText(strsave)
                strsave = imps
                If Not LangChoiceQuiz = "en" And Not saveLabel = "" Then strsave = Replace(strsave, "Save results to file", saveLabel)
                strsave = strsave & "window.document.write(m1+m2+m3+m4+m5+m6+m9 + '</body></html>');"
                ContentMC = Replace(ContentMC, "window.document.write(m1+m2+m3+m4+m5+m6 + '</body></html>');", strsave)
            ElseIf CGIMailerSet = True Then
                strsave = My.Resources.SaveToFile
                imps = MakeHTMLText(strsave)
                strsave = imps
                strsave = strsave & "window.document.write(m1+m2+m3+m4+m9+'</body></html>');"
                If Not LangChoiceQuiz = "en" And Not saveLabel = "" Then strsave = Replace(strsave, "Save results to file", saveLabel)
                ContentMC = Replace(ContentMC, "window.document.write(m1+m2+m3+m4+'</body></html>');", strsave)
            Else
                strsave = My.Resources.SaveToFile
                imps = MakeHTMLText(strsave)
                strsave = imps
                If Not LangChoiceQuiz = "en" And Not saveLabel = "" Then strsave = Replace(strsave, "Save results to file", saveLabel)
                strsave = strsave & "window.document.write(m1+m2+m3+m4+m7+m9+'</body></html>');"
                ContentMC = Replace(ContentMC, "window.document.write(m1+m2+m3+m4+m7+'</body></html>');", strsave)
            End If
        End If

        ' German browser refresh warning is a special case
        If AllowBrowserRefresh = False Then
            ' For German builds, the refresh warning text is replaced by its German version.
            If LangChoiceQuiz = "de" Then ContentMC = Replace(ContentMC, "You have already started the quiz. If you refresh or navigate away from this page your quiz session will end and you will be unable to complete the test!", "Sie haben schon ein Quiz angefangen. Wenn Sie jetzt aktualisieren oder von dieser Seite wegnavigieren wird Ihre Quizsession beendet!")
        End If

        ' The finished page goes to SaveTempFile before the server variants cut it down.
        SaveTempFile(ContentMC)

        ' Server variants also get a second page. Everything from '//CUTHERE' onward is replaced
        ' by an alert and closing tags, submit buttons become plain buttons, and the result goes
        ' to SaveTempPHPFile. A template without the marker makes Left fail and takes the error
        ' exit.
        If datholder <> 0 Then
            counter = Len(ContentMC)
            y = InStr(ContentMC, "//CUTHERE")
            tatstring = Left(ContentMC, y - 1)
            stadium = "alert(" & Chr(34&) & "This will only work when your file is online, and the PHP and/or MySQL configuration of your server is correct." & Chr(34&) & ");}</script><BR><BR><BR></Body></HTML>"
            ContentMC = tatstring & stadium

            imps = ContentMC
            stadium = "//CUTHERE"
            imps = Replace(imps, stadium, "")
            imps = Replace(imps, "type=" & Chr(34&) & "Submit" & Chr(34&), "type='Button'")
            ContentMC = imps
            ContentMC = LangChange2(ContentMC)
            SaveTempPHPFile(ContentMC)
        End If

        ' The page is no longer needed, and from here the method builds its return value.
        ContentMC = ""
        stadium = ""

        ' Prepare a plain text version of the quiz for printing
        ReDim quiz(m_Question.Length)
        ' Each question becomes a numbered plain-text block with its answers lettered a) to h) and
        ' indented ten spaces. Str adds a leading space, so the first block starts ' 1. '.
        ' Written-answer questions get an answer prompt instead, and answer counts outside 2 to 8
        ' add nothing. The loop covers every slot in m_Question, not only the slots up to val1.
        For n = 0 To m_Question.Length - 1
            If WrittenAnswer(n) = True Then
                quiz(n) = Str(n + 1) & ". " & Question(n) & vbCrLf & "          What's your answer? ..." & vbCrLf & vbCrLf
                stadium = stadium & quiz(n)
            Else
                If AnswerCount(n) = 8 Then
                    quiz(n) = Str(n + 1) & ". " & Question(n) & vbCrLf & Space(10) & "a) " & Answers(n, 0) & vbCrLf & Space(10) & "b) " & Answers(n, 1) & vbCrLf & Space(10) & "c) " & Answers(n, 2) & vbCrLf _
                        & Space(10) & "d) " & Answers(n, 3) & vbCrLf & Space(10) & "e) " & Answers(n, 4) & vbCrLf & Space(10) & "f) " & Answers(n, 5) & vbCrLf _
                        & Space(10) & "g) " & Answers(n, 6) & vbCrLf & Space(10) & "h) " & Answers(n, 7) & vbCrLf & vbCrLf
                    stadium = stadium & quiz(n)
                End If
                If AnswerCount(n) = 7 Then
                    quiz(n) = Str(n + 1) & ". " & Question(n) & vbCrLf & Space(10) & "a) " & Answers(n, 0) & vbCrLf & Space(10) & "b) " & Answers(n, 1) & vbCrLf & Space(10) & "c) " & Answers(n, 2) & vbCrLf _
                        & Space(10) & "d) " & Answers(n, 3) & vbCrLf & Space(10) & "e) " & Answers(n, 4) & vbCrLf & Space(10) & "f) " & Answers(n, 5) & vbCrLf _
                        & Space(10) & "g) " & Answers(n, 6) & vbCrLf & vbCrLf
                    stadium = stadium & quiz(n)
                End If
                If AnswerCount(n) = 6 Then
                    quiz(n) = Str(n + 1) & ". " & Question(n) & vbCrLf & Space(10) & "a) " & Answers(n, 0) & vbCrLf & Space(10) & "b) " & Answers(n, 1) & vbCrLf & Space(10) & "c) " & Answers(n, 2) & vbCrLf _
                        & Space(10) & "d) " & Answers(n, 3) & vbCrLf & Space(10) & "e) " & Answers(n, 4) & vbCrLf & Space(10) & "f) " & Answers(n, 5) & vbCrLf _
                        & vbCrLf
                    stadium = stadium & quiz(n)
                End If
                If AnswerCount(n) = 5 Then
                    quiz(n) = Str(n + 1) & ". " & Question(n) & vbCrLf & Space(10) & "a) " & Answers(n, 0) & vbCrLf & Space(10) & "b) " & Answers(n, 1) & vbCrLf & Space(10) & "c) " & Answers(n, 2) & vbCrLf _
                        & Space(10) & "d) " & Answers(n, 3) & vbCrLf & Space(10) & "e) " & Answers(n, 4) & vbCrLf _
                        & vbCrLf
                    stadium = stadium & quiz(n)
                End If
                If AnswerCount(n) = 4 Then
                    quiz(n) = Str(n + 1) & ". " & Question(n) & vbCrLf & Space(10) & "a) " & Answers(n, 0) & vbCrLf & Space(10) & "b) " & Answers(n, 1) & vbCrLf & Space(10) & "c) " & Answers(n, 2) & vbCrLf _
                        & Space(10) & "d) " & Answers(n, 3) & vbCrLf _
                        & vbCrLf
                    stadium = stadium & quiz(n)
                End If
                If AnswerCount(n) = 3 Then
                    quiz(n) = Str(n + 1) & ". " & Question(n) & vbCrLf & Space(10) & "a) " & Answers(n, 0) & vbCrLf & Space(10) & "b) " & Answers(n, 1) & vbCrLf & Space(10) & "c) " & Answers(n, 2) & vbCrLf _
                        & vbCrLf
                    stadium = stadium & quiz(n)
                End If
                If AnswerCount(n) = 2 Then
                    quiz(n) = Str(n + 1) & ". " & Question(n) & vbCrLf & Space(10) & "a) " & Answers(n, 0) & vbCrLf & Space(10) & "b) " & Answers(n, 1) & vbCrLf & vbCrLf
                    stadium = stadium & quiz(n)
                End If
            End If
        Next
        ' The title is indented by 36 spaces above the questions.
        stadium = Space(36) & letstring & vbCrLf & vbCrLf & stadium
        PrintPrepare = stadium

        ' UnicodeBackAgain runs after every build except the print run.
        If SaveOption <> 50 Then
            tempusedform = "Me"
            Unicode.UnicodeBackAgain(tempusedform)
        End If

        ' Only a SCORM build restores the saved mail, submit, database and close-button settings.
        ' The database, local-host and server-variant branches leave their changes in place.
        If SCORM = True Then
            CGIMailerSet = SendIt
            m_TacMailer = EarthSend
            m_SubmitResults = SubmitMini
            MCQuizObj.SubmitResults = OtherSend
            DataBaseSaveOption = Earth
            QuizCloseButton = EmailWarningHideAllowed
            m_BrowserWindow = BrowserWinSave
        End If
        strOP = -1
        If savedIndex < val1 Then n = savedIndex
        If savedIndex = val1 Then n = val1
        ' The window size is always restored, which undoes the SCORM, full-file and close-button
        ' changes.
        m_BrowserWindow = BrowserWinCopy
        If (Not fullfile = 0 Or switches = 1) And x <> 55 Then
            strOP = -1
        End If
        ' The temporary project file is deleted only at this point. The failure exits return
        ' before it, so a temp.MCQuiz left there survives them, as their messages say.
        If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\temp.MCQuiz") Then
            My.Computer.FileSystem.DeleteFile(UserProjectsFolder & "\temp.MCQuiz")
        End If

        ' The return value is the print text, not the HTML page.
        Return PrintPrepare

    End Function

#End Region

End Class
