' Packs a generated quiz page and the files it references into one temporary folder, then turns
' that folder into a single MHT archive. The work runs in a background worker's DoWork handler.
' Two helpers spot entries in m_Images whose stored path carries a media extension before a
' trailing image suffix, and URLDecode turns percent escapes back into characters. The handler
' empties the temp folder and has MCQuizObj write the HTML for the current program type. It then
' copies the page, images, background, fixed GIFs and sounds, and calls sCreateMHTMLFile last. An
' exception in either stage reports progress 10, shows a message and sets BackGroundWorkerSuccess
' to False.
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports MC_Quiz_Maker_Suite.mdlCoreText
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class clsMCQuiz
    Implements IMCQuiz

#Region "Deal with URL references"

    ''' <summary>
    ''' Replaces each percent sign and the two characters after it with the character whose code is
    ''' that hex value, so "a%20b" becomes "a b", while grrrr counts the replacements. If the two
    ''' characters are not hex digits, or fewer than two follow, CLng raises an exception.
    ''' </summary>
    Function URLDecode(ByVal grumpy As Long, ByVal Text As String) As String
        Dim Upto As Long
        Dim TheStr, ResultStr As String
        Dim grrrr As Long
        Dim TheChar As Integer
        TheStr = Text
        Upto = Len(Text)
        TheChar = 0
        ResultStr = TheStr
        'find first '%'
        TheChar = InStr(ResultStr, "%")
        While (TheChar > 0)
            grrrr = grrrr + 1
            ResultStr = Left(ResultStr, TheChar - 1) & ChrW(CLng("&H" & Mid(ResultStr, TheChar + 1, 2))) & Mid(ResultStr, TheChar + 3)
            ' The next search starts one past the replaced position, so a percent sign produced by
            ' decoding "%25" is not decoded again: "%2541" ends as "%41".
            TheChar = InStr(TheChar + 1, ResultStr, "%")
        End While
        Return ResultStr
    End Function

    ''' <summary>
    ''' Lower-cases the path and looks for a known media extension with a dot on each side, such as
    ''' ".mp3." in "song.mp3.gif". It returns that extension with its leading dot. The first match
    ''' in this order wins, and "ok" means no media extension was found. The match can occur
    ''' anywhere in the path, so a folder named "x.avi.y" also counts.
    ''' </summary>
    Function GetMediaType(ByVal PicID As String) As String
        Dim picExt As String
        If InStr(LCase(PicID), ".swf.") <> 0 Then
            picExt = ".swf"
        ElseIf (InStr(LCase(PicID), ".mov.") <> 0) Then
            picExt = ".mov"
        ElseIf (InStr(LCase(PicID), ".mid.") <> 0) Then
            picExt = ".mid"
        ElseIf (InStr(LCase(PicID), ".mp3.") <> 0) Then
            picExt = ".mp3"
        ElseIf (InStr(LCase(PicID), ".avi.") <> 0) Then
            picExt = ".avi"
        ElseIf (InStr(LCase(PicID), ".wpg.") <> 0) Then
            picExt = ".wpg"
        ElseIf (InStr(LCase(PicID), ".wmv.") <> 0) Then
            picExt = ".wmv"
        ElseIf (InStr(LCase(PicID), ".mp4.") <> 0) Then
            picExt = ".mp4"
        ElseIf (InStr(LCase(PicID), ".wav.") <> 0) Then
            picExt = ".wav"
        ElseIf (InStr(LCase(PicID), ".dat.") <> 0) Then
            picExt = ".dat"
        ElseIf (InStr(LCase(PicID), ".3gp.") <> 0) Then
            picExt = ".3gp"
        ElseIf (InStr(LCase(PicID), ".asf.") <> 0) Then
            picExt = ".asf"
        ElseIf (InStr(LCase(PicID), ".mpa.") <> 0) Then
            picExt = ".mpa"
        ElseIf (InStr(LCase(PicID), ".wma.") <> 0) Then
            picExt = ".wma"
        ElseIf (InStr(LCase(PicID), ".mpg.") <> 0) Then
            picExt = ".mpg"
        Else
            picExt = "ok"
        End If
        Return picExt
    End Function

    ''' <summary>
    ''' Scans every m_Images entry, skipping empty paths and "none" in any case, and returns the
    ''' media extension of the first entry that has one, or "ok" if none do. The incoming PicID
    ''' value is overwritten before use, so the result depends only on m_Images.
    ''' </summary>
    Function CheckMedia(ByVal PicID As String) As String
        Dim col As Integer
        Dim sta As String
        Dim picExt As String
        picExt = "ok"

        For col = 0 To UBound(m_Images)
            sta = m_Images(col).Path
            If LCase(sta) <> "none" And sta <> vbNullString Then
                PicID = sta

                If (InStr(LCase(PicID), ".swf.") <> 0) Then
                    picExt = ".swf"
                ElseIf (InStr(LCase(PicID), ".mov.") <> 0) Then
                    picExt = ".mov"
                ElseIf (InStr(LCase(PicID), ".mid.") <> 0) Then
                    picExt = ".mid"
                ElseIf (InStr(LCase(PicID), ".mp3.") <> 0) Then
                    picExt = ".mp3"
                ElseIf (InStr(LCase(PicID), ".avi.") <> 0) Then
                    picExt = ".avi"
                ElseIf (InStr(LCase(PicID), ".wpg.") <> 0) Then
                    picExt = ".wpg"
                ElseIf (InStr(LCase(PicID), ".wmv.") <> 0) Then
                    picExt = ".wmv"
                ElseIf (InStr(LCase(PicID), ".wma.") <> 0) Then
                    picExt = ".wma"
                ElseIf (InStr(LCase(PicID), ".mp4.") <> 0) Then
                    picExt = ".mp4"
                ElseIf (InStr(LCase(PicID), ".wav.") <> 0) Then
                    picExt = ".wav"
                ElseIf (InStr(LCase(PicID), ".dat.") <> 0) Then
                    picExt = ".dat"
                ElseIf (InStr(LCase(PicID), ".3gp.") <> 0) Then
                    picExt = ".3gp"
                ElseIf (InStr(LCase(PicID), ".asf.") <> 0) Then
                    picExt = ".asf"
                ElseIf (InStr(LCase(PicID), ".mpa.") <> 0) Then
                    picExt = ".mpa"
                ElseIf (InStr(LCase(PicID), ".mpg.") <> 0) Then
                    picExt = ".mpg"
                Else
                    picExt = "ok"
                End If
                ' Returning inside the loop stops at the first media entry, so later entries are
                ' never inspected.
                If picExt <> "ok" Then Return picExt
            End If
        Next
        Return picExt
    End Function

    ''' <summary>
    ''' Works in two guarded stages: the first produces the HTML and the second assembles and packs
    ''' it. A failure in the first stage exits before the second runs, and either failure leaves
    ''' BackGroundWorkerSuccess False.
    ''' </summary>
    Private Sub mhtWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles mhtWorker.DoWork
        Dim t As Integer
        Dim fs As New Scripting.FileSystemObject
        Dim strTempFolder As String
        Dim sSource As String
        Dim sDest As String
        Dim Picpath As String
        Dim strFileName As String
        Dim padFolder As String
        Dim strParentFolder As String
        Dim picExt As String

        sDest = bingo

        strFileName = fs.GetBaseName(sDest)
        strParentFolder = fs.GetParentFolderName(sDest)

        padFolder = strParentFolder & "\" & strFileName & ".html"

        Try
            RemoveWriteProtection()

            ' The temp folder is deleted with its contents and recreated, so only files copied in
            ' this run are present when it is packed into the MHT.
            If (fs.FolderExists(UserTempFolder) = True) Then
                fs.DeleteFolder(UserTempFolder, True)
            End If
            fs.CreateFolder(UserTempFolder)

            ' strTempFolder holds UserProjectsFolder, so temp.html here and the sounds copied
            ' later are both read from the projects folder.
            strTempFolder = UserProjectsFolder

            'create the html doc in the projects folder first
            sSource = strTempFolder & "\temp.html"

            ' One generator runs per program type, each passed the literal "hallo". If
            ' m_ProgramType matches none of these four values, nothing is generated, and the copy
            ' below takes any temp.html already present or raises if there is none.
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

            ' When ReleaseMe is False the handler returns after generation, which skips packaging
            ' and leaves BackGroundWorkerSuccess unchanged.
            If ReleaseMe = False Then Exit Sub

        Catch objException As Exception
            ' On failure the worker reports progress 10 and pauses 100 ms before showing the
            ' exception message, then marks the run unsuccessful through BackGroundWorkerSuccess.
            mhtWorker.ReportProgress(10)
            System.Threading.Thread.Sleep(100)

            MsgBox(objException.Message)
            BackGroundWorkerSuccess = False
            Exit Sub
        End Try

        Try
            ' The overwrite flag True on each CopyFile replaces a file already at the destination
            ' instead of raising an error.
            fs.CopyFile(sSource, UserTempFolder & "\temp.html", True)

            padFolder = UserTempFolder & "\Resources\"
            If fs.FolderExists(padFolder) = False Then
                fs.CreateFolder(padFolder)
            End If
            padFolder = UserTempFolder & "\Resources\Images\"
            If fs.FolderExists(padFolder) = False Then
                fs.CreateFolder(padFolder)
            End If

            ' Each usable m_Images path is copied into Resources\Images under its bare file name.
            ' Two images with the same name from different folders therefore end up as one file,
            ' and the later one wins.
            For t = 0 To UBound(m_Images)
                Picpath = m_Images(t).Path
                If LCase(Picpath) <> "none" And Picpath <> vbNullString Then
                    picExt = GetMediaType(Picpath)

                    If picExt <> "ok" Then
                        ' Media entries are stored with an extra image suffix. Dropping the last
                        ' eight characters and appending the real extension recovers the media
                        ' file: "C:\q\clip.mp3.png" becomes "C:\q\clip" and then "C:\q\clip.mp3".
                        ' This relies on the path ending with the media extension, a dot and three
                        ' more characters.
                        Picpath = Mid(Picpath, 1, Len(Picpath) - 8)
                        Picpath = Picpath & picExt
                    End If

                    ' A path that does not exist is swapped for the f.gif placeholder, so a
                    ' missing image does not stop the export; its copy simply lands as f.gif.
                    If Not fs.FileExists(Picpath) Then Picpath = UserProjectsFolder & "\Resources\Images\f.gif"

                    sSource = Picpath
                    fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\" & fs.GetFileName(Picpath), True)
                End If
            Next
            ' PropertiesImages holds file names relative to Resources\Images in the projects
            ' folder. The array may be Nothing, in which case this step is skipped.
            If Not IsNothing(PropertiesImages) Then
                For t = 0 To UBound(PropertiesImages)
                    Picpath = PropertiesImages(t)
                    If Picpath <> "" And Picpath <> vbNullString Then 'this is not blank
                        ' A name whose file is absent falls back to missing.gif, which is read
                        ' from the same folder.
                        If Not fs.FileExists(UserProjectsFolder & "\Resources\Images\" & Picpath) Then Picpath = "missing.gif"

                        sSource = UserProjectsFolder & "\Resources\Images\" & Picpath
                        ' Only the destination name is lower-cased and the source keeps its case,
                        ' so the packed file name can differ in case from the stored entry.
                        Picpath = LCase(Picpath)
                        fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\" & Picpath, True)
                    End If 'if not left blank
                Next
            End If
            ' The background image path is relative to the projects folder and keeps the same
            ' relative path inside the temp folder. An empty path or "none" skips it.
            Picpath = m_BackgroundImage

            If Picpath <> "" And LCase(Picpath) <> "none" Then
                sSource = UserProjectsFolder & "\" & Picpath
                fs.CopyFile(sSource, UserTempFolder & "\" & Picpath, True)
            End If

            ' Playtime exports also get this fixed set of GIFs. A missing one raises, lands in the
            ' Catch below and fails the whole export.
            If m_ProgramType = PROGRAM_TYPE.ProgramPlaytime Then
                sSource = UserProjectsFolder & "\Resources\Images\1a.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\1a.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\2a.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\2a.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\3a.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\3a.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\bulb.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\bulb.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\money2.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\money2.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\p1.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\p1.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\p2.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\p2.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\p3.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\p3.gif", True)


                sSource = UserProjectsFolder & "\Resources\Images\p4.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\p4.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\p5.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\p5.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\play1.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\play1.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\play2.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\play2.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\quest.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\quest.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\w1.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\w1.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\w2.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\w2.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\w3.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\w3.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\w4.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\w4.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\w5.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\w5.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\w6.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\w6.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\img6.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\img6.gif", True)
            End If

            ' Revision exports additionally receive the four scroller images.
            If m_ProgramType = PROGRAM_TYPE.ProgramRevision Then
                sSource = UserProjectsFolder & "\Resources\Images\scroller_up.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\scroller_up.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\scroller_up_button.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\scroller_up_button.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\scroller_down.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\scroller_down.gif", True)

                sSource = UserProjectsFolder & "\Resources\Images\scroller_down_button.gif"
                fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\scroller_down_button.gif", True)
            End If

            ' These GIFs are copied for every program type, including the placeholders f.gif and
            ' missing.gif used for absent images above.
            sSource = UserProjectsFolder & "\Resources\Images\arrow1.gif"
            fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\arrow1.gif", True)


            sSource = UserProjectsFolder & "\Resources\Images\correct.gif"
            fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\correct.gif", True)

            sSource = UserProjectsFolder & "\Resources\Images\incorrect.gif"
            fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\incorrect.gif", True)

            sSource = UserProjectsFolder & "\Resources\Images\f.gif"
            fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\f.gif", True)

            sSource = UserProjectsFolder & "\Resources\Images\missing.gif"
            fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\missing.gif", True)

            sSource = UserProjectsFolder & "\Resources\Images\info.gif"
            fs.CopyFile(sSource, UserTempFolder & "\Resources\Images\info.gif", True)

            ' Sounds go to their own Resources\Sounds subfolder, which is created if it does not
            ' exist.
            padFolder = UserTempFolder & "\Resources\Sounds\"
            If fs.FolderExists(padFolder) = False Then
                fs.CreateFolder(padFolder)
            End If

            ' tt.wav is always copied, and it must exist under Resources\Sounds in the projects
            ' folder.
            sSource = strTempFolder & "\Resources\Sounds\tt.wav"
            fs.CopyFile(sSource, UserTempFolder & "\Resources\Sounds\tt.wav", True)

            ' Both configurable sounds are relative paths under the projects folder. Each is
            ' skipped when empty or "none", and otherwise copied to the same relative location.
            If m_SoundOne <> "" And LCase(m_SoundOne) <> "none" Then
                sSource = strTempFolder & "\" & m_SoundOne
                fs.CopyFile(sSource, UserTempFolder & "\" & m_SoundOne, True)
            End If

            If m_SoundTwo <> "" And LCase(m_SoundTwo) <> "none" Then
                sSource = strTempFolder & "\" & m_SoundTwo
                fs.CopyFile(sSource, UserTempFolder & "\" & m_SoundTwo, True)
            End If

            ' sCreateMHTMLFile runs last so the folder it reads already holds the page and every
            ' copied resource. Its output, temp.mht, is written inside that same folder.
            sCreateMHTMLFile(UserTempFolder, UserTempFolder & "\temp.mht")

        Catch objException As Exception
            mhtWorker.ReportProgress(10)
            System.Threading.Thread.Sleep(100)

            ' Errors that IsPermissionDenied classifies as access denied get a message explaining
            ' the export location problem. Any other error shows its own message.
            If IsPermissionDenied(objException) Then
                MsgBox("The folder you have chosen or one of its sub-folders is either write protected or you do not have the necessary user priveleges to use it as a quiz export location." & vbCrLf & "Please check or select an alternatice destination for your quiz.", MsgBoxStyle.Information, "Multiple Choice Quiz Maker")
            Else
                MsgBox(objException.Message)
            End If
            BackGroundWorkerSuccess = False
            Exit Sub
        End Try
    End Sub

#End Region


End Class
