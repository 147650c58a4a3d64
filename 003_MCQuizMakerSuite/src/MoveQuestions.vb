''' <summary>
''' Changes the order of the questions. The list comes from tempques.txt in the projects folder
''' (written by the caller); Up and Down move the selected question, OK puts the quiz into the new
''' order, sets SelectedQuestion to the zero-based place of the selected question and FeedBack True.
''' </summary>
Public Class MoveQuestions

    Private m_Questions As New List(Of String)
    ''' <summary>The original (zero-based) number of the question shown in each line.</summary>
    Private m_Order As New List(Of Integer)

    ''' <summary>
    ''' Puts the questions of Quiz into NewOrder, which lists the current zero-based numbers of the
    ''' questions in their new order. Each question is moved with ReOrder, so everything that
    ''' belongs to it goes along.
    ''' </summary>
    Private Shared Sub ApplyOrder(ByVal Quiz As clsMCQuiz, ByVal NewOrder As IList(Of Integer))
        ' Where each original question stands at present.
        Dim Current As New List(Of Integer)
        Dim Place As Integer
        For Place = 0 To NewOrder.Count - 1
            Current.Add(Place)
        Next
        For Place = 0 To NewOrder.Count - 1
            Dim From As Integer = Current.IndexOf(NewOrder(Place))
            If From <> Place Then
                Quiz.ReOrder(From, Place)
                Dim Moved As Integer = Current(From)
                Current.RemoveAt(From)
                Current.Insert(Place, Moved)
            End If
        Next
    End Sub

    Private Sub MoveQuestions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LangChoiceInterface = "de" Then
            Me.Text = "Reihenfolge der Fragen ändern"
            Label1.Text = "Wählen Sie eine Frage und verschieben Sie sie nach oben oder unten."
            btnUp.Text = "Nach oben"
            btnDown.Text = "Nach unten"
            btnCancel.Text = "Abbrechen"
        End If
        m_Questions = QuestionFinder.ReadQuestionList(UserProjectsFolder & "\tempques.txt")
        Dim i As Integer
        For i = 0 To m_Questions.Count - 1
            m_Order.Add(i)
        Next
        FillList(0)
    End Sub

    ''' <summary>Shows the questions in their present order, each with its original number.</summary>
    Private Sub FillList(ByVal Selected As Integer)
        ListBox1.BeginUpdate()
        ListBox1.Items.Clear()
        Dim Original As Integer
        For Each Original In m_Order
            ListBox1.Items.Add((Original + 1) & ". " & m_Questions(Original))
        Next
        ListBox1.EndUpdate()
        If Selected < ListBox1.Items.Count Then ListBox1.SelectedIndex = Selected
    End Sub

    Private Sub MoveSelected(ByVal Stp As Integer)
        Dim i As Integer = ListBox1.SelectedIndex
        If i < 0 Or i + Stp < 0 Or i + Stp > m_Order.Count - 1 Then Exit Sub
        Dim Moved As Integer = m_Order(i)
        m_Order.RemoveAt(i)
        m_Order.Insert(i + Stp, Moved)
        FillList(i + Stp)
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        MoveSelected(-1)
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        MoveSelected(1)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The list was written from the quiz just before the dialog; a quiz that no longer has as
        ' many questions is left alone.
        If m_Order.Count <> MCQuizObj.Count Then
            Me.Close()
            Exit Sub
        End If
        ApplyOrder(MCQuizObj, m_Order)
        SelectedQuestion = Math.Max(ListBox1.SelectedIndex, 0)
        FeedBack = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
