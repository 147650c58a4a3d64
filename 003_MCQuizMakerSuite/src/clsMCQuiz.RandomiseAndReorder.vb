' Shuffles and reorders a multiple-choice quiz while keeping all of its per-question data aligned.
' Each question's data sits in parallel arrays indexed by question number: text, explanation,
' answers, multi-answer flag, correct answer, written-answer flag, image, hint and critical value.
' Answer tips are kept separately in the two-dimensional AnsTips table. Any move must therefore
' swap the same index in every one of these. RandomiseAnswers and RandomiseQuestions report their
' outcome through RandomisationSuccess, while ReOrder returns False for bad indexes and marks the
' quiz modified.
Partial Public Class clsMCQuiz
    Implements mdlIQuiz.IMCQuiz

#Region "Data Members"
#End Region

#Region "Public Properties"
    Public Property PartialMatching() As Boolean Implements mdlIQuiz.IMCQuiz.PartialMatching
        Get
            Return m_PartialMatching
        End Get
        Set(ByVal Value As Boolean)
            m_PartialMatching = Value
        End Set
    End Property
#End Region

#Region "Print Quiz"
    Public Function Print() As Boolean
    End Function
#End Region

#Region "Question, Title and Hints Properties"
    ''' <summary>
    ''' Question and Hints index straight into their arrays without a range check, so an index past
    ''' the upper bound raises the array's own exception.
    ''' </summary>
    Public Property Question(ByVal QuestionIndex As Integer) As String Implements mdlIQuiz.IMCQuiz.Question
        Get
            Return m_Question(QuestionIndex)
        End Get
        Set(ByVal Value As String)
            m_Question(QuestionIndex) = Value
        End Set
    End Property

    Public Property Hints(ByVal QuestionIndex As Integer) As String Implements mdlIQuiz.IMCQuiz.Hints
        Get
            Return m_Hints(QuestionIndex)
        End Get
        Set(ByVal Value As String)
            m_Hints(QuestionIndex) = Value
        End Set
    End Property

    Public Property QuizTitle() As String Implements mdlIQuiz.IMCQuiz.QuizTitle
        Get
            Return m_QuizTitle
        End Get
        Set(ByVal Value As String)
            m_QuizTitle = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Shuffles each question's answers in place, carrying the matching AnsTips entry with each
    ''' one, then finds the correct answer again by its text. CorrectAnswer is one-based, hence the
    ''' minus one when reading it and the plus one when writing it back.
    ''' </summary>
    Public Sub RandomiseAnswers(Optional ByVal Method As RandomiseMethod = RandomiseMethod.FisherYates) Implements mdlIQuiz.IMCQuiz.RandomiseAnswers
        Dim Q_Value As Integer
        Dim i As Integer
        Dim TempValue As String 'Temp value used to swap data.
        Dim No_of_Ans As Integer
        Dim RandAns As Integer
        Dim CorrectAnswer As String
        'Randomise the Answers
        Try 'NODOC
            ' Any exception ends the whole pass with RandomisationSuccess False, and questions
            ' shuffled before the failure keep their new order.
            For Q_Value = 0 To (Count - 1)
                No_of_Ans = Me.AnswerCount(Q_Value)
                CorrectAnswer = Me.Answers(Q_Value, Me.CorrectAnswer(Q_Value) - 1)
                For i = 0 To (No_of_Ans - 1)
                    ' Each slot is swapped with a random slot at or after it in this question's answers,
                    ' from i to No_of_Ans - 1.
                    RandAns = GetRandomNumber(i, No_of_Ans - 1)
                    TempValue = Me.Answers(Q_Value, i)
                    Me.Answers(Q_Value, i) = Me.Answers(Q_Value, RandAns)
                    Me.Answers(Q_Value, RandAns) = TempValue 'Complete the swap
                    ' AnsTips is indexed answer first and question second, the reverse of Answers,
                    ' so the tip for slot i follows the answer that moved there.
                    TempValue = AnsTips(i, Q_Value)
                    AnsTips(i, Q_Value) = AnsTips(RandAns, Q_Value)
                    AnsTips(RandAns, Q_Value) = TempValue 'Complete the swap
                Next
                'Change CorrectAnswer
                For i = 0 To (No_of_Ans - 1)
                    If Me.Answers(Q_Value, i) = CorrectAnswer Then
                        Me.CorrectAnswer(Q_Value) = i + 1
                    End If
                Next
            Next Q_Value
            RandomisationSuccess = True
        Catch 'NODOC
            RandomisationSuccess = False
        End Try 'NODOC
    End Sub

    ''' <summary>
    ''' Uses a Fisher-Yates pass from the top index down, where each position swaps with a random
    ''' position at or below it and then keeps its question. Example with bounds 0 to 3:
    ''' CurrentIndex 3 draws Loc from 0 to 3, then 2 from 0 to 2, then 1 from 0 to 1.
    ''' </summary>
    Public Sub RandomiseQuestions(Optional ByVal Method As RandomiseMethod = RandomiseMethod.FisherYates) Implements mdlIQuiz.IMCQuiz.RandomiseQuestions
        'Randomise the order of the questions..
        Dim LowerBound As Integer
        Dim UpperBound As Integer
        Dim j As Integer
        Dim TempValue As Object
        Dim CurrentIndex As Integer
        Dim r As New Random
        Dim Loc As Integer
        Dim hint As String
        Dim Critical As Integer
        Dim writtenanswer As Boolean
        Dim CorrectAnswer As Integer
        Dim MultiCorrectAnswer As Boolean
        'Use the Fisher-Yates shuffle.
        LowerBound = Me.m_Question.GetLowerBound(0)
        UpperBound = Me.m_Question.GetUpperBound(0)
        Try
            For CurrentIndex = UpperBound To LowerBound + 1 Step -1 'End-1 down to StartIndex + 1
                Loc = LowerBound + r.Next(CurrentIndex + 1) 'Find a random integer from StartIndex to CurrentIndex.
                'Swap the questions.
                TempValue = Me.m_Question(CurrentIndex)
                Me.m_Question(CurrentIndex) = Me.m_Question(Loc)
                Me.m_Question(Loc) = TempValue
                TempValue = QuestionExplanation(CurrentIndex)
                QuestionExplanation(CurrentIndex) = QuestionExplanation(Loc)
                QuestionExplanation(Loc) = TempValue
                TempValue = Me.m_Answers(CurrentIndex)
                Me.m_Answers(CurrentIndex) = Me.m_Answers(Loc)
                Me.m_Answers(Loc) = TempValue
                'Do the same to the hints.
                For j = 0 To 6
                    hint = AnsTips(j, CurrentIndex)
                    AnsTips(j, CurrentIndex) = AnsTips(j, Loc)
                    AnsTips(j, Loc) = hint
                Next
                MultiCorrectAnswer = MultiAnswers(CurrentIndex)
                MultiAnswers(CurrentIndex) = MultiAnswers(Loc)
                MultiAnswers(Loc) = MultiCorrectAnswer
                'Swap the other items.
                CorrectAnswer = Me.m_CorrectAnswer(CurrentIndex)
                Me.m_CorrectAnswer(CurrentIndex) = Me.m_CorrectAnswer(Loc)
                Me.m_CorrectAnswer(Loc) = CorrectAnswer
                writtenanswer = Me.m_WrittenAnswer(CurrentIndex)
                Me.m_WrittenAnswer(CurrentIndex) = Me.m_WrittenAnswer(Loc)
                Me.m_WrittenAnswer(Loc) = writtenanswer
                TempValue = Me.m_Images(CurrentIndex)
                Me.m_Images(CurrentIndex) = Me.m_Images(Loc)
                Me.m_Images(Loc) = TempValue
                TempValue = Me.m_Hints(CurrentIndex)
                Me.m_Hints(CurrentIndex) = Me.m_Hints(Loc)
                Me.m_Hints(Loc) = TempValue
                Critical = Me.m_Critical(CurrentIndex)
                Me.m_Critical(CurrentIndex) = Me.m_Critical(Loc)
                Me.m_Critical(Loc) = Critical
            Next CurrentIndex
            RandomisationSuccess = True
        Catch
            RandomisationSuccess = False
        End Try
    End Sub

    Public Function RemoveFromEBookCollection(ByVal QuizIndex As Integer) As Boolean Implements mdlIQuiz.IMCQuiz.RemoveFromEBookCollection

    End Function
    Public Function RemoveFromQuestionBank(ByVal QuizIndex As Integer) As Boolean Implements mdlIQuiz.IMCQuiz.RemoveFromQuestionBank

    End Function

    ''' <summary>
    ''' Moves the question at OldIndex to NewIndex (both zero-based); the questions in between move
    ''' one place towards OldIndex. Everything kept per question moves with it, as in
    ''' RandomiseQuestions. Returns False when an index is outside the quiz.
    ''' </summary>
    Public Function ReOrder(ByVal OldIndex As Integer, ByVal NewIndex As Integer) As Boolean Implements mdlIQuiz.IMCQuiz.ReOrder
        ' Returns False without changing anything when there are no questions or either index
        ' falls outside m_Question.
        If m_Question Is Nothing Then Return False
        If OldIndex < 0 Or NewIndex < 0 Or OldIndex > UBound(m_Question) Or NewIndex > UBound(m_Question) Then Return False
        ' Adjacent swaps carry the question one step at a time toward NewIndex. Example: OldIndex
        ' 1 and NewIndex 3 give Stp 1 and swaps (1,2) then (2,3), so question 1 ends at 3 while
        ' the old 2 and 3 move to 1 and 2. When the indexes are equal, Stp is -1 and the loop runs
        ' from OldIndex down to OldIndex+1, which is no iterations, yet the method still marks the
        ' quiz modified and returns True.
        Dim Stp As Integer = If(NewIndex > OldIndex, 1, -1)
        Dim i, j As Integer
        For i = OldIndex To NewIndex - Stp Step Stp
            SwapAt(m_Question, i, i + Stp)
            SwapAt(QuestionExplanation, i, i + Stp)
            SwapAt(m_Answers, i, i + Stp)
            SwapAt(MultiAnswers, i, i + Stp)
            SwapAt(m_CorrectAnswer, i, i + Stp)
            SwapAt(m_WrittenAnswer, i, i + Stp)
            SwapAt(m_Images, i, i + Stp)
            SwapAt(m_Hints, i, i + Stp)
            SwapAt(m_Critical, i, i + Stp)
            ' Tip columns are swapped only when both positions exist in AnsTips, and every tip row
            ' moves rather than the fixed seven used by RandomiseQuestions.
            If AnsTips IsNot Nothing AndAlso i + Stp <= UBound(AnsTips, 2) And i <= UBound(AnsTips, 2) Then
                For j = 0 To UBound(AnsTips, 1)
                    Dim Tip As String = AnsTips(j, i)
                    AnsTips(j, i) = AnsTips(j, i + Stp)
                    AnsTips(j, i + Stp) = Tip
                Next
            End If
        Next
        m_QuizModifed = True
        Return True
    End Function

    ''' <summary>Swaps two entries of a per-question array that holds both of them.</summary>
    Private Shared Sub SwapAt(Of T)(ByVal Items() As T, ByVal First As Integer, ByVal Second As Integer)
        ' Arrays that are Nothing or too short for either index are left as they are, so ReOrder
        ' does not fail on them. Negative indexes are not checked here and rely on ReOrder's own
        ' test.
        If Items Is Nothing OrElse Math.Max(First, Second) > UBound(Items) Then Exit Sub
        Dim Temp As T = Items(First)
        Items(First) = Items(Second)
        Items(Second) = Temp
    End Sub


    Public Sub RestoreDefaultValues() Implements mdlIQuiz.IMCQuiz.RestoreDefaultValues

    End Sub

    Public Property RestrictAccess() As Boolean
        Get
            Return m_RestrictAccess
        End Get
        Set(ByVal Value As Boolean)
            m_RestrictAccess = Value
        End Set
    End Property

End Class
