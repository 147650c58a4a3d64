Option Explicit On

''' <summary>
''' Chooses the questions of the open quiz to put into the question bank. The questions come from
''' tempques.txt in the projects folder, written by mnuIPutQuestions as " 1|;text*|* 2|;text*|*".
''' OK sets ItemSelected(i) for each ticked question i (0-based) and FeedBack to True; Cancel
''' leaves FeedBack False.
''' </summary>
Public Class Dbase

    Private Sub Dbase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = ResourcesManager.GetString("mnuIQuestionBank.Text")
        If Me.Text = "" Then Me.Text = "Quiz item Bank"
        CheckedListBox1.Items.Clear()
        Try
            Dim entry As String
            For Each entry In QuestionFinder.ReadQuestionList(UserProjectsFolder & "\tempques.txt")
                CheckedListBox1.Items.Add(entry, True)
            Next
        Catch ex As Exception
            CatchIt(ex)
        End Try
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim i As Integer
        For i = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckedListBox1.CheckedIndices.Count = 0 Then Exit Sub
        ReDim ItemSelected(CheckedListBox1.Items.Count)
        Dim i As Integer
        For i = 0 To CheckedListBox1.Items.Count - 1
            ItemSelected(i) = CheckedListBox1.GetItemChecked(i)
        Next
        FeedBack = True
        Me.Close()
    End Sub

End Class
