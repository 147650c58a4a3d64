''' <summary>
''' Shows the state of the quiz being made: its title and file, the number of questions and what
''' they hold, and the quiz options that decide how the quiz page behaves. The window keeps its
''' place (My.Settings.QuizStatusLocation).
''' </summary>
Public Class QuizStatus

    ''' <summary>
    ''' Adds one two-column row to ListView1: the label in the first column and its value in the
    ''' second.
    ''' </summary>
    Private Sub AddLine(ByVal Item As String, ByVal Value As String)
        ListView1.Items.Add(New ListViewItem(New String() {Item, Value}))
    End Sub

    ''' <summary>
    ''' Gives the yes/no word in the interface language, German only when LangChoiceInterface is
    ''' "de".
    ''' </summary>
    Private Function YesNo(ByVal Value As Boolean) As String
        If LangChoiceInterface = "de" Then Return If(Value, "Ja", "Nein")
        Return If(Value, "Yes", "No")
    End Function

    Private Sub QuizStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Place As Point = My.Settings.QuizStatusLocation
        ' Only the saved top-left corner is tested, and only against the primary screen, so a
        ' place on another monitor falls back to (100, 100).
        If Screen.PrimaryScreen.Bounds.Contains(Place) Then
            Me.Location = Place
        Else
            Me.Location = New Point(100, 100)
        End If
        Dim De As Boolean = (LangChoiceInterface = "de")
        If De Then
            Me.Text = "Quizstatus"
            btnClose.Text = "Schließen"
        End If

        ' Clamping at zero means a negative Count gives an empty loop and shows "0" questions.
        Dim Count As Integer = Math.Max(MCQuizObj.Count, 0)
        Dim Pictures, Explained, Critical, Written, WithTips As Integer
        Dim i, j As Integer
        For i = 0 To Count - 1
            ' Each array is tested for Nothing and for its upper bound before indexing, because it
            ' may be shorter than Count; a path of "none" (in any letter case), which
            ' SetQuizStatus stores when there is no picture, is not counted.
            If MCQuizObj.m_Images IsNot Nothing AndAlso i <= UBound(MCQuizObj.m_Images) AndAlso MCQuizObj.m_Images(i).Path <> "" AndAlso LCase(MCQuizObj.m_Images(i).Path) <> "none" Then Pictures += 1
            If QuestionExplanation IsNot Nothing AndAlso i <= UBound(QuestionExplanation) AndAlso QuestionExplanation(i) <> "" Then Explained += 1
            If MCQuizObj.m_Critical IsNot Nothing AndAlso i <= UBound(MCQuizObj.m_Critical) AndAlso MCQuizObj.m_Critical(i) = 1 Then Critical += 1
            If MCQuizObj.m_WrittenAnswer IsNot Nothing AndAlso i <= UBound(MCQuizObj.m_WrittenAnswer) AndAlso MCQuizObj.m_WrittenAnswer(i) Then Written += 1
            ' AnsTips is indexed (answer slot, question), so dimension 2 bounds the question and
            ' dimension 1 the slots; Exit For counts a question once, at its first non-empty tip.
            If AnsTips IsNot Nothing AndAlso i <= UBound(AnsTips, 2) Then
                For j = 0 To UBound(AnsTips, 1)
                    If AnsTips(j, i) <> "" Then
                        WithTips += 1
                        Exit For
                    End If
                Next
            End If
        Next

        Dim QuizTypeName As String = [Enum].GetName(GetType(QuizMode), MCQuizObj.QuizType)
        AddLine(If(De, "Quiztitel", "Quiz title"), MCQuizObj.QuizTitle)
        AddLine(If(De, "Datei", "File"), MCQuizObj.m_Filename)
        AddLine(If(De, "Geändert", "Modified"), YesNo(MCQuizObj.m_QuizModifed))
        AddLine(If(De, "Fragen", "Questions"), CStr(Count))
        AddLine(If(De, "Fragen mit Bild", "Questions with a picture"), CStr(Pictures))
        AddLine(If(De, "Fragen mit Erklärung", "Questions with an explanation"), CStr(Explained))
        AddLine(If(De, "Fragen mit Antworteigenschaften", "Questions with answer properties"), CStr(WithTips))
        AddLine(If(De, "Fragen mit höherer Priorität", "Questions with top priority"), CStr(Critical))
        AddLine(If(De, "Fragen mit schriftlicher Antwort", "Questions with a written answer"), CStr(Written))
        AddLine(If(De, "Quizart", "Quiz type"), If(QuizTypeName, CStr(MCQuizObj.QuizType)))
        ' The time limit text appears only when Timeout is on; otherwise the row reads No/Nein.
        AddLine(If(De, "Zeitlimit", "Time limit"), If(MCQuizObj.Timeout, MCQuizObj.TimeAllowed, YesNo(False)))
        AddLine(If(De, "Bestehensgrenze", "Pass percentage"), If(PassPercent = "", "0%", PassPercent))
        AddLine(If(De, "Zugang mit Passwort", "Access with password"), YesNo(MCQuizObj.RestrictAccess))
        ' Zero or -1 tries both show "-".
        AddLine(If(De, "Erlaubte Versuche", "Tries allowed"), If(MCQuizObj.AllowedTries > 0, CStr(MCQuizObj.AllowedTries), "-"))
        AddLine(If(De, "Richtige Antwort zeigen", "Show correct answer"), YesNo(MCQuizObj.ShowCorrectAnswer))
        AddLine(If(De, "Ergebnisse senden", "Submit results"), YesNo(MCQuizObj.SubmitResults))
        AddLine(If(De, "Task Manager", "Task manager"), YesNo(MCQuizObj.TaskManager))
        AddLine(If(De, "Sprache der Quizseiten", "Language of the quiz pages"), LangChoiceQuiz)
    End Sub

    Private Sub QuizStatus_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saved on every close so the next load can restore the place.
        My.Settings.QuizStatusLocation = Me.Location
        My.Settings.Save()
    End Sub

End Class
