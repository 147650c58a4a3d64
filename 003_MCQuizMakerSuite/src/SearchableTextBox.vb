Namespace SearchableControls

    ''' <summary>
    ''' The text box of the question and answer property dialogs: a TextBox whose text can be searched.
    ''' Ctrl+F asks for a word and selects its next occurrence after the caret; F3 finds the same word again.
    ''' </summary>
    Public Class SearchableTextBox
        Inherits TextBox

        Private m_SearchText As String = ""

        ''' <summary>Selects the next occurrence of SearchText after the selection, wrapping round to the start.</summary>
        Public Function FindNext(ByVal SearchText As String) As Boolean
            If SearchText = "" Then Return False
            m_SearchText = SearchText
            Dim found As Integer = Text.IndexOf(SearchText, SelectionStart + SelectionLength, StringComparison.CurrentCultureIgnoreCase)
            If found < 0 Then found = Text.IndexOf(SearchText, StringComparison.CurrentCultureIgnoreCase)
            If found < 0 Then Return False
            [Select](found, SearchText.Length)
            ScrollToCaret()
            Return True
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.F AndAlso e.Control Then
                Dim word As String = InputBox("Find:", "Find", If(SelectionLength > 0, SelectedText, m_SearchText))
                If word <> "" AndAlso Not FindNext(word) Then Beep()
                e.Handled = True
            ElseIf e.KeyCode = Keys.F3 AndAlso m_SearchText <> "" Then
                If Not FindNext(m_SearchText) Then Beep()
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

    End Class

End Namespace
