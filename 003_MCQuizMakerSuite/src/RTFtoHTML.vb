' Converts the formatted text of a RichTextBox into a tagged string in which bold runs become
' Question elements and italic runs become numbered Answer elements. RTF is loaded through the rtf
' property into a private RichTextBox. Reading html runs GetHtml, which walks the text one
' character at a time, reads each character's font style through a one-character selection, and
' advances a progress bar on ImportWizard2. Helper functions turn colours and fonts into CSS-style
' strings and drop font styles a family does not offer.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System
Public Class RTFtoHTML
    'Property locals
    Private ReturnString As String = ""
    ''' <summary>
    ''' Holds the loaded RTF; its Select and SelectionFont give the style of each single character
    ''' during conversion.
    ''' </summary>
    Private _rtfSource As New System.Windows.Forms.RichTextBox

    Public Property rtf() As String
        Get
            Return _rtfSource.Rtf
        End Get
        Set(ByVal value As String)
            _rtfSource.Rtf = value
        End Set
    End Property

    Public ReadOnly Property html() As String
        Get
            GetHtml()
            ' ReturnString is set only when GetHtml runs to the end, so after an early exit on
            ' bold-italic text the previous value, initially empty, is returned.
            Return ReturnString
        End Get
    End Property

    ''' <summary>
    ''' Named colours give their lowercase name. Other colours give an ARGB hex Name such as
    ''' ff1a2b3c, which is cut to its last six digits, giving #1a2b3c.
    ''' </summary>
    Private Function HtmlColorFromColor(ByRef clr As Color) As String
        Dim sRet As String = ""
        If clr.IsNamedColor Then
            sRet = clr.Name.ToLower
        Else
            sRet = clr.Name
            If sRet.Length > 6 Then
                sRet = sRet.Substring(sRet.Length - 6, 6)
            End If
            sRet = "#" & sRet
        End If
        Return sRet
    End Function

    ''' <summary>
    ''' Builds a CSS font shorthand of style, variant, weight, size/line-height and family; a bold
    ''' 12 point Arial font gives "normal normal bold 12pt/normal Arial".
    ''' </summary>
    Private Function HtmlFontStyleFromFont(ByRef fnt As Font) As String
        Dim sRet As String = ""
        If fnt.Italic Then
            sRet &= "italic "
        Else
            sRet &= "normal "
        End If
        sRet &= "normal "
        If fnt.Bold Then
            sRet &= "bold "
        Else
            sRet &= "normal "
        End If
        sRet &= fnt.SizeInPoints & "pt/normal "
        sRet &= fnt.FontFamily.Name
        Return sRet
    End Function

    ''' <summary>
    ''' Example: for "Q?", two line feeds, then "A", with Q? bold and A italic, the output is
    ''' &lt;Question&gt;Q?&lt;/Question&gt;&lt;Answer0&gt;A&lt;/Answer0&gt;.
    ''' </summary>
    Public Function GetHtml() As String
        ' Both flags hold 0 or 1. Later comparisons with False work because False converts to 0.
        Dim QuestionStarted As Integer = 0
        Dim AnswerStarted As Integer = 0
        ' Starts at -1 so the first question raises it to 0, and that question's answers are
        ' tagged Answer0.
        Dim Questioncounter As Integer = -1
        ' Set True when a question closes and False when an answer closes, so it is still True if
        ' a new question opens with no answer in between.
        Dim bAnswersAdded As Boolean = False
        Dim Result As String = ""
        Dim caFontColor As Color = Color.Black
        Dim qaFontColor As Color = Color.Black
        Dim Alignment As HorizontalAlignment = HorizontalAlignment.Left

        Dim i As Integer = 0
        Dim style As FontStyle
        Dim ia As FontStyle
        ' Math.Max keeps the maximum at 0 for empty text instead of -1.
        ImportWizard2.ProgressBar1.Maximum = Math.Max(0, Me._rtfSource.Text.Length - 1)
        ImportWizard2.ProgressBar1.Minimum = 0
        Dim myStyle As FontStyle
        ' A first pass rejects the whole input if any character is exactly bold plus italic,
        ' before anything is built.
        For i = 0 To Me._rtfSource.Text.Length - 1
            Me._rtfSource.Select(i, 1)
            myStyle = Me._rtfSource.SelectionFont.Style
            If myStyle = (FontStyle.Bold Or FontStyle.Italic) Then
                MsgBox("Some of the text in your file is marked as both Bold AND Italics." & vbCrLf & _
                        "Please correct the entries and make sure that" & vbCrLf & _
                        "only your questions are in bold text and only your answers in italics!")
                ' Exits with a return value of Nothing and leaves ReturnString unchanged.
                Exit Function
            End If
        Next
        For i = 0 To Me._rtfSource.Text.Length - 1
            Me._rtfSource.Select(i, 1)


            ' Guards Substring(i, 2), so the last two characters are never tested as a pair.
            If i + 1 < Me._rtfSource.Text.Length - 1 Then
                ' Drops the first of two adjacent spaces, so a run of spaces collapses to one.
                If Me._rtfSource.Text.Substring(i, 2) = "  " Then
                    GoTo skipit
                ElseIf Me._rtfSource.Text.Substring(i, 1) = Chr(10) And Me._rtfSource.Text.Substring(i + 1, 1) = Chr(10) Then

                    ' A blank line (two line feeds) closes whichever question or answer is open.
                    If QuestionStarted = 1 Then
                        QuestionStarted = 0
                        Result &= "</Question>"
                        bAnswersAdded = True

                    End If
                    If AnswerStarted = 1 Then
                        AnswerStarted = 0
                        Result &= "</Answer" & Trim(Str(Questioncounter)) & ">"
                        bAnswersAdded = False
                    End If
                    GoTo skipit
                End If
            End If

            ' Single line feeds are never copied to the output.
            If Me._rtfSource.Text.Substring(i, 1) = Chr(10) Then GoTo skipit
            style = Me._rtfSource.SelectionFont.Style

            ' Any style that includes bold, with or without italic or underline, starts a
            ' question.
            If i = 0 And QuestionStarted = False And (style = FontStyle.Bold Or style = (FontStyle.Bold Or FontStyle.Italic) Or style = (FontStyle.Bold Or FontStyle.Underline) Or style = (FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)) Then
                Result &= "<Question>"
                Questioncounter += 1
                QuestionStarted = 1
                ia = style
                style = Me._rtfSource.SelectionFont.Style
            ElseIf i = 0 Then
                GoTo AllDone
            ElseIf i <> 0 Then
                If QuestionStarted = False And (style = FontStyle.Bold Or style = (FontStyle.Bold Or FontStyle.Italic) Or style = (FontStyle.Bold Or FontStyle.Underline) Or style = (FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)) Then
                    ' The message is only a warning; the new question is still opened.
                    If bAnswersAdded Then
                        MsgBox("One of your questions has no answers!" & vbCrLf & _
                            "Please make sure that at least one answer" & vbCrLf & _
                            "for each question is available" & vbCrLf & _
                            "and that it is clearly marked in italics.")
                    End If
                    QuestionStarted = 1

                    Result &= "<Question>"
                    Questioncounter += 1
                ElseIf QuestionStarted = 1 And style = FontStyle.Bold Then
                    GoTo AllDone
                ElseIf QuestionStarted = 1 And Me._rtfSource.SelectionFont.Style <> FontStyle.Bold Then
                    Select Case style
                        Case (FontStyle.Bold Or FontStyle.Italic)
                            GoTo AllDone

                        Case (FontStyle.Bold Or FontStyle.Underline)
                            GoTo AllDone

                        Case (FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)
                            GoTo AllDone

                        Case Else
                            QuestionStarted = 0
                            Result &= "</Question>"
                            bAnswersAdded = True
                    End Select

                ElseIf i = 0 And AnswerStarted = 0 And (style = FontStyle.Italic Or style = (FontStyle.Bold Or FontStyle.Italic) Or style = (FontStyle.Italic Or FontStyle.Underline) Or style = (FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)) Then
                    If Me._rtfSource.Text.Substring(i, 1) = " " Then
                        GoTo AllDone
                    End If
                    Result &= "<Answer" & Trim(Str(Questioncounter)) & ">"
                    AnswerStarted = 1
                    ia = style
                    style = Me._rtfSource.SelectionFont.Style
                ElseIf i <> 0 Then

                    ' Reached only when no question is open and the character carries none of the
                    ' bold styles.
                    If AnswerStarted = False And Me._rtfSource.SelectionFont.Style = FontStyle.Italic Then
                        ' Spaces before an answer are copied outside the Answer tag, and the next
                        ' italic character opens it.
                        If Me._rtfSource.Text.Substring(i, 1) = " " Then
                            GoTo AllDone
                        End If
                        AnswerStarted = 1
                        Result &= "<Answer" & Trim(Str(Questioncounter)) & ">"
                    ElseIf AnswerStarted = 1 And style = FontStyle.Italic Then
                        GoTo AllDone
                    ElseIf AnswerStarted = 1 And Me._rtfSource.SelectionFont.Style <> FontStyle.Italic Then
                        ' Italic combined with bold or underline keeps the answer open; any other
                        ' style closes it and is copied after the closing tag.
                        Select Case style
                            Case (FontStyle.Bold Or FontStyle.Italic)
                                GoTo AllDone
                            Case (FontStyle.Italic Or FontStyle.Underline)
                                GoTo AllDone
                            Case (FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)
                                GoTo AllDone
                            Case Else
                                AnswerStarted = 0
                                Result &= "</Answer" & Trim(Str(Questioncounter)) & ">"
                                bAnswersAdded = False
                        End Select
                    Else
                        ' Text outside any question or answer that is not italic is dropped.
                        GoTo skipit
                    End If
                End If

            End If
