''' <summary>
''' Chooses the folder in which the quizzes and their resources are kept: the standard folder
''' (Documents\My Quizzes) or an own folder (My.Settings.UserCustomProjectsFolder and
''' UserProjectsFolder). OK switches the running program to that folder and lays out its
''' subfolders and files as on the first run.
''' </summary>
Public Class dlgUserProjectsFolder

    ''' <summary>The projects folder used when the user has not chosen one.</summary>
    Friend Shared Function StandardProjectsFolder() As String
        Return System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) + "\My Quizzes"
    End Function

    Private Sub dlgUserProjectsFolder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LangChoiceInterface = "de" Then
            Me.Text = "Projektordner"
            Label1.Text = "Ordner, in dem Ihre Quizze und ihre Ressourcen liegen:"
            RadioButton1.Text = "Standardordner (Dokumente\My Quizzes)"
            RadioButton2.Text = "Eigener Ordner:"
            btnBrowse.Text = "Durchsuchen..."
            btnCancel.Text = "Abbrechen"
        End If
        If My.Settings.UserCustomProjectsFolder And My.Settings.UserProjectsFolder <> "" Then
            RadioButton2.Checked = True
            TextBox1.Text = My.Settings.UserProjectsFolder
        Else
            RadioButton1.Checked = True
            TextBox1.Text = UserProjectsFolder
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim Dlg As New FolderBrowserDialog
        Dlg.SelectedPath = TextBox1.Text
        Dlg.ShowNewFolderButton = True
        If Dlg.ShowDialog(Me) = DialogResult.OK Then
            TextBox1.Text = Dlg.SelectedPath
            RadioButton2.Checked = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Folder As String
        If RadioButton2.Checked And Trim(TextBox1.Text) <> "" Then
            Folder = Trim(TextBox1.Text)
        Else
            Folder = StandardProjectsFolder()
        End If
        If Folder <> UserProjectsFolder Then
            Dim OldFolder As String = UserProjectsFolder
            UserProjectsFolder = Folder
            UserTempFolder = Folder & "\Resources\Temp"
            ' A new folder is laid out and filled as on the first run. The folder dialog makes a new
            ' folder at once, so an empty one is given to FirstorNewRun to make again; one that holds
            ' files already gets the missing subfolders and files.
            Try
                If IO.Directory.Exists(Folder) AndAlso IO.Directory.GetFileSystemEntries(Folder).Length = 0 Then IO.Directory.Delete(Folder)
            Catch
            End Try
            FirstorNewRun()
            Try
                Dim SubFolder As String
                For Each SubFolder In New String() {"Resources\Database", "Resources\Images", "Resources\MyEBook\AddFiles", "Resources\Sounds", "Resources\Temp", "Templates"}
                    My.Computer.FileSystem.CreateDirectory(Folder & "\" & SubFolder)
                Next
            Catch ex As Exception
                ' A folder that cannot be written to is not taken.
                UserProjectsFolder = OldFolder
                UserTempFolder = OldFolder & "\Resources\Temp"
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End Try
            mustBeThereFiles()
        End If
        ' Saved only once the folder is laid out: FirstorNewRun ends the program when it cannot be
        ' made, and the next start then keeps the folder that worked.
        My.Settings.UserCustomProjectsFolder = RadioButton2.Checked And Trim(TextBox1.Text) <> ""
        My.Settings.UserProjectsFolder = Folder
        My.Settings.Save()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
