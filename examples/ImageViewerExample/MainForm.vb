''' <summary>
''' The form shows an ImageViewer browser and file selector on a single folder, plus an open-file
''' dialog. The constructor stores the folder before Load fires. Load then switches the browser to
''' Details view and points both it and the selector's own browser at that folder. FilesAdded
''' refreshes the selection count in the status label. The Open button reports the chosen file both
''' in the label and on the console.
''' </summary>
Public Class MainForm

    Private m_folder As String

    Public Sub New(ByVal folder As String)
        InitializeComponent()
        m_folder = folder
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        browser.View = ImageViewer.ExpListView.Details
        browser.SelectFolder(m_folder)
        fileSelector.Browser.SelectFolder(m_folder)
    End Sub

    Private Sub fileSelector_FilesAdded(ByVal sender As Object, ByVal e As ImageViewer.ExpList.ExpListItemsAddedEventArgs) Handles fileSelector.FilesAdded
        lblStatus.Text = fileSelector.SelectedFiles.Count & " file(s) selected"
    End Sub

    ''' <summary>
    ''' The dialog opens on the folder the browser shows, through the browser's saved state.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        Using dialog As New ImageViewer.OpenFileDialog()
            dialog.Filter = "All files|*.*|Images|*.png;*.jpg;*.gif;*.bmp"
            dialog.LoadState(browser.SaveState())
            If dialog.ShowDialog() = DialogResult.OK Then
                lblStatus.Text = "Chosen: " & dialog.FileName
                Console.WriteLine("Chosen file: " & dialog.FileName)
            End If
        End Using
    End Sub

End Class
