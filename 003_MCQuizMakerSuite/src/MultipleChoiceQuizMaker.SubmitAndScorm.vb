' Handles the menu commands for choosing how quiz results are submitted, for building a SCORM
' package, for reordering questions and for sending a quiz to be viewed online, and it also
' handles network-change callbacks. The two submit-option handlers show a dialog and then copy the
' stored My.Settings.SubmitResultsOptions value (0 to 4) onto the menu check marks,
' MCQuizObj.SubmitResults and the related Boolean settings, saving settings each time. SCORM
' output runs in stages: the menu handler sets the SCORM and SaveOption flags and calls
' SaveQuizButton. GetScormFiles then writes the script wrapper and manifest into the FTPUpload
' temp folder, and ProcessScorm copies that folder's items into the file at SCORMPath through the
' Windows shell. Dialog outcomes come back through shared fields such as FeedBack,
' DataBaseSaveOption and SelectedQuestion.
#Region "Imports"
Imports System.Web
Imports System.Web.HttpUtility
Imports System.Security.Permissions
Imports System.Text
Imports Microsoft.Win32
Imports System.Diagnostics
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.Security
Imports System.Media
Imports System.Reflection
Imports System.Threading.Thread
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Windows.Forms.DialogResult
Imports System.Net.NetworkInformation
Imports MC_Quiz_Maker_Suite.SearchableControls
Imports mshtml
Imports SHDocVw
Imports EnDecryption
#End Region

Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

    Private m_Counter As Integer

    ''' <summary>
    ''' Shows the DataBaseSubmit dialog, then reads DataBaseSaveOption. When it is True, option 3 is
    ''' stored along with DataBaseUserName. The later blocks test only 0, 1, 2 and 4, so after that
    ''' they do nothing. When it is False, the database item is unchecked and the previously stored
    ''' option is reapplied. For example, a stored 2 re-checks the CGI item and sets CGIMailerSet.
    ''' </summary>
    Private Sub MenuIResultstoDataBaseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuIResultstoDatabase.Click

        Dim ODialog1 As DataBaseSubmit
        ODialog1 = New DataBaseSubmit
        ODialog1.ShowDialog()

        If DataBaseSaveOption = True Then
            MCQuizObj.SubmitResults = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = True
            MenuISubmitCGI.Checked = False
            mnuISetEMailAddress.Checked = False
            My.Settings.LocalHostSet = False
            My.Settings.CGIMailerSet = False
            MenuItem5.Checked = False
            My.Settings.SubmitResultsOptions = 3
            My.Settings.QRMSet = True
            My.Settings.QRMUserName = DataBaseUserName
            My.Settings.Save()
        End If

        If DataBaseSaveOption = False Then
            MenuIResultstoDatabase.Checked = False
        End If

        ' Each block checks the one menu item that matches the stored option number and sets
        ' QRMSet, CGIMailerSet and LocalHostSet to agree with it. It then saves settings so the
        ' choice persists between runs.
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


        If My.Settings.SubmitResultsOptions = 2 Then
            MCQuizObj.SubmitResults = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuISubmitCGI.Checked = True
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = False
            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = True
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
            My.Settings.QRMSet = True
            My.Settings.CGIMailerSet = False
            My.Settings.LocalHostSet = True
            My.Settings.Save()
        End If
        ODialog1 = Nothing

    End Sub

    ''' <summary>
    ''' Undoes the last edit in whichever text box has focus. The title and question boxes are
    ''' matched by name, and answer boxes are matched against m_Textfields.
    ''' </summary>
    Private Sub MnuIUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuIUndo.Click

        If Me.ActiveControl.Name = "txtQuestion" Then txtQuestion.Undo()

        If Me.ActiveControl.Name = "txtQuizTitle" Then txtQuizTitle.Undo()

        Dim Runs As Integer = m_Textfields.Length()

        For ctr As Integer = 0 To Runs - 1

            ' Answer boxes are named txtAnswer_1, txtAnswer_2 and so on, counting from one, while
            ' m_Textfields counts from zero. So focus on txtAnswer_3 undoes m_Textfields(2).
            If Me.ActiveControl.Name = "txtAnswer_" & CStr(ctr + 1) Then
                m_Textfields(ctr).Undo()
            End If
        Next

    End Sub

    Private Sub rbNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNo.CheckedChanged

    End Sub

    ''' <summary>
    ''' Shows the frmLan dialog, and LocalHostSet after it closes decides the outcome. When it is
    ''' True, option 4 is stored, DataBaseSaveOption is cleared and the method returns before the
    ''' blocks below. Otherwise the previously stored option is reapplied. A stored 4 has no block
    ''' here, so only the unchecking of MenuItem5 applies.
    ''' </summary>
    Private Sub MenuItem5Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

        Dim ODialog1 As frmLan
        ODialog1 = New frmLan
        ODialog1.ShowDialog()

        If My.Settings.LocalHostSet = True Then
            DataBaseSaveOption = False
            MCQuizObj.SubmitResults = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuItem5.Checked = True
            MenuISubmitCGI.Checked = False
            mnuISetEMailAddress.Checked = False
            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = False
            My.Settings.SubmitResultsOptions = 4
            My.Settings.Save()
            Exit Sub
        End If

        If My.Settings.LocalHostSet = False Then
            MenuItem5.Checked = False
        End If

        If My.Settings.SubmitResultsOptions = 0 Then
            MCQuizObj.SubmitResults = False
            DataBaseSaveOption = False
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

        If My.Settings.SubmitResultsOptions = 2 Then
            MCQuizObj.SubmitResults = True
            mnuIIncludeSubmitOption.Checked = True
            mnuIRemoveSubmitOption.Checked = False
            MenuIResultstoDatabase.Checked = False
            MenuISubmitCGI.Checked = True
            mnuISetEMailAddress.Checked = False
            MenuItem5.Checked = False
            My.Settings.QRMSet = False
            My.Settings.CGIMailerSet = True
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

        ODialog1 = Nothing

    End Sub

    Private Sub mnuISubmitResultsOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuISubmitResultsOption.Click

    End Sub

    Private Sub MenuScorm1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuScorm1.Click
        'Show an information window about scorm
        MsgBox("There are two essential components in any successful e-learning system. The first is the actual instructional material i.e. the tests and quizzes you create. The other is a Learning Management System (LMS) with the task of directing the learner to relevant material and especially with delivering detailed reports about the actions taken by the learner - timing, scores etc. You are probably already familiar with one or other of the LMS systems on the market ... MOODLE is at present one of the most popular. " & vbCrLf & vbCrLf & _
        "The Shareable Content Object Reference Model (SCORM) is the direct link between your content and the LMS. A SCORM module is simply a .zip file which contains your quiz and several other files to let the LMS know how your quiz should be created and delivered and what the tracking contents of the learner's transcript should be. The .zip files created by the MC Quiz Maker are designed to be compatible with all current SCORM standards (1.2 and 1.4). This means that they should  import without problems into any SCORM conformant LMS. " & vbCrLf & vbCrLf & _
        "Please note that different learning management systems support SCORM in different ways, and to different degrees. Some will store only the score and timing of the exercise, while others will store all the information submitted by the MC Quiz Maker SCORM package. " & vbCrLf & vbCrLf & _
        "SCORM was created in the year 2000 by a US Department of Defense organization called ADL. It has been widely adopted and is now the de facto educational and industrial standard for web-based e-learning around the world.", MsgBoxStyle.Information, "Multiple Choice Quiz Maker")
    End Sub

    Private Sub MenuScorm2_Click(sender As Object, e As System.EventArgs) Handles MenuScorm2.Click

        'Create a SCORM package
        Dim ofs As Scripting.FileSystemObject
        ofs = New Scripting.FileSystemObject

        ' Playtime and Revision templates are refused before any shared flag changes, so no save
        ' is started for them.
        If m_ProgramType = PROGRAM_TYPE.ProgramRevision Or m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
            MsgBox("Sorry, but the Playtime and Revision templates are not intended for SCORM distribution." & vbCrLf & "Please navigate to the Template tag at the top of the authoring " & _
            "screen and select one of the other alternative formats.", MsgBoxStyle.Information, "Multiple Choice Quiz Maker")
            Exit Sub
        End If

        ' Nothing is saved when the quiz holds no stored questions and the question box is also
        ' empty.
        If IsNothing(MCQuizObj.m_Question) = True And txtQuestion.Text = "" Then Exit Sub

        ' SaveQuizButton runs with these shared flags set. ProcessScorm later puts SaveOption back
        ' to 0 and overwrites SCORM with its own result.
        MyBrowserIE = False
        SCORM = True
        SaveOption = 1

        SaveQuizButton()

    End Sub
    ''' <summary>
    ''' Writes the two package support files into UserTempFolder\FTPUpload and returns True only
    ''' when the manifest has been both copied and rewritten. The script wrapper is written outside
    ''' the Try blocks, so an error there reaches the caller instead of becoming False. The
    ''' FTPUpload folder must already exist, because StreamWriter and FileStream do not create
    ''' folders.
    ''' </summary>
    Private Function GetScormFiles() As Boolean
        ' * Retrieve the important SCORM file from the resources folder
        '* and deposit it in the user's temporary folder

        Dim objwriter As StreamWriter
        Dim bytes() As Byte
        Dim sContents As String = ""
        Dim str5 As String

        str5 = My.Resources.SCORM_API_wrapper
        objwriter = New StreamWriter(UserTempFolder & "\FTPUpload\SCORM_API_wrapper.js")
        objwriter.WriteLine(str5)
        objwriter.Close() : objwriter.Dispose()

        Dim SCORMFileStream As Stream = My.Resources.cuckoo

        Try

            ' The manifest resource is first copied to disk byte for byte, so that the text pass
            ' below can read it back and edit it.
            SCORMFileStream = My.Resources.imsmanifest
            ' ReDim gives bytes one more element than the stream length, so the write below stores
            ' Length bytes and leaves out the spare last element.
            ReDim bytes(SCORMFileStream.Length)
            SCORMFileStream.Read(bytes, 0, CInt(SCORMFileStream.Length))
            'Create a stream to accept the file
            Dim filestream As New FileStream(UserTempFolder & "\FTPUpload\" & "imsmanifest.xml", FileMode.Create)
            With filestream
                .Write(bytes, 0, bytes.Length - 1)
                .Close() : .Dispose()
            End With
        Catch
            Return False
            Exit Function
        End Try


        'Replace the template ID codes to ensure uniqueness
        Try
            Dim strsub1 As String
            Dim sr As StreamReader
            sr = New StreamReader(UserTempFolder & "\FTPUpload\" & "imsmanifest.xml")
            strsub1 = System.Guid.NewGuid.ToString
            sContents = sr.ReadToEnd
            sr.Close()

            ' Replace uses a binary, case-sensitive comparison by default, so both placeholders
            ' must match the template text exactly. Each call inserts a new GUID.
            sContents = Replace(sContents, "ID1MCQMSCORMWrapper_SCORM2004", strsub1)
            sContents = Replace(sContents, "*TITLE*", MCQuizObj.QuizTitle)

            ' The old manifest is deleted and the edited text written in its place. WriteLine adds
            ' a trailing line break, and StreamWriter writes UTF-8 by default.
            If My.Computer.FileSystem.FileExists(UserTempFolder & "\FTPUpload\" & "imsmanifest.xml") Then
                My.Computer.FileSystem.DeleteFile(UserTempFolder & "\FTPUpload\" & "imsmanifest.xml")
            End If
            Dim sw As StreamWriter
            sw = New StreamWriter(UserTempFolder & "\FTPUpload\" & "imsmanifest.xml")
            sw.WriteLine(sContents)
            sw.Close()
        Catch
            Return False
            Exit Function
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Copies the FTPUpload folder into the package file at SCORMPath. SCORM is reassigned from
    ''' GetScormFiles, so a failed file step stops the copy and the shared field shows the failure.
    ''' A shell error also sets SCORM to False after the message is shown.
    ''' </summary>
    Private Function ProcessScorm() As Boolean

        Dim objFileSystem As Scripting.FileSystemObject
        Dim SCORMzipfilename As Object
        Dim FolderName As String
        Dim FullName As String
        Dim ZipFile() As Byte
        objFileSystem = New Scripting.FileSystemObject

        ' SaveOption is reset first, so the value 1 set by the SCORM menu handler does not carry
        ' over, even when a later step fails.
        SaveOption = 0
        ' * Create a SCORM package as a .zip file.
        SCORM = GetScormFiles()

        If SCORM = False Then
            MsgBox("A problem has occurred creating the .zip file." & vbCrLf & " Please make sure that you have the necessary user permissions and then try again!")
            Exit Function
        End If

        '* extract the filename from the filepath

        SCORMzipfilename = My.Computer.FileSystem.GetName(SCORMPath)

        'Define the folder containing the files to be zipped
        FolderName = UserTempFolder & "\FTPUpload"
        'Define the file in which the resulting .zip contents will be kept
        FullName = SCORMPath
        'Delete the file if it exists
        If My.Computer.FileSystem.FileExists(FullName) Then
            'Containing directory must be present. Liable to error otherwise

            objFileSystem.DeleteFile(FullName, True)

        End If

        '* Copy the template zip file contents to a Byte array and overwrite the
        'target file if need be
        ReDim ZipFile(21)
        ' The fixed 22-byte array is written to the target path, replacing any earlier content,
        ' before the shell copies into that path. If NameSpace returns Nothing for either path,
        ' the following member call throws and the Catch reports the exception text.
        ZipFile(0) = &H50 : ZipFile(1) = &H4B : ZipFile(2) = &H5 : ZipFile(3) = &H6 : ZipFile(4) = &H0 : ZipFile(5) = &H0 : ZipFile(6) = &H0 : ZipFile(7) = &H0 : ZipFile(8) = &H0 : ZipFile(9) = &H0 : ZipFile(10) = &H0 : ZipFile(11) = &H0 : ZipFile(12) = &H0 : ZipFile(13) = &H0 : ZipFile(14) = &H0 : ZipFile(15) = &H0 : ZipFile(16) = &H0 : ZipFile(17) = &H0 : ZipFile(18) = &H0 : ZipFile(19) = &H0 : ZipFile(20) = &H0 : ZipFile(21) = &H0

        Try

            My.Computer.FileSystem.WriteAllBytes(FullName, ZipFile, False)
            Dim sc As Shell32.ShellClass
            sc = New Shell32.ShellClass
            Dim f As Shell32.Folder = sc.NameSpace(FolderName)
            Dim d As Shell32.Folder = sc.NameSpace(FullName)
            Dim objFItems As Shell32.FolderItems = f.Items
            ' All items of FolderName are passed to CopyHere in one call, with the option value
            ' 20.
            d.CopyHere(objFItems, 20)

        Catch ex As Exception

            MsgBox("A problem has occurred creating the .zip file." & vbCrLf & _
                     " Please make sure that you have the necessary user permissions and then try again!" & vbCrLf & ex.Message)

            SCORM = False

        End Try

    End Function

    ''' <summary>
    ''' Opens the QuestionMarker dialog modally. The returned DialogResult is stored but not acted
    ''' on here.
    ''' </summary>
    Private Sub mnuIRemoveBackgoundColourChange_Click(sender As Object, e As System.EventArgs) Handles mnuIRemoveBackgoundColourChange.Click

        Dim oForm As QuestionMarker
        Dim iResult As DialogResult

        oForm = New QuestionMarker
        iResult = oForm.ShowDialog

    End Sub

    ''' <summary>
    ''' Lets the user reorder questions through the MoveQuestions dialog. It stops early when
    ''' CheckProcedeConditions(1) fails, when there are more than 500 questions, or, after
    ''' GetQuizStatus, when fewer than two questions remain. Any exception from the file write
    ''' onward is discarded by the empty Catch.
    ''' </summary>
    Private Sub MenuItem8Click(sender As Object, e As System.EventArgs) Handles MenuItem8.Click

        Dim i As Integer
        Dim fileWrite As Boolean = False
        Dim Answer As Boolean = True
        Dim bChoiceMade As Boolean
        Dim sFileLocation As String
        Dim oDialog2 As MessageFormOK
        Dim di As DirectoryInfo
        Dim fi As FileInfo
        Dim sFilter As String
        Dim Ques1, Ques As String
        Dim sDirName As String
        Dim QuestionCount As Integer
        Dim IsProcedureSafe As Boolean
        Dim IsQuestionsText As Boolean
        Dim sSaveQuestions As String = ""

        Dim oDialog1 = New MoveQuestions
        IsQuestionsText = False

        Answer = True : bChoiceMade = True

        oDialog2 = New MessageFormOK

        DatasavingErrors = False
        IsProcedureSafe = True

        'Check if text is present
        IsProcedureSafe = CheckProcedeConditions(1)
        If IsProcedureSafe = False Then Exit Sub

        QuestionCount = MCQuizObj.Count()

        If QuestionCount > 500 Then

            MsgBox("Sorry, but at present it is not possible to re-order the items in quizzes containing more than 500 questions!")
            Exit Sub

        End If

        GetQuizStatus()

        If MCQuizObj.Count < 2 Then
            Exit Sub
        End If

        ' Builds one string with an entry per question: Str of the one-based number, then "|;",
        ' then the trimmed question with line feeds turned into spaces, then "*|*". Str puts a
        ' leading space before positive numbers. For example, "Capital?" and "Largest" + LF +
        ' "planet?" give " 1|;Capital?*|* 2|;Largest planet?*|*".
        For i = 0 To MCQuizObj.Count - 1

            Ques1 = MCQuizObj.Question(i)
            Ques = Replace(Ques1, vbLf, " ")
            sSaveQuestions = sSaveQuestions & Str(i + 1) & "|;" & Trim(Ques) & "*|*"

        Next


        'Save the Question list to the user projects folder.

        Try
            ' The list is written to tempques.txt in UserProjectsFolder, replacing any earlier
            ' copy, before the dialog opens.
            Dim fs As StreamWriter
            Dim sFilename, str8 As String
            str8 = UserProjectsFolder
            sFilename = str8 & "\" & "tempques.txt"
            fs = New StreamWriter(sFilename)
            fs.WriteLine(sSaveQuestions)
            fs.Close()


            ' SelectedQuestion and FeedBack are cleared first, so values left by an earlier dialog
            ' are not read. After the dialog, SelectedQuestion is raised by one before
            ' GoToNewQuizSelectedQuestion(1) runs, so a returned 4 becomes 5.
            SelectedQuestion = 0
            FeedBack = False
            oDialog1.ShowDialog()

            If FeedBack = False Then Exit Sub 'User cancelled operation

            FeedBack = False
            SelectedQuestion += 1

            txtQuizTitle.Text = MCQuizObj.QuizTitle

            IsProcedureSafe = GoToNewQuizSelectedQuestion(1)

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Asks for confirmation in German or English, then saves the quiz for online viewing and opens
    ''' a browser page. FeedBack, set during the confirmation dialog and again during the save,
    ''' gates each stage. A registry counter of uploads limits unregistered use.
    ''' </summary>
    Private Sub mnuViewOnline_Click(sender As Object, e As System.EventArgs) Handles MnuViewOnline.Click

        If IsNothing(MCQuizObj.m_Question) = True And txtQuestion.Text = "" Then Exit Sub

        Dim sActionText As String
        'Here the user is shown a message concerning this function. It requires a confirmation to 
        'proceed.
        Dim oDialog1 As BigMessageForm = New BigMessageForm()

        If LangChoiceInterface = "de" Then

            sActionText = "Als spezieller QuizCloud Service haben Sie die Möglichkeit ihre Quizzes auf unseren Server hochzuladen und online zu betrachten." & vbCrLf & _
                              "Diese Option setzt eine aktive Internetverbindung voraus und ist derzeit nur mit Quizdateien im *.mht (Web Archive) Format möglich" & vbCrLf & vbCrLf & _
                              "Wollen Sie mit dieser Option fortfahren?"

        Else

            sActionText = "As a special QuizCloud service you have the opportunity to upload your quiz file to our server and to view it online." & vbCrLf & _
                          "This of course requires an active Internet connection and is at present only possible with quizzes saved as .mht (web archive) files." & vbCrLf & vbCrLf & _
                          "Would you like to procede with this option?"

        End If

        oDialog1.Label1.Text = sActionText
        oDialog1.ShowDialog()

        If FeedBack Then

            Dim SWSVString As String = ""
            Dim Runs As Integer = 0
            ' GetSetting reads HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz
            ' Maker Express\Version, the same key that SetValue writes. "xxx" is the default
            ' returned when OnlineViews is absent, and in that case the value is created as 0.
            SWSVString = GetSetting("MC Quiz Maker Express", "Version", _
                                                "OnlineViews", "xxx")
            If SWSVString = "xxx" Then
                Try
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz Maker Express\Version", "OnlineViews", "0")
                    SWSVString = "0"
                Catch
                End Try
            End If

            Runs = CInt(SWSVString)

            ' Users who are not registered are stopped once the stored count passes 9.
            If SWSVString > 9 And Not RegisteredUser Then
                MsgBox("You must now register the program  to continue using the file upload option", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' SaveOption 3 and MHTViewOnline are set only for the SaveQuizButton call and are
            ' reset right after it. FeedBack after the save decides whether the counter is raised
            ' and the browser opened.
            SaveOption = 3
            MHTViewOnline = True
            SaveQuizButton()

            SaveOption = 0
            MHTViewOnline = False
            If FeedBack Then

                Dim SWSVStrng As String = ""
                Dim MRuns As Integer = 0
                Dim sCheck As String = ""

                SWSVStrng = GetSetting("MC Quiz Maker Express", "Version", "OnlineViews", "xxx")
                If SWSVStrng = "xxx" Then
                    Try
                        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz Maker Express\Version", "OnlineViews", "0")
                        SWSVStrng = "0"
                    Catch
                    End Try

                End If

                ' For example, a stored 4 becomes 5, while a stored 10 becomes 11 and is capped
                ' back to 10. This keeps the counter between 0 and 10.
                MRuns = CInt(SWSVStrng) + 1
                If MRuns > 10 Then MRuns = 10
                SWSVStrng = CStr(MRuns)

                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\MC Quiz Maker Express\Version", "OnlineViews", SWSVStrng)

                'Open a web browser to enter user details to retrieve the web address

                Try
                    Dim sPath As String
                    FeedBack = False
                    ' Backslashes in MHTSavePath become forward slashes before the path goes into
                    ' the query string. After the first upload (MRuns above 1), the .mht extension
                    ' is removed and the status=true page is used. The first upload uses the
                    ' status=false page with the path unchanged. Process.Start opens the address
                    ' with the system's default handler.
                    MHTSavePath = Replace(MHTSavePath, "\", "/")
                    FeedBack = False
                    If MRuns > 1 Then
                        sCheck = "http://www.quizcloud.example/users/startuptrue.php?var1=" & MHTSavePath & "&status=true"
                        sCheck = Replace(sCheck, ".mht", "")
                    Else : sCheck = "http://www.quizcloud.example/users/startupfalse.php?var1=" & MHTSavePath & "&status=false"
                    End If

                    Process.Start(sCheck)
                Catch
                    MsgBox("Sorry, but it is not possible at present to upload and view this quiz online")
                End Try
            End If

        End If

    End Sub

    ''' <summary>
    ''' Marks every answer check box Tomato, then checks the correct one and colours it GreenYellow.
    ''' m_CurrentQuestion and the stored correct answer both count from one. For example, question 3
    ''' with correct answer 2 selects m_CheckBoxes(1). Any error, such as an index outside the
    ''' array, is discarded, and whatever was coloured before it stays as it is.
    ''' </summary>
    Private Sub ResetAnswersMulti()

        Dim i As Integer = 0

        Try

            For i = 0 To m_CheckBoxes.Length - 1
                m_CheckBoxes(i).BackColor = Color.Tomato
            Next

            With m_CheckBoxes(1)
                .Checked = False
            End With

            With m_CheckBoxes(MCQuizObj.m_CorrectAnswer(m_CurrentQuestion - 1) - 1)
                .Checked = True
                .BackColor = Color.GreenYellow
            End With

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' NetworkChange may raise this event on a thread other than the UI thread. In that case,
    ''' sender and the event args are passed through Invoke to netAvailHandler, which runs on the
    ''' form's thread. On the UI thread, UpdateNetworkInfo runs directly.
    ''' </summary>
    Public Sub NetworkChange_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As System.Net.NetworkInformation.NetworkAvailabilityEventArgs)

        ' This method receives notifications from the NetworkChange class 
        ' when the NetworkAvailabilityChanged event is raised. This occurs 
        ' when the current availability of monitored network connections 
        ' changes. 

        If Me.InvokeRequired Then
            Dim args(1) As Object
            args(0) = sender
            args(1) = e

            Me.Invoke(netAvailHandler, args)
        Else
            UpdateNetworkInfo()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same thread handoff as the availability handler, but with addressChangeHandler.
    ''' </summary>
    Public Sub NetworkChange_NetworkAddressChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' This method receives notifications from the NetworkChange class 
        ' when the NetworkAddressChanged event is raised. This occurs 
        ' when the IP addresses of monitored network interfaces change. 

        If Me.InvokeRequired Then
            Dim args(1) As Object
            args(0) = sender
            args(1) = e

            Me.Invoke(addressChangeHandler, args)
        Else
            UpdateNetworkInfo()
        End If
    End Sub


    ''' <summary>
    ''' Does nothing while no network is available. Otherwise it starts an asynchronous ping. It
    ''' then walks each adapter that is up and not loopback, appending its short address texts to
    ''' content with ", " after each one and keeping the largest adapter Speed in speed.
    ''' </summary>
    Private Sub UpdateNetworkInfo()

        ' * Arrange the required page content.
        Dim content As New StringBuilder()

        ' Determine if the network is connected. 
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            CheckHostReachable("www.quizcloud.example")

            Dim speed As Long = 0

            ' Acquire information about each installed adapter. 
            Dim adapters() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces

            For Each adapter As NetworkInterface In adapters
                If adapter.OperationalStatus = OperationalStatus.Up _
                    AndAlso adapter.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                    ' Query unicast address. 
                    For Each unicast As IPAddressInformation In adapter.GetIPProperties.UnicastAddresses

                        If unicast.Address.ToString.Length <= 15 Then ' Exclude IPv6 address.
                            content.Append(unicast.Address.ToString).Append(", ")
                        End If
                    Next

                    ' Determine the highest speed available. 
                    Dim adapterSpeed As Long = adapter.Speed
                    If adapterSpeed > speed Then _
                        speed = adapterSpeed

                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Sends a ping with a 20000 ms timeout and returns at once. The reply or the timeout arrives
    ''' later through pingHandler on PingCompleted. A new Ping is created on each call, and any
    ''' exception from creating it or from SendAsync is discarded.
    ''' </summary>
    Private Sub CheckHostReachable(ByVal host As String)

        ' Use the Ping class to make an asynchronous Ping call, passing the 
        ' host name as the TargetName argument. 
        Try
            Dim ping As Ping = New Ping()

            ' Add the event handler to handle the PingCompleted event. 
            AddHandler ping.PingCompleted, pingHandler
            ping.SendAsync(host, 20000, Nothing)
        Catch
        End Try

    End Sub

End Class
