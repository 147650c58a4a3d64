' Builds the Playtime-mode quiz page by loading an HTML template and splicing quiz settings and
' data into it at fixed text markers, each found with InStr and cut out with Left and Mid. The
' template comes from the Templates folder for registered users and from the embedded resource
' otherwise, and it is checked before use. Window, mailer, font, button and title edits come
' first; then questions, answers, answer keys, feedback, pictures and sounds are written as script
' array entries. The finished page goes to SaveTempFile, and the function returns a plain-text
' printable copy of the quiz. The quiz arrays are changed in place, m_BrowserWindow is changed
' during the run and restored at the end, and every failure path ends at micky4, which returns an
' empty string.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports System.io
Partial Public Class clsMCQuiz
	Implements mdlIQuiz.IMCQuiz
	''' <summary>
	''' PrintPrepare selects the mode: any value containing "Edit" returns raw template text, and
	''' any other value runs the full build and is replaced by the printable text that is returned.
	''' </summary>
	Public Function makePlaytimeHTML(ByVal PrintPrepare As String) As String
        ' Both flags start True. The micky4 and template-length failure paths set them to False
        ' before returning "", so callers can tell success from failure.
        ReleaseMe = True
        BackGroundWorkerSuccess = True
        Dim hotko As String
        Dim heap As String = ""
        Dim hotk As String = ""
        Dim over2 As Boolean = False
        Dim bob As New Scripting.FileSystemObject
        Dim sounds() As String
        Dim A4 As String
        Dim T34 As String
        Dim T35 As String
        Dim RS2 As String = "12"
        Dim v As Object
        Dim T3 As Object
        Dim Z3 As String = ""
        Dim BACK As String = ""
        Dim d1 As String = ""
        Dim d2 As String
        Dim pagename As String
        Dim petal As Integer
        Dim U3 As Integer
        Dim k3 As Integer
        Dim A2 As String = ""
        Dim B As String = ""
        Dim CN As Integer
        Dim col As String
        Dim ept As Integer
        Dim x As String
        Dim V2 As Integer
        Dim T1 As Integer
        Dim FS As Integer
        Dim RS1 As String
        Dim M As String
        Dim O As Integer
        Dim ST1, ST2 As String
        Dim info(5) As String
        Dim TestString As String
        Dim J As Integer
        Dim C As String = ""
        Dim AB As String
        Dim SoundStr As String
        Dim loc2 As Integer
        Dim Ge() As String
        Dim loc, zap As String
        Dim w2 As String
        Dim C3 As Integer
        Dim Timer14 As Integer = 0
        Dim d5 As String = ""
        Dim a5 As Integer
        Dim MP As Integer
        Dim pic2 As String
        Dim a1 As String
        ' Back2 keeps the caller's window size, because the body changes m_BrowserWindow and puts
        ' it back from Back2 just before returning.
        Dim Back2 As Integer = m_BrowserWindow
        Dim todo As Object = m_BackgroundImage
        Dim AIQS, Wale, loc1, FX1, FX2, s4 As Integer
        Dim ReP, SoundFile, SS3, answerpart As String
        Dim filez(), filey(), filek(), Y5(), H() As String

        'This subroutine constructs the Playtime Mode HTML page ready to 
        'save to the new quiz directory
        If InStr(PrintPrepare, "Edit") > 0 Then
            If PrintPrepare = "Edit1" Then d5 = UserProjectsFolder & "\Templates\MCETemplate.html"
            If PrintPrepare = "Edit2" Then d5 = UserProjectsFolder & "\Templates\EMCTemplate.html"
            If PrintPrepare = "Edit3" Then d5 = UserProjectsFolder & "\Templates\RMCTemplate.html"
            If PrintPrepare = "Edit4" Then d5 = UserProjectsFolder & "\Templates\TaskManager.html"
            If PrintPrepare = "Edit5" Then d5 = UserProjectsFolder & "\Templates\PTTemplate.html"
            Dim sr As New StreamReader(d5)
            AB = sr.ReadToEnd
            sr.Close()
            PrintPrepare = AB
            Return PrintPrepare
        End If

        ' The arrays get one slot more than m_Question so that indexes 0 to Length-1 always fit.
        ' Num1 is the last index used, one lower when the final question or its first answer is
        ' empty; with 10 entries and a blank last one, Num1 is 8.
        ReDim filez(m_Question.Length), filey(m_Question.Length), filek(m_Question.Length)
        Dim Num1 As Integer = m_Question.Length - 1
        If m_Question(Num1) = "" Or Answers(Num1, 0) = "" Then
            Num1 = Num1 - 1
        End If
        For a5 = 0 To Num1
            ' filek carries the stripped title per question so the encoding loop can convert it.
            ' qwerty2 holds the title used by the later title and quiztitle insertions.
            filek(a5) = StripHTML(m_QuizTitle)
        Next a5
        Dim qwerty2 As String = StripHTML(m_QuizTitle)
        ' loc1 and loc2 are set only from SaveOption: 3 gives loc1=1, 8 gives loc2=1 and 9 gives
        ' loc2=2. Later steps branch on these rather than on SaveOption.
        If SaveOption = 3 Then
            loc1 = 1
        End If

        If SaveOption = 8 Then
            loc2 = 1
        End If
        If SaveOption = 9 Then
            loc2 = 2
        End If
        ept = 0
        ' From here on, any runtime error jumps to micky4, which ends the build with a message and
        ' an empty result. The same label is used on purpose when a required marker is missing.
        On Error GoTo micky4
        If RegisteredUser = False Then GoTo kanga
        If RegisteredUser = True Then
            ' For registered users this loop makes sure PTTemplate.html exists in the Templates
            ' folder, writing it from the embedded resource when absent, and exits once Dir finds
            ' it. The file on disk is then read, so user edits to it take effect.
            Do
                If RegisteredUser = False Then GoTo kanga
                d5 = UserProjectsFolder & "\Templates\PTTemplate.html"
                If Dir(d5) <> "" Then Exit Do
                BACK = My.Resources.PTTemplate
                d1 = "PTTemplate.html"
                d5 = UserProjectsFolder & "\Templates\" & d1
                If Dir(d5) <> "" Then
                    File.Delete(d5)
                    Dim sw1 As New StreamWriter(d5)
                    sw1.WriteLine(BACK)
                    sw1.Close()
                Else
                    Dim sw2 As New StreamWriter(d5)
                    sw2.WriteLine(BACK)
                    sw2.Close()
                End If
            Loop
            Dim sr2 As New StreamReader(d5)
            BACK = sr2.ReadToEnd
            sr2.Close()
            GoTo yest
        End If

' Error exit: restores text through UnicodeBackAgain, then reports progress 10 on whichever
' background worker WhichBackgroundWorker selects (1 to 5). It pauses 100 ms before the message
' box, clears both success flags and returns "".
micky4:
        Dim aff As String = "Me"
        UnicodeBackAgain(aff)
        If WhichBackgroundWorker = 1 Then phpWorker.ReportProgress(10)
        If WhichBackgroundWorker = 2 Then EBookWorker.ReportProgress(10)
        If WhichBackgroundWorker = 3 Then htmlWorker.ReportProgress(10)
        If WhichBackgroundWorker = 4 Then mhtWorker.ReportProgress(10)
        If WhichBackgroundWorker = 5 Then EBookCollectionWorker.ReportProgress(10)
        System.Threading.Thread.Sleep(100)
        MsgBox("The Playtime Template is missing or cannot be compiled" & vbCrLf & "Please check your quiz entries and try again." & vbCrLf & "Your present work has been saved as 'temp.MCQuiz' in your 'My Quizzes' projects folder." & vbCrLf & "If the Template has been corrupted, it may be necessary to re-install the program!", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "MC Quiz Maker")
        Wale = 20
        BackGroundWorkerSuccess = False
        ReleaseMe = False
        Return ""
