' Rebuilds the e-book collection's index page, builds the e-book collection executable, resets the
' program to an unregistered state, and handles several quiz-editor actions. Indexing reads the
' existing index.html from the user projects folder and parses its list of up to ten quiz titles.
' It puts the current quiz title into the first free slot and writes a fresh page from the
' built-in template. The two e-book menu handlers then check that index.html exists and pass the
' MyEBook folder to TACEBook.Create. The remaining handlers resize or clear the question image
' preview, open the question-properties and large-text editors, and toggle buttons as the question
' text changes. Several steps share form-level state (SaveOption, FeedBack, CurrentPicture,
' m_CurrentQuestion), which is set before a dialog and read or reset after it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Media
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports TorneNor.EBookCreator
Imports System.IO
Imports System.Text
Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

    ''' <summary>
    ''' Reports failure through ErrNum, which is ByRef: 55 if anything between reading and writing
    ''' index.html raises an error, otherwise Err.Number after cleanup. The e-book folder is
    ''' UserProjectsFolder\Resources\MyEBook.
    ''' </summary>
    Public Function Indexing(ByRef NameFile As String, ByRef ErrNum As Short) As String
        ''NEW CODING PER LETTER

        Dim ListKey(10) As String
        ' ik is the 1-based slot in ListKey (slots 1 to 10; slot 0 is never used). A page listing
        ' more than ten entries raises an index error, which goes to L2.
        Dim ik As Integer = 0
        Dim kk As Short = 0
        Dim letter As String = ""
        kk = FreeFile()

        Dim ReqFileName As String
        Dim ReqFolderName As String = UserProjectsFolder
        On Error GoTo L2
        ' Any failure from here on, such as a missing file, jumps to L2 and sets ErrNum to 55.
        Dim objReader As New System.IO.StreamReader(ReqFolderName & "\Resources\MyEBook\index.html")
        Dim Con4 As String = objReader.ReadToEnd()
        objReader.Close()

        Dim Chart4 As Integer = Len(Con4)


        Dim TextPieceB3, a As Integer
        'Search for <!-- <KEY> string
        TextPieceB3 = InStr(Con4, "<!--<KEY>")
        ' The marker "<!--<KEY>" is nine characters long, so adding 9 moves to the first character
        ' of the list. If the marker is absent, InStr returns 0 and parsing starts at character 9.
        TextPieceB3 = TextPieceB3 + 9
        ik = 1

        ' Parses a list of the form "Title A|Title B|...|*". Each entry runs up to a "|", and a
        ' "*" right after a "|" ends the list. For example, "<!--<KEY>Quiz A|No quiz available|*"
        ' gives ListKey(1) = "Quiz A" and ListKey(2) = "No quiz available".
        Do
            ' The first character is appended before the "|" test, so each entry keeps every
            ' character up to, but not including, its closing "|".
            Do While letter <> "|"
                letter = Mid(Con4, TextPieceB3, 1)
                ListKey(ik) = ListKey(ik) & letter
                TextPieceB3 = TextPieceB3 + 1
                letter = Mid(Con4, TextPieceB3, 1)
            Loop
            ' a points one character past the "|", which is either the start of the next entry or
            ' the closing "*".
            a = TextPieceB3 + 1
            letter = Mid(Con4, a, 1)

            ' The three separate tests on "*" together mean this: on "*", reset ik and leave the
            ' loop; otherwise move to the next slot and continue parsing at a.
            If letter = "*" Then
                ik = 1

            End If


            If letter = "*" Then
                TextPieceB3 = TextPieceB3 + 2

            End If


            If letter = "*" Then

            Else

                If letter <> "*" Then
                    ik = ik + 1

                End If


                If letter <> "*" Then
                    TextPieceB3 = a

                End If


                If letter = "*" Then Exit Do

            End If


        Loop Until letter = "*"

        ' StripHTML removes markup from the quiz title, so the title appears as plain text in the
        ' index.
        Dim StrippedTitle As String = MCQuizObj.QuizTitle
        StrippedTitle = MCQuizObj.StripHTML(StrippedTitle)

        ' Puts the stripped title into the lowest-numbered slot still holding "No quiz available".
        ' With slots 1 to 3 used, the title lands in slot 4. If all ten slots are used, nothing
        ' changes.
        Select Case ListKey(1)
            Case "No quiz available"
                ListKey(1) = StrippedTitle
            Case Else

                Select Case ListKey(2)
                    Case "No quiz available"
                        ListKey(2) = StrippedTitle
                    Case Else
                        Select Case ListKey(3)
                            Case "No quiz available"
                                ListKey(3) = StrippedTitle
                            Case Else

                                Select Case ListKey(4)
                                    Case "No quiz available"
                                        ListKey(4) = StrippedTitle
                                    Case Else

                                        Select Case ListKey(5)
                                            Case "No quiz available"
                                                ListKey(5) = StrippedTitle
                                            Case Else

                                                Select Case ListKey(6)
                                                    Case "No quiz available"
                                                        ListKey(6) = StrippedTitle
                                                    Case Else

                                                        Select Case ListKey(7)
                                                            Case "No quiz available"
                                                                ListKey(7) = StrippedTitle
                                                            Case Else

                                                                Select Case ListKey(8)
                                                                    Case "No quiz available"
                                                                        ListKey(8) = StrippedTitle
                                                                    Case Else

                                                                        Select Case ListKey(9)
                                                                            Case "No quiz available"
                                                                                ListKey(9) = StrippedTitle
                                                                            Case Else

                                                                                Select Case ListKey(10)
                                                                                    Case "No quiz available"
                                                                                        ListKey(10) = StrippedTitle
                                                                                End Select

                                                                        End Select

                                                                End Select

                                                        End Select

                                                End Select

                                        End Select

                                End Select

                        End Select

                End Select

        End Select

        Dim beginning As String
        Dim ending As String
        Dim middle As String
        Dim TOCList As String

        ' The page is rebuilt from the built-in EBookindex template rather than from the file that
        ' was read, so only the ten parsed titles carry over.
        Dim containerCon4 As String = My.Resources.EBookindex
        Chart4 = Len(containerCon4)
        'Search for <!-- <KEY> string

        TextPieceB3 = InStr(containerCon4, "<!--<KEY>")
        ' TextPieceB3 + 8 keeps the whole 9-character marker in beginning. ending starts 12
        ' characters after the marker's start, so the three template characters right after the
        ' marker are replaced by the list.
        beginning = Mid(containerCon4, 1, TextPieceB3 + 8)
        ending = Mid(containerCon4, TextPieceB3 + 12, Chart4)

        TOCList = ""
        ' Writes all ten slots, including empty or "No quiz available" ones, so the next call to
        ' Indexing can parse the same ten positions again.
        For ik = 1 To 10
            TOCList = TOCList & ListKey(ik) & "|"
        Next ik
        TOCList = TOCList & "*"
        containerCon4 = beginning & TOCList & ending

        Chart4 = Len(containerCon4)
        'Search for <!-- <KEY> string

        TextPieceB3 = InStr(containerCon4, "<!--<PCE>-->")
        ' "<!--<PCE>-->" is 12 characters long. beginning keeps the whole marker and ending
        ' resumes right after it, so the links are inserted after the marker without removing
        ' anything.
        beginning = Mid(containerCon4, 1, TextPieceB3 + 11)
        ending = Mid(containerCon4, TextPieceB3 + 12, Chart4)

        TOCList = ""
        For ik = 1 To 10

            ' Only real titles get a link. Slot ik links to EBook{ik}.html; Str(3) gives " 3" and
            ' Trim removes the leading space, so the link is EBook3.html.
            If ListKey(ik) <> "No quiz available" Then
                TOCList = TOCList & "<A HREF=""" & "EBook" & Trim(Str(ik)) & ".html" & """>" & ListKey(ik) & "</A>" & "<P>"
            End If

        Next ik
        containerCon4 = beginning & TOCList & ending

        Dim NewFilenya As String = ReqFolderName & "\Resources\MyEBook\index.html"
        Dim CureFolder As String = UserProjectsFolder

        ' UTF8Encoding created with no arguments writes no byte-order mark. False overwrites
        ' index.html instead of appending to it.
        Dim writer As New StreamWriter(NewFilenya, False, New UTF8Encoding())
        writer.WriteLine(containerCon4)
        writer.Close()

        ' TempHTMLFile is a form-level field and now points at the regenerated index page.
        TempHTMLFile = ReqFolderName & "\Resources\MyEBook\index.html"

        GoTo L3
' Entered only through On Error GoTo L2. The error path then falls through into the same cleanup
' as the success path.
L2:     ErrNum = 55
        On Error Resume Next

' Resume Next lets the cleanup run even when writer or objReader was never created, or was already
' closed.
L3:     On Error Resume Next
        If writer IsNot Nothing Then writer.Close()
        If objReader IsNot Nothing Then objReader.Close()
        For ik = 1 To 10
            ListKey(ik) = ""
        Next ik
        ik = 0
        letter = ""
        ReqFileName = ""
        ReqFolderName = ""
        beginning = ""
        middle = ""
        TOCList = ""
        ending = ""
        containerCon4 = ""
        Con4 = ""
        Chart4 = 0

        ' An error code of 55 set at L2 is kept. Only the success path takes its value from
        ' Err.Number.
        If ErrNum = 55 Then GoTo L4

        ErrNum = Err.Number

L4: Return True

    End Function

    ''' <summary>
    ''' Returns the program to an unregistered, first-run state. It overwrites the registration
    ''' values, deletes the user data folders, restores the default quiz-type list, resets mail and
    ''' feedback settings, and then restarts.
    ''' </summary>
    Public Function ProgreleaseMe() As String
        'Hide the registry entry and key!
        'Start of code to delete the user data folders, thus rendering the software unusable again...

        Dim my_FileSystemObject As New Scripting.FileSystemObject
        ' Writing under HKEY_LOCAL_MACHINE normally needs administrator rights. There is no error
        ' handler, so a failed write throws before any folder is deleted.
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\TorneNor\MC Quiz Maker Global\", "Registered", "xxx")
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\TorneNor\MC Quiz Maker Global\", "RegKey", "xxx")
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\VB and VBA Program Settings\MC Quiz Maker Global\Version\", "Serial", "xxx")
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\VB and VBA Program Settings\MC Quiz Maker Global\Version\", "UserName", "xxx")

        If my_FileSystemObject.FolderExists(UserProjectsFolder) Then
            ' The True argument forces deletion of read-only files too, and the whole folder tree
            ' is removed recursively.
            my_FileSystemObject.DeleteFolder(UserProjectsFolder, True)
        End If

        If my_FileSystemObject.FolderExists(CommonApplicationFolder & "\Tornenor") Then
            my_FileSystemObject.DeleteFolder(CommonApplicationFolder & "\Tornenor", True)
        End If

        ' The default list is restored only if a list file exists. The embedded QuizTypeNames
        ' resource replaces the file's contents, so added quiz types are discarded.
        If my_FileSystemObject.FileExists(Application.StartupPath & "\List\QuizTypeNames.mc") Then
            my_FileSystemObject.DeleteFile(Application.StartupPath & "\List\QuizTypeNames.mc", True)

            Dim cont As String = My.Resources.QuizTypeNames
            SaveSimpleText(cont, Application.StartupPath & "\List\QuizTypeNames.mc")

        End If

        My.Settings.mailSetUp = "No"
        My.Settings.mailSent = 0
        My.Settings.frmQuizFeedback = 0
        ' Save persists the reset settings before the restart, so they survive it.
        My.Settings.Save()

        MsgBox("Reset successful!")

        Dim restartForm As New Form56
        restartForm.Restart()

        Return Nothing

    End Function


    ''' <summary>
    ''' Builds the e-book executable from the MyEBook folder. This version has no splash screen and
    ''' does not copy files from AddFiles.
    ''' </summary>
    Private Sub mnuIEBookCollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIEBookCollection.Click
        Dim TestFileSystemObj As New Scripting.FileSystemObject
        Dim FileName As String = ""

        FileName = UserProjectsFolder & "\Resources\MyEBook\index.html"


        ' TACEBook.Create needs an index page, which Indexing produces; without one the user gets
        ' a message and nothing is built.
        If Not TestFileSystemObj.FileExists(FileName) Then
            Dim MsgBoxForm As New MessageFormOK
            MsgBoxForm.Label1.Text = ResourcesManager.GetString("ebookNotFound.Text")
            MsgBoxForm.ShowDialog()
            MsgBoxForm = Nothing
            Exit Sub
        End If

        ' SaveOption 15 is set only for the duration of the dialog and reset to 0 right after.
        ' FeedBack is cleared first so that only a True value set later triggers the launch at the
        ' end.
        SaveOption = 15
        FeedBack = False

        Dim strFileName As String = ""
        strFileName = SaveQuizCommonDialog("exe", "EBook files|*.exe", 1, "MyEbook.exe", UserProjectsFolder, False)
        SaveOption = 0

        ' The dialog returns either an empty string or the text "Cancel" when no file is chosen.
        If strFileName = "" Or strFileName = "Cancel" Then
            Exit Sub
        End If

        Dim objebook As TACEBook
        objebook = New TACEBook
        ' The destination folder and file name are split out of the chosen path. The program
        ' folder and the system temp path are passed alongside.
        objebook.Create(UserProjectsFolder & "\Resources\MyEBook\", TestFileSystemObj.GetParentFolderName(strFileName), TestFileSystemObj.GetFileName(strFileName), Application.StartupPath, System.IO.Path.GetTempPath, True)

        ' The destination-path code has its own text; every other failure shows the message the
        ' ebook builder reported.
        If objebook.EBookError.CreationStatus = False Then
            Dim MsgBoxForm As New MessageFormOK
            Select Case objebook.EBookError.ErrorNumber
                Case TACEBook.EBookErrorCodes.DestinationPathDoesNotExist
                    MsgBoxForm.Label1.Text = InterfaceChange("DestinationPathDoesNotExist.Text", MsgBoxForm.Label1.Text)
                    MsgBoxForm.ShowDialog()
                Case TACEBook.EBookErrorCodes.NoError
                Case Else
                    MsgBoxForm.Label1.Text = objebook.EBookError.ErrorMessage
                    MsgBoxForm.ShowDialog()
            End Select

            Exit Sub
        End If

        Dim MsgBoxForm1 As New MessageForm
        MsgBoxForm1.Label1.Text = InterfaceChange("WriteSuccess.Text", MsgBoxForm1.Label1.Text)
        MsgBoxForm1.ShowDialog()
        ' FeedBack is True only if something during the save or success dialogs set it. In that
        ' case the new executable is started minimized with focus.
        If FeedBack = True Then
            VB.Shell(strFileName, AppWinStyle.MinimizedFocus)
        End If
        FeedBack = False


        objebook = Nothing


    End Sub

    Private Sub mnuIBackgroundColourChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIBackgroundColourChange.Click

    End Sub

    Private Sub MnuIHelpTopic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuIHelpTopic.Click
        Help.ShowHelp(Me, Application.StartupPath & "\MultipleChoice.chm")
    End Sub

    ''' <summary>
    ''' Handles all four resize buttons. Each click changes the preview box by 10 pixels and then
    ''' reloads the current picture into it.
    ''' </summary>
    Private Sub GetThumbnail(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseHeight.Click, btnReduceHeight.Click, btnReduceWidth.Click, btnIncreaseWidth.Click

        Dim t4 As Integer
        Dim t1 As Integer
        Dim t2 As Integer
        Dim DefaultScreen As Rectangle = Screen.PrimaryScreen.Bounds
        Dim Heighty As Integer = DefaultScreen.Height

        ' Does nothing when no picture is set or the picture name is "none". Comparing with
        ' Nothing also matches an empty string.
        If CurrentPicture = Nothing Or LCase(CurrentPicture) = "none" Then Exit Sub

        ' Resizing is refused while the visible "retain original image size" box is checked. The
        ' message is in German when the interface language is "de", otherwise in English.
        If OriginalImageSize.Checked = True And OriginalImageSize.Visible = True Then


            Dim MsgBoxForm As New MessageFormOK
            MsgBoxForm.Label1.Text = "You cannot change the image size at present as the 'retain original image size' checkbox is activated. Please deactivate this box if you wish to include the image with a different size in your quiz."
            If LangChoiceInterface = "de" Then
                MsgBoxForm.Label1.Text = "Änderungen der Bildformate sind im Moment nicht möglich. Bitte deaktivieren Sie zuerst die Checkbox 'Originalbildgrösse in dem Quiz ... '."
            End If
            MsgBoxForm.ShowDialog()
            MsgBoxForm = Nothing
            Exit Sub

        End If


        Dim aThumb As Image
        Dim currCtrl As Button = CType(sender, Button)
        Select Case currCtrl.Name
            Case "btnIncreaseHeight"


                ' On screens under 601 pixels tall, height growth stops at 124. At height 110 the
                ' click gives 120; at 120 the next step would give 130 and is refused.
                If Heighty < 601 And pbPreview.Height + 10 > 124 Then Exit Sub
                pbPreview.Height += 10
                t4 = 1


            Case "btnReduceHeight"


                t4 = 1
                ' The reduce buttons have no lower limit and shrink the box by 10 on every click.
                pbPreview.Height -= 10
            Case "btnIncreaseWidth"


                ' Width has the same small-screen cap at 218 pixels.
                If Heighty < 601 And pbPreview.Width + 10 > 218 Then Exit Sub
                pbPreview.Width += 10
                t4 = 1


            Case "btnReduceWidth"


                pbPreview.Width -= 10
                t4 = 1


            Case "btnRemoveImage"


                pbPreview.Width -= 10
                t4 = 1

        End Select
        ' t4 is 1 in every branch, so the thumbnail keeps the image's full size; for example, a
        ' 640x480 picture gives a 640x480 thumbnail.
        Dim aImage As Image = GetImageFromFile(CurrentPicture)
        t1 = aImage.Width / t4
        t2 = aImage.Height / t4

        Dim g As Graphics
        g = pbPreview.CreateGraphics
        aThumb = aImage.GetThumbnailImage(t1, t2, Nothing, Nothing)
        ' The new image is assigned before the old one is disposed, so the picture box never holds
        ' a disposed image. The source image is disposed because the thumbnail is a separate
        ' object.
        Dim oldThumb As Image = pbPreview.Image
        pbPreview.Image = aThumb
        If oldThumb IsNot Nothing Then oldThumb.Dispose()
        aImage.Dispose()
        g.Dispose()


    End Sub

    ''' <summary>
    ''' Clears the current question's picture. The preview returns to 110x60, and an empty
    ''' structPicture is stored at index m_CurrentQuestion - 1, because question numbers start at 1
    ''' and the arrays start at 0.
    ''' </summary>
    Private Sub RemoveThumbnail(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImageRemove.Click

        pbMain.Visible = True
        pbPreview.Height = 60
        pbPreview.Width = 110
        pbPreview.Image = Nothing
        CurrentPicture = Nothing
        Dim pict As New clsMCQuiz.structPicture
        MCQuizObj.Image(m_CurrentQuestion - 1) = pict
        PanelHide.Visible = True
        pbPreview.BorderStyle = BorderStyle.None

    End Sub



    Private Sub rbNo_CursorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbNo.CursorChanged


    End Sub

    Private Sub MultipleChoiceQuizMaker_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Opens the question-properties dialog, then refreshes the question text, the indicator
    ''' picture and the critical checkbox from the quiz data.
    ''' </summary>
    Private Sub HelpButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton1.Click

        ' Orphan answers are removed before any checks, so the checks below see the cleaned-up
        ' answers.
        MCQuizObj.RemoveOrphanAnswers(m_CurrentQuestion - 1)
        ' A blank question past the last stored one is a new, empty slot and exits silently. Any
        ' other blank question shows the "no question" message.
        If txtQuestion.Text = "" And m_CurrentQuestion > MCQuizObj.Count Then Exit Sub
        If txtQuestion.Text = "" Then GoTo jump_it
        GetQuizStatus()

        ' Without a second answer, the dialog opens only when rbYes is checked; otherwise the "no
        ' question" message is shown.
        If m_Textfields(1).Text = "" And rbYes.Checked = False Then GoTo jump_it


        Dim frm As New FrmQuestProperties
        ' The dialog's text boxes use the quiz-title font so that non-Latin text displays the same
        ' way as in the editor.
        frm.QuestionTextBox1.Font = txtQuizTitle.Font
        frm.QuestionTextBox2.Font = txtQuizTitle.Font
        frm.ExplanationTextBox.Font = txtQuizTitle.Font
        frm.FeedbackTextBox.Font = txtQuizTitle.Font
        frm.ShowDialog()

        ' The dialog can change the stored question, so the text box is reloaded from MCQuizObj.
        txtQuestion.Text = MCQuizObj.Question(m_CurrentQuestion - 1)

        ' After these lines, PictureBox1 is visible exactly when the question has an explanation,
        ' a hint or a critical flag of 1. The critical test comes after the hide, so it can still
        ' show the picture.
        If QuestionExplanation(m_CurrentQuestion - 1) <> "" Then PictureBox1.Visible = True
        If MCQuizObj.m_Hints(m_CurrentQuestion - 1) <> "" Then PictureBox1.Visible = True
        If QuestionExplanation(m_CurrentQuestion - 1) = "" And MCQuizObj.m_Hints(m_CurrentQuestion - 1) = "" Then PictureBox1.Visible = False
        If MCQuizObj.m_Critical(m_CurrentQuestion - 1) = 1 Then
            PictureBox1.Visible = True
        End If
        ' CheckBox1 mirrors the stored critical flag, which counts as set only when it equals 1.
        If MCQuizObj.m_Critical(m_CurrentQuestion - 1) = 1 Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        Exit Sub

jump_it:

        If LangChoiceInterface = "de" Then
            MsgBox("Im Moment ist keine Frage vorhanden!")
        Else
            MsgBox("No question is available at the moment!")
        End If

    End Sub

    ''' <summary>
    ''' Opens the question or the focused answer box in the large editor and copies the edited text
    ''' back only when the editor sets FeedBack to True.
    ''' </summary>
    Private Sub TextChangeDoubleClickHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim frm As New FrmBigEdit
        ' The control name is saved in ActiveCont before the modal dialog opens, so the copy-back
        ' step still knows the target even if focus moves.
        ActiveCont = Me.ActiveControl.Name
        If Me.ActiveControl.Name = "txtQuestion" Then
            frm.Text = ResourcesManager.GetString("lblQuestionDesc.Text") & " " & m_CurrentQuestion
            frm.TextBox1.Text = txtQuestion.Text
        End If
        ' txtAnswer_n maps to m_Textfields(n - 1). Any other focused control leaves the editor
        ' empty and untitled.
        If Me.ActiveControl.Name = "txtAnswer_1" Then
            frm.Text = ResourcesManager.GetString("lblAnswer.Text") & " 1"
            frm.TextBox1.Text = m_Textfields(0).Text
        End If
        If Me.ActiveControl.Name = "txtAnswer_2" Then
            frm.Text = ResourcesManager.GetString("lblAnswer.Text") & " 2"
            frm.TextBox1.Text = m_Textfields(1).Text
        End If
        If Me.ActiveControl.Name = "txtAnswer_3" Then
            frm.Text = ResourcesManager.GetString("lblAnswer.Text") & " 3"
            frm.TextBox1.Text = m_Textfields(2).Text
        End If
        If Me.ActiveControl.Name = "txtAnswer_4" Then
            frm.Text = ResourcesManager.GetString("lblAnswer.Text") & " 4"
            frm.TextBox1.Text = m_Textfields(3).Text
        End If
        If Me.ActiveControl.Name = "txtAnswer_5" Then
            frm.Text = ResourcesManager.GetString("lblAnswer.Text") & " 5"
            frm.TextBox1.Text = m_Textfields(4).Text
        End If
        If Me.ActiveControl.Name = "txtAnswer_6" Then
            frm.Text = ResourcesManager.GetString("lblAnswer.Text") & " 6"
            frm.TextBox1.Text = m_Textfields(5).Text
        End If
        If Me.ActiveControl.Name = "txtAnswer_7" Then
            frm.Text = ResourcesManager.GetString("lblAnswer.Text") & " 7"
            frm.TextBox1.Text = m_Textfields(6).Text
        End If
        frm.TextBox1.Font = txtQuestion.Font
        FeedBack = False
        frm.ShowDialog()
        ' FeedBack is cleared again once it has been used, so a later dialog starts from False.
        If FeedBack = True Then
            FeedBack = False
            If ActiveCont = "txtQuestion" Then
                txtQuestion.Text = frm.TextBox1.Text
            End If
            If ActiveCont = "txtAnswer_1" Then
                m_Textfields(0).Text = frm.TextBox1.Text
            End If
            If ActiveCont = "txtAnswer_2" Then
                m_Textfields(1).Text = frm.TextBox1.Text
            End If
            If ActiveCont = "txtAnswer_3" Then
                m_Textfields(2).Text = frm.TextBox1.Text
            End If
            If ActiveCont = "txtAnswer_4" Then
                m_Textfields(3).Text = frm.TextBox1.Text
            End If
            If ActiveCont = "txtAnswer_5" Then
                m_Textfields(4).Text = frm.TextBox1.Text
            End If
            If ActiveCont = "txtAnswer_6" Then
                m_Textfields(5).Text = frm.TextBox1.Text
            End If
            If ActiveCont = "txtAnswer_7" Then
                m_Textfields(6).Text = frm.TextBox1.Text
            End If


        End If
        ' The editor's font is applied to the title, question and every answer box even when the
        ' edit was not accepted.
        txtQuizTitle.Font = frm.TextBox1.Font
        txtQuestion.Font = frm.TextBox1.Font

        ' Setting the selection to position 0 with length 0 leaves every field without highlighted
        ' text after the font change.
        txtQuestion.SelectionStart = 0
        txtQuestion.SelectionLength = 0

        Dim t1 As Integer
        For t1 = 0 To UBound(m_Textfields)
            m_Textfields(t1).Font = frm.TextBox1.Font
            m_Textfields(t1).SelectionStart = 0
            m_Textfields(t1).SelectionLength = 0
        Next t1
    End Sub

    Private Sub txtQuestion_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuestion.TextChanged
        ' The question and answer properties need a question; finding a question and making a quiz
        ' from some of them need more than one stored question.
        HelpButton1.Visible = (txtQuestion.Text <> "")
        AnswerProperties.Visible = (txtQuestion.Text <> "")
        ' AndAlso stops before Count is read if MCQuizObj does not exist yet.
        GoToQuestionButton.Visible = (txtQuestion.Text <> "" AndAlso MCQuizObj IsNot Nothing AndAlso MCQuizObj.Count > 1)
        MakeQuizWithSelectedQuestions.Visible = GoToQuestionButton.Visible
    End Sub

    Private Sub MultipleChoiceQuizMaker_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub HelpButton1_ContextMenuStripChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton1.ContextMenuStripChanged

    End Sub

    ''' <summary>
    ''' SaveOption 8 tells SaveQuizButton to compile an executable. It is reset to 0 afterwards so
    ''' that later saves run in the default mode.
    ''' </summary>
    Private Sub MenuICompileExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuICompileExe.Click

        SaveOption = 8
        SaveQuizButton()
        SaveOption = 0

    End Sub

    ''' <summary>
    ''' Same build as mnuIEBookCollection_Click, but it also copies images from AddFiles into
    ''' MyEBook and shows a splash screen while building.
    ''' </summary>
    Private Sub MenuICompileEBookCollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuICompileEBookCollection.Click

        Dim TestFileSystemObj As New Scripting.FileSystemObject
        Dim FileName As String = ""
        FileName = UserProjectsFolder & "\Resources\MyEBook\index.html"


        If Not TestFileSystemObj.FileExists(FileName) Then
            Dim MsgBoxForm As New MessageFormOK
            MsgBoxForm.Label1.Text = ResourcesManager.GetString("ebookNotFound.Text")
            MsgBoxForm.ShowDialog()
            MsgBoxForm = Nothing
            Exit Sub
        End If

        SaveOption = 15
        FeedBack = False

        Dim strFileName As String = ""
        strFileName = SaveQuizCommonDialog("exe", "EBook files|*.exe", 1, "MyEbook.exe", UserProjectsFolder, False)
        SaveOption = 0

        If strFileName = "" Or strFileName = "Cancel" Then
            Exit Sub
        End If

        'Add the Splash Screen form and Display until the collection file is compiled
        Me.Enabled = False
        ' The form is disabled and DoEvents lets the splash screen paint before the long build
        ' blocks the UI thread. Both outcome branches re-enable the form and close the splash
        ' screen before showing any message.
        Dim ISplashForm = New frmSplashGeneral()
        ISplashForm.Show()
        Application.DoEvents()

        'End of Splash Screen form

        Dim strHelpFilePath As String
        strHelpFilePath = Application.StartupPath + "Multiple Choice Quiz Maker.exe"
        Dim objFileInfo As FileInfo
        objFileInfo = New FileInfo(strHelpFilePath)

        ' Only .gif, .jpeg and .jpg files are copied, and existing files are overwritten. The
        ' match looks for the extension anywhere in the lower-cased full path, so a name like
        ' photo.jpg.bak also matches.
        If My.Computer.FileSystem.DirectoryExists(UserProjectsFolder & "\Resources\MyEBook\AddFiles") Then
            Dim myFiles() As String = Directory.GetFiles(UserProjectsFolder & "\Resources\MyEBook\AddFiles")

            For Each myFile As String In myFiles
                Try
                    If TestFileSystemObj.FileExists(myFile) Then
                        objFileInfo = New FileInfo(myFile)
                        ' Clears the read-only attribute on the source file before the copy.
                        objFileInfo.Attributes = objFileInfo.Attributes And Not FileAttributes.ReadOnly
                        If InStr(LCase(myFile), LCase(".gif"), CompareMethod.Binary) Then
                            TestFileSystemObj.CopyFile(myFile, UserProjectsFolder & "\Resources\MyEBook\" & TestFileSystemObj.GetFileName(myFile), True)
                        End If
                        If InStr(LCase(myFile), LCase(".jpeg"), CompareMethod.Binary) Then
                            TestFileSystemObj.CopyFile(myFile, UserProjectsFolder & "\Resources\MyEBook\" & TestFileSystemObj.GetFileName(myFile), True)
                        End If
                        If InStr(LCase(myFile), LCase(".jpg"), CompareMethod.Binary) Then
                            TestFileSystemObj.CopyFile(myFile, UserProjectsFolder & "\Resources\MyEBook\" & TestFileSystemObj.GetFileName(myFile), True)
                        End If
                    End If
                Catch ex As Exception

                End Try
            Next
            ReDim myFiles(0)
            myFiles(0) = Nothing
            myFiles = Nothing
        End If

        Dim objebook As TACEBook
        objebook = New TACEBook
        objebook.Create(UserProjectsFolder & "\Resources\MyEBook\", TestFileSystemObj.GetParentFolderName(strFileName), TestFileSystemObj.GetFileName(strFileName), Application.StartupPath, System.IO.Path.GetTempPath, True)

        ' On failure, the destination-path error gets its own localized text. Every other error
        ' shows the builder's own message, and NoError shows nothing.
        If objebook.EBookError.CreationStatus = False Then
            Me.Enabled = True
            Me.Show()
            Me.Cursor = Cursors.Arrow
            ISplashForm.Close()
            Dim MsgBoxForm As New MessageFormOK
            Select Case objebook.EBookError.ErrorNumber
                Case TACEBook.EBookErrorCodes.DestinationPathDoesNotExist
                    MsgBoxForm.Label1.Text = InterfaceChange("DestinationPathDoesNotExist.Text", MsgBoxForm.Label1.Text)
                    MsgBoxForm.ShowDialog()
                Case TACEBook.EBookErrorCodes.NoError
                Case Else
                    MsgBoxForm.Label1.Text = objebook.EBookError.ErrorMessage
                    MsgBoxForm.ShowDialog()
            End Select

            Exit Sub
        Else
            Me.Enabled = True
            Me.Show()
            Me.Cursor = Cursors.Arrow
            ISplashForm.Close()
            Dim MsgBoxForm1 As New MessageForm
            MsgBoxForm1.Label1.Text = InterfaceChange("WriteSuccess.Text", MsgBoxForm1.Label1.Text)
            MsgBoxForm1.ShowDialog()
            ' As in the other e-book handler, the new executable is launched only if FeedBack was
            ' set to True during the dialogs.
            If FeedBack = True Then
                VB.Shell(strFileName, AppWinStyle.MinimizedFocus)
            End If
            FeedBack = False
        End If
        objebook = Nothing


    End Sub

End Class
