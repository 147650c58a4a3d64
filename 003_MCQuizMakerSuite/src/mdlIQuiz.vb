''' <summary>
''' The quiz interface that clsMCQuiz implements, and the choice of shuffle its Randomise methods take.
''' </summary>
Public Module mdlIQuiz

    ''' <summary>
    ''' FisherYates is the only member, and both Randomise methods default to it, so a caller that
    ''' passes no Method gets that shuffle.
    ''' </summary>
    Public Enum RandomiseMethod
        FisherYates
    End Enum

    Public Interface IMCQuiz

        Function Open() As Boolean
        Function OpenOldQuiz(ByVal m_Filename As String) As String
        Function DeleteQuestion(ByVal CurrentQuestion As Integer) As Boolean
        ''' <summary>
        ''' A caller that omits the bounds gets Low 1 and High 100. Whether High itself can be
        ''' returned is left to the implementing class.
        ''' </summary>
        Function GetRandomNumber(Optional ByVal Low As Integer = 1, Optional ByVal High As Integer = 100) As Integer
        Function LanguageChoice() As Boolean
        Function RemoveWriteProtection() As Boolean
        Function ImageCharacteristics(ByVal feature As Integer, ByVal what As String) As Boolean
        Sub RandomiseAnswers(Optional ByVal Method As RandomiseMethod = RandomiseMethod.FisherYates)
        Sub RandomiseQuestions(Optional ByVal Method As RandomiseMethod = RandomiseMethod.FisherYates)
        Function RemoveFromEBookCollection(ByVal QuizIndex As Integer) As Boolean
        Function RemoveFromQuestionBank(ByVal QuizIndex As Integer) As Boolean
        Function ReOrder(ByVal OldIndex As Integer, ByVal NewIndex As Integer) As Boolean
        Sub RestoreDefaultValues()
        Function SaveAsTemporaryHTML() As Boolean

        Property PartialMatching() As Boolean
        ''' <summary>
        ''' Question, Hints, WrittenAnswer, Critical and Images are indexed per question, so both
        ''' get and set need a QuestionIndex.
        ''' </summary>
        Property Question(ByVal QuestionIndex As Integer) As String
        Property Hints(ByVal QuestionIndex As Integer) As String
        Property QuizTitle() As String
        Property ShowCorrectAnswer() As Boolean
        Property SoundOne() As String
        Property SoundTwo() As String
        Property SubmitResults() As Boolean
        Property SubmitResultsEMailAddress() As String
        Property TemplateVersion() As String
        Property FeedbackChoices() As String
        Property TimeAllowed() As String
        Property Timeout() As Boolean
        ReadOnly Property Type() As String
        Property UserPassword() As String
        Property WrittenAnswer(ByVal QuestionIndex As Integer) As Boolean
        Property Critical(ByVal QuestionIndex As Integer) As Integer
        ''' <summary>
        ''' The picture type is declared inside clsMCQuiz, so this interface cannot be compiled
        ''' without that class.
        ''' </summary>
        Property Images(ByVal QuestionIndex As Integer) As clsMCQuiz.structPicture

    End Interface

End Module
