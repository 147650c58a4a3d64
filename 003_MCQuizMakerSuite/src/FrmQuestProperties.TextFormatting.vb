' Turns text selected in the four editable boxes (QuestionTextBox1, QuestionTextBox2,
' ExplanationTextBox and FeedbackTextBox) into HTML. Each formatting button either wraps the
' selection in a tag pair or puts a tag in front of it. Every formatting handler checks the boxes
' in the same fixed order and edits each box that currently holds a selection, so one click can
' tag several boxes at once, and focus ends on the last box edited. Key presses and the
' feedback-clear button mark the question as unsaved through SaveChecker. Every text change,
' including the edits made by the formatting buttons, only hides the PictureBoxSaved indicator and
' leaves SaveChecker as it was.
Partial Public Class FrmQuestProperties
    Inherits System.Windows.Forms.Form

    'Messy superscript code starts
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' A box with no selection is skipped, so clicking with nothing selected anywhere changes
        ' nothing. A box keeps its selection while another box has focus, which is why each box is
        ' checked on its own.
        If QuestionTextBox1.SelectedText <> "" Then
            ' Assigning SelectedText replaces only the selected span, so selecting the 2 in x2
            ' gives x<SUP>2</SUP> and leaves the rest of the text where it was.
            QuestionTextBox1.SelectedText = "<SUP>" & QuestionTextBox1.SelectedText & "</SUP>"
            ' Focus returns to the edited box so the user can keep typing there, but any later box
            ' that is also edited takes focus after it.
            QuestionTextBox1.Focus()
        End If

        ' This is a separate If rather than an ElseIf, so selections left in both question boxes
        ' are both wrapped by the same click.
        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = "<SUP>" & QuestionTextBox2.SelectedText & "</SUP>"
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = "<SUP>" & ExplanationTextBox.SelectedText & "</SUP>"
            ExplanationTextBox.Focus()
        End If

        ' The feedback box is checked last, so whenever it has a selection it is the box that ends
        ' up with focus.
        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = "<SUP>" & FeedbackTextBox.SelectedText & "</SUP>"
            FeedbackTextBox.Focus()
        End If
    End Sub
    'messy superscript code ends


    'Code works
    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Only an opening <HR> is put in front of the selection and nothing is added after it.
        ' Selecting abc gives <HR>abc, and the selected text itself keeps no markup of its own.
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = ("<HR>" & QuestionTextBox1.SelectedText)
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<HR>" & QuestionTextBox2.SelectedText)
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<HR>" & ExplanationTextBox.SelectedText)
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<HR>" & FeedbackTextBox.SelectedText)
            FeedbackTextBox.Focus()
        End If
    End Sub

    'Code works
    Private Sub Button16_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' Chr(34) puts literal double quotes around the font list, so selecting Sum gives <font
        ' face="Times New Roman, MS Sans Serif">Sum</font>.
        If QuestionTextBox1.SelectedText <> "" Then
            QuestionTextBox1.SelectedText = ("<font face=" & Chr(34) & "Times New Roman, MS Sans Serif" & Chr(34) & ">" & QuestionTextBox1.SelectedText & "</font>")
            QuestionTextBox1.Focus()
        End If

        ' The same face string is repeated for each box, so a change to the font list must be made
        ' in all four places.
        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<font face=" & Chr(34) & "Times New Roman, MS Sans Serif" & Chr(34) & ">" & QuestionTextBox2.SelectedText & "</font>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<font face=" & Chr(34) & "Times New Roman, MS Sans Serif" & Chr(34) & ">" & ExplanationTextBox.SelectedText & "</font>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<font face=" & Chr(34) & "Times New Roman, MS Sans Serif" & Chr(34) & ">" & FeedbackTextBox.SelectedText & "</font>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    'Code works
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        ' Wraps the selection in a size-5 font tag, so selecting Note gives <font
        ' size=5>Note</font>.
        If QuestionTextBox1.SelectedText <> "" Then
            QuestionTextBox1.SelectedText = ("<font size=5>" & QuestionTextBox1.SelectedText & "</font>")
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<font size = 5>" & QuestionTextBox2.SelectedText & "</font>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<font size=5>" & ExplanationTextBox.SelectedText & "</font>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<font size=5>" & FeedbackTextBox.SelectedText & "</font>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    'code works
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        ' Bold wrapping: selecting word gives <B>word</B>. Nothing checks for markup that is
        ' already there, so clicking twice on the same text nests the tags as <B><B>word</B></B>.
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = ("<B>" & QuestionTextBox1.SelectedText & "</B>")
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<B>" & QuestionTextBox2.SelectedText & "</B>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<B>" & ExplanationTextBox.SelectedText & "</B>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<B>" & FeedbackTextBox.SelectedText & "</B>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    'code works
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ' Italic wrapping follows the bold pattern, using <I> and </I> around the selection.
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = ("<I>" & QuestionTextBox1.SelectedText & "</I>")
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<I>" & QuestionTextBox2.SelectedText & "</I>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<I>" & ExplanationTextBox.SelectedText & "</I>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<I>" & FeedbackTextBox.SelectedText & "</I>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    'code works
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        ' Underline wrapping follows the same pattern, using <U> and </U>.
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = ("<U>" & QuestionTextBox1.SelectedText & "</U>")
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<U>" & QuestionTextBox2.SelectedText & "</U>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<U>" & ExplanationTextBox.SelectedText & "</U>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<U>" & FeedbackTextBox.SelectedText & "</U>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    'Header 1....code works
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' The six heading buttons share one pattern, and only the level number in the tag pair
        ' changes from H1 to H6.
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = ("<H1>" & QuestionTextBox1.SelectedText & "</H1>")
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<H1>" & QuestionTextBox2.SelectedText & "</H1>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<H1>" & ExplanationTextBox.SelectedText & "</H1>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<H1>" & FeedbackTextBox.SelectedText & "</H1>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    'Header 2....code works
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Selecting Intro in any box gives <H2>Intro</H2>.
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = ("<H2>" & QuestionTextBox1.SelectedText & "</H2>")
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<H2>" & QuestionTextBox2.SelectedText & "</H2>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<H2>" & ExplanationTextBox.SelectedText & "</H2>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<H2>" & FeedbackTextBox.SelectedText & "</H2>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    'Header3 code works
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' The third level wraps as <H3>…</H3>.
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = ("<H3>" & QuestionTextBox1.SelectedText & "</H3>")
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<H3>" & QuestionTextBox2.SelectedText & "</H3>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<H3>" & ExplanationTextBox.SelectedText & "</H3>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<H3>" & FeedbackTextBox.SelectedText & "</H3>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    'Header4 code works
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' The fourth level wraps as <H4>…</H4>.
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = ("<H4>" & QuestionTextBox1.SelectedText & "</H4>")
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<H4>" & QuestionTextBox2.SelectedText & "</H4>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<H4>" & ExplanationTextBox.SelectedText & "</H4>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<H4>" & FeedbackTextBox.SelectedText & "</H4>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    'Header5 code works
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' The fifth level wraps as <H5>…</H5>.
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = ("<H5>" & QuestionTextBox1.SelectedText & "</H5>")
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<H5>" & QuestionTextBox2.SelectedText & "</H5>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<H5>" & ExplanationTextBox.SelectedText & "</H5>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<H5>" & FeedbackTextBox.SelectedText & "</H5>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    'Header6 code works
    Private Sub Button48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button48.Click
        ' The sixth level is wired to Button48 through the Handles clause, so this pairing must be
        ' kept if the buttons are rearranged.
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = ("<H6>" & QuestionTextBox1.SelectedText & "</H6>")
            QuestionTextBox1.Focus()
        End If

        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = ("<H6>" & QuestionTextBox2.SelectedText & "</H6>")
            QuestionTextBox2.Focus()
        End If

        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = ("<H6>" & ExplanationTextBox.SelectedText & "</H6>")
            ExplanationTextBox.Focus()
        End If

        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = ("<H6>" & FeedbackTextBox.SelectedText & "</H6>")
            FeedbackTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Empties the feedback box and marks the question as unsaved.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Set here by this handler because the TextChanged event raised by clearing the box only
        ' hides the indicator and never resets SaveChecker.
        SaveChecker = False
        PictureBoxSaved.Visible = False
        ' Clearing the text also raises FeedbackTextBox.TextChanged, which hides the indicator a
        ' second time. That is harmless.
        FeedbackTextBox.Text = ""
    End Sub

    Private Sub Button8_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

    End Sub

    ''' <summary>
    ''' Every KeyDown counts as an unsaved edit, including keys that leave the text unchanged, such
    ''' as arrow keys.
    ''' </summary>
    Private Sub FeedbackTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FeedbackTextBox.KeyDown
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub

    ''' <summary>
    ''' The second question box uses the same unsaved marking as the feedback box.
    ''' </summary>
    Private Sub QuestionTextBox2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles QuestionTextBox2.KeyDown
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub

    ''' <summary>
    ''' The first question box uses the same unsaved marking.
    ''' </summary>
    Private Sub QuestionTextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles QuestionTextBox1.KeyDown
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub

    ''' <summary>
    ''' The explanation box uses the same unsaved marking.
    ''' </summary>
    Private Sub ExplanationTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ExplanationTextBox.KeyDown
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub

    'Why do I need to key press separate from text changed? To distinguish between hyperlink text changed and cut and paste text changed, as cut and drop also produces a red exclamation point.
    Private Sub QuestionTextBox1_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuestionTextBox1.TextChanged
        ' This runs on every change, including the SelectedText assignments made by the formatting
        ' buttons. Formatting therefore hides the saved picture without changing SaveChecker.
        PictureBoxSaved.Visible = False
    End Sub

    ''' <summary>
    ''' The explanation box only hides the indicator here; it leaves SaveChecker to the KeyDown
    ''' handler.
    ''' </summary>
    Private Sub ExplanationTextBox_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExplanationTextBox.TextChanged
        PictureBoxSaved.Visible = False
    End Sub

    ''' <summary>
    ''' The second question box follows the same TextChanged rule of hiding the indicator only.
    ''' </summary>
    Private Sub QuestionTextBox2_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuestionTextBox2.TextChanged
        PictureBoxSaved.Visible = False
    End Sub

    ''' <summary>
    ''' The feedback box also runs this after Button4 clears it, on top of that handler's own hiding
    ''' of the picture.
    ''' </summary>
    Private Sub FeedbackTextBox_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedbackTextBox.TextChanged
        PictureBoxSaved.Visible = False
    End Sub

End Class
