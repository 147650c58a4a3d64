' Edits the picture and text "tip" attached to one answer, held as a marker string in
' AnsTips(SelectedAnswer, PresQuestNumber). In that string "*TP*name*TPE*" follows a size digit,
' tip text sits in "*TM*…*TME*", and "*PE*", "*EP*", "*EM*" and "*C*" segments belong to other
' data. GetTipPictureName parses the string into a picture name and size choice, PlaceTipPicture
' loads that file into the PictureBox3 preview, and the size radio buttons resize the preview.
' PictureTipSaveRoutine rebuilds the string from the controls. The handlers share the module-level
' names SelectedTipPictureName and SelectedTipImageName, where "f.gif" means no picture, and the
' SaveChecker and NewPictureIncluded flags, which track unsaved edits.
Imports System.Drawing.Imaging
Imports System.IO
Imports MC_Quiz_Maker_Suite.mdlGlobals
Imports MC_Quiz_Maker_Suite.mdlFileAccess



Partial Public Class FrmAnsProperties
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Marks the tip as unsaved and hides the PictureBox5 indicator shown by btnSaveTip, then calls
    ''' GetTipImage. Setting RadioButton8.Checked from code raises no Click, so
    ''' RadioButton8_CheckedChanged, which handles Click, does not run here.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        SaveChecker = False
        PictureBox5.Visible = False
        GetTipImage()
        RadioButton8.Checked = True

    End Sub


    ''' <summary>
    ''' Rewrites the current answer's tip string from the picture name, the size radio buttons and
    ''' AnswerTipTextBox. Segments from "*PE*" and "*EP*"/"*EM*" are kept around the new picture and
    ''' text part. The return value is always vbNullString; callers use it only for this side
    ''' effect.
    ''' </summary>
    Private Function PictureTipSaveRoutine() As String

        Dim DisplayText1 As String = ""
        Dim DisplayText1a As String = ""
        Dim DisplayText2 As String = ""
        Dim DisplayText2a As String = ""
        Dim DisplayText3 As String = ""
        Dim DisplayText3a As String = ""
        Dim DisplayText4 As String = ""
        Dim DisplayText4a As String = ""
        Dim DisplayTextPic As String = ""
        Dim DisplayTextPic2 As String = ""
        Dim ScanPosition As Integer = 0
        Dim PictureSize As Integer = 0
        Dim ImageSize As Integer = 4
        Dim ImageHeight As Integer = 600
        Dim ImageWidth As Integer = 800
        Dim SavedPosition1 As Integer = 0
        Dim SavedPosition2 As Integer = 0
        Dim SavedPosition3 As Integer = 0
        Dim SavedPosition4 As Integer = 0

        Try
            ' With no picture name, the file name of SelectedTipImageName is tried. If that is
            ' also empty or "f.gif", both names become "f.gif" and the jump skips the path
            ' handling and size choice, so ImageSize keeps its default of 4.
            If SelectedTipPictureName = "" Or SelectedTipPictureName = "f.gif" Then
                SelectedTipPictureName = SelectedTipImageName
                SelectedTipPictureName = Trim(My.Computer.FileSystem.GetName(SelectedTipPictureName))
                If SelectedTipPictureName = "" Or SelectedTipPictureName = "f.gif" Then
                    SelectedTipPictureName = "f.gif"
                    SelectedTipImageName = "f.gif"
                    GoTo StartLabel1
                End If
            End If


            Panel2.Visible = False
            ' Strips the prefix and adds it back only when no "/Images" remains, so the bare name
            ' goes to SelectedTipImageName. For example, "Resources/Images/cat.gif" becomes
            ' SelectedTipImageName "cat.gif" and SelectedTipPictureName
            ' "Resources/Images/cat.gif". The stored tip string gets the bare name.
            SelectedTipPictureName = Replace(SelectedTipPictureName, "Resources/Images/", "")


            If InStr(SelectedTipPictureName, "/Images") = 0 Then
                SelectedTipImageName = SelectedTipPictureName
                SelectedTipPictureName = "Resources/Images/" & SelectedTipPictureName


            End If

            ' The size digit written before "*TP*" is 4 by default (RadioButton8, 800 x 600), 3
            ' for 400 x 300, 2 for 200 x 150 and 1 for 100 x 75. GetTipPictureName reads this
            ' digit back.
            If RadioButton5.Checked = True Then
                ImageHeight = 300
                ImageWidth = 400
                ImageSize = 3
            End If

            If RadioButton6.Checked = True Then
                ImageHeight = 150
                ImageWidth = 200
                ImageSize = 2
            End If

            If RadioButton7.Checked = True Then
                ImageHeight = 75
                ImageWidth = 100
                ImageSize = 1
            End If

        Catch ex As Exception
            ' Any failure above falls back to "no picture", and the routine still continues at
            ' StartLabel1.
            SelectedTipPictureName = "f.gif"
            SelectedTipImageName = "f.gif"
        End Try

