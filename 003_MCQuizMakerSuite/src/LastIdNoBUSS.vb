Option Explicit On

Imports System.Data.OleDb
''' <summary>
''' Hands out the IdNo of new questions of the question bank. Table LastIdNo of mc.mdb holds one
''' record whose field LastIdNo is the last number given.
''' </summary>
Public Class LastIdNoBUSS

    ''' <summary>
    ''' Adds one to the last number, stores it and returns it as text ("1" for an empty table).
    ''' Returns "" when the bank cannot be reached; the failure goes to CatchIt.
    ''' </summary>
    Public Function GenerateNewIdNumber() As String
        Try
            Using cn As OleDbConnection = NewMcqConnection()
                cn.Open()
                Dim last As Object
                Using cmd As New OleDbCommand("SELECT MAX(LastIdNo) FROM LastIdNo", cn)
                    last = cmd.ExecuteScalar()
                End Using
                Dim newNumber As Integer
                Dim sql As String
                If last Is Nothing OrElse IsDBNull(last) Then
                    newNumber = 1
                    sql = "INSERT INTO LastIdNo (LastIdNo) VALUES (?)"
                Else
                    newNumber = CInt(last) + 1
                    sql = "UPDATE LastIdNo SET LastIdNo = ?"
                End If
                Using cmd As New OleDbCommand(sql, cn)
                    cmd.Parameters.AddWithValue("?", newNumber)
                    cmd.ExecuteNonQuery()
                End Using
                Return CStr(newNumber)
            End Using
        Catch ex As Exception
            CatchIt(ex)
            Return ""
        End Try
    End Function

End Class
