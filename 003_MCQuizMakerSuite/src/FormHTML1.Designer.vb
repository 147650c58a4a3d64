Partial Public Class FormHTML1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txthtml = New System.Windows.Forms.RichTextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.TabPage14 = New System.Windows.Forms.TabPage
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.Button34 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button50 = New System.Windows.Forms.Button
        Me.Button28 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button35 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button49 = New System.Windows.Forms.Button
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.Button25 = New System.Windows.Forms.Button
        Me.Button27 = New System.Windows.Forms.Button
        Me.Button26 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button48 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button29 = New System.Windows.Forms.Button
        Me.Button30 = New System.Windows.Forms.Button
        Me.Button31 = New System.Windows.Forms.Button
        Me.Button32 = New System.Windows.Forms.Button
        Me.Button33 = New System.Windows.Forms.Button
        Me.Button36 = New System.Windows.Forms.Button
        Me.Button37 = New System.Windows.Forms.Button
        Me.Button38 = New System.Windows.Forms.Button
        Me.Button39 = New System.Windows.Forms.Button
        Me.Button40 = New System.Windows.Forms.Button
        Me.Button41 = New System.Windows.Forms.Button
        Me.Button42 = New System.Windows.Forms.Button
        Me.Button43 = New System.Windows.Forms.Button
        Me.Button44 = New System.Windows.Forms.Button
        Me.Button45 = New System.Windows.Forms.Button
        Me.Button46 = New System.Windows.Forms.Button
        Me.Button47 = New System.Windows.Forms.Button
        Me.tb1 = New System.Windows.Forms.TextBox
        Me.ofd1 = New System.Windows.Forms.OpenFileDialog
        Me.pd1 = New System.Windows.Forms.PrintDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem59 = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.MenuItem61 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.MenuItem131 = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.MenuItem35 = New System.Windows.Forms.MenuItem
        Me.MenuItem36 = New System.Windows.Forms.MenuItem
        Me.MenuItem75 = New System.Windows.Forms.MenuItem
        Me.MenuItem37 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem38 = New System.Windows.Forms.MenuItem
        Me.MenuItem39 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuItem40 = New System.Windows.Forms.MenuItem
        Me.MenuItem41 = New System.Windows.Forms.MenuItem
        Me.MenuItem130 = New System.Windows.Forms.MenuItem
        Me.MenuItem42 = New System.Windows.Forms.MenuItem
        Me.MenuItem43 = New System.Windows.Forms.MenuItem
        Me.MenuItem44 = New System.Windows.Forms.MenuItem
        Me.MenuItem45 = New System.Windows.Forms.MenuItem
        Me.MenuItem46 = New System.Windows.Forms.MenuItem
        Me.MenuItem47 = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuItem48 = New System.Windows.Forms.MenuItem
        Me.MenuItem49 = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.MenuItem50 = New System.Windows.Forms.MenuItem
        Me.MenuItem51 = New System.Windows.Forms.MenuItem
        Me.MenuItem52 = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MenuItem53 = New System.Windows.Forms.MenuItem
        Me.MenuItem54 = New System.Windows.Forms.MenuItem
        Me.MenuItem55 = New System.Windows.Forms.MenuItem
        Me.MenuItem56 = New System.Windows.Forms.MenuItem
        Me.MenuItem57 = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuItem67 = New System.Windows.Forms.MenuItem
        Me.MenuItem68 = New System.Windows.Forms.MenuItem
        Me.MenuItem69 = New System.Windows.Forms.MenuItem
        Me.MenuItem70 = New System.Windows.Forms.MenuItem
        Me.MenuItem71 = New System.Windows.Forms.MenuItem
        Me.MenuItem72 = New System.Windows.Forms.MenuItem
        Me.MenuItem73 = New System.Windows.Forms.MenuItem
        Me.MenuItem74 = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem63 = New System.Windows.Forms.MenuItem
        Me.MenuItem64 = New System.Windows.Forms.MenuItem
        Me.MenuItem65 = New System.Windows.Forms.MenuItem
        Me.MenuItem66 = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.MenuItem58 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem60 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem62 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.MenuItem33 = New System.Windows.Forms.MenuItem
        Me.MenuItem127 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem76 = New System.Windows.Forms.MenuItem
        Me.MenuItem78 = New System.Windows.Forms.MenuItem
        Me.MenuItem132 = New System.Windows.Forms.MenuItem
        Me.MenuItem79 = New System.Windows.Forms.MenuItem
        Me.MenuItem80 = New System.Windows.Forms.MenuItem
        Me.MenuItem81 = New System.Windows.Forms.MenuItem
        Me.MenuItem82 = New System.Windows.Forms.MenuItem
        Me.MenuItem86 = New System.Windows.Forms.MenuItem
        Me.MenuItem83 = New System.Windows.Forms.MenuItem
        Me.MenuItem84 = New System.Windows.Forms.MenuItem
        Me.MenuItem85 = New System.Windows.Forms.MenuItem
        Me.MenuItem87 = New System.Windows.Forms.MenuItem
        Me.MenuItem88 = New System.Windows.Forms.MenuItem
        Me.MenuItem89 = New System.Windows.Forms.MenuItem
        Me.MenuItem133 = New System.Windows.Forms.MenuItem
        Me.MenuItem90 = New System.Windows.Forms.MenuItem
        Me.MenuItem91 = New System.Windows.Forms.MenuItem
        Me.MenuItem92 = New System.Windows.Forms.MenuItem
        Me.MenuItem93 = New System.Windows.Forms.MenuItem
        Me.MenuItem94 = New System.Windows.Forms.MenuItem
        Me.MenuItem95 = New System.Windows.Forms.MenuItem
        Me.MenuItem96 = New System.Windows.Forms.MenuItem
        Me.MenuItem97 = New System.Windows.Forms.MenuItem
        Me.MenuItem98 = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.MenuItem99 = New System.Windows.Forms.MenuItem
        Me.MenuItem100 = New System.Windows.Forms.MenuItem
        Me.MenuItem101 = New System.Windows.Forms.MenuItem
        Me.MenuItem102 = New System.Windows.Forms.MenuItem
        Me.MenuItem103 = New System.Windows.Forms.MenuItem
        Me.MenuItem104 = New System.Windows.Forms.MenuItem
        Me.MenuItem105 = New System.Windows.Forms.MenuItem
        Me.MenuItem106 = New System.Windows.Forms.MenuItem
        Me.MenuItem107 = New System.Windows.Forms.MenuItem
        Me.MenuItem113 = New System.Windows.Forms.MenuItem
        Me.MenuItem114 = New System.Windows.Forms.MenuItem
        Me.MenuItem115 = New System.Windows.Forms.MenuItem
        Me.MenuItem116 = New System.Windows.Forms.MenuItem
        Me.MenuItem117 = New System.Windows.Forms.MenuItem
        Me.MenuItem118 = New System.Windows.Forms.MenuItem
        Me.MenuItem119 = New System.Windows.Forms.MenuItem
        Me.MenuItem120 = New System.Windows.Forms.MenuItem
        Me.MenuItem121 = New System.Windows.Forms.MenuItem
        Me.MenuItem108 = New System.Windows.Forms.MenuItem
        Me.MenuItem109 = New System.Windows.Forms.MenuItem
        Me.MenuItem110 = New System.Windows.Forms.MenuItem
        Me.MenuItem111 = New System.Windows.Forms.MenuItem
        Me.MenuItem112 = New System.Windows.Forms.MenuItem
        Me.MenuItem122 = New System.Windows.Forms.MenuItem
        Me.MenuItem123 = New System.Windows.Forms.MenuItem
        Me.MenuItem77 = New System.Windows.Forms.MenuItem
        Me.MenuItem129 = New System.Windows.Forms.MenuItem
        Me.MenuItem124 = New System.Windows.Forms.MenuItem
        Me.MenuItem125 = New System.Windows.Forms.MenuItem
        Me.MenuItem126 = New System.Windows.Forms.MenuItem
        Me.MenuItem128 = New System.Windows.Forms.MenuItem
        Me.AxWebBrowser2 = New AxSHDocVw.AxWebBrowser
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem7, Me.MenuItem13, Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
        Me.MenuItem7.Index = 0
        Me.MenuItem7.Text = "&File"
        Me.MenuItem13.Index = 1
        Me.MenuItem13.Text = "&Edit"
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "&Insert"
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "&View"
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "&Tools"
        '
        'MenuItem7
        '
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem11, Me.MenuItem8, Me.MenuItem9, Me.MenuItem59, Me.MenuItem29, Me.MenuItem61, Me.MenuItem12, Me.MenuItem10})
        Me.MenuItem11.Index = 0
        Me.MenuItem11.Text = "&New page"
        Me.MenuItem8.Index = 1
        Me.MenuItem8.Text = "&Open..."
        Me.MenuItem9.Index = 2
        Me.MenuItem9.Text = "&Save..."
        Me.MenuItem59.Index = 3
        Me.MenuItem59.Text = "-"
        Me.MenuItem29.Index = 4
        Me.MenuItem29.Text = "&Print..."
        Me.MenuItem61.Index = 5
        Me.MenuItem61.Text = "-"
        Me.MenuItem12.Index = 6
        Me.MenuItem12.Text = "&Clear editor"
        Me.MenuItem10.Index = 7
        Me.MenuItem10.Text = "E&xit"
        '
        'MenuItem13
        '
        Me.MenuItem13.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem16, Me.MenuItem17, Me.MenuItem18, Me.MenuItem19})
        Me.MenuItem16.Index = 0
        Me.MenuItem16.Text = "&Undo"
        Me.MenuItem17.Index = 1
        Me.MenuItem17.Text = "Cu&t"
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "&Copy"
        Me.MenuItem19.Index = 3
        Me.MenuItem19.Text = "&Paste"
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem20, Me.MenuItem21, Me.MenuItem22, Me.MenuItem23, Me.MenuItem24, Me.MenuItem25, Me.MenuItem27})
        Me.MenuItem20.Index = 0
        Me.MenuItem20.Text = "&Basic tags"
        Me.MenuItem21.Index = 1
        Me.MenuItem21.Text = "&Font"
        Me.MenuItem22.Index = 2
        Me.MenuItem22.Text = "&Tables"
        Me.MenuItem23.Index = 3
        Me.MenuItem23.Text = "F&rames"
        Me.MenuItem24.Index = 4
        Me.MenuItem24.Text = "F&orms"
        Me.MenuItem25.Index = 5
        Me.MenuItem25.Text = "&Lists"
        Me.MenuItem27.Index = 6
        Me.MenuItem27.Text = "&Multimedia"
        '
        'MenuItem20
        '
        Me.MenuItem20.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem28, Me.MenuItem131, Me.MenuItem31, Me.MenuItem34, Me.MenuItem35, Me.MenuItem36, Me.MenuItem75, Me.MenuItem37, Me.MenuItem6, Me.MenuItem38, Me.MenuItem39})
        Me.MenuItem28.Index = 0
        Me.MenuItem28.Text = "Background colour"
        Me.MenuItem131.Index = 1
        Me.MenuItem131.Text = "Background colour..."
        Me.MenuItem31.Index = 2
        Me.MenuItem31.Text = "Background image..."
        Me.MenuItem34.Index = 3
        Me.MenuItem34.Text = "Centre"
        Me.MenuItem35.Index = 4
        Me.MenuItem35.Text = "E-mail link"
        Me.MenuItem36.Index = 5
        Me.MenuItem36.Text = "Web link"
        Me.MenuItem75.Index = 6
        Me.MenuItem75.Text = "Link to top"
        Me.MenuItem37.Index = 7
        Me.MenuItem37.Text = "Image..."
        Me.MenuItem6.Index = 8
        Me.MenuItem6.Text = "Image tag"
        Me.MenuItem38.Index = 9
        Me.MenuItem38.Text = "Horizontal line"
        Me.MenuItem39.Index = 10
        Me.MenuItem39.Text = "Line break"
        '
        'MenuItem21
        '
        Me.MenuItem21.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem40, Me.MenuItem41, Me.MenuItem130, Me.MenuItem42, Me.MenuItem43, Me.MenuItem44, Me.MenuItem45, Me.MenuItem46, Me.MenuItem47})
        Me.MenuItem40.Index = 0
        Me.MenuItem40.Text = "Font face"
        Me.MenuItem41.Index = 1
        Me.MenuItem41.Text = "Font colour"
        Me.MenuItem130.Index = 2
        Me.MenuItem130.Text = "Font colour..."
        Me.MenuItem42.Index = 3
        Me.MenuItem42.Text = "Bold"
        Me.MenuItem43.Index = 4
        Me.MenuItem43.Text = "Italic"
        Me.MenuItem44.Index = 5
        Me.MenuItem44.Text = "Underline"
        Me.MenuItem45.Index = 6
        Me.MenuItem45.Text = "Superscript"
        Me.MenuItem46.Index = 7
        Me.MenuItem46.Text = "Subscript"
        Me.MenuItem47.Index = 8
        Me.MenuItem47.Text = "Marquee"
        '
        'MenuItem22
        '
        Me.MenuItem22.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem48, Me.MenuItem49, Me.MenuItem30, Me.MenuItem50, Me.MenuItem51, Me.MenuItem52})
        Me.MenuItem48.Index = 0
        Me.MenuItem48.Text = "Table with attributes"
        Me.MenuItem49.Index = 1
        Me.MenuItem49.Text = "Table"
        Me.MenuItem30.Index = 2
        Me.MenuItem30.Text = "Centred table"
        Me.MenuItem50.Index = 3
        Me.MenuItem50.Text = "Row"
        Me.MenuItem51.Index = 4
        Me.MenuItem51.Text = "Cell"
        Me.MenuItem52.Index = 5
        Me.MenuItem52.Text = "Header cell"
        '
        'MenuItem23
        '
        Me.MenuItem23.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem53, Me.MenuItem54, Me.MenuItem55, Me.MenuItem56, Me.MenuItem57})
        Me.MenuItem53.Index = 0
        Me.MenuItem53.Text = "Frameset"
        Me.MenuItem54.Index = 1
        Me.MenuItem54.Text = "Frame"
        Me.MenuItem55.Index = 2
        Me.MenuItem55.Text = "Base"
        Me.MenuItem56.Index = 3
        Me.MenuItem56.Text = "Inline frame"
        Me.MenuItem57.Index = 4
        Me.MenuItem57.Text = "No frames"
        '
        'MenuItem24
        '
        Me.MenuItem24.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem67, Me.MenuItem68, Me.MenuItem69, Me.MenuItem70, Me.MenuItem71, Me.MenuItem72, Me.MenuItem73, Me.MenuItem74})
        Me.MenuItem67.Index = 0
        Me.MenuItem67.Text = "Form"
        Me.MenuItem68.Index = 1
        Me.MenuItem68.Text = "Button"
        Me.MenuItem69.Index = 2
        Me.MenuItem69.Text = "Radio button (check me)"
        Me.MenuItem70.Index = 3
        Me.MenuItem70.Text = "Radio button"
        Me.MenuItem71.Index = 4
        Me.MenuItem71.Text = "Drop-down list"
        Me.MenuItem72.Index = 5
        Me.MenuItem72.Text = "List box"
        Me.MenuItem73.Index = 6
        Me.MenuItem73.Text = "Image button"
        Me.MenuItem74.Index = 7
        Me.MenuItem74.Text = "Password field"
        '
        'MenuItem25
        '
        Me.MenuItem25.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem63, Me.MenuItem64, Me.MenuItem65, Me.MenuItem66})
        Me.MenuItem63.Index = 0
        Me.MenuItem63.Text = "List"
        Me.MenuItem64.Index = 1
        Me.MenuItem64.Text = "Definition"
        Me.MenuItem65.Index = 2
        Me.MenuItem65.Text = "List item"
        Me.MenuItem66.Index = 3
        Me.MenuItem66.Text = "Menu list"
        '
        'MenuItem27
        '
        Me.MenuItem27.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem58})
        Me.MenuItem58.Index = 0
        Me.MenuItem58.Text = "Background sound"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem60, Me.MenuItem4})
        Me.MenuItem60.Index = 0
        Me.MenuItem60.Text = "Tag &toolbar"
        Me.MenuItem60.Checked = True
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "&New editor window"
        '
        'MenuItem3
        '
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem62})
        Me.MenuItem62.Index = 0
        Me.MenuItem62.Text = "Start Smart&FTP..."
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem14, Me.MenuItem15, Me.MenuItem26, Me.MenuItem33, Me.MenuItem127, Me.MenuItem5, Me.MenuItem76, Me.MenuItem87, Me.MenuItem96, Me.MenuItem102, Me.MenuItem113, Me.MenuItem108, Me.MenuItem122, Me.MenuItem77, Me.MenuItem129})
        Me.MenuItem14.Index = 0
        Me.MenuItem14.Text = "&Undo"
        Me.MenuItem15.Index = 1
        Me.MenuItem15.Text = "Cu&t"
        Me.MenuItem26.Index = 2
        Me.MenuItem26.Text = "&Copy"
        Me.MenuItem33.Index = 3
        Me.MenuItem33.Text = "&Paste"
        Me.MenuItem127.Index = 4
        Me.MenuItem127.Text = "Copy &all"
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        Me.MenuItem76.Index = 6
        Me.MenuItem76.Text = "&Basic tags"
        Me.MenuItem87.Index = 7
        Me.MenuItem87.Text = "&Font"
        Me.MenuItem96.Index = 8
        Me.MenuItem96.Text = "&Tables"
        Me.MenuItem102.Index = 9
        Me.MenuItem102.Text = "F&rames"
        Me.MenuItem113.Index = 10
        Me.MenuItem113.Text = "F&orms"
        Me.MenuItem108.Index = 11
        Me.MenuItem108.Text = "&Lists"
        Me.MenuItem122.Index = 12
        Me.MenuItem122.Text = "&Multimedia"
        Me.MenuItem77.Index = 13
        Me.MenuItem77.Text = "&New editor window"
        Me.MenuItem129.Index = 14
        Me.MenuItem129.Text = "F&ile"
        '
        'MenuItem76
        '
        Me.MenuItem76.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem78, Me.MenuItem132, Me.MenuItem79, Me.MenuItem80, Me.MenuItem81, Me.MenuItem82, Me.MenuItem86, Me.MenuItem83, Me.MenuItem84, Me.MenuItem85})
        Me.MenuItem78.Index = 0
        Me.MenuItem78.Text = "Background colour"
        Me.MenuItem132.Index = 1
        Me.MenuItem132.Text = "Background colour..."
        Me.MenuItem79.Index = 2
        Me.MenuItem79.Text = "Background image..."
        Me.MenuItem80.Index = 3
        Me.MenuItem80.Text = "Centre"
        Me.MenuItem81.Index = 4
        Me.MenuItem81.Text = "E-mail link"
        Me.MenuItem82.Index = 5
        Me.MenuItem82.Text = "Web link"
        Me.MenuItem86.Index = 6
        Me.MenuItem86.Text = "Link to top"
        Me.MenuItem83.Index = 7
        Me.MenuItem83.Text = "Image..."
        Me.MenuItem84.Index = 8
        Me.MenuItem84.Text = "Horizontal line"
        Me.MenuItem85.Index = 9
        Me.MenuItem85.Text = "Line break"
        '
        'MenuItem87
        '
        Me.MenuItem87.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem88, Me.MenuItem89, Me.MenuItem133, Me.MenuItem90, Me.MenuItem91, Me.MenuItem92, Me.MenuItem93, Me.MenuItem94, Me.MenuItem95})
        Me.MenuItem88.Index = 0
        Me.MenuItem88.Text = "Font face"
        Me.MenuItem89.Index = 1
        Me.MenuItem89.Text = "Font colour"
        Me.MenuItem133.Index = 2
        Me.MenuItem133.Text = "Font colour..."
        Me.MenuItem90.Index = 3
        Me.MenuItem90.Text = "Bold"
        Me.MenuItem91.Index = 4
        Me.MenuItem91.Text = "Italic"
        Me.MenuItem92.Index = 5
        Me.MenuItem92.Text = "Underline"
        Me.MenuItem93.Index = 6
        Me.MenuItem93.Text = "Superscript"
        Me.MenuItem94.Index = 7
        Me.MenuItem94.Text = "Subscript"
        Me.MenuItem95.Index = 8
        Me.MenuItem95.Text = "Marquee"
        '
        'MenuItem96
        '
        Me.MenuItem96.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem97, Me.MenuItem98, Me.MenuItem32, Me.MenuItem99, Me.MenuItem100, Me.MenuItem101})
        Me.MenuItem97.Index = 0
        Me.MenuItem97.Text = "Table with attributes"
        Me.MenuItem98.Index = 1
        Me.MenuItem98.Text = "Table"
        Me.MenuItem32.Index = 2
        Me.MenuItem32.Text = "Centred table"
        Me.MenuItem99.Index = 3
        Me.MenuItem99.Text = "Row"
        Me.MenuItem100.Index = 4
        Me.MenuItem100.Text = "Cell"
        Me.MenuItem101.Index = 5
        Me.MenuItem101.Text = "Header cell"
        '
        'MenuItem102
        '
        Me.MenuItem102.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem103, Me.MenuItem104, Me.MenuItem105, Me.MenuItem106, Me.MenuItem107})
        Me.MenuItem103.Index = 0
        Me.MenuItem103.Text = "Frameset"
        Me.MenuItem104.Index = 1
        Me.MenuItem104.Text = "Frame"
        Me.MenuItem105.Index = 2
        Me.MenuItem105.Text = "Base"
        Me.MenuItem106.Index = 3
        Me.MenuItem106.Text = "Inline frame"
        Me.MenuItem107.Index = 4
        Me.MenuItem107.Text = "No frames"
        '
        'MenuItem113
        '
        Me.MenuItem113.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem114, Me.MenuItem115, Me.MenuItem116, Me.MenuItem117, Me.MenuItem118, Me.MenuItem119, Me.MenuItem120, Me.MenuItem121})
        Me.MenuItem114.Index = 0
        Me.MenuItem114.Text = "Form"
        Me.MenuItem115.Index = 1
        Me.MenuItem115.Text = "Button"
        Me.MenuItem116.Index = 2
        Me.MenuItem116.Text = "Radio button (check me)"
        Me.MenuItem117.Index = 3
        Me.MenuItem117.Text = "Radio button"
        Me.MenuItem118.Index = 4
        Me.MenuItem118.Text = "Drop-down list"
        Me.MenuItem119.Index = 5
        Me.MenuItem119.Text = "List box"
        Me.MenuItem120.Index = 6
        Me.MenuItem120.Text = "Image button"
        Me.MenuItem121.Index = 7
        Me.MenuItem121.Text = "Password field"
        '
        'MenuItem108
        '
        Me.MenuItem108.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem109, Me.MenuItem110, Me.MenuItem111, Me.MenuItem112})
        Me.MenuItem109.Index = 0
        Me.MenuItem109.Text = "List"
        Me.MenuItem110.Index = 1
        Me.MenuItem110.Text = "Definition"
        Me.MenuItem111.Index = 2
        Me.MenuItem111.Text = "List item"
        Me.MenuItem112.Index = 3
        Me.MenuItem112.Text = "Menu list"
        '
        'MenuItem122
        '
        Me.MenuItem122.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem123})
        Me.MenuItem123.Index = 0
        Me.MenuItem123.Text = "Background sound"
        '
        'MenuItem129
        '
        Me.MenuItem129.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem124, Me.MenuItem125, Me.MenuItem126, Me.MenuItem128})
        Me.MenuItem124.Index = 0
        Me.MenuItem124.Text = "&Open..."
        Me.MenuItem125.Index = 1
        Me.MenuItem125.Text = "&Save..."
        Me.MenuItem126.Index = 2
        Me.MenuItem126.Text = "File &explorer"
        Me.MenuItem128.Index = 3
        Me.MenuItem128.Text = "&Close"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 578)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(900, 22)
        Me.StatusBar1.TabIndex = 2
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 160
        Me.StatusBarPanel4.Name = "StatusBarPanel4"
        Me.StatusBarPanel4.Width = 400
        '
        'TabControl2
        '
        Me.TabControl2.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage4, Me.TabPage5, Me.TabPage6, Me.TabPage7, Me.TabPage10, Me.TabPage12, Me.TabPage14})
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 1
        Me.TabControl2.Size = New System.Drawing.Size(900, 62)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button3, Me.Button4, Me.Button21, Me.Button20, Me.Button34, Me.Button5, Me.tb1, Me.Button19})
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(892, 36)
        Me.TabPage4.Text = "File"
        Me.Button3.Location = New System.Drawing.Point(4, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 26)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "Open"
        Me.Button4.Location = New System.Drawing.Point(88, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 26)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "Save"
        Me.Button21.Location = New System.Drawing.Point(172, 4)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(80, 26)
        Me.Button21.TabIndex = 3
        Me.Button21.Text = "Print"
        Me.Button20.Location = New System.Drawing.Point(256, 4)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(80, 26)
        Me.Button20.TabIndex = 4
        Me.Button20.Text = "Explorer"
        Me.Button34.Location = New System.Drawing.Point(340, 4)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(80, 26)
        Me.Button34.TabIndex = 5
        Me.Button34.Text = "New window"
        Me.Button5.Location = New System.Drawing.Point(424, 4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 26)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "Close"
        Me.tb1.Location = New System.Drawing.Point(508, 6)
        Me.tb1.Name = "tb1"
        Me.tb1.Size = New System.Drawing.Size(250, 20)
        Me.tb1.TabIndex = 7
        Me.tb1.Text = "http://"
        Me.Button19.Location = New System.Drawing.Point(762, 4)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(80, 26)
        Me.Button19.TabIndex = 8
        Me.Button19.Text = "Get page"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button9, Me.Button50, Me.Button28, Me.Button10, Me.Button1, Me.Button2, Me.Button35, Me.Button6, Me.Button7, Me.Button8, Me.Button17})
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(892, 36)
        Me.TabPage5.Text = "Basic"
        Me.Button9.Location = New System.Drawing.Point(4, 4)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(80, 26)
        Me.Button9.TabIndex = 9
        Me.Button9.Text = "Bg colour"
        Me.Button50.Location = New System.Drawing.Point(88, 4)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(80, 26)
        Me.Button50.TabIndex = 10
        Me.Button50.Text = "Bg colour..."
        Me.Button28.Location = New System.Drawing.Point(172, 4)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(80, 26)
        Me.Button28.TabIndex = 11
        Me.Button28.Text = "Bg image..."
        Me.Button10.Location = New System.Drawing.Point(256, 4)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(80, 26)
        Me.Button10.TabIndex = 12
        Me.Button10.Text = "Centre"
        Me.Button1.Location = New System.Drawing.Point(340, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 26)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "E-mail"
        Me.Button2.Location = New System.Drawing.Point(424, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 26)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Link"
        Me.Button35.Location = New System.Drawing.Point(508, 4)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(80, 26)
        Me.Button35.TabIndex = 15
        Me.Button35.Text = "Link to top"
        Me.Button6.Location = New System.Drawing.Point(592, 4)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 26)
        Me.Button6.TabIndex = 16
        Me.Button6.Text = "Image..."
        Me.Button7.Location = New System.Drawing.Point(676, 4)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(80, 26)
        Me.Button7.TabIndex = 17
        Me.Button7.Text = "Line"
        Me.Button8.Location = New System.Drawing.Point(760, 4)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(80, 26)
        Me.Button8.TabIndex = 18
        Me.Button8.Text = "Break"
        Me.Button17.Location = New System.Drawing.Point(844, 4)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(80, 26)
        Me.Button17.TabIndex = 19
        Me.Button17.Text = "Sound"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button16, Me.Button18, Me.Button49, Me.Button22, Me.Button23, Me.Button24, Me.Button25, Me.Button27, Me.Button26})
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(892, 36)
        Me.TabPage6.Text = "Font"
        Me.Button16.Location = New System.Drawing.Point(4, 4)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(80, 26)
        Me.Button16.TabIndex = 20
        Me.Button16.Text = "Face"
        Me.Button18.Location = New System.Drawing.Point(88, 4)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(80, 26)
        Me.Button18.TabIndex = 21
        Me.Button18.Text = "Colour"
        Me.Button49.Location = New System.Drawing.Point(172, 4)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(80, 26)
        Me.Button49.TabIndex = 22
        Me.Button49.Text = "Colour..."
        Me.Button22.Location = New System.Drawing.Point(256, 4)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(80, 26)
        Me.Button22.TabIndex = 23
        Me.Button22.Text = "B"
        Me.Button23.Location = New System.Drawing.Point(340, 4)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(80, 26)
        Me.Button23.TabIndex = 24
        Me.Button23.Text = "I"
        Me.Button24.Location = New System.Drawing.Point(424, 4)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(80, 26)
        Me.Button24.TabIndex = 25
        Me.Button24.Text = "U"
        Me.Button25.Location = New System.Drawing.Point(508, 4)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(80, 26)
        Me.Button25.TabIndex = 26
        Me.Button25.Text = "Sup"
        Me.Button27.Location = New System.Drawing.Point(592, 4)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(80, 26)
        Me.Button27.TabIndex = 27
        Me.Button27.Text = "Sub"
        Me.Button26.Location = New System.Drawing.Point(676, 4)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(80, 26)
        Me.Button26.TabIndex = 28
        Me.Button26.Text = "Marquee"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button11, Me.Button12, Me.Button48, Me.Button13, Me.Button14, Me.Button15})
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(892, 36)
        Me.TabPage7.Text = "Tables"
        Me.Button11.Location = New System.Drawing.Point(4, 4)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(80, 26)
        Me.Button11.TabIndex = 29
        Me.Button11.Text = "Table+attr."
        Me.Button12.Location = New System.Drawing.Point(88, 4)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(80, 26)
        Me.Button12.TabIndex = 30
        Me.Button12.Text = "Table"
        Me.Button48.Location = New System.Drawing.Point(172, 4)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(80, 26)
        Me.Button48.TabIndex = 31
        Me.Button48.Text = "Centred"
        Me.Button13.Location = New System.Drawing.Point(256, 4)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(80, 26)
        Me.Button13.TabIndex = 32
        Me.Button13.Text = "Row"
        Me.Button14.Location = New System.Drawing.Point(340, 4)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(80, 26)
        Me.Button14.TabIndex = 33
        Me.Button14.Text = "Cell"
        Me.Button15.Location = New System.Drawing.Point(424, 4)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(80, 26)
        Me.Button15.TabIndex = 34
        Me.Button15.Text = "Header"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button29, Me.Button30, Me.Button31, Me.Button32, Me.Button33})
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(892, 36)
        Me.TabPage10.Text = "Frames"
        Me.Button29.Location = New System.Drawing.Point(4, 4)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(80, 26)
        Me.Button29.TabIndex = 35
        Me.Button29.Text = "Frameset"
        Me.Button30.Location = New System.Drawing.Point(88, 4)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(80, 26)
        Me.Button30.TabIndex = 36
        Me.Button30.Text = "Frame"
        Me.Button31.Location = New System.Drawing.Point(172, 4)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(80, 26)
        Me.Button31.TabIndex = 37
        Me.Button31.Text = "Base"
        Me.Button32.Location = New System.Drawing.Point(256, 4)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(80, 26)
        Me.Button32.TabIndex = 38
        Me.Button32.Text = "Inline frame"
        Me.Button33.Location = New System.Drawing.Point(340, 4)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(80, 26)
        Me.Button33.TabIndex = 39
        Me.Button33.Text = "No frames"
        '
        'TabPage12
        '
        Me.TabPage12.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button36, Me.Button37, Me.Button38, Me.Button39, Me.Button40, Me.Button41, Me.Button42, Me.Button43})
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(892, 36)
        Me.TabPage12.Text = "Forms"
        Me.Button36.Location = New System.Drawing.Point(4, 4)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(80, 26)
        Me.Button36.TabIndex = 40
        Me.Button36.Text = "Form"
        Me.Button37.Location = New System.Drawing.Point(88, 4)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(80, 26)
        Me.Button37.TabIndex = 41
        Me.Button37.Text = "Button"
        Me.Button38.Location = New System.Drawing.Point(172, 4)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(80, 26)
        Me.Button38.TabIndex = 42
        Me.Button38.Text = "Radio (check)"
        Me.Button39.Location = New System.Drawing.Point(256, 4)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(80, 26)
        Me.Button39.TabIndex = 43
        Me.Button39.Text = "Radio"
        Me.Button40.Location = New System.Drawing.Point(340, 4)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(80, 26)
        Me.Button40.TabIndex = 44
        Me.Button40.Text = "Drop-down"
        Me.Button41.Location = New System.Drawing.Point(424, 4)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(80, 26)
        Me.Button41.TabIndex = 45
        Me.Button41.Text = "List box"
        Me.Button42.Location = New System.Drawing.Point(508, 4)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(80, 26)
        Me.Button42.TabIndex = 46
        Me.Button42.Text = "Image btn."
        Me.Button43.Location = New System.Drawing.Point(592, 4)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(80, 26)
        Me.Button43.TabIndex = 47
        Me.Button43.Text = "Password"
        '
        'TabPage14
        '
        Me.TabPage14.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button44, Me.Button45, Me.Button46, Me.Button47})
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(892, 36)
        Me.TabPage14.Text = "Lists"
        Me.Button44.Location = New System.Drawing.Point(4, 4)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(80, 26)
        Me.Button44.TabIndex = 48
        Me.Button44.Text = "List"
        Me.Button45.Location = New System.Drawing.Point(88, 4)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(80, 26)
        Me.Button45.TabIndex = 49
        Me.Button45.Text = "Definition"
        Me.Button46.Location = New System.Drawing.Point(172, 4)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(80, 26)
        Me.Button46.TabIndex = 50
        Me.Button46.Text = "List item"
        Me.Button47.Location = New System.Drawing.Point(256, 4)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(80, 26)
        Me.Button47.TabIndex = 51
        Me.Button47.Text = "Menu list"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3})
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 62)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(900, 516)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.txthtml})
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(892, 490)
        Me.TabPage1.Text = "Code"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.AxWebBrowser2, Me.Panel1})
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(892, 490)
        Me.TabPage2.Text = "Preview"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1})
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(892, 490)
        Me.TabPage3.Text = "HTML Help"
        '
        'txthtml
        '
        Me.txthtml.AcceptsTab = True
        Me.txthtml.ContextMenu = Me.ContextMenu1
        Me.txthtml.DetectUrls = False
        Me.txthtml.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txthtml.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.txthtml.Name = "txthtml"
        Me.txthtml.Size = New System.Drawing.Size(892, 490)
        Me.txthtml.TabIndex = 0
        Me.txthtml.Text = ""
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(892, 490)
        Me.Panel1.TabIndex = 1
        '
        'AxWebBrowser2
        '
        Me.AxWebBrowser2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AxWebBrowser2.Location = New System.Drawing.Point(0, 0)
        Me.AxWebBrowser2.Name = "AxWebBrowser2"
        Me.AxWebBrowser2.Size = New System.Drawing.Size(875, 473)
        Me.AxWebBrowser2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(8)
        Me.Label1.Text = "Code: type or paste HTML here. The tag toolbar above, the Insert menu and the editor's right-click " & _
            "menu put a tag at the caret, after any selected text. Buttons and menu items ending in '...' first ask " & _
            "for an image or a colour." & vbCrLf & vbCrLf & "Preview: shows the page; it is written next to the " & _
            "current file with the extension .hdat." & vbCrLf & vbCrLf & "File: Open and Save read and write HTML files; " & _
            "Get page fetches the source of the web address typed beside it."
        '
        'ofd1
        '
        Me.ofd1.Filter = "HTML files (*.html;*.htm)|*.html;*.htm|All files (*.*)|*.*"
        '
        'FormHTML1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.StatusBar1)
        Me.Menu = Me.MainMenu1
        Me.Name = "FormHTML1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "HTML Editor"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub


    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents pd1 As System.Windows.Forms.PrintDialog
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem39 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem40 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem41 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem43 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem44 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem45 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem46 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem47 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem48 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem49 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem50 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem51 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem52 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem53 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem54 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem55 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem56 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem57 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem58 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem60 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem62 As System.Windows.Forms.MenuItem
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents Button44 As System.Windows.Forms.Button
End Class
