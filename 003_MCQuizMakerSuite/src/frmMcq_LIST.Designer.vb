<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMcq_LIST
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents lblMcqList As System.Windows.Forms.Label
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents cboSearchField As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lvwMcq As System.Windows.Forms.ListView
    Friend WithEvents colIdNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents colQuizTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents colQuestion As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnInclude As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMcqList = New System.Windows.Forms.Label
        Me.lblSearch = New System.Windows.Forms.Label
        Me.cboSearchField = New System.Windows.Forms.ComboBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.lvwMcq = New System.Windows.Forms.ListView
        Me.colIdNo = New System.Windows.Forms.ColumnHeader
        Me.colQuizTitle = New System.Windows.Forms.ColumnHeader
        Me.colQuestion = New System.Windows.Forms.ColumnHeader
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnInclude = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMcqList
        '
        Me.lblMcqList.BackColor = System.Drawing.Color.White
        Me.lblMcqList.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMcqList.ForeColor = System.Drawing.Color.DimGray
        Me.lblMcqList.Location = New System.Drawing.Point(0, 0)
        Me.lblMcqList.Name = "lblMcqList"
        Me.lblMcqList.Size = New System.Drawing.Size(620, 38)
        Me.lblMcqList.TabIndex = 0
        Me.lblMcqList.Text = "Quiz item Bank"
        Me.lblMcqList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSearch
        '
        Me.lblSearch.Location = New System.Drawing.Point(8, 48)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(60, 18)
        Me.lblSearch.TabIndex = 1
        Me.lblSearch.Text = "Search:"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSearchField
        '
        Me.cboSearchField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchField.Location = New System.Drawing.Point(72, 46)
        Me.cboSearchField.Name = "cboSearchField"
        Me.cboSearchField.Size = New System.Drawing.Size(130, 21)
        Me.cboSearchField.TabIndex = 2
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(208, 46)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(300, 20)
        Me.txtSearch.TabIndex = 3
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(514, 44)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(96, 24)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "Search"
        '
        'lvwMcq
        '
        Me.lvwMcq.CheckBoxes = True
        Me.lvwMcq.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIdNo, Me.colQuizTitle, Me.colQuestion})
        Me.lvwMcq.FullRowSelect = True
        Me.lvwMcq.HideSelection = False
        Me.lvwMcq.Location = New System.Drawing.Point(8, 76)
        Me.lvwMcq.MultiSelect = False
        Me.lvwMcq.Name = "lvwMcq"
        Me.lvwMcq.Size = New System.Drawing.Size(602, 300)
        Me.lvwMcq.TabIndex = 5
        Me.lvwMcq.View = System.Windows.Forms.View.Details
        '
        'colIdNo
        '
        Me.colIdNo.Text = "IdNo"
        Me.colIdNo.Width = 70
        '
        'colQuizTitle
        '
        Me.colQuizTitle.Text = "Quiz Title"
        Me.colQuizTitle.Width = 160
        '
        'colQuestion
        '
        Me.colQuestion.Text = "Question"
        Me.colQuestion.Width = 350
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(8, 386)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(112, 24)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(126, 386)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(112, 24)
        Me.btnEdit.TabIndex = 7
        Me.btnEdit.Text = "Edit"
        '
        'btnInclude
        '
        Me.btnInclude.Location = New System.Drawing.Point(380, 386)
        Me.btnInclude.Name = "btnInclude"
        Me.btnInclude.Size = New System.Drawing.Size(128, 24)
        Me.btnInclude.TabIndex = 8
        Me.btnInclude.Text = "Include in the quiz"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(514, 386)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Exit"
        '
        'frmMcq_LIST
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(620, 418)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnInclude)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lvwMcq)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.cboSearchField)
        Me.Controls.Add(Me.lblSearch)
        Me.Controls.Add(Me.lblMcqList)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMcq_LIST"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Multiple Choice Quiz Maker"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