' Unregistered users always get the embedded resource template, never the file on disk.
kanga:
        U3 = FreeFile()
        d1 = "PTTemplate.html"
        BACK = My.Resources.PTTemplate
yest:
        If RegisteredUser = False Then GoTo geev
        GoTo dave
geev:
        ' Unregistered path only: the template length must lie between 48600 and 48700 characters
        ' inclusive. Otherwise Wale becomes 55, the same worker report and message sequence runs,
        ' and "" is returned.
        petal = Len(BACK)
        If petal < 48600 Or petal > 48700 Then
            Wale = 55

            Dim aff1 As String = "Me"
            UnicodeBackAgain(aff1)
            If WhichBackgroundWorker = 1 Then phpWorker.ReportProgress(10)
            If WhichBackgroundWorker = 2 Then EBookWorker.ReportProgress(10)
            If WhichBackgroundWorker = 3 Then htmlWorker.ReportProgress(10)
            If WhichBackgroundWorker = 4 Then mhtWorker.ReportProgress(10)
            If WhichBackgroundWorker = 5 Then EBookCollectionWorker.ReportProgress(10)
            System.Threading.Thread.Sleep(100)
            MsgBox("The Playtime Template is missing or seems to have been corrupted!" & vbCrLf & "Please repair it or re-install the program." & vbCrLf & "Your present work has been saved as 'temp.MCQuiz' in your 'My Quizzes' projects folder." & vbCrLf & "Please note that editing the templates is only allowed in the registered version!", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "MC Quiz Maker")
            BackGroundWorkerSuccess = False
            ReleaseMe = False

            Return ""
        End If
dave:
        If RegisteredUser = True Then GoTo marvin
        GoTo mini
marvin:
        ' Registered path only: a template without the "***Version16***" text is treated as
        ' outdated. Unless the user answers No (MsgBoxResult 7), the embedded template replaces
        ' BACK and overwrites the file on disk if one exists.
        petal = InStr(BACK, "***Version16***")
        If petal = 0 Then
            If WhichBackgroundWorker = 1 Then phpWorker.ReportProgress(10)
            If WhichBackgroundWorker = 2 Then EBookWorker.ReportProgress(10)
            If WhichBackgroundWorker = 3 Then htmlWorker.ReportProgress(10)
            If WhichBackgroundWorker = 4 Then mhtWorker.ReportProgress(10)
            If WhichBackgroundWorker = 5 Then EBookCollectionWorker.ReportProgress(10)
            System.Threading.Thread.Sleep(100)
            Wale = MsgBox("You appear to be using an old version of the Template for this quiz." & vbCrLf & "Would you like to automatically update to the latest version?" & vbCrLf & "Please note that any changes that you may have made to the original Template will be overwritten by the new version.", MsgBoxStyle.YesNo, "Update Template")
            If Wale <> 7 Then
                Application.DoEvents()
                BACK = My.Resources.PTTemplate
                d5 = UserProjectsFolder & "\Templates\PTTemplate.html"
                If Dir(d5) <> "" Then

                    File.Delete(d5)
                    Dim sw As New StreamWriter(d5)
                    sw.WriteLine(BACK)
                    sw.Close()
                End If
            End If
        End If
