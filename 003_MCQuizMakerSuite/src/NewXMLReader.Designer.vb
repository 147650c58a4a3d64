<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewXMLReader
    Inherits System.Windows.Forms.Form

    'Form is overriding Dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dataGrid As System.Windows.Forms.DataGrid
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintPreviewDialog2 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents btnValidation As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLanguageRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPageSetup As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPrintPreview As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRedo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSep5 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTimeDate As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFormat As System.Windows.Forms.MenuItem
    Friend WithEvents MnuWrap As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFont As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTextColour As System.Windows.Forms.MenuItem
    Friend WithEvents MnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MnuHelpTopics As System.Windows.Forms.MenuItem
    Private WithEvents openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewXMLReader))
        Me.dataGrid = New System.Windows.Forms.DataGrid
        Me.btnValidation = New System.Windows.Forms.Button
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog2 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MnuFile = New System.Windows.Forms.MenuItem
        Me.MnuNew = New System.Windows.Forms.MenuItem
        Me.MnuOpen = New System.Windows.Forms.MenuItem
        Me.MnuSave = New System.Windows.Forms.MenuItem
        Me.MnuLanguageRemove = New System.Windows.Forms.MenuItem
        Me.MnuSep1 = New System.Windows.Forms.MenuItem
        Me.MnuPageSetup = New System.Windows.Forms.MenuItem
        Me.MnuPrint = New System.Windows.Forms.MenuItem
        Me.MnuPrintPreview = New System.Windows.Forms.MenuItem
        Me.MnuSep2 = New System.Windows.Forms.MenuItem
        Me.MnuExit = New System.Windows.Forms.MenuItem
        Me.MnuEdit = New System.Windows.Forms.MenuItem
        Me.MnuUndo = New System.Windows.Forms.MenuItem
        Me.MnuRedo = New System.Windows.Forms.MenuItem
        Me.MnuSep3 = New System.Windows.Forms.MenuItem
        Me.MnuCut = New System.Windows.Forms.MenuItem
        Me.MnuCopy = New System.Windows.Forms.MenuItem
        Me.MnuPaste = New System.Windows.Forms.MenuItem
        Me.MnuDelete = New System.Windows.Forms.MenuItem
        Me.MnuSep5 = New System.Windows.Forms.MenuItem
        Me.MnuSelectAll = New System.Windows.Forms.MenuItem
        Me.MnuTimeDate = New System.Windows.Forms.MenuItem
        Me.MnuFormat = New System.Windows.Forms.MenuItem
        Me.MnuWrap = New System.Windows.Forms.MenuItem
        Me.MnuFont = New System.Windows.Forms.MenuItem
        Me.MnuTextColour = New System.Windows.Forms.MenuItem
        Me.MnuHelp = New System.Windows.Forms.MenuItem
        Me.MnuHelpTopics = New System.Windows.Forms.MenuItem
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.dataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dataGrid
        '
        Me.dataGrid.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.dataGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dataGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dataGrid.DataMember = ""
        Me.dataGrid.Font = New System.Drawing.Font("Arial Unicode MS", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataGrid.HeaderBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dataGrid.HeaderFont = New System.Drawing.Font("Arial Unicode MS", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataGrid.HeaderForeColor = System.Drawing.Color.Red
        Me.dataGrid.Location = New System.Drawing.Point(0, 1)
        Me.dataGrid.Name = "dataGrid"
        Me.dataGrid.Size = New System.Drawing.Size(784, 335)
        Me.dataGrid.TabIndex = 0
        '
        'btnValidation
        '
        Me.btnValidation.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnValidation.Location = New System.Drawing.Point(629, 354)
        Me.btnValidation.Name = "btnValidation"
        Me.btnValidation.Size = New System.Drawing.Size(112, 40)
        Me.btnValidation.TabIndex = 3
        Me.btnValidation.Text = "Validate"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDocument1
        '
        '
        'PrintPreviewDialog2
        '
        Me.PrintPreviewDialog2.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog2.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog2.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog2.Document = Me.PrintDocument2
        Me.PrintPreviewDialog2.Enabled = True
        Me.PrintPreviewDialog2.Icon = CType(resources.GetObject("PrintPreviewDialog2.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog2.Name = "PrintPreviewDialog2"
        Me.PrintPreviewDialog2.Visible = False
        '
        'PrintDocument2
        '
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuFile, Me.MnuEdit, Me.MnuFormat, Me.MnuHelp})
        '
        'MnuFile
        '
        Me.MnuFile.Index = 0
        Me.MnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuNew, Me.MnuOpen, Me.MnuSave, Me.MnuLanguageRemove, Me.MnuSep1, Me.MnuPageSetup, Me.MnuPrint, Me.MnuPrintPreview, Me.MnuSep2, Me.MnuExit})
        Me.MnuFile.Text = "File"
        '
        'MnuNew
        '
        Me.MnuNew.Index = 0
        Me.MnuNew.RadioCheck = True
        Me.MnuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MnuNew.Text = "New"
        Me.MnuNew.Visible = False
        '
        'MnuOpen
        '
        Me.MnuOpen.Index = 1
        Me.MnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MnuOpen.Text = "Open..."
        Me.MnuOpen.Visible = False
        '
        'MnuSave
        '
        Me.MnuSave.Index = 2
        Me.MnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MnuSave.Text = "Save"
        '
        'MnuLanguageRemove
        '
        Me.MnuLanguageRemove.Index = 3
        Me.MnuLanguageRemove.Text = "Delete"
        '
        'MnuSep1
        '
        Me.MnuSep1.Index = 4
        Me.MnuSep1.Text = "-"
        '
        'MnuPageSetup
        '
        Me.MnuPageSetup.Index = 5
        Me.MnuPageSetup.Text = "Page Setup"
        Me.MnuPageSetup.Visible = False
        '
        'MnuPrint
        '
        Me.MnuPrint.Index = 6
        Me.MnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.MnuPrint.Text = "Print"
        '
        'MnuPrintPreview
        '
        Me.MnuPrintPreview.Index = 7
        Me.MnuPrintPreview.Text = "Print Preview"
        '
        'MnuSep2
        '
        Me.MnuSep2.Index = 8
        Me.MnuSep2.Text = "-"
        '
        'MnuExit
        '
        Me.MnuExit.Index = 9
        Me.MnuExit.Text = "Exit"
        '
        'MnuEdit
        '
        Me.MnuEdit.Index = 1
        Me.MnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuUndo, Me.MnuRedo, Me.MnuSep3, Me.MnuCut, Me.MnuCopy, Me.MnuPaste, Me.MnuDelete, Me.MnuSep5, Me.MnuSelectAll, Me.MnuTimeDate})
        Me.MnuEdit.Text = "Edit"
        Me.MnuEdit.Visible = False
        '
        'MnuUndo
        '
        Me.MnuUndo.Index = 0
        Me.MnuUndo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.MnuUndo.ShowShortcut = False
        Me.MnuUndo.Text = "Undo             Ctrl+Z"
        '
        'MnuRedo
        '
        Me.MnuRedo.Index = 1
        Me.MnuRedo.Text = "Redo             Ctrl+Y"
        '
        'MnuSep3
        '
        Me.MnuSep3.Index = 2
        Me.MnuSep3.Text = "-"
        '
        'MnuCut
        '
        Me.MnuCut.Index = 3
        Me.MnuCut.ShowShortcut = False
        Me.MnuCut.Text = "Cut               Ctrl+X"
        '
        'MnuCopy
        '
        Me.MnuCopy.Index = 4
        Me.MnuCopy.ShowShortcut = False
        Me.MnuCopy.Text = "Copy            Ctrl+C"
        '
        'MnuPaste
        '
        Me.MnuPaste.Index = 5
        Me.MnuPaste.ShowShortcut = False
        Me.MnuPaste.Text = "Paste           Ctrl+V"
        '
        'MnuDelete
        '
        Me.MnuDelete.Index = 6
        Me.MnuDelete.ShowShortcut = False
        Me.MnuDelete.Text = "Delete          Del"
        '
        'MnuSep5
        '
        Me.MnuSep5.Index = 7
        Me.MnuSep5.Text = "-"
        '
        'MnuSelectAll
        '
        Me.MnuSelectAll.Index = 8
        Me.MnuSelectAll.ShowShortcut = False
        Me.MnuSelectAll.Text = "Select All      Ctrl+A"
        '
        'MnuTimeDate
        '
        Me.MnuTimeDate.Index = 9
        Me.MnuTimeDate.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.MnuTimeDate.ShowShortcut = False
        Me.MnuTimeDate.Text = "Time/Date    F5"
        '
        'MnuFormat
        '
        Me.MnuFormat.Index = 2
        Me.MnuFormat.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuWrap, Me.MnuFont, Me.MnuTextColour})
        Me.MnuFormat.Text = "Format"
        Me.MnuFormat.Visible = False
        '
        'MnuWrap
        '
        Me.MnuWrap.Index = 0
        Me.MnuWrap.RadioCheck = True
        Me.MnuWrap.Text = "Word Wrap"
        '
        'MnuFont
        '
        Me.MnuFont.Index = 1
        Me.MnuFont.Text = "Font..."
        '
        'MnuTextColour
        '
        Me.MnuTextColour.Index = 2
        Me.MnuTextColour.Text = "Text Colour..."
        '
        'MnuHelp
        '
        Me.MnuHelp.Index = 3
        Me.MnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuHelpTopics})
        Me.MnuHelp.Text = "Extras"
        Me.MnuHelp.Visible = False
        '
        'MnuHelpTopics
        '
        Me.MnuHelpTopics.Index = 0
        Me.MnuHelpTopics.Text = "View and Print as HTML"
        '
        'openFileDialog1
        '
        Me.openFileDialog1.DefaultExt = "xml"
        Me.openFileDialog1.Filter = "xml  files (*.xml)|*.xml"
        Me.openFileDialog1.InitialDirectory = "c:\"
        Me.openFileDialog1.Title = "Seleziona file xml"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(43, 341)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(580, 56)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Validation result"
        '
        'NewXMLReader
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(784, 406)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnValidation)
        Me.Controls.Add(Me.dataGrid)
        Me.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "NewXMLReader"
        Me.Text = "Language Options"
        CType(Me.dataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
