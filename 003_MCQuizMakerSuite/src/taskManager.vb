' Lets the user pick up to 14 quiz pages from the user projects folder and builds a task-manager
' HTML page from them, based on the TaskManager.html template. On load, the checklist is filled
' with each html or mht page that has a matching .MCQuiz file, and window geometry and the e-mail
' choice are restored from settings; closing writes them back. Each change in the checked items
' rebuilds the shared TMQues array, which TMmakeHTML turns into links, a hidden task list and
' optional e-mail fields before saving a temporary page. View, Save and Save As each call
' TMmakeHTML first and then restore the address box it may have overwritten; Save As also copies
' the page, the media folders and, on request, the chosen quiz pages elsewhere.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility

Imports System.Text
Imports System.IO 'For file access
Imports System.Drawing.Text

Public Class taskManager
    ''' <summary>
    ''' Names of the checked quiz pages, filled from index 1 upward. Index 0 is never written and at
    ''' most 14 slots are used, so slot 15 stays empty; TMmakeHTML skips empty slots.
    ''' </summary>
    Dim TMQues(15) As String
    ''' <summary>
    ''' TMmakeHTML sets this to 2 when the address has no "@"; the View command treats 2 as a failed
    ''' build and resets it to 1.
    ''' </summary>
    Public CheckNumber As Integer = 1


    Private Sub taskManager_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a window in its normal state has a meaningful size and location, so skipping the
        ' maximized and minimized states keeps the last restored geometry for the next launch.
        If Me.WindowState <> FormWindowState.Maximized AndAlso Me.WindowState <> FormWindowState.Minimized Then
            My.Settings.frmTaskManagerSize = Me.Size
            My.Settings.frmTaskManagerLocation = Me.Location

        End If
        My.Settings.TmMailAdress = RichTextBox1.Text
        ' The checkbox state is stored as the string "1" or "0", which the Load handler maps back
        ' to the checkbox.
        If CheckBox1.Checked Then
            My.Settings.TMMail = "1"
        End If
        If CheckBox1.Checked = False Then
            My.Settings.TMMail = "0"
        End If

        My.Settings.Save()
    End Sub

    Private Sub taskManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim errfeedback As Short
        Dim savechanges As String = ""
        Dim MyFile As String
        Dim TMemail As String
        Dim fs As New Scripting.FileSystemObject
        Dim fileList As String() = System.IO.Directory.GetFiles(UserProjectsFolder)
        Dim LangChoice As String
        Dim LangChoiceI As String
        Dim LangChoiceQ As String
        Dim Count As Integer

        Count = 0
        ' Lists only html or mht pages that sit beside a .MCQuiz file with the same base name:
        ' Quiz1.html appears only when Quiz1.MCQuiz exists. temp.html and print.html are excluded,
        ' and Count becomes 1 as a flag once any page is added.
        For Each foundFile As String In fileList
            If fs.GetExtensionName(foundFile) = "html" Or fs.GetExtensionName(foundFile) = "mht" Then
                If fs.FileExists(UserProjectsFolder & "\" & fs.GetBaseName(foundFile) & ".MCQuiz") Then
                    Dim File As String = fs.GetFileName(foundFile)
                    If fs.GetFileName(foundFile) <> "temp.html" And fs.GetFileName(foundFile) <> "print.html" Then
                        clb_Models.Items.Add(fs.GetFileName(foundFile))
                        Count = 1
                    End If
                End If
            End If
        Next

        ' When no eligible page exists, a localized notice is shown in place of an empty list.
        If Count = 0 Then
            Label3.Visible = True
            savechanges = InterfaceChange("lblNothingAvailable.Text", savechanges)
            Label3.Text = savechanges
        End If
        Size = My.Settings.frmTaskManagerSize
        ' Only the top-left corner is checked against the primary screen; a saved position off
        ' that screen, such as X = -50, falls back to (10, 10).
        If My.Settings.frmTaskManagerLocation.X > Screen.PrimaryScreen.Bounds.Width _
            Or My.Settings.frmTaskManagerLocation.Y > Screen.PrimaryScreen.Bounds.Height _
            Or My.Settings.frmTaskManagerLocation.X < 0 Or My.Settings.frmTaskManagerLocation.Y < 0 _
            Then
            Me.Location = New Point(10, 10)
        Else
            Me.Location = My.Settings.frmTaskManagerLocation
        End If
        TMemail = My.Settings.TmMailAdress
        RichTextBox1.Text = TMemail
        TMemail = My.Settings.TMMail
        ' Any stored value other than "0" or "1" leaves the checkbox at its designer default.
        If TMemail = "0" Then CheckBox1.Checked = False
        If TMemail = "1" Then CheckBox1.Checked = True
        ' Reset te interface to current language choice
        LangChoice = GetLangChoice()
        LangChoiceI = GetLangChoiceInterface()
        LangChoiceQ = GetLangChoiceQuiz()
        ' Each menu and label caption is looked up by key through InterfaceChange, with
        ' savechanges carrying each result in turn.
        savechanges = InterfaceChange("mnuIFile.Text", savechanges)
        FilesToolStripMenuItem.Text = savechanges
        savechanges = InterfaceChange("mnuISave.Text", savechanges)
        SaveToolStripMenuItem.Text = savechanges
        savechanges = InterfaceChange("mnuISaveAs.Text", savechanges)
        SaveAsToolStripMenuItem.Text = savechanges
        savechanges = InterfaceChange("mnuIExit.Text", savechanges)
        ExitToolStripMenuItem.Text = savechanges
        savechanges = InterfaceChange("mnuIEdit.Text", savechanges)
        EditToolStripMenuItem.Text = savechanges
        savechanges = InterfaceChange("mnuTManEdit.Text", savechanges)
        EiToolStripMenuItem.Text = savechanges
        savechanges = InterfaceChange("tlbBViewQuiz.Text", savechanges)
        ViewToolStripMenuItem.Text = savechanges
        savechanges = InterfaceChange("mnuTMView.Text", savechanges)
        ViewTheTaskManagerToolStripMenuItem.Text = savechanges
        savechanges = InterfaceChange("tmLabel1.Text", savechanges)
        Label1.Text = savechanges
        savechanges = InterfaceChange("tmLabel2.Text", savechanges)
        Label2.Text = savechanges

        ' The built-in template is written from resources only when the Templates folder exists
        ' and has no TaskManager.html, so an edited template is never replaced; any write error is
        ' ignored.
        Try
            MyFile = UserProjectsFolder & "\Templates\TaskManager.html"
            If My.Computer.FileSystem.DirectoryExists(UserProjectsFolder & "\Templates") And Not My.Computer.FileSystem.FileExists(MyFile) Then
                Dim oWrite As New System.IO.StreamWriter(MyFile)
                oWrite.WriteLine(My.Resources.TaskManager)
                oWrite.Close()
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' TMQues is rebuilt from scratch on every selection change, copying the checked items in list
    ''' order into slots 1 to 14.
    ''' </summary>
    Private Sub clb_Models_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clb_Models.SelectedIndexChanged
        Dim items As String = ""
        Dim num As Integer = 1
        Array.Clear(TMQues, 0, TMQues.Length)
        For Each item In clb_Models.CheckedItems
            ' A 15th checked item shows a warning and unchecks the currently selected item; TMQues
            ' then holds only the first 14 names.
            If num > 14 Then
                Dim form As New MessageFormOK

                form.Label1.Text = ResourcesManager.GetString("TMMessage.Text")
                form.ShowDialog()

                clb_Models.SetItemChecked(clb_Models.SelectedIndex, False)
                Exit Sub
            End If
            items &= item.ToString & Convert.ToChar(13)
            TMQues(num) = item.ToString
            num = num + 1
        Next
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click

        ' Builds and writes the temporary page without opening it; the result code is not checked
        ' here.
        TMmakeHTML("John", 1)
        ' As after View: the page build leaves its placeholder in the box, the address comes back.
        RichTextBox1.Text = My.Settings.TmMailAdress

    End Sub

    ''' <summary>
    ''' Returns 0 when the template cannot be read or is empty, or when the e-mail address fails
    ''' validation, and -1 once the page is built and passed to SaveTempFile. The template is cut
    ''' and rejoined around fixed markers in a set order: task links, the e-mail section, the
    ''' INCLUD-to-REMOVE block, the e-mail inputs, then the hidden key comment.
    ''' </summary>
    Public Function TMmakeHTML(ByVal manName As String, ByVal ErrNum As Integer) As Integer
        'For the Task Manager - make a Task Manager Page 
        ' manName is obsolete - TMmakeHTML a, 1
        Dim i As Integer
        Dim iLenMyTemplate As Integer
        Dim iFindPoint As Integer
        Dim sQDetail As String
        Dim sMyPageBack As String
        Dim sMyPageOut As String
        Dim myAddress As Integer
        Dim sEmail As String
        Dim iError As Integer
        Dim SIgnoreBit As String
        Dim SIgnoreIgnoreBit As String
        Dim QuesIn(25) As String
        Dim QuesOut(25) As String
        Dim QuesBit(25) As String
        Dim ExtractHTMLDetail(25) As String
        Dim errfeedback As Short
        Dim sInstruct As String = ""
        Dim sInstructOut As String = ""
        Dim MyStringArray1(25) As String
        Dim AllTasks As String = ""
        Dim NumChecked As Integer = 0
        Dim TMslots(15) As String

        sInstruct = ""

        sMyPageBack = ""

        'Open the Template file and read it into a String
        On Error Resume Next
        Dim filStream As StreamReader
        Dim MyTemplate As String
        filStream = New StreamReader(UserProjectsFolder & "\Templates\TaskManager.html")
        MyTemplate = filStream.ReadToEnd
        filStream.Close()
        ' Err.Number is checked only here, so only a failed or empty template read yields 0 this
        ' way.
        If Err.Number <> 0 Or Len(MyTemplate) = 0 Then Return 0

        iFindPoint = 0
        Dim iCount = 1
        sEmail = ""
        MyTemplate = MakeHTMLAnchorsTaskManager(MyTemplate)
        iLenMyTemplate = Len(MyTemplate)
        ' The 22-character marker "<!--***QUESTIONS***-->" is dropped and the link list takes its
        ' place; iFindPoint + 22 is the first character after the marker.
        iFindPoint = InStr(MyTemplate, "<!--***QUESTIONS***-->")
        sMyPageOut = Mid(MyTemplate, 1, iFindPoint - 1)
        sMyPageBack = Mid(MyTemplate, iFindPoint + 22, iLenMyTemplate)
        Dim filSyst As New Scripting.FileSystemObject
        Dim sSortedTasks As String = ""
        Dim baseQFiles(15) As String
        Dim NumTasks As Integer
        ' Each checked page becomes a centered link whose URL carries "?TM" and whose label is the
        ' base name; Quiz1.html yields a link labelled Quiz1 that points to Quiz1.html?TM.
        For NumTasks = 1 To 15
            If TMQues(NumTasks) = "" Then Continue For
            baseQFiles(NumTasks) = filSyst.GetBaseName(TMQues(NumTasks))
            sSortedTasks = sSortedTasks & "<BR><CENTER><a href='" & TMQues(NumTasks) & "?TM" & "'>" & baseQFiles(NumTasks) & "</a></CENTER>"
        Next
        MyTemplate = sMyPageOut & sSortedTasks & sMyPageBack
        If CheckBox1.Checked = True Then

            myAddress = InStr(RichTextBox1.Text, "@")
            If myAddress = 0 Then
                Dim form As New MessageFormOK

                form.Label1.Text = ResourcesManager.GetString("msgErrorSubmit.Text")
                form.ShowDialog()
                form = Nothing
                CheckNumber = 2
                Exit Function
            End If
            myAddress = InStr(RichTextBox1.Text, ".")
            If myAddress = 0 Then
                Dim form As New MessageFormOK

                form.Label1.Text = ResourcesManager.GetString("msgErrorSubmit.Text")
                form.ShowDialog()
                form = Nothing
                Exit Function

            End If
            myAddress = Len(RichTextBox1.Text)
            If myAddress < 10 Then

                Dim form As New MessageFormOK

                form.Label1.Text = ResourcesManager.GetString("msgErrorSubmit.Text")
                form.ShowDialog()
                form = Nothing
                Exit Function
            End If
            ' A valid address is saved to settings at once and replaces every occurrence of the
            ' template's placeholder address.
            My.Settings.TmMailAdress = RichTextBox1.Text
            My.Settings.Save()
            MyTemplate = Replace(MyTemplate, "myaddress@myserver.com", RichTextBox1.Text)

        Else

            ' Without e-mail, everything from the start of "<!--IN-->" up to the "<!--OUT-->"
            ' marker is cut; the OUT marker itself is kept because Mid starts at its position.
            iLenMyTemplate = Len(MyTemplate)
            iFindPoint = InStr(MyTemplate, "<!--IN-->")
            sMyPageOut = Mid(MyTemplate, 1, iFindPoint - 1)
            iFindPoint = InStr(MyTemplate, "<!--OUT-->")
            sMyPageBack = Mid(MyTemplate, iFindPoint, iLenMyTemplate)
            MyTemplate = sMyPageOut & sMyPageBack
        End If
        iLenMyTemplate = Len(MyTemplate)
        ' Keeps the 16-character INCLUD marker and drops everything from just after it to the end
        ' of the 16-character REMOVE marker; with INCLUD at position 100, the kept head is
        ' characters 1 to 115.
        iFindPoint = InStr(MyTemplate, "<!--***INCLUD-->")
        sMyPageOut = Mid(MyTemplate, 1, iFindPoint + 15)
        sMyPageBack = Mid(MyTemplate, iFindPoint + 16, iLenMyTemplate)
        iLenMyTemplate = Len(sMyPageBack)
        iFindPoint = InStr(MyTemplate, "<!--***REMOVE-->")
        sMyPageBack = Mid(MyTemplate, iFindPoint + 16, iLenMyTemplate)
        MyTemplate = sMyPageOut & sMyPageBack
        ' With e-mail off, the address box is overwritten here with a prompt, which is why callers
        ' reload it from settings afterwards.
        If CheckBox1.Checked Then GoTo SendEmail
        RichTextBox1.Text = "Please type your e-mail here"
        GoTo EmailSkip
SendEmail:

        iLenMyTemplate = Len(MyTemplate)
        ' A text field named ToUs holding the address is inserted right after the EMAIL1 marker,
        ' and a Send Message button that opens a mailto link right after EMAIL3; both markers stay
        ' in the page.
        iFindPoint = InStr(MyTemplate, "<!--***EMAIL1-->")
        sMyPageOut = Mid(MyTemplate, 1, iFindPoint + 15)
        sMyPageBack = Mid(MyTemplate, iFindPoint + 16, iLenMyTemplate)
        sEmail = "<INPUT TYPE=" & Chr(34) & "TEXT" & Chr(34) & " NAME=" & Chr(34) & "ToUs" & Chr(34) & " SIZE=30 VALUE=" & Chr(34) & RichTextBox1.Text & Chr(34) & "><BR>"
        MyTemplate = sMyPageOut & sEmail & sMyPageBack
        iLenMyTemplate = Len(MyTemplate)
        iFindPoint = InStr(MyTemplate, "<!--***EMAIL3-->")
        sMyPageOut = Mid(MyTemplate, 1, iFindPoint + 15)
        sMyPageBack = Mid(MyTemplate, iFindPoint + 16, iLenMyTemplate)
        sEmail = "<INPUT TYPE=" & Chr(34) & "button" & Chr(34) & " value=" & Chr(34) & "Send Message" & Chr(34) & " onClick=" & Chr(34) & "parent.location='mailto:" & RichTextBox1.Text & "?subject=Teaching Templates'" & Chr(34) & ">"
        MyTemplate = sMyPageOut & sEmail & sMyPageBack
EmailSkip:
        iLenMyTemplate = Len(MyTemplate)
        ' The head keeps "***KEY***" plus the three characters after it, since iFindPoint + 11
        ' spans 12 characters, and the hidden task comment is inserted at that point.
        iFindPoint = InStr(MyTemplate, "***KEY***")
        sMyPageOut = Mid(MyTemplate, 1, iFindPoint + 11)
        sMyPageBack = Mid(MyTemplate, iFindPoint + 12, iLenMyTemplate)
        Dim TMstr(15) As String
        Dim tmHolder As String
        ' Two passes join the non-empty slots, each followed by "|".
        For iCount = 1 To 15
            If TMQues(iCount) = "" Then Continue For
            TMstr(iCount) = TMQues(iCount) & "|"
        Next

        ' skip empty task slots
        tmHolder = ""
        For iCount = 1 To 15
            If TMstr(iCount) = "" Then Continue For
            tmHolder = tmHolder & TMstr(iCount)
        Next

        If RichTextBox1.Text = "" Then RichTextBox1.Text = "Please type your e-mail here"
        ' For two tasks the inserted comment reads "<!-Quiz1.html|Quiz2.html|*" followed by the
        ' box text and "||*->". With e-mail off, the prompt text fills the address position.
        MyTemplate = sMyPageOut & "<!-" & tmHolder & "*" & RichTextBox1.Text & "||*->" & sMyPageBack

        ' Translate TaskManager lines of instruction as appropriate to the appropriate langauge
        MyTemplate = LangChangeTaskManager(MyTemplate)
        ' The language and clean-up passes run only after all marker splicing, and SaveTempFile
        ' then stores the finished page.
        MyTemplate = CleanUpCodeTaskManager(MyTemplate)
        SaveTempFile(MyTemplate)
        iError = -1
        Return iError
    End Function

    Private Sub EiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EiToolStripMenuItem.Click

        Dim form As New frmViewTemplate
        Dim strHTML As String = ""
        ' A return of "55" cancels the editor; otherwise the HTML opens in the template viewer,
        ' with the save dialog preset to Templates\TaskManager.html.
        strHTML = MCQuizObj.makeHTML("Edit4")
        If strHTML = "55" Then Exit Sub
        form.TextBox1.Text = strHTML
        form.SaveFile1.FileName = "TaskManager.html"
        form.SaveFile1.InitialDirectory = UserProjectsFolder & "\Templates"
        form.ShowDialog()
    End Sub

    Private Sub ViewTheTaskManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewTheTaskManagerToolStripMenuItem.Click
        Dim sSource As String
        Dim sDestination As String
        Dim FirstProcess As New ProcessStartInfo()
        Dim result As Integer
        ' CheckNumber = 2 catches the missing "@" case and result = 0 catches every other failure;
        ' either way CheckNumber is reset to 1 so the next attempt starts clean.
        result = TMmakeHTML("John", CheckNumber)
        RichTextBox1.Text = My.Settings.TmMailAdress
        If CheckNumber = 2 Or result = 0 Then
            CheckNumber = 1
            Exit Sub
        End If

        ' The page shown is temp.html in the projects folder, the same file that Save As copies.
        sSource = UserProjectsFolder
        sDestination = sSource & "\temp.html"
        SaveOption = 0
        Try
            ShowPage(sDestination)
        Catch ex As Exception
            MsgBox("The page could not be shown in your Internet browser." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Multiple Choice Quiz Maker")
        End Try
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        FeedBack = False
        Dim SaveFileDialog1 As New SaveFileDialog
        Dim fs As New Scripting.FileSystemObject
        ' TMmakeHTML must succeed first, because the saved file is a copy of the temporary page
        ' rather than a fresh build.
        If TMmakeHTML("John", 1) = 0 Then Exit Sub
        RichTextBox1.Text = My.Settings.TmMailAdress
        Dim defaultName = "TaskManager.html"
        Dim filename As String
        Dim FileName1 As String
        ' SaveOption is 20 only while the save dialog runs and is set back to 0 afterwards.
        SaveOption = 20
        filename = SaveQuizCommonDialog("html", "", 1, defaultName, UserProjectsFolder, True)
        ' An empty name or the string "Cancel" from the dialog both mean nothing is saved.
        If filename = "" Then Exit Sub
        If filename = "Cancel" Then Exit Sub
        SaveOption = 0
        FileName1 = UserProjectsFolder & "\temp.html"
        ' Paths are compared after normalizing separators. Saving into the projects folder itself
        ' only copies temp.html, since its media and quiz pages are already there.
        Dim ChosenFolder As String = fs.GetParentFolderName(filename).Replace("\"c, System.IO.Path.DirectorySeparatorChar)
        If fs.FileExists(FileName1) And ChosenFolder = UserProjectsFolder.Replace("\"c, System.IO.Path.DirectorySeparatorChar) Then
            fs.CopyFile(FileName1, filename, True)
            Exit Sub
        Else
            ' Saving under a My Quizzes\Resources path shows a warning, but the copy still goes
            ' ahead.
            If InStr(ChosenFolder, "My Quizzes" & System.IO.Path.DirectorySeparatorChar & "Resources") > 0 Then
                Dim frmNew As New MessageFormOK
                frmNew.Label1.Text = ResourcesManager.GetString("TMMessageOtherFolder.Text")

                frmNew.ShowDialog()
            End If
            fs.CopyFile(FileName1, filename, True)
        End If
        Dim currentQuizFolder As String
        currentQuizFolder = fs.GetParentFolderName(filename)

        ' Any Images, Sounds and Resources folders at the destination are deleted and rebuilt as
        ' fresh copies from the projects folder, so files placed there by hand are lost.
        If fs.FolderExists(fs.GetParentFolderName(filename) & "\Resources\Images") Then
            fs.DeleteFolder(fs.GetParentFolderName(filename) & "\Resources\Images", False)
        End If
        If fs.FolderExists(fs.GetParentFolderName(filename) & "\Resources\Sounds") Then
            fs.DeleteFolder(fs.GetParentFolderName(filename) & "\Resources\Sounds", False)
        End If
        If fs.FolderExists(fs.GetParentFolderName(filename) & "\Resources") Then
            fs.DeleteFolder(fs.GetParentFolderName(filename) & "\Resources", False)
        End If
        fs.CreateFolder(currentQuizFolder & "\Resources")
        fs.CopyFolder(UserProjectsFolder & "\Resources\Images", fs.GetParentFolderName(filename) & "\Resources\Images", True)
        fs.CopyFolder(UserProjectsFolder & "\Resources\Sounds", fs.GetParentFolderName(filename) & "\Resources\Sounds", True)

        FeedBack = False
        ' FeedBack must be True after this prompt closes for the quiz pages to be exported.
        Dim form As New MessageForm
        form.Label1.Text = ResourcesManager.GetString("TMMessageExportFiles.Text")
        form.ShowDialog()
        If Not FeedBack Then Exit Sub
        FeedBack = False
        Dim items As String = ""
        Dim num As Integer = 1
        ' Each checked html or mht page, up to 14, is copied into the destination, overwriting any
        ' existing copy, and TMQues is refilled along the way; the matching .MCQuiz files are not
        ' copied.
        For Each item In clb_Models.CheckedItems
            If num > 14 Then
                Dim newform As New MessageFormOK

                newform.Label1.Text = ResourcesManager.GetString("TMMessage.Text")
                newform.ShowDialog()

                clb_Models.SetItemChecked(clb_Models.SelectedIndex, False)
                Exit Sub
            End If
            items &= item.ToString & Convert.ToChar(13)
            TMQues(num) = item.ToString
            fs.CopyFile(UserProjectsFolder & "\" & TMQues(num), fs.GetParentFolderName(filename) & "\" & TMQues(num), True)

            num = num + 1
        Next

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' Closing runs FormClosing, which saves the geometry, the address and the e-mail choice.
        Me.Close()

    End Sub

    Private Sub ViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewToolStripMenuItem.Click

    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click

    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub
End Class
