' Runs the answer-properties dialog for one question. On load it translates the labels, trims the
' answer tree to the question's answer count and keeps a copy of each answer's text and tip
' record. It then parses the selected answer's record to show its picture and hint. Each record in
' AnsTips is a marker string such as "2*P*cat.gif*PE*" followed by tip sections like
' "*TM*...*TME*", with "*C*" as a further flag and "f.gif" meaning no picture. The size buttons
' and the remove button change only the preview and the SaveChecker and NewPictureIncluded flags.
' PictureSaveRoutine rebuilds the record, and on closing the user either saves or the kept copies
' are restored.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic
Imports System.Drawing.Image
Imports ImageViewer.ImageViewer
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports SearchableControls.RichTextBoxEx
Imports EBookCreator.EBookDisplay
Partial Public Class FrmAnsProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On closing, stores the multi-answer checkbox, then asks whether to save only if at least one
    ''' answer of the question has a non-empty tip record; with all records empty the sub exits
    ''' without prompting or restoring.
    ''' </summary>
    Private Sub FrmAnsProperties_FormClosing(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles Me.FormClosing
        Dim I As Integer = 0
        Dim P = 0
        ' saves for Multianswer Status
        If CheckBox1.Checked = True Then
            ' PresQuestNumber is already zero-based here because the Load handler decremented it.
            MultiAnswers(PresQuestNumber) = True
        Else
            MultiAnswers(PresQuestNumber) = False
        End If

        Dim DR As DialogResult
        ' Any answer with a non-empty record jumps straight to the save check; the loop finishing
        ' without one reaches the Exit Sub below.
        For I = 0 To MCQuizObj.AnswerCount(PresQuestNumber) - 1
            Dim P1 As Integer = I
            P1 = PresQuestNumber
            If AnsTips(I, PresQuestNumber) <> "" Then GoTo Dont_Flash

        Next
        Exit Sub
Dont_Flash:
        ' Checks to see if answers or properties have changed
        If SaveChecker = False Or NewPictureIncluded = True Then

            ' MsgBox returns a MsgBoxResult, and its Yes value is compared against
            ' DialogResult.Yes.
            DR = MsgBox(TextLang, MsgBoxStyle.YesNo)
            If DR = DialogResult.Yes Then

                ' The save routine that runs depends on the tab that is open: the picture tab
                ' rebuilds the picture record, and the other tab saves the tip.
                If TabControl1.SelectedIndex = 0 Then
                    PictureSaveRoutine()
                    SaveChecker = True

                Else

                    PictureTipSaveRoutine()
                    SaveChecker = True

                End If

            Else
                ' Restores answers to defaults
                For I = 0 To MCQuizObj.AnswerCount(PresQuestNumber) - 1
                    ' Answering No puts back the copies taken in FrmAnsProperties_Load, which
                    ' undoes every record and answer text edited while the form was open, not only
                    ' the selected one.
                    AnsTips(I, PresQuestNumber) = BackupProps(I)
                    MCQuizObj.Answers(PresQuestNumber, I) = AnsBackups(I)
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Load order matters: the question index is made zero-based before the tree is trimmed and the
    ''' copies are kept, the picture is parsed before the hint, and SaveChecker is reset last so the
    ''' form opens counted as unchanged.
    ''' </summary>
    Private Sub FrmAnsProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This sub loads the treeview labels and clobbers any extraneous treeview labels

        TreeView1.HideSelection = True
        Me.BackColor = My.Settings.AuthoringColor

        ' The title uses the one-based question number, read before the decrement further down.
        Me.Text = "Properties for answers to your question " & Str(PresQuestNumber)

        If LangChoiceInterface = "de" Then
            TextLang = "Änderungen speichern ...?"
            Me.Text = "Antworteigenschaften für Frage " & Str(PresQuestNumber)
            TreeView1.Nodes(0).Text = "Antwort 1"
            TreeView1.Nodes(1).Text = "Antwort 2"
            TreeView1.Nodes(2).Text = "Antwort 3"
            TreeView1.Nodes(3).Text = "Antwort 4"
            TreeView1.Nodes(4).Text = "Antwort 5"
            TreeView1.Nodes(5).Text = "Antwort 6"
            TreeView1.Nodes(6).Text = "Antwort 7"
            Label4.Text = "Bildgröße"
            RadioButton5.Text = "Groß (400 x 300)"
            RadioButton6.Text = "Mittel (200 x 150)"
            RadioButton7.Text = "Klein (100 x 75)"
            RadioButton8.Text = "Diese Größe behalten"
            LblImageSize1.Text = "Bildgröße"
            RadioButton1.Text = "Groß"
            RadioButton2.Text = "Mittel"
            RadioButton3.Text = "Klein"
            RadioButton4.Text = "Diese Größe behalten"
            BtnImageBrowse1.Text = "Bild hinzufügen"
            Button2.Text = "Bild hinzufügen"
            btnRemoveImage1.Text = "Bild löschen"
            Button3.Text = "Bild löschen"
            BtnQuit.Text = "Beenden"
            Button4.Text = "Text löschen"
            Button5.Text = "Hilfe"
            btnSaveTip.Text = "Speichern"
            TabPage1.Text = "Bild hinzufügen"
            TabPage2.Text = "Hinweis hinzufügen"
            Label2.Text = "Antwort 1 gewählt"
            BtnRemoveAll.Text = "alle Eigenschaften entfernen"
            BtnSave1.Text = "Speichern"
            LblAnswer.Text = "Antwort"
            lblAnswer2.Text = "Antwort"
        End If

        Dim I As Integer
        Dim MaxSizeFlag As Integer = 6
        Dim TreeSize As Integer

        ' The caller supplies a one-based question number; every later AnsTips, Answers and
        ' MultiAnswers lookup on this form, including the one in FormClosing, uses the zero-based
        ' value.
        PresQuestNumber = PresQuestNumber - 1
        TreeSize = MCQuizObj.AnswerCount(PresQuestNumber)
        ' The designer tree holds seven nodes (indexes 0 to 6), and this loop runs 7 - TreeSize
        ' times, removing from the end. For example, TreeSize 4 removes nodes 6, 5 and 4, leaving
        ' 0 to 3, and MaxSizeFlag ends at 3. For TreeSize 7 the loop does not run.
        For I = 0 To (6 - TreeSize)

            TreeView1.Nodes.RemoveAt(MaxSizeFlag)
            MaxSizeFlag = MaxSizeFlag - 1
        Next

        Try
            ' MaxSizeFlag now points at the last kept node; if that answer's text is empty its
            ' node is dropped too. Index errors, for example after all nodes are removed, are
            ' swallowed.
            If MCQuizObj.Answers(PresQuestNumber, MaxSizeFlag) = "" Then
                TreeView1.Nodes.RemoveAt(MaxSizeFlag)
            End If

        Catch
        End Try

        Panel1.Visible = True

        ' These copies are what FormClosing restores when the user declines to save.
        For I = 0 To MCQuizObj.AnswerCount(PresQuestNumber) - 1
            BackupProps(I) = AnsTips(I, PresQuestNumber)
            AnsBackups(I) = MCQuizObj.Answers(PresQuestNumber, I)
        Next

        ' initialize picture
        SelectedPictureName = GetPictureName()

        Try

            ' A picture with no size digit in its record is shown at its own size, reduced to fit
            ' the 268 x 174 preview. Label3 shows the size capped at 600 x 400. For example, an
            ' 800 x 300 image gives "(600 x 300)" and a 268 x 174 box.
            If SelectedPictureName <> "f.gif" And Not PictureSizeMarker Then
                SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
                ' The image is opened once to measure and disposed, then opened again for the
                ' PictureBox, so the measuring instance is not the one on display.
                Dim IM As Image = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName)

                PictureBox2.Height = IM.Height
                PictureBox2.Width = IM.Width
                PictureHeight = IM.Height
                PictureWidth = IM.Width

                ' The four tests together cover every width and height, since > 400 and < 401
                ' split all integers, so exactly one of them sets Label3.
                If IM.Height > 400 And IM.Width > 600 Then
                    Label3.Text = "(600 x 400)"
                End If

                If IM.Height > 400 And IM.Width < 601 Then
                    Label3.Text = "(" & Trim(Str(IM.Width)) & " x 400)"
                End If

                If IM.Height < 401 And IM.Width > 600 Then
                    Label3.Text = "(600 x " & Trim(Str(IM.Height)) & ")"
                End If

                If IM.Height < 401 And IM.Width < 601 Then
                    Label3.Text = "(" & Trim(Str(IM.Width)) & " x " & Trim(Str(IM.Height)) & ")"
                End If

                If IM.Height > 174 Then
                    PictureBox2.Height = 174
                End If

                If IM.Width > 268 Then
                    PictureBox2.Width = 268
                End If

                IM.Dispose()
                PictureBox2.Image = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName)

                RadioButton4.Checked = True
                Label3.Visible = True
                Panel1.Visible = False
                ' Skips the sized-picture block below, which would otherwise reload the same
                ' image.
                GoTo Cont
            End If


            ' This branch handles a picture whose record had a size digit; GetPictureName already
            ' set the preview box size and radio button, so only the label and image are set here.
            If SelectedPictureName <> "f.gif" Then

                SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
                Dim IM As Image = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName)

                PictureHeight = IM.Height
                PictureWidth = IM.Width

                If IM.Height > 400 And IM.Width > 600 Then
                    Label3.Text = "(600 x 400)"
                End If

                If IM.Height > 400 And IM.Width < 601 Then
                    Label3.Text = "(" & Trim(Str(IM.Width)) & " x 400)"
                End If

                If IM.Height < 401 And IM.Width > 600 Then
                    Label3.Text = "(600 x " & Trim(Str(IM.Height)) & ")"
                End If

                If IM.Height < 401 And IM.Width < 601 Then
                    Label3.Text = "(" & Trim(Str(IM.Width)) & " x " & Trim(Str(IM.Height)) & ")"
                End If

                IM.Dispose()
                PictureBox2.Image = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName)
                Panel1.Visible = False

            End If

        Catch
        End Try
