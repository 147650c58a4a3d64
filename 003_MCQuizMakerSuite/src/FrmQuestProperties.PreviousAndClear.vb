' Handles the question properties form's backward navigation, the removal of every property from a
' question, image rescaling and format conversion, and buttons that insert HTML markup into the
' question, explanation and feedback text boxes. Moving back loads the previous question's text,
' picture, feedback and critical flag from MCQuizObj and shared form state, takes backups, then
' marks the question as saved. SaveChecker ties the pieces together: edits and checkbox changes
' set it False, and btnPrevious_Click asks to save or restore before leaving a question while it
' is False. Removing all properties writes the cleared state through PictureSaveRoutine and
' HintSaveRoutine.
Imports SearchableControls

Partial Public Class FrmQuestProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reset to "f.gif" by BtnRemoveAll_Click, the same no-picture marker the navigation code tests
    ''' SelectedPictureName against.
    ''' </summary>
    Private SelectedTipPictureName As String
    Private SelectedTipImageName As String
    ''' <summary>
    ''' Cleared to an empty string when all properties of the question are removed.
    ''' </summary>
    Private GotHintText As String


    ''' <summary>
    ''' Steps to the previous question: settles unsaved changes first, relabels the form, reloads
    ''' question text, picture, feedback and critical flag, then takes backups and marks the state
    ''' as saved.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Dim User_Anweisung As DialogResult
        Dim mOrg, mBst As String
        Dim image As Image
        ' Index 0 is the first question, so there is nothing before it and nothing changes.
        If PresQuestNumber = 0 Then Exit Sub
        ' With unsaved edits the user chooses: Yes saves through PictureSaveRoutine, any other
        ' answer calls RestoreBackups, and the move goes ahead in both cases.
        If (SaveChecker = False) Then
            User_Anweisung = MsgBox(TextLang, MsgBoxStyle.YesNo)
            Select Case User_Anweisung
                Case DialogResult.Yes
                    Call PictureSaveRoutine()
                Case Else
                    RestoreBackups()
            End Select
        End If

        PresQuestNumber = PresQuestNumber - 1
        ' Str puts a leading space before positive numbers, so index 2 shows as "Properties for
        ' question 3" without an explicit space.
        Me.Text = "Properties for question " + Str(PresQuestNumber + 1)

        ' Only German is handled here; any other LangChoiceInterface value keeps the English title
        ' just set.
        If LangChoiceInterface = "de" Then
            Me.Text = "Eigenschaften für Frage " + Str(PresQuestNumber + 1)
            TextLang = "Änderungen speichern ...?"
            Label1.Text = "Bildgröße"
            RadioButton1.Text = "Groß"
            RadioButton2.Text = "Mittel"
            RadioButton3.Text = "Klein"
            RadioButton4.Text = "Diese Größe behalten"
            btnBrowserForImage.Text = "Bild hinzufügen"
            btnExplanatiomDelete.Text = "Erklärung löschen"
            btnSave.Text = "Speichern"
            btnRemoveImage.Text = "Bild löschen"
            btnExit.Text = "Beenden"
            BtnFeedbackDelete.Text = "Feedback löschen"
            Button5.Text = "Hilfe"
            TabPage1.Text = "Erklärung hinzufügen"
            TabPage2.Text = "Feedback hinzufügen"
            Label6.Text = "Frage"
            Label7.Text = "Erklärung"
            btnPrevious.Text = "Vorherige "
            btnNext.Text = "Nächste"
            lblQuestion.Text = "Frage"
            lblFeedback.Text = "Feedback"
        End If


        ' LabelHide and the size radio buttons stay visible unless a picture loads below, so they
        ' remain shown when there is no picture or loading fails.
        LabelHide.Visible = True


        QuestionTextBox1.Text = MCQuizObj.Question(PresQuestNumber)
        QuestionTextBox2.Text = MCQuizObj.Question(PresQuestNumber)
        mOrg = MCQuizObj.Question(PresQuestNumber)
        ' Stored text uses bare line feeds; a multiline TextBox needs CR LF to show the breaks, so
        ' both boxes get the converted text.
        mBst = Replace(mOrg, Chr(10), Chr(13) & Chr(10))
        QuestionTextBox1.Text = mBst
        QuestionTextBox2.Text = mBst
        ' The backups hold the text in its converted CR LF form, matching what the boxes show.
        BackupString2 = QuestionTextBox1.Text
        BackupString3 = QuestionTextBox2.Text
        Panel1.Visible = True 'RadioButtons

        ' The name is reduced to its file part below, so the image is always looked up in
        ' UserProjectsFolder/Resources/Images, whatever folder GetPictureName includes.
        SelectedPictureName = GetPictureName()

        Try
            ' "f.gif" marks a question without a picture. When PictureSizeMarker is False, the
            ' preview box is resized to the image and "keep this size" is selected; otherwise the
            ' box keeps its current size.
            If SelectedPictureName = "f.gif" = False And (PictureSizeMarker = False) = True Then
                SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
                image = GetImageFromFile(UserProjectsFolder + "/Resources" + "/" + "Images" + "/" + SelectedPictureName)
                PictureBox2.Height = image.Height
                PictureBox2.Width = image.Width
                PictureHeight = image.Height
                PictureWidth = image.Width
                ' Label3 shows the size clamped to 600 x 400: an 800 x 300 image matches only the
                ' third test and shows "(600 x 300)"; 500 x 450 shows "(500 x 400)". Between them
                ' the four tests cover every integer size.
                If (image.Height > 400) And (image.Width > 600) = True Then
                    Label3.Text = "(600 x 400)"
                End If
                If (image.Height > 400) And (image.Width < 601) = True Then
                    Label3.Text = "(" + Trim(Str(image.Width)) + " x 400)"
                End If
                If (image.Height < 401) And (image.Width > 600) = True Then
                    Label3.Text = "(600 x " + Trim(Str(image.Height)) + ")"
                End If
                If ((image.Height < 401) And (image.Width < 601) = True) = True Then
                    Label3.Text = "(" + Trim(Str(image.Width)) + " x " + Trim(Str(image.Height)) + ")"
                End If
                ' The preview box is capped at 268 x 174 whatever the image size; PictureHeight
                ' and PictureWidth above keep the real dimensions.
                If image.Height > 174 Then
                    PictureBox2.Height = 174
                End If
                If image.Width > 268 Then
                    PictureBox2.Width = 268
                End If
                ' The picture box shows the image loaded above.
                If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
                PictureBox2.Image = image
                RadioButton4.Checked = True
                Label3.Visible = True
                Panel1.Visible = False
                LabelHide.Visible = False
            Else
                '-------------------------------------------------------------------------
                If SelectedPictureName = "f.gif" = False Then
                    ' PictureSizeMarker is True here, so only the size label and the stored
                    ' dimensions change, not the box size.
                    SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
                    image = GetImageFromFile(UserProjectsFolder + "/Resources" + "/" + "Images" + "/" + SelectedPictureName)
                    PictureHeight = image.Height
                    PictureWidth = image.Width

                    If (image.Height > 400) And (image.Width > 600) = True Then
                        Label3.Text = "(600 x 400)"
                    End If
                    If (image.Height > 400) And (image.Width < 601) = True Then
                        Label3.Text = "(" + Trim(Str(image.Width)) + " x 400)"
                    End If
                    If (image.Height < 401) And (image.Width > 600) = True Then
                        Label3.Text = "(600 x " + Trim(Str(image.Height)) + ")"
                    End If
                    If ((image.Height < 401) And (image.Width < 601) = True) = True Then
                        Label3.Text = "(" + Trim(Str(image.Width)) + " x " + Trim(Str(image.Height)) + ")"
                    End If
                    ' The old image is disposed before replacement so its resources are released
                    ' when questions change.
                    If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
                    PictureBox2.Image = image
                    Panel1.Visible = False
                    LabelHide.Visible = False
                End If
            End If
        Catch e1 As Exception
        End Try


        ' Label3 is shown even when no picture loaded, keeping whatever text it held before.
        Label3.Visible = True
        Dim ExplanationString As String
        ExplanationString = GetExplanation()

        Try
            ' An empty hint clears the box so feedback from the question shown before does not
            ' carry over.
            If Not MCQuizObj.m_Hints(PresQuestNumber) = "" Then
                FeedbackTextBox.Text = MCQuizObj.m_Hints(PresQuestNumber)
            End If
            If MCQuizObj.m_Hints(PresQuestNumber) = "" Then
                FeedbackTextBox.Text = ""
            End If
            BackupString4 = FeedbackTextBox.Text
        Catch
            ' If reading the hint throws, for example for an index outside the array, feedback is
            ' shown and backed up as empty.
            FeedbackTextBox.Text = ""
            BackupString4 = FeedbackTextBox.Text
        End Try

        Try
            ' Only 0 and 1 set the checkbox; another value leaves it as it was but is still stored
            ' in BackupInteger. A change in Checked raises CheckBox1_CheckedChanged, which saves
            ' and sets SaveChecker False.
            If MCQuizObj.m_Critical(PresQuestNumber) = 0 Then
                CheckBox1.Checked = False
            End If
            If MCQuizObj.m_Critical(PresQuestNumber) = 1 Then
                CheckBox1.Checked = True
            End If
            BackupInteger = MCQuizObj.m_Critical(PresQuestNumber)
        Catch
            CheckBox1.Checked = False
            BackupInteger = 0
        End Try

        TakeBackups()

        ' Set last, after the loads above and the checkbox handler they may trigger, so the
        ' freshly loaded question counts as saved.
        SaveChecker = True
        PictureBoxSaved.Visible = False

    End Sub

    ''' <summary>
    ''' Any feedback edit marks the question unsaved and hides the saved indicator, so the next
    ''' navigation asks about saving.
    ''' </summary>
    Private Sub FeedbackTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub

    ''' <summary>
    ''' A change to the critical flag is saved at once through PictureSaveRoutine rather than
    ''' waiting for the save prompt.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        SaveChecker = False
        PictureBoxSaved.Visible = False
        Call PictureSaveRoutine()
    End Sub

    ''' <summary>
    ''' Clears picture, explanation, feedback, hint and critical flag for the current question after
    ''' confirmation, then saves that cleared state.
    ''' </summary>
    Private Sub BtnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRemoveAll.Click
        Dim msgmitteilung As String
        Dim Titel As String
        If LangChoiceInterface = "de" Then
            msgmitteilung = "Sie müssen diesen Vorgang bestätigen!"
            Titel = "Bestätigung"
        Else
            msgmitteilung = "Your confirmation is required" + Chr(13) + Chr(10) + "for this action!" + Chr(13) + Chr(10) + Chr(13) + Chr(10) + "Do your really want to remove all the properties" + Chr(13) + Chr(10) + "for question" + Str(PresQuestNumber + 1) + "?"
            Titel = "Confirmation"
        End If
        Dim User_Anweisung As MsgBoxResult
        User_Anweisung = MsgBox(msgmitteilung, vbQuestion Or vbYesNo, Titel)
        ' 6 is the Yes result of MsgBox.
        If User_Anweisung = 6 Then
            LabelHide.Visible = True
            PictureBox2.Height = 174
            PictureBox2.Width = 268
            PictureBox2.Image = Nothing
            ExplanationTextBox.Text = ""
            FeedbackTextBox.Text = ""
            BackupString4 = ""
            BackupString1 = ""
            BackupInteger = 0
            CheckBox1.Checked = False
            QuestionExplanation(PresQuestNumber) = ""
            MCQuizObj.m_Hints(PresQuestNumber) = ""
            MCQuizObj.m_Critical(PresQuestNumber) = 0
            ExplanationTextBox.Text = ""
            ' "f.gif" is the value the navigation code treats as "no picture", so no image is
            ' loaded for this question afterwards.
            SelectedPictureName = "f.gif"
            SelectedImageName = "f.gif"
            SelectedTipPictureName = "f.gif"
            SelectedTipImageName = "f.gif"
            ' 268 x 174 matches the preview box's default size; with PictureSizeMarker False the
            ' box is resized to the next image that loads.
            PictureHeight = 174
            PictureWidth = 268
            PictureSizeMarker = False
            SaveChecker = False
            PictureBoxSaved.Visible = False
            GotHintText = ""
            BackupString1 = ""
            BackupString4 = ""
            BackupInteger = 0
            ' Both save routines run after every field is reset, so what they write is the cleared
            ' state.
            Call PictureSaveRoutine()
            Call HintSaveRoutine()
        End If
    End Sub

    ''' <summary>
    ''' Scales the image currently in PictureBox2 to ImW x ImH and writes it under ImageName in
    ''' UserTempFolder; FileType 1 saves JPEG, 2 GIF, 3 BMP. Returns False if any step throws.
    ''' </summary>
    Private Function ImageResizer(ByVal ImageName As String, ByVal ImW As Integer, ByVal ImH As Integer, ByVal FileType As Integer) As Boolean
        Dim g As Graphics = Nothing
        Dim bmp1 As Bitmap = Nothing
        Dim bm As Bitmap = Nothing
        Dim ImWidth As Integer
        Dim ImHeight As Integer
        Try
            ' The copy in bmp1 is the source for drawing, so the picture box's own image is not
            ' touched.
            bmp1 = New Bitmap(Me.PictureBox2.Image)
            ImWidth = ImW
            ImHeight = ImH
            ImWidth = Val(ImWidth)
            ImHeight = Val(ImHeight)
            bm = New Bitmap(ImWidth, ImHeight)

            g = Graphics.FromImage(bm)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            ' Draws the whole source onto the full target, so a 600 x 400 image with ImW 300 and
            ' ImH 200 comes out at half size; unequal ratios stretch the image.
            g.DrawImage(bmp1, New Rectangle(0, 0, ImWidth, ImHeight), New Rectangle(0, 0, bmp1.Width, bmp1.Height), GraphicsUnit.Pixel)
            g.Dispose()

            ' An existing file of the same name is deleted first, so the new one replaces it.
            If My.Computer.FileSystem.FileExists(UserTempFolder & "\" & ImageName) Then
                My.Computer.FileSystem.DeleteFile(UserTempFolder & "\" & ImageName)
            End If
            ' A FileType other than 1, 2 or 3 saves no file yet still returns True.
            If FileType = 1 Then
                bm.Save(UserTempFolder & "\" & ImageName, System.Drawing.Imaging.ImageFormat.Jpeg)
            End If
            If FileType = 2 Then
                bm.Save(UserTempFolder & "\" & ImageName, System.Drawing.Imaging.ImageFormat.Gif)
            End If
            If FileType = 3 Then
                bm.Save(UserTempFolder & "\" & ImageName, System.Drawing.Imaging.ImageFormat.Bmp)
            End If
            bmp1.Dispose()
            bm.Dispose()
        Catch
            ' The Finally block still runs after this Return, so the graphics object and both
            ' bitmaps are disposed on failure too.
            Return False
        Finally
            If g IsNot Nothing Then g.Dispose()
            If bmp1 IsNot Nothing Then bmp1.Dispose()
            If bm IsNot Nothing Then bm.Dispose()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads Filename and writes it as NewFilename in DesiredFormat; the Using block releases the
    ''' source image once saved, and any error goes back to the caller.
    ''' </summary>
    Private Sub ConvertMyBMPImage(ByVal Filename As String, ByVal DesiredFormat As System.Drawing.Imaging.ImageFormat, ByVal NewFilename As String)
        Try
            ' Create the image object
            Using BMPImage As Image = Image.FromFile(Filename)
                ' Save in the desired format
                BMPImage.Save(NewFilename, DesiredFormat)
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as the feedback box: any edit marks the question as unsaved.
    ''' </summary>
    Private Sub QuestionTextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub

    ''' <summary>
    ''' Wired to Click, so clicking the first question box is enough to mark the question unsaved.
    ''' </summary>
    Private Sub QuestionTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuestionTextBox1.Click
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub


    Private Sub ExplanationTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExplanationTextBox.Click
    End Sub

    ''' <summary>
    ''' Opens properties.chm from the program's startup folder as help for this form.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Help.ShowHelp(Me, Application.StartupPath + "\" + "properties.chm")
    End Sub

    ''' <summary>
    ''' Acts only on the first question box and returns focus to it; with no selection nothing
    ''' changes.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If QuestionTextBox1.SelectedText = "" Then Exit Sub
        QuestionTextBox1.SelectedText = "<font face=" & Chr(34) & Chr(34) & ">" + QuestionTextBox1.SelectedText + "</font>"
        QuestionTextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Every one of the four boxes that has selected text is wrapped in a red font tag in the same
    ''' click, so "cat" becomes &lt;font color="Red"&gt;cat&lt;/font&gt;; focus ends on the last box
    ''' handled.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        If QuestionTextBox1.SelectedText <> "" Then
            QuestionTextBox1.SelectedText = "<font color=" & Chr(34) & "Red" & Chr(34) & ">" + QuestionTextBox1.SelectedText + "</font>"
            QuestionTextBox1.Focus()
        End If
        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = "<font color=" & Chr(34) & "Red" & Chr(34) & ">" + QuestionTextBox2.SelectedText + "</font>"
            QuestionTextBox2.Focus()
        End If
        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = "<font color=" & Chr(34) & "Red" & Chr(34) & ">" + ExplanationTextBox.SelectedText + "</font>"
            ExplanationTextBox.Focus()
        End If
        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = "<font color=" & Chr(34) & "Red" & Chr(34) & ">" + FeedbackTextBox.SelectedText + "</font>"
            FeedbackTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Inserts a non-breaking space entity before the selected text in each of the four boxes that
    ''' has a selection.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        If QuestionTextBox1.SelectedText <> "" Then
            QuestionTextBox1.SelectedText = "&" + "nbsp;" + QuestionTextBox1.SelectedText
            QuestionTextBox1.Focus()
        End If
        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = "&" + "nbsp;" + QuestionTextBox2.SelectedText
            QuestionTextBox2.Focus()
        End If
        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = "&" + "nbsp;" + ExplanationTextBox.SelectedText
            ExplanationTextBox.Focus()
        End If
        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = "&" + "nbsp;" + FeedbackTextBox.SelectedText
            FeedbackTextBox.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Inserts a line break tag before the selection in each box that has one.
    ''' </summary>
    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        If QuestionTextBox1.SelectedText <> "" Then
            QuestionTextBox1.SelectedText = "<BR" + ">" + QuestionTextBox1.SelectedText
            QuestionTextBox1.Focus()
        End If
        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = "<BR" + ">" + QuestionTextBox2.SelectedText
            QuestionTextBox2.Focus()
        End If
        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = "<BR" + ">" + ExplanationTextBox.SelectedText
            ExplanationTextBox.Focus()
        End If
        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = "<BR" + ">" + FeedbackTextBox.SelectedText
            FeedbackTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps the selection in each box in center tags.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = "<cente" + "r>" + QuestionTextBox1.SelectedText + "</cente" + "r>"
            QuestionTextBox1.Focus()
        End If
        If (QuestionTextBox2.SelectedText <> "") Then
            QuestionTextBox2.SelectedText = "<cente" + "r>" + QuestionTextBox2.SelectedText + "</cente" + "r>"
            QuestionTextBox2.Focus()
        End If
        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = "<cente" + "r>" + ExplanationTextBox.SelectedText + "</cente" + "r>"
            ExplanationTextBox.Focus()
        End If
        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = "<cente" + "r>" + FeedbackTextBox.SelectedText + "</cente" + "r>"
            FeedbackTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps the selection in each box in an HTML comment, hiding that text once the markup is
    ''' rendered.
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        If (QuestionTextBox1.SelectedText <> "") Then
            QuestionTextBox1.SelectedText = "<!--" + QuestionTextBox1.SelectedText + "-->"
            QuestionTextBox1.Focus()
        End If
        If (QuestionTextBox2.SelectedText <> "") Then
            QuestionTextBox2.SelectedText = "<!--" + QuestionTextBox2.SelectedText + "-->"
            QuestionTextBox2.Focus()
        End If
        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = "<!--" + ExplanationTextBox.SelectedText + "-->"
            ExplanationTextBox.Focus()
        End If
        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = "<!--" + FeedbackTextBox.SelectedText + "-->"
            FeedbackTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wraps the selection in each box in subscript tags.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If QuestionTextBox1.SelectedText <> "" Then
            QuestionTextBox1.SelectedText = "<SUB" + ">" + QuestionTextBox1.SelectedText + "</SUB" + ">"
            QuestionTextBox1.Focus()
        End If
        If QuestionTextBox2.SelectedText <> "" Then
            QuestionTextBox2.SelectedText = "<SUB" + ">" + QuestionTextBox2.SelectedText + "</SUB" + ">"
            QuestionTextBox2.Focus()
        End If
        If ExplanationTextBox.SelectedText <> "" Then
            ExplanationTextBox.SelectedText = "<SUB" + ">" + ExplanationTextBox.SelectedText + "</SUB" + ">"
            ExplanationTextBox.Focus()
        End If
        If FeedbackTextBox.SelectedText <> "" Then
            FeedbackTextBox.SelectedText = "<SUB" + ">" + FeedbackTextBox.SelectedText + "</SUB" + ">"
            FeedbackTextBox.Focus()
        End If
    End Sub


End Class
