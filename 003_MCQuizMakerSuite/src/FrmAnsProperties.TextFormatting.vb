' Supports the answer-properties form: it marks the selected answer correct or incorrect, wraps
' text selected in the two answer boxes and the tip box in HTML tags, and rescales or re-encodes
' images. The correctness handler reads and changes the shared quiz state
' (MCQuizObj.m_CorrectAnswer, AnsTips, PresQuestNumber, SelectedAnswer) and records an extra
' correct answer as a "*C*" marker in that answer's tip string. The edit handlers set SaveChecker
' to False, and the correctness handler sets blocker when it refuses a change. Each formatting
' button edits every one of the three boxes that has a non-empty selection, and focus ends on the
' last box it changed.
Imports System.Web
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Partial Public Class FrmAnsProperties
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents CorrectCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PBIncorrect As System.Windows.Forms.PictureBox
    Friend WithEvents AnswersTextBox1 As SearchableControls.SearchableTextBox
    Friend WithEvents AnswersTextBox2 As SearchableControls.SearchableTextBox
    Friend WithEvents AnswerTipTextBox As SearchableControls.SearchableTextBox

    ''' <summary>
    ''' Set to False by the checkbox handler and the text-change handlers whenever answer content is
    ''' edited on this form.
    ''' </summary>
    Private SaveChecker As Boolean

    ''' <summary>
    ''' Loads Filename and writes it to NewFilename in DesiredFormat. The format comes from the
    ''' argument and does not depend on either file extension.
    ''' </summary>
    Private Sub ConvertMyBMPImage(ByVal Filename As String, ByVal DesiredFormat As ImageFormat, ByVal NewFilename As String)
        Try
            ' Image.FromFile keeps the source file locked until the image is disposed, so the
            ' Using block releases that lock as soon as the save is done.
            Using SourceImage As Image = Image.FromFile(Filename)
                SourceImage.Save(NewFilename, DesiredFormat)
            End Using
        Catch ex As Exception
            ' Load and save failures are not handled here; they go to the caller.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Scales the image shown in PictureBox3 to exactly ImW by ImH pixels and saves it as ImageName
    ''' in UserTempFolder. It returns False if any step throws and True otherwise, including when
    ''' FileType matches none of the three handled codes and nothing is written.
    ''' </summary>
    Private Function ImageResizer2(ByVal ImageName As String, ByVal ImW As Integer, ByVal ImH As Integer, ByVal FileType As Integer) As Boolean
        Try
            ' Works on a copy of the displayed image rather than on any file. If PictureBox3 has
            ' no image, this throws and the function returns False.
            Dim OriginalImage As New Bitmap(PictureBox3.Image)
            Dim Gr As Graphics
            Dim NewHeight As Integer
            Dim ResizedImage As Bitmap
            Dim NewWidth As Integer
            Dim WidthValue As Integer = ImW
            Dim HeightValue As Integer = ImH

            NewWidth = CInt(Val(WidthValue))
            NewHeight = CInt(Val(HeightValue))

            ' The target size is used as given, so the aspect ratio is kept only if the caller
            ' passes proportional values. For example, 800x600 scaled to 400x400 comes out
            ' squashed vertically.
            ResizedImage = New Bitmap(NewWidth, NewHeight)
            Gr = Graphics.FromImage(ResizedImage)
            Gr.InterpolationMode = InterpolationMode.HighQualityBicubic
            ' The whole source rectangle is drawn into the whole target rectangle, with bicubic
            ' interpolation smoothing the rescale.
            Gr.DrawImage(OriginalImage, New Rectangle(0, 0, NewWidth, NewHeight), New Rectangle(0, 0, OriginalImage.Width, OriginalImage.Height), GraphicsUnit.Pixel)
            Gr.Dispose()

            ' Any existing file of that name is removed first, so the save writes a fresh file in
            ' its place.
            If My.Computer.FileSystem.FileExists(UserTempFolder & "\" & ImageName) Then
                My.Computer.FileSystem.DeleteFile(UserTempFolder & "\" & ImageName)
            End If

            ' FileType codes: 1 saves JPEG, 2 saves GIF, 3 saves BMP. Any other value skips
            ' saving.
            If FileType = 1 Then
                ResizedImage.Save(UserTempFolder & "\" & ImageName, ImageFormat.Jpeg)
            End If
            If FileType = 2 Then
                ResizedImage.Save(UserTempFolder & "\" & ImageName, ImageFormat.Gif)
            End If
            If FileType = 3 Then
                ResizedImage.Save(UserTempFolder & "\" & ImageName, ImageFormat.Bmp)
            End If

            OriginalImage.Dispose()
            ResizedImage.Dispose()
        Catch ex As Exception
            ' Any exception, including a zero or negative size or a save error, is reported only
            ' as False.
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Runs on Click, after the checkbox has already toggled itself. The current state is read from
    ''' PBCorrect.Visible rather than from Checked, and Checked is set again at the end so it
    ''' matches the icons.
    ''' </summary>
    Private Sub CorrectCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles CorrectCheckBox.Click

        SaveChecker = False

        ' Branch taken when the answer is currently shown as correct, so this click is an attempt
        ' to mark it incorrect.
        If PBCorrect.Visible = True Then

            ' Tests whether the 1-based answer number appears as text within the question's
            ' correct-answer value. Str(1) gives " 1", hence the Trim. With SelectedAnswer = 0 and
            ' a correct answer of 1, "1" is found, so the change is refused.
            If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), Trim(Str(SelectedAnswer + 1))) <> 0 Then

                Dim MesStri1 As String = "This primary answer property can only be modified in the main authoring screen."

                If LangChoiceInterface = "de" Then
                    MesStri1 = "Diese Antwort kann nur im Hauptprogramm geändert werden"
                End If

                Call MsgBox(MesStri1)
                ' blocker is set just before Checked is forced back to True, so the refused click
                ' leaves the checkbox ticked.
                blocker = True
                CorrectCheckBox.Checked = True
                Exit Sub
            End If

            ' A non-primary answer is switched to incorrect here: the icons swap and the label is
            ' changed to the incorrect wording, in English or German.
            PBCorrect.Visible = False
            PBIncorrect.Visible = True
            CorrectCheckBox.Text = "This answer is incorrect"

            If LangChoiceInterface = "de" Then
                CorrectCheckBox.Text = "Diese Antwort ist falsch"
            End If

        Else

            ' Branch taken when the answer is currently shown as incorrect, so it becomes correct.
            ' The label then says whether it is the primary answer or an additional one.
            PBCorrect.Visible = True
            PBIncorrect.Visible = False

            If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), Trim(Str(SelectedAnswer + 1))) <> 0 Then
                CorrectCheckBox.Text = "This is your primary correct answer"
                If LangChoiceInterface = "de" Then
                    CorrectCheckBox.Text = "Diese Antwort ist absolut richtig"
                End If
            Else
                CorrectCheckBox.Text = "This is an additional correct answer"
                If LangChoiceInterface = "de" Then
                    CorrectCheckBox.Text = "Diese Antwort ist auch richtig"
                End If
            End If
        End If

        ' This is a numeric equality test, unlike the substring test above. A correct answer other
        ' than the primary one gets "*C*" appended to its tip. With SelectedAnswer = 2 and a
        ' primary answer of 1, 3 <> 1, so tip "See page 4" becomes "See page 4*C*".
        If PBCorrect.Visible = True And _
            MCQuizObj.m_CorrectAnswer(PresQuestNumber) <> SelectedAnswer + 1 Then

            ' Appends only when no marker is present, so repeated toggling never stacks "*C*"
            ' markers.
            If InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*C*") = 0 Then
                AnsTips(SelectedAnswer, PresQuestNumber) = AnsTips(SelectedAnswer, PresQuestNumber) & "*C*"
            End If

        End If

        ' On becoming incorrect, every "*C*" occurrence is stripped from the tip. For example,
        ' "See page 4*C*" goes back to "See page 4".
        If PBCorrect.Visible = False AndAlso _
            Not InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*C*") = 0 Then

            AnsTips(SelectedAnswer, PresQuestNumber) = Replace(AnsTips(SelectedAnswer, PresQuestNumber), "*C*", "")

        End If

        ' Makes Checked match the icon state that was just set, overriding the toggle the click
        ' already made.
        If PBCorrect.Visible = False Then
            CorrectCheckBox.Checked = False
        End If

        If PBCorrect.Visible = True Then
            CorrectCheckBox.Checked = True
        End If


    End Sub

    ''' <summary>
    ''' Set to True only in the branch where a primary-answer change is refused, just before the
    ''' checkbox is re-checked from code.
    ''' </summary>
    Private blocker As Boolean

    ''' <summary>
    ''' Each of these three text-change handlers only sets SaveChecker to False, so any text edit is
    ''' reflected in that flag.
    ''' </summary>
    Private Sub AnswersTextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SaveChecker = False
    End Sub

    Private Sub AnswerTipTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SaveChecker = False

    End Sub

    Private Sub AnswersTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SaveChecker = False
    End Sub


    ''' <summary>
    ''' Opens properties.chm from the application's startup folder.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Help.ShowHelp(Me, Application.StartupPath & "\properties.chm")

    End Sub

    ''' <summary>
    ''' Only AnswersTextBox1 is edited here, with a font tag whose face attribute is empty. Nothing
    ''' happens when no text is selected.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Me.AnswersTextBox1.SelectedText = "" Then
            Exit Sub
        Else
            Me.AnswersTextBox1.SelectedText = "<font face="""">" & Me.AnswersTextBox1.SelectedText & "</font>"
            Me.AnswersTextBox1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Sets the first pattern used by all buttons below: for each box with a non-empty selection,
    ''' the selection is replaced by the same text wrapped in markup, here a red font tag. Assigning
    ''' SelectedText replaces the selection in place, so "cat" becomes &lt;font
    ''' color="Red"&gt;cat&lt;/font&gt;.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<font color=""Red"">" & Me.AnswersTextBox1.SelectedText & "</font>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<font color=""Red"">" & Me.AnswersTextBox2.SelectedText & "</font>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<font color=""Red"">" & Me.AnswerTipTextBox.SelectedText & "</font>"
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Inserts a non-breaking space entity in front of each selection; the selected text itself is
    ''' kept unchanged.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "&nbsp;" & Me.AnswersTextBox1.SelectedText
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "&nbsp;" & Me.AnswersTextBox2.SelectedText
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "&nbsp;" & Me.AnswerTipTextBox.SelectedText
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Puts a line-break tag in front of each selection rather than wrapping it, so the text starts
    ''' on a new line when shown as HTML.
    ''' </summary>
    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<BR>" & Me.AnswersTextBox1.SelectedText
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<BR>" & Me.AnswersTextBox2.SelectedText
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<BR>" & Me.AnswerTipTextBox.SelectedText
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps each selection in center tags.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<center>" & Me.AnswersTextBox1.SelectedText & "</center>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<center>" & Me.AnswersTextBox2.SelectedText & "</center>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<center>" & Me.AnswerTipTextBox.SelectedText & "</center>"
            Me.AnswerTipTextBox.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Wraps each selection in an HTML comment, so the text stays in the stored string but is not
    ''' rendered.
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<!--" & Me.AnswersTextBox1.SelectedText & "-->"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<!--" & Me.AnswersTextBox2.SelectedText & "-->"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<!--" & Me.AnswerTipTextBox.SelectedText & "-->"
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps each selection in subscript tags. Selecting "2" in "H2O" gives
    ''' H&lt;SUB&gt;2&lt;/SUB&gt;O.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<SUB>" & Me.AnswersTextBox1.SelectedText & "</SUB>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<SUB>" & Me.AnswersTextBox2.SelectedText & "</SUB>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<SUB>" & Me.AnswerTipTextBox.SelectedText & "</SUB>"
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps each selection in superscript tags. Selecting "2" in "x2" gives
    ''' x&lt;SUP&gt;2&lt;/SUP&gt;.
    ''' </summary>
    Private Sub Button66_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button66.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<SUP>" & Me.AnswersTextBox1.SelectedText & "</SUP>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<SUP>" & Me.AnswersTextBox2.SelectedText & "</SUP>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<SUP>" & Me.AnswerTipTextBox.SelectedText & "</SUP>"
            Me.AnswerTipTextBox.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Puts a horizontal-rule tag in front of each selection, so a line is drawn above that text.
    ''' </summary>
    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<HR>" & Me.AnswersTextBox1.SelectedText
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<HR>" & Me.AnswersTextBox2.SelectedText
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<HR>" & Me.AnswerTipTextBox.SelectedText
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps each selection in a font tag listing two face names. An HTML renderer uses the first
    ''' name that is installed.
    ''' </summary>
    Private Sub Button16_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click

        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<font face=""Times New Roman, MS Sans Serif"">" & Me.AnswersTextBox1.SelectedText & "</font>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<font face=""Times New Roman, MS Sans Serif"">" & Me.AnswersTextBox2.SelectedText & "</font>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<font face=""Times New Roman, MS Sans Serif"">" & Me.AnswerTipTextBox.SelectedText & "</font>"
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps each selection in a size-5 font tag. The tag is spelled slightly differently for the
    ''' second answer box, but the attribute value is the same.
    ''' </summary>
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<font size=5>" & Me.AnswersTextBox1.SelectedText & "</font>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<font size = 5>" & Me.AnswersTextBox2.SelectedText & "</font>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<font size=5>" & Me.AnswerTipTextBox.SelectedText & "</font>"
            Me.AnswerTipTextBox.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Wraps each selection in bold tags.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<B>" & Me.AnswersTextBox1.SelectedText & "</B>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<B>" & Me.AnswersTextBox2.SelectedText & "</B>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<B>" & Me.AnswerTipTextBox.SelectedText & "</B>"
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps each selection in italic tags.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<I>" & Me.AnswersTextBox1.SelectedText & "</I>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<I>" & Me.AnswersTextBox2.SelectedText & "</I>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<I>" & Me.AnswerTipTextBox.SelectedText & "</I>"
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps each selection in underline tags.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<U>" & Me.AnswersTextBox1.SelectedText & "</U>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<U>" & Me.AnswersTextBox2.SelectedText & "</U>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<U>" & Me.AnswerTipTextBox.SelectedText & "</U>"
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps each selection in level-1 heading tags, which makes the text a block of its own when
    ''' rendered.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<H1>" & Me.AnswersTextBox1.SelectedText & "</H1>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<H1>" & Me.AnswersTextBox2.SelectedText & "</H1>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<H1>" & Me.AnswerTipTextBox.SelectedText & "</H1>"
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps each selection in level-2 heading tags, the same way as the level-1 button.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If Me.AnswersTextBox1.SelectedText <> "" Then
            Me.AnswersTextBox1.SelectedText = "<H2>" & Me.AnswersTextBox1.SelectedText & "</H2>"
            Me.AnswersTextBox1.Focus()
        End If
        If Me.AnswersTextBox2.SelectedText <> "" Then
            Me.AnswersTextBox2.SelectedText = "<H2>" & Me.AnswersTextBox2.SelectedText & "</H2>"
            Me.AnswersTextBox2.Focus()
        End If
        If Me.AnswerTipTextBox.SelectedText <> "" Then
            Me.AnswerTipTextBox.SelectedText = "<H2>" & Me.AnswerTipTextBox.SelectedText & "</H2>"
            Me.AnswerTipTextBox.Focus()
        End If
    End Sub

End Class
