Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.Collections.Generic
''' <summary>
''' Reads and writes the questions of the question bank, table Mcq of mc.mdb, one McqENT a record.
''' Every call opens its own connection. A failing call (no database, no OLE DB provider) goes to
''' CatchIt and gives Nothing or False, so the calling form shows its own message and goes on.
''' Table Mcq: IdNo (text, key), RefNo, DateRegistered, QuizTitle, Question, Answer1 to Answer7,
''' CorrectAnswer, AllowWrittenAnswer, QuizType, Reserve2, Reserve3, Reserve4 (text), Age (integer).
''' </summary>
Public Class McqBUSS

    Private Const FIELD_LIST As String = "IdNo, RefNo, DateRegistered, QuizTitle, Question, Answer1, Answer2, Answer3, Answer4, Answer5, Answer6, Answer7, CorrectAnswer, AllowWrittenAnswer, QuizType, Reserve2, Reserve3, Reserve4, Age"

    ''' <summary>
    ''' The record whose IdNo is IdNumber, or Nothing when there is none or the bank cannot be read.
    ''' </summary>
    Public Function SelectSingleRecord(ByVal IdNumber As String) As McqENT
        Dim found As List(Of McqENT) = SelectRecords(McqENT.McqFlds.IdNumber, IdNumber)
        If found Is Nothing OrElse found.Count = 0 Then Return Nothing
        Return found(0)
    End Function

    ''' <summary>
    ''' The records, by IdNo, whose field contains the text (IdNumber: equals it). Nofld or an empty
    ''' text gives every record. Nothing when the bank cannot be read.
    ''' </summary>
    Public Function SelectRecords(ByVal Field As McqENT.McqFlds, ByVal Text As String) As List(Of McqENT)
        Dim sql As String = "SELECT " & FIELD_LIST & " FROM Mcq"
        Dim value As String = Nothing
        If Text <> "" Then
            Select Case Field
                Case McqENT.McqFlds.Question
                    sql &= " WHERE Question LIKE ?"
                Case McqENT.McqFlds.QuizTitle
                    sql &= " WHERE QuizTitle LIKE ?"
                Case McqENT.McqFlds.QuizType
                    sql &= " WHERE QuizType LIKE ?"
                Case McqENT.McqFlds.IdNumber
                    sql &= " WHERE IdNo = ?"
            End Select
            If Field = McqENT.McqFlds.IdNumber Then
                value = Text
            ElseIf Field <> McqENT.McqFlds.Nofld Then
                value = "%" & Text & "%"
            End If
        End If
        sql &= " ORDER BY IdNo"
        Try
            Using cn As OleDbConnection = NewMcqConnection()
                Using cmd As New OleDbCommand(sql, cn)
                    If value IsNot Nothing Then cmd.Parameters.AddWithValue("?", value)
                    cn.Open()
                    Dim records As New List(Of McqENT)
                    Using rd As OleDbDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            records.Add(ReadRecord(rd))
                        End While
                    End Using
                    Return records
                End Using
            End Using
        Catch ex As Exception
            CatchIt(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds the question as a new record under its IdNo. True when one record was written.
    ''' </summary>
    Public Function InsertRecord(ByVal Record As McqENT) As Boolean
        Dim sql As String = "INSERT INTO Mcq (" & FIELD_LIST & ") VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Return Execute(sql, Record, True)
    End Function

    ''' <summary>
    ''' Writes every field of the record with the same IdNo. True when one record was changed.
    ''' </summary>
    Public Function UpdateRecord(ByVal Record As McqENT) As Boolean
        Dim sql As String = "UPDATE Mcq SET RefNo = ?, DateRegistered = ?, QuizTitle = ?, Question = ?, Answer1 = ?, Answer2 = ?, Answer3 = ?, Answer4 = ?, Answer5 = ?, Answer6 = ?, Answer7 = ?, CorrectAnswer = ?, AllowWrittenAnswer = ?, QuizType = ?, Reserve2 = ?, Reserve3 = ?, Reserve4 = ?, Age = ? WHERE IdNo = ?"
        Return Execute(sql, Record, False)
    End Function

    Private Function Execute(ByVal sql As String, ByVal Record As McqENT, ByVal IdFirst As Boolean) As Boolean
        Try
            Using cn As OleDbConnection = NewMcqConnection()
                Using cmd As New OleDbCommand(sql, cn)
                    With Record
                        ' OLE DB parameters are positional: the order follows the ? marks.
                        If IdFirst Then cmd.Parameters.AddWithValue("?", Text(.IdNo))
                        cmd.Parameters.AddWithValue("?", Text(.RefNo))
                        cmd.Parameters.AddWithValue("?", Text(.DateRegistered))
                        cmd.Parameters.AddWithValue("?", Text(.QuizTitle))
                        cmd.Parameters.AddWithValue("?", Text(.Question))
                        cmd.Parameters.AddWithValue("?", Text(.Answer1))
                        cmd.Parameters.AddWithValue("?", Text(.Answer2))
                        cmd.Parameters.AddWithValue("?", Text(.Answer3))
                        cmd.Parameters.AddWithValue("?", Text(.Answer4))
                        cmd.Parameters.AddWithValue("?", Text(.Answer5))
                        cmd.Parameters.AddWithValue("?", Text(.Answer6))
                        cmd.Parameters.AddWithValue("?", Text(.Answer7))
                        cmd.Parameters.AddWithValue("?", Text(.CorrectAnswer))
                        cmd.Parameters.AddWithValue("?", Text(.AllowWrittenAnswer))
                        cmd.Parameters.AddWithValue("?", Text(.QuizType))
                        cmd.Parameters.AddWithValue("?", Text(.Reserve2))
                        cmd.Parameters.AddWithValue("?", Text(.Reserve3))
                        cmd.Parameters.AddWithValue("?", Text(.Reserve4))
                        cmd.Parameters.AddWithValue("?", .Age)
                        If Not IdFirst Then cmd.Parameters.AddWithValue("?", Text(.IdNo))
                    End With
                    cn.Open()
                    Return cmd.ExecuteNonQuery() = 1
                End Using
            End Using
        Catch ex As Exception
            CatchIt(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' frmMcq_REGISTER doubles each single quote for a SQL text literal; passed as a parameter the
    ''' text is stored with single ones, as the literal would have stored it.
    ''' </summary>
    Private Shared Function Text(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        Return Value.Replace("''", "'")
    End Function

    Private Shared Function ReadRecord(ByVal rd As OleDbDataReader) As McqENT
        Dim Record As New McqENT
        With Record
            .IdNo = Field(rd, "IdNo")
            .RefNo = Field(rd, "RefNo")
            .DateRegistered = Field(rd, "DateRegistered")
            .QuizTitle = Field(rd, "QuizTitle")
            .Question = Field(rd, "Question")
            .Answer1 = Field(rd, "Answer1")
            .Answer2 = Field(rd, "Answer2")
            .Answer3 = Field(rd, "Answer3")
            .Answer4 = Field(rd, "Answer4")
            .Answer5 = Field(rd, "Answer5")
            .Answer6 = Field(rd, "Answer6")
            .Answer7 = Field(rd, "Answer7")
            .CorrectAnswer = Field(rd, "CorrectAnswer")
            .AllowWrittenAnswer = Field(rd, "AllowWrittenAnswer")
            .QuizType = Field(rd, "QuizType")
            .Reserve2 = Field(rd, "Reserve2")
            .Reserve3 = Field(rd, "Reserve3")
            .Reserve4 = Field(rd, "Reserve4")
            If Not IsDBNull(rd("Age")) Then .Age = CInt(rd("Age"))
        End With
        Return Record
    End Function

    Private Shared Function Field(ByVal rd As OleDbDataReader, ByVal Name As String) As String
        If IsDBNull(rd(Name)) Then Return ""
        Return CStr(rd(Name))
    End Function

End Class
