' Runs the dialog that edits one question's properties. On load it turns the incoming question
' number into an array index, fills the question, feedback and priority controls from the quiz
' arrays, takes backups and previews any picture named in the question's explanation text. A
' picture is stored inside QuestionExplanation as an optional size digit, then "*P*", the file
' name and "*PE*". GetPictureName parses that, and the load code, PlacePicture and the size radio
' buttons size PictureBox2 from it, with "f.gif" meaning no picture. The handlers share
' SaveChecker and NewPictureIncluded, which FormClosing reads to decide whether to offer a save or
' restore the backups.
Imports System.IO
Partial Public Class FrmQuestProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds a bare file name from the project's Resources/Images folder, or "f.gif" when the
    ''' question has no picture.
    ''' </summary>
    Dim SelectedPictureName, SelectedImageName As String
    Dim PictureHeight, PictureWidth As Integer
    ''' <summary>
    ''' True when GetPictureName found a size digit before "*P*", so the preview uses a fixed size
    ''' instead of the image's own size.
    ''' </summary>
    Dim PictureSizeMarker As Boolean
    ''' <summary>
    ''' False once the user has changed something after loading. FormClosing only looks for changes
    ''' while it is False.
    ''' </summary>
    Dim SaveChecker As Boolean
    Dim BackupString1, BackupString2, BackupString3, BackupString4 As String
    Dim BackupInteger As Integer
    ''' <summary>
    ''' Message for the close prompt. Only the German branch of the load handler assigns it.
    ''' </summary>
    Dim TextLang As String
    Dim BackupQuestExplanation As String
    Dim BackupQuestion As String
    Dim BackupHint As String
    Dim BackupCritical As Integer
    ''' <summary>
    ''' Set by any size change or picture removal, so the close prompt appears even when no text
    ''' changed.
    ''' </summary>
    Dim NewPictureIncluded As Boolean

    Private Sub FrmQuestProperties_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim P As DialogResult
        If SaveChecker = False Then
            ' Each text box is compared with the value captured when the form loaded, so any edit
            ' or picture change counts as unsaved.
            If NewPictureIncluded = True Or BackupString1 <> ExplanationTextBox.Text Or BackupString2 <> QuestionTextBox1.Text Or BackupString3 <> QuestionTextBox2.Text Or BackupString4 <> FeedbackTextBox.Text Then
                ' Yes hands off to PictureSaveRoutine. No writes the TakeBackups values back into
                ' the quiz arrays.
                P = MsgBox(TextLang, MsgBoxStyle.YesNo)
                If P = MsgBoxResult.Yes Then
                    PictureSaveRoutine()
                Else
                    RestoreBackups()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps the stored question, explanation, hint and critical flag of PresQuestNumber. Each
    ''' is read on its own, so a missing hint or critical entry only gives its own default and
    ''' the question is still kept.
    ''' </summary>
    Private Sub TakeBackups()
        ' The question and explanation share one Try, so a failing explanation lookup also
        ' replaces the already read question with "Question missing".
        Try
            BackupQuestion = MCQuizObj.Question(PresQuestNumber)
            BackupQuestExplanation = QuestionExplanation(PresQuestNumber)
        Catch
            BackupQuestion = "Question missing"
            BackupQuestExplanation = ""
        End Try
        Try
            BackupHint = MCQuizObj.m_Hints(PresQuestNumber)
        Catch
            BackupHint = ""
        End Try
        Try
            BackupCritical = MCQuizObj.m_Critical(PresQuestNumber)
        Catch
            BackupCritical = 0
        End Try
    End Sub

    ''' <summary>
    ''' Writes the backups back when changes are discarded. A hint or critical array that is
    ''' missing or too short for the question is left as it is.
    ''' </summary>
    Private Sub RestoreBackups()
        MCQuizObj.Question(PresQuestNumber) = BackupQuestion
        QuestionExplanation(PresQuestNumber) = BackupQuestExplanation
        If Not MCQuizObj.m_Hints Is Nothing AndAlso PresQuestNumber < MCQuizObj.m_Hints.Length Then MCQuizObj.m_Hints(PresQuestNumber) = BackupHint
        If Not MCQuizObj.m_Critical Is Nothing AndAlso PresQuestNumber < MCQuizObj.m_Critical.Length Then MCQuizObj.m_Critical(PresQuestNumber) = BackupCritical
    End Sub

    Private Sub FrmQuestProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ExplanationMarker As String
        Dim Myviewpicture As Image
        ' Uses PresQuestNumber before the decrement further down, so the title shows the 1-based
        ' number.
        Me.Text = "Properties for question " & Str(PresQuestNumber)
        Me.BackColor = My.MySettings.Default.AuthoringColor
        LabelHide.Visible = True
        Dim ToolTip1 = New ToolTip()

        Dim passper As String
        passper = ""
        ' "xxx" is only a marker for a missing registry value, which is then treated as a pass
        ' mark of "0%".
        passper = GetSetting("MC Quiz Maker Express", "Version", "Percentage", "xxx")
        If passper = "xxx" Then
            passper = "0%"
        End If
        PassPercent = passper
        ' With a "0%" pass mark the priority checkbox is hidden. Its tooltip ties priority to
        ' passing the quiz.
        If PassPercent = "0%" Then
            CheckBox1.Visible = False
        End If
        If LangChoiceInterface = "de" Then
            ToolTip1.SetToolTip(Me.CheckBox1, "Mit h" + "ö" + "herer Priorit" + "ä" + "t gesetzt, kann das Quiz nicht bestanden werden ohne diese Frage richtig zu beantworten.")
        Else
            ToolTip1.SetToolTip(Me.CheckBox1, " Giving the question top priority means that the quiz cannot be passed unless this question is answered correctly.")
        End If
        ' Only German is translated. Every other language keeps the designer text.
        If LangChoiceInterface = "de" Then
            Me.Text = "Eigenschaften für Frage " + Str(PresQuestNumber)
            TextLang = "Änderungen speichern ...?"
            Label1.Text = "Bildgröße"
            RadioButton1.Text = "Groß (400 x 300)"
            RadioButton2.Text = "Mittel (200 x 150)"
            RadioButton3.Text = "Klein (100 x 75)"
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
            CheckBox1.Text = "Dieser Frage höhere Priorität zuweisen"
            BtnRemoveAll.Text = "alle Eigenschaften entfernen"
        End If
        ' Turns the 1-based number into an array index and leaves it that way for every other
        ' handler. For example, opening question 5 reads and writes index 4.
        PresQuestNumber = PresQuestNumber - 1

        QuestionTextBox1.Text = MCQuizObj.Question(PresQuestNumber)
        QuestionTextBox2.Text = MCQuizObj.Question(PresQuestNumber)
        Dim variable1 As String
        ' Bare line feeds are turned into CR/LF so that stored line breaks show in the text boxes.
        ' The backups are taken after this conversion.
        variable1 = Replace(MCQuizObj.Question(PresQuestNumber), Chr(10), ControlChars.CrLf)
        QuestionTextBox1.Text = variable1
        QuestionTextBox2.Text = variable1
        ' Must run after the decrement because TakeBackups reads the same index.
        TakeBackups()
        BackupString2 = QuestionTextBox1.Text
        BackupString3 = QuestionTextBox2.Text
        Panel1.Visible = True
        ' GetPictureName may already check a size radio button and resize PictureBox2 before the
        ' branches below run.
        SelectedPictureName = GetPictureName()

        ' Any failure here, such as a missing image file, is swallowed. The preview is then left
        ' as GetPictureName set it.
        Try
            ' Without a size digit the picture is shown at its own size, capped to the preview
            ' area.
            If SelectedPictureName <> "f.gif" And PictureSizeMarker = False Then
                LabelHide.Visible = False
                SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
                Myviewpicture = GetImageFromFile(UserProjectsFolder + "/Resources/Images/" + SelectedPictureName)
                PictureBox2.Height = Myviewpicture.Height
                PictureBox2.Width = Myviewpicture.Width
                PictureHeight = Myviewpicture.Height
                PictureWidth = Myviewpicture.Width
                ' Label3 shows the size capped at 600 x 400, each side on its own. An 800 x 300
                ' image gives "(600 x 300)", and a 500 x 450 image gives "(500 x 400)".
                If Myviewpicture.Height > 400 And Myviewpicture.Width > 600 Then
                    Label3.Text = "(600 x 400)"
                End If
                If Myviewpicture.Height > 400 And Myviewpicture.Width < 601 Then
                    Label3.Text = "(" + Trim(Str(Myviewpicture.Width)) + " x 400)"
                End If
                If Myviewpicture.Height < 401 And Myviewpicture.Width > 600 Then
                    Label3.Text = "(600 x " + Trim(Str(Myviewpicture.Height)) + ")"
                End If
                If Myviewpicture.Height < 401 And Myviewpicture.Width < 601 Then
                    Label3.Text = "(" + Trim(Str(Myviewpicture.Width)) + " x " + Trim(Str(Myviewpicture.Height)) + ")"
                End If

                ' The preview box is capped at 268 x 174. An 800 x 300 image gets a 268 x 174 box.
                If Myviewpicture.Height > 174 Then
                    PictureBox2.Height = 174
                End If
                If Myviewpicture.Width > 268 Then
                    PictureBox2.Width = 268
                End If
                Myviewpicture.Dispose()
                PictureBox2.Image = GetImageFromFile(UserProjectsFolder + "/Resources/Images/" + SelectedPictureName)
                ' RadioButton4 reacts to Click, so setting Checked here does not run its handler.
                RadioButton4.Checked = True
                Label3.Visible = True
                Panel1.Visible = False
            ElseIf SelectedPictureName <> "f.gif" Then
                SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
                Myviewpicture = GetImageFromFile(UserProjectsFolder + "/Resources/Images/" + SelectedPictureName)
                PictureHeight = Myviewpicture.Height
                PictureWidth = Myviewpicture.Width
                If Myviewpicture.Height > 400 And Myviewpicture.Width > 600 Then
                    Label3.Text = "(600 x 400)"
                End If
                If Myviewpicture.Height > 400 And Myviewpicture.Width < 601 Then
                    Label3.Text = "(" + Trim(Str(Myviewpicture.Width)) + " x 400)"
                End If
                If Myviewpicture.Height < 401 And Myviewpicture.Width > 600 Then
                    Label3.Text = "(600 x " + Trim(Str(Myviewpicture.Height)) + ")"
                End If
                If Myviewpicture.Height < 401 And Myviewpicture.Width < 601 Then
                    Label3.Text = "(" + Trim(Str(Myviewpicture.Width)) + " x " + Trim(Str(Myviewpicture.Height)) + ")"
                End If
                Myviewpicture.Dispose()
                PictureBox2.Image = GetImageFromFile(UserProjectsFolder + "/Resources/Images/" + SelectedPictureName)
                Panel1.Visible = False
                LabelHide.Visible = False
            End If
        Catch
        End Try
        ExplanationMarker = GetExplanation()

        Try
            ' A missing or too short hints array lands in the Catch, which gives an empty feedback
            ' box.
            If MCQuizObj.m_Hints(PresQuestNumber) <> "" Then
                FeedbackTextBox.Text = MCQuizObj.m_Hints(PresQuestNumber)
            End If
            If MCQuizObj.m_Hints(PresQuestNumber) = "" Then
                FeedbackTextBox.Text = ""
            End If
            BackupString4 = FeedbackTextBox.Text
        Catch
            FeedbackTextBox.Text = ""
            BackupString4 = FeedbackTextBox.Text
        End Try

        Try
            ' Values other than 0 or 1 leave the checkbox in its designer state but are still kept
            ' in BackupInteger.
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
        ' Set last because RadioButton1's CheckedChanged handler clears SaveChecker when
        ' GetPictureName checks it. This makes a freshly opened form count as unchanged.
        SaveChecker = True
        PictureBoxSaved.Visible = False
    End Sub

    Private Sub TabPage4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' GetImage supplies the new picture. RadioButton4 is then checked without running its Click
    ''' handler.
    ''' </summary>
    Private Sub btnBrowserForImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowserForImage.Click
        SaveChecker = False
        PictureBoxSaved.Visible = False
        GetImage()
        RadioButton4.Checked = True
    End Sub

    ''' <summary>
    ''' Unlike the other size buttons, this one handles CheckedChanged. It therefore runs when the
    ''' button is checked or unchecked, by the user or in code.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If SelectedPictureName = "f.gif" Then
            Exit Sub
        End If
        PictureBox2.Height = 174
        PictureBox2.Width = 268
        SaveChecker = False
        NewPictureIncluded = True
        PictureBoxSaved.Visible = False
    End Sub
    ''' <summary>
    ''' Returns the picture file name found between "*P*" and "*PE*" in the current explanation, or
    ''' "f.gif". As a side effect it sets the size radio button, PictureBox2 size, Panel1 and
    ''' PictureSizeMarker.
    ''' </summary>
    Private Function GetPictureName() As String
        PictureSizeMarker = False
        Dim B, C As Integer
        Dim MyView As String
        GetPictureName = "f.gif"

        Try
            PictureBox2.Width = 268
            PictureBox2.Height = 174
            Panel1.Visible = True
            ' Binary compare, so the markers must be upper case.
            B = InStr(QuestionExplanation(PresQuestNumber), "*P*", CompareMethod.Binary)
            If B <> 0 Then
                C = InStr(QuestionExplanation(PresQuestNumber), "*PE*", CompareMethod.Binary)
                If C <> 0 Then
                    ' For "3*P*cat.png*PE*text", B is 2 and "*PE*" starts at 12. C becomes 10, and
                    ' Mid(s, 5, 7) gives "cat.png".
                    C = C - B
                    GetPictureName = Mid(QuestionExplanation(PresQuestNumber), B + 3, C - 3)

                    ' Takes the first B characters, i.e. everything before the marker plus its
                    ' first "*", and searches it for a size digit.
                    MyView = Mid(QuestionExplanation(PresQuestNumber), 1, B)

                    ' The digits are tested in the order 3, 2, 1, so if several are present the
                    ' last match wins. 3 gives the 268 x 174 preview, 2 gives 200 x 150 and 1
                    ' gives 100 x 75.
                    If InStr(MyView, "3", CompareMethod.Binary) Then
                        RadioButton1.Checked = True
                        PictureBox2.Width = 268
                        PictureBox2.Height = 174
                        PictureSizeMarker = True
                        Panel1.Visible = False
                    End If
                    If InStr(MyView, "2", CompareMethod.Binary) Then
                        RadioButton2.Checked = True
                        PictureBox2.Width = 200
                        PictureBox2.Height = 150
                        PictureSizeMarker = True
                        Panel1.Visible = False
                    End If
                    If InStr(MyView, "1", CompareMethod.Binary) Then
                        RadioButton3.Checked = True
                        PictureBox2.Width = 100
                        PictureBox2.Height = 75
                        PictureSizeMarker = True
                        Panel1.Visible = False
                    End If

                End If
            End If

        Catch
            ' Reached, for example, when "*PE*" comes before "*P*": the length passed to Mid is
            ' then negative and Mid throws.
            GetPictureName = "f.gif"
        End Try
        ' With no picture the preview is cleared and no size button stays checked.
        If GetPictureName = "f.gif" Then
            PictureBox2.Image = Nothing
            RadioButton1.Checked = False
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            RadioButton4.Checked = False
            Label3.Visible = False
            Panel1.Visible = True

        End If
        Dim Smallpicture As String
        Smallpicture = LCase(GetPictureName)

        Try
            ' A mixed-case file name is renamed on disk to lower case and returned in lower case.
            ' Files that don't exist are left alone.
            If My.Computer.FileSystem.FileExists(UserProjectsFolder + "\Resources\Images\" + GetPictureName) = True Then

                If Smallpicture <> GetPictureName Then
                    Dim extension
                    extension = Path.GetExtension(UserProjectsFolder + "\Resources\Images\" + GetPictureName)
                    ' Going through a temp copy means the new lower-case name never meets the
                    ' original name on a file system that ignores case. Any failure is swallowed
                    ' and the original name is returned.
                    My.Computer.FileSystem.CopyFile(UserProjectsFolder + "\Resources\Images\" + GetPictureName, UserProjectsFolder + "\Resources\Images\temp" + extension, True)
                    My.Computer.FileSystem.DeleteFile(UserProjectsFolder + "\Resources\Images\" + GetPictureName)
                    My.Computer.FileSystem.RenameFile(UserProjectsFolder + "\Resources\Images\temp" + extension, Smallpicture)
                    GetPictureName = LCase(GetPictureName)
                End If

            End If
        Catch
        End Try

        Return GetPictureName
    End Function
    ''' <summary>
    ''' Runs only on a user click. GetName strips any folder, so later paths are built from the bare
    ''' file name.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click

        SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
        If SelectedPictureName = "f.gif" Then
            Exit Sub
        End If
        PictureBox2.Height = 75
        PictureBox2.Width = 100
        NewPictureIncluded = True
        PictureBoxSaved.Visible = False
        SaveChecker = False
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))

        If SelectedPictureName = "f.gif" Then
            Exit Sub
        End If
        PictureBox2.Height = 150
        PictureBox2.Width = 200
        NewPictureIncluded = True
        PictureBoxSaved.Visible = False
        SaveChecker = False
    End Sub

    ''' <summary>
    ''' Reads the image's real size and caps each side on its own, without keeping the aspect ratio.
    ''' A 300 x 100 image gives a 268 x 100 box.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click

        Dim MyViewPicture As Image
        SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
        If SelectedPictureName = "f.gif" Then

            Label3.Visible = False
            Exit Sub
        End If
        MyViewPicture = GetImageFromFile(UserProjectsFolder + "/Resources/Images/" + SelectedPictureName)
        PictureHeight = MyViewPicture.Height
        PictureWidth = MyViewPicture.Width
        MyViewPicture.Dispose()
        Label3.Visible = True

        If PictureHeight > 174 Then
            PictureHeight = 174
        End If
        If PictureWidth > 268 Then
            PictureWidth = 268
        End If
        PictureBox2.Height = PictureHeight
        PictureBox2.Width = PictureWidth
        NewPictureIncluded = True
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub
    ''' <summary>
    ''' Refreshes the preview for SelectedPictureName using the same sizing and label rules as the
    ''' load handler. Errors are swallowed.
    ''' </summary>
    Public Function PlacePicture() As String
        Dim MyViewPicture As Image
        SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
        Try
            If SelectedPictureName <> "f.gif" And PictureSizeMarker = False Then
                MyViewPicture = GetImageFromFile(UserProjectsFolder + "/Resources/Images/" + SelectedPictureName)
                PictureBox2.Height = MyViewPicture.Height
                PictureBox2.Width = MyViewPicture.Width
                PictureHeight = MyViewPicture.Height
                PictureWidth = MyViewPicture.Width
                If MyViewPicture.Height > 400 And MyViewPicture.Width > 600 Then
                    Label3.Text = "(600 x 400)"
                End If
                If MyViewPicture.Height > 400 And MyViewPicture.Width < 601 Then
                    Label3.Text = "(" + Trim(Str(MyViewPicture.Width)) + " x 400)"
                End If
                If MyViewPicture.Height < 401 And MyViewPicture.Width > 600 Then
                    Label3.Text = "(600 x " + Trim(Str(MyViewPicture.Height)) + ")"
                End If
                If MyViewPicture.Height < 401 And MyViewPicture.Width < 601 Then
                    Label3.Text = "(" + Trim(Str(MyViewPicture.Width)) + " x " + Trim(Str(MyViewPicture.Height)) + ")"
                End If
                Label3.Visible = True

                If MyViewPicture.Height > 174 Then
                    PictureBox2.Height = 174
                End If
                If MyViewPicture.Width > 268 Then
                    PictureBox2.Width = 268
                End If
                Panel1.Visible = False
                MyViewPicture.Dispose()
                PictureBox2.Image = GetImageFromFile(UserProjectsFolder + "/Resources/Images/" + SelectedPictureName)
                RadioButton4.Checked = True
                Exit Function
            ElseIf SelectedPictureName <> "f.gif" Then
                MyViewPicture = GetImageFromFile(UserProjectsFolder + "/Resources/Images/" + SelectedPictureName)
                PictureHeight = MyViewPicture.Height
                PictureWidth = MyViewPicture.Width
                If MyViewPicture.Height > 400 And MyViewPicture.Width > 600 Then
                    Label3.Text = "(600 x 400)"
                End If
                If MyViewPicture.Height > 400 And MyViewPicture.Width < 601 Then
                    Label3.Text = "(" + Trim(Str(MyViewPicture.Width)) + " x 400)"
                End If
                If MyViewPicture.Height < 401 And MyViewPicture.Width > 600 Then
                    Label3.Text = "(600 x " + Trim(Str(MyViewPicture.Height)) + ")"
                End If
                If MyViewPicture.Height < 401 And MyViewPicture.Width < 601 Then
                    Label3.Text = "(" + Trim(Str(MyViewPicture.Width)) + " x " + Trim(Str(MyViewPicture.Height)) + ")"
                End If

                MyViewPicture.Dispose()
                PictureBox2.Image = GetImageFromFile(UserProjectsFolder + "/Resources/Images/" + SelectedPictureName)
            End If
        Catch
        End Try

        ' Every path returns Nothing, including the early Exit Function.
        Return Nothing
    End Function
    ''' <summary>
    ''' Drops the picture marker from the explanation and clears the preview. Both flags are set so
    ''' that closing prompts for a save.
    ''' </summary>
    Private Sub btnRemoveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveImage.Click

        SaveChecker = False
        NewPictureIncluded = True
        PictureBoxSaved.Visible = False
        Dim B, C As Integer
        Dim ParseString As String
        B = 0
        C = 0
        ParseString = ""
        PictureBox2.Height = 174
        PictureBox2.Width = 268
        PictureBox2.Image = Nothing

        C = Len(QuestionExplanation(PresQuestNumber))

        ' Everything up to and including "*PE*" is removed, size digit included.
        ' "3*P*cat.png*PE*Some text" becomes "Some text". Without "*PE*" the explanation is left
        ' unchanged.
        B = InStr(QuestionExplanation(PresQuestNumber), "*PE*", CompareMethod.Binary)

        If B <> 0 Then

            ParseString = Mid(QuestionExplanation(PresQuestNumber), B + 4, C)


            QuestionExplanation(PresQuestNumber) = ParseString
        End If
        ' Resets to the no-picture value so that the size buttons exit early until a new image is
        ' chosen.
        SelectedPictureName = "f.gif"
        SelectedImageName = "f.gif"
        Panel1.Visible = True
        LabelHide.Visible = True
    End Sub

End Class
