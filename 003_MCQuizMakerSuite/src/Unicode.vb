Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' The generators write quiz texts into the page as character references, so that a page keeps its
''' letters whatever encoding it is later stored or sent in (web archive, coded page, ebook). GetHex
''' turns every character above 127 into a hexadecimal reference (&amp;#xE9; for é); the generators
''' encode the quiz's own questions and answers in place, and UnicodeBackAgain turns them back.
''' </summary>
Public Module Unicode

    ''' <summary>StIn with each character above 127 written as "&amp;#xHHHH;", in StOut.</summary>
    Public Sub GetHex(ByVal StIn As String, ByRef StOut As String)
        If StIn Is Nothing Then StOut = StIn : Exit Sub
        Dim sb As New StringBuilder(StIn.Length)
        Dim i As Integer = 0
        Do While i < StIn.Length
            Dim c As Char = StIn(i)
            If AscW(c) <= 127 Then
                sb.Append(c)
            ElseIf Char.IsHighSurrogate(c) AndAlso i + 1 < StIn.Length AndAlso Char.IsLowSurrogate(StIn(i + 1)) Then
                sb.Append("&#x").Append(Hex(Char.ConvertToUtf32(c, StIn(i + 1)))).Append(";")
                i += 1
            Else
                sb.Append("&#x").Append(Hex(AscW(c) And &HFFFF)).Append(";")
            End If
            i += 1
        Loop
        StOut = sb.ToString()
    End Sub

    ''' <summary>The text with every reference GetHex writes (and decimal ones above 127) turned back into its character.</summary>
    Public Function FromHex(ByVal Text As String) As String
        If Text Is Nothing OrElse Text.IndexOf("&#") < 0 Then Return Text
        Return Regex.Replace(Text, "&#(x[0-9A-Fa-f]+|[0-9]+);",
            Function(m As Match) As String
                Dim v As String = m.Groups(1).Value
                Dim code As Integer
                If v.StartsWith("x") OrElse v.StartsWith("X") Then
                    If Not Integer.TryParse(v.Substring(1), Globalization.NumberStyles.HexNumber, Nothing, code) Then Return m.Value
                ElseIf Not Integer.TryParse(v, code) Then
                    Return m.Value
                End If
                ' Plain ASCII references (&#60; for "<", &#10; ...) are the quiz's own markup: they stay.
                If code <= 127 OrElse code > &H10FFFF OrElse (code >= &HD800 And code <= &HDFFF) Then Return m.Value
                Return Char.ConvertFromUtf32(code)
            End Function)
    End Function

    ''' <summary>
    ''' Undoes the GetHex encoding the generators leave in a quiz's questions and answers. QuizObject is
    ''' the quiz to restore; "Me" (or anything that is not a quiz) means the current quiz, MCQuizObj.
    ''' </summary>
    Public Sub UnicodeBackAgain(ByVal QuizObject As Object)
        Dim quiz As clsMCQuiz = TryCast(QuizObject, clsMCQuiz)
        If quiz Is Nothing Then quiz = MCQuizObj
        If quiz Is Nothing OrElse quiz.m_Question Is Nothing Then Exit Sub
        For q As Integer = 0 To UBound(quiz.m_Question)
            quiz.m_Question(q) = FromHex(quiz.m_Question(q))
            Dim answers() As clsMCQuiz.structAnswer = TryCast(quiz.m_Answers(q), clsMCQuiz.structAnswer())
            If answers Is Nothing Then Continue For
            For a As Integer = 0 To answers.Length - 1
                answers(a).Answer = FromHex(answers(a).Answer)
            Next
        Next
    End Sub

End Module