AllDone:
            Result &= Me._rtfSource.Text.Substring(i, 1)
skipit:
            ' Stops at the maximum so the bar value never goes out of range.
            If ImportWizard2.ProgressBar1.Value < Me._rtfSource.Text.Length - 1 Then
                ImportWizard2.ProgressBar1.Value += 1
                ImportWizard2.ProgressBar1.Refresh()

            End If

        Next


        ' Only an answer left open at the end is closed here; an open question gets no closing
        ' tag.
        If AnswerStarted = 1 Then Result &= "</Answer" & Trim(Str(Questioncounter)) & ">"

        ReturnString = Result
        Result = Result.Replace(Convert.ToChar(10), "<br />")
        Return Result
    End Function
    ''' <summary>
    ''' Clears each bold, italic, underline or strikeout flag that the family reports as
    ''' unavailable. For example, bold plus italic on a family with no italic face returns bold
    ''' only.
    ''' </summary>
    Function GetSafeStyleForFontFamily(ByVal fontFam As FontFamily, ByVal style As FontStyle) As FontStyle

        ' Regular is always supported. If a family supports more than
        ' one style, however, Regular may not be supported. Therefore,
        ' if it is not supported and surfaced to the user, it will
        ' result in a thrown exception. Therefore, do not allow it as
        ' an acceptable style.

        If ((style And FontStyle.Regular) = 0) _
            AndAlso (Not fontFam.IsStyleAvailable(FontStyle.Regular)) Then
            style = style And (Not FontStyle.Regular)
        End If

        ' Rather than throwing an exception to the user attempting to
        ' set a style on a text object, only allow valid styles. If the
        ' Font does not support the style, remove it.
        If ((style And FontStyle.Bold) = FontStyle.Bold) _
            AndAlso (Not fontFam.IsStyleAvailable(FontStyle.Bold)) Then
            style = style And (Not FontStyle.Bold)
        End If

        If ((style And FontStyle.Italic) = FontStyle.Italic) _
            AndAlso (Not fontFam.IsStyleAvailable(FontStyle.Italic)) Then
            style = style And (Not FontStyle.Italic)
        End If

        If ((style And FontStyle.Underline) = FontStyle.Underline) _
            AndAlso (Not fontFam.IsStyleAvailable(FontStyle.Underline)) Then
            style = style And (Not FontStyle.Underline)
        End If

        If ((style And FontStyle.Strikeout) = FontStyle.Strikeout) _
            AndAlso (Not fontFam.IsStyleAvailable(FontStyle.Strikeout)) Then
            style = style And (Not FontStyle.Strikeout)
        End If

        Return style
    End Function
End Class
