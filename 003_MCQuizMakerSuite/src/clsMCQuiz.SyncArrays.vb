' Resizes every per-question array of the quiz to one shared size, keeping the entries already
' stored.
Imports MC_Quiz_Maker_Suite.mdlGlobals
Imports System.Windows.Forms

Partial Public Class clsMCQuiz
    Implements mdlIQuiz.IMCQuiz

#Region "            Data Members            "

#End Region


    Public Function SyncArrays(ByVal TotalNumberofQuestions As Integer) As Boolean
        ' The argument is an upper bound, so 10 gives eleven slots (0 to 10), and a smaller value
        ' drops the trailing entries.
        ReDim Preserve m_Question(TotalNumberofQuestions)
        ReDim Preserve m_WrittenAnswer(TotalNumberofQuestions)

        ReDim Preserve m_CorrectAnswer(TotalNumberofQuestions)
        ReDim Preserve m_Images(TotalNumberofQuestions)
        ReDim Preserve m_Answers(TotalNumberofQuestions)

        ReDim Preserve m_Hints(TotalNumberofQuestions)
        ReDim Preserve MultiAnswers(TotalNumberofQuestions)
    End Function

End Class
