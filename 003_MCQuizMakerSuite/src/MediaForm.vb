Imports System.IO
Imports System.Drawing.Imaging

''' <summary>
''' The media viewer shown before a media file (MEDFileName) goes into the question. Insert copies
''' the file into the projects' Resources\Images folder and writes beside it the picture that
''' stands for it in the question, named after the file with .gif added ("clip.wmv.gif", the form
''' GetMediaType recognises); MEDFileName becomes that picture and MEDIncluded True. Cancel leaves
''' MEDIncluded False.
''' </summary>
Public Class MediaForm

    Private Sub MediaForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Player1.URL = MEDFileName
        If LangChoiceInterface = "de" Then
            btnInsert.Text = "In die Frage einfügen"
            btnCancel.Text = "Abbrechen"
        End If
    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        MEDIncluded = IncludeMedia()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        MEDIncluded = False
        Me.Close()
    End Sub

    ''' <summary>Copies the media file and writes its picture; False when either fails.</summary>
    Friend Function IncludeMedia() As Boolean
        Dim Images As String = (UserProjectsFolder & "\Resources\Images").Replace("\"c, Path.DirectorySeparatorChar)
        Dim Source As String = MEDFileName.Replace("\"c, Path.DirectorySeparatorChar)
        Dim Target As String = Path.Combine(Images, Path.GetFileName(Source))
        Player1.URL = MEDFileName
        Try
            Directory.CreateDirectory(Images)
            If Path.GetFullPath(Source) <> Path.GetFullPath(Target) Then File.Copy(Source, Target, True)
            Using Picture As Bitmap = Player1.Snapshot(160, 120)
                Picture.Save(Target & ".gif", ImageFormat.Gif)
            End Using
        Catch ex As Exception When TypeOf ex Is IOException Or TypeOf ex Is UnauthorizedAccessException
            MsgBox("The media file could not be included in the quiz:" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try
        MEDFileName = Target & ".gif"
        Return True
    End Function

End Class
