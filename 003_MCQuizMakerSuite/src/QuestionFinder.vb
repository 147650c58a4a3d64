''' <summary>
''' Lists the questions of the quiz (tempques.txt in the projects folder, written by the caller)
''' and jumps to the one chosen: SelectedQuestion gets its zero-based index and FeedBack is set
''' True. The search box narrows the list to questions containing its text.
''' </summary>
Public Class QuestionFinder

    Private m_Questions As New List(Of String)

    ''' <summary>
    ''' Reads a question list of records "number|;text*|*" (the number with Str's leading space)
    ''' and returns the texts in file order. A missing file gives an empty list.
    ''' </summary>
    Public Shared Function ReadQuestionList(ByVal FileName As String) As List(Of String)
        Dim Questions As New List(Of String)
        If Not IO.File.Exists(FileName) Then Return Questions
        Dim Content As String = IO.File.ReadAllText(FileName)
        Dim Record As String
        For Each Record In Split(Content, "*|*")
            Dim Marker As Integer = InStr(Record, "|;")
            If Marker <> 0 Then Questions.Add(Mid(Record, Marker + 2))
        Next
        Return Questions
    End Function

    Private Sub QuestionFinder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LangChoiceInterface = "de" Then
            Me.Text = "Frage suchen"
            Label1.Text = "Suchen:"
            btnGo.Text = "Gehe zu"
            btnCancel.Text = "Abbrechen"
        End If
        m_Questions = ReadQuestionList(UserProjectsFolder & "\tempques.txt")
        FillList()
    End Sub

    ''' <summary>Shows every question containing the search text as "number. text".</summary>
    Private Sub FillList()
        Dim i As Integer
        ListBox1.BeginUpdate()
        ListBox1.Items.Clear()
        For i = 0 To m_Questions.Count - 1
            If TextBox1.Text = "" OrElse InStr(m_Questions(i), TextBox1.Text, CompareMethod.Text) <> 0 Then
                ListBox1.Items.Add((i + 1) & ". " & m_Questions(i))
            End If
        Next
        ListBox1.EndUpdate()
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        FillList()
    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click, ListBox1.DoubleClick
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Dim Item As String = ListBox1.SelectedItem.ToString
        SelectedQuestion = CInt(Val(Item)) - 1
        FeedBack = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
