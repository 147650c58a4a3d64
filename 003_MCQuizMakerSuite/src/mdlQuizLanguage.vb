Imports System.Text.RegularExpressions

''' <summary>
''' Puts the texts of the quiz-page language (LangChoiceQuiz) into a page the generators build.
''' The templates and snippets carry a placeholder //&lt;!--TEXT#nn--&gt; wherever a button caption,
''' message or label goes; QResource.xml holds the text for each under the name TEXT#nn.
''' </summary>
Public Module mdlQuizLanguage

    Private ReadOnly TextPlaceholder As New Regex("//<!--TEXT#(\d+)-->")

    ''' <summary>
    ''' Fills every placeholder for which the quiz language has a text. Placeholders the quiz
    ''' language lacks stay in the page for LangChange2.
    ''' </summary>
    Public Function QuizLanguage(ByVal page As String) As String
        If page Is Nothing Then Return page
        Return FillTexts(page, QuizTexts(), Nothing, False)
    End Function

    ''' <summary>
    ''' The last language pass, run after the snippets (media player, maths styles, save to file)
    ''' have gone into the page: each placeholder left takes the quiz-language text, else the
    ''' English one, and one that neither file knows is removed so that no marker shows.
    ''' </summary>
    Public Function LangChange2(ByVal page As String) As String
        If page Is Nothing Then Return page
        Dim english As LanguageResources = Nothing
        If LangChoiceQuiz <> "en" Then english = New LanguageResources(LanguageFile("en"))
        Return FillTexts(page, QuizTexts(), english, True)
    End Function

    ''' <summary>QResource.xml of the given language code.</summary>
    Private Function LanguageFile(ByVal code As String) As String
        Return CommonApplicationFolder & "\Tornenor\language\" & code & "\QResource.xml"
    End Function

    ''' <summary>The quiz-language texts: QResourcesManager, read from the chosen language's file when still unset.</summary>
    Private Function QuizTexts() As LanguageResources
        If QResourcesManager Is Nothing Then
            If LangChoiceQuiz = "" Then LangChoiceQuiz = GetLangChoiceQuiz()
            QResourcesManager = New LanguageResources(LanguageFile(LangChoiceQuiz))
        End If
        Return QResourcesManager
    End Function

    Private Function FillTexts(ByVal page As String, ByVal texts As LanguageResources, ByVal fallback As LanguageResources, ByVal dropUnknown As Boolean) As String
        Return TextPlaceholder.Replace(page, Function(m As Match) As String
                                                 Dim key As String = "TEXT#" & m.Groups(1).Value
                                                 Dim text As String = texts.GetString(key)
                                                 If text Is Nothing AndAlso fallback IsNot Nothing Then text = fallback.GetString(key)
                                                 If text Is Nothing Then Return If(dropUnknown, "", m.Value)
                                                 ' The texts stand inside quoted script strings and attribute values:
                                                 ' straight quotes would end them, so typographic ones are used.
                                                 Return text.Replace("'", ChrW(&H2019)).Replace("""", ChrW(&H201D))
                                             End Function)
    End Function

End Module
