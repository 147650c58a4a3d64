Imports MC_Quiz_Maker_Suite

''' <summary>
''' The import wizard's reading of a question file (ImportWizard2) and its adding to the quiz.
''' </summary>
Public Class ImportTests

    Private Shared Function ReadFile(ByVal Name As String, ByVal Content As String) As System.Collections.Generic.List(Of ImportWizard2.ImportedQuestion)
        Dim FileName As String = Path.Combine(Path.GetTempPath(), Name)
        File.WriteAllText(FileName, Content)
        Try
            Return ImportWizard2.ReadQuestionFile(FileName)
        Finally
            File.Delete(FileName)
        End Try
    End Function

    <Fact>
    Public Sub TextFileQuestionsAndAnswersAreRecognised()
        ' A single line has no answers, so it is no question.
        Dim found = ReadFile("import_test.txt", "Just a title" & vbCrLf & vbCrLf & "What is 2 + 2?" & vbCrLf & "3" & vbCrLf & " 4+ " & vbCrLf & vbCrLf & _
            "Capital of France?" & vbCrLf & "Paris" & vbCrLf & "Rome" & vbCrLf & vbCrLf & _
            "Count" & vbLf & "1" & vbLf & "2" & vbLf & "3" & vbLf & "4" & vbLf & "5" & vbLf & "6" & vbLf & "7" & vbLf & "8+" & vbLf)
        Assert.Equal(3, found.Count)
        Assert.Equal("What is 2 + 2?", found(0).Question)
        Assert.Equal(New String() {"3", "4"}, found(0).Answers.ToArray())
        Assert.Equal(2, found(0).CorrectAnswer)
        ' No marker: the first answer is the correct one.
        Assert.Equal(1, found(1).CorrectAnswer)
        ' A question holds seven answers at most; a marker on a left-out answer does not count.
        Assert.Equal(7, found(2).Answers.Count)
        Assert.Equal(1, found(2).CorrectAnswer)
    End Sub

    <Fact>
    Public Sub RtfFileBoldQuestionsAndItalicAnswersAreRecognised()
        Dim found = ReadFile("import_test.rtf", "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs20 " & _
            "{\b What is 2 + 2?}\par\par {\i 3}\par\par {\i 4+}\par\par plain text\par\par " & _
            "{\b Capital of France?}\par\par {\i Paris}\par}")
        Assert.Equal(2, found.Count)
        Assert.Equal("What is 2 + 2?", found(0).Question)
        Assert.Equal(New String() {"3", "4"}, found(0).Answers.ToArray())
        Assert.Equal(2, found(0).CorrectAnswer)
        Assert.Equal("Capital of France?", found(1).Question)
        Assert.Equal(New String() {"Paris"}, found(1).Answers.ToArray())
    End Sub

    <Fact>
    Public Sub ImportedQuestionsAreAddedToTheEndOfTheQuiz()
        Dim quiz As New clsMCQuiz
        quiz.Add("Old question", New String() {"x", "y"}, 1, New clsMCQuiz.structPicture)
        Dim found = ImportWizard2.ReadText("What is 2 + 2?" & vbLf & "3" & vbLf & "4+" & vbLf & "5")
        Assert.Equal(1, ImportWizard2.AddToQuiz(found, quiz))
        Assert.Equal(2, quiz.Count)
        Assert.Equal("What is 2 + 2?", quiz.Question(1))
        Assert.Equal(3, quiz.AnswerCount(1))
        Assert.Equal("4", quiz.Answers(1, 1))
        Assert.Equal(2, quiz.CorrectAnswer(1))
        Assert.False(quiz.WrittenAnswer(1))
        ' No picture, as for a question typed without one, so no file is reported missing.
        Assert.Equal("none", quiz.Image(1).Path)
        ' The tips and explanations grow with the quiz.
        Assert.Equal(1, UBound(AnsTips, 2))
        Assert.Equal(1, UBound(QuestionExplanation))
    End Sub

End Class