StartLabel1:

        ' DisplayText1 is the tip string as last stored. The parts to keep are cut from it before
        ' it is overwritten.
        DisplayText1 = AnsTips(SelectedAnswer, PresQuestNumber)
        SavedPosition1 = 0

        'find the SavedPosition pointers to what should be saved.

        SavedPosition1 = InStr(DisplayText1, "*PE*")
        If SavedPosition1 <> 0 Then
            ' Keeps everything up to and including the four-character "*PE*". For example,
            ' "ab*PE*xyz" gives position 3, and Mid(s, 1, 6) returns "ab*PE*".
            DisplayText1a = Mid(DisplayText1, 1, SavedPosition1 + 3)
        End If


        SavedPosition1 = InStr(DisplayText1, "*EP*")
        If SavedPosition1 <> 0 Then
            ' Mid with the full length as count simply returns the rest of the string from "*EP*".
            DisplayText2a = Mid(DisplayText1, SavedPosition1, Len(DisplayText1))
        End If

        ' The text from "*EM*" to the end, unless it follows "*EP*" and is kept in DisplayText2a.
        SavedPosition1 = InStr(DisplayText1, "*EM*")
        If SavedPosition1 <> 0 And DisplayText2a = "" Then
            DisplayText4a = Mid(DisplayText1, SavedPosition1, Len(DisplayText1))
        End If

        ' Four cases build the new middle part. Picture with no text gives "3*TP*cat.gif*TPE*".
        ' Neither gives "". Text with no picture gives "*TM*Hi*TME*". Both give
        ' "3*TP*cat.gif*TPE**TM*Hi*TME*". DisplayTextPic2 is always empty here.
        If AnswerTipTextBox.Text = "" And SelectedTipImageName <> "f.gif" And SelectedTipPictureName <> "" Then
            DisplayTextPic = Trim(Str(ImageSize)) & "*TP*" & SelectedTipImageName & "*TPE*" & DisplayTextPic2
        End If

        If AnswerTipTextBox.Text = "" And SelectedTipPictureName = "f.gif" Then
            DisplayTextPic = ""
        End If

        If AnswerTipTextBox.Text <> "" And SelectedTipPictureName = "f.gif" Then
            DisplayTextPic = "*TM*" & AnswerTipTextBox.Text & "*TME*"
        End If

        If AnswerTipTextBox.Text <> "" And SelectedTipPictureName <> "f.gif" Then
            DisplayTextPic = Trim(Str(ImageSize)) & "*TP*" & SelectedTipImageName & "*TPE**TM*" & AnswerTipTextBox.Text & "*TME*"
        End If

        If InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*C*") <> 0 And Not MCQuizObj.m_CorrectAnswer(PresQuestNumber) = SelectedAnswer + 1 Then
            AnsTips(SelectedAnswer, PresQuestNumber) = AnsTips(SelectedAnswer, PresQuestNumber) & "*C*"
        End If

        ' The *PE* and *EP* parts are wrapped around the new tip, for a correct answer (PBCorrect
        ' shown) as well, as PictureSaveRoutine keeps the tip of every answer; an additional
        ' correct answer keeps its *C*. m_CorrectAnswer is 1-based and SelectedAnswer 0-based,
        ' hence the + 1.
            If InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*C*") <> 0 And Not MCQuizObj.m_CorrectAnswer(PresQuestNumber) = SelectedAnswer + 1 Then
                DisplayTextPic = DisplayText1a & DisplayTextPic & DisplayText2a & DisplayText4a & "*C*"
            Else
                DisplayTextPic = DisplayText1a & DisplayTextPic & DisplayText2a & DisplayText4a
            End If

        ' The stored tip is replaced outright, so an old "*TP*…*TPE*" or "*TM*…*TME*" part is not
        ' carried over. For example, "x*PE*1*TP*a.gif*TPE**EP*y" saved with only text "Hi" becomes
        ' "x*PE**TM*Hi*TME**EP*y".
        AnsTips(SelectedAnswer, PresQuestNumber) = DisplayTextPic

        Return vbNullString

    End Function


    ''' <summary>
    ''' Parses the stored tip to find the picture name, returning "f.gif" when none is found or
    ''' parsing fails. It also sets the matching size radio button and preview size.
    ''' PictureSizeMarker becomes True only for a stored size digit of 1, 2 or 3, and
    ''' PlaceTipPicture relies on that flag to decide whether to size the preview from the image
    ''' itself.
    ''' </summary>
    Private Function GetTipPictureName() As String

        PictureSizeMarker = False
        Dim ScanPosition As Integer
        Dim PictureSize As Integer
        Dim DisplayTextPic1 As String
        Dim GifSize As String
        Dim TipPictureName As String = "f.gif"

        PictureBox3.Width = 268
        PictureBox3.Height = 174
        Panel2.Visible = True
        Try
            ScanPosition = InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*TP*")
            If ScanPosition <> 0 Then
                PictureSize = InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*TPE*")
                If PictureSize <> 0 Then
                    PictureSize = PictureSize - ScanPosition
                    ' The name lies between the markers. For "3*TP*cat.gif*TPE*", ScanPosition is
                    ' 2 and "*TPE*" is at 13, so PictureSize is 11 and Mid(s, 6, 7) returns
                    ' "cat.gif".
                    TipPictureName = Mid(AnsTips(SelectedAnswer, PresQuestNumber), ScanPosition + 4, PictureSize - 4)

                    ' The size digit is the single character just before "*TP*". If "*TP*" starts
                    ' the string, Mid gets start 0 and throws, and the Catch treats the tip as
                    ' having no picture.
                    GifSize = Mid(AnsTips(SelectedAnswer, PresQuestNumber), ScanPosition - 1, 1)

                    ' Digit 3 keeps the full 268 x 174 preview, while 2 and 1 shrink it. Digit 4
                    ' or any other character leaves the radio buttons as they are and
                    ' PictureSizeMarker False.
                    If InStr(GifSize, "3") <> 0 Then
                        RadioButton5.Checked = True
                        PictureBox3.Width = 268
                        PictureBox3.Height = 174
                        PictureSizeMarker = True
                        Panel2.Visible = False
                    End If

                    If InStr(GifSize, "2") <> 0 Then
                        RadioButton6.Checked = True
                        PictureBox3.Width = 200
                        PictureBox3.Height = 150
                        PictureSizeMarker = True
                        Panel2.Visible = False

                    End If
                    If InStr(GifSize, "1") <> 0 Then
                        RadioButton7.Checked = True
                        PictureBox3.Width = 100
                        PictureBox3.Height = 75
                        PictureSizeMarker = True
                        Panel2.Visible = False

                    End If
                End If
            End If

            ' "No picture" clears the preview and every size choice and hides the dimension label
            ' Label5.
            If TipPictureName = "f.gif" Then
                PictureBox3.Image = Nothing
                RadioButton5.Checked = False
                RadioButton6.Checked = False
                RadioButton7.Checked = False
                RadioButton8.Checked = False
                Label5.Visible = False
                Panel2.Visible = True

            End If
        Catch ex As Exception
            TipPictureName = "f.gif"
            PictureBox3.Image = Nothing
            RadioButton5.Checked = False
            RadioButton6.Checked = False
            RadioButton7.Checked = False
            RadioButton8.Checked = False
            Label5.Visible = False
            Panel2.Visible = True
        End Try

        DisplayTextPic1 = LCase(TipPictureName)

        Try
            ' If the file exists and its name has upper-case letters, it is renamed to lower case.
            ' The file is copied to "temp" plus its extension, the original is deleted, and the
            ' copy is renamed. For example, "Cat.GIF" passes through "temp.GIF" and ends as
            ' "cat.gif". On any error the name is returned unchanged.
            If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\" & TipPictureName) AndAlso DisplayTextPic1 <> TipPictureName Then
                Dim Filext As Object = System.IO.Path.GetExtension(UserProjectsFolder & "\Resources\Images\" & TipPictureName)
                My.Computer.FileSystem.CopyFile(UserProjectsFolder & "\Resources\Images\" & TipPictureName, UserProjectsFolder & "\Resources\Images\temp" + Filext, True)
                My.Computer.FileSystem.DeleteFile(UserProjectsFolder & "\Resources\Images\" & TipPictureName)
                My.Computer.FileSystem.RenameFile(UserProjectsFolder & "\Resources\Images\temp" + Filext, DisplayTextPic1)
                TipPictureName = LCase(TipPictureName)
            End If
        Catch
        End Try


        Return TipPictureName

    End Function

    ''' <summary>
    ''' Loads the chosen tip picture into PictureBox3 and shows its size in Label5, clamped to 600 x
    ''' 400. An empty name returns at once. Both branches swallow errors, and LabelHide2 is hidden
    ''' only when loading succeeds. The return value is always vbNullString.
    ''' </summary>
    Public Function PlaceTipPicture() As String
        Dim LogoImage As Image
        If SelectedTipPictureName = "" Then
            Return vbNullString
        End If
        SelectedTipPictureName = Trim(My.Computer.FileSystem.GetName(SelectedTipPictureName))
        Try
            ' With no stored size digit, the preview takes the image's own size, capped at 268 x
            ' 174. Otherwise the preview keeps the size GetTipPictureName set.
            If SelectedTipPictureName <> "f.gif" And PictureSizeMarker = False Then
                LogoImage = mdlFileAccess.GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedTipPictureName)

                PictureBox3.Height = LogoImage.Height
                PictureBox3.Width = LogoImage.Width
                PictureHeight = LogoImage.Height
                PictureWidth = LogoImage.Width

                ' The label clamps each side separately. For example, an 800 x 300 image shows
                ' "(600 x 300)" and a 500 x 450 image shows "(500 x 400)".
                If LogoImage.Height > 400 And LogoImage.Width > 600 Then
                    Label5.Text = "(600 x 400)"
                End If
                If LogoImage.Height > 400 And LogoImage.Width < 601 Then
                    Label5.Text = "(" & Trim(Str(LogoImage.Width)) & " x 400)"
                End If
                If LogoImage.Height < 401 And LogoImage.Width > 600 Then
                    Label5.Text = "(600 x " & Trim(Str(LogoImage.Height)) & ")"
                End If
                If LogoImage.Height < 401 And LogoImage.Width < 601 Then
                    Label5.Text = "(" & Trim(Str(LogoImage.Width)) & " x " & Trim(Str(LogoImage.Height)) & ")"
                End If


                Label5.Visible = True

                If LogoImage.Height > 174 Then
                    PictureBox3.Height = 174
                End If
                If LogoImage.Width > 268 Then
                    PictureBox3.Width = 268

                End If

                ' When the file no longer exists, both names switch to "missing.gif" before the
                ' preview is reloaded.
                If My.Computer.FileSystem.FileExists(UserProjectsFolder & "/Resources/Images/" & SelectedTipPictureName) = False Then
                    SelectedTipPictureName = "missing.gif"
                    SelectedTipImageName = "missing.gif"
                End If
                ' The probe image is disposed once its size has been read, and the preview gets a
                ' fresh image loaded from the file.
                LogoImage.Dispose()
                PictureBox3.Image = mdlFileAccess.GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedTipPictureName)
                RadioButton8.Checked = True
            Else
                If SelectedTipPictureName <> "f.gif" Then
                    LogoImage = mdlFileAccess.GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedTipPictureName)
                    ' PictureHeight and PictureWidth receive the image's real size here, while
                    ' RadioButton8's handler stores the capped preview size instead.
                    PictureHeight = LogoImage.Height
                    PictureWidth = LogoImage.Width
                    Label5.Visible = True


                    If LogoImage.Height > 400 And LogoImage.Width > 600 Then
                        Label5.Text = "(600 x 400)"

                    End If
                    If LogoImage.Height > 400 And LogoImage.Width < 601 Then
                        Label5.Text = "(" & Trim(Str(LogoImage.Width)) & " x 400)"
                    End If
                    If LogoImage.Height < 401 And LogoImage.Width > 600 Then
                        Label5.Text = "(600 x " & Trim(Str(LogoImage.Height)) & ")"
                    End If
                    If LogoImage.Height < 401 And LogoImage.Width < 601 Then
                        Label5.Text = "(" & Trim(Str(LogoImage.Width)) & " x " & Trim(Str(LogoImage.Height)) & ")"
                    End If

                    LogoImage.Dispose()
                    PictureBox3.Image = mdlFileAccess.GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedTipPictureName)
                End If
            End If
            LabelHide2.Visible = False
        Catch
        End Try

        Return vbNullString


    End Function

    ''' <summary>
    ''' Each size button handles Click, not CheckedChanged. It marks the tip unsaved and, when a
    ''' picture is chosen, sets the preview size (268 x 174, 200 x 150 or 100 x 75) and flags
    ''' NewPictureIncluded. The saved string changes only in PictureTipSaveRoutine.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.Click

        SaveChecker = False

        If SelectedTipPictureName = "f.gif" Then Exit Sub

        PictureBox3.Height = 174
        PictureBox3.Width = 268


        SaveChecker = False
        NewPictureIncluded = True
        PictureBox4.Visible = False
        PictureBox5.Visible = False


    End Sub

    ''' <summary>
    ''' RadioButton6.Click is also handled by RadioButton6_CheckedChanged_1, which hides PictureBox4
    ''' and PictureBox5 even when no picture is chosen.
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.Click

        SaveChecker = False

        If SelectedTipPictureName = "f.gif" Then Exit Sub

        PictureBox3.Height = 150
        PictureBox3.Width = 200


        SaveChecker = False
        NewPictureIncluded = True

    End Sub

    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.Click


        SaveChecker = False
        If SelectedTipPictureName = "f.gif" Then Exit Sub

        PictureBox3.Height = 75
        PictureBox3.Width = 100


        SaveChecker = False
        NewPictureIncluded = True
        PictureBox4.Visible = False
        PictureBox5.Visible = False

    End Sub

    ''' <summary>
    ''' The full-size option loads the image to size the preview, capping it at 268 x 174. The
    ''' capped values are stored in PictureHeight and PictureWidth. For example, a 400 x 300 image
    ''' gives a 268 x 174 preview.
    ''' </summary>
    Private Sub RadioButton8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton8.Click


        SaveChecker = False
        SelectedTipPictureName = Trim(My.Computer.FileSystem.GetName(SelectedTipPictureName))
        Dim MTest As Image
        If SelectedTipPictureName = "f.gif" Then
            Label5.Visible = False
            Exit Sub
        Else

            MTest = mdlFileAccess.GetImageFromFile(UserProjectsFolder & "/Resources/Images/" & SelectedTipPictureName)
            PictureHeight = MTest.Height
            PictureWidth = MTest.Width

            Label5.Visible = True 'so we dont show a size for no image file which is f.gif

            If PictureHeight > 174 Then
                PictureHeight = 174
            End If
            If PictureWidth > 268 Then
                PictureWidth = 268

            End If

            PictureBox3.Height = PictureHeight
            PictureBox3.Width = PictureWidth

        End If
        SaveChecker = False
        NewPictureIncluded = True
        PictureBox4.Visible = False
        PictureBox5.Visible = False

    End Sub

    Private Sub SearchableTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveChecker = False
    End Sub


    ''' <summary>
    ''' Writes the tip string and shows the saved indicator. Setting SaveChecker to True stops
    ''' TabControl1_SelectedIndexChanged from saving again on the next tab change.
    ''' </summary>
    Private Sub btnSaveTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTip.Click

        PictureTipSaveRoutine()
        PictureBox5.Visible = True

        SaveChecker = True
        NewPictureIncluded = False

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        'on this button check for picture position in text 
        'if pictures marker is there were found.
        'Remove the Marker and the Loader Information

        SaveChecker = False

        Dim DisplayText1 As String
        Dim Position1 As Integer = 0
        Dim Position2 As Integer = 0

        DisplayText1 = ""

        PictureBox3.Height = 174
        PictureBox3.Width = 268
        PictureBox3.Image = Nothing
        LabelHide2.Visible = True

        ' Removes only the "*TP*…*TPE*" segment. Text and other markers stay, and nothing happens
        ' when either marker is absent.
        Position1 = InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*TP*")
        Position2 = InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*TPE*")
        If Position1 <> 0 Then

            ' The length runs from *TP* through the 5-character *TPE*, wherever *TP* starts.
            ' Example: "3*TP*a*TPE*…" gives Position1 = 2 and Position2 = 7, so Mid(s, 2, 10) =
            ' "*TP*a*TPE*". The size digit stays in the string.
            If Position2 <> 0 Then
                Position2 = Position2 + 5 - Position1
                DisplayText1 = Mid(AnsTips(SelectedAnswer, PresQuestNumber), Position1, Position2)
                AnsTips(SelectedAnswer, PresQuestNumber) = Replace(AnsTips(SelectedAnswer, PresQuestNumber), DisplayText1, "")
            End If

        End If


        ' Clearing both names makes PictureTipSaveRoutine take its no-picture path. There both
        ' names become "f.gif", either directly or through its Catch, and the rebuilt tip then
        ' carries only the text.
        Panel2.Visible = True
        SelectedTipPictureName = ""
        SelectedTipImageName = ""

        ' Tab 0 is the answer page, which is saved by PictureSaveRoutine. Any other tab is saved
        ' by the tip routine.
        If TabControl1.SelectedIndex = 0 Then
            PictureSaveRoutine()
        Else
            PictureTipSaveRoutine()
        End If

    End Sub

    ''' <summary>
    ''' When this event fires, SelectedIndex already holds the new tab. Index 1 therefore means the
    ''' answer page was just left, so PictureSaveRoutine runs for it, and the mapping is the reverse
    ''' of Button3's.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        'on the change of the tab needs to call the picture save routine
        'Check if a change has been made to correct answer or not

        'If no change then do nothing else. If change is made then check which
        'tab is active currently and call the corresponding save routine.

        If SaveChecker = False AndAlso (BackupText1 <> AnswersTextBox1.Text Or BackupText2 <> AnswersTextBox2.Text Or BackupText3 <> AnswerTipTextBox.Text) Then
            If TabControl1.SelectedIndex = 1 Then
                PictureSaveRoutine()
            Else
                PictureTipSaveRoutine()
            End If
        End If

        ' The answer text is copied between the two answer boxes so both tabs show the same text.
        ' The backup is refreshed so this copy alone does not count as an edit.
        If TabControl1.SelectedIndex = 1 Then
            AnswersTextBox2.Text = AnswersTextBox1.Text
            BackupText1 = AnswersTextBox1.Text
        End If

        If TabControl1.SelectedIndex = 0 Then
            AnswersTextBox1.Text = AnswersTextBox2.Text
            BackupText2 = AnswersTextBox2.Text
        End If

    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click


        ' Opens the help file from the application's startup folder.
        Help.ShowHelp(Me, Application.StartupPath & "\properties.chm")
    End Sub
    Private Sub RadioButton6_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.Click
        SaveChecker = False
        SaveChecker = False
        NewPictureIncluded = True
        PictureBox4.Visible = False
        PictureBox5.Visible = False
    End Sub

    Private Sub RadioButton4_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        SaveChecker = False
    End Sub

    ''' <summary>
    ''' SaveChecker is set before the answer picture is saved. The "*C*" marker is then adjusted
    ''' from the PBCorrect icon.
    ''' </summary>
    Private Sub BtnSave1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave1.Click

        SaveChecker = True
        NewPictureIncluded = False
        PictureBox4.Visible = True

        PictureSaveRoutine()

        ' m_CorrectAnswer is 1-based and SelectedAnswer 0-based. A visible PBCorrect on any other
        ' answer adds "*C*" once, and a hidden PBCorrect removes every "*C*".
        If PBCorrect.Visible = True And Not MCQuizObj.m_CorrectAnswer(PresQuestNumber) = SelectedAnswer + 1 Then
            If InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*C*") = 0 Then
                AnsTips(SelectedAnswer, PresQuestNumber) = AnsTips(SelectedAnswer, PresQuestNumber) & "*C*"
            End If
        End If

        If PBCorrect.Visible = False Then
            If InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*C*") <> 0 Then
                AnsTips(SelectedAnswer, PresQuestNumber) = Replace(AnsTips(SelectedAnswer, PresQuestNumber), "*C*", "")
            End If
        End If


        ' MultiAnswers is only ever set here. BtnRemoveAll is where it is cleared.
        If CheckBox1.Checked Then
            MultiAnswers(PresQuestNumber) = True
        End If

    End Sub

    Private Sub TreeView1_TabIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeView1.TabIndexChanged

    End Sub

    Private Sub TreeView1_TabStopChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeView1.TabStopChanged

    End Sub

    ''' <summary>
    ''' After a Yes/No confirmation, clears every tip of the current question, resets both previews
    ''' and picture names, and restores the answers from AnsBackups. MsgBox style 32 + 4 is a
    ''' question icon with Yes and No buttons. The German text omits the question number.
    ''' </summary>
    Private Sub BtnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRemoveAll.Click

        'On this button remove all properties but leave the answers.
        SaveChecker = False
        Dim DisplayText As String
        Dim TitleText As String
        If LangChoiceInterface = "de" Then
            DisplayText = "Sie müssen diesen Vorgang bestätigen!"
            TitleText = "Bestätigung"
        Else
            DisplayText = "Your confirmation is required" & Chr(13) & Chr(10) & "for this action!" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Do your really want to remove all the answer properties" & Chr(13) & Chr(10) & "for question " & Str(PresQuestNumber + 1) & "?"
            TitleText = "Confirmation"
        End If

        Dim I As Integer
        Dim IH As Integer
        Dim DisplayText1 As MsgBoxResult = MsgBox(DisplayText, CType(32 + 4, MsgBoxStyle), TitleText)

        If DisplayText1 = vbYes Then
            LabelHide1.Visible = True

            ' InStr compares the correct-answer number and the answer number as text. For example,
            ' answer index 2 with m_CorrectAnswer 3 finds "3" in "3", and the answer is then shown
            ' as incorrect. Only the icons and CorrectCheckBox text change here.
            If InStr(MCQuizObj.m_CorrectAnswer(PresQuestNumber), SelectedAnswer + 1) <> 0 Then
                PBIncorrect.Visible = True
                PBCorrect.Visible = False
                CorrectCheckBox.Text = "This answer is incorrect"
                If LangChoiceInterface = "de" Then
                    CorrectCheckBox.Text = "Diese Antwort ist falsch"
                End If


            End If
            I = MCQuizObj.AnswerCount(PresQuestNumber)
            ' The loop runs from 0 through AnswerCount inclusive, so AnswerCount + 1 tip entries
            ' are emptied.
            For IH = 0 To (I)
                AnsTips(IH, PresQuestNumber) = ""
            Next

            Try
                PictureBox3.Height = 174
                PictureBox3.Width = 268
                PictureBox3.Image = Nothing
                Panel2.Visible = True
                PictureBox2.Height = 174
                PictureBox2.Width = 268
                PictureBox2.Image = Nothing
                Panel1.Visible = True
                AnswerTipTextBox.Text = ""
                BackupText3 = ""
                SelectedPictureName = "f.gif"
                SelectedImageName = "f.gif"
                SelectedTipPictureName = "f.gif"
                SelectedTipImageName = "f.gif"
                PictureHeight = 174
                PictureWidth = 268
                PictureSizeMarker = False
                SaveChecker = False


                Dim CarryBackText As String = ""
                BackupText4 = ""
                For I = 0 To MCQuizObj.AnswerCount(PresQuestNumber) - 1
                    MCQuizObj.Answers(PresQuestNumber, I) = AnsBackups(I)
                Next
                MultiAnswers(PresQuestNumber) = False
                CheckBox1.Checked = False
            Catch
            End Try

            'We need to set answers back to what they were before


        End If

    End Sub

    ''' <summary>
    ''' Scales the image in PictureBox2 to ImW x ImH with bicubic interpolation and writes it into
    ''' UserTempFolder as ImageName, replacing an existing file. FileType 1 saves JPEG, 2 saves GIF
    ''' and 3 saves BMP. Any other value saves nothing but still returns True. It returns False on
    ''' any exception, including an empty PictureBox2.
    ''' </summary>
    Private Function ImageResizer(ByVal ImageName As String, ByVal ImW As Integer, ByVal ImH As Integer, ByVal FileType As Integer) As Boolean

        'Error checking for images that are resized.
        Try

            ' A copy of the displayed image is drawn, so the bitmap shown in PictureBox2 is only
            ' read.
            Dim MyImage As New Bitmap(Me.PictureBox2.Image)
            Dim g As Graphics
            Dim biH As Integer = Val(ImH)
            Dim biW As Integer = Val(ImW)


            Dim bm As Bitmap

            bm = New Bitmap(biW, biH)

            g = Graphics.FromImage(bm)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

            g.DrawImage(MyImage, New Rectangle(0, 0, biW, biH), New Rectangle(0, 0, MyImage.Width, MyImage.Height), GraphicsUnit.Pixel)
            g.Dispose()

            If My.Computer.FileSystem.FileExists(UserTempFolder & "\" & ImageName) Then
                My.Computer.FileSystem.DeleteFile(UserTempFolder & "\" & ImageName)
            End If

            If FileType = 1 Then
                bm.Save(UserTempFolder & "\" & ImageName, ImageFormat.Jpeg)
            End If

            If FileType = 2 Then
                bm.Save(UserTempFolder & "\" & ImageName, ImageFormat.Gif)
            End If

            If FileType = 3 Then
                bm.Save(UserTempFolder & "\" & ImageName, ImageFormat.Bmp)
            End If
            MyImage.Dispose()
            bm.Dispose()

        Catch
            Return False
        End Try

        Return True

    End Function

End Class
