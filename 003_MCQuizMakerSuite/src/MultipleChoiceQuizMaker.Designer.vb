Partial Class MultipleChoiceQuizMaker
    Inherits BaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MultipleChoiceQuizMaker))
        Me.RemoveAnswerButton = New System.Windows.Forms.Button
        Me.panAnswers = New System.Windows.Forms.Panel
        Me.lblImagePreview = New System.Windows.Forms.Label
        Me.pBar = New System.Windows.Forms.ProgressBar
        Me.LblWait = New System.Windows.Forms.Label
        Me.panAllowWrittenAnswer = New System.Windows.Forms.Panel
        Me.rbYes = New System.Windows.Forms.RadioButton
        Me.rbNo = New System.Windows.Forms.RadioButton
        Me.LblQuizNameDesc = New System.Windows.Forms.Label
        Me.LblQuestionNumberDesc = New System.Windows.Forms.Label
        Me.LblQuestionNumber = New System.Windows.Forms.Label
        Me.LblQuestionDesc = New System.Windows.Forms.Label
        Me.lblAllowWrittenAnswer = New System.Windows.Forms.Label
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.txtQuestion = New System.Windows.Forms.RichTextBox
        Me.txtQuizTitle = New System.Windows.Forms.RichTextBox
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.lblImageHeight = New System.Windows.Forms.Label
        Me.lblImageWidth = New System.Windows.Forms.Label
        Me.BtnImageRemove = New System.Windows.Forms.Button
        Me.PanelHide = New System.Windows.Forms.Panel
        Me.TipLabel = New System.Windows.Forms.Label
        Me.OriginalImageSize = New System.Windows.Forms.CheckBox
        Me.BtnMin = New System.Windows.Forms.Button
        Me.BtnMax = New System.Windows.Forms.Button
        Me.pbPreview = New System.Windows.Forms.PictureBox
        Me.btnIncreaseWidth = New System.Windows.Forms.Button
        Me.btnReduceWidth = New System.Windows.Forms.Button
        Me.btnReduceHeight = New System.Windows.Forms.Button
        Me.btnIncreaseHeight = New System.Windows.Forms.Button
        Me.pbMain = New System.Windows.Forms.PictureBox
        Me.HelpButton1 = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.AddMediatoQuestionButton = New System.Windows.Forms.Button
        Me.OpenMediaDialog = New System.Windows.Forms.OpenFileDialog
        Me.GoToQuestionButton = New System.Windows.Forms.Button
        Me.MakeQuizWithSelectedQuestions = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.AnswerProperties = New System.Windows.Forms.Button
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.hostReachableCheckBox = New System.Windows.Forms.CheckBox
        Me.panAllowWrittenAnswer.SuspendLayout()
        Me.PanelHide.SuspendLayout()
        CType(Me.pbPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuIResultstoDatabase
        '
        Me.MenuIResultstoDatabase.Text = "Send to my TorneNor results data bank (QRM)"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "Send results to my localhost server"
        '
        'MenuScorm2
        '
        Me.MenuScorm2.Shortcut = System.Windows.Forms.Shortcut.F8
        '
        'mnuICut
        '
        Me.mnuICut.Text = "Cut"
        '
        'mnuICopy
        '
        Me.mnuICopy.Text = "Copy"
        '
        'mnuIPaste
        '
        Me.mnuIPaste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.mnuIPaste.Text = "Paste"
        '
        'mnuIFile
        '
        Me.mnuIFile.Text = "File"
        '
        'mnuINew
        '
        Me.mnuINew.Text = "New"
        '
        'mnuIOpen
        '
        Me.mnuIOpen.Text = "Open"
        Me.mnuIOpen.Visible = True
        '
        'mnuISave
        '
        Me.mnuISave.Text = "Save"
        '
        'mnuISaveAs
        '
        Me.mnuISaveAs.Text = "Save as ..."
        '
        'mnuIPrint
        '
        Me.mnuIPrint.Text = "Print"
        '
        'mnuIExit
        '
        Me.mnuIExit.Text = "Exit"
        '
        'mnuIEdit
        '
        Me.mnuIEdit.Text = "Bearbeiten"
        '
        'mnuITools
        '
        Me.mnuITools.Text = "Extras"
        '
        'mnuIHTMLDocument
        '
        Me.mnuIHTMLDocument.Text = "HTML Document"
        '
        'mnuIWebArchive
        '
        Me.mnuIWebArchive.Text = "Microsoft Web Archive"
        '
        'mnuIPHPFile
        '
        Me.mnuIPHPFile.Text = "PHP File"
        Me.mnuIPHPFile.Visible = True
        '
        'mnuIFtpUpload
        '
        Me.mnuIFtpUpload.Text = "Upload this quiz to my server"
        '
        'mnuIEBookSingle
        '
        Me.mnuIEBookSingle.Text = "Current Quiz"
        '
        'mnuIEBookCollection
        '
        Me.mnuIEBookCollection.Text = "My Collection"
        '
        'mnuIShowQuizStatus
        '
        Me.mnuIShowQuizStatus.Text = "Show Quiz Status"
        '
        'mnuIEncryptedHTMLDoc
        '
        Me.mnuIEncryptedHTMLDoc.Visible = True
        '
        'mnuIRemoveBackgoundColourChange
        '
        Me.mnuIRemoveBackgoundColourChange.Text = "&Change Question Marker Image"
        Me.mnuIRemoveBackgoundColourChange.Visible = True
        '
        'mnuITaskManagerConfigure
        '
        Me.mnuITaskManagerConfigure.Text = "&Create and Configure your Task Manager"
        '
        'mnuIRemoveTaskManager
        '
        Me.mnuIRemoveTaskManager.Text = "&Do not include a Task Manager link in this quiz"
        '
        'mnuIEditHTMLTemplate
        '
        Me.mnuIEditHTMLTemplate.Text = "Edit the Single Page Template"
        '
        'mnuIEditEBookTemplate
        '
        Me.mnuIEditEBookTemplate.Text = "Change authoring screen color"
        '
        'mnuIEditWebArchiveTemplate
        '
        Me.mnuIEditWebArchiveTemplate.Text = "Quiz Import Wizard"
        '
        'mnuISecurity
        '
        Me.mnuISecurity.Text = "Security"
        '
        'mnuIQuestionBank
        '
        Me.mnuIQuestionBank.Text = "Quiz item Bank"
        '
        'mnuIPutQuestions
        '
        Me.mnuIPutQuestions.Text = "Put this question in the Data Bank"
        '
        'mnuIGetQuestions
        '
        Me.mnuIGetQuestions.Text = "Fetch a question form the Data Bank"
        '
        'mnuIAddQuizToEBook
        '
        Me.mnuIAddQuizToEBook.Text = "Include this quiz in my Ebook-Collection"
        '
        'tlbBaseForm
        '
        Me.tlbBaseForm.Size = New System.Drawing.Size(781, 138)
        '
        'tlbBGoFirstQuestion
        '
        Me.tlbBGoFirstQuestion.Text = "First"
        Me.tlbBGoFirstQuestion.ToolTipText = "Go to the first question."
        '
        'tlbBGoLastQuestion
        '
        Me.tlbBGoLastQuestion.Text = "Last"
        Me.tlbBGoLastQuestion.ToolTipText = "Go to the last question."
        '
        'tlbBViewQuiz
        '
        Me.tlbBViewQuiz.ToolTipText = "View the quiz in your Internet browser."
        '
        'tlbBDeleteQuestion
        '
        Me.tlbBDeleteQuestion.ToolTipText = "Remove this question from the quiz."
        '
        'tlbBInsertImage
        '
        Me.tlbBInsertImage.Text = "Image"
        Me.tlbBInsertImage.ToolTipText = "Include an image with this question."
        '
        'tlbBAddAnswer
        '
        Me.tlbBAddAnswer.Text = "Answer"
        Me.tlbBAddAnswer.ToolTipText = "Add a new question."
        '
        'mnuISingleQuestion
        '
        Me.mnuISingleQuestion.Text = "Single Questionn Template"
        '
        'mnuIViewEBokk
        '
        Me.mnuIViewEBokk.Text = "View my Ebook Collection"
        '
        'RemoveAnswerButton
        '
        Me.RemoveAnswerButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveAnswerButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RemoveAnswerButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RemoveAnswerButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RemoveAnswerButton.Location = New System.Drawing.Point(303, 432)
        Me.RemoveAnswerButton.Name = "RemoveAnswerButton"
        Me.RemoveAnswerButton.Size = New System.Drawing.Size(120, 26)
        Me.RemoveAnswerButton.TabIndex = 22
        Me.RemoveAnswerButton.Text = "Remove Answer"
        Me.RemoveAnswerButton.Visible = False
        '
        'panAnswers
        '
        Me.panAnswers.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.panAnswers.AutoScroll = True
        Me.panAnswers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panAnswers.Location = New System.Drawing.Point(317, 232)
        Me.panAnswers.Name = "panAnswers"
        Me.panAnswers.Size = New System.Drawing.Size(441, 197)
        Me.panAnswers.TabIndex = 6
        '
        'lblImagePreview
        '
        Me.lblImagePreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblImagePreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblImagePreview.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblImagePreview.Location = New System.Drawing.Point(695, 60)
        Me.lblImagePreview.Name = "lblImagePreview"
        Me.lblImagePreview.Size = New System.Drawing.Size(39, 21)
        Me.lblImagePreview.TabIndex = HEIGHT_PER_LINE
        Me.lblImagePreview.Text = "Image Preview"
        Me.lblImagePreview.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblImagePreview.Visible = False
        '
        'pBar
        '
        Me.pBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBar.Location = New System.Drawing.Point(0, 182)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(777, 16)
        Me.pBar.TabIndex = 13
        Me.pBar.Visible = False
        '
        'LblWait
        '
        Me.LblWait.BackColor = System.Drawing.Color.Transparent
        Me.LblWait.ForeColor = System.Drawing.Color.Red
        Me.LblWait.Location = New System.Drawing.Point(429, 203)
        Me.LblWait.Name = "LblWait"
        Me.LblWait.Size = New System.Drawing.Size(311, 24)
        Me.LblWait.TabIndex = 12
        Me.LblWait.Text = "LblWait"
        Me.LblWait.Visible = False
        '
        'panAllowWrittenAnswer
        '
        Me.panAllowWrittenAnswer.Controls.Add(Me.rbYes)
        Me.panAllowWrittenAnswer.Controls.Add(Me.rbNo)
        Me.panAllowWrittenAnswer.Location = New System.Drawing.Point(261, 151)
        Me.panAllowWrittenAnswer.Name = "panAllowWrittenAnswer"
        Me.panAllowWrittenAnswer.Size = New System.Drawing.Size(140, 26)
        Me.panAllowWrittenAnswer.TabIndex = 10
        '
        'rbYes
        '
        Me.rbYes.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbYes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbYes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbYes.Location = New System.Drawing.Point(0, -1)
        Me.rbYes.Name = "rbYes"
        Me.rbYes.Size = New System.Drawing.Size(50, 20)
        Me.rbYes.TabIndex = 0
        Me.rbYes.Text = "Yes"
        Me.rbYes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbYes.Visible = False
        '
        'rbNo
        '
        Me.rbNo.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbNo.BackColor = System.Drawing.Color.GreenYellow
        Me.rbNo.Checked = True
        Me.rbNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbNo.Location = New System.Drawing.Point(61, -1)
        Me.rbNo.Name = "rbNo"
        Me.rbNo.Size = New System.Drawing.Size(50, 20)
        Me.rbNo.TabIndex = 1
        Me.rbNo.TabStop = True
        Me.rbNo.Text = "No"
        Me.rbNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbNo.UseVisualStyleBackColor = False
        Me.rbNo.Visible = False
        '
        'LblQuizNameDesc
        '
        Me.LblQuizNameDesc.AutoSize = True
        Me.LblQuizNameDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblQuizNameDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblQuizNameDesc.Location = New System.Drawing.Point(151, 60)
        Me.LblQuizNameDesc.Name = "LblQuizNameDesc"
        Me.LblQuizNameDesc.Size = New System.Drawing.Size(99, 20)
        Me.LblQuizNameDesc.TabIndex = 0
        Me.LblQuizNameDesc.Text = "Quiz Title:  "
        '
        'LblQuestionNumberDesc
        '
        Me.LblQuestionNumberDesc.AutoSize = True
        Me.LblQuestionNumberDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblQuestionNumberDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblQuestionNumberDesc.Location = New System.Drawing.Point(579, 21)
        Me.LblQuestionNumberDesc.Name = "LblQuestionNumberDesc"
        Me.LblQuestionNumberDesc.Size = New System.Drawing.Size(161, 20)
        Me.LblQuestionNumberDesc.TabIndex = 10
        Me.LblQuestionNumberDesc.Text = "Question number:  "
        Me.LblQuestionNumberDesc.Visible = False
        '
        'LblQuestionNumber
        '
        Me.LblQuestionNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblQuestionNumber.AutoSize = False
        Me.LblQuestionNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblQuestionNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblQuestionNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblQuestionNumber.Location = New System.Drawing.Point(730, 105)
        Me.LblQuestionNumber.Name = "LblQuestionNumber"
        Me.LblQuestionNumber.Size = New System.Drawing.Size(41, 22)
        Me.LblQuestionNumber.TabIndex = 13
        Me.LblQuestionNumber.Text = "134"
        '
        'LblQuestionDesc
        '
        Me.LblQuestionDesc.AutoSize = True
        Me.LblQuestionDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblQuestionDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblQuestionDesc.Location = New System.Drawing.Point(151, 105)
        Me.LblQuestionDesc.Name = "LblQuestionDesc"
        Me.LblQuestionDesc.Size = New System.Drawing.Size(101, 20)
        Me.LblQuestionDesc.TabIndex = 14
        Me.LblQuestionDesc.Text = "Question:   "
        '
        'lblAllowWrittenAnswer
        '
        Me.lblAllowWrittenAnswer.AutoSize = True
        Me.lblAllowWrittenAnswer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAllowWrittenAnswer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblAllowWrittenAnswer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAllowWrittenAnswer.Location = New System.Drawing.Point(12, 152)
        Me.lblAllowWrittenAnswer.Name = "lblAllowWrittenAnswer"
        Me.lblAllowWrittenAnswer.Size = New System.Drawing.Size(194, 20)
        Me.lblAllowWrittenAnswer.TabIndex = 15
        Me.lblAllowWrittenAnswer.Text = "Allow written Answer:   "
        Me.lblAllowWrittenAnswer.Visible = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(278, 215)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(1, 1)
        Me.RichTextBox1.TabIndex = 31
        Me.RichTextBox1.Text = ""
        '
        'txtQuestion
        '
        Me.txtQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuestion.Location = New System.Drawing.Point(245, 98)
        Me.txtQuestion.Name = "txtQuestion"
        Me.txtQuestion.Size = New System.Drawing.Size(471, 72)
        Me.txtQuestion.TabIndex = 2
        Me.txtQuestion.Text = ""
        '
        'txtQuizTitle
        '
        Me.txtQuizTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuizTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuizTitle.Location = New System.Drawing.Point(245, 53)
        Me.txtQuizTitle.Multiline = False
        Me.txtQuizTitle.Name = "txtQuizTitle"
        Me.txtQuizTitle.Size = New System.Drawing.Size(471, 29)
        Me.txtQuizTitle.TabIndex = 1
        Me.txtQuizTitle.Text = ""
        '
        'lblImageHeight
        '
        Me.lblImageHeight.AutoSize = False
        Me.lblImageHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblImageHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImageHeight.Location = New System.Drawing.Point(61, 419)
        Me.lblImageHeight.Name = "lblImageHeight"
        Me.lblImageHeight.Size = New System.Drawing.Size(40, 17)
        Me.lblImageHeight.TabIndex = 44
        Me.lblImageHeight.Text = "Height"
        '
        'lblImageWidth
        '
        Me.lblImageWidth.AutoSize = False
        Me.lblImageWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblImageWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImageWidth.Location = New System.Drawing.Point(215, 419)
        Me.lblImageWidth.Name = "lblImageWidth"
        Me.lblImageWidth.Size = New System.Drawing.Size(37, 17)
        Me.lblImageWidth.TabIndex = 45
        Me.lblImageWidth.Text = "Width"
        '
        'BtnImageRemove
        '
        Me.BtnImageRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnImageRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImageRemove.Location = New System.Drawing.Point(90, 440)
        Me.BtnImageRemove.Name = "BtnImageRemove"
        Me.BtnImageRemove.Size = New System.Drawing.Size(120, 25)
        Me.BtnImageRemove.TabIndex = 46
        Me.BtnImageRemove.Text = "Remove"
        Me.BtnImageRemove.UseVisualStyleBackColor = True
        '
        'PanelHide
        '
        Me.PanelHide.Controls.Add(Me.TipLabel)
        Me.PanelHide.Location = New System.Drawing.Point(12, 399)
        Me.PanelHide.Name = "PanelHide"
        Me.PanelHide.Size = New System.Drawing.Size(283, 88)
        Me.PanelHide.TabIndex = 50
        '
        'TipLabel
        '
        Me.TipLabel.ForeColor = System.Drawing.Color.ForestGreen
        Me.TipLabel.Location = New System.Drawing.Point(6, 14)
        Me.TipLabel.Name = "TipLabel"
        Me.TipLabel.Size = New System.Drawing.Size(261, 64)
        Me.TipLabel.TabIndex = 0
        Me.TipLabel.Text = "TIP! A double left mouse click on the questions and answers gives you a larger te" & _
            "xtbox and access to the math and symbol options."
        '
        'OriginalImageSize
        '
        Me.OriginalImageSize.Location = New System.Drawing.Point(13, 469)
        Me.OriginalImageSize.Name = "OriginalImageSize"
        Me.OriginalImageSize.Size = New System.Drawing.Size(280, 18)
        Me.OriginalImageSize.TabIndex = 55
        Me.OriginalImageSize.Text = "CheckBox1"
        Me.OriginalImageSize.UseVisualStyleBackColor = True
        Me.OriginalImageSize.Visible = False
        '
        'BtnMin
        '
        Me.BtnMin.Location = New System.Drawing.Point(12, 440)
        Me.BtnMin.Name = "BtnMin"
        Me.BtnMin.Size = New System.Drawing.Size(44, 23)
        Me.BtnMin.TabIndex = 0
        Me.BtnMin.Text = "Min."
        Me.BtnMin.UseVisualStyleBackColor = True
        '
        'BtnMax
        '
        Me.BtnMax.Location = New System.Drawing.Point(245, 440)
        Me.BtnMax.Name = "BtnMax"
        Me.BtnMax.Size = New System.Drawing.Size(48, 23)
        Me.BtnMax.TabIndex = 1
        Me.BtnMax.Text = "Max."
        Me.BtnMax.UseVisualStyleBackColor = True
        '
        'pbPreview
        '
        Me.pbPreview.Location = New System.Drawing.Point(HEIGHT_PER_LINE, 236)
        Me.pbPreview.MaximumSize = New System.Drawing.Size(267, 173)
        Me.pbPreview.MinimumSize = New System.Drawing.Size(75, 50)
        Me.pbPreview.Name = "pbPreview"
        Me.pbPreview.Size = New System.Drawing.Size(110, 60)
        Me.pbPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPreview.TabIndex = 49
        Me.pbPreview.TabStop = False
        '
        'btnIncreaseWidth
        '
        Me.btnIncreaseWidth.AutoSize = True
        Me.btnIncreaseWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIncreaseWidth.Image = Global.MC_Quiz_Maker_Suite.My.Resources.Resources.MISC05
        Me.btnIncreaseWidth.Location = New System.Drawing.Point(172, 413)
        Me.btnIncreaseWidth.Name = "btnIncreaseWidth"
        Me.btnIncreaseWidth.Size = New System.Drawing.Size(35, 24)
        Me.btnIncreaseWidth.TabIndex = 48
        Me.btnIncreaseWidth.UseVisualStyleBackColor = True
        '
        'btnReduceWidth
        '
        Me.btnReduceWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReduceWidth.Image = Global.MC_Quiz_Maker_Suite.My.Resources.Resources.MISC06
        Me.btnReduceWidth.Location = New System.Drawing.Point(261, 413)
        Me.btnReduceWidth.Name = "btnReduceWidth"
        Me.btnReduceWidth.Size = New System.Drawing.Size(32, 24)
        Me.btnReduceWidth.TabIndex = 47
        Me.btnReduceWidth.UseVisualStyleBackColor = True
        '
        'btnReduceHeight
        '
        Me.btnReduceHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReduceHeight.Image = Global.MC_Quiz_Maker_Suite.My.Resources.Resources.MISC06
        Me.btnReduceHeight.Location = New System.Drawing.Point(114, 413)
        Me.btnReduceHeight.Name = "btnReduceHeight"
        Me.btnReduceHeight.Size = New System.Drawing.Size(35, 24)
        Me.btnReduceHeight.TabIndex = 37
        Me.btnReduceHeight.UseVisualStyleBackColor = True
        '
        'btnIncreaseHeight
        '
        Me.btnIncreaseHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIncreaseHeight.Image = Global.MC_Quiz_Maker_Suite.My.Resources.Resources.MISC05
        Me.btnIncreaseHeight.Location = New System.Drawing.Point(12, 413)
        Me.btnIncreaseHeight.Name = "btnIncreaseHeight"
        Me.btnIncreaseHeight.Size = New System.Drawing.Size(35, 24)
        Me.btnIncreaseHeight.TabIndex = 36
        Me.btnIncreaseHeight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnIncreaseHeight.UseVisualStyleBackColor = True
        '
        'pbMain
        '
        Me.pbMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbMain.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbMain.Location = New System.Drawing.Point(16, 233)
        Me.pbMain.MaximumSize = New System.Drawing.Size(268, 174)
        Me.pbMain.Name = "pbMain"
        Me.pbMain.Size = New System.Drawing.Size(268, 151)
        Me.pbMain.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbMain.TabIndex = 18
        Me.pbMain.TabStop = False
        '
        'HelpButton1
        '
        Me.HelpButton1.Location = New System.Drawing.Point(534, 152)
        Me.HelpButton1.Name = "HelpButton1"
        Me.HelpButton1.Size = New System.Drawing.Size(145, 24)
        Me.HelpButton1.TabIndex = 5
        Me.HelpButton1.Text = "Question properties ... ?"
        Me.HelpButton1.UseVisualStyleBackColor = True
        Me.HelpButton1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.MC_Quiz_Maker_Suite.My.Resources.Resources.correct
        Me.PictureBox1.Location = New System.Drawing.Point(503, 151)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 52
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Button1
        '
        Me.Button1.Image = Global.MC_Quiz_Maker_Suite.My.Resources.Resources.mycamera
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(17, 204)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(131, 24)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Insert image"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'AddMediatoQuestionButton
        '
        Me.AddMediatoQuestionButton.Image = Global.MC_Quiz_Maker_Suite.My.Resources.Resources.musicnotes
        Me.AddMediatoQuestionButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AddMediatoQuestionButton.Location = New System.Drawing.Point(162, 204)
        Me.AddMediatoQuestionButton.Name = "AddMediatoQuestionButton"
        Me.AddMediatoQuestionButton.Size = New System.Drawing.Size(122, 24)
        Me.AddMediatoQuestionButton.TabIndex = 4
        Me.AddMediatoQuestionButton.Text = "Insert other media"
        Me.AddMediatoQuestionButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddMediatoQuestionButton.UseVisualStyleBackColor = True
        '
        'GoToQuestionButton
        '
        Me.GoToQuestionButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GoToQuestionButton.Location = New System.Drawing.Point(301, 204)
        Me.GoToQuestionButton.Name = "GoToQuestionButton"
        Me.GoToQuestionButton.Size = New System.Drawing.Size(122, 24)
        Me.GoToQuestionButton.TabIndex = 53
        Me.GoToQuestionButton.Text = "Go to question ... ?"
        Me.GoToQuestionButton.UseVisualStyleBackColor = True
        Me.GoToQuestionButton.Visible = False
        '
        'MakeQuizWithSelectedQuestions
        '
        Me.MakeQuizWithSelectedQuestions.Location = New System.Drawing.Point(23, 105)
        Me.MakeQuizWithSelectedQuestions.Name = "MakeQuizWithSelectedQuestions"
        Me.MakeQuizWithSelectedQuestions.Size = New System.Drawing.Size(124, 41)
        Me.MakeQuizWithSelectedQuestions.TabIndex = 54
        Me.MakeQuizWithSelectedQuestions.Text = "Make a new quiz with selected questions?"
        Me.MakeQuizWithSelectedQuestions.UseVisualStyleBackColor = True
        Me.MakeQuizWithSelectedQuestions.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(407, 81)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(161, 17)
        Me.CheckBox1.TabIndex = 58
        Me.CheckBox1.Text = "Give this question top priority"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"0%", "10%", "20%", "30%", "40%", "50%", "60%", "70%", "80%", "90%", "100%"})
        Me.ComboBox1.Location = New System.Drawing.Point(23, 22)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(55, 21)
        Me.ComboBox1.TabIndex = 59
        Me.ComboBox1.Text = "50%"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Set quiz pass mark"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(393, 131)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(100, 46)
        Me.Panel1.TabIndex = 61
        Me.Panel1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "Express Edition"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.MC_Quiz_Maker_Suite.My.Resources.Resources.NEWMCQM
        Me.PictureBox2.Location = New System.Drawing.Point(14, 50)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 62
        Me.PictureBox2.TabStop = False
        '
        'AnswerProperties
        '
        Me.AnswerProperties.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AnswerProperties.BackColor = System.Drawing.SystemColors.Control
        Me.AnswerProperties.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AnswerProperties.Location = New System.Drawing.Point(534, 432)
        Me.AnswerProperties.Name = "AnswerProperties"
        Me.AnswerProperties.Size = New System.Drawing.Size(145, 26)
        Me.AnswerProperties.TabIndex = 63
        Me.AnswerProperties.Text = " Answer properties ... ?"
        Me.AnswerProperties.UseVisualStyleBackColor = True
        Me.AnswerProperties.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Image = Global.MC_Quiz_Maker_Suite.My.Resources.Resources.correct
        Me.PictureBox3.Location = New System.Drawing.Point(503, 432)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(25, 24)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 64
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'hostReachableCheckBox
        '
        Me.hostReachableCheckBox.AutoSize = True
        Me.hostReachableCheckBox.Location = New System.Drawing.Point(12, 105)
        Me.hostReachableCheckBox.Name = "hostReachableCheckBox"
        Me.hostReachableCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.hostReachableCheckBox.TabIndex = 65
        Me.hostReachableCheckBox.UseVisualStyleBackColor = True
        Me.hostReachableCheckBox.Visible = False
        '
        'MultipleChoiceQuizMaker
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(781, 479)
        Me.Controls.Add(Me.hostReachableCheckBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PanelHide)
        Me.Controls.Add(Me.OriginalImageSize)
        Me.Controls.Add(Me.AnswerProperties)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.MakeQuizWithSelectedQuestions)
        Me.Controls.Add(Me.GoToQuestionButton)
        Me.Controls.Add(Me.AddMediatoQuestionButton)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.HelpButton1)
        Me.Controls.Add(Me.pbPreview)
        Me.Controls.Add(Me.btnIncreaseWidth)
        Me.Controls.Add(Me.btnReduceWidth)
        Me.Controls.Add(Me.BtnImageRemove)
        Me.Controls.Add(Me.lblImageWidth)
        Me.Controls.Add(Me.lblImageHeight)
        Me.Controls.Add(Me.btnReduceHeight)
        Me.Controls.Add(Me.btnIncreaseHeight)
        Me.Controls.Add(Me.txtQuizTitle)
        Me.Controls.Add(Me.txtQuestion)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.panAnswers)
        Me.Controls.Add(Me.RemoveAnswerButton)
        Me.Controls.Add(Me.LblWait)
        Me.Controls.Add(Me.pbMain)
        Me.Controls.Add(Me.panAllowWrittenAnswer)
        Me.Controls.Add(Me.lblImagePreview)
        Me.Controls.Add(Me.pBar)
        Me.Controls.Add(Me.lblAllowWrittenAnswer)
        Me.Controls.Add(Me.LblQuestionDesc)
        Me.Controls.Add(Me.LblQuestionNumber)
        Me.Controls.Add(Me.LblQuizNameDesc)
        Me.Controls.Add(Me.BtnMin)
        Me.Controls.Add(Me.BtnMax)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LblQuestionNumberDesc)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MultipleChoiceQuizMaker"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Multiple Choice Quiz Maker"
        Me.Controls.SetChildIndex(Me.LblQuestionNumberDesc, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.BtnMax, 0)
        Me.Controls.SetChildIndex(Me.BtnMin, 0)
        Me.Controls.SetChildIndex(Me.tlbBaseForm, 0)
        Me.Controls.SetChildIndex(Me.LblQuizNameDesc, 0)
        Me.Controls.SetChildIndex(Me.LblQuestionNumber, 0)
        Me.Controls.SetChildIndex(Me.LblQuestionDesc, 0)
        Me.Controls.SetChildIndex(Me.lblAllowWrittenAnswer, 0)
        Me.Controls.SetChildIndex(Me.pBar, 0)
        Me.Controls.SetChildIndex(Me.lblImagePreview, 0)
        Me.Controls.SetChildIndex(Me.panAllowWrittenAnswer, 0)
        Me.Controls.SetChildIndex(Me.pbMain, 0)
        Me.Controls.SetChildIndex(Me.LblWait, 0)
        Me.Controls.SetChildIndex(Me.RemoveAnswerButton, 0)
        Me.Controls.SetChildIndex(Me.panAnswers, 0)
        Me.Controls.SetChildIndex(Me.RichTextBox1, 0)
        Me.Controls.SetChildIndex(Me.txtQuestion, 0)
        Me.Controls.SetChildIndex(Me.txtQuizTitle, 0)
        Me.Controls.SetChildIndex(Me.btnIncreaseHeight, 0)
        Me.Controls.SetChildIndex(Me.btnReduceHeight, 0)
        Me.Controls.SetChildIndex(Me.lblImageHeight, 0)
        Me.Controls.SetChildIndex(Me.lblImageWidth, 0)
        Me.Controls.SetChildIndex(Me.BtnImageRemove, 0)
        Me.Controls.SetChildIndex(Me.btnReduceWidth, 0)
        Me.Controls.SetChildIndex(Me.btnIncreaseWidth, 0)
        Me.Controls.SetChildIndex(Me.pbPreview, 0)
        Me.Controls.SetChildIndex(Me.HelpButton1, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.Controls.SetChildIndex(Me.AddMediatoQuestionButton, 0)
        Me.Controls.SetChildIndex(Me.GoToQuestionButton, 0)
        Me.Controls.SetChildIndex(Me.MakeQuizWithSelectedQuestions, 0)
        Me.Controls.SetChildIndex(Me.PictureBox2, 0)
        Me.Controls.SetChildIndex(Me.CheckBox1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.AnswerProperties, 0)
        Me.Controls.SetChildIndex(Me.OriginalImageSize, 0)
        Me.Controls.SetChildIndex(Me.PanelHide, 0)
        Me.Controls.SetChildIndex(Me.PictureBox3, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.hostReachableCheckBox, 0)
        Me.panAllowWrittenAnswer.ResumeLayout(False)
        Me.PanelHide.ResumeLayout(False)
        CType(Me.pbPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
