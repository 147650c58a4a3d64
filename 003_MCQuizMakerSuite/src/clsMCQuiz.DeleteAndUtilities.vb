' Removes one question by shifting later questions' data down a slot and shrinking every
' per-question array, and provides helpers: inclusive random integers, a recursive file listing, a
' language dialog loop, clearing read-only flags on resource files, bulk image border and
' alignment changes, and a chunked character copy. DeleteQuestion and ImageCharacteristics work on
' the per-question arrays filled elsewhere in the class, and DeleteQuestion resizes all of them to
' the same new upper bound.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports MC_Quiz_Maker_Suite.mdlGlobals
Imports System.IO
Imports System.Math
Imports System.Windows.Forms
Partial Public Class clsMCQuiz : Implements IMCQuiz

#Region "Methods"
    ''' <summary>
    ''' CurrentQuestion is 1-based, so its data sits at index CurrentQuestion - 1. When it equals
    ''' the array length, the last question is being removed and a plain truncation is enough. For
    ''' example, with 5 questions, deleting question 5 cuts the upper bound to 3.
    ''' </summary>
    Public Function DeleteQuestion(ByVal CurrentQuestion As Integer) As Boolean Implements IMCQuiz.DeleteQuestion
        Dim i As Integer
        If m_Question.Length = CurrentQuestion Then
            'Redim the Arrays
            ReDim Preserve m_Question(CurrentQuestion - 2)

            ReDim Preserve m_WrittenAnswer(CurrentQuestion - 2)
            ReDim Preserve m_Answers(CurrentQuestion - 2)
            ReDim Preserve m_CorrectAnswer(CurrentQuestion - 2)
            ReDim Preserve m_Images(CurrentQuestion - 2)
            ReDim Preserve m_Hints(CurrentQuestion - 2)
            ReDim Preserve m_Critical(CurrentQuestion - 2)
            ' AnsTips keeps the tip index first and the question second because ReDim Preserve can
            ' only resize the last dimension.
            ReDim Preserve AnsTips(7, CurrentQuestion - 2)
            ReDim Preserve QuestionExplanation(CurrentQuestion - 2)
            ReDim Preserve MultiAnswers(CurrentQuestion - 2)
        Else

            Dim c As Integer
            Dim s As Integer
            ' Each later question moves down one slot. With 5 questions, deleting question 2 runs
            ' i from 1 to 3, copying 2→1, 3→2 and 4→3. The loop exits with i = 4.
            For i = CurrentQuestion - 1 To m_Question.Length - 2

                m_Question(i) = m_Question(i + 1)
                m_Hints(i) = m_Hints(i + 1)
                m_Images(i).Path = m_Images(i + 1).Path
                m_Images(i).Alignment = m_Images(i + 1).Alignment
                m_Images(i).Height = m_Images(i + 1).Height
                m_Images(i).Width = m_Images(i + 1).Width
                m_Images(i).Border = m_Images(i + 1).Border
                m_CorrectAnswer(i) = m_CorrectAnswer(i + 1)
                m_WrittenAnswer(i) = m_WrittenAnswer(i + 1)
                m_Critical(i) = m_Critical(i + 1)
                QuestionExplanation(i) = QuestionExplanation(i + 1)
                MultiAnswers(i) = MultiAnswers(i + 1)
                ' The slot's own answers and tips are blanked first, using its old answer count.
                ' This stops a question with fewer answers from keeping leftovers of the one it
                ' overwrites. The slot is then refilled from the next question using that
                ' question's count.
                c = AnswerCount(i)
                For s = 0 To c - 1
                    Answers(i, s) = ""
                    AnsTips(s, i) = ""
                Next s
                c = AnswerCount(i + 1)
                For s = 0 To c - 1
                    Answers(i, s) = Answers(i + 1, s)
                    AnsTips(s, i) = AnsTips(s, i + 1)
                Next s
            Next i
            DeleteQuestion = False
            ' i is now m_Question.Length - 1, so trimming to i - 1 drops the final slot, which now
            ' duplicates its neighbour.
            ReDim Preserve m_Question(i - 1)
            ReDim Preserve m_Hints(i - 1)
            ReDim Preserve m_WrittenAnswer(i - 1)
            ReDim Preserve m_Answers(i - 1)
            ReDim Preserve m_CorrectAnswer(i - 1)
            ReDim Preserve m_Images(i - 1)
            ReDim Preserve m_Critical(i - 1)
            ReDim Preserve QuestionExplanation(i - 1)
            ReDim Preserve AnsTips(7, i - 1)
            ReDim Preserve MultiAnswers(i - 1)
        End If
    End Function
    ''' <summary>
    ''' Random.Next excludes its upper bound, so High + 1 makes the range inclusive; the defaults
    ''' give 1 to 100.
    ''' </summary>
    Public Function GetRandomNumber(Optional ByVal Low As Integer = 1, Optional ByVal High As Integer = 100) As Integer Implements IMCQuiz.GetRandomNumber
        Return objRandom.Next(Low, High + 1)
    End Function
    ''' <summary>
    ''' Returns this directory's files followed by each subdirectory's files, gathered depth-first
    ''' by recursion. An empty directory yields a zero-length array, because the upper bound is -1.
    ''' </summary>
    Private Function getFilesFromDir(ByVal Dir As String) As System.IO.FileInfo()
        Dim currentDir As System.IO.DirectoryInfo
        currentDir = New System.IO.DirectoryInfo(Dir)
        Dim currentDirPath As String = currentDir.FullName
        If Not currentDirPath.EndsWith("\") Then
            currentDirPath = currentDirPath & "\"
        End If

        Dim files() As System.IO.FileInfo = currentDir.GetFiles()
        Dim i, n As Integer, last As Integer
        Dim result(files.Length - 1) As System.IO.FileInfo
        For i = 0 To files.Length - 1
            result(i) = files(i)
        Next
        Dim dirs() As System.IO.DirectoryInfo = currentDir.GetDirectories()
        Dim fles() As System.IO.FileInfo
        For i = 0 To dirs.Length - 1
            fles = getFilesFromDir(dirs(i).FullName)
            last = result.Length

            ' last holds the old length, so the subdirectory's files are appended after the
            ' existing entries.
            ReDim Preserve result(result.Length + fles.Length - 1)
            For n = 0 To fles.Length - 1
                result(n + last) = fles(n)
            Next
        Next
        Return result

    End Function
    ''' <summary>
    ''' A Yes result on the choice dialog opens the options dialog and then calls this method again,
    ''' so the choice is shown once more. Each Yes adds one level of recursion. Any other result
    ''' closes the dialog and returns True.
    ''' </summary>
    Public Function LanguageChoice() As Boolean Implements IMCQuiz.LanguageChoice
        Dim f1 As New LanguageChoice
        Dim f2 As New LanguageOptions
        With f1
            If .ShowDialog = Windows.Forms.DialogResult.Yes Then
                .Hide()
                .Close()
                f1 = Nothing
                f2.ShowDialog()
                Application.DoEvents()
                f2.Hide()
                f2.Close()
                f2 = Nothing
                LanguageChoice()
            Else
                f1.Hide()
                f1.Close()
                f1 = Nothing
                Return True
            End If
        End With
        Return True

    End Function
    Public Function RemoveWriteProtection() As Boolean Implements IMCQuiz.RemoveWriteProtection
        Dim fName As String
        Dim fle As IO.FileInfo
        ' Only files directly inside the Sounds and Images folders are touched, not subfolders.
        ' Directory.GetFiles throws if either folder is missing.
        Dim srcFiles6() As String = System.IO.Directory.GetFiles(UserProjectsFolder & "/Resources/Sounds/")
        For Each fName In srcFiles6
            fle = New IO.FileInfo(fName)
            ' And Not clears the ReadOnly bit and keeps every other attribute.
            fle.Attributes = fle.Attributes And Not IO.FileAttributes.ReadOnly
        Next
        srcFiles6 = Nothing
        Dim srcFiles7() As String = System.IO.Directory.GetFiles(UserProjectsFolder & "/Resources/Images/")
        For Each fName In srcFiles7
            fle = New IO.FileInfo(fName)
            fle.Attributes = fle.Attributes And Not IO.FileAttributes.ReadOnly
        Next
        srcFiles7 = Nothing
    End Function
    ''' <summary>
    ''' For "border", each image whose border is 10 or 11 is flipped to the other value, and any
    ''' other border becomes feature. For example, borders 10, 11, 3 with feature 10 become 11, 10,
    ''' 10. Any other what sets every image's alignment to feature.
    ''' </summary>
    Public Function ImageCharacteristics(ByVal feature As Integer, ByVal what As String) As Boolean Implements IMCQuiz.ImageCharacteristics
        Dim i As Integer
        If what = "border" Then
            For i = 0 To Count - 1
                If m_Images(i).Border = 10 Then
                    m_Images(i).Border = 11
                ElseIf m_Images(i).Border = 11 Then
                    m_Images(i).Border = 10
                Else
                    m_Images(i).Border = feature
                End If
            Next i
        Else
            For i = 0 To Count - 1
                m_Images(i).Alignment = feature
            Next
        End If
        Return True
    End Function
    ''' <summary>
    ''' Copies Binary one character at a time. Characters collect 300 at a time in ItsChars, which
    ''' is flushed into Str; after 200 such flushes Str moves into MoreSTR. Appends are batched in
    ''' these two levels. The argument itself is not changed.
    ''' </summary>
    Function BinarytoString(ByRef Binary As String) As String
        Dim Str As String
        Dim MoreSTR As String
        Dim ItsChars As String
        Dim ItsCtr As Integer
        Dim ItsCtr2 As Integer
        Dim ChrBox As Integer

        ItsChars = ""
        Str = ""
        MoreSTR = ""
        ChrBox = 0
        ItsCtr = 0
        ItsCtr2 = 0

        ItsCtr = 1
        ItsCtr2 = 1
        ChrBox = 1

        Do While ItsCtr <= Len(Binary)
            ItsChars = ItsChars & Chr(Asc(Mid(Binary, ItsCtr, 1)))
            ItsCtr = ItsCtr + 1
            ChrBox = ChrBox + 1
            If ChrBox > 300 Then
                Str = Str & ItsChars
                ItsChars = ""

                ChrBox = 1
                ItsCtr2 = ItsCtr2 + 1
                If ItsCtr2 > 200 Then
                    MoreSTR = MoreSTR & Str
                    Str = ""

                    ItsCtr2 = 1
                End If

            End If
        Loop
        ' The pieces are joined oldest to newest, so the original order is kept. An empty input
        ' returns an empty string.
        BinarytoString = MoreSTR & Str & ItsChars
    End Function

#End Region
End Class
