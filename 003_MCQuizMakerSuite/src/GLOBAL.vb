Option Explicit On

Imports System.Data.OleDb
Imports System.IO
''' <summary>
''' Shared parts of the question bank: the edit modes of frmMcq_REGISTER, the code lists that fill
''' its combo boxes and the connection to the bank, the Access database
''' Resources\Database\mc.mdb under the projects folder.
''' </summary>
Public Module [GLOBAL]

    Public Enum UPDATEMODE
        ADDNEW
        EDIT
    End Enum

    ''' <summary>
    ''' Which code list fills a combo box. Each list is a file in CommonApplicationFolder\Tornenor\List
    ''' with one code a line: MIDDLE_INITIAL the answer numbers (CorrectAnswer.mc), QuizType the quiz
    ''' type names (QuizTypeNames.mc), Reserve2 the Reserve2 codes (Reserve2.mc).
    ''' </summary>
    Public Enum FILL_TYPE
        MIDDLE_INITIAL
        QuizType
        Reserve2
    End Enum

    ''' <summary>
    ''' Replaces the items of the combo box with the codes of the list file that fillType names.
    ''' Empty lines are skipped. A list that cannot be read leaves the combo box empty.
    ''' </summary>
    Public Sub Fill_ComboBox_with_Codes(ByVal cbo As ComboBox, ByVal fillType As FILL_TYPE)
        Dim listFile As String
        Select Case fillType
            Case FILL_TYPE.MIDDLE_INITIAL
                listFile = "CorrectAnswer.mc"
            Case FILL_TYPE.QuizType
                listFile = "QuizTypeNames.mc"
            Case Else
                listFile = "Reserve2.mc"
        End Select
        cbo.Items.Clear()
        Try
            Dim code As String
            For Each code In File.ReadAllLines(CommonApplicationFolder & "\Tornenor\List\" & listFile)
                code = code.Trim(" "c, vbTab, ChrW(0))
                If code <> "" Then cbo.Items.Add(code)
            Next
        Catch ex As Exception
            CatchIt(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The path of the question bank, Resources\Database\mc.mdb under the projects folder.
    ''' </summary>
    Public Function McqDatabasePath() As String
        Return UserProjectsFolder & "\Resources\Database\mc.mdb"
    End Function

    ''' <summary>
    ''' A new, closed connection to the question bank through the Jet OLE DB provider.
    ''' </summary>
    Public Function NewMcqConnection() As OleDbConnection
        Return New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & McqDatabasePath())
    End Function

End Module