mini:
        Application.DoEvents()
        ' The first branch is deliberately empty: with MyBrowserIE and ViewerSelected, and neither
        ' SaveOption 8 nor 9, the template stays as it is. Otherwise, for loc2=0, SaveOption other
        ' than 3 and a non-Normal window, three template functions are rewritten to open the page
        ' in a full-screen window.
        If MyBrowserIE = True And ViewerSelected = True And SaveOption <> 8 And SaveOption <> 9 Then
        ElseIf loc2 = 0 And SaveOption <> 3 And m_BrowserWindow <> BrowserWindowSize.Normal Then
            ' The text in v replaces the template's "function doit()" line and ends with that same
            ' line, so doit is still defined after the inserted script. That script opens the page
            ' full screen when FULL is nonzero and the browser version check returns 8.0 or
            ' higher.
            v = "<!-- Begin" & vbCrLf & _
                    "var ver = getIEVersion();" & vbCrLf & _
                "if (FULL !=0){" & vbCrLf & _
                "if (ver > -1){" & vbCrLf & _
                "if (ver >= 8.0)" & vbCrLf & _
                "if (this.name!='fullscreen'){" & vbCrLf & _
                "window.open(location.href,'fullscreen','fullscreen,scrollbars')" & vbCrLf & _
                "}" & vbCrLf & _
                "}" & vbCrLf & _
                "}" & vbCrLf & _
                "// END -->" & vbCrLf & _
                "function getIEVersion(){" & vbCrLf & _
                "var rv = -1;" & vbCrLf & _
                "if (navigator.appName == 'Microsoft Internet Explorer') {" & vbCrLf & _
                "var ua = navigator.userAgent;" & vbCrLf & _
                "var re = new RegExp(""MSIE ([0-9]{1,}[\.0-9]{0,})"");" & vbCrLf & _
                "if (re.exec(ua) != null)" & vbCrLf & _
                "rv= parseFloat(RegExp.$1);" & vbCrLf & _
                "}" & vbCrLf & _
                "return rv;" & vbCrLf & _
                "}" & vbCrLf & _
                "function doit()" & vbCrLf

            ' Placed before the template's FULL==2 test, this returns early when the version check
            ' returns 8.0 or higher, so only older versions reach the original test.
            T3 = "var ver = getIEVersion();" & vbCrLf & _
            "if (ver > -1) {" & vbCrLf & _
            "if (ver >= 8.0)" & vbCrLf & _
            "return;" & vbCrLf & _
            "}if (FULL == 2 && navigator.appName == 'Microsoft Internet Explorer' )" & vbCrLf

            w2 = "function StatusQuo() {" & vbCrLf & _
                                "doit()" & vbCrLf & _
                                "return;" & vbCrLf

            Z3 = BACK
            Z3 = Replace(Z3, "function doit()", v)
            Z3 = Replace(Z3, "if (FULL == 2 && navigator.appName == 'Microsoft Internet Explorer' )", T3)
            ' Both spellings, with and without a space before the brace, are replaced so that
            ' StatusQuo calls doit and returns whichever form the template uses.
            Z3 = Replace(Z3, "function StatusQuo() {", w2)
            Z3 = Replace(Z3, "function StatusQuo(){", w2)
            BACK = Z3
        End If

        ' When the email warning is hidden, the template's confirm dialog is replaced by an
        ' unconditional temp=true, so the mail option proceeds without asking.
        If EmailWarningHide = True Then
            BACK = Replace(BACK, "temp=window.confirm('To use this option you must have a standard email client installed on your computer (Outlook Express, Outlook, Eudora etc.) Please note that you may encounter problems if you are running an anti-virus software which blocks script-based mailing.');", "temp=true;")
        End If

        ' With loc2=2 (SaveOption 9) the Close Quiz button markup is always removed.
        If loc2 = 2 Then
            hotko = "<INPUT TYPE=""BUTTON"" VALUE=""Close Quiz"" onClick=""wclose()"">"
            Z3 = BACK
            Z3 = Replace(Z3, hotko, "")
            BACK = Z3
        End If
        
        ' Otherwise the button is removed only when QuizCloseButton is False. In that case
        ' MaximisedNoToolbar is also raised to Fullscreen, which later selects the FULL=1 edit
        ' instead of FULL=2.
        If loc2 <> 2 And QuizCloseButton = False Then
            hotk = "<INPUT TYPE=""BUTTON"" VALUE=""Close Quiz"" onClick=""wclose()"">"
            Z3 = BACK
            Z3 = Replace(Z3, hotk, "")
            BACK = Z3
            If m_BrowserWindow = BrowserWindowSize.MaximisedNoToolbar Then m_BrowserWindow = BrowserWindowSize.Fullscreen
        End If
        ' BrowserConfig runs only for Normal windows. Its result replaces the page unless it
        ' returns the literal "failure", in which case BACK is kept.
        Z3 = MakeHTMLAnchorsPlayTime(BACK)
        BACK = Z3
        If m_BrowserWindow = BrowserWindowSize.Normal Then
            Z3 = BrowserConfig(BACK)
            If Z3 <> "failure" Then
                BACK = Z3
            End If
        End If
        ' Registered users: the text from four characters before the first "*TT*" through six
        ' characters past the second "*TT*" is replaced with a FONTT=1 script. Left(BACK, FS-5)
        ' drops the four characters before the marker, and Mid(FS+7) skips the marker and three
        ' characters after it.
        If RegisteredUser = True Then
            petal = Len(BACK)
            FS = InStr(BACK, "*TT*")
            w2 = Microsoft.VisualBasic.Left(BACK, FS - 5)
            zap = Mid(BACK, FS + 7, petal)
            FS = InStr(zap, "*TT*")
            petal = Len(zap)
            zap = Mid(zap, FS + 7, petal)
            heap = "<script type='text/javascript'>FONTT = 1 </script>"
            BACK = w2 & heap & zap
        End If
        heap = ""
        If RegisteredUser = True Then
            heap = ""
            Z3 = BACK
            ' Registered users also get every "q=answ;" in the template replaced with "return;".
            Z3 = Replace(Z3, "q=answ;", "return;")
            BACK = Z3
        End If
        heap = ""
        ' For SaveOption 8 or 9 the page is flattened: image paths lose the Resources/Images/
        ' prefix, wclose blanks the page, the Task Manager label becomes Table of Contents, and
        ' the mop line turns into a history.back return. The window is forced to Normal for all
        ' later steps.
        If loc2 <> 0 Then
            Z3 = BACK
            Z3 = Replace(Z3, "Resources/Images/", "")
            Z3 = Replace(Z3, "function wclose(){", "function wclose(){location.replace('about:blank');return;")
            Z3 = Replace(Z3, "Task Manager", "Table of Contents")
            Z3 = Replace(Z3, "var mop = 0;", "history.back();return;")
            BACK = Z3
            m_BrowserWindow = BrowserWindowSize.Normal
        End If

        ' SaveOption 50 skips encoding. Otherwise encoding runs when UnicodeEnabled is True (the
        ' empty Then branch falls through) or when SaveOption is 2, 3 or 7; any other case jumps
        ' to matey.
        If SaveOption <> 50 Then
            If UnicodeEnabled = True Then
            ElseIf SaveOption <> 2 And SaveOption <> 3 And SaveOption <> 7 Then
                GoTo matey
            End If
            x = ""
            If SaveOption = 7 Then
                loc1 = 1
            End If

            ' Each question's title copy, question text and answers are passed to GetHex, and the
            ' value read back from x replaces them in place. Answer 0 is always converted; answers
            ' 1 to 6 only when AnswerCount exceeds their index, so with c3 = 3 answers 0, 1 and 2
            ' are converted. qwerty2 becomes the converted title.
            For s4 = 0 To Num1
                c3 = AnswerCount(s4)
                Call GetHex(filek(s4), x)
                filek(s4) = x
                qwerty2 = filek(s4)
                Call GetHex(Question(s4), x)
                Question(s4) = x
                Call GetHex(Answers(s4, 0), x)
                Answers(s4, 0) = x
                If c3 > 1 Then
                    Call GetHex(Answers(s4, 1), x)
                    Answers(s4, 1) = x
                End If
                If c3 > 2 Then
                    Call GetHex(Answers(s4, 2), x)
                    Answers(s4, 2) = x
                End If
                If c3 > 3 Then
                    Call GetHex(Answers(s4, 3), x)
                    Answers(s4, 3) = x
                End If
                If c3 > 4 Then
                    Call GetHex(Answers(s4, 4), x)
                    Answers(s4, 4) = x
                End If
                If c3 > 5 Then
                    Call GetHex(Answers(s4, 5), x)
                    Answers(s4, 5) = x
                End If
                If c3 > 6 Then
                    Call GetHex(Answers(s4, 6), x)
                    Answers(s4, 6) = x
                End If
            Next s4
        End If
matey:
        If m_Timeout = True Or Relocate = True Then
            todo = TimeOuter(BACK)
        End If
        If m_RestrictAccess = True Then
            todo = Restrictor(BACK)
        End If
        If m_RestrictAccess = False Then
            todo = Restrictor(BACK)
        End If
        Dim otto As String = ""
        'Looks for the formfont styles and substitues the selected Font
        'Font size and type
        petal = Len(BACK)
        ' The FormFont rule is inserted just before the first "</style>". If that tag is missing
        ' or at position 1, the font step is skipped.
        U3 = InStr(BACK, "</style>")
        If U3 = 1 Then GoTo edble
        If U3 = 0 Then GoTo edble
        ' The size thresholds are checked in descending order, and the last true test wins.
        ' m_FontSize 29 or more keeps 12px, 18 to 28 gives 25px, 14 to 17 gives 18px, 10 to 13
        ' gives 16px and below 10 gives 14px; for example, 12 passes the 29, 18 and 14 tests and
        ' ends at 16px.
        If m_FontSize < 29 Then RS2 = "25"
        If m_FontSize < 29 Then pagename = "H1"
        If m_FontSize < 18 Then RS2 = "18"
        If m_FontSize < 18 Then pagename = "H1"
        If m_FontSize < 14 Then RS2 = "16"
        If m_FontSize < 14 Then pagename = "H2"
        If m_FontSize < 10 Then RS2 = "14"
        If m_FontSize < 10 Then pagename = "H2"
        ' m_PartialMatching decides whether the FormFont text is bold or normal.
        If m_PartialMatching = True Then otto = "bold"
        If m_PartialMatching = False Then otto = "normal"
        heap = ""
        w2 = Mid(BACK, 1, U3 - 1)
        zap = Mid(BACK, U3, petal)
        loc = ""
        ' The chosen font is listed first, with the three fallback families after it. An empty
        ' font name or Arial Unicode MS gives only the fallback list, so it is not repeated.
        If m_FontType = "" Or m_FontType = "Arial Unicode MS" Then
            loc = "'Arial Unicode MS','Arial','Microsoft Sans Serif'"
        Else
            loc = "'" & Trim(m_FontType) & "','Arial Unicode MS','Arial','Microsoft Sans Serif'"
        End If

        heap = ".FormFont{font-family: " & loc & ";font-size:" & Trim(RS2) & "px;color:#000000;font-weight:" & Trim(otto) & ";}"

        BACK = w2 & heap & zap
