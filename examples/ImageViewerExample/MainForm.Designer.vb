Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.browser = New ImageViewer.Browser()
        Me.fileSelector = New ImageViewer.FileSelector()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'browser
        '
        Me.browser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.browser.Name = "browser"
        Me.browser.TabIndex = 0
        '
        'fileSelector
        '
        Me.fileSelector.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fileSelector.Name = "fileSelector"
        Me.fileSelector.Size = New System.Drawing.Size(860, 300)
        Me.fileSelector.TabIndex = 1
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnOpen)
        Me.pnlButtons.Controls.Add(Me.lblStatus)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(860, 36)
        Me.pnlButtons.TabIndex = 2
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(8, 6)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(110, 24)
        Me.btnOpen.TabIndex = 0
        Me.btnOpen.Text = "Open file..."
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(130, 11)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TabIndex = 1
        '
        'MainForm
        '
        Me.ClientSize = New System.Drawing.Size(860, 680)
        Me.Controls.Add(Me.browser)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.fileSelector)
        Me.Name = "MainForm"
        Me.Text = "ImageViewer example"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents browser As ImageViewer.Browser
    Friend WithEvents fileSelector As ImageViewer.FileSelector
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
