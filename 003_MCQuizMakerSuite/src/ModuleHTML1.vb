Imports System.IO
Imports System.Text

''' <summary>
''' File commands of the HTML editor. fmainform is the editor window in use (FormHTML1 sets it
''' when it loads and when it is activated); open and save work on its text box, and its status
''' bar panel StatusBarPanel4 holds the path of the current file.
''' </summary>
Public Module ModuleHTML1

    Public fmainform As FormHTML1

    Private Const HTMLFilter As String = "HTML files (*.html;*.htm)|*.html;*.htm|All files (*.*)|*.*"

    ''' <summary>Asks for an HTML file and loads it into the editor.</summary>
    Public Sub open()
        Using dialog As New OpenFileDialog
            dialog.Filter = HTMLFilter
            dialog.Title = "Open an HTML file"
            SetDialogFolder(dialog)
            If dialog.ShowDialog(fmainform) <> DialogResult.OK Then Exit Sub
            OpenFile(dialog.FileName)
        End Using
    End Sub

    ''' <summary>Asks where to save, proposing the current file, and writes the editor's text there.</summary>
    Public Sub save()
        Using dialog As New SaveFileDialog
            dialog.Filter = HTMLFilter
            dialog.DefaultExt = "html"
            dialog.Title = "Save the HTML file"
            SetDialogFolder(dialog)
            If dialog.ShowDialog(fmainform) <> DialogResult.OK Then Exit Sub
            SaveFile(dialog.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Loads FileName into the editor (UTF-8 unless the file starts with another byte order mark)
    ''' and makes it the current file. A file that cannot be read is reported and changes nothing.
    ''' </summary>
    Public Sub OpenFile(ByVal FileName As String)
        Try
            Using reader As New StreamReader(FileName, Encoding.UTF8, True)
                fmainform.txthtml.Text = reader.ReadToEnd()
            End Using
            fmainform.StatusBarPanel4.Text = FileName
            fmainform.txthtml.Focus()
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "HTML Editor")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the editor's text to FileName as UTF-8 (as the preview and the templates are
    ''' written) and makes it the current file. A failed write is reported.
    ''' </summary>
    Public Sub SaveFile(ByVal FileName As String)
        Try
            Using writer As New StreamWriter(FileName, False, New UTF8Encoding(False))
                writer.Write(fmainform.txthtml.Text)
            End Using
            fmainform.StatusBarPanel4.Text = FileName
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "HTML Editor")
        End Try
    End Sub

    ''' <summary>
    ''' True when URL is a complete web address (http or https) that the editor can fetch; else
    ''' the user is told what to type and the answer is False.
    ''' </summary>
    Public Function veriftyURL(ByVal URL As String) As Boolean
        Dim address As Uri = Nothing
        If Uri.TryCreate(Trim(URL), UriKind.Absolute, address) AndAlso _
           (address.Scheme = Uri.UriSchemeHttp OrElse address.Scheme = Uri.UriSchemeHttps) AndAlso address.Host <> "" Then
            Return True
        End If
        MsgBox("Please type a complete web address, for example http://www.example.com/index.html", MsgBoxStyle.Exclamation, "HTML Editor")
        Return False
    End Function

    ' The dialogs start in the folder of the current file and propose its name.
    Private Sub SetDialogFolder(ByVal dialog As FileDialog)
        Dim current As String = fmainform.StatusBarPanel4.Text
        If current = "" Then Exit Sub
        dialog.InitialDirectory = Path.GetDirectoryName(current)
        dialog.FileName = Path.GetFileName(current)
    End Sub

End Module
