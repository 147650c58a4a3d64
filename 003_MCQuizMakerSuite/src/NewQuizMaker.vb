''' <summary>
''' Makes a new quiz from the questions ticked in the list (tempques.txt in the projects folder,
''' written by the caller): the others are removed from the quiz in memory, which gets the new
''' title and no file name yet, so saving it does not overwrite the old quiz. Sets FeedBack True.
''' </summary>
Public Class NewQuizMaker

    ''' <summary>
    ''' Keeps only the questions of Quiz whose zero-based numbers are in Kept, in their present
    ''' order: they are moved to the front with ReOrder and the rest is deleted from the end.
    ''' </summary>
    Private Shared Sub KeepQuestions(ByVal Quiz As clsMCQuiz, ByVal Kept As IList(Of Integer))
        Dim Place As Integer = 0
        Dim Question As Integer
        For Question = 0 To Quiz.Count - 1
            If Kept.Contains(Question) Then
                Quiz.ReOrder(Question, Place)
                Place += 1
            End If
        Next
        Do While Quiz.Count > Place And Place > 0
            Quiz.DeleteQuestion(Quiz.Count)
        Loop
    End Sub

    Private Sub NewQuizMaker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LangChoiceInterface = "de" Then
            Me.Text = "Neues Quiz aus gewählten Fragen"
            Label1.Text = "Markieren Sie die Fragen für das neue Quiz."
            Label2.Text = "Titel des neuen Quiz:"
            btnOK.Text = "Quiz erstellen"
            btnCancel.Text = "Abbrechen"
        End If
        Dim Questions As List(Of String) = QuestionFinder.ReadQuestionList(UserProjectsFolder & "\tempques.txt")
        Dim i As Integer
        For i = 0 To Questions.Count - 1
            CheckedListBox1.Items.Add((i + 1) & ". " & Questions(i))
        Next
        TextBox1.Text = MCQuizObj.QuizTitle
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckedListBox1.CheckedIndices.Count = 0 Then
            If LangChoiceInterface = "de" Then
                MsgBox("Bitte wählen Sie mindestens eine Frage.")
            Else
                MsgBox("Please tick at least one question.")
            End If
            Exit Sub
        End If
        ' The list was written from the quiz just before the dialog.
        If CheckedListBox1.Items.Count <> MCQuizObj.Count Then
            Me.Close()
            Exit Sub
        End If
        Dim Kept As New List(Of Integer)
        Dim Index As Integer
        For Each Index In CheckedListBox1.CheckedIndices
            Kept.Add(Index)
        Next
        KeepQuestions(MCQuizObj, Kept)
        If Trim(TextBox1.Text) <> "" Then MCQuizObj.QuizTitle = Trim(TextBox1.Text)
        MCQuizObj.m_Filename = "Untitled.MCQuiz"
        MCQuizObj.m_QuizModifed = True
        SelectedQuestion = 0
        FeedBack = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