edble:
        ' The same viewer condition as the first window step turns MaximisedNoToolbar into
        ' Fullscreen for the page when it is shown in the built-in viewer.
        If MyBrowserIE = True And ViewerSelected = True And SaveOption <> 8 And SaveOption <> 9 Then
            If m_BrowserWindow = BrowserWindowSize.MaximisedNoToolbar Then
                m_BrowserWindow = BrowserWindowSize.Fullscreen
            End If

        End If
        ' For Normal windows, and when AIQS is nonzero, the template's parent-window call is
        ' replaced by return.
        If m_BrowserWindow = BrowserWindowSize.Normal Then
            Z3 = BACK
            Z3 = Replace(Z3, "window.open('','_parent','');", "return;")
            BACK = Z3
        End If
        If AIQS <> 0 Then
            Z3 = BACK
            Z3 = Replace(Z3, "window.open('','_parent','');", "return;")
            BACK = Z3
        End If
        ' Fullscreen with AIQS 0 rewrites the first "var FULL=0;" (11 characters, hence U3+11) to
        ' FULL=1. When that text is missing, the step is skipped through dade.
        If m_BrowserWindow = BrowserWindowSize.Fullscreen And AIQS = 0 Then
            petal = Len(BACK)
            U3 = InStr(BACK, "var FULL=0;")
            If U3 = 0 Then
                GoTo dade
            End If
            ST1 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
            ST2 = Mid(BACK, U3 + 11, petal)
            heap = "var FULL=1;"
            BACK = ST1 & heap & ST2
            If heap = "var FULL=1;" Then
                hotk = "function PopupTest() {if (window.SymError || window['SymError'] || window.SymWinOpen || window['SymWinOpen']){ alert('You appear to have a program installed on this computer that is blocking the javascript for the quiz on this page.'+ 'It is most likely an ad blocking program that might be part of a security program such as '+'Norton Internet Security or '+'Norton Personal Firewall '+' If the quiz does not show or does not function correctly, you can try disabling the ad blocking program on '+'your computer and refreshing this page. It may also be necessary to clear the '+'Temporary Internet Files cache for your browser ');}"
                Z3 = BACK
                BACK = Z3
            End If
        End If
dade:
        ' With restricted access, the ANCHOR#110 comment becomes a call to hw1 that returns unless
        ' passed or runner is nonzero.
        If m_RestrictAccess = True Then
            BACK = Replace(BACK, "//<!--ANCHOR#110-->", "hw1(form,'Two','PT');if (passed==0 & runner==0){return;}")
        End If
        heap = ""
        If m_BrowserWindow = BrowserWindowSize.MaximisedNoToolbar And loc2 = 0 Then
            petal = Len(BACK)
            U3 = InStr(BACK, "var FULL=0;")
            If U3 <> 0 Then
                w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
                zap = Mid(BACK, U3 + 11, petal)
                heap = "var FULL=2;"
                BACK = w2 & heap & zap
                If heap = "var FULL=2;" Then
                    hotk = "function PopupTest() {if (window.SymError || window['SymError'] || window.SymWinOpen || window['SymWinOpen']){ alert('You appear to have a program installed on this computer that is blocking the javascript for the quiz on this page.'+ 'It is most likely an ad blocking program that might be part of a security program such as '+'Norton Internet Security or '+'Norton Personal Firewall '+' If the quiz does not show or does not function correctly, you can try disabling the ad blocking program on '+'your computer and refreshing this page. It may also be necessary to clear the '+'Temporary Internet Files cache for your browser ');}"
                    Z3 = BACK
                    BACK = Z3
                End If
            End If
            If m_RestrictAccess = True Then
                petal = Len(BACK)
                U3 = InStr(BACK, "//*COUNT3")
                If U3 = 0 Then
                    GoTo mace
                End If
                w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
                zap = Mid(BACK, U3 + 10, petal)
                heap = "Count();"
                BACK = w2 & heap & zap
            End If
        End If
mace:
        heap = ""
        ' For Normal windows the popup test no longer opens a window; TestPopup is simply set to
        ' 'true'.
        If m_BrowserWindow = BrowserWindowSize.Normal Then
            hotk = "TestPopup = 'true';"
            Z3 = BACK
            Z3 = Replace(Z3, "TestPopup = window.open('','','width=screen.width,height=screen.height');", hotk)
            BACK = Z3
        End If

        ReP = ""
        hotk = ""
        ' hotk keeps a copy of the page so that the mailer edits below can be undone as a whole
        ' through tachyalt when a marker is missing.
        hotk = BACK
        If CGIMailerSet = True Then
            petal = Len(BACK)
            m_SubmitResults = True
            U3 = InStr(BACK, "//***ADDRESS")
            w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
            zap = Mid(BACK, U3, petal)
            BACK = w2 & "var cgiloc=""" & CGILocation & """;" & zap
            heap = "<FORM action='" & CGILocation & "' method='post'>'"""
            petal = Len(BACK)
            U3 = InStr(BACK, "<FORM action="" + submitString")
            If U3 <> 0 Then
                Z3 = BACK
                Z3 = Replace(Z3, "<FORM action="" + submitString", heap)
                BACK = Z3
                Z3 = BACK
                heap = "</textarea><P><input type = submit Value='Send message'><P>What is your email address?  <input type='text' name='email'><input type=hidden name='required' value='email'><input type='hidden' name='subject' value='Quiz Results'><P>"
                Z3 = BACK
                Z3 = Replace(Z3, "</textarea><BR><BR>", heap)
                BACK = Z3
                GoTo etchings
            End If
            CGIMailerSet = False
            BACK = hotk
        End If

