' Declares the controls of a question-properties window and handles two of its actions: closing
' the window and choosing a picture. Every control field is declared WithEvents, so methods in the
' class can attach to their events with Handles clauses, as btnExit_Click does. GetImage gets a
' file name from CopyImageToProject. Only when that name is not empty does it record the name and
' two flags in variables declared outside this method. It then calls PlacePicture and hides
' LabelHide.
Partial Public Class FrmQuestProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declaring these Friend WithEvents lets code in the same assembly reach each control and lets
    ''' handlers bind to its events through Handles clauses.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Label1 As Label
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents btnRemoveImage As Button
    Friend WithEvents btnBrowserForImage As Button
    Friend WithEvents OriginalImageSize1 As CheckBox
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents Label3 As Label
    Friend WithEvents BtnFeedbackDelete As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Button5 As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnExplanatiomDelete As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblFeedback As Label
    Friend WithEvents lblQuestion As Label
    Friend WithEvents btnPrevious As Button
    Friend WithEvents btnNext As Button
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents BtnRemoveAll As Button
    Friend WithEvents LabelHide As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents ExplanationTextBox As SearchableControls.SearchableTextBox
    Friend WithEvents QuestionTextBox1 As SearchableControls.SearchableTextBox
    Friend WithEvents QuestionTextBox2 As SearchableControls.SearchableTextBox
    Friend WithEvents FeedbackTextBox As SearchableControls.SearchableTextBox
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Button34 As Button
    Friend WithEvents Button35 As Button
    Friend WithEvents Button28 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents Button27 As Button
    Friend WithEvents Button26 As Button
    Friend WithEvents Button25 As Button
    Friend WithEvents Button24 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents Button50 As Button
    Friend WithEvents Button49 As Button
    Friend WithEvents Button48 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents PictureBoxSaved As PictureBox

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' The button only closes the window; this handler writes nothing back before closing.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets the user pick the explanation picture (copied into the project's Resources\Images
    ''' folder) and shows it at its own size. PictureSaveRoutine writes it into QuestionExplanation.
    ''' </summary>
    Private Sub GetImage()
        Dim ImageName As String = CopyImageToProject(Me)
        ' An empty name makes the method return before any picture state changes, so the previous
        ' selection and flags are kept.
        If ImageName = "" Then Exit Sub
        ' Both name variables get the same value, so either one refers to the newly chosen file.
        SelectedPictureName = ImageName
        SelectedImageName = ImageName
        ' The size marker is cleared and the new-picture flag is set before PlacePicture runs, so
        ' both values are already in place when it is called.
        PictureSizeMarker = False
        NewPictureIncluded = True
        PlacePicture()
        ' LabelHide is hidden only after a picture has been placed. When the choice is abandoned,
        ' the label keeps its previous visibility.
        LabelHide.Visible = False
    End Sub

End Class
