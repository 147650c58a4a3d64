' Handles a group of menu and button events on the quiz maker form: attaching a media file to the
' current question, resizing the image preview, choosing how quiz results are submitted, switching
' Unicode output and jumping to a chosen question. The media path runs from a file dialog, through
' an extension check and a file-name character warning, to a viewer dialog picked by extension,
' and the file is kept only if that viewer leaves MEDIncluded True. Several handlers share flags
' with the dialogs they open: FeedBack is read after a dialog closes to decide whether to continue
' and is then reset to False, and SelectedQuestion is read after the finder closes. Setting
' changes are written to My.Settings and saved at once so they persist.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports MC_Quiz_Maker_Suite.FileAndPathTools
Imports MC_Quiz_Maker_Suite.modFileConstants
Imports MC_Quiz_Maker_Suite.MDIParent1
Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

    'Required by the Windows Form Designer

    Private Sub mnuIInterfaceChangeProjectFolderLocation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIInterfaceChangeProjectFolderLocation.Click

        ' Opens the projects-folder dialog modally with this form as owner; nothing here reads a
        ' result from it.
        Dim MyUserProjectsOptionsForm As New dlgUserProjectsFolder()

        MyUserProjectsOptionsForm.ShowDialog(Me)

    End Sub

    Private Sub Button1_Click_2(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Delegates to the shared image routine, so this button and any other caller of
        ' AddImageToQuestionButton behave the same.
        AddImageToQuestionButton()

    End Sub

    Private Sub AddMediatoQuestion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddMediatoQuestionButton.Click

        ' Set True before any viewer opens; a viewer that clears it causes the alternate
        ' NewMediaForm to be shown afterwards in the wmv/wma branch and the general branch.
        MediaViewerChoice = True

        Dim TXTFileName As String = "0"
        Dim FileAndPath As String

        ' Used only to take the bare file name from the chosen path for the character check below.
        Dim MyFileObject As Scripting.FileSystemObject
        MyFileObject = New Scripting.FileSystemObject
        Dim ViewMediaWarning As Boolean = True

        ' The last used media folder is the starting point; an empty value, the bare "C:\" root or
        ' a folder that no longer exists all fall back to UserProjectsFolder.
        FileAndPath = My.Settings.MediaInitialDir
        If FileAndPath = "" Or FileAndPath = "C:\" Then
            FileAndPath = UserProjectsFolder
        End If
        If Not My.Computer.FileSystem.DirectoryExists(FileAndPath) Then
            FileAndPath = UserProjectsFolder
        End If

        ' Primed True so that, when the warning is turned off, the check below passes; when the
        ' warning dialog is shown, the handler continues only if FeedBack is still True after it
        ' closes.
        FeedBack = True

        ViewMediaWarning = My.Settings.ShowMediaWarning
        If ViewMediaWarning = True Then
            Dim frm As New MessageFormMedia
            frm.Label1.Text = ResourcesManager.GetString("MediaWarning.Text")
            frm.ShowDialog()
        End If

        If FeedBack = False Then Exit Sub
        ' Reset so the next dialog that relies on FeedBack starts from False.
        FeedBack = False
        Application.DoEvents()

        Dim OpenMediaDialog = Me.OpenMediaDialog
        Dim i As Integer
        ' Repeats the file dialog until a supported file is picked or the user cancels.
        Do
            With OpenMediaDialog
                .CheckFileExists = True
                .CheckPathExists = True
                .RestoreDirectory = True
                .InitialDirectory = FileAndPath
                .Multiselect = False
                .Title = "Please choose a meda file"
                .Filter = "All Supported Media Types|*.avi;*.mid;*.mpg;*.mp3;*.mov;*.wma;*.wmv;*.mov;*.mp4;*.wav;*.swf;*.asf|All files (*.*)|*.*"

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    MEDFileName = Me.OpenMediaDialog.FileName
                    ' The picked file's folder is saved before the extension check, so even a
                    ' refused file's folder becomes the next starting folder.
                    My.Settings.MediaInitialDir = My.Computer.FileSystem.GetParentPath(MEDFileName)
                    My.Settings.Save()
                    ' The extension is looked up in the filter text, ignoring case, so a file
                    ' picked under "All files" is accepted only if its extension appears in the
                    ' supported list. A name with no extension is refused.
                    Dim PickedExt As String = UCase(My.Computer.FileSystem.GetFileInfo(Me.OpenMediaDialog.FileName).Extension)
                    ' For example "clip.mp4" gives ".MP4", and "*.MP4;" is found in the
                    ' upper-cased filter, so the loop ends; ".ASF" matches "*.ASF|" because it is
                    ' last in its list; "notes.txt" matches neither, so a message appears and the
                    ' dialog reopens.
                    If PickedExt <> "" AndAlso (InStr(UCase(Me.OpenMediaDialog.Filter), "*" & PickedExt & ";") > 0 OrElse InStr(UCase(Me.OpenMediaDialog.Filter), "*" & PickedExt & "|") > 0) Then
                        Exit Do
                    Else
                        If LangChoiceInterface = "de" Then
                            MsgBox("Format leider nicht unterstützt, bitte wählen Sie eine andere Datei.")
                        Else
                            MsgBox("This file format is not supported, please choose a different file.")
                        End If
                    End If
                Else
                    ' Cancelling clears the chosen name and leaves the question unchanged.
                    MEDFileName = ""
                    Exit Sub
                End If
            End With
        Loop

        i = 0
        Dim j As String = ""
        Dim TxtFileName2 As String = MyFileObject.GetFileName(MEDFileName)
        Dim myChar As Char

        ' Every character above code 124 raises its own dialog, so a name with three such
        ' characters shows three warnings; the file is still accepted afterwards.
        For i = 0 To Len(TxtFileName2) - 1
            myChar = TxtFileName2.Chars(i)
            If Asc(myChar) > 124 Then
                Dim Frm As New MessageFormOK

                j = "The character '" & myChar & "' in the media file name" & vbCrLf
                j = j & "could cause problems with the presentation of your quiz in a browser other than Internet Explorer." & vbCrLf
                j = j & "You are strongly recommended to use only" & vbCrLf
                j = j & "the English Latin alphabet letters and numbers (a-z, 0-9)."
                Frm.Label1.Text = j
                Frm.ShowDialog()
            End If
        Next i

        ' The file's extension, compared without regard to case, decides which viewer opens.
        If LCase(Path.GetExtension(MEDFileName)) = ".mov" Then

            Try
                Dim sBuffer As String
                sBuffer = New String(" ", 255)
                Dim lReturn As Long
                ' FindExecutable fills the 255-space buffer with the program registered for the
                ' file; after trimming, an empty result means nothing was found.
                lReturn = FindExecutable(MEDFileName, Nothing, sBuffer)
                sBuffer = sBuffer.Trim

                ' A return value of 32 or less, an empty path, or a program path containing
                ' "wmplayer" is treated as no QuickTime player, and the handler stops before the
                ' viewer opens.
                If lReturn <= 32& Or sBuffer = String.Empty Or InStr(sBuffer, "wmplayer") Then
                    MsgBox("Sorry ... the program was unable to find the necessary QuickTime player components on your system")
                    Exit Sub
                End If

                Dim NewForm2 As QTMediaForm = New QTMediaForm
                ' Cleared before each viewer opens so that only the viewer dialog can mark the
                ' media as included.
                MEDIncluded = False 'response form
                Application.DoEvents()
                NewForm2.ShowDialog()

                If NewForm2 IsNot Nothing Then
                    NewForm2 = Nothing
                    ' The form reference is dropped and a collection is forced once the dialog has
                    ' closed; the same steps follow every viewer branch.
                    System.GC.WaitForPendingFinalizers()
                    System.GC.Collect()
                End If
            Catch
                MsgBox("The program was unable to find the QuickTime player components on your system")
                Exit Sub
            End Try

        ElseIf LCase(Path.GetExtension(MEDFileName)) = ".swf" Then

            Try
                Dim NewForm3 As frmMainSWF = New frmMainSWF
                MEDIncluded = False 'response form
                Application.DoEvents()
                NewForm3.ShowDialog()

                If NewForm3 IsNot Nothing Then
                    NewForm3 = Nothing
                    System.GC.WaitForPendingFinalizers()
                    System.GC.Collect()
                End If
            Catch
                ' Any exception while creating or showing the Flash viewer ends the handler with a
                ' message and no media attached.
                MsgBox("The program was unable to find the Flash player components on your system")
                Exit Sub
            End Try

        ElseIf LCase(Path.GetExtension(MEDFileName)) = ".wmv" Or LCase(Path.GetExtension(MEDFileName)) = ".wma" Then
            Try
                Dim OS = Environment.OSVersion
                Dim NewMediaObj As Object
                ' NewMediaForm is used when the OS version text contains "7." anywhere; otherwise
                ' MediaForm is tried first.
                If InStr(Environment.OSVersion.ToString, "7.") Then
                    NewMediaObj = New NewMediaForm
                Else
                    NewMediaObj = New MediaForm
                End If

                MEDIncluded = False 'response form
                Application.DoEvents()
                NewMediaObj.ShowDialog()
                ' If the first viewer cleared MediaViewerChoice, the flag is set back and
                ' NewMediaForm is shown once more, with MEDIncluded cleared again so only that
                ' second viewer decides inclusion.
                If Not MediaViewerChoice Then
                    MediaViewerChoice = True
                    NewMediaObj = New NewMediaForm
                    MEDIncluded = False 'response form
                    NewMediaObj.ShowDialog()
                End If
                If NewMediaObj IsNot Nothing Then
                    NewMediaObj = Nothing
                    System.GC.WaitForPendingFinalizers()
                    System.GC.Collect()
                End If
            Catch
                MsgBox("The program was unable to find the necessary media player components on your system")
                Exit Sub
            End Try

        Else
            Try
                Dim NewMediaObj As Object
                ' Every extension not handled above, such as .mp3 or .avi, starts with MediaForm
                ' and may fall through to NewMediaForm in the same way.
                NewMediaObj = New MediaForm

                MEDIncluded = False 'response form
                Application.DoEvents()
                NewMediaObj.ShowDialog()
                If Not MediaViewerChoice Then
                    MediaViewerChoice = True
                    NewMediaObj = New NewMediaForm
                    MEDIncluded = False 'response form
                    NewMediaObj.ShowDialog()
                End If
                If NewMediaObj IsNot Nothing Then
                    NewMediaObj = Nothing
                    System.GC.WaitForPendingFinalizers()
                    System.GC.Collect()
                End If
            Catch
                MsgBox("The program was unable to find the necessary Media Player components on your system")
                Exit Sub
            End Try
        End If

        OpenMediaDialog = Nothing

        ' When no viewer set MEDIncluded, the picked file is discarded here and nothing below
        ' changes the question.
        If Not MEDIncluded Then MEDFileName = ""

        If MEDFileName <> "" And MEDIncluded Then
            Me.CurrentPicture = MEDFileName

            If Me.CurrentPicture = Nothing Then Exit Sub

            Dim i1 As Integer
            Dim i2 As Integer
            Dim i3 As Integer
            Dim i4 As Integer
            Dim gr As Graphics
            Dim image1 As System.Drawing.Image
            Dim callb As Image.GetThumbnailImageAbort = Nothing
            Dim t As IntPtr = Nothing

            ' A factor of 1 keeps the thumbnail at the image's own size; for example a 320 by 240
            ' image gives a 320 by 240 thumbnail.
            i1 = 1 'Multiple size factor
            Dim ScreenHeight = Screen.PrimaryScreen.Bounds.Height

            ' Media starts without the original-size box, as a new picture within the preview does.
            OriginalImageSize.Checked = False
            OriginalImageSize.Visible = False

            ' Screens up to 600 pixels high get the smaller main box; the preview is 100 by 75 in
            ' both cases.
            If ScreenHeight < 601 Then
                pbMain.Width = 215
                pbMain.Height = 121
                Me.pbPreview.Width = 100
                Me.pbPreview.Height = 75

            Else
                pbMain.Width = 268
                pbMain.Height = 174
                Me.pbPreview.Width = 100
                Me.pbPreview.Height = 75

            End If

            image1 = mdlFileAccess.GetImageFromFile(Me.CurrentPicture)
            i3 = CInt(image1.Width / i1)
            i2 = CInt(image1.Height / i1)
            gr = pbMain.CreateGraphics()
            image1 = image1.GetThumbnailImage(i3, i2, callb, t)
            Me.pbPreview.Image = image1
            ' Hiding PanelHide uncovers the preview area now that it holds an image.
            Me.PanelHide.Visible = False
            gr.Dispose()
        End If

        If MEDFileName <> "" Then
            Me.CurrentPicture = MEDFileName
        End If

    End Sub

    Private Sub BtnMax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnMax.Click

        Dim ScreenHeight As Integer
        Dim gr As Graphics

        ' Resizing is refused only while the original-size box is both ticked and visible; a
        ' ticked but hidden box does not block it.
        If OriginalImageSize.Checked = True And OriginalImageSize.Visible = True Then
            Dim ErrForm As New MessageFormOK
            ErrForm.Label1.Text = "You cannot change the image size at present as the 'retain original image size' checkbox is activated. Please deactivate this box if you wish to include the image with a different size in your quiz."
            If LangChoiceInterface = "de" Then
                ErrForm.Label1.Text = "Änderungen der Bildformate sind im Moment nicht möglich. Bitte deaktivieren Sie zuerst die Checkbox 'Originalbildgrösse in dem Quiz ... '."
            End If
            ErrForm.ShowDialog()
            ErrForm = Nothing
            Exit Sub
        End If

        ScreenHeight = Screen.PrimaryScreen.Bounds.Height

        ' Makes the preview the same size as the main box: 268 by 174 on screens over 600 pixels
        ' high, otherwise 215 by 121.
        If ScreenHeight > 600 Then
            pbMain.Width = 268
            pbMain.Height = 174
            pbPreview.Width = 268
            pbPreview.Height = 174

        Else
            pbMain.Width = 215
            pbMain.Height = 121
            pbPreview.Width = 215
            pbPreview.Height = 121
        End If

        gr = pbMain.CreateGraphics()
        PanelHide.Visible = False
        gr.Dispose()

    End Sub

    Private Sub BtnMin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnMin.Click

        Dim ScreenHeight As Integer
        Dim gr As Graphics

        If OriginalImageSize.Checked = True And OriginalImageSize.Visible = True Then
            Dim ErrForm As New MessageFormOK
            ErrForm.Label1.Text = "You cannot change the image size at present as the 'retain original image size' checkbox is activated. Please deactivate this box if you wish to include the image with a different size in your quiz."
            If LangChoiceInterface = "de" Then
                ErrForm.Label1.Text = "Änderungen der Bildformate sind im Moment nicht möglich. Bitte deaktivieren Sie zuerst die Checkbox 'Originalbildgrösse in dem Quiz ... '."
            End If
            ErrForm.ShowDialog()
            ErrForm = Nothing
            Exit Sub
        End If

        ScreenHeight = Screen.PrimaryScreen.Bounds.Height

        ' Shrinks only the preview, to 75 by 80 on taller screens or 75 by 50 otherwise, while the
        ' main box keeps its usual size.
        If ScreenHeight > 600 Then

            pbMain.Width = 268
            pbMain.Height = 174
            pbPreview.Width = 75
            pbPreview.Height = 80

        Else

            pbMain.Width = 215
            pbMain.Height = 121
            pbPreview.Width = 75
            pbPreview.Height = 50
        End If

        gr = pbMain.CreateGraphics()
        PanelHide.Visible = False
        gr.Dispose()

    End Sub

    Private Sub MenuISubmitCGIClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuISubmitCGI.Click

        Dim SubmitCGI As New SubmitCGI

        SubmitCGI.ShowDialog()

        ' CGIMailerSet is read after the dialog closes; when True, option 2 is stored and none of
        ' the numbered blocks below match, so the menu state set here stands.
        If CGIMailerSet = True Then

            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuISubmitCGI.Checked = True
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = False
            MenuIResultstoDatabase.Checked = False

            My.Settings.SubmitResultsOptions = 2
            My.Settings.LocalHostSet = False
            My.Settings.CGIMailerSet = True
            My.Settings.QRMSet = False

            My.Settings.Save()

            DataBaseSaveOption = False

        End If

        ' With no CGI mailer but submission still on, the include item stays ticked; the numbered
        ' blocks below then set the final menu state from the stored option.
        If CGIMailerSet = False And MCQuizObj.SubmitResults = True Then

            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            My.Settings.CGIMailerSet = False

        End If

        ' Each stored option value ticks its own menu item and sets at most one of QRMSet and
        ' LocalHostSet: 0 turns submission off, 1 ticks the e-mail item, 3 the database item with
        ' QRMSet, and 4 MenuItem5 with LocalHostSet.
        If My.Settings.SubmitResultsOptions = 0 Then
            MCQuizObj.SubmitResults = False
            mnuIIncludeSubmitOption.Checked = False
            mnuIRemoveSubmitOption.Checked = True
            MenuIResultstoDatabase.Checked = False
            MenuISubmitCGI.Checked = False
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = False

            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.LocalHostSet = False
            My.Settings.Save()
        End If

        If My.Settings.SubmitResultsOptions = 1 Then
            MCQuizObj.SubmitResults = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuISubmitCGI.Checked = False
            mnuISetEMailAddress.Checked = True
            MenuItem5.Checked = False

            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.LocalHostSet = False
            My.Settings.Save()
        End If

        If My.Settings.SubmitResultsOptions = 3 Then
            MCQuizObj.SubmitResults = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = True
            MenuISubmitCGI.Checked = False
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = False

            My.Settings.QRMSet = True
            My.Settings.CGIMailerSet = False
            My.Settings.LocalHostSet = False
            My.Settings.Save()
        End If

        If My.Settings.SubmitResultsOptions = 4 Then
            MCQuizObj.SubmitResults = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuISubmitCGI.Checked = False
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = True

            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.LocalHostSet = True
            My.Settings.Save()
        End If

        SubmitCGI = Nothing

    End Sub

    Private Sub MenuIUnicodeEnabled_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuIUnicodeEnabled.Click
        ' Updates the menu ticks, the shared UnicodeEnabled flag and the saved setting together so
        ' they stay in step.
        MenuIUnicodeEnabled.Checked = True
        MenuIUnicodeDisabled.Checked = False
        UnicodeEnabled = True
        My.Settings.UnicodeEnabled = True
        My.Settings.Save()
    End Sub

    Private Sub MenuIUnicodeDisabled_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuIUnicodeDisabled.Click
        Dim specFrm As New MessageForm
        specFrm.Label1.Text = ResourcesManager.GetString("UnicodeDisabledWarning1.Text")
        specFrm.ShowDialog()
        ' Unicode is turned off only if FeedBack is True after the warning dialog closes;
        ' otherwise the current setting is kept.
        If FeedBack = False Then Exit Sub
        FeedBack = False
        Application.DoEvents()

        MenuIUnicodeEnabled.Checked = False
        MenuIUnicodeDisabled.Checked = True
        UnicodeEnabled = False
        My.Settings.UnicodeEnabled = False
        My.Settings.Save()
    End Sub

#Region "Selected Question Finder Code"

    Private Sub GoToQuestionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoToQuestionButton.Click

        Dim i As Integer
        Dim DBafterSave As Boolean
        Dim strQuestion As String
        Dim MyQFinder As New QuestionFinder
        Dim Options As String
        Dim ProjFolder As String
        Dim QuestionsFileName As String
        Dim SaveStatus As Boolean

        Dim QuestionFileCreated As Boolean

        Dim QuesAnswerSaveStatusOK As Boolean

        Dim QuestionFileContentsW As String = ""


        ' A count of -1 stops the handler before any save check or file is written.
        If MCQuizObj.Count = -1 Then Exit Sub

        SaveStatus = True
        ' CheckProcedeConditions must return True before the question list is built.
        SaveStatus = CheckProcedeConditions(1)

        If SaveStatus = False Then Exit Sub

        QuesAnswerSaveStatusOK = True
        GetQuizStatus()
        If QuesAnswerSaveStatusOK = False Then Exit Sub

        ' Builds one line from all questions, with line feeds turned into spaces; Str adds a
        ' leading space, so questions "A" and "B" + line feed + "C" give " 1|;A*|* 2|;B C*|*".
        For i = 0 To MCQuizObj.Count - 1
            strQuestion = Replace(MCQuizObj.Question(i), vbLf, " ")
            QuestionFileContentsW = QuestionFileContentsW & Str(i + 1) & "|;" & Trim(strQuestion) & "*|*"
        Next

        Try
            ProjFolder = UserProjectsFolder

            ' The list goes to tempques.txt in the projects folder, replacing any earlier copy.
            QuestionsFileName = ProjFolder & "\tempques.txt"
            Dim objWriter As New System.IO.StreamWriter(QuestionsFileName)

            objWriter.WriteLine(QuestionFileContentsW)
            objWriter.Close()

            ' SelectedQuestion and FeedBack are cleared before the finder opens; the jump happens
            ' only if FeedBack is True once the finder closes.
            SelectedQuestion = 0
            FeedBack = False
            DBafterSave = CBool(MyQFinder.ShowDialog())

            If FeedBack = False Then Exit Sub
            FeedBack = False

            ' One is added to the value left by the finder before it is passed to
            ' GoToSelectedQuestion.
            SelectedQuestion = SelectedQuestion + 1
            Dim test1 = GoToSelectedQuestion(SelectedQuestion)

        Catch            ' Ignore exception at this level
        End Try
    End Sub
#End Region


End Class
