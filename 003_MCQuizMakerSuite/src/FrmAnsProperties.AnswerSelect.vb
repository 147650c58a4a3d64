' Fills the answer properties form for question PresQuestNumber whenever the user picks an answer
' node in TreeView1. If the tip box was edited, the single handler first saves the pending tip
' through PictureTipSaveRoutine. It then resets highlights, pictures, size values and the
' correct-answer check box to defaults. Next it matches the node text, in English or German,
' against Answer 1 to Answer 7. For the matched answer it loads the text from MCQuizObj.Answers,
' the correctness from m_CorrectAnswer and AnsTips, the window caption, both pictures and the
' hint. SelectedAnswer, GotHintText and the BackupText fields stay set after the handler returns,
' and GotHintText is read again at the start of the next selection.
Partial Public Class FrmAnsProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after TreeView1 changes its selection, so SelectedNode is the node just chosen. The
    ''' order of steps matters: the pending tip is saved first, every per-answer value is then
    ''' reset, and at most one of the seven text-matched blocks below reloads the form.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Label3.Visible = True
        'check if answer tip needs saving
        If SaveChecker = False And AnswerTipTextBox.Text <> "" And AnswerTipTextBox.Text <> GotHintText Then
            ' Called before the tip box is cleared below and before SelectedAnswer and GotHintText
            ' are reassigned, so at this point they still hold the values of the previously
            ' selected answer.
            Call PictureTipSaveRoutine()
        End If

        'var definitions
        Dim TreeTip As String
        Dim TempString As String
        Dim SingleTipPicture As String
        TempString = ""
        Dim i As Integer
        ' Resets the first AnswerCount nodes to white, so only the node highlighted next stays
        ' blue. The tree must hold at least that many top-level nodes.
        For i = 0 To MCQuizObj.AnswerCount(PresQuestNumber) - 1
            TreeView1.Nodes(i).BackColor = Color.White
        Next
        ' Coloured after the loop so the reset cannot overwrite it; this relies on SelectedNode
        ' being set, which it is when AfterSelect fires.
        TreeView1.SelectedNode.BackColor = Color.SteelBlue
        'clear the images before setting again changes appearance of chosen answer
        PictureBox3.Image = Nothing
        ' These resets run on every selection, so an answer without a picture, tip picture or hint
        ' shows the defaults rather than values left over from the answer chosen before.
        LabelHide1.Visible = True
        LabelHide2.Visible = True
        Me.AnswerTipTextBox.Text = ""
        ' "f.gif" is the no-picture value: every block below compares the names it fetches against
        ' it and places a picture only when they differ.
        SelectedPictureName = "f.gif"
        SelectedImageName = "f.gif"
        ' PictureHeight, PictureWidth and PictureSizeMarker get fixed starting values here, and no
        ' block in this handler assigns them again.
        PictureHeight = 174
        PictureWidth = 268
        PictureSizeMarker = False
        TreeView1.SelectedNode.Text = TreeView1.SelectedNode.Text
        ' TreeTip and SingleTipPicture keep these starting values when no block matches the node
        ' text.
        TreeTip = "f.gif"
        SingleTipPicture = ""
        ' The default caption is the incorrect one; only the correct branch of a matched block
        ' replaces it. Any LangChoiceInterface value other than "de" keeps the English text.
        Me.CorrectCheckBox.Text = "This answer is incorrect"
        If LangChoiceInterface = "de" Then
            Me.CorrectCheckBox.Text = "Diese Antwort ist falsch"
        End If

        'put answer one into properties page 
        If TreeView1.SelectedNode.Text = "Answer 1" Or TreeView1.SelectedNode.Text = "Antwort 1" Then
            ' Answers is indexed (question, answer index), and the answer index is zero-based, so
            ' Answer 1 reads column 0.
            Me.AnswersTextBox1.Text = MCQuizObj.Answers(PresQuestNumber, 0)
            Me.AnswersTextBox2.Text = MCQuizObj.Answers(PresQuestNumber, 0)
            ' Multiline text boxes break lines on CR LF, so stored line feeds are converted before
            ' display; for example "Paris" & vbLf & "France" becomes "Paris" & vbCrLf & "France".
            ' The converted text replaces the raw value just assigned.
            TempString = Replace(MCQuizObj.Answers(PresQuestNumber, 0), vbLf, vbCrLf)
            Me.AnswersTextBox1.Text = TempString
            Me.AnswersTextBox2.Text = TempString
            ' The snapshots are taken after the conversion, so they equal the box contents exactly
            ' as shown at load time.
            BackupText1 = Me.AnswersTextBox1.Text
            BackupText2 = Me.AnswersTextBox2.Text
            Me.Label2.Text = "Answer 1 selected"
            ' SelectedAnswer is zero-based and matches both the column used in Answers and the
            ' first index of AnsTips.
            SelectedAnswer = 0

            ' The index order differs: AnsTips is (answer, question) while Answers is (question,
            ' answer). InStr returns 0 when the text is absent, so the answer counts as correct if
            ' m_CorrectAnswer for the question contains the digit 1 anywhere or the tip contains
            ' the marker *C*. For example, m_CorrectAnswer = "13" marks answers 1 and 3.
            If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "1") <> 0 Or InStr(AnsTips(0, PresQuestNumber), "*C*") <> 0 Then
                blocker = True
                Me.CorrectCheckBox.Checked = True

                ' A digit in m_CorrectAnswer takes precedence: when both the digit and the *C*
                ' marker are present, the primary caption is shown, and the marker alone gives the
                ' additional caption. For example, m_CorrectAnswer = "3" with *C* in AnsTips(0, q)
                ' makes answer 1 an additional correct answer.
                If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "1") <> 0 Then
                    Me.CorrectCheckBox.Text = "This is your primary correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist absolut richtig"
                    End If
                    Me.PBCorrect.Visible = True
                    Me.PBIncorrect.Visible = False
                Else
                    Me.CorrectCheckBox.Text = "This is an additional correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist auch richtig"
                    End If
                End If
                Me.PBCorrect.Visible = True
                Me.PBIncorrect.Visible = False
            Else
                ' The unchecked state pairs with the incorrect caption already set before the
                ' blocks, so no caption is set here.
                Me.CorrectCheckBox.Checked = False
                Me.PBIncorrect.Visible = True
                Me.PBCorrect.Visible = False
            End If

            ' PresQuestNumber is zero-based, hence the + 1. Str puts a leading space before
            ' non-negative numbers, so PresQuestNumber = 2 yields "Question:  3  Answer: 1 -
            ' Properties" with two spaces after the colon.
            Me.Text = "Question: " & Str(PresQuestNumber + 1) & "  Answer: 1 - Properties"
            If LangChoiceInterface = "de" Then
                Me.Label2.Text = "Antwort 1 gewählt"
                Me.Text = "Frage: " & Str(PresQuestNumber + 1) & "  Antwort: 1 - Eigenschaften"
            End If

            ' The answer picture is placed only when GetPictureName returns a name other than
            ' f.gif, and Panel1 is hidden first. With f.gif the picture box stays empty from the
            ' reset above.
            TreeTip = GetPictureName()
            SelectedPictureName = TreeTip
            If TreeTip <> "f.gif" Then
                Me.Panel1.Visible = False
                Call PlacePicture()
            End If
            ' The tip picture follows the same rule with Panel2 and PlaceTipPicture; the tip
            ' picture name and tip image name fields receive the same value.
            SingleTipPicture = GetTipPictureName()
            SelectedTipPictureName = SingleTipPicture
            SelectedTipImageName = SingleTipPicture
            If SingleTipPicture <> "f.gif" Then
                Panel2.Visible = False
                PlaceTipPicture()
            End If
            ' GotHintText keeps the loaded hint so that the check at the top of the next selection
            ' can tell whether the user edited the tip box; BackupText3 takes the same value.
            GotHintText = GetHintText()
            Me.AnswerTipTextBox.Text = GotHintText
            BackupText3 = Me.AnswerTipTextBox.Text
        End If

        'put answer two into properties page 
        If TreeView1.SelectedNode.Text = "Answer 2" Or TreeView1.SelectedNode.Text = "Antwort 2" Then
            Me.AnswersTextBox1.Text = MCQuizObj.Answers(PresQuestNumber, 1)
            Me.AnswersTextBox2.Text = MCQuizObj.Answers(PresQuestNumber, 1)
            TempString = Replace(MCQuizObj.Answers(PresQuestNumber, 1), vbLf, vbCrLf)
            Me.AnswersTextBox1.Text = TempString
            Me.AnswersTextBox2.Text = TempString
            BackupText1 = Me.AnswersTextBox1.Text
            BackupText2 = Me.AnswersTextBox2.Text
            SelectedAnswer = 1

            ' Because the test is a substring search, m_CorrectAnswer = "24" checks this box with
            ' the primary caption, just as it would for answer 4.
            If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "2") <> 0 Or InStr(AnsTips(1, PresQuestNumber), "*C*") <> 0 Then
                Me.CorrectCheckBox.Checked = True

                If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "2") <> 0 Then
                    Me.CorrectCheckBox.Text = "This is your primary correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist absolut richtig"
                    End If
                Else
                    Me.CorrectCheckBox.Text = "This is an additional correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist auch richtig"
                    End If
                End If
                Me.PBCorrect.Visible = True
                Me.PBIncorrect.Visible = False
            Else
                Me.CorrectCheckBox.Checked = False
                Me.PBIncorrect.Visible = True
                Me.PBCorrect.Visible = False
            End If

            ' For PresQuestNumber = 0 this caption reads "Question:  1  Answer: 2 - Properties".
            Me.Text = "Question: " & Str(PresQuestNumber + 1) & "  Answer: 2 - Properties"
            Me.Label2.Text = "Answer 2 Selected"
            If LangChoiceInterface = "de" Then
                Me.Label2.Text = "Antwort 2 gewählt"
                Me.Text = "Frage: " & Str(PresQuestNumber + 1) & "  Antwort: 2 - Eigenschaften"
            End If

            TreeTip = GetPictureName()
            SelectedPictureName = TreeTip
            SelectedImageName = TreeTip
            If TreeTip <> "f.gif" Then
                Me.Panel1.Visible = False
                Call PlacePicture()
            End If
            SingleTipPicture = GetTipPictureName()
            SelectedTipPictureName = SingleTipPicture
            SelectedTipImageName = SingleTipPicture
            If SingleTipPicture <> "f.gif" Then
                Panel2.Visible = False
                PlaceTipPicture()
            End If
            ' The hint stored here is what the save check compares against when the user next
            ' moves to another answer.
            GotHintText = GetHintText()
            Me.AnswerTipTextBox.Text = GotHintText
            BackupText3 = Me.AnswerTipTextBox.Text
        End If

        'put answer three into properties page 
        If TreeView1.SelectedNode.Text = "Answer 3" Or TreeView1.SelectedNode.Text = "Antwort 3" Then
            Me.AnswersTextBox1.Text = MCQuizObj.Answers(PresQuestNumber, 2)
            Me.AnswersTextBox2.Text = MCQuizObj.Answers(PresQuestNumber, 2)
            TempString = Replace(MCQuizObj.Answers(PresQuestNumber, 2), vbLf, vbCrLf)
            Me.AnswersTextBox1.Text = TempString
            Me.AnswersTextBox2.Text = TempString
            BackupText1 = Me.AnswersTextBox1.Text
            BackupText2 = Me.AnswersTextBox2.Text
            SelectedAnswer = 2

            ' Example: m_CorrectAnswer = "1" with no *C* in AnsTips(2, q) leaves this box
            ' unchecked, keeps the incorrect caption and shows PBIncorrect.
            If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "3") <> 0 Or InStr(AnsTips(2, PresQuestNumber), "*C*") <> 0 Then
                Me.CorrectCheckBox.Checked = True

                If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "3") <> 0 Then
                    Me.CorrectCheckBox.Text = "This is your primary correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist absolut richtig"
                    End If
                Else
                    Me.CorrectCheckBox.Text = "This is an additional correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist auch richtig"
                    End If
                End If
                Me.PBCorrect.Visible = True
                Me.PBIncorrect.Visible = False
            Else
                Me.CorrectCheckBox.Checked = False
                Me.PBIncorrect.Visible = True
                Me.PBCorrect.Visible = False
            End If

            Me.Text = "Question: " & Str(PresQuestNumber + 1) & "  Answer: 3 - Properties"
            Me.Label2.Text = "Answer 3 Selected"
            If LangChoiceInterface = "de" Then
                Me.Label2.Text = "Antwort 3 gewählt"
                Me.Text = "Frage: " & Str(PresQuestNumber + 1) & "  Antwort: 3 - Eigenschaften"
            End If

            ' No picture is placed when GetPictureName returns f.gif, so the picture box stays
            ' cleared for this answer.
            TreeTip = GetPictureName()
            SelectedPictureName = TreeTip
            If TreeTip <> "f.gif" Then
                Me.Panel1.Visible = False
                Call PlacePicture()
            End If
            SingleTipPicture = GetTipPictureName()
            SelectedTipPictureName = SingleTipPicture
            SelectedTipImageName = SingleTipPicture
            If SingleTipPicture <> "f.gif" Then
                Panel2.Visible = False
                PlaceTipPicture()
            End If
            GotHintText = GetHintText()
            Me.AnswerTipTextBox.Text = GotHintText
            BackupText3 = Me.AnswerTipTextBox.Text
        End If

        'put answer 4 into properties page 
        If TreeView1.SelectedNode.Text = "Answer 4" Or TreeView1.SelectedNode.Text = "Antwort 4" Then
            Me.AnswersTextBox1.Text = MCQuizObj.Answers(PresQuestNumber, 3)
            Me.AnswersTextBox2.Text = MCQuizObj.Answers(PresQuestNumber, 3)
            TempString = Replace(MCQuizObj.Answers(PresQuestNumber, 3), vbLf, vbCrLf)
            Me.AnswersTextBox1.Text = TempString
            Me.AnswersTextBox2.Text = TempString
            BackupText1 = Me.AnswersTextBox1.Text
            BackupText2 = Me.AnswersTextBox2.Text
            SelectedAnswer = 3

            ' Example: m_CorrectAnswer = "2" with *C* in AnsTips(3, q) checks the box with the
            ' additional caption and shows PBCorrect.
            If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "4") <> 0 Or InStr(AnsTips(3, PresQuestNumber), "*C*") <> 0 Then
                Me.CorrectCheckBox.Checked = True

                If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "4") <> 0 Then
                    Me.CorrectCheckBox.Text = "This is your primary correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist absolut richtig"
                    End If
                Else
                    Me.CorrectCheckBox.Text = "This is an additional correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist auch richtig"
                    End If
                End If
                Me.PBCorrect.Visible = True
                Me.PBIncorrect.Visible = False
            Else
                Me.CorrectCheckBox.Checked = False
                Me.PBIncorrect.Visible = True
                Me.PBCorrect.Visible = False
            End If

            ' The German caption replaces the English one only when LangChoiceInterface is "de".
            Me.Text = "Question: " & Str(PresQuestNumber + 1) & "  Answer: 4 - Properties"
            Me.Label2.Text = "Answer 4 Selected"
            If LangChoiceInterface = "de" Then
                Me.Label2.Text = "Antwort 4 gewählt"
                Me.Text = "Frage: " & Str(PresQuestNumber + 1) & "  Antwort: 4 - Eigenschaften"
            End If

            TreeTip = GetPictureName()
            SelectedPictureName = TreeTip
            If TreeTip <> "f.gif" Then
                Me.Panel1.Visible = False
                Call PlacePicture()
            End If
            SingleTipPicture = GetTipPictureName()
            SelectedTipPictureName = SingleTipPicture
            SelectedTipImageName = SingleTipPicture
            If SingleTipPicture <> "f.gif" Then
                Panel2.Visible = False
                PlaceTipPicture()
            End If
            GotHintText = GetHintText()
            Me.AnswerTipTextBox.Text = GotHintText
            BackupText3 = Me.AnswerTipTextBox.Text
        End If

        'put answer 5 into properties page 
        If TreeView1.SelectedNode.Text = "Answer 5" Or TreeView1.SelectedNode.Text = "Antwort 5" Then
            Me.AnswersTextBox1.Text = MCQuizObj.Answers(PresQuestNumber, 4)
            Me.AnswersTextBox2.Text = MCQuizObj.Answers(PresQuestNumber, 4)
            TempString = Replace(MCQuizObj.Answers(PresQuestNumber, 4), vbLf, vbCrLf)
            Me.AnswersTextBox1.Text = TempString
            Me.AnswersTextBox2.Text = TempString
            BackupText1 = Me.AnswersTextBox1.Text
            BackupText2 = Me.AnswersTextBox2.Text
            SelectedAnswer = 4

            ' A correct answer always shows PBCorrect and hides PBIncorrect, whether its caption
            ' is primary or additional.
            If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "5") <> 0 Or InStr(AnsTips(4, PresQuestNumber), "*C*") <> 0 Then
                Me.CorrectCheckBox.Checked = True

                If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "5") <> 0 Then
                    Me.CorrectCheckBox.Text = "This is your primary correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist absolut richtig"
                    End If
                Else
                    Me.CorrectCheckBox.Text = "This is an additional correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist auch richtig"
                    End If
                End If
                Me.PBCorrect.Visible = True
                Me.PBIncorrect.Visible = False
            Else
                Me.CorrectCheckBox.Checked = False
                Me.PBIncorrect.Visible = True
                Me.PBCorrect.Visible = False
            End If

            Me.Text = "Question: " & Str(PresQuestNumber + 1) & "  Answer: 5 - Properties"
            Me.Label2.Text = "Answer 5 Selected"
            If LangChoiceInterface = "de" Then
                Me.Label2.Text = "Antwort 5 gewählt"
                Me.Text = "Frage: " & Str(PresQuestNumber + 1) & "  Antwort: 5 - Eigenschaften"
            End If

            TreeTip = GetPictureName()
            SelectedPictureName = TreeTip
            If TreeTip <> "f.gif" Then
                Me.Panel1.Visible = False
                Call PlacePicture()
            End If
            SingleTipPicture = GetTipPictureName()
            SelectedTipPictureName = SingleTipPicture
            SelectedTipImageName = SingleTipPicture
            If SingleTipPicture <> "f.gif" Then
                Panel2.Visible = False
                PlaceTipPicture()
            End If
            ' Loading the hint after the pictures leaves the tip box holding this answer's hint,
            ' replacing the empty text set during the reset.
            GotHintText = GetHintText()
            Me.AnswerTipTextBox.Text = GotHintText
            BackupText3 = Me.AnswerTipTextBox.Text
        End If

        'put answer 6 into properties page 
        If TreeView1.SelectedNode.Text = "Answer 6" Or TreeView1.SelectedNode.Text = "Antwort 6" Then
            Me.AnswersTextBox1.Text = MCQuizObj.Answers(PresQuestNumber, 5)
            Me.AnswersTextBox2.Text = MCQuizObj.Answers(PresQuestNumber, 5)
            TempString = Replace(MCQuizObj.Answers(PresQuestNumber, 5), vbLf, vbCrLf)
            Me.AnswersTextBox1.Text = TempString
            Me.AnswersTextBox2.Text = TempString
            BackupText1 = Me.AnswersTextBox1.Text
            BackupText2 = Me.AnswersTextBox2.Text
            SelectedAnswer = 5

            ' Example: m_CorrectAnswer = "16" marks this answer as primary correct, and answer 1
            ' as well.
            If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "6") <> 0 Or InStr(AnsTips(5, PresQuestNumber), "*C*") <> 0 Then
                Me.CorrectCheckBox.Checked = True

                If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "6") <> 0 Then
                    Me.CorrectCheckBox.Text = "This is your primary correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist absolut richtig"
                    End If
                Else
                    Me.CorrectCheckBox.Text = "This is an additional correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist auch richtig"
                    End If
                End If
                Me.PBCorrect.Visible = True
                Me.PBIncorrect.Visible = False
            Else
                Me.CorrectCheckBox.Checked = False
                Me.PBIncorrect.Visible = True
                Me.PBCorrect.Visible = False
            End If

            Me.Text = "Question: " & Str(PresQuestNumber + 1) & "  Answer: 6 - Properties"
            Me.Label2.Text = "Answer 6 Selected"
            If LangChoiceInterface = "de" Then
                Me.Label2.Text = "Antwort 6 gewählt"
                Me.Text = "Frage: " & Str(PresQuestNumber + 1) & "  Antwort: 6 - Eigenschaften"
            End If

            TreeTip = GetPictureName()
            SelectedPictureName = TreeTip
            If TreeTip <> "f.gif" Then
                Me.Panel1.Visible = False
                Call PlacePicture()
            End If
            SingleTipPicture = GetTipPictureName()
            SelectedTipPictureName = SingleTipPicture
            SelectedTipImageName = SingleTipPicture
            If SingleTipPicture <> "f.gif" Then
                Panel2.Visible = False
                PlaceTipPicture()
            End If
            GotHintText = GetHintText()
            Me.AnswerTipTextBox.Text = GotHintText
            BackupText3 = Me.AnswerTipTextBox.Text
        End If

        'put answer 7 into properties page 
        If TreeView1.SelectedNode.Text = "Answer 7" Or TreeView1.SelectedNode.Text = "Antwort 7" Then
            Me.AnswersTextBox1.Text = MCQuizObj.Answers(PresQuestNumber, 6)
            Me.AnswersTextBox2.Text = MCQuizObj.Answers(PresQuestNumber, 6)
            TempString = Replace(MCQuizObj.Answers(PresQuestNumber, 6), vbLf, vbCrLf)
            Me.AnswersTextBox1.Text = TempString
            Me.AnswersTextBox2.Text = TempString
            BackupText1 = Me.AnswersTextBox1.Text
            BackupText2 = Me.AnswersTextBox2.Text
            SelectedAnswer = 6

            ' As in the other blocks, either the digit 7 in m_CorrectAnswer or the *C* marker in
            ' AnsTips(6, q) checks the box.
            If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "7") <> 0 Or InStr(AnsTips(6, PresQuestNumber), "*C*") <> 0 Then
                Me.CorrectCheckBox.Checked = True

                If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), "7") <> 0 Then
                    Me.CorrectCheckBox.Text = "This is your primary correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist absolut richtig"
                    End If
                Else
                    Me.CorrectCheckBox.Text = "This is an additional correct answer"
                    If LangChoiceInterface = "de" Then
                        Me.CorrectCheckBox.Text = "Diese Antwort ist auch richtig"
                    End If
                End If
                Me.PBCorrect.Visible = True
                Me.PBIncorrect.Visible = False
            Else
                Me.CorrectCheckBox.Checked = False
                Me.PBIncorrect.Visible = True
                Me.PBCorrect.Visible = False
            End If

            Me.Text = "Question: " & Str(PresQuestNumber + 1) & "  Answer: 7 - Properties"
            Me.Label2.Text = "Answer 7 Selected"
            If LangChoiceInterface = "de" Then
                Me.Label2.Text = "Antwort 7 gewählt"
                Me.Text = "Frage: " & Str(PresQuestNumber + 1) & "  Antwort: 7 - Eigenschaften"
            End If

            TreeTip = GetPictureName()
            SelectedPictureName = TreeTip
            If TreeTip <> "f.gif" Then
                Me.Panel1.Visible = False
                Call PlacePicture()
            End If
            SingleTipPicture = GetTipPictureName()
            SelectedTipPictureName = SingleTipPicture
            SelectedTipImageName = SingleTipPicture
            If SingleTipPicture <> "f.gif" Then
                Panel2.Visible = False
                PlaceTipPicture()
            End If
            ' GotHintText and BackupText3 are the last values set for the selection, so both hold
            ' this answer's hint when the next selection begins.
            GotHintText = GetHintText()
            Me.AnswerTipTextBox.Text = GotHintText
            BackupText3 = Me.AnswerTipTextBox.Text
        End If
    End Sub

End Class
