<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmQuestProperties
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.QuestionTextBox1 = New SearchableControls.SearchableTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ExplanationTextBox = New SearchableControls.SearchableTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelHide = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnBrowserForImage = New System.Windows.Forms.Button()
        Me.btnRemoveImage = New System.Windows.Forms.Button()
        Me.btnExplanatiomDelete = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.QuestionTextBox2 = New SearchableControls.SearchableTextBox()
        Me.lblFeedback = New System.Windows.Forms.Label()
        Me.FeedbackTextBox = New SearchableControls.SearchableTextBox()
        Me.BtnFeedbackDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.PictureBoxSaved = New System.Windows.Forms.PictureBox()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.BtnRemoveAll = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.QuestionTextBox1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.ExplanationTextBox)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.RadioButton1)
        Me.TabPage1.Controls.Add(Me.RadioButton2)
        Me.TabPage1.Controls.Add(Me.RadioButton3)
        Me.TabPage1.Controls.Add(Me.RadioButton4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.LabelHide)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.btnBrowserForImage)
        Me.TabPage1.Controls.Add(Me.btnRemoveImage)
        Me.TabPage1.Controls.Add(Me.btnExplanatiomDelete)
        Me.TabPage1.Controls.Add(Me.Button1)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblQuestion)
        Me.TabPage2.Controls.Add(Me.QuestionTextBox2)
        Me.TabPage2.Controls.Add(Me.lblFeedback)
        Me.TabPage2.Controls.Add(Me.FeedbackTextBox)
        Me.TabPage2.Controls.Add(Me.BtnFeedbackDelete)
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button34)
        Me.TabPage3.Controls.Add(Me.Button28)
        Me.TabPage3.Controls.Add(Me.Button9)
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.Button3)
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Button22)
        Me.TabPage5.Controls.Add(Me.Button23)
        Me.TabPage5.Controls.Add(Me.Button24)
        Me.TabPage5.Controls.Add(Me.Button18)
        Me.TabPage5.Controls.Add(Me.Button16)
        Me.TabPage5.Controls.Add(Me.Button26)
        Me.TabPage5.Controls.Add(Me.Button25)
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Button11)
        Me.TabPage4.Controls.Add(Me.Button12)
        Me.TabPage4.Controls.Add(Me.Button13)
        Me.TabPage4.Controls.Add(Me.Button14)
        Me.TabPage4.Controls.Add(Me.Button15)
        Me.TabPage4.Controls.Add(Me.Button48)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(570, 430)
        Me.TabControl1.TabIndex = 0
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Add Explanation"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Add Feedback"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(200, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Question"
        '
        'QuestionTextBox1
        '
        Me.QuestionTextBox1.Location = New System.Drawing.Point(8, 26)
        Me.QuestionTextBox1.Name = "QuestionTextBox1"
        Me.QuestionTextBox1.Size = New System.Drawing.Size(546, 60)
        Me.QuestionTextBox1.TabIndex = 4
        Me.QuestionTextBox1.Multiline = True
        Me.QuestionTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(200, 16)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Explanation"
        '
        'ExplanationTextBox
        '
        Me.ExplanationTextBox.Location = New System.Drawing.Point(8, 110)
        Me.ExplanationTextBox.Name = "ExplanationTextBox"
        Me.ExplanationTextBox.Size = New System.Drawing.Size(546, 70)
        Me.ExplanationTextBox.TabIndex = 6
        Me.ExplanationTextBox.Multiline = True
        Me.ExplanationTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 188)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Image size"
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(4, 206)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(176, 100)
        Me.Panel1.TabIndex = 8
        Me.Panel1.BringToFront()
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(8, 208)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton1.TabIndex = 9
        Me.RadioButton1.Text = "Large (400 x 300)"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(8, 232)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton2.TabIndex = 10
        Me.RadioButton2.Text = "Medium (200 x 150)"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(8, 256)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton3.TabIndex = 11
        Me.RadioButton3.Text = "Small (100 x 75)"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(8, 280)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton4.TabIndex = 12
        Me.RadioButton4.Text = "Keep this size"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 310)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(170, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = ""
        Me.Label3.Visible = False
        '
        'LabelHide
        '
        Me.LabelHide.Location = New System.Drawing.Point(286, 188)
        Me.LabelHide.Name = "LabelHide"
        Me.LabelHide.Size = New System.Drawing.Size(268, 174)
        Me.LabelHide.TabIndex = 14
        Me.LabelHide.Text = "No picture selected"
        Me.LabelHide.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelHide.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(286, 188)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(268, 174)
        Me.PictureBox2.TabIndex = 15
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'btnBrowserForImage
        '
        Me.btnBrowserForImage.Location = New System.Drawing.Point(8, 336)
        Me.btnBrowserForImage.Name = "btnBrowserForImage"
        Me.btnBrowserForImage.Size = New System.Drawing.Size(130, 28)
        Me.btnBrowserForImage.TabIndex = 16
        Me.btnBrowserForImage.Text = "Add picture"
        '
        'btnRemoveImage
        '
        Me.btnRemoveImage.Location = New System.Drawing.Point(144, 336)
        Me.btnRemoveImage.Name = "btnRemoveImage"
        Me.btnRemoveImage.Size = New System.Drawing.Size(130, 28)
        Me.btnRemoveImage.TabIndex = 17
        Me.btnRemoveImage.Text = "Remove picture"
        '
        'btnExplanatiomDelete
        '
        Me.btnExplanatiomDelete.Location = New System.Drawing.Point(8, 370)
        Me.btnExplanatiomDelete.Name = "btnExplanatiomDelete"
        Me.btnExplanatiomDelete.Size = New System.Drawing.Size(130, 28)
        Me.btnExplanatiomDelete.TabIndex = 18
        Me.btnExplanatiomDelete.Text = "Delete explanation"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(144, 370)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 28)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "Help"
        '
        'lblQuestion
        '
        Me.lblQuestion.Location = New System.Drawing.Point(8, 8)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(200, 16)
        Me.lblQuestion.TabIndex = 20
        Me.lblQuestion.Text = "Question"
        '
        'QuestionTextBox2
        '
        Me.QuestionTextBox2.Location = New System.Drawing.Point(8, 26)
        Me.QuestionTextBox2.Name = "QuestionTextBox2"
        Me.QuestionTextBox2.Size = New System.Drawing.Size(546, 80)
        Me.QuestionTextBox2.TabIndex = 21
        Me.QuestionTextBox2.Multiline = True
        Me.QuestionTextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'lblFeedback
        '
        Me.lblFeedback.Location = New System.Drawing.Point(8, 114)
        Me.lblFeedback.Name = "lblFeedback"
        Me.lblFeedback.Size = New System.Drawing.Size(200, 16)
        Me.lblFeedback.TabIndex = 22
        Me.lblFeedback.Text = "Feedback"
        '
        'FeedbackTextBox
        '
        Me.FeedbackTextBox.Location = New System.Drawing.Point(8, 132)
        Me.FeedbackTextBox.Name = "FeedbackTextBox"
        Me.FeedbackTextBox.Size = New System.Drawing.Size(546, 180)
        Me.FeedbackTextBox.TabIndex = 23
        Me.FeedbackTextBox.Multiline = True
        Me.FeedbackTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'BtnFeedbackDelete
        '
        Me.BtnFeedbackDelete.Location = New System.Drawing.Point(8, 322)
        Me.BtnFeedbackDelete.Name = "BtnFeedbackDelete"
        Me.BtnFeedbackDelete.Size = New System.Drawing.Size(130, 28)
        Me.BtnFeedbackDelete.TabIndex = 24
        Me.BtnFeedbackDelete.Text = "Delete feedback"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(590, 30)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(130, 28)
        Me.btnSave.TabIndex = 25
        Me.btnSave.Text = "Save"
        '
        'PictureBoxSaved
        '
        Me.PictureBoxSaved.Location = New System.Drawing.Point(726, 30)
        Me.PictureBoxSaved.Name = "PictureBoxSaved"
        Me.PictureBoxSaved.Size = New System.Drawing.Size(28, 28)
        Me.PictureBoxSaved.TabIndex = 26
        Me.PictureBoxSaved.Image = My.Resources.correct
        Me.PictureBoxSaved.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxSaved.Visible = False
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(590, 70)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(64, 28)
        Me.btnPrevious.TabIndex = 27
        Me.btnPrevious.Text = "Previous"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(656, 70)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(64, 28)
        Me.btnNext.TabIndex = 28
        Me.btnNext.Text = "Next"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(590, 110)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(160, 48)
        Me.CheckBox1.TabIndex = 29
        Me.CheckBox1.Text = "Give this question top priority"
        '
        'BtnRemoveAll
        '
        Me.BtnRemoveAll.Location = New System.Drawing.Point(590, 170)
        Me.BtnRemoveAll.Name = "BtnRemoveAll"
        Me.BtnRemoveAll.Size = New System.Drawing.Size(130, 40)
        Me.BtnRemoveAll.TabIndex = 30
        Me.BtnRemoveAll.Text = "Remove all properties"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(590, 220)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(130, 28)
        Me.Button5.TabIndex = 31
        Me.Button5.Text = "Help"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(590, 400)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(130, 28)
        Me.btnExit.TabIndex = 32
        Me.btnExit.Text = "Exit"
        Me.TabControl2.Location = New System.Drawing.Point(8, 446)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Size = New System.Drawing.Size(740, 70)
        Me.TabControl2.TabIndex = 33
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.TabIndex = 34
        Me.TabPage3.Text = "Layout"
        Me.TabPage3.UseVisualStyleBackColor = True
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.TabIndex = 35
        Me.TabPage5.Text = "Font"
        Me.TabPage5.UseVisualStyleBackColor = True
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.TabIndex = 36
        Me.TabPage4.Text = "Headings"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(6, 6)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(58, 28)
        Me.Button34.TabIndex = 37
        Me.Button34.Text = "BR"
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(68, 6)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(58, 28)
        Me.Button28.TabIndex = 38
        Me.Button28.Text = "Hide"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(130, 6)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(58, 28)
        Me.Button9.TabIndex = 39
        Me.Button9.Text = "Center"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(192, 6)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(58, 28)
        Me.Button7.TabIndex = 40
        Me.Button7.Text = "HR"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(254, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(58, 28)
        Me.Button2.TabIndex = 41
        Me.Button2.Text = "Sup"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(316, 6)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(58, 28)
        Me.Button3.TabIndex = 42
        Me.Button3.Text = "Sub"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(6, 6)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(58, 28)
        Me.Button22.TabIndex = 43
        Me.Button22.Text = "B"
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(68, 6)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(58, 28)
        Me.Button23.TabIndex = 44
        Me.Button23.Text = "I"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(130, 6)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(58, 28)
        Me.Button24.TabIndex = 45
        Me.Button24.Text = "U"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(192, 6)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(58, 28)
        Me.Button18.TabIndex = 46
        Me.Button18.Text = "Red"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(254, 6)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(58, 28)
        Me.Button16.TabIndex = 47
        Me.Button16.Text = "Font"
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(316, 6)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(58, 28)
        Me.Button26.TabIndex = 48
        Me.Button26.Text = "Size"
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(378, 6)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(58, 28)
        Me.Button25.TabIndex = 49
        Me.Button25.Text = "Space"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(6, 6)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(58, 28)
        Me.Button11.TabIndex = 50
        Me.Button11.Text = "H1"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(68, 6)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(58, 28)
        Me.Button12.TabIndex = 51
        Me.Button12.Text = "H2"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(130, 6)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(58, 28)
        Me.Button13.TabIndex = 52
        Me.Button13.Text = "H3"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(192, 6)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(58, 28)
        Me.Button14.TabIndex = 53
        Me.Button14.Text = "H4"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(254, 6)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(58, 28)
        Me.Button15.TabIndex = 54
        Me.Button15.Text = "H5"
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(316, 6)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(58, 28)
        Me.Button48.TabIndex = 55
        Me.Button48.Text = "H6"
        '
        'FrmQuestProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 524)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.PictureBoxSaved)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.BtnRemoveAll)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.TabControl2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FrmQuestProperties"
        Me.Text = "Question Properties"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
