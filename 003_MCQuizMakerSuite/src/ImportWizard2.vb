Option Explicit On

Imports System.IO
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
''' <summary>
''' Second step of the import wizard: reads the questions of the file that ImportWizard chose and,
''' on Finish, adds them to the end of the open quiz (MCQuizObj). ImportWizard shows the default
''' instance, whose ProgressBar1 RTFtoHTML moves while it converts an RTF file.
''' The file holds blocks of a question and its answers. In an RTF file the question is bold and
''' each answer italic, with an empty line or plain text between the parts; in a text file a block
''' is a question line followed by one line an answer, and an empty line ends the block. A "+"
''' at the end of an answer marks the correct one (ImportInfo); without it the first answer is correct.
''' </summary>
Public Class ImportWizard2

    ''' <summary>
    ''' One question read from a file. CorrectAnswer is 1-based (0 while no answer is marked).
    ''' </summary>
    Public Class ImportedQuestion
        Public Question As String
        Public Answers As New List(Of String)
        Public CorrectAnswer As Integer = 0
    End Class

    ''' <summary>
    ''' A quiz question holds at most seven answers; further answers are left out.
    ''' </summary>
    Public Const MAX_ANSWERS As Integer = 7

    Public SourceFile As String = ""
    Public QuestionsAdded As Integer = 0
    Private Questions As New List(Of ImportedQuestion)

    Private Sub ImportWizard2_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
        Questions = ReadQuestionFile(SourceFile)
        ListBox1.Items.Clear()
        Dim i As Integer
        For i = 0 To Questions.Count - 1
            ListBox1.Items.Add(CStr(i + 1) & ". " & Questions(i).Question & "  (" & Questions(i).Answers.Count & ")")
        Next
        If Questions.Count = 0 Then
            Label1.Text = "No questions were found in " & Path.GetFileName(SourceFile) & "."
        Else
            Label1.Text = CStr(Questions.Count) & " question(s) found in " & Path.GetFileName(SourceFile) & ". Finish adds them to the quiz."
        End If
        btnFinish.Enabled = Questions.Count > 0
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        ' A quiz without questions takes the file's name as its title.
        If MCQuizObj.m_Question Is Nothing Then MCQuizObj.QuizTitle = Path.GetFileNameWithoutExtension(SourceFile)
        QuestionsAdded = AddToQuiz(Questions, MCQuizObj)
        MCQuizObj.QuizModified = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The questions of an RTF file (through RTFtoHTML) or of a text file. A file that cannot be
    ''' read gives no questions; CatchIt reports why.
    ''' </summary>
    Public Shared Function ReadQuestionFile(ByVal FileName As String) As List(Of ImportedQuestion)
        Try
            Dim content As String = File.ReadAllText(FileName)
            If content.StartsWith("{\rtf") Then
                Dim converter As New RTFtoHTML
                converter.rtf = content
                Return ReadMarkup(converter.html)
            End If
            Return ReadText(content)
        Catch ex As Exception
            CatchIt(ex)
            Return New List(Of ImportedQuestion)
        End Try
    End Function

    ''' <summary>
    ''' Reads RTFtoHTML's result: &lt;Question&gt;text&lt;/Question&gt; followed by the answers
    ''' &lt;AnswerN&gt;text&lt;/AnswerN&gt;, N being the question's 0-based number. Text outside the
    ''' tags is left out.
    ''' </summary>
    Public Shared Function ReadMarkup(ByVal Markup As String) As List(Of ImportedQuestion)
        Dim Questions As New List(Of ImportedQuestion)
        Dim part As Match
        For Each part In Regex.Matches(Markup, "<(Question|Answer(\d+))>(.*?)</\1>", RegexOptions.Singleline)
            If part.Groups(1).Value = "Question" Then
                Dim Item As New ImportedQuestion
                Item.Question = part.Groups(3).Value.Trim
                Questions.Add(Item)
            Else
                Dim index As Integer = CInt(part.Groups(2).Value)
                If index < Questions.Count Then AddAnswer(Questions(index), part.Groups(3).Value)
            End If
        Next
        Return Completed(Questions)
    End Function

    ''' <summary>
    ''' Reads a text file: the first line of each block is the question, every further line an
    ''' answer; empty lines part the blocks.
    ''' </summary>
    Public Shared Function ReadText(ByVal Text As String) As List(Of ImportedQuestion)
        Dim Questions As New List(Of ImportedQuestion)
        Dim Item As ImportedQuestion = Nothing
        Dim line As String
        For Each line In Text.Replace(vbCr, "").Split(Chr(10))
            line = line.Trim
            If line = "" Then
                Item = Nothing
            ElseIf Item Is Nothing Then
                Item = New ImportedQuestion
                Item.Question = line
                Questions.Add(Item)
            Else
                AddAnswer(Item, line)
            End If
        Next
        Return Completed(Questions)
    End Function

    Private Shared Sub AddAnswer(ByVal Item As ImportedQuestion, ByVal Answer As String)
        Answer = Answer.Trim
        Dim correct As Boolean = Answer.EndsWith("+")
        If correct Then Answer = Answer.Substring(0, Answer.Length - 1).Trim
        If Answer = "" Or Item.Answers.Count >= MAX_ANSWERS Then Exit Sub
        Item.Answers.Add(Answer)
        If correct And Item.CorrectAnswer = 0 Then Item.CorrectAnswer = Item.Answers.Count
    End Sub

    ''' <summary>
    ''' Leaves out questions without text or answers; an unmarked question gets answer 1 as correct.
    ''' </summary>
    Private Shared Function Completed(ByVal Questions As List(Of ImportedQuestion)) As List(Of ImportedQuestion)
        Dim Result As New List(Of ImportedQuestion)
        Dim Item As ImportedQuestion
        For Each Item In Questions
            If Item.Question <> "" And Item.Answers.Count > 0 Then
                If Item.CorrectAnswer = 0 Then Item.CorrectAnswer = 1
                Result.Add(Item)
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Adds the questions to the end of the quiz, with no image and no written answer, and grows
    ''' the answer tips and explanations with it. Returns the number of questions added.
    ''' </summary>
    Public Shared Function AddToQuiz(ByVal Questions As List(Of ImportedQuestion), ByVal Quiz As clsMCQuiz) As Integer
        If Questions.Count = 0 Then Return 0
        Dim Item As ImportedQuestion
        For Each Item In Questions
            Quiz.Add(Item.Question, Item.Answers.ToArray(), Item.CorrectAnswer, New clsMCQuiz.structPicture, False)
        Next
        Dim last As Integer = UBound(Quiz.m_Question)
        Quiz.SyncArrays(last)
        ' An imported question has no picture: "none", as for a question typed without one.
        Dim NoPicture As New clsMCQuiz.structPicture
        NoPicture.Path = "none"
        Dim k As Integer
        For k = last - Questions.Count + 1 To last
            Quiz.Image(k) = NoPicture
        Next
        ReDim Preserve AnsTips(7, last)
        ReDim Preserve QuestionExplanation(last)
        Return Questions.Count
    End Function

End Class
