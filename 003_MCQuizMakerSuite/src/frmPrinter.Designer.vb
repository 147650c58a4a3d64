<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrinter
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

    Friend WithEvents TxtMain As System.Windows.Forms.RichTextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintPreview As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPageSetup As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuClose As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TxtMain = New System.Windows.Forms.RichTextBox()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MnuFile = New System.Windows.Forms.MenuItem()
        Me.MnuPrint = New System.Windows.Forms.MenuItem()
        Me.MnuPrintPreview = New System.Windows.Forms.MenuItem()
        Me.MnuPageSetup = New System.Windows.Forms.MenuItem()
        Me.MnuSep1 = New System.Windows.Forms.MenuItem()
        Me.MnuClose = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'TxtMain
        '
        Me.TxtMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtMain.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TxtMain.Location = New System.Drawing.Point(0, 0)
        Me.TxtMain.Name = "TxtMain"
        Me.TxtMain.Size = New System.Drawing.Size(632, 446)
        Me.TxtMain.TabIndex = 0
        Me.TxtMain.Text = ""
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowSomePages = False
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "Multiple Choice Quiz"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(600, 500)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuFile})
        '
        'MnuFile
        '
        Me.MnuFile.Index = 0
        Me.MnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuPrint, Me.MnuPrintPreview, Me.MnuPageSetup, Me.MnuSep1, Me.MnuClose})
        Me.MnuFile.Text = "&File"
        '
        'MnuPrint
        '
        Me.MnuPrint.Index = 0
        Me.MnuPrint.Text = "&Print..."
        '
        'MnuPrintPreview
        '
        Me.MnuPrintPreview.Index = 1
        Me.MnuPrintPreview.Text = "Print pre&view..."
        '
        'MnuPageSetup
        '
        Me.MnuPageSetup.Index = 2
        Me.MnuPageSetup.Text = "Page set&up..."
        '
        'MnuSep1
        '
        Me.MnuSep1.Index = 3
        Me.MnuSep1.Text = "-"
        '
        'MnuClose
        '
        Me.MnuClose.Index = 4
        Me.MnuClose.Text = "&Close"
        '
        'frmPrinter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 446)
        Me.Controls.Add(Me.TxtMain)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmPrinter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Print"
        Me.ResumeLayout(False)

    End Sub

End Class
