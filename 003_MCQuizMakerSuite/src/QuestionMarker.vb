Imports System.IO
Imports System.Drawing.Imaging

''' <summary>
''' Chooses the picture that marks each question of the quiz page. The pages show
''' Resources\Images\arrow1.gif of the projects folder (and the exports copy it), so OK writes the
''' chosen marker (the arrow1 pictures of the program's resources) as that file.
''' </summary>
Public Class QuestionMarker

    Private Shared ReadOnly Markers() As String = {"arrow1", "arrow1a", "arrow1b", "arrow1c", "arrow1d", "arrow1e", "arrow1f", "arrow1g", "arrow1h", _
        "arrow1i", "arrow1j", "arrow1k", "arrow1l", "arrow1m", "arrow1n", "arrow1o", "arrow1p", "arrow1q", "arrow1r"}

    Private Sub QuestionMarker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListBox1.Items.Clear()
        ListBox1.Items.AddRange(Markers)
        ListBox1.SelectedIndex = 0
    End Sub

    Private Shared Function Marker(ByVal Name As String) As Bitmap
        Return CType(My.Resources.ResourceManager.GetObject(Name, My.Resources.Culture), Bitmap)
    End Function

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedItem IsNot Nothing Then PictureBox1.Image = Marker(CStr(ListBox1.SelectedItem))
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Try
            StoreMarker(CStr(ListBox1.SelectedItem))
        Catch ex As Exception When TypeOf ex Is IOException Or TypeOf ex Is UnauthorizedAccessException Or TypeOf ex Is System.Runtime.InteropServices.ExternalException
            MsgBox("The question marker could not be saved: " & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>Writes the marker Name as Resources\Images\arrow1.gif of the projects folder.</summary>
    Friend Sub StoreMarker(ByVal Name As String)
        Dim Folder As String = (UserProjectsFolder & "\Resources\Images").Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Folder)
        Using Picture As New Bitmap(Marker(Name))
            Picture.Save(Path.Combine(Folder, "arrow1.gif"), ImageFormat.Gif)
        End Using
    End Sub

End Class
