Partial Public Class FrmAnsProperties
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents PBCorrect As System.Windows.Forms.PictureBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button

    Dim SelectedAnswer As Integer
    ' Names of the answer picture and of the tip picture; "f.gif" means none. The *PictureName
    ' fields may carry the "Resources/Images/" prefix, the *ImageName fields hold the bare name.
    Dim SelectedPictureName, SelectedImageName As String
    Dim SelectedTipPictureName, SelectedTipImageName As String
    Dim PictureHeight, PictureWidth As Integer
    Dim PictureSizeMarker As Boolean
    Dim NewPictureIncluded As Boolean
    Dim TextLang As String = "Save changes ...?"
    ' The tip text as loaded, and the texts of the answer and tip boxes as loaded.
    Dim GotHintText As String
    Dim BackupText1, BackupText2, BackupText3, BackupText4 As String
    ' Copies of AnsTips and of the answers of the question taken at load (one per answer node).
    Dim BackupProps(6) As String
    Dim AnsBackups(6) As String

    Private Sub BtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuit.Click
        Me.Close()
    End Sub

    Private Sub TreeView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeView1.Click
        ' Tab 0 saves the answer picture; any other tab saves the tip picture instead.
        If TabControl1.SelectedIndex = 0 Then
            Call PictureSaveRoutine()

            ' m_CorrectAnswer is compared with SelectedAnswer + 1, so the stored value counts from
            ' 1 while SelectedAnswer counts from 0. The marker is added only when this answer is
            ' not already the stored correct one.
            If PBCorrect.Visible = True And MCQuizObj.m_CorrectAnswer(PresQuestNumber) <> SelectedAnswer + 1 Then
                ' InStr returns 0 when the marker is absent, so it is appended once and repeated
                ' clicks never duplicate it.
                If InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*C*") = 0 Then AnsTips(SelectedAnswer, PresQuestNumber) = AnsTips(SelectedAnswer, PresQuestNumber) & "*C*"
            End If

            If PBCorrect.Visible = False Then
                ' Replace strips every occurrence of the marker, not just the first.
                If InStr(AnsTips(SelectedAnswer, PresQuestNumber), "*C*") <> 0 Then AnsTips(SelectedAnswer, PresQuestNumber) = Replace(AnsTips(SelectedAnswer, PresQuestNumber), "*C*", "")
            End If

        Else
            Call PictureTipSaveRoutine()
        End If
    End Sub

    ''' <summary>
    ''' Picks the picture of the selected answer and shows it at its own size. PictureSaveRoutine
    ''' writes it into AnsTips (Save, another answer, another tab or closing).
    ''' </summary>
    Private Sub GetImage()
        Dim ImageName As String = CopyImageToProject(Me)
        If ImageName = "" Then Exit Sub
        SelectedPictureName = ImageName
        SelectedImageName = ImageName
        PictureSizeMarker = False
        NewPictureIncluded = True
        SaveChecker = False
        PictureBox4.Visible = False
        PlacePicture()
    End Sub

    ''' <summary>
    ''' Picks the tip picture of the selected answer and shows it at its own size.
    ''' PictureTipSaveRoutine writes it into AnsTips.
    ''' </summary>
    Private Sub GetTipImage()
        Dim ImageName As String = CopyImageToProject(Me)
        If ImageName = "" Then Exit Sub
        SelectedTipPictureName = ImageName
        SelectedTipImageName = ImageName
        PictureSizeMarker = False
        NewPictureIncluded = True
        SaveChecker = False
        PlaceTipPicture()
        Panel2.Visible = False
    End Sub
End Class
