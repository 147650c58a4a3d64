' Exports the quiz in three ways, as PHP, as a single ebook and as an ebook collection folder,
' each by running a BackgroundWorker synchronously from the caller's point of view. Each method
' shows a splash form, stores FilePath in bingo, tags WhichBackgroundWorker with its own number
' (1, 2 or 5) and passes FilePath to RunWorkerAsync. It then pumps Windows messages until IsBusy
' turns False and resets the tag to 0. Results come back through shared fields such as
' BackGroundWorkerSuccess, EBookReturnValue and ReleaseMe. The collection export then fills
' Resources\MyEBook with the generated page and every image and sound it references.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Windows.Forms
Imports System.ComponentModel

Partial Public Class clsMCQuiz
	Implements mdlIQuiz.IMCQuiz

    ''' <summary>
    ''' Returns True whatever the worker leaves in BackGroundWorkerSuccess, so callers cannot learn
    ''' of a failed PHP export from the return value.
    ''' </summary>
    Public Function SaveAsPHP(ByVal FilePath As String) As Boolean

        Dim PHPSpot As String
        Dim fpName As String
        Dim TempDirectory As String
        Dim TempPath As String
        Dim parentPath As String
        Dim baseName As String
        Dim fp As Scripting.FileSystemObject

        fp = New Scripting.FileSystemObject

        ' GetBaseName drops folder and extension, so "C:\Quiz\test.exe" gives "test", with parent
        ' "C:\Quiz" and PHPSpot "C:\Quiz\test.php".
        baseName = fp.GetBaseName(FilePath)
        parentPath = fp.GetParentFolderName(FilePath)

        PHPSpot = parentPath & "\" & baseName & ".php"

        fpName = UserProjectsFolder
        TempDirectory = fpName
        TempPath = TempDirectory & "\temp.html"
        ' bingo and the worker argument both carry FilePath and are set before RunWorkerAsync, so
        ' both are in place once the worker starts.
        bingo = FilePath


        ' The splash stays open for the whole export, because the DoEvents loop below keeps its
        ' messages flowing while the worker runs.
        splash = New frmSplashGeneral
        splash.Show()

        phpWorker = New System.ComponentModel.BackgroundWorker

        ' WhichBackgroundWorker holds 1 only between here and the reset after the wait loop, so
        ' anything reading it sees which export is in progress.
        WhichBackgroundWorker = 1
        ' start an asynchronous operation.
        phpWorker.WorkerReportsProgress = True
        phpWorker.WorkerSupportsCancellation = True

        ' Set to True before the run so that only the worker can turn it False; the stale value
        ' from an earlier export must not leak in.
        BackGroundWorkerSuccess = True


        ' RunWorkerAsync raises DoWork on a thread-pool thread with FilePath as its argument, and
        ' returns at once.
        phpWorker.RunWorkerAsync(FilePath)


        ' Busy-waits with DoEvents so this method does not return until the worker finishes, while
        ' the UI thread still handles paint, progress and completion messages.
        Do While phpWorker.IsBusy = True
            System.Windows.Forms.Application.DoEvents()
        Loop

        WhichBackgroundWorker = 0
        splash.Close()
        phpWorker.CancelAsync()
        phpWorker.Dispose()

        ' Copies the flags only when they are True, so an earlier True in m_SubmitResults or
        ' CGIMailerSet is never cleared here.
        If SubmitQuizResults = True Then
            m_SubmitResults = True
        End If

        If SubmitQuizResultsCGI Then
            CGIMailerSet = True
        End If

        Return True

    End Function
    ''' <summary>
    ''' Returns True on success, False (the Boolean default) when the user declines truncation or
    ''' the worker reports failure, and shows a localized message for any nonzero EBookReturnValue.
    ''' </summary>
    Public Function SaveAsEBook(ByVal FilePath As String) As Boolean

        Dim EBookSpot As String
        Dim fpName As String
        Dim TempDirectory As String
        Dim TempPath As String
        Dim parentPath As String
        Dim baseName As String
        Dim fp As Scripting.FileSystemObject

        Dim Message1 As MessageForm


        fp = New Scripting.FileSystemObject

        ' UBound is the last index, so a value above 149 means more than 150 questions; with
        ' UBound 150 there are 151 questions and the prompt appears.
        If m_ProgramType = WizardType.QuizRevision And UBound(m_Question) > 149 Then
            Dim ReplyMsg As MsgBoxResult = _
               MsgBox("The Revision template can only contain a maximum of 150 questions. For display purposes" _
                     & ", your quiz will be shortened. Is this ok?" _
                     , MsgBoxStyle.YesNo)
            If ReplyMsg = vbNo Then
                ' Nothing converts to False in a Boolean function, so declining aborts before any
                ' file is touched.
                Return Nothing
            End If
        End If


        baseName = fp.GetBaseName(FilePath)
        parentPath = fp.GetParentFolderName(FilePath)

        EBookSpot = parentPath & "\" & baseName & ".html"

        bingo = FilePath

        BackGroundWorkerSuccess = True


        splash = New frmSplashGeneral
        splash.Show()

        ' Deletes an existing output file before the worker runs; passing True as the second
        ' argument also removes read-only files.
        If fp.FileExists(FilePath) = True Then
            fp.DeleteFile(FilePath, True)
        End If


        EBookWorker = New System.ComponentModel.BackgroundWorker

        ' Tag 2 marks the single-ebook worker for the duration of the run.
        WhichBackgroundWorker = 2
        bingo = FilePath
        ' start an asynchronous operation.
        EBookWorker = New System.ComponentModel.BackgroundWorker

        EBookWorker.WorkerReportsProgress = True
        EBookWorker.WorkerSupportsCancellation = True

        EBookWorker.RunWorkerAsync(FilePath)

        Do While EBookWorker.IsBusy = True
            System.Windows.Forms.Application.DoEvents()
        Loop

        WhichBackgroundWorker = 0

        ' A nonzero EBookReturnValue selects which message is shown; each case passes
        ' InterfaceChange a resource key plus the label's current text.
        If EBookReturnValue <> 0 Then

            splash.Close()
            EBookWorker.CancelAsync()
            EBookWorker.Dispose()

            Dim Message2 As MessageFormOK

            Message2 = New MessageFormOK

            Select Case EBookReturnValue


                Case EBookCreatorResults.DestinationPathDoesNotExist
                    Message2.Label1.Text = InterfaceChange("DestinationPathDoesNotExist.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.EBookDllFilesNotFound
                    Message2.Label1.Text = InterfaceChange("EBookDllFilesNotFound.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.FileDoesNotExist
                    Message2.Label1.Text = InterfaceChange("FileDoesNotExist.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.FilenameZeroLength
                    Message2.Label1.Text = InterfaceChange("FilenameZeroLength.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.MissingArgument
                    Message2.Label1.Text = InterfaceChange("MissingArgument.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.NoError
                    Message2.Label1.Text = InterfaceChange("NoError.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.PathDoesNotExist
                    Message2.Label1.Text = InterfaceChange("PathDoesNotExist.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.ReadError
                    Message2.Label1.Text = InterfaceChange("ReadError.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.RenameFolderDoesNotExist
                    Message2.Label1.Text = InterfaceChange("RenameFolderDoesNotExist.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.SourcePathDoesNotExist
                    Message2.Label1.Text = InterfaceChange("SourcePathDoesNotExist.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.UnknownError
                    Message2.Label1.Text = InterfaceChange("UnknownError.Text", Message2.Label1.Text)
                    Message2.ShowDialog()

                Case EBookCreatorResults.WriteError
                    Message2.Label1.Text = InterfaceChange("WriteError.Text", Message2.Label1.Text)
                    Message2.ShowDialog()


                ' Any value outside the listed EBookCreatorResults members falls back to a fixed
                ' English message.
                Case Else
                    Message2.Label1.Text = "Unknown and unexpected error in the creation of the ebook"
                    Message2.ShowDialog()

            End Select


        End If

        ' Reached on both paths; after an error the splash was already closed above and is closed
        ' again here.
        splash.Close()


        ' Shrinks PropertiesImages to one empty entry so the next export starts without images
        ' left over from this one.
        If PropertiesImages IsNot Nothing Then
            ReDim PropertiesImages(0)
            PropertiesImages(0) = ""
        End If


        WhichBackgroundWorker = 0

        ' Exits with the default False when the worker cleared BackGroundWorkerSuccess, skipping
        ' the success message and the launch.
        If BackGroundWorkerSuccess = False Then
            Exit Function
        End If

        ' A run preview skips the success dialog and the offer to open the file.
        If SaveOption <> RunOrSave.RunPreview Then

            Message1 = New MessageForm
            Message1.Label1.Text = (InterfaceChange("WriteSuccess.Text", Message1.Label1.Text))
            Message1.ShowDialog()
            ' Yes on the message (FeedBack) asks for the ebook to be started.
            ShowEBook = mdlGlobals.FeedBack


            ' ShowEBook reflects the Yes answer stored in mdlGlobals.FeedBack; Shell then starts
            ' the written file minimized but focused.
            If ShowEBook = True Then
                System.Windows.Forms.Application.DoEvents()
                Shell(FilePath, AppWinStyle.MinimizedFocus)
            End If

        End If

        ' Resets Feedback after it has been read, so a later dialog starts from False.
        Feedback = False
        Return True


    End Function
    ''' <summary>
    ''' Builds Resources\MyEBook under UserProjectsFolder, holding the quiz page named after
    ''' FilePath's base name plus every image and sound the quiz uses. It returns False when the
    ''' worker leaves ReleaseMe False, and True otherwise.
    ''' </summary>
    Public Function SaveAsEBookCollection(ByVal FilePath As String) As Boolean

        Dim EBookSpot As String
        Dim fpName As String
        Dim TempDirectory As String
        Dim TempPath As String
        Dim parentPath As String
        Dim baseName As String
        Dim fp As Scripting.FileSystemObject

        Dim counter As Integer
        Dim holder As String
        Dim path As String
        Dim Media As String

        fp = New Scripting.FileSystemObject

        baseName = fp.GetBaseName(FilePath)
        parentPath = fp.GetParentFolderName(FilePath)

        EBookSpot = parentPath & "\" & baseName & ".html"
        ' Forces a save, so collection export never runs as a preview.
        SaveOption = RunOrSave.Save

        If fp.FileExists(FilePath) = True Then
            fp.DeleteFile(FilePath, True)
        End If

        splash = New frmSplashGeneral
        splash.Show()


        EBookCollectionWorker = New System.ComponentModel.BackgroundWorker

        ' Tag 5 marks the ebook-collection worker while it runs.
        WhichBackgroundWorker = 5
        bingo = FilePath

        ' start an asynchronous operation.

        EBookCollectionWorker.WorkerReportsProgress = True
        EBookCollectionWorker.WorkerSupportsCancellation = True

        BackGroundWorkerSuccess = True

        EBookCollectionWorker.RunWorkerAsync(FilePath)

        Do While EBookCollectionWorker.IsBusy = True
            System.Windows.Forms.Application.DoEvents()
        Loop


        WhichBackgroundWorker = 0
        EBookCollectionWorker.CancelAsync()
        EBookCollectionWorker.Dispose()

        ' ReleaseMe False after the worker finishes stops the export before any folder work; the
        ' function then returns False.
        If ReleaseMe = False Then
            splash.Close()
            Exit Function
        End If

        RemoveWriteProtection()


        ' Recreates UserTempFolder empty; with force False, DeleteFolder raises an error if it
        ' meets read-only content.
        If fp.FolderExists(UserTempFolder) Then
            fp.DeleteFolder(UserTempFolder, False)
        End If
        fp.CreateFolder(UserTempFolder)

        ' fpName equals UserProjectsFolder here, so later paths built from fpName point at the
        ' projects folder.
        fpName = UserProjectsFolder
        TempPath = fpName & "\temp.html"

        ' Exactly one generator runs for each of the four program types; any other type skips
        ' generation, but the copy below still reads temp.html.
        If m_ProgramType = WizardType.QuizNormal Then
            MCQuizObj.makeHTML("hallo")
        End If

        If m_ProgramType = WizardType.QuizSinglePage Then
            MCQuizObj.makeSinglePageHTML("hallo")
        End If

        If m_ProgramType = WizardType.QuizRevision Then
            MCQuizObj.makeRevisionHTML("hallo")
        End If

        If m_ProgramType = WizardType.QuizPlaytime Then
            MCQuizObj.makePlaytimeHTML("hallo")
        End If


        ' Copies the page from the projects folder's temp.html into MyEBook, renamed to the chosen
        ' base name with .html and overwriting any previous copy.
        fp.CopyFile(TempPath, UserProjectsFolder & "\Resources\MyEBook\" & baseName & ".html", True)


        EBookSpot = UserTempFolder

        ' Walks every m_Images entry; entries whose path is "none" in any case are skipped.
        For counter = 0 To UBound(m_Images)
            holder = m_Images(counter).Path

            If LCase(holder) <> "none" Then
                Media = GetMediaType(m_Images(counter).Path)
                ' GetMediaType returns "ok" when the path is usable as is; otherwise its result
                ' replaces the path's last 8 characters.
                If Media <> "ok" Then
                    ' For a 20-character path, the first 12 characters are kept and the returned
                    ' media string is appended.
                    holder = Mid(holder, 1, Len(holder) - 8)
                    holder = holder & Media
                End If

                ' A file that cannot be found is swapped for the placeholder f.gif, so the copy
                ' below never gets a missing source for this entry.
                If Not fp.FileExists(holder) Then
                    holder = UserProjectsFolder & "\Resources\Images\f.gif"
                End If
                path = UserProjectsFolder & "\" & holder

                fp.CopyFile(holder, UserProjectsFolder & "\Resources\MyEBook\" & fp.GetFileName(holder), True)
            End If

        Next counter

        ' PropertiesImages holds bare file names under Resources\Images; empty entries are
        ' skipped, and names whose file is missing are replaced by missing.gif.
        If IsNothing(PropertiesImages) = False Then


            For counter = 0 To UBound(PropertiesImages)
                holder = PropertiesImages(counter)

                If holder <> "" And holder <> Nothing Then
                    If Not fp.FileExists(UserProjectsFolder & "\Resources\Images\" & holder) Then
                        holder = "missing.gif"
                    End If
                    path = UserProjectsFolder & "\Resources\Images\" & holder
                    ' Only the destination name is lowercased; the source path keeps the original
                    ' case.
                    holder = LCase(holder)

                    fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\" & holder, True)

                End If

            Next counter

        End If

        holder = m_BackgroundImage

        ' The background image is copied only when it is set, not "none" in any case and not
        ' exactly "silver".
        If holder <> "" And LCase(holder) <> "none" And holder <> "silver" Then
            path = UserProjectsFolder & "\" & holder
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\" & fp.GetFileName(holder), True)
        End If

        ' Playtime pages need a fixed set of interface images, each copied from Resources\Images
        ' under the same name.
        If m_ProgramType = WizardType.QuizPlaytime Then

            path = UserProjectsFolder & "\Resources\Images\1a.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\1a.gif", True)

            path = UserProjectsFolder & "\Resources\Images\2a.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\2a.gif", True)

            path = UserProjectsFolder & "\Resources\Images\3a.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\3a.gif", True)

            path = UserProjectsFolder & "\Resources\Images\bulb.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\bulb.gif", True)

            path = UserProjectsFolder & "\Resources\Images\money2.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\money2.gif", True)

            path = UserProjectsFolder & "\Resources\Images\p1.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\p1.gif", True)

            path = UserProjectsFolder & "\Resources\Images\p2.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\p2.gif", True)

            path = UserProjectsFolder & "\Resources\Images\p3.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\p3.gif", True)

            path = UserProjectsFolder & "\Resources\Images\p4.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\p4.gif", True)

            path = UserProjectsFolder & "\Resources\Images\p5.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\p5.gif", True)

            path = UserProjectsFolder & "\Resources\Images\play1.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\play1.gif", True)

            path = UserProjectsFolder & "\Resources\Images\play2.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\play2.gif", True)

            path = UserProjectsFolder & "\Resources\Images\quest.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\quest.gif", True)

            path = UserProjectsFolder & "\Resources\Images\w1.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\w1.gif", True)

            path = UserProjectsFolder & "\Resources\Images\w2.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\w2.gif", True)

            path = UserProjectsFolder & "\Resources\Images\w3.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\w3.gif", True)

            path = UserProjectsFolder & "\Resources\Images\w4.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\w4.gif", True)

            path = UserProjectsFolder & "\Resources\Images\w5.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\w5.gif", True)

            path = UserProjectsFolder & "\Resources\Images\w6.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\w6.gif", True)

            path = UserProjectsFolder & "\Resources\Images\img6.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\img6.gif", True)

        End If

        ' Revision pages also need the four scroller images.
        If m_ProgramType = WizardType.QuizRevision Then

            path = UserProjectsFolder & "\Resources\Images\scroller_up.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\scroller_up.gif", True)

            path = UserProjectsFolder & "\Resources\Images\scroller_up_button.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\scroller_up_button.gif", True)

            path = UserProjectsFolder & "\Resources\Images\scroller_down.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\scroller_down.gif", True)

            path = UserProjectsFolder & "\Resources\Images\scroller_down_button.gif"
            fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\scroller_down_button.gif", True)

        End If

        ' These images and tt.wav are copied for every program type.
        path = UserProjectsFolder & "\Resources\Images\arrow1.gif"
        fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\arrow1.gif", True)

        path = UserProjectsFolder & "\Resources\Images\correct.gif"
        fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\correct.gif", True)

        path = UserProjectsFolder & "\Resources\Images\incorrect.gif"
        fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\incorrect.gif", True)

        path = UserProjectsFolder & "\Resources\Images\f.gif"
        fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\f.gif", True)

        path = UserProjectsFolder & "\Resources\Images\missing.gif"
        fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\missing.gif", True)

        path = UserProjectsFolder & "\Resources\Images\info.gif"
        fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\info.gif", True)

        path = fpName & "\Resources\Sounds\tt.wav"
        fp.CopyFile(path, UserProjectsFolder & "\Resources\MyEBook\tt.wav", True)


        ' Each sound is copied only when set and not "none"; the source is relative to
        ' UserProjectsFolder, and the copy keeps only the file name.
        If m_SoundOne <> "" And LCase(m_SoundOne) <> "none" And m_SoundOne <> Nothing Then
            path = fpName & "\" & m_SoundOne
            fp.CopyFile(UserProjectsFolder & "\" & m_SoundOne, UserProjectsFolder & "\Resources\MyEbook\" & fp.GetFileName(m_SoundOne), True)
        End If


        If m_SoundTwo <> "" And LCase(m_SoundTwo) <> "none" And m_SoundTwo <> Nothing Then
            path = fpName & "\" & m_SoundTwo
            fp.CopyFile(UserProjectsFolder & "\" & m_SoundTwo, UserProjectsFolder & "\Resources\MyEBook\" & fp.GetFileName(m_SoundTwo), True)
        End If

        ' FileSystem.Reset closes every file opened through the Visual Basic FileOpen functions.
        FileSystem.Reset()


        ' Clears PropertiesImages to a single empty entry so images do not carry over into the
        ' next export.
        If PropertiesImages IsNot Nothing Then
            ReDim PropertiesImages(0)
            PropertiesImages(0) = ""
        End If

        splash.Close()


        ' Assigning to the function name sets the True return value.
        SaveAsEBookCollection = True

    End Function

End Class
