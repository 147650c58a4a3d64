Option Explicit On

''' <summary>
''' Puts the questions of a quiz into the question bank (mc.mdb, through McqBUSS and LastIdNoBUSS).
''' </summary>
Public Class MCQuestionBank

    ''' <summary>
    ''' Raised for each question that SaveQuestion has stored in the bank, with the stored values.
    ''' </summary>
    Public Event IncludeQuestion(ByVal QuizTitle As String, ByVal Question As String, _
    ByVal CorrectAnswer As Integer, ByVal AllowWrittenAnswer As String, _
    ByVal Answer1 As String, ByVal Answer2 As String, _
    ByVal Answer3 As String, ByVal Answer4 As String, _
    ByVal Answer5 As String, ByVal Answer6 As String, ByVal Answer7 As String)

    Private bussMcq As New McqBUSS
    Private bussLastIdNo As New LastIdNoBUSS

    ''' <summary>
    ''' Stores one question under a new IdNo as quiz type "MC", dated today. CorrectAnswer is the
    ''' 1-based number of the correct answer. True when the record was written.
    ''' </summary>
    Public Function SaveQuestion(ByVal QuizTitle As String, ByVal Question As String, _
    ByVal CorrectAnswer As Integer, ByVal AllowWrittenAnswer As Boolean, _
    ByVal Answer1 As String, ByVal Answer2 As String, _
    ByVal Answer3 As String, ByVal Answer4 As String, _
    ByVal Answer5 As String, ByVal Answer6 As String, ByVal Answer7 As String) As Boolean

        Dim IdNo As String = bussLastIdNo.GenerateNewIdNumber()
        If IdNo = "" Then Return False

        Dim objBuss As New McqENT
        With objBuss
            .IdNo = IdNo
            .DateRegistered = Now.Date
            .QuizTitle = QuizTitle
            .Question = Question
            .CorrectAnswer = CStr(CorrectAnswer)
            .AllowWrittenAnswer = CStr(AllowWrittenAnswer)
            .QuizType = "MC"
            .Answer1 = Answer1
            .Answer2 = Answer2
            .Answer3 = Answer3
            .Answer4 = Answer4
            .Answer5 = Answer5
            .Answer6 = Answer6
            .Answer7 = Answer7
        End With
        If Not bussMcq.InsertRecord(objBuss) Then Return False

        RaiseEvent IncludeQuestion(QuizTitle, Question, CorrectAnswer, objBuss.AllowWrittenAnswer, _
            Answer1, Answer2, Answer3, Answer4, Answer5, Answer6, Answer7)
        Return True
    End Function

End Class
