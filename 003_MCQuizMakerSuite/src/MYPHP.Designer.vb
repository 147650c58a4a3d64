<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MYPHP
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbText As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents rbDatabase As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLogin As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDBase As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTable As System.Windows.Forms.TextBox
    Friend WithEvents btnFields As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbText = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.rbDatabase = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtHost = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLogin = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDBase = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTable = New System.Windows.Forms.TextBox()
        Me.btnFields = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(396, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Where should the PHP page save the results of the quiz takers?"
        '
        'rbText
        '
        Me.rbText.Location = New System.Drawing.Point(12, 46)
        Me.rbText.Name = "rbText"
        Me.rbText.Size = New System.Drawing.Size(396, 22)
        Me.rbText.TabIndex = 1
        Me.rbText.Text = "In a text file on the server"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "File name:"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(160, 71)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(248, 20)
        Me.txtFile.TabIndex = 3
        Me.txtFile.Text = ""
        '
        'rbDatabase
        '
        Me.rbDatabase.Location = New System.Drawing.Point(12, 102)
        Me.rbDatabase.Name = "rbDatabase"
        Me.rbDatabase.Size = New System.Drawing.Size(396, 22)
        Me.rbDatabase.TabIndex = 4
        Me.rbDatabase.Text = "In a MySQL database on the server"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(32, 130)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 18)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Database server:"
        '
        'txtHost
        '
        Me.txtHost.Location = New System.Drawing.Point(160, 127)
        Me.txtHost.Name = "txtHost"
        Me.txtHost.Size = New System.Drawing.Size(248, 20)
        Me.txtHost.TabIndex = 6
        Me.txtHost.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(32, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 18)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "User name:"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(160, 153)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(248, 20)
        Me.txtUser.TabIndex = 8
        Me.txtUser.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 182)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 18)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Password:"
        '
        'txtLogin
        '
        Me.txtLogin.PasswordChar = "*"c
        Me.txtLogin.Location = New System.Drawing.Point(160, 179)
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(248, 20)
        Me.txtLogin.TabIndex = 10
        Me.txtLogin.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(32, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 18)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Database:"
        '
        'txtDBase
        '
        Me.txtDBase.Location = New System.Drawing.Point(160, 205)
        Me.txtDBase.Name = "txtDBase"
        Me.txtDBase.Size = New System.Drawing.Size(248, 20)
        Me.txtDBase.TabIndex = 12
        Me.txtDBase.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(32, 234)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 18)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Table:"
        '
        'txtTable
        '
        Me.txtTable.Location = New System.Drawing.Point(160, 231)
        Me.txtTable.Name = "txtTable"
        Me.txtTable.Size = New System.Drawing.Size(248, 20)
        Me.txtTable.TabIndex = 14
        Me.txtTable.Text = ""
        '
        'btnFields
        '
        Me.btnFields.Location = New System.Drawing.Point(160, 260)
        Me.btnFields.Name = "btnFields"
        Me.btnFields.Size = New System.Drawing.Size(130, 26)
        Me.btnFields.TabIndex = 15
        Me.btnFields.Text = "Result fields..."
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(228, 300)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 28)
        Me.btnOK.TabIndex = 16
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(323, 300)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 28)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        '
        'MYPHP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 340)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rbText)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.rbDatabase)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtHost)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLogin)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtDBase)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtTable)
        Me.Controls.Add(Me.btnFields)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Name = "MYPHP"
        Me.Text = "PHP quiz: saving the results"
        Me.ResumeLayout(False)

    End Sub
End Class