etchings:
        If m_SubmitResults = True Then
            If ReP = "" Then ReP = m_SubmitResultsEMailAddress
            petal = Len(BACK)
            U3 = InStr(BACK, "//***ADDRESS")
            If U3 = 0 Then
                GoTo tachyalt
            End If
            w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
            zap = Mid(BACK, U3 + 12, petal)
            ReP = ReP.Replace("""", "")
            BACK = w2 & "var address=""" & ReP & """;" & zap
            petal = Len(BACK)
            U3 = InStr(BACK, "//***QUIZTIT")
            If U3 = 0 Then
                GoTo tachyalt
            End If
            w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
            zap = Mid(BACK, U3 + 12, petal)
            Do
                petal = Len(ReP)
                U3 = InStr(ReP, """")

                If U3 = 0 Then Exit Do
                RS1 = Microsoft.VisualBasic.Left(ReP, U3 - 1)
                M = Mid(ReP, U3 + 1, petal)

                ReP = RS1 & M
            Loop
            BACK = w2 & "var quiztitle =""" & qwerty2.Replace("""", "'") & """;" & zap
            GoTo x11
        End If
        ' Without result submission only the quiz title is inserted. The text from
        ' "<!--***SUBMIT1-->" up to, but not including, "<!--***SUBMIT2-->" is then cut out, so
        ' the submit section disappears and the second marker stays.
        U3 = InStr(BACK, "//***QUIZTIT")
        If U3 = 0 Then GoTo tachyalt
        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 12, petal)
        BACK = w2 & "var quiztitle =""" & qwerty2.Replace("""", "'") & """;" & zap
        petal = Len(BACK)
        U3 = InStr(BACK, "<!--***SUBMIT1-->")
        If U3 = 0 Then
            GoTo tachyalt
        End If
        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        U3 = InStr(BACK, "<!--***SUBMIT2-->")
        If U3 = 0 Then
            GoTo tachyalt
        End If
        zap = Mid(BACK, U3, petal)
        BACK = w2 & zap
        GoTo x11
tachyalt:
        BACK = hotk
x11:
        hotk = BACK
        If m_TacMailer = False Then
            petal = Len(BACK)
            U3 = InStr(BACK, "//*TACMAIL1")
            If U3 = 0 Then
                GoTo bettea
            End If
            w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
            U3 = InStr(BACK, "//*TACMAIL2")
            If U3 = 0 Then
                GoTo bettea
            End If
            zap = Mid(BACK, U3 - 1, petal)
            heap = """</FORM></CENTER>""; window.document.write(m1+m2+m3+m4+m7+'</body></html>');"
            If CGIMailerSet = True Then
                heap = """</FORM></CENTER>""; window.document.write(m1+m2+m3+m4+'</body></html>');"
            End If
            BACK = w2 & heap & zap
        End If
        If m_TacMailer = False Then

            GoTo juliet
        End If
        GoTo juliet
bettea:
        BACK = hotk
juliet:
        ' Task manager buttons are kept when m_TaskManager is True, and loc2=2 never changes them.
        ' Otherwise the text from four characters before "***BUTTO1" through the end of the
        ' "BUTTO2" section is removed, using the same Left(U3-5) and Mid offsets.
        If m_TaskManager = True And loc2 <> 2 Then
            GoTo nota
        End If
        If loc2 <> 2 Then

            petal = Len(BACK)
            U3 = InStr(BACK, "***BUTTO1")
            If U3 = 0 Then
                GoTo nota
            End If
            w2 = Microsoft.VisualBasic.Left(BACK, U3 - 5)
            zap = Mid(BACK, U3 + 12, petal)
            petal = Len(zap)
            U3 = InStr(zap, "BUTTO2")

            If U3 = 0 Then
                GoTo nota
            End If

            zap = Mid(zap, U3 + 9, petal)
            BACK = w2 & zap
        End If
nota:
        petal = Len(BACK)
        ' Left(BACK, U3) keeps the ">" of ">title<" and Mid(U3+6) starts at its "<", so only the
        ' word title is replaced. loc1=1 (SaveOption 3 or 7) uses "Multiple Choice" instead of the
        ' quiz title.
        U3 = InStr(BACK, ">title<")
        If U3 = 0 Then GoTo c1
        w2 = Microsoft.VisualBasic.Left(BACK, U3)
        zap = Mid(BACK, U3 + 6, petal)
        heap = m_QuizTitle
        heap = StripHTML(heap)
        If loc1 = 1 Then
            heap = "Multiple Choice"
        End If
        BACK = w2 & heap & zap
c1:
        petal = Len(BACK)
        ' "*QUIZTITLE*:" (12 characters) plus one following character is replaced by qwerty2,
        ' which is the hex text when encoding ran.
        U3 = InStr(BACK, "*QUIZTITLE*:")
        If U3 = 0 Then GoTo easy

        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 13, petal)
        BACK = w2 & qwerty2 & zap
easy:
        ' size is Num1, or one less when the last question text is empty. Str adds a leading
        ' space, so 9 questions from 0 give "var size= 8; ". The marker is kept, and a missing
        ' marker ends the build at micky4.
        petal = Len(BACK)
        V2 = Num1
        T1 = O
        O = 1
        If Question(V2) = "" Then V2 = V2 - 1
        U3 = InStr(BACK, "//***SIZE")
        If U3 = 0 Then GoTo micky4
        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3, petal)
        heap = "var size=" & Str(V2) & "; "
        BACK = w2 & heap & zap

        ' V2 is the last index written to every array below. It can be lowered up to three times
        ' when the final entries have no question text and no picture, only the blank placeholder
        ' picture, or no first answer.
        V2 = Num1
        T1 = O
        col = ""
        Ge = New String(V2) {}
        O = 0

        If m_Question(V2) = "" And m_Images(V2).Path = "" Then V2 = V2 - 1

        If m_Question(V2) = "" And m_Images(V2).Path = UserProjectsFolder & "\Resources\Images\fblank.gif" Then V2 = V2 - 1
        If m_Question(V2) = "" Or Answers(V2, 0) = "" Then V2 = V2 - 1
        CN = AnswerCount(O)

        For O = 0 To V2

            ' The template holds only four answer slots, so a correct answer in slot 5, 6 or 7 is
            ' copied down into slot 4, 3 or 2 and the key is renumbered. For example, key 5 copies
            ' Answers(O,4) into Answers(O,3) and sets the key to 4 (d). This changes the quiz data
            ' itself.
            If m_CorrectAnswer(O) = 5 Then Answers(O, 3) = Answers(O, 4) : m_CorrectAnswer(O) = 4
            If m_CorrectAnswer(O) = 6 Then Answers(O, 2) = Answers(O, 5) : m_CorrectAnswer(O) = 3
            If m_CorrectAnswer(O) = 7 Then Answers(O, 1) = Answers(O, 6) : m_CorrectAnswer(O) = 2
            ' Every double quote becomes a single quote, because each text is written inside a
            ' double-quoted script string. The loop searches again from the start after each swap
            ' until none remain.
            Do
                petal = Len(Question(O))
                U3 = InStr(Question(O), """")
                If U3 = 0 Then Exit Do
                RS1 = Microsoft.VisualBasic.Left(Question(O), U3 - 1)
                M = Mid(Question(O), U3 + 1, petal)
                Question(O) = RS1 & "'" & M
            Loop
        Next O
        For O = 0 To V2
            ' Line breaks are removed from questions rather than turned into spaces, so words on
            ' either side of a break join together.
            Question(O) = Question(O).Replace(vbLf, "")
            Question(O) = Question(O).Replace(vbCr, "")
            Do
                petal = Len(Question(O))
                U3 = InStr(Question(O), vbCr & vbLf)
                If U3 = 0 Then Exit Do
                RS1 = Microsoft.VisualBasic.Left(Question(O), U3 - 1)
                M = Mid(Question(O), U3 + 2, petal)
                Question(O) = RS1 & " " & M
            Loop
        Next O

        For O = 0 To V2
            ' In answers, CR is removed and LF becomes a space before the quote swap. Answers 1 to
            ' 3 are cleaned only when AnswerCount shows they exist.
            Answers(O, 0) = Answers(O, 0).Replace(vbCr, "").Replace(vbLf, " ")
            Do
                petal = Len(Answers(O, 0))
                U3 = InStr(Answers(O, 0), """")
                If U3 = 0 Then Exit Do
                RS1 = Microsoft.VisualBasic.Left(Answers(O, 0), U3 - 1)
                M = Mid(Answers(O, 0), U3 + 1, petal)
                Answers(O, 0) = RS1 & "'" & M
            Loop
        Next O
        For O = 0 To V2
            CN = AnswerCount(O)
            If CN < 2 Then GoTo mylo
            Answers(O, 1) = Answers(O, 1).Replace(vbCr, "").Replace(vbLf, " ")
            Do
                petal = Len(Answers(O, 1))
                U3 = InStr(Answers(O, 1), """")
                If U3 = 0 Then Exit Do
                RS1 = Microsoft.VisualBasic.Left(Answers(O, 1), U3 - 1)
                M = Mid(Answers(O, 1), U3 + 1, petal)
                Answers(O, 1) = RS1 & "'" & M
            Loop
mylo:
        Next O
        For O = 0 To V2
            CN = AnswerCount(O)
            If CN < 3 Then GoTo goon
            Answers(O, 2) = Answers(O, 2).Replace(vbCr, "").Replace(vbLf, " ")
            Do
                petal = Len(Answers(O, 2))
                U3 = InStr(Answers(O, 2), """")
                If U3 = 0 Then Exit Do
                RS1 = Microsoft.VisualBasic.Left(Answers(O, 2), U3 - 1)
                M = Mid(Answers(O, 2), U3 + 1, petal)
                Answers(O, 2) = RS1 & "'" & M
            Loop
goon:
        Next O
        For O = 0 To V2
            CN = AnswerCount(O)
            If CN < 4 Then GoTo sett
            Answers(O, 3) = Answers(O, 3).Replace(vbCr, "").Replace(vbLf, " ")
            Do
                petal = Len(Answers(O, 3))
                U3 = InStr(Answers(O, 3), """")
                If U3 = 0 Then Exit Do
                RS1 = Microsoft.VisualBasic.Left(Answers(O, 3), U3 - 1)
                M = Mid(Answers(O, 3), U3 + 1, petal)
                Answers(O, 3) = RS1 & "'" & M
            Loop
sett:
        Next O
        ' Hints are cleaned one quote at a time: each pass through blurt removes line breaks and
        ' swaps the first remaining quote, and the loop ends when no quote is left. Empty or
        ' Nothing hints are skipped.
        For S4 = 0 To V2
blurt:
            If Hints(S4) = vbNullString Then

                GoTo boy

            End If
            Hints(S4) = Hints(S4).Replace(vbLf, "")
            Hints(S4) = Hints(S4).Replace(vbCr, "")


            petal = Len(Hints(S4))
            U3 = InStr(Hints(S4), """")
            If U3 = 0 Then
                GoTo boy

            End If
            RS1 = Microsoft.VisualBasic.Left(Hints(S4), U3 - 1)
            M = Mid(Hints(S4), U3 + 1, petal)
            Hints(S4) = RS1 & "'" & M


            GoTo blurt

boy:
        Next S4

        heap = ""
        petal = Len(BACK)
        U3 = InStr(BACK, "//***QUESTIONS")
        If U3 = 0 Then
            GoTo micky4
        End If
        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 15, petal)
        heap = ""
        For O = 0 To V2
            filez(O) = "questions[" & Str(O + 1) & "]=""" & Question(O) & """;"
            heap = heap & filez(O)
        Next O
        BACK = w2 & heap & zap
        heap = ""
        petal = Len(BACK)
        ' Each 10-character answer marker is replaced by its entries. Answer A is always written
        ' from the cleaned text, whatever AnswerCount says.
        U3 = InStr(BACK, "//ANSWERSA")
        If U3 = 0 Then
            GoTo micky4
        End If
        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 10, petal)
        heap = ""
        For O = 0 To V2
            filez(O) = "answerA[" & Str(O + 1) & "]=""" & Answers(O, 0) & """;"
            heap = heap & filez(O)
        Next O
        BACK = w2 & heap & zap
        heap = ""       'answers B

        petal = Len(BACK)
        U3 = InStr(BACK, "//ANSWERSB")
        If U3 = 0 Then
            GoTo micky4

        End If
        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 10, petal)
        heap = ""
        For O = 0 To V2
            CN = AnswerCount(O)
            ' Slots beyond AnswerCount are written out empty; the quiz's own answers stay as they are.
            filez(O) = "answerB[" & Str(O + 1) & "]=""" & If(CN < 2, "", Answers(O, 1)) & """;"
            heap = heap & filez(O)

        Next O
        BACK = w2 & heap & zap

        heap = ""
        petal = Len(BACK)
        U3 = InStr(BACK, "//ANSWERSC")
        If U3 = 0 Then
            GoTo micky4
        End If
        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 10, petal)
        heap = ""

        For O = 0 To V2
            CN = AnswerCount(O)
            filez(O) = "answerC[" & Str(O + 1) & "]=""" & If(CN < 3, "", Answers(O, 2)) & """;"
            heap = heap & filez(O)

        Next O

        BACK = w2 & heap & zap
        heap = ""

        petal = Len(BACK)
        U3 = InStr(BACK, "//ANSWERSD")
        If U3 = 0 Then
            GoTo micky4
        End If

        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 10, petal)
        heap = ""

        For O = 0 To V2
            CN = AnswerCount(O)
            filez(O) = "answerD[" & Str(O + 1) & "]=""" & If(CN < 4, "", Answers(O, 3)) & """;"
            heap = heap & filez(O)

        Next O

        BACK = w2 & heap & zap

        ' Key values 0 and 1 both map to "a", and 2 to 7 map to "b" to "g", though after the remap
        ' above only a to d occur. Any question marked as written-answer ends with "a". A key
        ' outside 0 to 7 leaves the entry Nothing, which is written as an empty string.
        ReDim Y5(V2)
        For O = 0 To V2

            If m_CorrectAnswer(O) = 0 Then Y5(O) = "a"
            If m_CorrectAnswer(O) = 1 Then Y5(O) = "a"
            If m_CorrectAnswer(O) = 2 Then Y5(O) = "b"
            If m_CorrectAnswer(O) = 3 Then Y5(O) = "c"
            If m_CorrectAnswer(O) = 4 Then Y5(O) = "d"
            If m_CorrectAnswer(O) = 5 Then Y5(O) = "e"
            If m_CorrectAnswer(O) = 6 Then Y5(O) = "f"
            If m_CorrectAnswer(O) = 7 Then Y5(O) = "g"
            If Y5(O) = "a" And m_WrittenAnswer(O) = True Then Y5(O) = Answers(O, 0)
            If m_WrittenAnswer(O) = True Then Y5(O) = "a"
        Next O

        heap = ""

        petal = Len(BACK)
        U3 = InStr(BACK, "//RIGHTANS")
        If U3 = 0 Then
            GoTo micky4

        End If
        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 10, petal)

        heap = ""
        For O = 0 To V2
            filez(O) = "rightAns[" & Str(O + 1) & "]=""" & Y5(O) & """;"
            heap = heap & filez(O)
        Next O

        BACK = w2 & heap & zap
        heap = ""

        petal = Len(BACK)
        U3 = InStr(BACK, "//FEEDBACK")

        If U3 = 0 Then

            GoTo micky4

        End If

        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 10, petal)

        heap = ""

        For O = 0 To V2
            filez(O) = "feedback[" & Str(O + 1) & "]=""" & Hints(O) & """;"
            heap = heap & filez(O)
        Next O

        ' feedback[0] is set to an empty string ahead of the 1-based entries, so index 0 is
        ' defined as well.
        BACK = w2 & "feedback[0]='';" & heap & zap

        heap = ""
        petal = Len(BACK)
        U3 = InStr(BACK, "//PICTURES")
        If U3 = 0 Then
            GoTo micky4
        End If
        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 10, petal)
        heap = ""
        A2 = ""
        ' Picture file names that are empty, "none" or "f.gif" produce an empty entry. Names
        ' GetMediaType reports as "ok" become img tags; any other result turns the entry into a
        ' show/hide media button.
        For O = 0 To V2
            A2 = Path.GetFileName(m_Images(O).Path)
            A4 = m_Images(O).Border
            If m_Images(O).Border = 11 Then A4 = 1
            If m_Images(O).Border = 10 Then A4 = 0
            T34 = Trim(Str(m_Images(O).Height))
            If T34 = "0" Then T34 = "60"
            T35 = Trim(Str(m_Images(O).Width))
            If T35 = "0" Then T35 = "90"
            If LCase(A2) = "none" Or A2 = "f.gif" Then
                A4 = 0
            End If
            If A2 = "f.gif" Then A2 = ""
            If A2 = Nothing Then A2 = ""
            If LCase(A2) = "none" Then A2 = ""
            If A2 <> "" And A2 <> "f.gif" And LCase(A2) <> "none" Then
                A1 = GetMediaType(A2)
                If A1 <> "ok" Then
                    ' For media, the last 8 characters of the file name are replaced by
                    ' GetMediaType's return value. The button gets height+125 and width+100, so a
                    ' 200 by 300 picture passes 325 and 400 to showHide.
                    pic2 = Mid(A2, 1, Len(A2) - 8)
                    pic2 = pic2 & A1
                    T34 = Str(m_Images(O).Height + 125)
                    T35 = Str(m_Images(O).Width + 100)
                    ' Paths carry the Resources/Images/ prefix only when loc2 is 0, matching the
                    ' flattened layout used for SaveOption 8 and 9.
                    If loc2 = 0 Then pic2 = "Resources/Images/" & pic2
                    A2 = "<center><BUTTON onclick=showHide(" & Trim(Str(O + 1)) & ",'" & pic2 & "'," & Trim(Str(T34)) & "," & Trim(Str(T35)) & ")>Media - show - hide</BUTTON><DIV id=layer" & Trim(Str(O + 1)) & "></div></center>"
                Else
                    If loc2 < 1 Then A2 = "<img src = 'Resources/Images/" & A2 & "' height=" & Str(m_Images(O).Height) & " width=" & Str(m_Images(O).Width) & " > "
                    If loc2 <> 0 Then A2 = "<img src = '" & A2 & "' height=" & Str(m_Images(O).Height) & " width=" & Str(m_Images(O).Width) & " > "
                End If
            End If
            filez(O) = "pictures[" & Str(O + 1) & "]=""" & A2 & """;"
            heap = heap & filez(O)

        Next O
        BACK = w2 & heap & zap


        ' B keeps the page before sound edits so a missing object tag can undo all of them. With
        ' no sound set, the step is skipped.
        ReDim sounds(5) : B = BACK
        If m_SoundOne = "" And m_SoundTwo = "" Then
            GoTo jerk
        End If

        heap = "" : petal = Len(BACK)
        U3 = InStr(BACK, "//***SOUNDPLACE")
        If U3 = 0 Then
            BACK = B
            GoTo jerk
        End If
        w2 = Mid(BACK, 1, U3 - 1) : zap = Mid(BACK, U3 + 49, petal)
        FX1 = 1 : FX2 = 1 : TestString = UserProjectsFolder & "\Resources\Sounds\"
        If m_SoundOne = "" Then FX1 = 0
        If m_SoundTwo = "" Then FX2 = 0
        ' Each sound file is copied into Resources\Sounds under its own name only when no file of
        ' that name is there yet.
        If m_SoundOne <> "" Then
            SoundFile = bob.GetFileName(m_SoundOne)
            sounds(1) = SoundFile
            If bob.FileExists(TestString & SoundFile) = False Then bob.CopyFile(m_SoundOne, TestString & SoundFile, True)
        End If
        If m_SoundTwo <> "" Then
            SoundFile = bob.GetFileName(m_SoundTwo)
            sounds(2) = SoundFile
            If bob.FileExists(TestString & SoundFile) = False Then bob.CopyFile(m_SoundTwo, TestString & SoundFile, True)
        End If
        J = 1
        heap = "SOUNDON1=" & Str(FX1) & ";" & "SOUNDON2=" & Str(FX2) & ";"
        BACK = w2 & heap & zap

        heap = "" : petal = Len(BACK)
        U3 = InStr(BACK, "//***SOUNDARRAY")
        If U3 = 0 Then
            GoTo jerk
        End If
        w2 = Mid(BACK, 1, U3 - 1) : zap = Mid(BACK, U3 + 20, petal)

        If loc2 = 0 Then

            ' Four sound entries are always written. Only sounds 1 and 2 are ever filled, so
            ' entries 3 and 4 end in an empty file name.
            For J = 1 To 4
                info(J) = "sound[" & Str(J) & "] ='Resources/Sounds/" & sounds(J) & "';"
            Next J

        End If
        If loc2 <> 0 Then
            For J = 1 To 4
                info(J) = "sound[" & Str(J) & "] ='" & sounds(J) & "';"
            Next J


        End If

        For J = 1 To 4
            heap = heap & info(J)
        Next J
        BACK = w2 & heap & zap
        ' With loc2=0, hidden embed elements for the player and both sounds are placed before the
        ' first "</object>", and each playSound call gains a gecko-based branch. Without that tag
        ' every sound edit is undone from B.
        If loc2 = 0 Then

            heap = ""
            C = ""
            petal = Len(BACK)
            U3 = InStr(BACK, "</object>")
            If U3 = 0 Then
                BACK = B
                GoTo jerk
            End If
            w2 = Mid(BACK, 1, U3 - 1)
            zap = Mid(BACK, U3, petal)
            C = "<EMBED NAME = mediaPlayer height=""0"" width=""0"" controls=""ImageWindow"" src=""Resources/Sounds/tt.wav"" TYPE=""audio/x-pn-realaudio-plugin"" autostart=false></embed>"
            C = C & "<embed src=""Resources/Sounds/" & sounds(1) & """ autostart=false width=0 height=0 id='sound1' enablejavascript='true'>"
            C = C & "<embed src=""Resources/Sounds/" & sounds(2) & """ autostart=false width=0 height=0 id='sound2' enablejavascript='true'>"

            BACK = w2 & C & zap

            BACK = Replace(BACK, "playSound(1);", "var agt=navigator.userAgent.toLowerCase();var is_gecko = (agt.indexOf('gecko') != -1);if (is_gecko) { var thissound=document.getElementById('sound1'); thissound.Play();}if (!is_gecko){playSound(1);}")
            BACK = Replace(BACK, "playSound(2);", "var agt=navigator.userAgent.toLowerCase();var is_gecko = (agt.indexOf('gecko') != -1);if (is_gecko) { var thissound=document.getElementById('sound2'); thissound.Play();}if (!is_gecko){playSound(2);}")
        End If


jerk:
        SoundStr = ""
        For K3 = 0 To UBound(m_Images)

            SS3 = bob.GetFileName(m_Images(K3).Path)
            If SS3 = "" Then GoTo QQ2
            SS3 = GetMediaType(m_Images(K3).Path)

            If SS3 <> "ok" Then
                over2 = True
                K3 = UBound(m_Images)

            End If

QQ2:

        Next K3


        If over2 = True Then

            If AIQS = 0 Then
                d2 = My.Resources.MediaFile
            End If

            If AIQS <> 0 Then
                d2 = My.Resources.MediaFileEB
            End If

            petal = Len(BACK)
            If petal <> 0 Then
                U3 = InStr(BACK, "//***MEDIA OUT")
                If U3 <> 0 Then
                    Z3 = BACK
                    Z3 = Replace(Z3, "//***MEDIA OUT", d2)
                    BACK = Z3
                End If
            End If
        End If
        'Adds the X-UA-Compatible header ahead of the version marker
        Dim OHeader As String = "<meta http-equiv=""X-UA-Compatible""content=""IE=EmulateIE7"">" & vbCrLf & "<!--***Version16***-->"

        ' The compatibility meta tag is placed directly before the version marker, which stays in
        ' the page, so the next template version check still finds it.
        BACK = Replace(BACK, "<!--***Version16***-->", OHeader)
        BACK = CleanUpCodePlaytime(BACK)
        ' loc1=1 (SaveOption 3 or 7) flips MHT to 1 in the page script.
        If loc1 = 1 Then
            BACK = Replace(BACK, "var MHT=0;", "var MHT=1;")
        End If

        ' Normal windows drop PopupTest from onLoad. Any other size removes the twelve
        ' BROWSERCHECK comment prefixes so the code after them becomes active.
        If m_BrowserWindow = BrowserWindowSize.Normal Then
            BACK = Replace(BACK, "onLoad=""PopupTest();", "onLoad=""")
        Else
            BACK = Replace(BACK, "//<!--BROWSERCHECK#1-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#2-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#3-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#4-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#5-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#6-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#7-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#8-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#9-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#10-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#11-->", "")
            BACK = Replace(BACK, "//<!--BROWSERCHECK#12-->", "")
        End If

        ' When "<html>" appears within the first 100 characters, the saved-from-url comment is
        ' added after it; otherwise the step is skipped.
        U3 = InStr(BACK, "<html>")
        If U3 = 0 Or U3 > 100 Then GoTo mor
        petal = Len(BACK)
        w2 = Microsoft.VisualBasic.Left(BACK, U3 - 1)
        zap = Mid(BACK, U3 + 6, petal)
        heap = "<html>" & vbCrLf & "<!-- saved from url=(0014)about:internet -->" & vbCrLf
        BACK = w2 & heap & zap
mor:
        ' With no media and no sounds, the whole object block from "<OBJECT" through "</object>"
        ' is cut out. The match is case-sensitive, so both spellings must be present as written.
        If over2 = False And FX1 = 0 And FX2 = 0 Then
            U3 = InStr(BACK, "<OBJECT")
            MP = InStr(BACK, "</object")
            If U3 = 0 Or MP = 0 Then GoTo dud
            petal = Len(BACK)
            w2 = Mid(BACK, 1, U3 - 1)
            zap = Mid(BACK, MP + 9, petal)
            BACK = w2 & zap
        End If

dud:
        ' The finished HTML leaves this method only through SaveTempFile; the return value is the
        ' printable text built below.
        SaveTempFile(BACK)


        BACK = ""
        heap = ""
        answerpart = ""
        ' The printable text is built from the strings as changed above: quotes swapped, answers
        ' remapped and, when encoding ran, GetHex output. AnswerCount values of 2 to 7 are listed.
        ' Any other count produces no entry for that question.
        H = New String(m_Question.Length) {}
        ' Unlike the page arrays, this loop covers every entry in m_Question, not only up to V2.
        ' Written-answer questions get an answer prompt line and skip the choice listing through
        ' targ.
        For O = 0 To m_Question.Length - 1

            If WrittenAnswer(O) = True Then
                H(O) = Str(O + 1) & ". " & Question(O) & vbCrLf & _
                    "          What's your answer? ..." & vbCrLf & vbCrLf
                answerpart = answerpart & H(O)
                GoTo targ
            End If

            If AnswerCount(O) = 7 Then
                H(O) = Str(O + 1) & ". " & Question(O) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "a) " & Answers(O, 0) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "b) " & Answers(O, 1) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "c) " & Answers(O, 2) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "d) " & Answers(O, 3) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "e) " & Answers(O, 4) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "f) " & Answers(O, 5) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "g) " & Answers(O, 6) & vbCrLf & vbCrLf
                answerpart = answerpart & H(O)
            End If

            If AnswerCount(O) = 6 Then
                H(O) = Str(O + 1) & ". " & Question(O) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "a) " & Answers(O, 0) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "b) " & Answers(O, 1) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "c) " & Answers(O, 2) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "d) " & Answers(O, 3) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "e) " & Answers(O, 4) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "f) " & Answers(O, 5) & vbCrLf & vbCrLf
                answerpart = answerpart & H(O)
            End If

            If AnswerCount(O) = 5 Then
                H(O) = Str(O + 1) & ". " & Question(O) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "a) " & Answers(O, 0) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "b) " & Answers(O, 1) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "c) " & Answers(O, 2) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "d) " & Answers(O, 3) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "e) " & Answers(O, 4) & vbCrLf & vbCrLf

                answerpart = answerpart & H(O)
            End If

            If AnswerCount(O) = 4 Then
                H(O) = Str(O + 1) & ". " & Question(O) & vbCrLf & _
                   Microsoft.VisualBasic.Space(10) & "a) " & Answers(O, 0) & vbCrLf & _
                   Microsoft.VisualBasic.Space(10) & "b) " & Answers(O, 1) & vbCrLf & _
                   Microsoft.VisualBasic.Space(10) & "c) " & Answers(O, 2) & vbCrLf & _
                   Microsoft.VisualBasic.Space(10) & "d) " & Answers(O, 3) & vbCrLf & vbCrLf
                answerpart = answerpart & H(O)
            End If

            If AnswerCount(O) = 3 Then
                H(O) = Str(O + 1) & ". " & Question(O) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "a) " & Answers(O, 0) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "b) " & Answers(O, 1) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "c) " & Answers(O, 2) & vbCrLf & vbCrLf
                answerpart = answerpart & H(O)
            End If

            If AnswerCount(O) = 2 Then
                H(O) = Str(O + 1) & ". " & Question(O) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "a) " & Answers(O, 0) & vbCrLf & _
                    Microsoft.VisualBasic.Space(10) & "b) " & Answers(O, 1) & vbCrLf & vbCrLf
                answerpart = answerpart & H(O)
            End If
targ:
        Next O
        ' The title heads the printable text, indented by 36 spaces and followed by a blank line.
        answerpart = Microsoft.VisualBasic.Space(36) & qwerty2 & vbCrLf & vbCrLf & answerpart
        PrintPrepare = answerpart

      
        ' UnicodeBackAgain runs whenever SaveOption is not 50, the same condition that allowed the
        ' encoding step.
        If SaveOption <> 50 Then

            Dim aff2 As String = "Me"
            UnicodeBackAgain(aff2)
        End If
        ept = -1
        If T1 < Num1 Then O = T1
        If T1 = Num1 Then

            O = Num1

        End If
        ' The caller's window size is restored here, so changes made during the build to shape the
        ' page do not last.
        m_BrowserWindow = Back2
        Dim DNG As String = CStr(ept)
        If (loc2 <> 0 Or Timer14 = 1) AndAlso Wale <> 55 Then ept = -1

        ' On success the temp.MCQuiz copy named in the failure messages is deleted before the
        ' printable text is returned.
        If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\temp.MCQuiz") Then My.Computer.FileSystem.DeleteFile(UserProjectsFolder & "\temp.MCQuiz")
        Return PrintPrepare
        'End Of Playtime Mode HTML code
    End Function

End Class
