Imports System.Text.RegularExpressions

''' <summary>
''' The steps each page generator runs on its template besides its own: filling the setting anchors
''' the templates carry, putting in the quiz-language texts, and removing the generator's markers from
''' the finished page.
''' Anchors (all optional in a template):
'''   &lt;!--ANCHOR#1--&gt;     in the head: the page's character set (the pages are written as UTF-8);
'''   //&lt;!--ANCHOR#3--&gt;   in the script, quiz pages only: "var MULTIPLE=1;" when the quiz feedback
'''                      option "multiple answers" (MultipleAnswers) is on, else "var MULTIPLE=0;".
''' The anchors are kept behind the inserted text, so later steps can still find them; the clean-up
''' removes them.
''' </summary>
Public Module MdlAnchorsandCleanUp

    Private Const CharsetMeta As String = "<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"">"

#Region "Anchors"

    Public Function MakeHTMLAnchorsSingleQuestion(ByVal Template As String) As String
        Return QuizAnchors(Template)
    End Function

    Public Function MakeHTMLAnchorsRevision(ByVal Template As String) As String
        Return QuizAnchors(Template)
    End Function

    Public Function MakeHTMLAnchorsPlayTime(ByVal Template As String) As String
        Return QuizAnchors(Template)
    End Function

    ''' <summary>The task manager page lists quizzes and asks no questions: only the character set.</summary>
    Public Function MakeHTMLAnchorsTaskManager(ByVal Template As String) As String
        Return CharsetAnchor(Template)
    End Function

    Private Function QuizAnchors(ByVal Template As String) As String
        Template = CharsetAnchor(Template)
        If Template Is Nothing Then Return Template
        Dim multiple As String = "var MULTIPLE=" & If(MultipleAnswers, "1", "0") & ";"
        Return Template.Replace("//<!--ANCHOR#3-->", multiple & "//<!--ANCHOR#3-->")
    End Function

    Private Function CharsetAnchor(ByVal Template As String) As String
        If Template Is Nothing OrElse Template.IndexOf(CharsetMeta, StringComparison.OrdinalIgnoreCase) >= 0 Then Return Template
        Return Template.Replace("<!--ANCHOR#1-->", CharsetMeta & "<!--ANCHOR#1-->")
    End Function

#End Region

#Region "Texts"

    ''' <summary>A piece of template (such as the save-to-file snippet) with its quiz-language texts put in.</summary>
    Public Function MakeHTMLText(ByVal Template As String) As String
        Return mdlQuizLanguage.QuizLanguage(Template)
    End Function

    Public Function MakeHTMLSingleQuestionText(ByVal Template As String) As String
        Return mdlQuizLanguage.QuizLanguage(Template)
    End Function

    Public Function MakeHTMLRevisionText(ByVal Template As String) As String
        Return mdlQuizLanguage.QuizLanguage(Template)
    End Function

    ''' <summary>The task manager page's instructions in the quiz language.</summary>
    Public Function LangChangeTaskManager(ByVal Template As String) As String
        Return mdlQuizLanguage.LangChange2(mdlQuizLanguage.QuizLanguage(Template))
    End Function

#End Region

#Region "Clean-up"

    ' Marker comments that only the generators read. Markers that switch template code on or off when
    ' they are removed (//<!--BROWSERCHECK#n-->, //CUTHERE, ...) are not touched: the generators decide.
    Private ReadOnly HtmlMarkers As New Regex("<!--(ANCHOR#\d+x?|ANCHOR-SCORM|STYLE#\d+|\*REM[12]\*)-->", RegexOptions.Compiled)
    Private ReadOnly ScriptMarkers As New Regex("//<!--ANCHOR#\d+x?-->(?=\r?\n|$)", RegexOptions.Compiled Or RegexOptions.Multiline)
    Private ReadOnly CutLayers As New Regex("<!--CUT LAYER \d+-->", RegexOptions.Compiled)

    Public Function CleanUpCodeSMC(ByVal Page As String) As String
        Return CleanUp(Page)
    End Function

    Public Function CleanUpCodeRevision(ByVal Page As String) As String
        If Page Is Nothing Then Return Page
        Return CleanUp(CutLayers.Replace(Page, ""))
    End Function

    Public Function CleanUpCodePlaytime(ByVal Page As String) As String
        Return CleanUp(Page)
    End Function

    Public Function CleanUpCodeTaskManager(ByVal Page As String) As String
        Return CleanUp(Page)
    End Function

    Private Function CleanUp(ByVal Page As String) As String
        If Page Is Nothing Then Return Page
        Page = ScriptMarkers.Replace(Page, "")
        Return HtmlMarkers.Replace(Page, "")
    End Function

#End Region

End Module