' Picture loading errors are swallowed above, so execution always reaches the hint setup.
Cont:
        ' initialize hints and tip
        SelectedTipPictureName = GetTip()

        ' initialize treeview
        TreeView1.SelectedNode = TreeView1.Nodes.Item(0)
        Label2.Text = "Answer 1 Selected"
        If LangChoiceInterface = "de" Then Label2.Text = "Antwort 1 gewählt"
        TreeView1.Focus()

        TreeView1.SelectedNode = TreeView1.Nodes.Item(0)
        TreeView1.Select()

        TreeView1.SelectedNode.BackColor = Color.SteelBlue
        SaveChecker = True

        ' Only the first answer's record is checked for the "*C*" flag when setting the
        ' correct-answer indicator.
        If InStr(AnsTips(0, PresQuestNumber), "*C*") Then
            PBCorrect.Visible = True
            CorrectCheckBox.Checked = True

        End If

        If MultiAnswers(PresQuestNumber) = True Then CheckBox1.Checked = True

    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' RadioButton4 is checked from code, so its Click handler does not run; the size stays as
    ''' whatever GetImage set.
    ''' </summary>
    Private Sub BtnImageBrowse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImageBrowse1.Click
        ' Button to get new images to include
        GetImage()
        RadioButton4.Checked = True
    End Sub

    ''' <summary>
    ''' Wired to Click, not CheckedChanged, so setting Checked from code (as GetPictureName does)
    ''' does not run this handler or mark the form as changed.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        SaveChecker = False

        ' Big Size     
        If SelectedPictureName = "f.gif" Then Exit Sub
        ' The large option previews at the full 268 x 174 box; the label text offers it as 400 x
        ' 300.
        PictureBox2.Height = 174
        PictureBox2.Width = 268
        SaveChecker = False
        ' NewPictureIncluded forces the save prompt on closing even if SaveChecker is later reset.
        NewPictureIncluded = True
        PictureBox4.Visible = False
        PictureBox5.Visible = False
    End Sub

    ''' <summary>
    ''' Parses the selected answer's record of the form "&lt;digit&gt;*P*&lt;name&gt;*PE*..." into a
    ''' file name and sets the preview size from the digit. It returns "f.gif" when there is no
    ''' picture or parsing fails. The local SelectedPictureName hides the form field of that name,
    ''' which the caller sets from the return value.
    ''' </summary>
    Private Function GetPictureName() As String

        ' This is at start
        Dim ImageNameUC As String
        ' PictureSizeMarker stays False unless a digit 1 to 3 is found, and callers then show the
        ' picture at its own size.
        PictureSizeMarker = False
        Dim SelectedPictureName As String = "f.gif"

        Try
            ' set all to defaults
            PictureBox2.Width = 268
            PictureBox2.Height = 174

            Panel1.Visible = True
            Dim pl As Integer = InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*P*")
            If pl <> 0 Then
                Dim ple As Integer = InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*PE*")
                If ple <> 0 Then
                    ple = ple - pl
                    ' The name runs from just after "*P*" to just before "*PE*". For
                    ' "2*P*cat.gif*PE*", pl = 2 and ple = 12, so the length is 12 - 2 - 3 = 7 and
                    ' the name is Mid(s, 5, 7) = "cat.gif".
                    SelectedPictureName = Mid$(AnsTips(SelectedAnswer, PresQuestNumber), (pl + 3), (ple - 3))
                    ' The size digit is searched for in the text up to and including the first "*"
                    ' of "*P*".
                    Dim SizeMarkerText = Mid$(AnsTips(SelectedAnswer, PresQuestNumber), 1, pl)
                    ' The digit 3 means large, 2 medium and 1 small. The tests are independent, so
                    ' if several digits appear the last match (1) wins. A 4, written when no size
                    ' button was chosen, matches none.
                    If InStr(SizeMarkerText, "3") <> 0 Then
                        RadioButton1.Checked = True

                        PictureBox2.Width = 268
                        PictureBox2.Height = 174
                        PictureSizeMarker = True
                        Panel1.Visible = False
                    End If

                    If InStr(SizeMarkerText, "2") <> 0 Then
                        RadioButton2.Checked = True
                        PictureBox2.Width = 200
                        PictureBox2.Height = 150
                        PictureSizeMarker = True
                        Panel1.Visible = False
                    End If

                    If InStr(SizeMarkerText, "1") <> 0 Then
                        RadioButton3.Checked = True
                        PictureBox2.Width = 100
                        PictureBox2.Height = 75
                        PictureSizeMarker = True
                        Panel1.Visible = False
                    End If

                End If
            End If
        Catch
            ' Any failure while parsing falls back to the no-picture value.
            SelectedPictureName = "f.gif"
        End Try

        ' With no picture, all size choices and the size label are cleared and the empty-picture
        ' panel is shown.
        If SelectedPictureName = "f.gif" Then
            PictureBox2.Image = Nothing
            RadioButton1.Checked = False
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            RadioButton4.Checked = False
            Label3.Visible = False
            Panel1.Visible = True
        End If

        ImageNameUC = LCase(SelectedPictureName)

        Try
            If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\" & SelectedPictureName) Then

                ' A file name containing upper-case letters is renamed on disk to lower case by
                ' copying it to a temporary "temp" name, deleting the original and renaming the
                ' copy. AnsTips is not rewritten here, only the returned name.
                If ImageNameUC <> SelectedPictureName Then
                    ' We were testing here to see if Upper Case filenames were being used

                    Dim newFileExt As Object = IO.Path.GetExtension(UserProjectsFolder & "\Resources\Images\" & SelectedPictureName)

                    My.Computer.FileSystem.CopyFile(UserProjectsFolder & "\Resources\Images\" & SelectedPictureName, UserProjectsFolder + "\Resources\Images\temp" + newFileExt, True)
                    My.Computer.FileSystem.DeleteFile(UserProjectsFolder & "\Resources\Images\" & SelectedPictureName)
                    My.Computer.FileSystem.RenameFile(UserProjectsFolder + "\Resources\Images\temp" + newFileExt, ImageNameUC)
                    SelectedPictureName = LCase(SelectedPictureName)

                End If
            End If
        Catch
        End Try


        Return SelectedPictureName
    End Function

    ''' <summary>
    ''' Small option: previews at 100 x 75 and marks the form as changed.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        ' Small Size
        SaveChecker = False
        If SelectedPictureName = "f.gif" Then Exit Sub
        PictureBox2.Height = 75
        PictureBox2.Width = 100
        SaveChecker = False
        NewPictureIncluded = True
        PictureBox4.Visible = False
        PictureBox5.Visible = False
    End Sub

    ''' <summary>
    ''' Medium option: previews at 200 x 150 and marks the form as changed.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        ' Medium Size
        SaveChecker = False
        If SelectedPictureName = "f.gif" Then Exit Sub
        PictureBox2.Height = 150
        PictureBox2.Width = 200
        SaveChecker = False
        NewPictureIncluded = True
        PictureBox4.Visible = False
        PictureBox5.Visible = False
    End Sub

    ''' <summary>
    ''' Keep-size option: re-reads the image's own size and previews it capped to the 268 x 174 box.
    ''' For example, a 500 x 120 image gives a 268 x 120 box.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        SaveChecker = False

        ' No Change - Keep current Size
        ' Displays the old size of the old picture

        SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))

        ' GetName strips any directory part first, so a name stored with "Resources/Images/" still
        ' matches the no-picture value.
        If SelectedPictureName = "f.gif" Then
            Label3.Visible = False
            Exit Sub
        End If

        Dim IM As Image = GetImageFromFile(UserProjectsFolder + "/Resources/Images/" + SelectedPictureName)

        PictureHeight = IM.Height
        PictureWidth = IM.Width
        IM.Dispose()
        Label3.Visible = True

        If PictureHeight > 174 Then PictureHeight = 174
        If PictureWidth > 268 Then PictureWidth = 268

        PictureBox2.Height = PictureHeight
        PictureBox2.Width = PictureWidth


        SaveChecker = False
        NewPictureIncluded = True
        PictureBox4.Visible = False
        PictureBox5.Visible = False

    End Sub

    ''' <summary>
    ''' Same display logic as the picture block in Load, for a picture chosen from elsewhere. It
    ''' always returns Nothing, and LabelHide1 is hidden only if no exception occurs.
    ''' </summary>
    Public Function PlacePicture() As String
        SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
        ' Picks up pictures also from a SelectedPage
        Try

            ' A picture with no size marker is shown at its own size, capped to the box, and the
            ' keep-size option is checked; otherwise only the label and image are set, keeping the
            ' box size chosen by the size buttons.
            If SelectedPictureName <> "f.gif" And Not PictureSizeMarker Then
                Dim IM As Image = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName)

                PictureBox2.Height = IM.Height
                PictureBox2.Width = IM.Width
                PictureHeight = IM.Height
                PictureWidth = IM.Width
                If IM.Height > 400 And IM.Width > 600 Then
                    Label3.Text = "(600 x 400)"
                End If

                If IM.Height > 400 And IM.Width < 601 Then
                    Label3.Text = "(" & Trim(Str(IM.Width)) & " x 400)"
                End If

                If IM.Height < 401 And IM.Width > 600 Then
                    Label3.Text = "(600 x " & Trim(Str(IM.Height)) & ")"
                End If

                If IM.Height < 401 And IM.Width < 601 Then
                    Label3.Text = "(" & Trim(Str(IM.Width)) & " x " & Trim(Str(IM.Height)) & ")"

                End If

                Label3.Visible = True

                If IM.Height > 174 Then
                    PictureBox2.Height = 174
                End If

                If IM.Width > 268 Then
                    PictureBox2.Width = 268
                End If

                Panel1.Visible = False
                ' Does not always load pictures from clipart directory
                ' ---------------- This will produce "Selected Picture Missing"

                If My.Computer.FileSystem.FileExists(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName) = False Then
                    ' The existence check runs after the image was first opened, so it only
                    ' affects the second open below.
                    SelectedPictureName = "missing.gif"
                    SelectedImageName = "missing.gif"
                End If
                '----------------

                IM.Dispose()
                PictureBox2.Image = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName)
                RadioButton4.Checked = True
            Else
                If SelectedPictureName <> "f.gif" Then
                    Dim IM As Image = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName)

                    PictureHeight = IM.Height
                    PictureWidth = IM.Width

                    If IM.Height > 400 And IM.Width > 600 Then
                        Label3.Text = "(600 x 400)"
                    End If

                    If IM.Height > 400 And IM.Width < 601 Then
                        Label3.Text = "(" & Trim(Str(IM.Width)) & " x 400)"
                    End If

                    If IM.Height < 401 And IM.Width > 600 Then
                        Label3.Text = "(600 x " & Trim(Str(IM.Height)) & ")"
                    End If

                    If IM.Height < 401 And IM.Width < 601 Then
                        Label3.Text = "(" & Trim(Str(IM.Width)) & " x " & Trim(Str(IM.Height)) & ")"

                    End If

                    IM.Dispose()
                    PictureBox2.Image = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName)

                End If

            End If
            LabelHide1.Visible = False

        Catch

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Removes the picture part of the selected answer's record by keeping only the text after
    ''' "*PE*". For example, "3*P*a.gif*PE**TM*hi*TME*" becomes "*TM*hi*TME*". A record without
    ''' "*PE*" is left unchanged.
    ''' </summary>
    Private Sub btnRemoveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveImage1.Click
        ' Removes selected image
        SaveChecker = False
        Dim pl As Integer = 0
        Dim lValue As Integer = 0
        Dim ANS2 As String = ""

        PictureBox2.Height = 174
        PictureBox2.Width = 268
        PictureBox2.Image = Nothing
        lValue = Len(AnsTips(SelectedAnswer, PresQuestNumber))

        pl = InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*PE*")
        If pl <> 0 Then
            ' Mid with a length of the full string simply takes everything to the end.
            ANS2 = Mid$(AnsTips(SelectedAnswer, PresQuestNumber), (pl + 4), lValue)

            SelectedPictureName = ""
            SelectedImageName = ""
            AnsTips(SelectedAnswer, PresQuestNumber) = ANS2
        End If

        Panel1.Visible = True
        LabelHide1.Visible = True

        ' With the picture names now empty, PictureSaveRoutine skips the record rebuild and only
        ' saves the answer text.
        PictureSaveRoutine()

    End Sub

    ''' <summary>
    ''' Rebuilds the selected answer's record as "&lt;size digit&gt;*P*&lt;image
    ''' name&gt;*PE*&lt;kept tip tail&gt;", updates the "*C*" flag and always copies
    ''' AnswersTextBox1.Text into the answer. With no picture selected it saves the answer text
    ''' only.
    ''' </summary>
    Private Function PictureSaveRoutine() As String
        ' This routine is used to save pictures and also properties
        '-------------
        ' FRAME UNIT
        Dim pl As Integer = 0
        Dim plr As Integer = 0
        Dim pFr As Integer = 0
        Dim pFt As Integer = 0
        Dim pFu As Integer = 0
        Dim w1 As String = ""
        Dim wMID As String = ""
        Dim ANS2 As String = ""
        Dim ANS3 As String = ""
        Dim ANS4 As String = ""
        Dim ANS7 As String = ""
        Dim ANS6 As String = ""
        Dim ANS5 As String = ""
        Dim HintText As String = ""
        Dim Clobber As String = ""
        pl = 0
        plr = 0

        If SelectedPictureName = "" Or SelectedPictureName = "f.gif" Then
            Panel1.Visible = True
            GoTo Cont
        End If

        If Panel1.Visible = True Then Panel1.Visible = False

        ' The stored image name is the bare file name; SelectedPictureName keeps the
        ' "Resources/Images/" prefix afterwards.
        SelectedPictureName = Replace(SelectedPictureName, "Resources/Images/", "")
        If InStr(SelectedPictureName, "/Images") = 0 Then
            SelectedImageName = SelectedPictureName
            SelectedPictureName = "Resources/Images/" & SelectedPictureName
        End If

        'We must Set the default size to ~largest size

        pFr = 4
        pFt = 600
        pFu = 800

        If RadioButton1.Checked = True Then
            pFt = 300
            pFu = 400
            pFr = 3
        End If

        If RadioButton2.Checked = True Then
            pFt = 150
            pFu = 200
            pFr = 2
        End If

        If RadioButton3.Checked = True Then
            pFt = 75
            pFu = 100
            pFr = 1
        End If

        Clobber = ""
        ' The old record's tail from the first tip marker found is kept, looking for "*TP*",
        ' "*TM*", "*EP*" and "*EM*" in that order. Any other text after the old "*PE*" is dropped.
        ANS2 = AnsTips(SelectedAnswer, PresQuestNumber)

        pl = InStr(ANS2, "*TP*")

        If pl <> 0 Then
            ' Preserve *TP* text tip from clobber
            ' ie Dsubstring = (len(Complete string) - pl+1)
            Clobber = Mid$(ANS2, pl - 1, Len(ANS2))

        Else
            ' preserve *TM* Multi-line text tips from  clobber
            pl = InStr(ANS2, "*TM*")

            If pl <> 0 Then
                Clobber = Mid$(ANS2, pl, Len(ANS2))
            Else
                pl = InStr(ANS2, "*EP*")
                If pl <> 0 Then
                    Clobber = Mid$(ANS2, (pl), Len(ANS2))
                Else
                    pl = InStr(ANS2, "*EM*")
                    ' preserve *EM* hint multi lines from clobber
                    If pl <> 0 Then
                        Clobber = Mid$(ANS2, (pl), Len(ANS2))
                    End If
                End If
            End If

        End If

        ' For example, with the medium button checked, image "cat.gif" and old record
        ' "4*P*dog.gif*PE**TM*look*TME*", the result is "2*P*cat.gif*PE**TM*look*TME*".
        ANS5 = pFr & "*P*" & SelectedImageName & "*PE*" & Clobber

        AnsTips(SelectedAnswer, PresQuestNumber) = ANS5

        ' m_CorrectAnswer is one-based, hence SelectedAnswer + 1. The flag is appended only when
        ' the indicator is shown and this answer is not the stored correct answer.
        If PBCorrect.Visible = True And Not (MCQuizObj.m_CorrectAnswer(PresQuestNumber) = SelectedAnswer + 1) Then
            If InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*C*") = 0 Then
                AnsTips(SelectedAnswer, PresQuestNumber) = AnsTips(SelectedAnswer, PresQuestNumber) & "*C*"
            End If
        End If

        ' Remove "*C*" from Answer to be Corrected

        If PBCorrect.Visible = False Then
            ' Replace removes every "*C*" in the record, including any carried over in the kept
            ' tail.
            If InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*C*") <> 0 Then
                AnsTips(SelectedAnswer, PresQuestNumber) = Replace(AnsTips(SelectedAnswer, PresQuestNumber), "*C*", "")
            End If
        End If

Cont:
        MCQuizObj.Answers(PresQuestNumber, SelectedAnswer) = AnswersTextBox1.Text


        Return Nothing

    End Function

    ''' <summary>
    ''' Loads the selected answer's hint picture and multi-line hint text into the tip tab, then
    ''' runs PictureTipSaveRoutine, so the tip part of the record is rewritten each time the form
    ''' loads.
    ''' </summary>
    Private Function GetTip() As String
        ' defined attributes

        Dim HintPictureName As String

        HintPictureName = GetTipPictureName()

        ' An empty name or the no-picture value leaves PictureBox3 and Panel2 as they are.
        If HintPictureName <> "" And HintPictureName <> "f.gif" Then
            PictureBox3.Image = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & HintPictureName)
            SelectedTipPictureName = HintPictureName
            SelectedTipImageName = HintPictureName
            PlaceTipPicture()
            Panel2.Visible = False
        End If

        GotHintText = GetHintText()
        AnswerTipTextBox.Text = GotHintText
        PictureTipSaveRoutine()
        Return Nothing

    End Function

    ''' <summary>
    ''' Returns the text between "*TM*" and "*TME*", or an empty string when either marker is
    ''' missing. For "*TM*hi*TME*", pl = 1 and plc = 7, so the length is 7 - 1 - 4 = 2 and the
    ''' result is "hi".
    ''' </summary>
    Private Function GetHintText() As String


        Dim ANSC As String = ""
        Dim pl As Integer = 0
        Dim plc As Integer = 0
        ' This routine obtains Hint answers and sentences
        ' for the selected Answer

        ANSC = ""
        pl = 0
        plc = 0
        Dim ANS2 As String = AnsTips(SelectedAnswer, PresQuestNumber)
        pl = InStr(ANS2, "*TM*")
        If pl Then
            ' "*TME*" does not contain "*TM*", so the first search finds the opening marker, not
            ' the closing one.
            plc = InStr(ANS2, "*TME*")
            If plc Then
                plc = plc - pl - 4
                ANSC = Mid$(ANS2, pl + 4, plc)
                GoTo done
            End If

        End If

done:
        Return ANSC
    End Function

    Private Function HintSaveRoutine() As String
        Return Nothing
    End Function


    ''' <summary>
    ''' Clears only the text box and marks the form as changed; the record changes only when a save
    ''' routine runs.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SaveChecker = False
        AnswerTipTextBox.Text = ""

    End Sub


End Class
