' Wraps the selected text in the two answer boxes and the tip box in HTML heading tags, H3 through
' H6, one button per level. Edits to those boxes, by typing or by any text change including a
' wrap, clear the shared SaveChecker flag and hide a picture: PictureBox4 for the first answer
' box, PictureBox5 for the second box and the tip box. A help button opens a compiled help file
' from the application folder.
Partial Public Class FrmAnsProperties
    Inherits System.Windows.Forms.Form

#Region "Shortcut Buttons"

    ''' <summary>
    ''' Each of the three boxes is checked on its own, so if several hold a selection, all of them
    ''' are wrapped and focus ends on the last one wrapped. An empty selection leaves a box
    ''' unchanged. Selecting "Intro" and clicking gives "&lt;H3&gt;Intro&lt;/H3&gt;".
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If AnswersTextBox1.SelectedText <> "" Then
            AnswersTextBox1.SelectedText = "<H3>" & AnswersTextBox1.SelectedText & "</H3>"
            AnswersTextBox1.Focus()
        End If

        If AnswersTextBox2.SelectedText <> "" Then
            AnswersTextBox2.SelectedText = "<H3>" & AnswersTextBox2.SelectedText & "</H3>"
            AnswersTextBox2.Focus()
        End If

        If AnswerTipTextBox.SelectedText <> "" Then
            AnswerTipTextBox.SelectedText = "<H3>" & AnswerTipTextBox.SelectedText & "</H3>"
            AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same three-box pass as the H3 button, with H4 tags.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If AnswersTextBox1.SelectedText <> "" Then
            AnswersTextBox1.SelectedText = "<H4>" & AnswersTextBox1.SelectedText & "</H4>"
            AnswersTextBox1.Focus()
        End If

        If AnswersTextBox2.SelectedText <> "" Then
            AnswersTextBox2.SelectedText = "<H4>" & AnswersTextBox2.SelectedText & "</H4>"
            AnswersTextBox2.Focus()
        End If

        If AnswerTipTextBox.SelectedText <> "" Then
            AnswerTipTextBox.SelectedText = "<H4>" & AnswerTipTextBox.SelectedText & "</H4>"
            AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same three-box pass, with H5 tags.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        If AnswersTextBox1.SelectedText <> "" Then
            AnswersTextBox1.SelectedText = "<H5>" & AnswersTextBox1.SelectedText & "</H5>"
            AnswersTextBox1.Focus()
        End If

        If AnswersTextBox2.SelectedText <> "" Then
            AnswersTextBox2.SelectedText = "<H5>" & AnswersTextBox2.SelectedText & "</H5>"
            AnswersTextBox2.Focus()
        End If

        If AnswerTipTextBox.SelectedText <> "" Then
            AnswerTipTextBox.SelectedText = "<H5>" & AnswerTipTextBox.SelectedText & "</H5>"
            AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same three-box pass, with H6 tags.
    ''' </summary>
    Private Sub Button48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button48.Click
        If AnswersTextBox1.SelectedText <> "" Then
            AnswersTextBox1.SelectedText = "<H6>" & AnswersTextBox1.SelectedText & "</H6>"
            AnswersTextBox1.Focus()
        End If

        If AnswersTextBox2.SelectedText <> "" Then
            AnswersTextBox2.SelectedText = "<H6>" & AnswersTextBox2.SelectedText & "</H6>"
            AnswersTextBox2.Focus()
        End If

        If AnswerTipTextBox.SelectedText <> "" Then
            AnswerTipTextBox.SelectedText = "<H6>" & AnswerTipTextBox.SelectedText & "</H6>"
            AnswerTipTextBox.Focus()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' KeyDown fires for every key, including arrows and Shift, so even moving the caret clears
    ''' SaveChecker.
    ''' </summary>
    Private Sub AnswersTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswersTextBox1.KeyDown
        PictureBox4.Visible = False
        SaveChecker = False
    End Sub

    Private Sub AnswersTextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswersTextBox2.KeyDown
        PictureBox5.Visible = False
        SaveChecker = False
    End Sub

    Private Sub AnswerTipTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswerTipTextBox.KeyDown
        PictureBox5.Visible = False
        SaveChecker = False
    End Sub

    ''' <summary>
    ''' Assigning SelectedText in the heading buttons raises TextChanged, so a wrap clears
    ''' SaveChecker the same way typing does. This also catches pasted text, which fires no KeyDown.
    ''' </summary>
    Private Sub AnswersTextBox2_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnswersTextBox2.TextChanged
        PictureBox5.Visible = False
        SaveChecker = False
    End Sub

    Private Sub AnswerTipTextBox_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnswerTipTextBox.TextChanged
        PictureBox5.Visible = False
        SaveChecker = False
    End Sub

    Private Sub AnswersTextBox1_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnswersTextBox1.TextChanged
        PictureBox4.Visible = False
        SaveChecker = False
    End Sub

#Region "Help Button"

    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The help file is looked up next to the running executable, through
        ' Application.StartupPath.
        Help.ShowHelp(Me, Application.StartupPath & "\MQHelp.chm")
    End Sub

#End Region

End Class
