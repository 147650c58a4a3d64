<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnsProperties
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

    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents BtnQuit As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LblAnswer As System.Windows.Forms.Label
    Friend WithEvents LblImageSize1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelHide1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents BtnImageBrowse1 As System.Windows.Forms.Button
    Friend WithEvents btnRemoveImage1 As System.Windows.Forms.Button
    Friend WithEvents BtnSave1 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblAnswer2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelHide2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btnSaveTip As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button66 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CorrectCheckBox = New System.Windows.Forms.CheckBox()
        Me.PBCorrect = New System.Windows.Forms.PictureBox()
        Me.PBIncorrect = New System.Windows.Forms.PictureBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.BtnRemoveAll = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.BtnQuit = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.LblAnswer = New System.Windows.Forms.Label()
        Me.AnswersTextBox1 = New SearchableControls.SearchableTextBox()
        Me.LblImageSize1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelHide1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.BtnImageBrowse1 = New System.Windows.Forms.Button()
        Me.btnRemoveImage1 = New System.Windows.Forms.Button()
        Me.BtnSave1 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblAnswer2 = New System.Windows.Forms.Label()
        Me.AnswersTextBox2 = New SearchableControls.SearchableTextBox()
        Me.AnswerTipTextBox = New SearchableControls.SearchableTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelHide2 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.btnSaveTip = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button66 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LblAnswer)
        Me.TabPage1.Controls.Add(Me.AnswersTextBox1)
        Me.TabPage1.Controls.Add(Me.LblImageSize1)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.RadioButton1)
        Me.TabPage1.Controls.Add(Me.RadioButton2)
        Me.TabPage1.Controls.Add(Me.RadioButton3)
        Me.TabPage1.Controls.Add(Me.RadioButton4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.LabelHide1)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.BtnImageBrowse1)
        Me.TabPage1.Controls.Add(Me.btnRemoveImage1)
        Me.TabPage1.Controls.Add(Me.BtnSave1)
        Me.TabPage1.Controls.Add(Me.PictureBox4)
        Me.TabPage1.Controls.Add(Me.Button1)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblAnswer2)
        Me.TabPage2.Controls.Add(Me.AnswersTextBox2)
        Me.TabPage2.Controls.Add(Me.AnswerTipTextBox)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.RadioButton5)
        Me.TabPage2.Controls.Add(Me.RadioButton6)
        Me.TabPage2.Controls.Add(Me.RadioButton7)
        Me.TabPage2.Controls.Add(Me.RadioButton8)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.LabelHide2)
        Me.TabPage2.Controls.Add(Me.PictureBox3)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.btnSaveTip)
        Me.TabPage2.Controls.Add(Me.PictureBox5)
        Me.TabPage2.Controls.Add(Me.Button5)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Answers"
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(8, 28)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(130, 180)
        Me.TreeView1.TabIndex = 1
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Nodes.Add("Answer 1")
        Me.TreeView1.Nodes.Add("Answer 2")
        Me.TreeView1.Nodes.Add("Answer 3")
        Me.TreeView1.Nodes.Add("Answer 4")
        Me.TreeView1.Nodes.Add("Answer 5")
        Me.TreeView1.Nodes.Add("Answer 6")
        Me.TreeView1.Nodes.Add("Answer 7")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(150, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(300, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Answer 1 Selected"
        '
        'CorrectCheckBox
        '
        Me.CorrectCheckBox.Location = New System.Drawing.Point(8, 220)
        Me.CorrectCheckBox.Name = "CorrectCheckBox"
        Me.CorrectCheckBox.Size = New System.Drawing.Size(130, 48)
        Me.CorrectCheckBox.TabIndex = 3
        Me.CorrectCheckBox.Text = "This answer is incorrect"
        '
        'PBCorrect
        '
        Me.PBCorrect.Location = New System.Drawing.Point(8, 272)
        Me.PBCorrect.Name = "PBCorrect"
        Me.PBCorrect.Size = New System.Drawing.Size(32, 32)
        Me.PBCorrect.TabIndex = 4
        Me.PBCorrect.Image = My.Resources.correct
        Me.PBCorrect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBCorrect.Visible = False
        '
        'PBIncorrect
        '
        Me.PBIncorrect.Location = New System.Drawing.Point(8, 272)
        Me.PBIncorrect.Name = "PBIncorrect"
        Me.PBIncorrect.Size = New System.Drawing.Size(32, 32)
        Me.PBIncorrect.TabIndex = 5
        Me.PBIncorrect.Image = My.Resources.incorrect
        Me.PBIncorrect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(8, 312)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(130, 48)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "Multiple correct answers allowed"
        '
        'BtnRemoveAll
        '
        Me.BtnRemoveAll.Location = New System.Drawing.Point(8, 372)
        Me.BtnRemoveAll.Name = "BtnRemoveAll"
        Me.BtnRemoveAll.Size = New System.Drawing.Size(130, 40)
        Me.BtnRemoveAll.TabIndex = 7
        Me.BtnRemoveAll.Text = "Remove all properties"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(8, 420)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(130, 25)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = "Help"
        '
        'BtnQuit
        '
        Me.BtnQuit.Location = New System.Drawing.Point(8, 520)
        Me.BtnQuit.Name = "BtnQuit"
        Me.BtnQuit.Size = New System.Drawing.Size(130, 28)
        Me.BtnQuit.TabIndex = 9
        Me.BtnQuit.Text = "Exit"
        Me.TabControl1.Location = New System.Drawing.Point(150, 30)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(620, 420)
        Me.TabControl1.TabIndex = 10
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.TabIndex = 11
        Me.TabPage1.Text = "Add Picture"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.TabIndex = 12
        Me.TabPage2.Text = "Add Tip"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'LblAnswer
        '
        Me.LblAnswer.Location = New System.Drawing.Point(8, 8)
        Me.LblAnswer.Name = "LblAnswer"
        Me.LblAnswer.Size = New System.Drawing.Size(200, 16)
        Me.LblAnswer.TabIndex = 13
        Me.LblAnswer.Text = "Answer"
        '
        'AnswersTextBox1
        '
        Me.AnswersTextBox1.Location = New System.Drawing.Point(8, 26)
        Me.AnswersTextBox1.Name = "AnswersTextBox1"
        Me.AnswersTextBox1.Size = New System.Drawing.Size(596, 80)
        Me.AnswersTextBox1.TabIndex = 14
        Me.AnswersTextBox1.Multiline = True
        Me.AnswersTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'LblImageSize1
        '
        Me.LblImageSize1.Location = New System.Drawing.Point(8, 116)
        Me.LblImageSize1.Name = "LblImageSize1"
        Me.LblImageSize1.Size = New System.Drawing.Size(160, 16)
        Me.LblImageSize1.TabIndex = 15
        Me.LblImageSize1.Text = "Image size"
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(4, 134)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(176, 100)
        Me.Panel1.TabIndex = 16
        Me.Panel1.BringToFront()
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(8, 136)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton1.TabIndex = 17
        Me.RadioButton1.Text = "Large"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(8, 160)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton2.TabIndex = 18
        Me.RadioButton2.Text = "Medium"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(8, 184)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton3.TabIndex = 19
        Me.RadioButton3.Text = "Small"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(8, 208)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton4.TabIndex = 20
        Me.RadioButton4.Text = "Keep this size"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(170, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = ""
        Me.Label3.Visible = False
        '
        'LabelHide1
        '
        Me.LabelHide1.Location = New System.Drawing.Point(300, 116)
        Me.LabelHide1.Name = "LabelHide1"
        Me.LabelHide1.Size = New System.Drawing.Size(268, 174)
        Me.LabelHide1.TabIndex = 22
        Me.LabelHide1.Text = "No picture selected"
        Me.LabelHide1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelHide1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(300, 116)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(268, 174)
        Me.PictureBox2.TabIndex = 23
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'BtnImageBrowse1
        '
        Me.BtnImageBrowse1.Location = New System.Drawing.Point(8, 300)
        Me.BtnImageBrowse1.Name = "BtnImageBrowse1"
        Me.BtnImageBrowse1.Size = New System.Drawing.Size(120, 28)
        Me.BtnImageBrowse1.TabIndex = 24
        Me.BtnImageBrowse1.Text = "Add picture"
        '
        'btnRemoveImage1
        '
        Me.btnRemoveImage1.Location = New System.Drawing.Point(136, 300)
        Me.btnRemoveImage1.Name = "btnRemoveImage1"
        Me.btnRemoveImage1.Size = New System.Drawing.Size(120, 28)
        Me.btnRemoveImage1.TabIndex = 25
        Me.btnRemoveImage1.Text = "Remove picture"
        '
        'BtnSave1
        '
        Me.BtnSave1.Location = New System.Drawing.Point(8, 336)
        Me.BtnSave1.Name = "BtnSave1"
        Me.BtnSave1.Size = New System.Drawing.Size(120, 28)
        Me.BtnSave1.TabIndex = 26
        Me.BtnSave1.Text = "Save"
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(136, 336)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(28, 28)
        Me.PictureBox4.TabIndex = 27
        Me.PictureBox4.Image = My.Resources.correct
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 372)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 25)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "Help"
        '
        'lblAnswer2
        '
        Me.lblAnswer2.Location = New System.Drawing.Point(8, 8)
        Me.lblAnswer2.Name = "lblAnswer2"
        Me.lblAnswer2.Size = New System.Drawing.Size(200, 16)
        Me.lblAnswer2.TabIndex = 29
        Me.lblAnswer2.Text = "Answer"
        '
        'AnswersTextBox2
        '
        Me.AnswersTextBox2.Location = New System.Drawing.Point(8, 26)
        Me.AnswersTextBox2.Name = "AnswersTextBox2"
        Me.AnswersTextBox2.Size = New System.Drawing.Size(596, 56)
        Me.AnswersTextBox2.TabIndex = 30
        Me.AnswersTextBox2.Multiline = True
        Me.AnswersTextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'AnswerTipTextBox
        '
        Me.AnswerTipTextBox.Location = New System.Drawing.Point(8, 90)
        Me.AnswerTipTextBox.Name = "AnswerTipTextBox"
        Me.AnswerTipTextBox.Size = New System.Drawing.Size(596, 64)
        Me.AnswerTipTextBox.TabIndex = 31
        Me.AnswerTipTextBox.Multiline = True
        Me.AnswerTipTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 16)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Image size"
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(4, 180)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(176, 100)
        Me.Panel2.TabIndex = 33
        Me.Panel2.BringToFront()
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(8, 182)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton5.TabIndex = 34
        Me.RadioButton5.Text = "Large (400 x 300)"
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(8, 206)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton6.TabIndex = 35
        Me.RadioButton6.Text = "Medium (200 x 150)"
        '
        'RadioButton7
        '
        Me.RadioButton7.Location = New System.Drawing.Point(8, 230)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton7.TabIndex = 36
        Me.RadioButton7.Text = "Small (100 x 75)"
        '
        'RadioButton8
        '
        Me.RadioButton8.Location = New System.Drawing.Point(8, 254)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton8.TabIndex = 37
        Me.RadioButton8.Text = "Keep this size"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 284)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(170, 16)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = ""
        Me.Label5.Visible = False
        '
        'LabelHide2
        '
        Me.LabelHide2.Location = New System.Drawing.Point(300, 162)
        Me.LabelHide2.Name = "LabelHide2"
        Me.LabelHide2.Size = New System.Drawing.Size(268, 174)
        Me.LabelHide2.TabIndex = 39
        Me.LabelHide2.Text = "No picture selected"
        Me.LabelHide2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelHide2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(300, 162)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(268, 174)
        Me.PictureBox3.TabIndex = 40
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(8, 306)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 28)
        Me.Button2.TabIndex = 41
        Me.Button2.Text = "Add picture"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(136, 306)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(120, 28)
        Me.Button3.TabIndex = 42
        Me.Button3.Text = "Remove picture"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(8, 342)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(120, 28)
        Me.Button4.TabIndex = 43
        Me.Button4.Text = "Delete text"
        '
        'btnSaveTip
        '
        Me.btnSaveTip.Location = New System.Drawing.Point(136, 342)
        Me.btnSaveTip.Name = "btnSaveTip"
        Me.btnSaveTip.Size = New System.Drawing.Size(120, 28)
        Me.btnSaveTip.TabIndex = 44
        Me.btnSaveTip.Text = "Save"
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(264, 342)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(28, 28)
        Me.PictureBox5.TabIndex = 45
        Me.PictureBox5.Image = My.Resources.correct
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.Visible = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(264, 306)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(120, 28)
        Me.Button5.TabIndex = 46
        Me.Button5.Text = "Help"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(150, 458)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(54, 28)
        Me.Button22.TabIndex = 47
        Me.Button22.Text = "B"
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(208, 458)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(54, 28)
        Me.Button23.TabIndex = 48
        Me.Button23.Text = "I"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(266, 458)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(54, 28)
        Me.Button24.TabIndex = 49
        Me.Button24.Text = "U"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(324, 458)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(54, 28)
        Me.Button18.TabIndex = 50
        Me.Button18.Text = "Red"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(382, 458)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(54, 28)
        Me.Button16.TabIndex = 51
        Me.Button16.Text = "Font"
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(440, 458)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(54, 28)
        Me.Button26.TabIndex = 52
        Me.Button26.Text = "Size"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(498, 458)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(54, 28)
        Me.Button9.TabIndex = 53
        Me.Button9.Text = "Center"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(556, 458)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(54, 28)
        Me.Button7.TabIndex = 54
        Me.Button7.Text = "HR"
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(614, 458)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(54, 28)
        Me.Button34.TabIndex = 55
        Me.Button34.Text = "BR"
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(672, 458)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(54, 28)
        Me.Button25.TabIndex = 56
        Me.Button25.Text = "Space"
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(150, 490)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(54, 28)
        Me.Button28.TabIndex = 57
        Me.Button28.Text = "Hide"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(208, 490)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(54, 28)
        Me.Button10.TabIndex = 58
        Me.Button10.Text = "Sub"
        '
        'Button66
        '
        Me.Button66.Location = New System.Drawing.Point(266, 490)
        Me.Button66.Name = "Button66"
        Me.Button66.Size = New System.Drawing.Size(54, 28)
        Me.Button66.TabIndex = 59
        Me.Button66.Text = "Sup"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(324, 490)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(54, 28)
        Me.Button11.TabIndex = 60
        Me.Button11.Text = "H1"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(382, 490)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(54, 28)
        Me.Button12.TabIndex = 61
        Me.Button12.Text = "H2"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(440, 490)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(54, 28)
        Me.Button13.TabIndex = 62
        Me.Button13.Text = "H3"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(498, 490)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(54, 28)
        Me.Button14.TabIndex = 63
        Me.Button14.Text = "H4"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(556, 490)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(54, 28)
        Me.Button15.TabIndex = 64
        Me.Button15.Text = "H5"
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(614, 490)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(54, 28)
        Me.Button48.TabIndex = 65
        Me.Button48.Text = "H6"
        '
        'FrmAnsProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 560)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CorrectCheckBox)
        Me.Controls.Add(Me.PBCorrect)
        Me.Controls.Add(Me.PBIncorrect)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.BtnRemoveAll)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.BtnQuit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button34)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button66)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button48)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FrmAnsProperties"
        Me.Text = "Answer Properties"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
