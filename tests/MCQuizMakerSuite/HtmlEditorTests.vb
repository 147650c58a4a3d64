Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The HTML editor FormHTML1 (opening, inserting tags from its toolbar and both menus, saving,
''' the preview through the web-browser stand-in), PrinterClass's paging of a grid, which
''' NewXMLReader prints with, and NewXMLReader (the language file editor) opening a second file.
''' The HTML editor is created but not shown: the test makes it fmainform as its activation would.
''' </summary>
Public Class HtmlEditorTests
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "htmleditor_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly dialogs As New DialogWatch

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp(Folder, dialogs)
    End Sub

    ''' <summary>Raises Click as a mouse click on the control would; its Handles clauses answer.</summary>
    Private Shared Sub ClickOn(ByVal Target As Control)
        GetType(Control).GetMethod("OnClick", Flags).Invoke(Target, New Object() {EventArgs.Empty})
    End Sub

    Private Shared Function NewEditor() As FormHTML1
        Dim Editor As New FormHTML1
        fmainform = Editor
        Return Editor
    End Function

    <Fact>
    Public Sub EditorOpensAFileInsertsTagsAndSavesItAsUtf8()
        Dim Source As String = Path.Combine(Folder, "page.html")
        Dim Target As String = Path.Combine(Folder, "saved.html")
        File.WriteAllText(Source, "<p>Grüße</p>", New UTF8Encoding(False))
        Dim Editor As FormHTML1 = NewEditor()
        Dim Text As RichTextBox = CType(Member(Editor, "txthtml"), RichTextBox)

        ModuleHTML1.OpenFile(Source)
        Assert.Equal("<p>Grüße</p>", Text.Text)
        Assert.Equal(Source, CType(Member(Editor, "StatusBarPanel4"), StatusBarPanel).Text)

        ' A tag goes in at the caret: the toolbar's line break, Insert > Basic tags > Horizontal line,
        ' the right-click menu's centred table (MenuItem32, which shares MenuItem30's handler) and
        ' Insert > Frames > Base (MenuItem55), its attributes empty.
        Text.Select(Text.TextLength, 0)
        ClickOn(CType(Member(Editor, "Button8"), Button))
        CType(Member(Editor, "MenuItem38"), MenuItem).PerformClick()
        CType(Member(Editor, "MenuItem32"), MenuItem).PerformClick()
        CType(Member(Editor, "MenuItem55"), MenuItem).PerformClick()

        ModuleHTML1.SaveFile(Target)
        Dim Expected As String = "<p>Grüße</p><br><HR><center><table border = ><tr><td></td></tr></table></center><base href="""" target="""">"
        Assert.Equal(Expected, File.ReadAllText(Target, Encoding.UTF8))
        Assert.Equal(Encoding.UTF8.GetBytes(Expected), File.ReadAllBytes(Target))
        Assert.Equal(Target, CType(Member(Editor, "StatusBarPanel4"), StatusBarPanel).Text)
    End Sub

    <Fact>
    Public Sub PreviewWritesTheHdatCopyWithoutFullScreenAndPopupTest()
        Dim Editor As FormHTML1 = NewEditor()
        Dim PagePath As String = Path.Combine(Folder, "quiz.html")
        Dim Code As String = "var FULL=2; function PopupTest() {open();}"
        CType(Member(Editor, "StatusBarPanel4"), StatusBarPanel).Text = PagePath
        CType(Member(Editor, "txthtml"), RichTextBox).Text = Code

        Dim Tabs As TabControl = CType(Member(Editor, "TabControl1"), TabControl)
        Tabs.SelectedIndex = 1
        ClickOn(Tabs)

        Dim PreviewPath As String = Path.Combine(Folder, "quiz.hdat")
        Assert.Equal("var FULL=0; function PopupTest() {TestPop = 'true';return;open();}", File.ReadAllText(PreviewPath))
        ' Only the preview copy changes.
        Assert.Equal(Code, CType(Member(Editor, "txthtml"), RichTextBox).Text)
    End Sub

    ''' <summary>A print document whose print run can be started without a printer.</summary>
    Private Class TestDocument
        Inherits PrintDocument

        Public Sub StartRun()
            OnBeginPrint(New PrintEventArgs())
        End Sub
    End Class

    Private Shared Function Grid(ByVal Rows As Integer, ByVal Value As String) As DataGrid
        Dim Table As New DataTable("data")
        Table.Columns.Add("name")
        Table.Columns.Add("value")
        For i As Integer = 1 To Rows
            Table.Rows.Add("TEXT#" & i, Value & i)
        Next
        Dim Result As New DataGrid
        Result.DataSource = Table.DefaultView
        Return Result
    End Function

    ''' <summary>Prints pages of the given size until Print reports nothing left; returns the count.</summary>
    Private Shared Function PrintAll(ByVal Printer As PrinterClass, ByVal Width As Integer, ByVal Height As Integer) As Integer
        Using Page As New Bitmap(Width, Height), g As Graphics = Graphics.FromImage(Page)
            Dim Pages As Integer = 0
            Do
                Pages += 1
                Assert.True(Pages < 100, "Print never reports the end")
            Loop While Printer.Print(g, 0, 0)
            Return Pages
        End Using
    End Function

    <Fact>
    Public Sub LanguageFileEditorOpensASecondFileAndSavesIt()
        Dim First As String = Path.Combine(Folder, "first.xml")
        Dim Second As String = Path.Combine(Folder, "second.xml")
        File.WriteAllText(First, "<root><data name=""a""><value>one</value></data></root>")
        File.WriteAllText(Second, "<root><data name=""b""><value>two</value></data></root>")
        ResourcesManager = New LanguageResources(Path.Combine(Folder, "none.xml"))
        xmlFileName = First
        Dim Editor As New NewXMLReader
        Editor.Show()
        Try
            ' As File > Open hands on the file chosen in its dialog.
            GetType(NewXMLReader).GetMethod("FillDataGrid", Flags).Invoke(Editor, New Object() {Second})
            CType(Member(Editor, "MnuSave"), MenuItem).PerformClick()
        Finally
            Editor.Dispose()
        End Try
        Assert.Contains("two", File.ReadAllText(Second))
        Assert.Contains("one", File.ReadAllText(First))
    End Sub

    <Fact>
    Public Sub PrinterClassSpreadsTheRowsOverPagesAndStartsAgainWithEachPrintRun()
        Dim Document As New TestDocument
        Dim Printer As New PrinterClass(Document, Grid(60, "Frage "))

        Dim Pages As Integer = PrintAll(Printer, 400, 300)
        Assert.True(Pages > 1)
        Assert.Equal(Pages, Printer.PageCounter)
        ' The last page printed the last rows: printing on ends at once.
        Assert.False(Printer.Print(Graphics.FromImage(New Bitmap(400, 300)), 0, 0))

        ' A new print run starts again at page 1 with the first row.
        Document.StartRun()
        Assert.Equal(Pages, PrintAll(Printer, 400, 300))

        ' All rows fit onto one tall page.
        Document.StartRun()
        Assert.Equal(1, PrintAll(Printer, 400, 5000))
        Assert.Equal(1, Printer.PageCounter)
    End Sub

    <Fact>
    Public Sub PrinterClassPrintsARowTallerThanThePageOnAPageOfItsOwn()
        Dim Tall As String = String.Join(vbCrLf, New String(39) {}).Replace(vbCrLf, vbCrLf & "line") & " row "
        Dim Printer As New PrinterClass(New TestDocument, Grid(2, Tall))
        Assert.Equal(2, PrintAll(Printer, 400, 200))
        Assert.Equal(2, Printer.PageCounter)
    End Sub

End Class
