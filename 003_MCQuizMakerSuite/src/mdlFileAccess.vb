Option Strict Off
Option Explicit On

Imports System.Web
Imports System.IO


Friend Module mdlFileAccess
    ''' <summary>
    ''' Set by GetResourceFile to the assembly it has just loaded, and replaced on every call; no
    ''' other member of this module reads it.
    ''' </summary>
    Private m_TargetAssembly As System.Reflection.Assembly
    ''' <summary>
    ''' Shows a modal open dialog and returns the full path chosen, or the literal word "Cancel"
    ''' when the user backs out, so callers must compare against that word rather than test for an
    ''' empty string. The filter list is fixed inside the function, so FilterIndex 1 selects .MCQuiz
    ''' files and 2 the older *MC.html files.
    ''' </summary>
    Public Function OpenQuizCommonDialog(ByVal Extension As String, ByVal Filter As String, ByVal FilterIndex As Integer, ByVal Filename As String, ByVal InitialFolder As String) As String
        Dim Answ As Integer
        Dim CommonDialog1 As New System.Windows.Forms.OpenFileDialog()
        With CommonDialog1
            .AddExtension = True
            ' CheckPathExists makes the dialog itself refuse a typed folder that does not exist,
            ' so a returned path always names an existing folder.
            .CheckPathExists = True 'Make sure that the path exists
            .DefaultExt = Extension 'The default extension
            ' The name box is cleared, so the dialog opens with no file preselected whatever the
            ' caller had open before.
            .FileName = ""
            ' Each description|pattern pair is one entry and FilterIndex counts from 1, so this
            ' string yields exactly two entries, the .MCQuiz files first.
            .Filter = "Mutiple Choice files (*.MCQuiz)|*.MCQuiz|Old Multiple Choice Files (*MC.html)|*MC.html" 'Filter files
            .FilterIndex = FilterIndex 'Set the opening filer option
            .InitialDirectory = InitialFolder
            .Title = "Open Quiz"
            ' ShowDialog blocks until the dialog closes; with no owner passed, the currently
            ' active window acts as its owner.
            Answ = .ShowDialog()
            ' Answ stores the DialogResult as a number; with Option Strict Off the test against
            ' DialogResult.Cancel is a numeric compare, and any result other than Cancel is taken
            ' as a choice of file.
            If Answ = System.Windows.Forms.DialogResult.Cancel Then
                CommonDialog1.Dispose()
                'Cancel button was pressed so do nothing
                Return "Cancel"
            Else
                ' DoEvents lets queued window messages, such as the repaint of the area the dialog
                ' covered, run before the caller goes on to read the file.
                System.Windows.Forms.Application.DoEvents()
                Return CommonDialog1.FileName
            End If
        End With
    End Function
    ''' <summary>
    ''' Shows a save dialog whose single filter follows SaveOption and SCORM. For native quiz saves
    ''' (SaveOption 0) it requires the chosen folder to be InitialFolder: it asks again until it is,
    ''' or until the third refusal switches the program's default folders to the personal My Quizzes
    ''' folder. Returns the chosen path, also stored in SCORMPath, or "Cancel". The Filename
    ''' argument is reduced to a bare legal file name before it is suggested.
    ''' </summary>
    Public Function SaveQuizCommonDialog(ByVal Extension As String, ByVal Filter As String, ByVal FilterIndex As Integer, ByVal Filename As String, ByVal InitialFolder As String, ByVal OverwritePrompt As Boolean) As String
        Dim Answ As Integer
        Dim aStr As String
        Dim aFS As Scripting.FileSystemObject
        Dim CommonDialog1 As SaveFileDialog
        ' Counts rejected folder choices across passes of the loop. It is declared outside the
        ' loop so each new dialog sees the running total.
        Dim IntCount As Integer = 0
        'Loop to public a catch if atempt to save the typical quiz into another project before proceding
        Do
            ' A new dialog is built on each pass because a repeated pass clears the previous
            ' reference at the bottom of the loop.
            aFS = New Scripting.FileSystemObjectClass
            CommonDialog1 = New SaveFileDialog
            aStr = FileNameCheck(Filename) 'This function is to remove any illegal characters occuring in File names
            Filename = aStr
            With CommonDialog1
                .AddExtension = True
                .CheckPathExists = True 'Make sure that the path exists
                .DefaultExt = Extension 'The default extension
                ' The name is only a suggestion. Whatever the user types in the dialog is returned
                ' as it stands and is not passed through FileNameCheck again.
                .FileName = Filename 'Suggest a filename base (without the extension

                'Filters
                If SaveOption = 0 Then
                    Filter = "Mutiple Choice files (*.MCQuiz)|*.MCQuiz"
                End If
                If SaveOption = 1 Then
                    Filter = "HTML files (*.html)|*.html"
                End If
                If SaveOption = 2 Then
                    Filter = "HTML files (*.html)|*.html"
                End If
                If SaveOption = 3 Then
                    Filter = "MHT files (*.mht)|*.mht"
                End If
                If SaveOption = 4 Then
                    Filter = "PHP files (*.php)|*.php"
                End If
                If SaveOption = 5 Then
                    Filter = "PHP files (*.php)|*.php"
                End If
                If SaveOption = 15 Then
                    Filter = "EXE files (*.exe)|*.exe"
                End If
                If SaveOption = 8 Then
                    Filter = "EXE files (*.exe)|*.exe"
                End If
                ' SCORM is tested last, so when it is set the zip filter wins whatever SaveOption
                ' holds; for example, SaveOption 1 with SCORM True shows only *.zip.
                If SCORM Then
                    Filter = "ZIP files (*.zip)|*.zip"
                End If
                .Filter = Filter
                .FilterIndex = FilterIndex 'Set the opening filer option
                .InitialDirectory = InitialFolder
                ' When this is True the dialog itself asks before replacing an existing file, and
                ' answering No there keeps the dialog open instead of returning.
                .OverwritePrompt = OverwritePrompt
                .Title = "Save Quiz"
                ' ShowDialog is modal; the checks below run only after the user has closed the
                ' dialog.
                Answ = .ShowDialog()
                ' Cancel returns straight out of the loop, so the rejection counter, the settings
                ' and SCORMPath are left untouched.
                If Answ = System.Windows.Forms.DialogResult.Cancel Then
                    'Cancel button was pressed so do nothing
                    Return "Cancel"
                ElseIf SaveOption = 0 Then
                    'If the old selected directory is deleted stop trying to save 
                    Dim folder As String = My.Computer.FileSystem.GetParentPath(CommonDialog1.FileName)
                    ' The comparison is exact and case-sensitive. GetParentPath returns no
                    ' trailing separator, so an InitialFolder ending in a backslash, or
                    ' differing only in letter case, never matches, and every try counts as
                    ' rejected.
                    ' (InitialFolder's backslashes are read as the system's separator.)
                    If folder = InitialFolder.Replace("\"c, System.IO.Path.DirectorySeparatorChar) Then
                        'Carry on
                        Exit Do
                    Else
                        'Count the number of tries
                        IntCount += 1
                        'If the user tries say more than 3 times then change the default storage folder to the normal personal folder
                        If IntCount > 2 Then
                            'Reset the counter
                            IntCount = 0
                            'Change the default storage
                            My.Settings.UserCustomProjectsFolder = False
                            ' Saving at once makes the switch away from the custom projects folder
                            ' last, so the next start-up also uses the personal folder. Getting
                            ' here takes three rejected choices: IntCount becomes 1 and then 2,
                            ' with a message each time, and then 3, which passes the > 2 test.
                            My.Settings.Save()
                            'Change the storage folders over
                            UserProjectsFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\My Quizzes"
                            UserTempFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\My Quizzes\Resources\Temp"
                            ' Leaving the loop here returns the path the user just picked, even
                            ' though it lies outside InitialFolder; only the defaults for later
                            ' saves change.
                            Exit Do
                        Else
                            'If the new file location was not acceptable
                            Dim MessageFormOK As New MessageFormOK
                            ' The message text is looked up by key from the resource manager, so
                            ' its wording follows the loaded interface resources.
                            Dim MessCatchAllSeven As String = ResourcesManager.GetString("MessCatchAllSeven.Text")
                            MessageFormOK.Label1.Text = MessCatchAllSeven
                            ' The user must close the message before the loop goes round and opens
                            ' a fresh save dialog.
                            MessageFormOK.ShowDialog()
                        End If
                    End If
                Else
                    ' Formats other than the native one (any SaveOption except 0) skip the folder
                    ' check and accept the first path chosen.
                    Exit Do
                End If
                ' Only a repeated pass reaches this line; every exit above leaves the loop first,
                ' so CommonDialog1 still holds the accepted dialog when the return below reads its
                ' FileName. An exit placed after this line would make that read fail on a Nothing
                ' reference.
                CommonDialog1 = Nothing
                'Do loop until a correct file create folder has been chosen
            End With
        Loop
        'Pass on the information for SCORM use (to create a copy of the scorm files
        SCORMPath = CommonDialog1.FileName
        ' SCORMPath, set just above, is updated on every accepted save whether or not SCORM is
        ' set; a cancelled dialog returns earlier and leaves it as it was.
        Return CommonDialog1.FileName
    End Function
    ''' <summary>
    ''' Writes quiz HTML to temp.html in the projects folder. When MyBrowserIE and ViewerSelected
    ''' are set, it also builds index.hta from the embedded template, sized by FULL markers found in
    ''' the text. It then points TempHTMLFile and SavedFileToLocation at the file the rest of the
    ''' program should use. ViewerSelected is cleared on use, so the template is rebuilt only once
    ''' per selection. The function returns Nothing on every path.
    ''' </summary>
    Public Function SaveTempFile(ByVal Text As String) As String
        ' Filled only on the index.hta branch, where it holds that file's path in the projects
        ' folder.
        Dim SaveLocationIndex As String  'string added to save the information file
        Dim FileName As String
        Dim MyQuizChoiceFolder As String
        Dim ResourceIndexCode As String

        ' Get path information
        MyQuizChoiceFolder = UserProjectsFolder

        ' Prepare data for saving
        FileName = MyQuizChoiceFolder & "\temp.html"

        ' The empty Then branch means a set HTABlocker skips all index.hta work. Otherwise it is
        ' built only when MyBrowserIE and ViewerSelected are both True, and never for SaveOption 8
        ' or 9.
        If HTABlocker Then
        ElseIf MyBrowserIE = True And ViewerSelected = True And SaveOption <> 8 And SaveOption <> 9 Then
            'if the HTA is opt then prepare the temp file to carry on
            ViewerSelected = False
            'Turn ViewerSelected back off

            ResourceIndexCode = My.Resources.index

            ' The template's placeholder title "My HTML Application" is replaced by the quiz title
            ' as returned by MCQuizObj.StripHTML; every occurrence is replaced, not just the
            ' first.
            ResourceIndexCode = Replace(ResourceIndexCode, "My HTML Application", MCQuizObj.StripHTML(MCQuizObj.QuizTitle))
            ' Both strings are lower-cased before InStr, so "full=1", "Full=1" and "FULL=1" all
            ' match anywhere in the text, with or without a trailing semicolon.
            If InStr(LCase(Text), LCase("FULL=1")) <> 0 Then
                ' Replace changes every "normal" in the template, so any other use of that word in
                ' it would be changed too.
                ResourceIndexCode = Replace(ResourceIndexCode, "normal", "maximize")
            End If

            'This part is done in case a new version of full=1is discovered it does this bug fix
            If InStr(LCase(Text), LCase("FULL=2")) <> 0 Then
                ' FULL=2 gives the same maximized window state as FULL=1.
                ResourceIndexCode = Replace(ResourceIndexCode, "normal", "maximize")
            End If

            'This part is done in case a new version of full=2 is discovered it does this it 
            'is related to the above code and is linked by the hta code
            If InStr(LCase(Text), LCase("FULL=2")) <> 0 Then
                ' Only FULL=2 also hides the caption bar and system menu; FULL=1 keeps both.
                ' Example: a text containing "FULL=2;" yields an index.hta with maximize,
                ' CAPTION='no' and SYSMENU='no'.
                ResourceIndexCode = Replace(ResourceIndexCode, "CAPTION='yes'", "CAPTION='no'")
                ResourceIndexCode = Replace(ResourceIndexCode, "SYSMENU='yes'", "SYSMENU='no'")
            End If

            ' These rewrites must come after the FULL checks, because they change the very markers
            ' the checks read; in the reverse order the template would never be maximized.
            Text = Replace(Text, "parent.framer1", "framer1")

            ' Replace here matches case exactly and needs the semicolon, so only "FULL=1;" and
            ' "FULL=2;" become "FULL=0;" in the text saved to temp.html; lower-case forms found by
            ' the checks above are left unchanged.
            Text = Replace(Text, "FULL=1;", "FULL=0;")
            Text = Replace(Text, "FULL=2;", "FULL=0;")


            'Save the path information into the listing
            SaveLocationIndex = MyQuizChoiceFolder & "\index.hta"
            ' Set the handle for the stream writer
            If My.Computer.FileSystem.FileExists(SaveLocationIndex) Then
                ' Any index.hta left by an earlier call is removed before the new one is written.
                My.Computer.FileSystem.DeleteFile(SaveLocationIndex)
            End If
            ' StreamWriter(path) writes UTF-8 without a byte-order mark, and WriteLine adds a line
            ' break after the template text.
            Dim FileflagWriter1 As New StreamWriter(SaveLocationIndex)
            FileflagWriter1.WriteLine(ResourceIndexCode) ' Write the file
            ' Close flushes the buffered text to disk; until then the file can be empty or partly
            ' written.
            FileflagWriter1.Close() ' Close the stream
        End If

        ' Set the handle for the stream writer

        Dim FileflagWriter As New StreamWriter(FileName)
        ' temp.html is written on every call, whichever branch ran above, and holds Text after any
        ' FULL and frame rewrites.
        FileflagWriter.WriteLine(Text) ' Write the file
        FileflagWriter.Close() ' Close the stream
        ' TempHTMLFile points at temp.html for now; the block below may point it at index.hta
        ' instead.
        TempHTMLFile = FileName

        'Pass on the quiz document temp file saved encase anything goes wrong
        Try
            ' The empty Catch lets the save go on even when CurrentQuizObject is not set or
            ' refuses the value.
            CurrentQuizObject.SavedFileToLocation = FileName
        Catch
        End Try

        ' Unlike the first block this one does not need ViewerSelected. With MyBrowserIE set and
        ' SaveOption not 8 or 9, TempHTMLFile names index.hta even on calls that did not rewrite
        ' it, and it then refers to whatever index.hta an earlier call left, if any.
        If HTABlocker Then
        ElseIf MyBrowserIE = True And SaveOption <> 8 And SaveOption <> 9 Then
            'If the  and does not apear the Nonbrowser build then create another copy

            FileName = MyQuizChoiceFolder & "\index.hta"
            TempHTMLFile = FileName

            'Pass on the quiz document temp file saved encase anything goes wrong
            Try
                CurrentQuizObject.SavedFileToLocation = FileName
            Catch
            End Try
        End If
        ' Callers learn the result only through TempHTMLFile and SavedFileToLocation; the return
        ' value is always Nothing.
        Return Nothing
    End Function
    ''' <summary>
    ''' Writes Text to temp.txt in the projects folder, replacing any earlier temp.txt, and records
    ''' the path nowhere. The folder must already exist, because StreamWriter does not create
    ''' folders.
    ''' </summary>
    Public Function SaveTextTempFile(ByVal Text As String) As String
        'Bug fix coded 17.12.06 new file location saved
        Dim FileName As String

        Dim MyQuizChoiceFolder As String
        ' Get path information
        MyQuizChoiceFolder = UserProjectsFolder

        ' Prepare data for saving
        FileName = MyQuizChoiceFolder & "\temp.txt"

        ' Set the handle for the stream writer

        Dim FileflagWriter As New StreamWriter(FileName)
        FileflagWriter.WriteLine(Text) ' Write the file
        FileflagWriter.Close() ' Close the stream

        Return Nothing
    End Function
    ''' <summary>
    ''' Writes Text as UTF-16 (UnicodeEncoding, little-endian with a byte-order mark) to temp.html
    ''' under UserTempFolder, creating that folder if needed, and records the path in
    ''' SavedFileToLocation. This temp.html is a different file from the one SaveTempFile writes in
    ''' the projects folder root.
    ''' </summary>
    Public Function SaveCodedTempFile(ByVal Text As String) As String
        Dim FileName As String

        Dim MyQuizChoiceFolder As String

        ' Get path information
        MyQuizChoiceFolder = UserProjectsFolder

        ' CreateDirectory also creates any missing parent folders, so this works even when the
        ' Resources folder itself has been removed.
        If My.Computer.FileSystem.DirectoryExists(UserTempFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(UserTempFolder)
        End If

        ' Prepare data for saving
        FileName = UserTempFolder & "\temp.html"

        ' Set the handle for the stream writer

        Dim FileflagWriter As New StreamWriter(FileName, False, New System.Text.UnicodeEncoding)
        ' The file is on disk before SavedFileToLocation is set. That assignment has no Try around
        ' it, unlike in SaveTempFile, so an error there reaches the caller after the file has
        ' already been written.
        FileflagWriter.WriteLine(Text) ' Write the file
        FileflagWriter.Close() ' Close the stream

        'Pass on the quiz document temp file saved encase anything goes wrong
        CurrentQuizObject.SavedFileToLocation = FileName
        Return Nothing
    End Function
    ''' <summary>
    ''' Writes Text to tempPHP.html in the projects folder and records that path in
    ''' SavedFileToLocation, with no index.hta handling and no Try around the assignment. The folder
    ''' must already exist.
    ''' </summary>
    Public Function SaveTempPHPFile(ByVal Text As String) As String
        Dim FileName As String
        Dim MyQuizChoiceFolder As String

        ' Get path information
        MyQuizChoiceFolder = UserProjectsFolder

        ' Prepare data for saving
        FileName = MyQuizChoiceFolder & "\tempPHP.html"

        ' Set the handle for the stream writer

        Dim FileflagWriter As New StreamWriter(FileName)
        FileflagWriter.WriteLine(Text) ' Write the file
        FileflagWriter.Close() ' Close the stream

        'Pass on the quiz document temp file saved encase anything goes wrong
        CurrentQuizObject.SavedFileToLocation = FileName
        Return Nothing
    End Function
    ''' <summary>
    ''' Reads a text resource embedded in a separate executable and returns its contents as a
    ''' string. Manifest resource names are the root namespace plus the file name, hence the fixed
    ''' prefix: ResourceName "index.html" looks up "MC_Quiz_Maker_Suite.index.html". When no such
    ''' resource exists, the function returns the executable's path instead of content.
    ''' </summary>
    Public Function GetResourceFile(ByVal ResourceName As String) As String
        Dim FileName As String
        Dim aString As String
        aString = ResourceName
        FileName = System.Windows.Forms.Application.StartupPath
        ' Drops the last three characters of the startup folder, so a folder ending in "bin"
        ' becomes its parent with a trailing separator, and then the bin subpath is added. This
        ' depends on the startup folder name ending in exactly three characters that can be cut.
        FileName = FileName.Substring(0, FileName.Length - 3)
        FileName = FileName & "\bin\Multiple Choice.exe"
        ' Assembly.LoadFile needs an absolute path and throws if the file is absent; nothing here
        ' catches that.
        m_TargetAssembly = System.Reflection.Assembly.LoadFile(FileName)
        Dim m_Stream As IO.Stream
        m_Stream = m_TargetAssembly.GetManifestResourceStream("MC_Quiz_Maker_Suite." & aString)
        ' DoEvents lets pending window messages run between loading the assembly and reading the
        ' stream; it does not affect the stream itself.
        System.Windows.Forms.Application.DoEvents()
        ' StreamReader decodes the bytes as UTF-8 unless a byte-order mark names another encoding.
        If m_Stream Is Nothing = False Then
            Dim m_StreamReader As New IO.StreamReader(m_Stream)
            FileName = m_StreamReader.ReadToEnd
            m_StreamReader.Close()
        End If
        ' FileName now holds either the resource text or, when the stream was Nothing, the
        ' executable path built above.
        Return FileName
    End Function
    ''' <summary>
    ''' Works like OpenQuizCommonDialog but for language XML files. The single *.xml filter makes
    ''' FilterIndex 1 the only entry, and the given Filename is preselected. Returns the path or
    ''' "Cancel".
    ''' </summary>
    Public Function OpenXMLCommonDialog(ByVal Extension As String, ByVal Filter As String, ByVal FilterIndex As Integer, ByVal Filename As String, ByVal InitialFolder As String) As String
        Dim Answ As Integer
        Dim CommonDialog1 As New System.Windows.Forms.OpenFileDialog()
        With CommonDialog1
            .AddExtension = True
            .CheckPathExists = True 'Make sure that the path exists
            .DefaultExt = Extension 'The default extension
            .FileName = Filename
            .Filter = "Quiz language files (*.xml)|*.xml" 'Filter files
            .FilterIndex = FilterIndex 'Set the opening filer option
            .InitialDirectory = InitialFolder
            .Title = "Open Quiz"
            Answ = .ShowDialog()
            If Answ = System.Windows.Forms.DialogResult.Cancel Then
                CommonDialog1.Dispose()
                'Cancel button was pressed so do nothing
                Return "Cancel"
            Else
                System.Windows.Forms.Application.DoEvents()
                Return CommonDialog1.FileName
            End If
        End With
    End Function

    ''' <summary>
    ''' Writes Text plus a line break to exactly the path given, replacing any file there; the
    ''' folder must already exist. Returns Nothing.
    ''' </summary>
    Public Function SaveNewXMLFile(ByVal Text As String, ByVal FileLocation As String) As String
        ' Set the handle for the stream writer

        Dim FileflagWriter As New StreamWriter(FileLocation)
        FileflagWriter.WriteLine(Text) ' Write the file
        FileflagWriter.Close() ' Close the stream
        Return Nothing
    End Function
    ''' <summary>
    ''' Prepares a new installation in stages. It creates the projects folder tree; if that tree was
    ''' just created, it unpacks embedded images, sounds, sample quizzes, the question database and
    ''' HTML templates into it. It then builds the language tree under CommonApplicationFolder with
    ''' its XML and list files if that tree is new. Folder creation tries the FileSystemObject first
    ''' and falls back to My.Computer.FileSystem; if both fail it shows a message and ends the
    ''' process. The Boolean result is never assigned, so it is False.
    ''' </summary>
    Public Function FirstorNewRun() As Boolean
        Dim TestString As String
        ' Creates the required folders for the quiz maker

        'If error the application closes is there are no write permissions
        ' Open the user files folder

        Dim fs As Scripting.FileSystemObject = New Scripting.FileSystemObjectClass()
        Dim ApplicationPath As String
        ApplicationPath = System.Windows.Forms.Application.StartupPath + "multiple choice quiz maker.exe"
        ' Stays False only when this call creates the projects folder, and that alone triggers the
        ' unpacking below; an existing folder, even an empty one, is left as it is.
        Dim ProjectsFolderExists As Boolean = False

        'Create the general quizmaker folders
        Try
            ' The whole tree is made only when the top folder is missing. If the top folder exists
            ' but a subfolder does not, nothing here creates the subfolder; mustBeThereFiles later
            ' recreates only Images and Sounds.
            If fs.FolderExists(UserProjectsFolder) = False Then
                fs.CreateFolder(UserProjectsFolder)
                fs.CreateFolder(UserProjectsFolder + "\Resources")
                fs.CreateFolder(UserProjectsFolder + "\Resources\Database")
                fs.CreateFolder(UserProjectsFolder + "\Resources\Images")
                fs.CreateFolder(UserProjectsFolder + "\Resources\MyEBook")
                fs.CreateFolder(UserProjectsFolder + "\Resources\MyEBook\AddFiles")
                fs.CreateFolder(UserProjectsFolder + "\Resources\Sounds")
                fs.CreateFolder(UserProjectsFolder + "\Resources\Temp")
                fs.CreateFolder(UserProjectsFolder + "\Templates")
            Else
                ProjectsFolderExists = True
            End If
        Catch
            'Security measure Load another folder library if the above fails
            Try
                ' In the fallback, CreateDirectory creates missing parents and does not fail on
                ' folders that already exist. If the FileSystemObject failed part way, the top
                ' folder now exists, so this branch sets ProjectsFolderExists and the unpacking is
                ' skipped.
                If My.Computer.FileSystem.DirectoryExists(UserProjectsFolder) = False Then
                    My.Computer.FileSystem.CreateDirectory(UserProjectsFolder)
                    My.Computer.FileSystem.CreateDirectory(UserProjectsFolder + "\Resources")
                    My.Computer.FileSystem.CreateDirectory(UserProjectsFolder + "\Resources\Database")
                    My.Computer.FileSystem.CreateDirectory(UserProjectsFolder + "\Resources\Images")
                    My.Computer.FileSystem.CreateDirectory(UserProjectsFolder + "\Resources\MyEBook")
                    My.Computer.FileSystem.CreateDirectory(UserProjectsFolder + "\Resources\MyEBook\AddFiles")
                    My.Computer.FileSystem.CreateDirectory(UserProjectsFolder + "\Resources\Sounds")
                    My.Computer.FileSystem.CreateDirectory(UserProjectsFolder + "\Resources\Temp")
                    My.Computer.FileSystem.CreateDirectory(UserProjectsFolder + "\Templates")
                Else
                    ProjectsFolderExists = True
                End If
            Catch
                ' End stops the whole process at once rather than returning to the caller.
                MsgBox("There has been a serious problem creating the files required by the Quiz Maker. Please check that you have the necessary user rights to run the program. You are recommended to contact support@quizmaker.example if the problem persists", MsgBoxStyle.Critical)
                End
            End Try
        End Try

        'The resources are only unpacked when the projects folder has just been created
        If ProjectsFolderExists = False Then
            ' Unpack the background images
            '   Transfers the background images to the applicable library

            TransferResourceFile("Resources/Images/bkground1.gif")
            TransferResourceFile("Resources/Images/bkground01.gif")
            TransferResourceFile("Resources/Images/bkground2.gif")
            TransferResourceFile("Resources/Images/bkground02.gif")
            TransferResourceFile("Resources/Images/bkground3.gif")
            TransferResourceFile("Resources/Images/bkground03.gif")
            TransferResourceFile("Resources/Images/bkground4.gif")
            TransferResourceFile("Resources/Images/bkground04.gif")
            TransferResourceFile("Resources/Images/bkground5.gif")
            TransferResourceFile("Resources/Images/bkground05.gif")
            TransferResourceFile("Resources/Images/bkground6.gif")
            TransferResourceFile("Resources/Images/bkground06.gif")
            TransferResourceFile("Resources/Images/bkground7.gif")
            TransferResourceFile("Resources/Images/bkground07.gif")
            TransferResourceFile("Resources/Images/bkground8.gif")
            TransferResourceFile("Resources/Images/bkground08.gif")
            TransferResourceFile("Resources/Images/bkground9.gif")
            TransferResourceFile("Resources/Images/bkground09.gif")
            TransferResourceFile("Resources/Images/bkground10.gif")
            TransferResourceFile("Resources/Images/bkground010.gif")
            TransferResourceFile("Resources/Images/bkground11.gif")
            TransferResourceFile("Resources/Images/bkground011.gif")
            TransferResourceFile("Resources/Images/bkground12.gif")
            TransferResourceFile("Resources/Images/bkground012.gif")
            TransferResourceFile("Resources/Images/bkground13.gif")
            TransferResourceFile("Resources/Images/bkground013.gif")
            TransferResourceFile("Resources/Images/bkground14.gif")
            TransferResourceFile("Resources/Images/bkground014.gif")
            ' Numbers 15 and 20 of the plain series are .jpg. The name here must match the .jpg
            ' test in TransferResourceFile exactly; otherwise the bkground1 picture would be saved
            ' under this name.
            TransferResourceFile("Resources/Images/bkground15.jpg")
            TransferResourceFile("Resources/Images/bkground015.gif")
            TransferResourceFile("Resources/Images/bkground16.gif")
            TransferResourceFile("Resources/Images/bkground016.gif")
            TransferResourceFile("Resources/Images/bkground17.gif")
            TransferResourceFile("Resources/Images/bkground017.gif")
            TransferResourceFile("Resources/Images/bkground18.gif")
            TransferResourceFile("Resources/Images/bkground018.gif")
            TransferResourceFile("Resources/Images/bkground19.gif")
            TransferResourceFile("Resources/Images/bkground019.gif")
            TransferResourceFile("Resources/Images/bkground20.jpg")
            TransferResourceFile("Resources/Images/bkground020.gif")
            TransferResourceFile("Resources/Images/bkground21.gif")
            TransferResourceFile("Resources/Images/bkground021.gif")

            TransferResourceFile("Resources/Images/bkground22.gif")
            TransferResourceFile("Resources/Images/bkground022.gif")

            TransferResourceFile("Resources/Images/bkground23.gif")
            TransferResourceFile("Resources/Images/bkground023.gif")

            TransferResourceFile("Resources/Images/bkground24.gif")
            TransferResourceFile("Resources/Images/bkground024.gif")

            TransferResourceFile("Resources/Images/bkground25.gif")
            TransferResourceFile("Resources/Images/bkground025.gif")

            TransferResourceFile("Resources/Images/bkground26.gif")
            TransferResourceFile("Resources/Images/bkground026.gif")

            TransferResourceFile("Resources/Images/bkground27.gif")
            TransferResourceFile("Resources/Images/bkground027.gif")

            TransferResourceFile("Resources/Images/bkground28.gif")
            TransferResourceFile("Resources/Images/bkground028.gif")

            TransferResourceFile("Resources/Images/bkground29.gif")
            TransferResourceFile("Resources/Images/bkground029.gif")

            TransferResourceFile("Resources/Images/bkground30.gif")
            TransferResourceFile("Resources/Images/bkground030.gif")

            TransferResourceFile("Resources/Images/bkground31.gif")
            TransferResourceFile("Resources/Images/bkground031.gif")

            TransferResourceFile("Resources/Images/bkground32.gif")
            TransferResourceFile("Resources/Images/bkground032.gif")

            TransferResourceFile("Resources/Images/bkground33.gif")
            TransferResourceFile("Resources/Images/bkground033.gif")

            TransferResourceFile("Resources/Images/bkground34.gif")
            TransferResourceFile("Resources/Images/bkground034.gif")

            TransferResourceFile("Resources/Images/bkground35.gif")
            TransferResourceFile("Resources/Images/bkground035.gif")

            TransferResourceFile("Resources/Images/bkground36.gif")
            TransferResourceFile("Resources/Images/bkground036.gif")

            TransferResourceFile("Resources/Images/bkground37.gif")
            TransferResourceFile("Resources/Images/bkground037.gif")

            TransferResourceFile("Resources/Images/bkground38.gif")
            TransferResourceFile("Resources/Images/bkground038.gif")

            TransferResourceFile("Resources/Images/bkground39.gif")
            TransferResourceFile("Resources/Images/bkground039.gif")

            TransferResourceFile("Resources/Images/bkground40.gif")
            TransferResourceFile("Resources/Images/bkground040.gif")

            'SOUND FOLDER FILES ARE NOW INSERTED 
            'Code for sound resources
            Dim imgStream As IO.Stream = My.Resources.cuckoo
            Dim imgStream1 As IO.Stream

            Dim imgStream2 As IO.Stream
            Dim imgStream3 As IO.Stream
            Dim imgStream4 As IO.Stream
            Dim imgStream5 As IO.Stream
            Dim imgStream6 As IO.Stream
            Dim imgStream7 As IO.Stream
            Dim imgStream8 As IO.Stream
            Dim imgStream9 As IO.Stream
            Dim imgStream10 As IO.Stream
            Dim imgStream11 As IO.Stream
            Dim imgStream12 As IO.Stream
            Dim imgStream13 As IO.Stream

            Dim imgStream14 As IO.Stream
            Dim imgStream15 As IO.Stream
            Dim imgStream16 As IO.Stream
            Dim imgStream17 As IO.Stream
            Dim imgStream18 As IO.Stream
            Dim imgStream19 As IO.Stream
            Dim imgStream20 As IO.Stream
            Dim imgStream21 As IO.Stream
            Dim imgStream22 As IO.Stream
            Dim imgStream23 As IO.Stream
            Dim imgStream24 As IO.Stream
            Dim imgStream25 As IO.Stream
            Dim imgStream26 As IO.Stream
            Dim imgStream27 As IO.Stream
            Dim imgStream28 As IO.Stream
            Dim imgStream29 As IO.Stream
            Dim imgStream30 As IO.Stream
            Dim imgStream31 As IO.Stream
            Dim imgStream32 As IO.Stream
            Dim imgStream33 As IO.Stream

            Dim fs1 As FileStream
            Dim fs2 As FileStream
            Dim fs3 As FileStream
            Dim fs4 As FileStream
            Dim fs5 As FileStream
            Dim fs6 As FileStream
            Dim fs7 As FileStream
            Dim fs8 As FileStream
            Dim fs9 As FileStream
            Dim fs10 As FileStream
            Dim fs11 As FileStream
            Dim fs12 As FileStream
            Dim fs13 As FileStream
            Dim fs14 As FileStream
            Dim fs15 As FileStream
            Dim fs16 As FileStream
            Dim fs17 As FileStream
            Dim fs18 As FileStream
            Dim fs19 As FileStream
            Dim fs20 As FileStream
            Dim fs21 As FileStream
            Dim fs22 As FileStream
            Dim fs23 As FileStream
            Dim fs24 As FileStream
            Dim fs25 As FileStream
            Dim fs26 As FileStream
            Dim fs27 As FileStream
            Dim fs28 As FileStream
            Dim fs29 As FileStream
            Dim fs30 As FileStream
            Dim fs31 As FileStream
            Dim fs32 As FileStream
            Dim fs33 As FileStream
            Dim fs34 As FileStream
            Dim imgs As Byte()

            ' Each sound block below follows the same steps: size a buffer from the resource
            ' stream length, read it in one call, and write it to the Sounds folder with
            ' FileMode.Create, which creates the file or truncates an existing one.
            Try
                imgStream = My.Resources.cuckoo
                imgs = New Byte(imgStream.Length) {}

                ' Int keeps the Long length whole, and Option Strict Off narrows it to the Integer
                ' count that Read expects, which throws for a resource larger than
                ' Integer.MaxValue bytes.
                imgStream.Read(imgs, 0, Int(imgStream.Length))


                ' Because the folder was created just above, the Sounds path exists at this point;
                ' FileStream does not create missing folders.
                fs1 = New FileStream(UserProjectsFolder + "\Resources\Sounds\cuckoo.wav", FileMode.Create)
                With fs1
                    .Write(imgs, 0, imgs.Length)
                    ' Close and Dispose both release the file handle; calling Dispose after Close
                    ' is harmless.
                    .Close()
                    .Dispose()
                End With
            Catch

            End Try
            ' Each sound has its own empty Catch, so one resource that cannot be read or written
            ' is skipped and the remaining sounds are still written.
            Try
                imgStream1 = My.Resources.bonus
                imgs = New Byte(imgStream1.Length) {}

                imgStream1.Read(imgs, 0, Int(imgStream1.Length))


                fs2 = New FileStream(UserProjectsFolder + "\Resources\Sounds\bonus.wav", FileMode.Create)
                With fs2
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try

            ' This sound alone sits outside a Try. An error writing camera.wav leaves
            ' FirstorNewRun with an exception, and nothing after it is written, including
            ' templates and language files.
            imgStream2 = My.Resources.camera
            imgs = New Byte(imgStream2.Length) {}

            imgStream2.Read(imgs, 0, Int(imgStream2.Length))


            fs3 = New FileStream(UserProjectsFolder + "\Resources\Sounds\camera.wav", FileMode.Create)
            With fs3
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
            Try
                imgStream3 = My.Resources.car
                imgs = New Byte(imgStream3.Length) {}

                imgStream3.Read(imgs, 0, Int(imgStream3.Length))


                fs4 = New FileStream(UserProjectsFolder + "\Resources\Sounds\car.wav", FileMode.Create)
                With fs4
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With

            Catch

            End Try

            Try
                imgStream4 = My.Resources.cash
                imgs = New Byte(imgStream4.Length) {}

                imgStream4.Read(imgs, 0, Int(imgStream4.Length))


                fs5 = New FileStream(UserProjectsFolder + "\Resources\Sounds\cash.wav", FileMode.Create)
                With fs5
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try

            Try


                imgStream5 = My.Resources.cavalry
                imgs = New Byte(imgStream5.Length) {}

                imgStream5.Read(imgs, 0, Int(imgStream5.Length))


                fs6 = New FileStream(UserProjectsFolder + "\Resources\Sounds\cavalry.wav", FileMode.Create)
                With fs6
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch

            End Try
            Try

                imgStream6 = My.Resources.chimes
                imgs = New Byte(imgStream6.Length) {}

                imgStream6.Read(imgs, 0, Int(imgStream6.Length))


                fs7 = New FileStream(UserProjectsFolder + "\Resources\Sounds\chimes.wav", FileMode.Create)
                With fs7
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream7 = My.Resources.creak
                imgs = New Byte(imgStream7.Length) {}

                imgStream7.Read(imgs, 0, Int(imgStream7.Length))


                fs8 = New FileStream(UserProjectsFolder + "\Resources\Sounds\creak.wav", FileMode.Create)
                With fs8
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream8 = My.Resources.ding
                imgs = New Byte(imgStream8.Length) {}

                imgStream8.Read(imgs, 0, Int(imgStream8.Length))


                fs9 = New FileStream(UserProjectsFolder + "\Resources\Sounds\ding.wav", FileMode.Create)
                With fs9
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try
                imgStream9 = My.Resources.doorbell
                imgs = New Byte(imgStream9.Length) {}

                imgStream9.Read(imgs, 0, Int(imgStream9.Length))

                fs10 = New FileStream(UserProjectsFolder + "\Resources\Sounds\doorbell.wav", FileMode.Create)
                With fs10
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try
                imgStream10 = My.Resources.drive
                imgs = New Byte(imgStream10.Length) {}

                imgStream10.Read(imgs, 0, Int(imgStream10.Length))


                fs11 = New FileStream(UserProjectsFolder + "\Resources\Sounds\drive.wav", FileMode.Create)
                With fs11
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try


                ' doorbell.wav is written a second time from the same resource; FileMode.Create
                ' truncates first, so the file ends up the same as after the earlier block.
                imgStream11 = My.Resources.doorbell
                imgs = New Byte(imgStream11.Length) {}

                imgStream11.Read(imgs, 0, Int(imgStream11.Length))


                fs12 = New FileStream(UserProjectsFolder + "\Resources\Sounds\doorbell.wav", FileMode.Create)
                With fs12
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try


                imgStream12 = My.Resources.drum
                imgs = New Byte(imgStream12.Length) {}

                imgStream12.Read(imgs, 0, Int(imgStream12.Length))


                fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\drum.wav", FileMode.Create)
                With fs13
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                ' The property is _end because End is a Visual Basic keyword and the generated
                ' My.Resources class prefixes such names with an underscore; the file on disk is
                ' still end.wav.
                imgStream13 = My.Resources._end
                imgs = New Byte(imgStream13.Length) {}

                imgStream13.Read(imgs, 0, Int(imgStream13.Length))


                fs14 = New FileStream(UserProjectsFolder + "\Resources\Sounds\end.wav", FileMode.Create)
                With fs14
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream14 = My.Resources.evilaff
                imgs = New Byte(imgStream14.Length) {}

                imgStream14.Read(imgs, 0, Int(imgStream14.Length))


                fs15 = New FileStream(UserProjectsFolder + "\Resources\Sounds\evilaff.wav", FileMode.Create)
                With fs15
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream15 = My.Resources.explode
                imgs = New Byte(imgStream15.Length) {}

                imgStream15.Read(imgs, 0, Int(imgStream15.Length))

                fs16 = New FileStream(UserProjectsFolder + "\Resources\Sounds\explode.wav", FileMode.Create)
                With fs16
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream16 = My.Resources.glass
                imgs = New Byte(imgStream16.Length) {}

                imgStream16.Read(imgs, 0, Int(imgStream16.Length))


                fs17 = New FileStream(UserProjectsFolder + "\Resources\Sounds\glass.wav", FileMode.Create)
                With fs17
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream17 = My.Resources.gong
                imgs = New Byte(imgStream17.Length) {}

                imgStream17.Read(imgs, 0, Int(imgStream17.Length))


                fs18 = New FileStream(UserProjectsFolder + "\Resources\Sounds\gong.wav", FileMode.Create)
                With fs18
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch

            End Try
            Try

                imgStream18 = My.Resources.good
                imgs = New Byte(imgStream18.Length) {}

                imgStream18.Read(imgs, 0, Int(imgStream18.Length))


                fs19 = New FileStream(UserProjectsFolder + "\Resources\Sounds\good.wav", FileMode.Create)
                With fs19
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream19 = My.Resources.gun
                imgs = New Byte(imgStream19.Length) {}

                imgStream19.Read(imgs, 0, Int(imgStream19.Length))


                fs20 = New FileStream(UserProjectsFolder + "\Resources\Sounds\gun.wav", FileMode.Create)
                With fs20
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream20 = My.Resources.kiss
                imgs = New Byte(imgStream20.Length) {}

                imgStream20.Read(imgs, 0, Int(imgStream20.Length))


                fs21 = New FileStream(UserProjectsFolder + "\Resources\Sounds\kiss.wav", FileMode.Create)
                With fs21
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                ' luja.wav is also the file mustBeThereFiles tests to decide whether to run
                ' MySoundFiles, so if this write fails the whole sound set is written again on
                ' that check.
                imgStream21 = My.Resources.luja
                imgs = New Byte(imgStream21.Length) {}

                imgStream21.Read(imgs, 0, Int(imgStream21.Length))


                fs22 = New FileStream(UserProjectsFolder + "\Resources\Sounds\luja.wav", FileMode.Create)
                With fs22
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream22 = My.Resources.magun
                imgs = New Byte(imgStream22.Length) {}

                imgStream22.Read(imgs, 0, Int(imgStream22.Length))


                fs23 = New FileStream(UserProjectsFolder + "\Resources\Sounds\magun.wav", FileMode.Create)
                With fs23
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream23 = My.Resources.moo
                imgs = New Byte(imgStream23.Length) {}

                imgStream23.Read(imgs, 0, Int(imgStream23.Length))

                fs24 = New FileStream(UserProjectsFolder + "\Resources\Sounds\moo.wav", FileMode.Create)
                With fs24
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream24 = My.Resources.no
                imgs = New Byte(imgStream24.Length) {}

                imgStream24.Read(imgs, 0, Int(imgStream24.Length))


                fs25 = New FileStream(UserProjectsFolder + "\Resources\Sounds\no.wav", FileMode.Create)
                With fs25
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try
                imgStream25 = My.Resources.phone
                imgs = New Byte(imgStream25.Length) {}

                imgStream25.Read(imgs, 0, Int(imgStream25.Length))


                fs26 = New FileStream(UserProjectsFolder + "\Resources\Sounds\phone.wav", FileMode.Create)
                With fs26
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream26 = My.Resources.ringout
                imgs = New Byte(imgStream26.Length) {}

                imgStream26.Read(imgs, 0, Int(imgStream26.Length))


                fs27 = New FileStream(UserProjectsFolder + "\Resources\Sounds\ringout.wav", FileMode.Create)
                With fs27
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream27 = My.Resources.scream
                imgs = New Byte(imgStream27.Length) {}

                imgStream27.Read(imgs, 0, Int(imgStream27.Length))


                fs28 = New FileStream(UserProjectsFolder + "\Resources\Sounds\scream.wav", FileMode.Create)
                With fs28
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream28 = My.Resources.sheep
                imgs = New Byte(imgStream28.Length) {}

                imgStream28.Read(imgs, 0, Int(imgStream28.Length))


                fs29 = New FileStream(UserProjectsFolder + "\Resources\Sounds\sheep.wav", FileMode.Create)
                With fs29
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream29 = My.Resources.snore
                imgs = New Byte(imgStream29.Length) {}

                imgStream29.Read(imgs, 0, Int(imgStream29.Length))


                fs30 = New FileStream(UserProjectsFolder + "\Resources\Sounds\snore.wav", FileMode.Create)
                With fs30
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                ' mustBeThereFiles also rewrites tt.wav on every call, whether or not it exists.
                imgStream30 = My.Resources.tt
                imgs = New Byte(imgStream30.Length) {}

                imgStream30.Read(imgs, 0, Int(imgStream30.Length))


                fs31 = New FileStream(UserProjectsFolder + "\Resources\Sounds\tt.wav", FileMode.Create)
                With fs31
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream31 = My.Resources.whoosh
                imgs = New Byte(imgStream31.Length) {}

                imgStream31.Read(imgs, 0, Int(imgStream31.Length))


                fs32 = New FileStream(UserProjectsFolder + "\Resources\Sounds\whoosh.wav", FileMode.Create)
                With fs32
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream32 = My.Resources.wow
                imgs = New Byte(imgStream32.Length) {}

                imgStream32.Read(imgs, 0, Int(imgStream32.Length))


                fs33 = New FileStream(UserProjectsFolder + "\Resources\Sounds\wow.wav", FileMode.Create)
                With fs33
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            Try

                imgStream33 = My.Resources.zish
                imgs = New Byte(imgStream33.Length) {}

                imgStream33.Read(imgs, 0, Int(imgStream33.Length))


                fs34 = New FileStream(UserProjectsFolder + "\Resources\Sounds\zish.wav", FileMode.Create)
                With fs34
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try


            'The question templates MUST BE COPIED IN THE CORRECT QUIZ CODE AND THE DIR PATH CHANGED.

            'THis part sets the source code for the templates and the source detination
            'DayList
            Try


                ' The sample quizzes size their buffer as Length - 1 because a Visual Basic array
                ' bound is the highest index: New Byte(n - 1) holds exactly n bytes, so the file
                ' matches the resource byte for byte. imgStream33 and fs34 are reused from the
                ' last sound.
                imgStream33 = My.Resources.Days
                imgs = New Byte(imgStream33.Length - 1) {}

                imgStream33.Read(imgs, 0, Int(imgStream33.Length))


                ' The sample quizzes go in the projects folder root next to the user's own
                ' quizzes. Windows file names ignore case, so the upper-case .MCQUIZ extension
                ' still matches the *.MCQuiz filter in the open dialog.
                fs34 = New FileStream(UserProjectsFolder & "\Days of the Week.MCQUIZ", FileMode.Create)
                With fs34
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            'Flags
            Try

                imgStream33 = My.Resources.Flags
                imgs = New Byte(imgStream33.Length - 1) {}

                imgStream33.Read(imgs, 0, Int(imgStream33.Length))


                fs34 = New FileStream(UserProjectsFolder & "\Flags of the World.MCQUIZ", FileMode.Create)
                With fs34
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            'Preposition
            Try

                imgStream33 = My.Resources.Prepositions
                imgs = New Byte(imgStream33.Length - 1) {}

                imgStream33.Read(imgs, 0, Int(imgStream33.Length))


                fs34 = New FileStream(UserProjectsFolder & "\Prepositions.MCQUIZ", FileMode.Create)
                With fs34
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            'Bible
            Try

                imgStream33 = My.Resources.Bible
                imgs = New Byte(imgStream33.Length - 1) {}

                imgStream33.Read(imgs, 0, Int(imgStream33.Length))


                fs34 = New FileStream(UserProjectsFolder & "\The Bible.MCQUIZ", FileMode.Create)

                With fs34
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try
            'JamesBond
            Try

                imgStream33 = My.Resources.JamesBond
                imgs = New Byte(imgStream33.Length - 1) {}

                imgStream33.Read(imgs, 0, Int(imgStream33.Length))


                ' James Bond and Days of the Week are also rewritten on every mustBeThereFiles
                ' call; Flags of the World, Prepositions and The Bible are written only here.
                fs34 = New FileStream(UserProjectsFolder & "\James Bond.MCQUIZ", FileMode.Create)
                With fs34
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try

            ' Directory.GetFiles below lists QuizResources under the startup folder and is outside
            ' any Try, so if that folder is missing the call throws and the database, templates
            ' and language files are not written.
            Dim fi1 As System.IO.FileInfo
            ' Creating a FileInfo only describes the path; it does not check that the file exists.
            fi1 = New System.IO.FileInfo(ApplicationPath)

            'Makes sure that the database is also present and not some older version 
            Dim fileEntries As String()
            ' Obtain a list of all the files in directory:
            fileEntries = Directory.GetFiles(System.Windows.Forms.Application.StartupPath + "\QuizResources")


            'Database file is now not erased after an update. The database is now part of the source code
            'and part of the installed resources. It cannot ge reached during the run
            'Question database
            Try
                ' mc.mdb is written only on this first-run path. mustBeThereFiles copies it to
                ' mcReserve.mdb the first time it finds no reserve copy.
                imgStream33 = My.Resources.mc
                imgs = New Byte(imgStream33.Length) {}

                imgStream33.Read(imgs, 0, Int(imgStream33.Length))


                ' FileMode.Create would replace a database already there, but this code runs only
                ' when the projects folder was just created, so none exists yet.
                fs34 = New FileStream(UserProjectsFolder + "\Resources\Database\mc.mdb", FileMode.Create)
                With fs34
                    .Write(imgs, 0, imgs.Length)
                    .Close()
                    .Dispose()
                End With
            Catch
            End Try


            'Save the files into the templates
            Dim tsSave, tsSave1, tsSave2, tsSave3, tsSave4, tsSave5, tsSave6, tsSave7, tsSave8, tsSave9 As StreamWriter

            'Answer Templates
            TestString = My.Resources.MCETemplate
            ' The HTML templates are strings, written with StreamWriter as UTF-8 plus a trailing
            ' line break. None of these writes is in a Try, so a failure stops the function before
            ' the language stage. UpdateTemplates later replaces this whole folder with copies
            ' from the install's QuizResources\Templates.
            tsSave = New StreamWriter(UserProjectsFolder & "\Templates\MCETemplate.html")
            tsSave.WriteLine(TestString) ' Write the file
            tsSave.Close()
            tsSave.Dispose()

            TestString = My.Resources.MCETemplatePHP
            tsSave1 = New StreamWriter(UserProjectsFolder & "\Templates\MCETemplatePHP.html")
            tsSave1.WriteLine(TestString) ' Write the file
            tsSave1.Close()
            tsSave1.Dispose()

            TestString = My.Resources.MCETemplatePHP2
            tsSave2 = New StreamWriter(UserProjectsFolder & "\Templates\MCETemplatePHP2.html")
            tsSave2.WriteLine(TestString) ' Write the file
            tsSave2.Close()
            tsSave2.Dispose()

            TestString = My.Resources.PTTemplate
            tsSave3 = New StreamWriter(UserProjectsFolder & "\Templates\PTTemplate.html")
            tsSave3.WriteLine(TestString) ' Write the file
            tsSave3.Close()
            tsSave3.Dispose()

            TestString = My.Resources.RMCTemplate
            tsSave4 = New StreamWriter(UserProjectsFolder & "\Templates\RMCTemplate.html")
            tsSave4.WriteLine(TestString) ' Write the file
            tsSave4.Close()
            tsSave4.Dispose()


            TestString = My.Resources.EMCTemplate
            tsSave5 = New StreamWriter(UserProjectsFolder & "\Templates\EMCTemplate.html")
            tsSave5.WriteLine(TestString) ' Write the file
            tsSave5.Close()
            tsSave5.Dispose()

            TestString = My.Resources.EMCTemplatePHP
            tsSave6 = New StreamWriter(UserProjectsFolder & "\Templates\EMCTemplatePHP.html")
            tsSave6.WriteLine(TestString) ' Write the file
            tsSave6.Close()
            tsSave6.Dispose()

            TestString = My.Resources.EMCTemplatePHP2
            tsSave7 = New StreamWriter(UserProjectsFolder & "\Templates\EMCTemplatePHP2.html")
            tsSave7.WriteLine(TestString) ' Write the file
            tsSave7.Close()
            tsSave7.Dispose()

            TestString = My.Resources.TMDefault
            tsSave8 = New StreamWriter(UserProjectsFolder & "\Templates\TMDefault.html")
            tsSave8.WriteLine(TestString) ' Write the file
            tsSave8.Close()
            tsSave8.Dispose()


            TestString = My.Resources.TaskManager
            ' The variables tsSave and tsSave1 are reused here after being closed; each New
            ' StreamWriter opens a new handle, so only the variable is shared.
            tsSave = New StreamWriter(UserProjectsFolder & "\Templates\TaskManager.html")
            tsSave.WriteLine(TestString) ' Write the file
            tsSave.Close()
            tsSave.Dispose()

            TestString = My.Resources.TMTemplate
            tsSave1 = New StreamWriter(UserProjectsFolder & "\Templates\TMTemplate.html")
            tsSave1.WriteLine(TestString) ' Write the file
            tsSave1.Close()
            tsSave1.Dispose()
        End If

        'Language file creation 
        Try
            ' If the language root already exists the function returns here and no language or
            ' list file is written, even if some are missing. mustBeThereFiles restores only the
            ' English Resource.xml, and UpdateLanguageFiles rebuilds the whole set.
            If fs.FolderExists(CommonApplicationFolder & "\Tornenor") = False Then
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\en")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\bg")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\de")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\el")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\nl")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\pt")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\cs")
                ' tr and fr are created here and by no other function in this module.
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\tr")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\fr")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\es")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\List")
            Else
                Exit Function
            End If
        Catch
            'Security measure Load another folder library if the above fails
            Try
                ' The fallback tests UserProjectsFolder, not the language root. The stage above
                ' either found or created that folder or ended the program, so this test finds it
                ' and the function returns without creating the language folders.
                If My.Computer.FileSystem.DirectoryExists(UserProjectsFolder) = False Then
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder & "\Tornenor")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\en")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\bg")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\de")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\el")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\nl")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\pt")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\cs")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\tr")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\fr")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\es")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\List")
                Else
                    Exit Function
                End If
            Catch
                MsgBox("There has been a serious problem creating the language files required by the Quiz Maker. Please check that you have the necessary user rights to run the program. You are recommended to contact support@quizmaker.example if the problem persists", MsgBoxStyle.Critical)
                End
            End Try
        End Try

        ' The three variables are shared by every language block. Each Try assigns all three
        ' afresh, so a failure in one block leaves nothing that the next block reads.
        Dim langStream As IO.Stream
        Dim langBytes As Byte()
        Dim langFile As FileStream

        'Language files added here see if the english must be there and the other appear later 
        Try
            ' English and German get both QResource.xml and Resource.xml; the other languages get
            ' only QResource.xml. Here the buffer is again sized Length - 1 to match the resource
            ' exactly.
            langStream = My.Resources.QResourceen
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))

            ' Each file goes into the folder named by its language code, so the code in the
            ' resource name and the folder created above must agree.
            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\en\QResource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            ' Resource.xml in the en folder is the file mustBeThereFiles checks for later. This
            ' copy comes from the embedded resource, while that repair copy comes from the
            ' install's QuizResources folder.
            langStream = My.Resources.Resourceen
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\en\Resource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            langStream = My.Resources.QResourcede
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\de\QResource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            langStream = My.Resources.Resourcede
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\de\Resource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            langStream = My.Resources.QResourcebg
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\bg\QResource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            langStream = My.Resources.QResourceel
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\el\QResource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            langStream = My.Resources.QResourcees
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\es\QResource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            langStream = My.Resources.QResourcenl
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\nl\QResource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try

        Try
            langStream = My.Resources.QResourcept
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\pt\QResource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try

        Try
            langStream = My.Resources.QResourcecs
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\cs\QResource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try


        Try
            ' Turkish and French get QResource.xml only here; UpdateLanguageFiles writes neither.
            langStream = My.Resources.QResourcetr
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\tr\QResource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try

        Try
            langStream = My.Resources.QResourcefr
            langBytes = New Byte(langStream.Length - 1) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\language\fr\QResource.xml", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try

        Try
            ' The three list files go to the List folder with a .mc extension; QuizTypeNames.mc is
            ' written from the resource named QuizTypeNames1.
            langStream = My.Resources.CorrectAnswer
            langBytes = New Byte(langStream.Length) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\List\CorrectAnswer.mc", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            langStream = My.Resources.QuizTypeNames1
            langBytes = New Byte(langStream.Length) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\List\QuizTypeNames.mc", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            langStream = My.Resources.Reserve2
            langBytes = New Byte(langStream.Length) {}

            langStream.Read(langBytes, 0, Int(langStream.Length))


            langFile = New FileStream(CommonApplicationFolder + "\Tornenor\List\Reserve2.mc", FileMode.Create)
            With langFile
                .Write(langBytes, 0, langBytes.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
    End Function

    ''' <summary>
    ''' Deletes the given file and then its whole containing folder, with force set so that
    ''' read-only items are deleted too. Example: "...\language\fr\QResource.xml" removes the entire
    ''' fr folder, along with any other files in it. When the file does not exist, nothing is
    ''' deleted. The result is never assigned, so it is False.
    ''' </summary>
    Public Function RemoveLanguageFile(ByVal FileLocation As String) As Boolean


        Dim fs As Scripting.FileSystemObject = New Scripting.FileSystemObjectClass()
        Dim ContainerFolder As String
        ' GetParentFolderName works on the string alone and returns the folder part of the path
        ' without touching the disk.
        ContainerFolder = fs.GetParentFolderName(FileLocation)

        If fs.FileExists(FileLocation) Then
            fs.DeleteFile(FileLocation, True)
            fs.DeleteFolder(ContainerFolder, True)
        End If
    End Function
    ''' <summary>
    ''' Saves one embedded background image into the Images folder under the final name part of
    ''' ResourceName. The bitmap is chosen by an exact, case-sensitive comparison of that name
    ''' against the known set. The result is never assigned, so it is False, and an error while
    ''' saving ends the function without a message.
    ''' </summary>
    Public Function TransferResourceFile(ByVal ResourceName As String) As Boolean
        Dim aStr As String
        Dim aImage As System.Drawing.Bitmap
        Dim fs As Scripting.FileSystemObject = New Scripting.FileSystemObjectClass() ' Get a handle to the file system object
        ' Comparing a string with vbNullString is true for both Nothing and an empty string, so
        ' either value ends the call here.
        If ResourceName = vbNullString Then
            Exit Function
        ElseIf ResourceName = "" Then
            Exit Function
        End If
        ' Only this final name part is used from here on: it selects the bitmap and becomes the
        ' file name inside the Images folder.
        aStr = fs.GetFileName(ResourceName)
        'Get the images from the resources if they exist
        aImage = My.Resources.bkground1
        ' bkground1 is loaded above as the default. A name containing "bkground" that matches none
        ' of these tests, such as "bkground41.gif", is therefore saved with the bkground1 picture.
        If aStr = "bkground1.gif" Then
            aImage = My.Resources.bkground1
        End If
        If aStr = "bkground10.gif" Then
            aImage = My.Resources.bkground10
        End If
        If aStr = "bkground11.gif" Then
            aImage = My.Resources.bkground11
        End If
        If aStr = "bkground12.gif" Then
            aImage = My.Resources.bkground12
        End If
        If aStr = "bkground13.gif" Then
            aImage = My.Resources.bkground13
        End If
        If aStr = "bkground14.gif" Then
            aImage = My.Resources.bkground14
        End If
        ' The extension is part of the match, so "bkground15.gif" would fall through to the
        ' default picture.
        If aStr = "bkground15.jpg" Then
            aImage = My.Resources.bkground15
        End If
        If aStr = "bkground16.gif" Then
            aImage = My.Resources.bkground16
        End If
        If aStr = "bkground17.gif" Then
            aImage = My.Resources.bkground17
        End If
        If aStr = "bkground18.gif" Then
            aImage = My.Resources.bkground18
        End If
        If aStr = "bkground19.gif" Then
            aImage = My.Resources.bkground19
        End If
        If aStr = "bkground2.gif" Then
            aImage = My.Resources.bkground2
        End If
        If aStr = "bkground20.jpg" Then
            aImage = My.Resources.bkground20
        End If
        If aStr = "bkground21.gif" Then
            aImage = My.Resources.bkground21
        End If
        If aStr = "bkground39.gif" Then
            aImage = My.Resources.bkground39
        End If
        If aStr = "bkground38.gif" Then
            aImage = My.Resources.bkground38
        End If
        If aStr = "bkground37.gif" Then
            aImage = My.Resources.bkground37
        End If
        If aStr = "bkground36.gif" Then
            aImage = My.Resources.bkground36
        End If
        If aStr = "bkground35.gif" Then
            aImage = My.Resources.bkground35
        End If
        If aStr = "bkground34.gif" Then
            aImage = My.Resources.bkground34
        End If
        If aStr = "bkground33.gif" Then
            aImage = My.Resources.bkground33
        End If
        If aStr = "bkground32.gif" Then
            aImage = My.Resources.bkground32
        End If
        If aStr = "bkground3.gif" Then
            aImage = My.Resources.bkground3
        End If
        If aStr = "bkground31.gif" Then
            aImage = My.Resources.bkground31
        End If
        If aStr = "bkground30.gif" Then
            aImage = My.Resources.bkground30
        End If
        If aStr = "bkground29.gif" Then
            aImage = My.Resources.bkground29
        End If
        If aStr = "bkground28.gif" Then
            aImage = My.Resources.bkground28
        End If
        If aStr = "bkground27.gif" Then
            aImage = My.Resources.bkground27
        End If
        If aStr = "bkground26.gif" Then
            aImage = My.Resources.bkground26
        End If
        If aStr = "bkground25.gif" Then
            aImage = My.Resources.bkground25
        End If
        If aStr = "bkground24.gif" Then
            aImage = My.Resources.bkground24
        End If
        If aStr = "bkground23.gif" Then
            aImage = My.Resources.bkground23
        End If
        If aStr = "bkground22.gif" Then
            aImage = My.Resources.bkground22
        End If
        If aStr = "bkground4.gif" Then
            aImage = My.Resources.bkground4
        End If
        If aStr = "bkground40.gif" Then
            aImage = My.Resources.bkground40
        End If
        If aStr = "bkground5.gif" Then
            aImage = My.Resources.bkground5
        End If
        If aStr = "bkground6.gif" Then
            aImage = My.Resources.bkground6
        End If
        If aStr = "bkground7.gif" Then
            aImage = My.Resources.bkground7
        End If
        If aStr = "bkground8.gif" Then
            aImage = My.Resources.bkground8
        End If
        If aStr = "bkground9.gif" Then
            aImage = My.Resources.bkground9
        End If
        If aStr = "bkground01.gif" Then
            aImage = My.Resources.bkground01
        End If
        If aStr = "bkground010.gif" Then
            aImage = My.Resources.bkground010
        End If
        If aStr = "bkground011.gif" Then
            aImage = My.Resources.bkground011
        End If
        If aStr = "bkground012.gif" Then
            aImage = My.Resources.bkground012
        End If
        If aStr = "bkground013.gif" Then
            aImage = My.Resources.bkground013
        End If
        If aStr = "bkground014.gif" Then
            aImage = My.Resources.bkground014
        End If
        If aStr = "bkground015.gif" Then
            aImage = My.Resources.bkground015
        End If
        If aStr = "bkground016.gif" Then
            aImage = My.Resources.bkground016
        End If
        If aStr = "bkground017.gif" Then
            aImage = My.Resources.bkground017
        End If
        If aStr = "bkground018.gif" Then
            aImage = My.Resources.bkground018
        End If
        If aStr = "bkground019.gif" Then
            aImage = My.Resources.bkground019
        End If
        If aStr = "bkground02.gif" Then
            aImage = My.Resources.bkground02
        End If
        If aStr = "bkground020.gif" Then
            aImage = My.Resources.bkground020
        End If
        If aStr = "bkground021.gif" Then
            aImage = My.Resources.bkground021
        End If
        If aStr = "bkground039.gif" Then
            aImage = My.Resources.bkground039
        End If
        If aStr = "bkground038.gif" Then
            aImage = My.Resources.bkground038
        End If
        If aStr = "bkground037.gif" Then
            aImage = My.Resources.bkground037
        End If
        If aStr = "bkground036.gif" Then
            aImage = My.Resources.bkground036
        End If
        If aStr = "bkground035.gif" Then
            aImage = My.Resources.bkground035
        End If
        If aStr = "bkground034.gif" Then
            aImage = My.Resources.bkground034
        End If
        If aStr = "bkground033.gif" Then
            aImage = My.Resources.bkground033
        End If
        If aStr = "bkground032.gif" Then
            aImage = My.Resources.bkground032
        End If
        If aStr = "bkground03.gif" Then
            aImage = My.Resources.bkground03
        End If
        If aStr = "bkground031.gif" Then
            aImage = My.Resources.bkground031
        End If
        If aStr = "bkground030.gif" Then
            aImage = My.Resources.bkground030
        End If
        If aStr = "bkground029.gif" Then
            aImage = My.Resources.bkground029
        End If
        If aStr = "bkground028.gif" Then
            aImage = My.Resources.bkground028
        End If
        If aStr = "bkground027.gif" Then
            aImage = My.Resources.bkground027
        End If
        If aStr = "bkground026.gif" Then
            aImage = My.Resources.bkground026
        End If
        If aStr = "bkground025.gif" Then
            aImage = My.Resources.bkground025
        End If
        If aStr = "bkground024.gif" Then
            aImage = My.Resources.bkground024
        End If
        If aStr = "bkground023.gif" Then
            aImage = My.Resources.bkground023
        End If
        If aStr = "bkground022.gif" Then
            aImage = My.Resources.bkground022
        End If
        If aStr = "bkground04.gif" Then
            aImage = My.Resources.bkground04
        End If
        If aStr = "bkground040.gif" Then
            aImage = My.Resources.bkground040
        End If
        If aStr = "bkground05.gif" Then
            aImage = My.Resources.bkground05
        End If
        If aStr = "bkground06.gif" Then
            aImage = My.Resources.bkground06
        End If
        If aStr = "bkground07.gif" Then
            aImage = My.Resources.bkground07
        End If
        If aStr = "bkground08.gif" Then
            aImage = My.Resources.bkground08
        End If
        If aStr = "bkground09.gif" Then
            aImage = My.Resources.bkground09
        End If
        ' InStr is case-sensitive here, so a name such as "Bkground2.gif" matches neither the
        ' tests above nor this one, and nothing is saved.
        If InStr(aStr, "bkground") <> 0 Then
            'Save images in the user library if no aplicable file has been selected
            Try
                ' SaveImageFile writes the bitmap in its own format whatever extension the name
                ' carries; FirstorNewRun passes names whose extensions match the source images.
                SaveImageFile(aImage, UserProjectsFolder & "\Resources\Images\" & aStr)
            Catch 'On problem skip the processing
                Exit Function
            End Try
        End If
    End Function

    ''' <summary>
    ''' Repairs the projects folder on later runs. It backs up the question database once, recreates
    ''' the Images and Sounds folders and any missing standard images, and restores the sound set
    ''' when luja.wav is gone. It rewrites tt.wav and two sample quizzes every time. It ends by
    ''' copying the English Resource.xml from the install folder if the shared copy is missing. The
    ''' result is never assigned, so it is False.
    ''' </summary>
    Public Function mustBeThereFiles() As Boolean
        Dim Objct As System.Drawing.Bitmap

        'Insuring the database is there and updated'
        If My.Computer.FileSystem.DirectoryExists(UserProjectsFolder & "\Resources\Database") Then
            'Make a backup of the existing database

            If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Database\mcReserve.mdb") = False Then
                ' The backup is made only when mcReserve.mdb does not exist yet, so it keeps the
                ' first database seen and later runs never refresh it; an error during the copy is
                ' ignored.
                If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Database\mc.mdb") Then
                    Try
                        My.Computer.FileSystem.CopyFile(UserProjectsFolder & "\Resources\Database\mc.mdb", UserProjectsFolder & "\Resources\Database\mcReserve.mdb", True)
                    Catch ex As System.Exception
                    End Try
                End If
            End If
        End If


        ' Creates the required folders for the quiz maker
        If My.Computer.FileSystem.DirectoryExists(UserProjectsFolder & "\Resources\Images") = False Then
            ' Creating Images first lets the image saves below succeed even after the folder has
            ' been deleted.
            My.Computer.FileSystem.CreateDirectory(UserProjectsFolder & "\Resources\Images")
        End If
        'ImageList Check insuring the images are there
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\correct.gif") = False) Then
            ' Each image is checked and written separately, so only missing files are replaced and
            ' files the user changed stay. The saves are not in a Try, so one failing save ends
            ' the method and skips everything after it, including the sounds and the language
            ' file.
            Objct = My.Resources.correct
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\correct.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\incorrect.gif") = False) Then
            Objct = My.Resources.incorrect
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\incorrect.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\arrow1.gif") = False) Then
            Objct = My.Resources.arrow1
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\arrow1.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\answer.gif") = False) Then
            Objct = My.Resources.answer
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\answer.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\f.gif") = False) Then
            Objct = My.Resources.f
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\f.gif")
        End If

        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\info.gif") = False) Then
            Objct = My.Resources.info
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\info.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\missing.gif") = False) Then
            Objct = My.Resources.missing
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\missing.gif")
        End If

        ' These two are a cosmetic bug will not appear until option is selected
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\scroller_up.gif") = False) Then
            Objct = My.Resources.scroller_up
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\scroller_up.gif")
        End If

        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\scroller_up_button.gif") = False) Then
            Objct = My.Resources.scroller_up_button
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\scroller_up_button.gif")
        End If

        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\scroller_down.gif") = False) Then
            Objct = My.Resources.scroller_down
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\scroller_down.gif")
        End If

        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\scroller_down_button.gif") = False) Then
            Objct = My.Resources.scroller_down_button
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\scroller_down_button.gif")
        End If


        ' These pictures are restored by name; a file the user deletes comes back on the next
        ' call.
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\malta.gif") = False) Then
            Objct = My.Resources.malta
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\malta.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\mexico.gif") = False) Then
            Objct = My.Resources.mexico
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\mexico.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\monaco.gif") = False) Then
            Objct = My.Resources.monaco
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\monaco.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\nepal.gif") = False) Then
            Objct = My.Resources.nepal
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\nepal.gif")
        End If

        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\newzeal.gif") = False) Then
            Objct = My.Resources.newzeal
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\newzeal.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\norway.gif") = False) Then
            Objct = My.Resources.norway
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\norway.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\portugal.gif") = False) Then
            Objct = My.Resources.portugal
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\portugal.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\russia.gif") = False) Then
            Objct = My.Resources.russia
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\russia.gif")
        End If

        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\safrica.gif") = False) Then
            Objct = My.Resources.safrica
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\safrica.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\seychell.gif") = False) Then
            Objct = My.Resources.seychell
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\seychell.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\tunisia.gif") = False) Then
            Objct = My.Resources.tunisia
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\tunisia.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\un.gif") = False) Then
            Objct = My.Resources.un
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\un.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\vatican.gif") = False) Then
            Objct = My.Resources.vatican
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\vatican.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\vietnam.gif") = False) Then
            Objct = My.Resources.vietnam
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\vietnam.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\zimbabwe.gif") = False) Then
            Objct = My.Resources.zimbabwe
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\zimbabwe.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\img6.gif") = False) Then
            Objct = My.Resources.img6
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\img6.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\1a.gif") = False) Then
            Objct = My.Resources._1a
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\1a.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\2a.gif") = False) Then
            Objct = My.Resources._2a
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\2a.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\3a.gif") = False) Then
            Objct = My.Resources._3a
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\3a.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\bulb.gif") = False) Then
            Objct = My.Resources.bulb
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\bulb.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\money2.gif") = False) Then
            Objct = My.Resources.money2
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\money2.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\p1.gif") = False) Then
            Objct = My.Resources.p1
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\p1.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\p2.gif") = False) Then
            Objct = My.Resources.p2
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\p2.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\p3.gif") = False) Then
            Objct = My.Resources.p3
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\p3.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\p4.gif") = False) Then
            Objct = My.Resources.p4
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\p4.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\p5.gif") = False) Then
            Objct = My.Resources.p5
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\p5.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\play1.gif") = False) Then
            Objct = My.Resources.play1
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\play1.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\play2.gif") = False) Then
            Objct = My.Resources.play2
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\play2.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\quest.gif") = False) Then
            Objct = My.Resources.quest
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\quest.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\w1.gif") = False) Then
            Objct = My.Resources.w1
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\w1.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\w2.gif") = False) Then
            Objct = My.Resources.w2
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\w2.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\w3.gif") = False) Then
            Objct = My.Resources.w3
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\w3.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\w4.gif") = False) Then
            Objct = My.Resources.w4
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\w4.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\w5.gif") = False) Then
            Objct = My.Resources.w5
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\w5.gif")
        End If
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\w6.gif") = False) Then
            Objct = My.Resources.w6
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\w6.gif")
        End If
        ' bkground1.gif is the only background image restored here; the others are written by
        ' FirstorNewRun alone.
        If (My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Images\bkground1.gif") = False) Then
            Objct = My.Resources.bkground1
            SaveImageFile(Objct, UserProjectsFolder & "\Resources\Images\bkground1.gif")
        End If

        'Create the Sounds folder
        If My.Computer.FileSystem.DirectoryExists(UserProjectsFolder & "\Resources\Sounds") = False Then
            My.Computer.FileSystem.CreateDirectory(UserProjectsFolder & "\Resources\Sounds")
        End If
        'Inserted files to look at the wav folder for missing pieces
        If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Resources\Sounds\luja.wav") = False Then
            ' luja.wav stands in for the whole sound set. If it exists, no other sound is checked,
            ' so other deleted sounds are not restored; if it is missing, every sound is
            ' rewritten.
            MySoundFiles()
        End If

        'Code for sound resources
        Dim imgStream As IO.Stream
        imgStream = My.Resources.cuckoo

        Dim imgs As Byte()
        Dim fs13 As FileStream
        Try
            ' tt.wav is written on every call whether or not it exists, replacing the file each
            ' time.
            imgStream = My.Resources.tt
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\tt.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try

        'Code to make sure that the lists remain in check
        Dim fs14, fs15 As FileStream

        Try
            ' These two sample quizzes are deleted and rewritten on every call, so changes the
            ' user makes to them do not last. They share one Try: a failure while handling James
            ' Bond skips Days of the Week entirely, and a failure after a delete leaves that quiz
            ' missing.
            If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\James Bond.MCQUIZ") = True Then My.Computer.FileSystem.DeleteFile(UserProjectsFolder & "\James Bond.MCQUIZ")
            imgStream = My.Resources.JamesBond
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))
            fs14 = New FileStream(UserProjectsFolder + "\James Bond.MCQUIZ", FileMode.Create)
            With fs14
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
            If My.Computer.FileSystem.FileExists(UserProjectsFolder & "\Days of the Week.MCQUIZ") = True Then My.Computer.FileSystem.DeleteFile(UserProjectsFolder & "\Days of the Week.MCQUIZ")
            imgStream = My.Resources.Days
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))
            fs15 = New FileStream(UserProjectsFolder + "\Days of the Week.MCQUIZ", FileMode.Create)
            With fs15
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try

        ' Only the English Resource.xml is checked. The copy comes from QuizResources under the
        ' install folder with overwrite on; it needs the en folder to exist already, and any error
        ' is ignored.
        If My.Computer.FileSystem.FileExists(CommonApplicationFolder + "\Tornenor\language\en\Resource.xml") = False Then

            Dim aFS As Scripting.FileSystemObject
            Dim fiSource As String
            'Run the language recreation if the velbenor folder has beend deleted
            ' Copy the source to the destination

            Try
                aFS = New Scripting.FileSystemObjectClass()
                fiSource = System.Windows.Forms.Application.StartupPath + "\QuizResources\language\en\Resource.xml"
                aFS.CopyFile(fiSource, CommonApplicationFolder + "\Tornenor\language\en\" & aFS.GetFileName(fiSource), True)
            Catch
            End Try
        End If

    End Function
    Private Function FileNameCheck(ByVal fileName As String) As String
        'This function checks the file definitions to make sure that no illegal characters are being used and generates 
        'an error message instead
        'replace all \,/,:,*,?,",<,> and |
        Dim invalidchars As String = "\/:*?""<>|"
        Dim fs As Scripting.FileSystemObject = New Scripting.FileSystemObjectClass()
        Dim aStr As String = fs.GetFileName(fileName)

        aStr = Replace(aStr, "\", "")
        aStr = Replace(aStr, "/", "")
        aStr = Replace(aStr, ":", "")
        aStr = Replace(aStr, "*", "")
        aStr = Replace(aStr, "?", "")
        aStr = Replace(aStr, "<", "")
        ' Chr(34) is the double quote character.
        aStr = Replace(aStr, Chr(34), "")
        aStr = Replace(aStr, ">", "")
        aStr = Replace(aStr, "|", "")
        Return aStr
    End Function
    ''' <summary>
    ''' Writes Text plus a line break to FilePath as given, replacing any existing file; the folder
    ''' must already exist.
    ''' </summary>
    Public Function SaveSimpleText(ByVal Text As String, ByVal FilePath As String) As String
        Dim MyQuizChoiceFolder As String


        'Get the path to the quiz system
        MyQuizChoiceFolder = UserProjectsFolder

        ' Set the handle for the stream writer
        Dim FileflagWriter As New StreamWriter(FilePath)
        FileflagWriter.WriteLine(Text) ' Write the file
        FileflagWriter.Close() ' Close the stream

        Return Nothing
    End Function
    ''' <summary>
    ''' Rebuilds the shared language tree from embedded resources: it deletes the whole language
    ''' root, recreates its folders, and writes the QResource, Resource and list files. Anything the
    ''' user placed in that tree is lost. The delete is not in a Try, so a locked file there stops
    ''' the method with an exception. Returns False.
    ''' </summary>
    Public Function UpdateLanguageFiles() As Boolean
        'Copy the template file to the quizmaker folder
        Dim ApplicationPath As String
        Dim fi As FileInfo
        Dim fs As Scripting.FileSystemObject = New Scripting.FileSystemObjectClass()
        Dim fileEntries As String()
        ApplicationPath = System.Windows.Forms.Application.StartupPath + "multiple choice quiz maker.exe"
        fi = New System.IO.FileInfo(ApplicationPath)

        ' Directory.GetFiles needs StartupPath\QuizResources to exist, and nothing here catches
        ' its exception.
        fileEntries = Directory.GetFiles(System.Windows.Forms.Application.StartupPath & "\QuizResources")
        'Generate new Language Resource files if the source code is upgraded

        If fs.FolderExists(CommonApplicationFolder + "\Tornenor") Then
            'Try deleting the exisiting code folder and rewriting it
            fs.DeleteFolder(CommonApplicationFolder + "\Tornenor", True)
        End If

        Dim imgStream As IO.Stream
        imgStream = My.Resources.cuckoo

        Try
            ' The folders created here are en, bg, de, el, nl, pt, cs, es and List, a different
            ' set from the one FirstorNewRun creates. A change to the language list has to be
            ' made in both functions and in the writes below.
            If fs.FolderExists(CommonApplicationFolder & "\Tornenor") = False Then
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\en")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\bg")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\de")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\el")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\nl")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\pt")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\cs")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\language\es")
                fs.CreateFolder(CommonApplicationFolder & "\Tornenor\List")
            Else
                Exit Function
            End If
        Catch
            'Security measure Load another folder library if the above fails
            Try
                ' As in FirstorNewRun, the fallback checks UserProjectsFolder rather than the
                ' language root, so when that folder exists the method returns without writing any
                ' language file.
                If My.Computer.FileSystem.DirectoryExists(UserProjectsFolder) = False Then
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder & "\Tornenor")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\en")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\bg")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\de")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\el")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\nl")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\pt")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\cs")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\language\es")
                    My.Computer.FileSystem.CreateDirectory(CommonApplicationFolder + "\Tornenor\List")
                Else
                    Exit Function
                End If
            Catch
                MsgBox("There has been a serious problem creating the language files required by the Quiz Maker. Please check that you have the necessary user rights to run the program. You are recommended to contact support@quizmaker.example if the problem persists", MsgBoxStyle.Critical)
                End
            End Try
        End Try

        ' imgs is shared by every block below and replaced before each use.
        Dim imgs As Byte()
        'Added the additional language files
        Try
            imgStream = My.Resources.QResourceen
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            ' Each FileStream variable is declared inside its own Try, so the name exists only
            ' within that block.
            Dim fs13 As New FileStream(CommonApplicationFolder + "\Tornenor\language\en\QResource.xml", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.Resourceen
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs13 As New FileStream(CommonApplicationFolder + "\Tornenor\language\en\Resource.xml", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.QResourcede
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs14 As New FileStream(CommonApplicationFolder + "\Tornenor\language\de\QResource.xml", FileMode.Create)
            With fs14
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.Resourcede
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs15 As New FileStream(CommonApplicationFolder + "\Tornenor\language\de\Resource.xml", FileMode.Create)
            With fs15
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            ' Only English and German receive Resource.xml; bg, el, es, nl, pt and cs get
            ' QResource.xml, and tr and fr get nothing here.
            imgStream = My.Resources.QResourcebg
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs16 As New FileStream(CommonApplicationFolder + "\Tornenor\language\bg\QResource.xml", FileMode.Create)
            With fs16
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.QResourceel
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs17 As New FileStream(CommonApplicationFolder + "\Tornenor\language\el\QResource.xml", FileMode.Create)
            With fs17
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.QResourcees
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs18 As New FileStream(CommonApplicationFolder + "\Tornenor\language\es\QResource.xml", FileMode.Create)
            With fs18
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.QResourcenl
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs19 As New FileStream(CommonApplicationFolder + "\Tornenor\language\nl\QResource.xml", FileMode.Create)
            With fs19
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.QResourcept
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs20 As New FileStream(CommonApplicationFolder + "\Tornenor\language\pt\QResource.xml", FileMode.Create)
            With fs20
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.QResourcecs
            imgs = New Byte(imgStream.Length - 1) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs21 As New FileStream(CommonApplicationFolder + "\Tornenor\language\cs\QResource.xml", FileMode.Create)
            With fs21
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try

        Try
            imgStream = My.Resources.CorrectAnswer
            ' The list files go to the List folder under the same names that FirstorNewRun uses.
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs22 As New FileStream(CommonApplicationFolder + "\Tornenor\List\CorrectAnswer.mc", FileMode.Create)
            With fs22
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.QuizTypeNames1
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs23 As New FileStream(CommonApplicationFolder + "\Tornenor\List\QuizTypeNames.mc", FileMode.Create)
            With fs23
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.Reserve2
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            Dim fs24 As New FileStream(CommonApplicationFolder + "\Tornenor\List\Reserve2.mc", FileMode.Create)
            With fs24
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        ' The method returns False whether the files were written or not.
        Return False
    End Function

    ''' <summary>
    ''' Replaces the user's Templates folder with the files in the install's
    ''' QuizResources\Templates. The folder is deleted with force, recreated, and each source file
    ''' copied with overwrite, so templates the user added or edited there are lost. No step is in a
    ''' Try, so a missing source folder or a locked file throws to the caller. Returns False.
    ''' </summary>
    Public Function UpdateTemplates() As Boolean
        'Copy the template file to the quizmaker folder
        Dim ApplicationPath As String
        Dim fi As FileInfo
        Dim fs As Scripting.FileSystemObject = New Scripting.FileSystemObjectClass()
        Dim fileEntries As String()

        ApplicationPath = System.Windows.Forms.Application.StartupPath + "multiple choice.exe"
        fi = New System.IO.FileInfo(ApplicationPath)



        fileEntries = Directory.GetFiles(System.Windows.Forms.Application.StartupPath + "\QuizResources")
        'Generate new templates if new files appears in the QuizResources folder
        If fs.FolderExists(UserProjectsFolder + "\Templates") Then
            'Try deleting the exisiting template folder and rewriting it
            fs.DeleteFolder(UserProjectsFolder + "\Templates", True)

        End If
        ' CreateFolder runs unconditionally; it succeeds because the folder was just deleted or
        ' never existed.
        fs.CreateFolder(UserProjectsFolder + "\Templates")
        'Copy all the templates into the folder
        For Each fileName As String In Directory.GetFiles(System.Windows.Forms.Application.StartupPath + "\QuizResources\Templates")
            ' fi describes the source file, so the read-only flag is cleared on the installed
            ' template itself. A copied file keeps the source's attributes, so the copy in
            ' Templates is then writable as well.
            fi = New System.IO.FileInfo(fileName)
            'Make the file write-able incase the code source files are already on the computer
            fi.Attributes = fi.Attributes And Not FileAttributes.ReadOnly
            ' With overwrite set to True the copy may replace a file of the same name, though the
            ' folder is empty at this point.
            fs.CopyFile(fileName, UserProjectsFolder + "\Templates\" + fs.GetFileName(fileName), True)
        Next

        'Erasing array after being used 
        Dim templates(0) As String
        templates(0) = Nothing
        templates = Nothing
        Return False
    End Function

    ''' <summary>
    ''' Reads the command registered for http links under HKEY_CLASSES_ROOT and trims it to the
    ''' executable path. Any error, such as a missing key, is swallowed. The result is never
    ''' assigned, so it is False.
    ''' </summary>
    Public Function FindDefaultBrowser() As Boolean
        Dim DefaultBrowser As String
        Try 'Find out which is the default browser
            ' OpenSubKey returns Nothing for a missing key, and calling GetValue on that then
            ' throws; the empty Catch absorbs it. GetValue(Nothing) reads the key's default value.
            DefaultBrowser = LCase(My.Computer.Registry.ClassesRoot.OpenSubKey("http\shell\open\command", False).GetValue(Nothing))
            ' InStrRev gives the 1-based start of the last ".exe", and adding 3 reaches its final
            ' "e". Example: in "c:\a\b.exe" "%1" with its quotes, ".exe" starts at 8, so Left
            ' keeps 11 characters and dropping the quotes leaves c:\a\b.exe. With no ".exe" at
            ' all, InStrRev returns 0 and only the first 3 characters remain.
            DefaultBrowser = Replace(Left(DefaultBrowser, InStrRev(DefaultBrowser, ".exe") + 3), Chr(34), "")
        Catch
        End Try
    End Function

    ''' <summary>
    ''' Saves picture at FilePath in the picture's own format. Image.Save hands the path to the native
    ''' graphics library, which does not translate the program's "\" separators on a system whose
    ''' separator is "/", so the path is given in the form of the system it runs on.
    ''' </summary>
    Public Sub SaveImageFile(ByVal picture As System.Drawing.Image, ByVal FilePath As String)
        picture.Save(FilePath.Replace("\"c, IO.Path.DirectorySeparatorChar))
    End Sub

    ''' <summary>
    ''' Returns an image read from sFile without leaving sFile open: the bytes are copied into
    ''' memory and the image is built from a MemoryStream. When the file is missing, or IsFileOpen
    ''' reports that it cannot be opened exclusively, missing.gif from the Images folder is returned
    ''' instead.
    ''' </summary>
    Public Function GetImageFromFile(ByVal sFile As String) As System.Drawing.Image
        'Sets up some variables to use. 
        ' This will read the ImageFile into a system.drawing.Image object
        Dim ImageAsBytes As Byte()
        Dim oFileStream As System.IO.FileStream
        Dim oMemoryStream As System.IO.MemoryStream
        Dim mImage As System.Drawing.Image

        'Try to read the file. Here we READ the file using a FileStream Object.
        'This is important so it doesn't get locked by just opening it. 
        If My.Computer.FileSystem.FileExists(sFile) = False Then
            sFile = UserProjectsFolder & "\Resources\Images\missing.gif"
            ' Image.FromFile keeps missing.gif open until the returned image is disposed, so
            ' while it is shown missing.gif itself cannot be replaced. This call throws when
            ' missing.gif is absent; mustBeThereFiles is what writes it into the Images
            ' folder. The path goes to the native graphics library in the system's own form.
            Dim mImagenot As System.Drawing.Image = System.Drawing.Image.FromFile((UserProjectsFolder & "\Resources\Images\missing.gif").Replace("\"c, IO.Path.DirectorySeparatorChar))
            GetImageFromFile = mImagenot
            Exit Function
        End If
        ' IsFileOpen returns True when it could open the file with no sharing, that is, when
        ' nothing else holds it. False means the file is locked or unreadable, and the user has
        ' already seen a message from IsFileOpen.
        Dim FileOpenTest As Boolean = IsFileOpen(sFile)
        If FileOpenTest = False Then
            ' This path also loads missing.gif with FromFile, so missing.gif stays open while the
            ' returned image is in use, and the call throws if missing.gif is absent.
            sFile = UserProjectsFolder & "\Resources\Images\missing.gif"
            Dim mImagenot As System.Drawing.Image = System.Drawing.Image.FromFile((UserProjectsFolder & "\Resources\Images\missing.gif").Replace("\"c, IO.Path.DirectorySeparatorChar))
            GetImageFromFile = mImagenot
            Exit Function
        End If
        ' FileStream with only mode and access uses FileShare.Read; if another process has opened
        ' the file since the check above, this call throws.
        oFileStream = New System.IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read)
        'First set the ImageByas() to the number of bytes in the file
        ReDim ImageAsBytes(Convert.ToInt32(oFileStream.Length))
        'Then TRY to read those bytes from the FileStream to the Bytes() array. 
        'This should leave a copy of the Image in the Bytes() array.
        oFileStream.Read(ImageAsBytes, 0, Convert.ToInt32(oFileStream.Length))
        'Now close the FIleStream so there are no alocks on the file
        oFileStream.Close()
        ' The file is released here, before the image is decoded; from this point only the byte
        ' array is used.
        oFileStream.Dispose()
        'Now using the Bytes() array, create a memory stream from the array.
        oMemoryStream = New System.IO.MemoryStream(ImageAsBytes)
        'Finally create an Image from the MemoryStream. The mImage object will
        'be a copy of the image.
        mImage = System.Drawing.Image.FromStream(oMemoryStream)
        ' oMemoryStream is not closed. An image made with Image.FromStream needs its stream for as
        ' long as the image is used, and closing it can make later drawing or saving fail.
        Return mImage
    End Function

    ''' <summary>
    ''' Writes Text to temp.xml in the projects folder, replacing the earlier one; the path is not
    ''' recorded anywhere.
    ''' </summary>
    Public Function SaveXMLTempFile(ByVal Text As String) As String

        Dim FileName As String
        Dim MyQuizChoiceFolder As String

        'This saves the display xml file'
        ' Get path information
        MyQuizChoiceFolder = UserProjectsFolder

        ' Prepare data for saving
        FileName = MyQuizChoiceFolder & "\temp.xml"

        ' Set the handle for the stream writer

        Dim FileflagWriter1 As New StreamWriter(FileName)
        FileflagWriter1.WriteLine(Text) ' Write the file
        FileflagWriter1.Close() ' Close the stream
        Return Nothing
    End Function
    ''' <summary>
    ''' Tries to open fileIdent for reading with FileShare.None, which succeeds only if no other
    ''' handle to the file is open; True therefore means the file is free. On an IOException, which
    ''' includes a missing file or folder, it shows a German or English explanation with the system
    ''' message and returns False. Any other exception, such as access denied, shows a generic
    ''' message and also returns False.
    ''' </summary>
    Public Function IsFileOpen(ByVal fileIdent As String) As Boolean
        Dim value As String = fileIdent
        Try
            Dim FileLoc As System.IO.FileStream
            FileLoc = System.IO.File.Open(value, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
            FileLoc.Close()
            FileLoc.Dispose()
            FileLoc = Nothing
            Return True
        Catch ioex As IOException
            Dim errstr As String = ""
            Dim captionstr As String = ""
            ' Only the exact code "de" selects German; every other value of LangChoiceInterface
            ' gets the English text.
            If LangChoiceInterface = "de" Then
                errstr = "Es ist im Moment nicht möglich das Bild zu importieren. " & vbNewLine & "Bitte prüfen Sie ob die vorhandene Datei schon geöffnet" & vbNewLine & "oder mit Schreibschutz gespeichert ist." & vbNewLine & "Sie können auch versuchen das vorhandene Bild zuerst zu löschen und dann den Vorgang wiederholen." & vbNewLine & vbNewLine & _
                "Die Fehlermeldung lautet:"
                captionstr = "Fehler bei Eröffnung des Bildes"
            Else
                'Format the path
                errstr = "There was an error while copying the image file to your resource image folder. " & vbNewLine & _
                "Please verify that the existing image is not opened by any other programs" & vbNewLine & _
                "and that the read only attribute is not set." & vbNewLine & _
                "Alternatively you can delete the existing file manually and then try again" & vbNewLine & _
                "to include your new image." & vbNewLine & _
                vbNewLine & _
                "The error description is:"
                captionstr = "Error opening image file"
            End If
            ' MsgBox is modal, so the caller waits until the user closes it before False comes
            ' back.
            MsgBox(errstr & vbNewLine & ioex.Message, MsgBoxStyle.OkOnly, captionstr)
            Return False
        Catch ex As Exception
            MessageBox.Show("Unknown error occured" + System.Environment.NewLine + ex.Message)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Writes the full embedded sound set to the Sounds folder, replacing files already there,
    ''' using the same names and steps as the sound part of FirstorNewRun. The folder must exist,
    ''' and mustBeThereFiles creates it before calling. The function has no As clause, so it returns
    ''' an Object: True, unless the camera write throws.
    ''' </summary>
    Public Function MySoundFiles()
        'Code for sound resources
        Dim imgStream As IO.Stream
        imgStream = My.Resources.cuckoo


        Dim imgs As Byte()
        ' One FileStream variable serves every file; each block assigns a new stream before
        ' writing.
        Dim fs13 As FileStream
        Try
            imgStream = My.Resources.cuckoo
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\cuckoo.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.bonus
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\bonus.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try

        ' As in FirstorNewRun, camera.wav is written outside a Try, so an error here propagates
        ' out of this function and the remaining sounds are not written.
        imgStream = My.Resources.camera
        imgs = New Byte(imgStream.Length) {}

        imgStream.Read(imgs, 0, Int(imgStream.Length))


        fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\camera.wav", FileMode.Create)
        With fs13
            .Write(imgs, 0, imgs.Length)
            .Close()
            .Dispose()
        End With
        Try
            imgStream = My.Resources.car
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\car.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With

        Catch

        End Try

        Try

            imgStream = My.Resources.cash
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\cash.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try

        Try


            imgStream = My.Resources.cavalry
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\cavalry.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch

        End Try
        Try

            imgStream = My.Resources.chimes
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\chimes.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.creak
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\creak.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.ding
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\ding.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.doorbell
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\doorbell.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.drive
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\drive.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try


            ' doorbell.wav is written again here, as in FirstorNewRun; the second write replaces
            ' the first with identical bytes.
            imgStream = My.Resources.doorbell
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\doorbell.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try


            imgStream = My.Resources.drum
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\drum.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            ' _end is the resource for end.wav; the generated resource class adds the underscore
            ' because End is reserved.
            imgStream = My.Resources._end
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\end.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.evilaff
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\evilaff.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.explode
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\explode.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.glass
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\glass.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.gong
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\gong.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch

        End Try
        Try

            imgStream = My.Resources.good
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\good.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.gun
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\gun.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.kiss
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\kiss.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            ' luja.wav is the marker that mustBeThereFiles checks; once this write succeeds, later
            ' checks skip this whole function.
            imgStream = My.Resources.luja
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\luja.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.magun
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\magun.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.moo
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))

            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\moo.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.no
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\no.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try
            imgStream = My.Resources.phone
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\phone.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.ringout
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\ringout.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.scream
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\scream.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.sheep
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\sheep.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.snore
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\snore.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.tt
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\tt.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.whoosh
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\whoosh.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.wow
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\wow.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try
        Try

            imgStream = My.Resources.zish
            imgs = New Byte(imgStream.Length) {}

            imgStream.Read(imgs, 0, Int(imgStream.Length))


            fs13 = New FileStream(UserProjectsFolder + "\Resources\Sounds\zish.wav", FileMode.Create)
            With fs13
                .Write(imgs, 0, imgs.Length)
                .Close()
                .Dispose()
            End With
        Catch
        End Try

        ' True is returned even when some sounds were skipped by their empty Catch blocks.
        Return True

    End Function
End Module
