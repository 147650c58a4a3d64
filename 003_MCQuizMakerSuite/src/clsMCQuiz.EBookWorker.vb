' Runs the background job that turns the current quiz into an e-book. It clears leftover builder
' folders from the system temp folder, rebuilds UserTempFolder, generates the quiz page for the
' current program type, gathers the images and sounds beside it, and hands that folder to
' TACEBook.Create. The quiz path comes from bingo, and SaveOption 74 sends the output to an
' FTPUpload subfolder and records FTPQuizFilePath and FTPQuizFileName. Results go back through
' shared fields: EBookReturnValue holds the builder's outcome code, and BackGroundWorkerSuccess is
' set False on a failure after a progress report of 10.
Option Explicit On

Imports Scripting
Imports System.IO
Imports System.ComponentModel

Partial Public Class clsMCQuiz
    Implements mdlIQuiz.IMCQuiz
    'CC 024

#Region "BackgroundWorker EBook - Focussed"

    ''' <summary>
    ''' Runs in three guarded phases: a temp sweep whose errors are ignored, then setup and page
    ''' generation, then asset copying and the build. An exception in either of the last two ends
    ''' the job with a message.
    ''' </summary>
    Private Sub EBookWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles EBookWorker.DoWork

        Dim index As Integer
        Dim counter As Integer
        Dim strPath As String
        Dim strSourceFolderPath As String
        Dim strQuizName As String
        Dim strHTMLFilePath As String
        Dim strFileName As String
        Dim strSource As String
        Dim strStarter As String
        Dim strArryStringArray() As String = Nothing
        Dim strSourceFile As String
        Dim objFso As FileSystemObject

        Dim uEbookPath As String
        Dim uFilePath As String
        uEbookPath = ""

        ' bingo is the quiz's source file path. For example, C:\Q\math.mcq gives the quiz name
        ' math and the folder C:\Q.
        strSourceFile = bingo
        objFso = New FileSystemObjectClass
        strQuizName = objFso.GetBaseName(strSourceFile)
        strSourceFolderPath = objFso.GetParentFolderName(strSourceFile)
        strHTMLFilePath = strSourceFolderPath & "\" & strQuizName & ".html"

        Dim folderSpec As Object = System.IO.Path.GetTempPath()

        counter = 0
        'Allocate the source string
        strSource = Application.StartupPath & "multiple choice.exe"

        'Look for the source folders
        Dim files As String() = IO.Directory.GetFiles(CType(folderSpec,
        String))
        Try
            'If folder exists then try to find the folders
            If objFso.FolderExists(folderSpec) Then

                'Loop through all sub folders
                strArryStringArray = System.IO.Directory.GetDirectories(CType(folderSpec, String))
                ' A folder is removed only when both TTEbook and tac occur somewhere in its full
                ' path. A folder that cannot be deleted is skipped, so the sweep goes on with the
                ' rest.
                For Each strSource In strArryStringArray
                    'Allocate the temporary string
                    strStarter = strSource
                    'If tac folder found then delete it
                    If InStr(strStarter, "TTEbook") <> 0 And InStr(strStarter, "tac") <> 0 Then
                        counter = counter + 1
                        Try
                            objFso.DeleteFolder(strStarter, True)
                        Catch
                        End Try
                    End If
                Next

                strArryStringArray = New System.String(0) {}
                strArryStringArray = Nothing
            End If
        Catch
        End Try

        Try

            ' UserTempFolder is deleted and recreated so no file from an earlier build ends up in
            ' this e-book. With force False, DeleteFolder fails on read-only content, and that
            ' failure lands in the catch below and ends the job.
            RemoveWriteProtection()

            If objFso.FolderExists(UserTempFolder) Then
                objFso.DeleteFolder(UserTempFolder, False)
            End If
            objFso.CreateFolder(UserTempFolder)

            strStarter = UserProjectsFolder

            strFileName = strStarter & "\temp.html"
            Dim tmpSaveOption As Integer
            ' SaveOption is held at 8 only while the page generator runs. It is put back
            ' afterwards because the value 74 is checked again to choose the output location.
            tmpSaveOption = SaveOption
            SaveOption = 8

            ' Only the generator matching m_ProgramType runs. If the type matches none of the
            ' four, no page is made, and the later copy of temp.html takes whatever file is there
            ' or fails if there is none.
            If m_ProgramType = PROGRAM_TYPE.ProgramQuiz Then
                MCQuizObj.makeHTML("hallo")
            End If

            If m_ProgramType = PROGRAM_TYPE.ProgramSinglePage Then
                MCQuizObj.makeSinglePageHTML("hallo")
            End If


            If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
                MCQuizObj.makeRevisionHTML("hallo")
            End If

            If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
                MCQuizObj.makePlaytimeHTML("hallo")
            End If

            ' When ReleaseMe is False, the job stops after page generation, with nothing copied
            ' and no e-book built.
            If ReleaseMe = False Then
                Exit Sub
            Else
                SaveOption = tmpSaveOption

                If SaveOption = 74 Then

                    ' For FTP output, the base name of StripHTML's result plus .exe becomes
                    ' FTPQuizFileName. The folder UserTempFolder\FTPUpload\, with its trailing
                    ' backslash, becomes FTPQuizFilePath, and it lies inside the folder the
                    ' builder later packs.
                    uEbookPath = StripHTML(strSourceFile)
                    strQuizName = objFso.GetBaseName(uEbookPath)
                    strSourceFolderPath = objFso.GetParentFolderName(uEbookPath)
                    strHTMLFilePath = UserTempFolder & "\FTPUpload\"
                    FTPQuizFilePath = strHTMLFilePath
                    If Not objFso.FolderExists(strHTMLFilePath) Then
                        objFso.CreateFolder(strHTMLFilePath)
                    End If

                    strSourceFolderPath = UserTempFolder & "\FTPUpload\"
                    strHTMLFilePath = strSourceFolderPath & strQuizName & ".exe"
                    FTPQuizFileName = strQuizName & ".exe"

                End If

            End If

        Catch ex As Exception
            ' A setup failure reports progress 10, waits 100 ms, shows the exception text and
            ' marks the run failed. No e-book is built after this.
            EBookWorker.ReportProgress(10)
            Threading.Thread.Sleep(100)
            MsgBox(ex.Message)
            BackGroundWorkerSuccess = False
            Exit Sub

        End Try
        ' The page from temp.html in the projects folder becomes index.html in the e-book folder.
        ' Every asset below is copied flat under its bare file name with overwrite on, so two
        ' assets with the same name from different folders leave only the last one.
        Try

            'Set the source file name and path
            objFso.CopyFile(strFileName, (UserTempFolder + "\index.html"), True)
            strHTMLFilePath = UserTempFolder
            'First the images
            For index = 0 To UBound(m_Images)
                'Get the image path
                strPath = m_Images(index).Path
                ' Entries that are empty or read none in any case have no image and are skipped.
                If LCase(strPath) <> "none" And strPath <> vbNullString Then
                    'Get mediatype
                    uFilePath = GetMediaType(strPath)
                    'Check if there's media
                    If uFilePath <> "ok" Then
                        'Correct the path
                        strPath = Mid(strPath, 1, Len(strPath) - 8)
                        ' When GetMediaType returns anything but ok, the path's last 8 characters
                        ' are replaced by the returned text. For example, a 20-character path
                        ' keeps its first 12 characters and then gets that text.
                        strPath = strPath & uFilePath
                    End If

                    strFileName = UserProjectsFolder & "\" & strPath
                    ' The copy reads strPath as stored in m_Images, after any correction, and not
                    ' the projects-folder path in strFileName.
                    objFso.CopyFile(strPath, (UserTempFolder + "\" & objFso.GetFileName(strPath)), True)
                End If
            Next

            'Correct the path for the background image
            strPath = m_BackgroundImage
            ' The values none and silver mean no background file is copied. If the named file is
            ' missing, m_BackgroundImage itself is changed to the full f.gif path, so later uses
            ' of the field see that fallback.
            If strPath <> "" And LCase(strPath) <> "none" And strPath <> "silver" Then
                strFileName = UserProjectsFolder & "\" & strPath
                If objFso.FileExists(strFileName) Then
                    objFso.CopyFile(strFileName, (UserTempFolder + "\" & objFso.GetFileName(strPath)), True)
                Else
                    m_BackgroundImage = UserProjectsFolder & "\Resources\Images\f.gif"
                    objFso.CopyFile(m_BackgroundImage, (UserTempFolder + "\" & objFso.GetFileName(m_BackgroundImage)), True)
                End If

            End If

            ' When PropertiesImages is Nothing, this step is skipped. Names in it are taken
            ' relative to Resources\Images.
            If IsNothing(PropertiesImages) Then
            Else
                For index = 0 To UBound(PropertiesImages)
                    'Get the image path
                    strPath = PropertiesImages(index)
                    If strPath <> "" And strPath <> vbNullString Then
                        'Correct for non-existing image
                        If Not objFso.FileExists(UserProjectsFolder & "\Resources\Images\" & strPath) Then
                            ' A name with no file behind it is replaced by missing.gif. Copies are
                            ' stored under the lower-case name, so Logo.GIF arrives as logo.gif.
                            strPath = "missing.gif"
                        End If
                        strFileName = UserProjectsFolder & "\Resources\Images\" & strPath
                        strPath = LCase(strPath)
                        objFso.CopyFile(strFileName, (UserTempFolder + "\" & strPath), True)
                    End If
                Next
            End If

            ' Playtime pages get this fixed set of images. If any one is absent, CopyFile raises
            ' and the job ends through the catch below.
            If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
                strFileName = UserProjectsFolder & "\Resources\Images\1a.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\1a.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\2a.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\2a.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\3a.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\3a.gif"), True)

                strFileName = UserProjectsFolder & "\Resources\Images\bulb.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\bulb.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\money2.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\money2.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\p1.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\p1.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\p2.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\p2.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\p3.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\p3.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\p4.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\p4.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\p5.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\p5.gif"), True)

                strFileName = UserProjectsFolder & "\Resources\Images\play1.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\play1.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\play2.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\play2.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\quest.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\quest.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\w1.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\w1.gif"), True)

                strFileName = UserProjectsFolder & "\Resources\Images\w2.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\w2.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\w3.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\w3.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\w4.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\w4.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\w5.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\w5.gif"), True)
                strFileName = UserProjectsFolder & "\Resources\Images\w6.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\w6.gif"), True)

                strFileName = UserProjectsFolder & "\Resources\Images\img6.gif"
                objFso.CopyFile(strFileName, (UserTempFolder + "\img6.gif"), True)
            End If

            ' Revision pages also get the four scroller images.
            If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
                Dim scroll As String

                scroll = UserProjectsFolder + "\Resources\Images\scroller_up.gif"
                objFso.CopyFile(scroll, (UserTempFolder + "\scroller_up.gif"), True)
                scroll = UserProjectsFolder + "\Resources\Images\scroller_up_button.gif"
                objFso.CopyFile(scroll, (UserTempFolder + "\scroller_up_button.gif"), True)
                scroll = UserProjectsFolder + "\Resources\Images\scroller_down.gif"
                objFso.CopyFile(scroll, (UserTempFolder + "\scroller_down.gif"), True)
                scroll = UserProjectsFolder + "\Resources\Images\scroller_down_button.gif"
                objFso.CopyFile(scroll, (UserTempFolder + "\scroller_down_button.gif"), True)

            End If


            ' These images, and tt.wav below, are copied for every program type. A missing one
            ' ends the job through the catch.
            strFileName = UserProjectsFolder & "\Resources\Images\arrow1.gif"
            objFso.CopyFile(strFileName, (UserTempFolder + "\arrow1.gif"), True)
            strFileName = UserProjectsFolder & "\Resources\Images\correct.gif"
            objFso.CopyFile(strFileName, (UserTempFolder + "\correct.gif"), True)
            strFileName = UserProjectsFolder & "\Resources\Images\incorrect.gif"
            objFso.CopyFile(strFileName, (UserTempFolder + "\incorrect.gif"), True)
            strFileName = UserProjectsFolder & "\Resources\Images\f.gif"
            objFso.CopyFile(strFileName, (UserTempFolder + "\f.gif"), True)
            strFileName = UserProjectsFolder & "\Resources\Images\missing.gif"
            objFso.CopyFile(strFileName, (UserTempFolder + "\missing.gif"), True)
            strFileName = UserProjectsFolder & "\Resources\Images\info.gif"
            objFso.CopyFile(strFileName, (UserTempFolder + "\info.gif"), True)

            ' strStarter still holds UserProjectsFolder from the setup block, so the sounds are
            ' read relative to the projects folder.
            strFileName = strStarter & "\Resources\Sounds\tt.wav"
            objFso.CopyFile(strFileName, (UserTempFolder + "\tt.wav"), True)

            'Now the sounds
            If m_SoundOne <> "" And LCase(m_SoundOne) <> "none" Then
                ' Each sound is copied only when it is set and does not read none in any case. Its
                ' path is relative to the projects folder.
                strFileName = strStarter & "\" & m_SoundOne
                objFso.CopyFile(strFileName, (UserTempFolder + "\" & objFso.GetFileName(strFileName)), True)
            End If
            If m_SoundTwo <> "" And LCase(m_SoundTwo) <> "none" Then
                strFileName = strStarter & "\" & m_SoundTwo
                objFso.CopyFile(strFileName, (UserTempFolder + "\" & objFso.GetFileName(strFileName)), True)
            End If

            'set path to target project delivery via eBook
            strSource = Application.StartupPath + "Multiple Choice.exe"

            Dim fileAdded As New FileInfo(strSource)

            ' Extra files placed in Resources\MyEBook\AddFiles are added when that folder exists.
            ' An error on one file is swallowed, so the others are still tried.
            If My.Computer.FileSystem.DirectoryExists(UserProjectsFolder + "\Resources\MyEBook\AddFiles") Then
                Dim files3 As String() = IO.Directory.GetFiles(UserProjectsFolder + "\Resources\MyEBook\AddFiles")

                For Each foundFile As String In files3

                    Try

                        If objFso.FileExists(foundFile) Then
                            fileAdded = New FileInfo(foundFile)
                            ' Clearing the ReadOnly bit on the source leaves that file writable
                            ' before it is copied.
                            fileAdded.Attributes = fileAdded.Attributes And Not FileAttributes.ReadOnly

                            ' The match is a substring test on the lower-cased full path, not an
                            ' extension check. So photo.JPG and a.gif.txt both match, while
                            ' photo.png does not.
                            If InStr(LCase(foundFile), LCase(".gif")) Then
                                objFso.CopyFile(foundFile, (UserTempFolder + "\" & objFso.GetFileName(foundFile)), True)
                            End If
                            If InStr(LCase(foundFile), LCase(".jpeg")) Then
                                objFso.CopyFile(foundFile, (UserTempFolder + "\" & objFso.GetFileName(foundFile)), True)
                            End If
                            If InStr(LCase(foundFile), LCase(".jpg")) Then
                                objFso.CopyFile(foundFile, (UserTempFolder + "\" & objFso.GetFileName(foundFile)), True)
                            End If

                        End If
                    Catch
                    End Try
                Next
                ReDim files3(0)
                files3(0) = Nothing

                files3 = Nothing

            End If

            Dim objEBooker As New TorneNor.EBookCreator.TACEBook()

            ' For FTP output, the builder targets UserTempFolder\FTPUpload under the file name of
            ' the stripped path. Otherwise it targets the quiz's own folder and file name, for
            ' example C:\Q and math.mcq.
            If SaveOption = 74 Then
                strSourceFile = UserTempFolder & "\FTPUpload\" & objFso.GetFileName(uEbookPath)
            End If

            ' The arguments are the packed content folder, the target folder, the target file
            ' name, the program folder, the system temp folder and a final True flag.
            objEBooker.Create(UserTempFolder, objFso.GetParentFolderName(strSourceFile), objFso.GetFileName(strSourceFile), Application.StartupPath, System.IO.Path.GetTempPath(), True)

            ' Success sets 0. On failure, 1 is set first, and the Select below always replaces it,
            ' since every branch, including Case Else, assigns a value.
            If objEBooker.EBookError.CreationStatus = True Then

                EBookReturnValue = 0
            End If

            If objEBooker.EBookError.CreationStatus = False Then
                EBookReturnValue = 1

                ' A builder failure follows the same path as an exception: progress 10, a 100 ms
                ' wait and BackGroundWorkerSuccess set False. The job still runs on to Reset
                ' afterwards.
                EBookWorker.ReportProgress(10)
                Threading.Thread.Sleep(100)
                BackGroundWorkerSuccess = False

                Dim frmMessage As New MessageFormOK

                ' Each of the builder's error codes maps to this program's code of the same name, and
                ' any other number to 14.
                Select Case objEBooker.EBookError.ErrorNumber
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.DestinationPathDoesNotExist
                        EBookReturnValue = EBookCreatorResults.DestinationPathDoesNotExist
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.EBookDllFilesNotFound
                        EBookReturnValue = EBookCreatorResults.EBookDllFilesNotFound
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.FileDoesNotExist
                        EBookReturnValue = EBookCreatorResults.FileDoesNotExist
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.FilenameZeroLength
                        EBookReturnValue = EBookCreatorResults.FilenameZeroLength
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.MissingArgument
                        EBookReturnValue = EBookCreatorResults.MissingArgument
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.NoError
                        EBookReturnValue = EBookCreatorResults.NoError
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.PathDoesNotExist
                        EBookReturnValue = EBookCreatorResults.PathDoesNotExist
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.ReadError
                        EBookReturnValue = EBookCreatorResults.ReadError
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.RenameFolderDoesNotExist
                        EBookReturnValue = EBookCreatorResults.RenameFolderDoesNotExist
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.SourcePathDoesNotExist
                        EBookReturnValue = EBookCreatorResults.SourcePathDoesNotExist
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.UnknownError
                        EBookReturnValue = EBookCreatorResults.UnknownError
                    Case TorneNor.EBookCreator.TACEBook.EBookErrorCodes.WriteError
                        EBookReturnValue = EBookCreatorResults.WriteError
                    Case Else
                        EBookReturnValue = 14

                End Select

            End If

            objEBooker = Nothing
            objEBooker = Nothing

            ' Reset runs only when this phase raised nothing, whether or not the builder reported
            ' success.
            Reset()



        Catch ex As Exception
            EBookWorker.ReportProgress(10)
            Threading.Thread.Sleep(100)

            ' Permission errors get a message about the export location. Any other exception shows
            ' its own text, and both cases end the run marked as failed.
            If IsPermissionDenied(ex) Then


                MsgBox("The folder you have chosen or one of its sub-folders is either write protected or you do not have the necessary user priveleges to use it as a quiz export location." & vbCrLf & "Please check or select an alternatice destination for your quiz.", MsgBoxStyle.Information, "Multiple Choice Quiz Maker")

            Else
                MsgBox(ex.Message)
            End If

            BackGroundWorkerSuccess = False
            Exit Sub

        End Try

    End Sub

#End Region

End Class 'clsMCQuiz
