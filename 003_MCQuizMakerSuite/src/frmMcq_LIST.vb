Option Explicit On

Imports System.Collections.Generic
''' <summary>
''' The question bank's list: finds questions of mc.mdb, opens frmMcq_REGISTER to add or edit one
''' and includes the chosen ones in the quiz. Included questions are appended to the GetIt* arrays
''' (index 0 stays unused) that mnuIGetQuestions reads after the dialog closes.
''' </summary>
Public Class frmMcq_LIST

    Public Shared GetItQuestion(0) As String
    Public Shared GetItAnswer1(0) As String
    Public Shared GetItAnswer2(0) As String
    Public Shared GetItAnswer3(0) As String
    Public Shared GetItAnswer4(0) As String
    Public Shared GetItAnswer5(0) As String
    Public Shared GetItAnswer6(0) As String
    Public Shared GetItAnswer7(0) As String
    Public Shared GetItCorrectanswer(0) As String
    Public Shared GetItWrittenanswer(0) As String

    Dim bussMcq As New McqBUSS

    Private Sub frmMcq_LIST_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMcqList.Text = Space(2) + Localized("mnuIQuestionBank.Text", lblMcqList.Text)
        colIdNo.Text = Localized("McqFields4.Text", colIdNo.Text)
        colQuizTitle.Text = Localized("McqFields2.Text", colQuizTitle.Text)
        colQuestion.Text = Localized("McqFields1.Text", colQuestion.Text)
        btnInclude.Text = Localized("McqFields58.Text", btnInclude.Text)
        btnClose.Text = Localized("mnuIExit.Text", btnClose.Text)
        ' The items follow McqENT.McqFlds, so SelectedIndex is the field searched.
        cboSearchField.Items.Clear()
        cboSearchField.Items.Add(colQuestion.Text)
        cboSearchField.Items.Add(colQuizTitle.Text)
        cboSearchField.Items.Add(Localized("McqFields3.Text", "Quiz Type"))
        cboSearchField.Items.Add(colIdNo.Text)
        cboSearchField.Items.Add("*")
        cboSearchField.SelectedIndex = McqENT.McqFlds.Nofld
        ShowRecords()
    End Sub

    Private Function Localized(ByVal Key As String, ByVal DefaultText As String) As String
        Dim Text As String = ResourcesManager.GetString(Key)
        If Text = "" Then Return DefaultText
        Return Text
    End Function

    ''' <summary>
    ''' Lists the records that the search field and text find. When the bank cannot be read the
    ''' list stays empty; McqBUSS has reported why.
    ''' </summary>
    Private Sub ShowRecords()
        lvwMcq.Items.Clear()
        Dim records As List(Of McqENT) = bussMcq.SelectRecords(CType(cboSearchField.SelectedIndex, McqENT.McqFlds), txtSearch.Text.Trim)
        If records Is Nothing Then Exit Sub
        Dim record As McqENT
        For Each record In records
            Dim item As New ListViewItem(record.IdNo)
            item.SubItems.Add(record.QuizTitle)
            item.SubItems.Add(record.Question)
            item.Tag = record
            lvwMcq.Items.Add(item)
        Next
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ShowRecords()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ShowRegister(UPDATEMODE.ADDNEW, "")
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, lvwMcq.DoubleClick
        If lvwMcq.SelectedItems.Count = 0 Then Exit Sub
        ShowRegister(UPDATEMODE.EDIT, CType(lvwMcq.SelectedItems(0).Tag, McqENT).IdNo)
    End Sub

    ''' <summary>
    ''' Opens frmMcq_REGISTER on a new question or on the record IdNumber, then lists the records
    ''' again. The form holds an OleDbConnection, so it cannot be made where OLE DB is missing:
    ''' that goes to CatchIt and the list stays open.
    ''' </summary>
    Private Sub ShowRegister(ByVal Mode As UPDATEMODE, ByVal IdNumber As String)
        Dim McqForm As frmMcq_REGISTER
        Try
            McqForm = New frmMcq_REGISTER
        Catch ex As Exception
            CatchIt(ex)
            Exit Sub
        End Try
        McqForm.editMODE = Mode
        McqForm.McqIDnumber = IdNumber
        McqForm.ShowDialog()
        McqForm.Dispose()
        ShowRecords()
    End Sub

    ''' <summary>
    ''' Includes the ticked questions, or the selected one when none is ticked, and closes the list.
    ''' </summary>
    Private Sub btnInclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInclude.Click
        Dim chosen As New List(Of ListViewItem)
        Dim item As ListViewItem
        For Each item In lvwMcq.CheckedItems
            chosen.Add(item)
        Next
        If chosen.Count = 0 And lvwMcq.SelectedItems.Count > 0 Then chosen.Add(lvwMcq.SelectedItems(0))
        If chosen.Count = 0 Then Exit Sub
        For Each item In chosen
            IncludeRecord(CType(item.Tag, McqENT))
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends one question to the GetIt* arrays, all grown to the same new index. An empty
    ''' correct answer counts as answer 1.
    ''' </summary>
    Private Shared Sub IncludeRecord(ByVal record As McqENT)
        Dim n As Integer = UBound(GetItQuestion) + 1
        ReDim Preserve GetItQuestion(n)
        ReDim Preserve GetItAnswer1(n)
        ReDim Preserve GetItAnswer2(n)
        ReDim Preserve GetItAnswer3(n)
        ReDim Preserve GetItAnswer4(n)
        ReDim Preserve GetItAnswer5(n)
        ReDim Preserve GetItAnswer6(n)
        ReDim Preserve GetItAnswer7(n)
        ReDim Preserve GetItCorrectanswer(n)
        ReDim Preserve GetItWrittenanswer(n)
        With record
            GetItQuestion(n) = .Question
            GetItAnswer1(n) = .Answer1
            GetItAnswer2(n) = .Answer2
            GetItAnswer3(n) = .Answer3
            GetItAnswer4(n) = .Answer4
            GetItAnswer5(n) = .Answer5
            GetItAnswer6(n) = .Answer6
            GetItAnswer7(n) = .Answer7
            GetItCorrectanswer(n) = .CorrectAnswer
            If GetItCorrectanswer(n) = "" Then GetItCorrectanswer(n) = "1"
            GetItWrittenanswer(n) = .AllowWrittenAnswer
        End With
    End Sub

End Class
