Partial Public Class FrmQuestProperties
    Inherits System.Windows.Forms.Form


    Private Function PictureSaveRoutine() As String
        'Save question / explanation as properly formatted string...
        FeedbackTextBox.Text = FeedbackTextBox.Text    'make sure to convert relevant symbols
        NewPictureIncluded = False      'set new picture marker to false - force user to select picture
        'code to save the images selected
        Dim TempInteger As Integer = 0  'reset critical value... ...1 = true, 0 = false
        'SAVE DATA IN ARRAYS
        '         Note        -    QUESTION_EXPLANATION ARRAY FORMAT
        'X*PS*3*P*TestImage.jpg*PE*Test explanation

        Dim TempString As String
        Dim QuestionFeedback As String = ""  'store the temp data for comparison against current array content
        Dim TempExplanationString As String = ""
        Dim TempHintString As String = ""
        Dim TempQuestion As String = ""
        Dim NewQuestExplanation As String = ""
        Dim NewQuestionExplanation As String = ""
        Dim ExistingPicture As String = ""

        Dim VSizeIndicator As Integer = 0   'Set this intially to small size
        Dim HSizeIndicator As Integer = 0
        Dim PictureDimensionIndicator As Integer = 0    'Used to store data in Explanation array - to indicate picture size
        Dim StartMarker As Integer = 0  'find start point of string...
        Dim PictureDimensionLarge As Integer = 4    'used to indicate the use of large picture
        Dim PictureDimensionMedium As Integer = 3    'used to indicate the use of medium picture
        Dim PictureDimensionSmall As Integer = 2
        Dim NoPicture As Integer = 4
        Dim TempPictureStorage As String

        ' An empty name or the filler "f.gif" counts as no picture. In that case the picture part
        ' of the explanation entry is not rebuilt.
        If SelectedPictureName = "" Or SelectedPictureName = "f.gif" Then
            Panel1.Visible = True
        Else
            If Panel1.Visible = True Then
                Panel1.Visible = False
            End If
            ' The prefix is stripped and then added back, so SelectedImageName gets the bare file
            ' name and SelectedPictureName the prefixed path. For example,
            ' "Resources/Images/a.jpg" gives "a.jpg". If "/Images" still remains after stripping,
            ' SelectedImageName keeps its previous value.
            SelectedPictureName = Replace(SelectedPictureName, "Resources/Images/", "")
            If InStr(SelectedPictureName, "/Images") = 0 Then
                SelectedImageName = SelectedPictureName
                SelectedPictureName = "Resources/Images/" & SelectedPictureName
            End If
            'initially set for backwards compatibility - large
            PictureDimensionIndicator = PictureDimensionLarge   'large explanation icon... ...default
            VSizeIndicator = 600
            HSizeIndicator = 800
            If RadioButton1.Checked = True Then
                VSizeIndicator = 300    'set size indicator to medium
                HSizeIndicator = 400
                PictureDimensionIndicator = PictureDimensionMedium
            End If
            If RadioButton2.Checked = True Then
                VSizeIndicator = 150    'set size indicator to small
                HSizeIndicator = 200
                PictureDimensionIndicator = PictureDimensionSmall
            End If
            If RadioButton3.Checked = True Then
                VSizeIndicator = 75    'set size indicator to smallest
                HSizeIndicator = 100
                PictureDimensionIndicator = 1
            End If

            'first remove existing picture markers then add new
            QuestionFeedback = QuestionExplanation(PresQuestNumber)

            ' Existing picture markers are searched in the order *TP*, *TM*, *EP*, *EM*, and the
            ' first match wins. The tail from that marker, cut before any "*PM*", is kept after "*PE*". For
            ' *TP* the copy starts one character before the marker. Mid's length is Len of the
            ' whole string, which only means "to the end".
            StartMarker = InStr(QuestionFeedback, "*TP*")
            If StartMarker <> 0 Then
                ExistingPicture = Mid(QuestionFeedback, StartMarker - 1, Len(QuestionFeedback))
            Else
                StartMarker = InStr(QuestionFeedback, "*TM*")
                If StartMarker <> 0 Then
                    ExistingPicture = Mid(QuestionFeedback, StartMarker, Len(QuestionFeedback))
                Else
                    StartMarker = InStr(QuestionFeedback, "*EP*")
                    If StartMarker <> 0 Then
                        ExistingPicture = Mid(QuestionFeedback, StartMarker, Len(QuestionFeedback))
                    Else
                        StartMarker = InStr(QuestionFeedback, "*EM*")
                        If StartMarker <> 0 Then
                            ExistingPicture = Mid(QuestionFeedback, StartMarker, Len(QuestionFeedback))
                        End If
                    End If
                End If
            End If


            If InStr(ExistingPicture, "*PM*") <> 0 Then ExistingPicture = Mid(ExistingPicture, 1, InStr(ExistingPicture, "*PM*") - 1)
            ' Str puts a leading space before positive numbers, so Trim gives "3" rather than "
            ' 3". For example, medium size, image "a.jpg" and no old markers give "3*P*a.jpg*PE*".
            TempExplanationString = Trim(Str(PictureDimensionIndicator)) & "*P*" & SelectedImageName
            TempHintString = Trim(Str(NoPicture)) & "*P*" & SelectedImageName
            NewQuestExplanation = TempExplanationString & "*PE*" & ExistingPicture
            QuestionExplanation(PresQuestNumber) = NewQuestExplanation
        End If


        Dim Buildup As String = ""
        If Not ExplanationTextBox.Text = "" Then
            ' Everything after "*PM*" is the explanation text, e.g. "3*P*a.jpg*PE**PM*Hi". With no
            ' picture selected, NewQuestExplanation is still "" here, so the entry becomes only
            ' "*PM*" plus the text. Any earlier markers are dropped.
            QuestionExplanation(PresQuestNumber) = NewQuestExplanation & "*PM*" & ExplanationTextBox.Text

        End If
        If ExplanationTextBox.Text = "" Then QuestionExplanation(PresQuestNumber) = NewQuestExplanation

        'save the question as well
        If TabControl1.SelectedIndex = 0 Then
            MCQuizObj.Question(PresQuestNumber) = QuestionTextBox1.Text
        Else
            MCQuizObj.Question(PresQuestNumber) = QuestionTextBox2.Text
        End If

        'save the feedback / hints
        If IsNothing(MCQuizObj.m_Hints) Then MCQuizObj.m_Hints = New String(0) {}
        ' ReDim Preserve keeps old hints. New slots below PresQuestNumber stay Nothing, which the
        ' readers treat as "".
        If PresQuestNumber >= MCQuizObj.m_Hints.Length Then
            ReDim Preserve MCQuizObj.m_Hints(PresQuestNumber)
            MCQuizObj.m_Hints(PresQuestNumber) = ""
        End If
        MCQuizObj.m_Hints(PresQuestNumber) = FeedbackTextBox.Text

        'save critical marker...
        'If m_Critical variable has not been used at all... then ignore
        If Not MCQuizObj.m_Critical Is Nothing Then
            If IsNothing(MCQuizObj.m_Critical) Then
                MCQuizObj.m_Critical = New Integer(0) {}
            Else
                If PresQuestNumber >= MCQuizObj.m_Critical.Length Then
                    ReDim Preserve MCQuizObj.m_Critical(PresQuestNumber)
                End If
            End If
            ' The stored critical flag is 1 for checked and 0 for unchecked.
            If CheckBox1.Checked = True Then
                TempInteger = 1
            Else
                TempInteger = 0
            End If
            Console.WriteLine(TempInteger)
            MCQuizObj.m_Critical(PresQuestNumber) = TempInteger
        End If

        ' This always returns Nothing. The callers shown ignore the result.
        Return Nothing

    End Function

    Private Function GetTip() As String
        ' VB string comparison treats Nothing as "". A hint slot that is Nothing therefore falls
        ' into the second branch and clears the box.
        If MCQuizObj.m_Hints(PresQuestNumber) <> "" Then
            FeedbackTextBox.Text = MCQuizObj.m_Hints(PresQuestNumber)
        End If
        If MCQuizObj.m_Hints(PresQuestNumber) = "" Then
            FeedbackTextBox.Text = ""
        End If
        Return Nothing
    End Function

    Private Function HintSaveRoutine() As String
        Return Nothing  'redundant procedure
    End Function

    Private Sub BtnFeedbackDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFeedbackDelete.Click
        ' Clearing the feedback marks the question unsaved and hides the saved indicator.
        SaveChecker = False
        PictureBoxSaved.Visible = False
        FeedbackTextBox.Text = ""
    End Sub

    Private Sub SearchableTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' By the time this event runs, SelectedIndex is already the new tab. The text is copied from
    ''' the tab being left, so the save reads the same question from either box.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 1 Then
            QuestionTextBox2.Text = QuestionTextBox1.Text   'copy question over for the new tab
            PictureSaveRoutine()    'save the picture in the first tab
        End If
        If TabControl1.SelectedIndex = 0 Then
            QuestionTextBox1.Text = QuestionTextBox2.Text   'copy question over for the new tab
            PictureSaveRoutine()    'save the picture in the second tab
        End If

    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The help file is expected next to the executable.
        Help.ShowHelp(Me, Application.StartupPath & "\properties.chm")
    End Sub

    Private Sub RadioButton6_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        PictureSaveRoutine()    'this sub will save everything in the form ... ...including the other picture box
        ' SaveChecker is set only after the save has run. A failed save therefore leaves the
        ' question marked unsaved.
        SaveChecker = True
        PictureBoxSaved.Visible = True  'show that the image has been saved!
    End Sub

    Private Function GetExplanation() As String
        Dim StartMarker As Integer = 0  'find start point of string...
        Dim EndMarker As Integer = 0    'locate the end of the string...
        ' InStr returns 0 for an entry that is Nothing or has no "*PM*", so the box is cleared.
        ' Otherwise the text starts 4 characters after the marker: in "3*P*a.jpg*PE**PM*Hi" the
        ' marker is at 14, so the text starts at 18, "Hi". BackupString1 records the loaded text.
        StartMarker = InStr(QuestionExplanation(PresQuestNumber), "*PM*")
        If StartMarker = 0 Then
            ExplanationTextBox.Text = ""
            BackupString1 = ExplanationTextBox.Text
        Else
            EndMarker = Len(QuestionExplanation(PresQuestNumber))
            ExplanationTextBox.Text = Mid(QuestionExplanation(PresQuestNumber), StartMarker + 4, EndMarker)
            BackupString1 = ExplanationTextBox.Text
        End If
        Return Nothing
    End Function


    Private Sub SearchableTextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveChecker = False
        PictureBoxSaved.Visible = False
    End Sub

    Private Sub btnExplanatiomDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExplanatiomDelete.Click
        SaveChecker = False
        PictureBoxSaved.Visible = False
        ExplanationTextBox.Text = ""
    End Sub


    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        'code to increment the picture array to the next picture
        'check if the project record goes beyond the current count
        If PresQuestNumber + 1 >= MCQuizObj.Count() Then Exit Sub
        'test if data has been saved

        Dim SaveRsp As MsgBoxResult
        ' The prompt is TextLang. This method assigns it only in the German branch further down,
        ' after the prompt has been shown. "No" restores the snapshot taken when the current
        ' question was loaded.
        If SaveChecker = False Then
            SaveRsp = MsgBox(TextLang, MsgBoxStyle.YesNo)
            If SaveRsp = MsgBoxResult.Yes Then PictureSaveRoutine()
            If SaveRsp = MsgBoxResult.No Then
                RestoreBackups()
            End If
        End If
        ' PresQuestNumber is advanced before anything is reloaded. The title shows it 1-based.
        PresQuestNumber = PresQuestNumber + 1
        'change language
        Me.Text = "Properties for question " & Str(PresQuestNumber + 1)
        If LangChoiceInterface = "de" Then
            Me.Text = "Eigenschaften für Frage " & Str(PresQuestNumber + 1)
            TextLang = "Änderungen speichern ...?"
            Me.Label1.Text = "Bildgröße"
            Me.RadioButton1.Text = "Groß"
            Me.RadioButton2.Text = "Mittel"
            Me.RadioButton3.Text = "Klein"
            Me.RadioButton4.Text = "Diese Größe behalten"
            Me.btnBrowserForImage.Text = "Bild hinzufügen"
            Me.btnExplanatiomDelete.Text = "Erklärung löschen"
            Me.btnSave.Text = "Speichern"
            Me.btnRemoveImage.Text = "Bild löschen"
            Me.btnExit.Text = "Beenden"
            Me.BtnFeedbackDelete.Text = "Feedback löschen"
            Me.Button5.Text = "Hilfe"
            Me.TabPage1.Text = "Erklärung hinzufügen"
            Me.TabPage2.Text = "Feedback hinzufügen"
            Me.Label6.Text = "Frage"
            Me.Label7.Text = "Erklärung"
            Me.btnPrevious.Text = "Vorherige "
            Me.btnNext.Text = "Nächste"
            Me.lblQuestion.Text = "Frage"
            Me.lblFeedback.Text = "Feedback"
        End If

        LabelHide.Visible = True    'make sure label is present
        QuestionTextBox1.Text = MCQuizObj.Question(PresQuestNumber)
        QuestionTextBox2.Text = MCQuizObj.Question(PresQuestNumber)
        ' Stored questions may use bare LF line breaks. The text boxes need CR LF to show them as
        ' new lines.
        Dim TempString As String = Replace(MCQuizObj.Question(PresQuestNumber), Chr(10), Chr(13) & Chr(10))
        QuestionTextBox1.Text = TempString
        QuestionTextBox2.Text = TempString

        BackupString2 = QuestionTextBox1.Text
        BackupString3 = QuestionTextBox2.Text
        ' The placeholder panel and LabelHide are hidden only after the image has loaded. A
        ' missing or unreadable file, swallowed by the empty Catch, leaves them showing.
        Panel1.Visible = True
        SelectedPictureName = GetPictureName()
        'retrieve pictures in the directory based on the dataconnection record
        Try
            Dim file As System.Drawing.Image

            ' When PictureSizeMarker is False, PictureBox2 takes the image's own size. When it is
            ' True, the box keeps its current size.
            If SelectedPictureName <> "f.gif" And PictureSizeMarker = False Then   'remove filler picture and workaround for size error with the filler picture
                'remove directory info...
                SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
                file = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName)
                PictureBox2.Height = file.Height
                PictureBox2.Width = file.Width
                'Store image size
                PictureHeight = file.Height
                PictureWidth = file.Width
                ' Each side is capped on its own at 600 x 400 for the label. For example, 800 x
                ' 300 shows "(600 x 300)" and 500 x 700 shows "(500 x 400)".
                If file.Height > 400 And file.Width > 600 Then
                    Label3.Text = "(600 x 400)"
                End If
                If file.Height > 400 And file.Width < 601 Then
                    Label3.Text = "(" & Trim(Str(file.Width)) & " x 400)"
                End If
                If file.Height < 401 And file.Width > 600 Then
                    Label3.Text = "(600 x " & Trim(Str(file.Height)) & ")"
                End If
                If file.Height < 401 And file.Width < 601 Then
                    Label3.Text = "(" & Trim(Str(file.Width)) & " x " & Trim(Str(file.Height)) & ")"
                End If
                'Need to test if the picture is bigger than the picturebox, scale back if necessary
                If file.Height > 174 Then PictureBox2.Height = 174
                If file.Width > 268 Then PictureBox2.Width = 268
                If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
                PictureBox2.Image = file
                ' "Keep this size" is pre-selected only in this branch. In the other branch the
                ' radio buttons are left as they were.
                RadioButton4.Checked = True 'want to indicate that the current size is kept...
                Label3.Visible = True
                Panel1.Visible = False
                LabelHide.Visible = False

            Else
                If SelectedPictureName <> "f.gif" Then
                    'remove directory info...
                    SelectedPictureName = Trim(My.Computer.FileSystem.GetName(SelectedPictureName))
                    file = GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedPictureName)

                    'Store image size
                    PictureHeight = file.Height
                    PictureWidth = file.Width
                    If file.Height > 400 And file.Width > 600 Then
                        Label3.Text = "(600 x 400)"
                    End If
                    If file.Height > 400 And file.Width < 601 Then
                        Label3.Text = "(" & Trim(Str(file.Width)) & " x 400)"
                    End If
                    If file.Height < 401 And file.Width > 600 Then
                        Label3.Text = "(600 x " & Trim(Str(file.Height)) & ")"
                    End If
                    If file.Height < 401 And file.Width < 601 Then
                        Label3.Text = "(" & Trim(Str(file.Width)) & " x " & Trim(Str(file.Height)) & ")"
                    End If

                    If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
                    PictureBox2.Image = file

                    Panel1.Visible = False
                    LabelHide.Visible = False 'set the hidden label to invisible
                End If
            End If
        Catch
        End Try


        'code to retieve data from the arrays instead of the access record
        Dim ExplanationMarker As String    'the indicator in a question explanation string

        ExplanationMarker = GetExplanation()


        'code to retieve the explanation data
        'code here to retieve the hint data if available...
        Try
            ' Reading a hint that is Nothing counts as "". An index past the end of the array, or
            ' a Nothing array, ends up in the Catch instead.
            If Not MCQuizObj.m_Hints(PresQuestNumber) = "" Then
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

        'code to retieve the critical marker...
        Try
            ' Only 0 and 1 change the checkbox. Any other value leaves it as it was, but is still
            ' copied into BackupInteger.
            If MCQuizObj.m_Critical(PresQuestNumber) = 0 Then CheckBox1.Checked = False
            If MCQuizObj.m_Critical(PresQuestNumber) = 1 Then CheckBox1.Checked = True
            BackupInteger = MCQuizObj.m_Critical(PresQuestNumber)   'extract data from checkstate to determine if the text has been changed.
        Catch
            CheckBox1.Checked = False
            BackupInteger = 0
        End Try
        ' Declining to save in btnNext writes these backups back.
        TakeBackups()
        ' This is set last, after every text box has been filled, so change handlers fired by the
        ' loading do not leave the question marked unsaved.
        SaveChecker = True
        PictureBoxSaved.Visible = False    'need to make the new picture invisible

    End Sub

End Class
