' Shows an XML data set in a data grid so it can be opened, saved, checked against a schema,
' printed or removed. Load sets the form and menu texts through InterfaceChange, loads the file
' named by the shared xmlFileName through FillDataGrid, and then builds the PrinterClass helper
' over the grid. FillDataGrid replaces the form-level ds only after a read succeeds, and the save,
' validation and preview paths write ds back to disk. The print and preview paths rebuild PrintC
' first, so PrintPage always starts from a fresh PrinterClass over dataGrid. Validater reads a
' written file through a schema-validating reader and reports into Label1, with ValidationCallBack
' appending each error or warning.
Imports System.Xml
Imports System.Xml.Schema

Public Class NewXMLReader
    Inherits System.Windows.Forms.Form

    Private PrintC As PrinterClass

    ''' <summary>
    ''' Holds the set last loaded without error, and starts out empty; save, validate and preview
    ''' all write this set out.
    ''' </summary>
    Private ds As New DataSet("Customers")

    Private Sub NewXMLReader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim StrText As String = ""

        ' Each call passes a key and gets back the display text for that element; StrText is only
        ' a carrier and is overwritten every time.
        StrText = InterfaceChange("LOTitle.Text", StrText)
        Me.Text = StrText

        StrText = InterfaceChange("mnuIFile.Text", StrText)
        MnuFile.Text = StrText
        StrText = InterfaceChange("mnuIOpen.Text", StrText)
        MnuOpen.Text = StrText
        StrText = InterfaceChange("mnuINew.Text", StrText)
        MnuNew.Text = StrText
        StrText = InterfaceChange("mnuIOpen.Text", StrText)
        MnuOpen.Text = StrText
        StrText = InterfaceChange("mnuISave.Text", StrText)
        MnuSave.Text = StrText
        StrText = InterfaceChange("mnuLanguageRemove.Text", StrText)
        MnuLanguageRemove.Text = StrText
        StrText = InterfaceChange("mnuIPrint.Text", StrText)
        MnuPrint.Text = StrText
        StrText = InterfaceChange("mnuIExit.Text", StrText)
        MnuExit.Text = StrText
        StrText = InterfaceChange("MnuPageSetup.Text", StrText)
        MnuPageSetup.Text = StrText
        StrText = InterfaceChange("MnuPrintPreview.Text", StrText)
        MnuPrintPreview.Text = StrText

        StrText = InterfaceChange("btnValidation.Text", StrText)
        btnValidation.Text = StrText

        StrText = InterfaceChange("lblValidation.Text", StrText)
        Label1.Text = StrText

        ' Uses the shared xmlFileName, since no local of that name exists here; the printer helper
        ' is built afterwards so it sees the filled grid.
        FillDataGrid(xmlFileName)

        PrintC = New PrinterClass(PrintDocument1, dataGrid)

    End Sub

    ''' <summary>
    ''' The parameter hides the shared xmlFileName, which is why the shared one is updated below
    ''' through mdlGlobals.
    ''' </summary>
    Private Sub FillDataGrid(ByVal xmlFileName As String)

        Dim StrText As String = ""

        Try
            'Leggo il file XML
            Dim newDs As New DataSet("Customers")
            ' Reading into a new set means a failed read leaves ds, the grid and the shared file
            ' name as they were, and only the exception message is shown.
            newDs.ReadXml(xmlFileName)

            ' Only the first table is bound; a file that yields no tables makes Tables(0) throw,
            ' and that is caught below.
            dataGrid.DataSource = newDs.Tables(0).DefaultView
            ds = newDs
            mdlGlobals.xmlFileName = xmlFileName

            Dim dt As DataTable
            ' Clearing first drops styles left from an earlier file, then one style per table is
            ' added, mapped by table name.
            dataGrid.TableStyles.Clear()
            For Each dt In ds.Tables
                Dim ts As New DataGridTableStyle
                ts.MappingName = dt.TableName
                dataGrid.TableStyles.Add(ts)
            Next

            StrText = InterfaceChange("xmlMessage1.Text", StrText)
            ' The caption joins the current language name with the message text, as in
            ' "<language>: ... <message>".
            dataGrid.CaptionText = xmlLanguage & ": ... " & StrText
            dataGrid.HeaderFont = New Font("Arial Unicode MS", 10)

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        PrintC = New PrinterClass(PrintDocument1, dataGrid)
        PrintDocument1.Print()

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        PrintC = New PrinterClass(PrintDocument1, dataGrid)

        ' The preview validates the current set before the dialog opens, so Label1 shows the
        ' validation outcome while previewing.
        ds.WriteXml(UserTempFolder & "\newQResource.xml")
        Validater(UserTempFolder & "\newQResource.xml")
        PrintPreviewDialog1.ShowDialog()

    End Sub

    Private Sub ValidationProc(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidation.Click

        ' Validation works on a file, so the current set is written to temp.xml first; each click
        ' overwrites that file.
        ds.WriteXml(UserTempFolder & "\temp.xml")
        Validater(UserTempFolder & "\temp.xml")

    End Sub

    'Print the page
    Private Sub PrintDocument2_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' X is half of page width minus left margin, for example (850 - 100) / 2 = 375; Y starts
        ' at the top margin.
        Dim X As Single = CSng((e.PageBounds.Width - e.MarginBounds.Left) / 2)
        Dim Y As Single = CSng(e.MarginBounds.Top)


        'Print the caption
        Dim StrText As String = dataGrid.CaptionText
        Dim StrFont As Font = dataGrid.CaptionFont
        ' The box is sized to the measured caption, filled with the grid's caption colour, then
        ' the text is drawn in black; Y moves below it so the table starts under the caption.
        Dim RectF As New RectangleF(X, Y, e.Graphics.MeasureString(StrText, StrFont).Width, _
        e.Graphics.MeasureString(StrText, StrFont).Height)
        e.Graphics.FillRectangle(New SolidBrush(dataGrid.CaptionBackColor), RectF)
        e.Graphics.DrawString(StrText, StrFont, Brushes.Black, RectF)
        Y += RectF.Height

        'Print the table
        Dim SomethingLeft As Boolean = PrintC.Print(e.Graphics, X, Y)
        If SomethingLeft Then e.HasMorePages = True

        'Print the page number
        X = CSng((e.PageBounds.Width - e.MarginBounds.Left) / 2)
        ' The page number from PrintC.PageCounter goes 20 units further down, drawn with the
        ' caption's font and background.
        Y += 20
        StrText = PrintC.PageCounter.ToString
        RectF = New RectangleF( _
        X, Y, _
        e.Graphics.MeasureString(StrText, StrFont).Width, _
        e.Graphics.MeasureString(StrText, StrFont).Height _
        )
        e.Graphics.FillRectangle(New SolidBrush(dataGrid.CaptionBackColor), RectF)
        e.Graphics.DrawString(StrText, StrFont, Brushes.Black, RectF)
    End Sub

    ''' <summary>
    ''' Print and preview both use PrintDocument1, so here PrintC lays out the whole page itself and
    ''' says whether another page is needed.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim SomethingLeft As Boolean = PrintC.Print(e.Graphics)
        If SomethingLeft Then e.HasMorePages = True

    End Sub


    ''' <summary>
    ''' Because a ValidationEventHandler is attached, schema errors and warnings go to
    ''' ValidationCallBack instead of throwing, so reading continues to the end.
    ''' </summary>
    Sub Validater(ByVal pFileName As String)
        'dichiarazione variabili necessarie per effettuare il controllo dello schema con un XmlReader
        Dim settings As XmlReaderSettings = New XmlReaderSettings()
        Dim StrText As String = ""
        'tipo di validazione
        settings.ValidationType = ValidationType.Schema
        'conformità
        settings.ConformanceLevel = System.Xml.ConformanceLevel.Document
        'gestione dei warning
        settings.ValidationFlags = settings.ValidationFlags Or XmlSchemaValidationFlags.ReportValidationWarnings
        'gestione di errori
        AddHandler settings.ValidationEventHandler, AddressOf ValidationCallBack
        Dim objValidatingReader As XmlReader = Nothing

        Try
            objValidatingReader = XmlReader.Create(pFileName, settings)
            'eseguo la validazione
            Do While objValidatingReader.Read()
            Loop

            ' Reached only when the file opened and parsed to the end; an open or parse failure
            ' goes to the Catch, which shows a fixed English message.
            StrText = InterfaceChange("lblValidationResult.Text", StrText)
            Label1.Text = StrText

        Catch ex As Exception
            Label1.Text = "The validation was not successful. Please check your entries."

        End Try

        objValidatingReader.Close()
        objValidatingReader = Nothing
        settings = Nothing
    End Sub

    'gestione degli errori durante la validazione
    Sub ValidationCallBack(ByVal sender As Object, ByVal args As ValidationEventArgs)
        ' Each event appends its severity and, after a CR LF, its message, so several problems
        ' pile up in Label1.
        Label1.Text = Label1.Text & " ***Validation error"
        Label1.Text = Label1.Text & String.Format("Severity:{0} ", args.Severity)
        Label1.Text = Label1.Text & Chr(13) & Chr(10)
        Label1.Text = Label1.Text & String.Format("Message:{0} ", args.Message)
    End Sub

#Region "File Menu"

    Private Sub MnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOpen.Click

        Dim sFileTypes As String
        Dim iFilterIndex As Integer
        Dim strDirectory As String
        Dim sfileChoice As String

        ' Filter index 1 selects the first pair, "All files"; the dialog starts in the language
        ' folder under the startup path with Qlanguage.xml suggested.
        sFileTypes = "All files (*.*)|*.*|Quiz language files (*.xml)|*.xml"
        iFilterIndex = 1
        sfileChoice = "Qlanguage.xml"

        strDirectory = Application.StartupPath & "\language"

        sfileChoice = OpenXMLCommonDialog(".xml", sFileTypes, iFilterIndex, sfileChoice, strDirectory)

        ' The dialog helper returns the literal "Cancel" when dismissed; otherwise a successful
        ' FillDataGrid also updates the shared file name that Save writes to.
        If sfileChoice = "Cancel" Then Exit Sub
        FillDataGrid(sfileChoice)

    End Sub

    Private Sub MnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSave.Click

        PrintC = New PrinterClass(PrintDocument1, dataGrid)
        ' Writes to the shared xmlFileName, which FillDataGrid sets only on a successful load.
        ds.WriteXml(xmlFileName)

    End Sub


    Private Sub MnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrint.Click

        PrintC = New PrinterClass(PrintDocument1, dataGrid)
        PrintDocument1.Print()

    End Sub

    Private Sub MnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintPreview.Click

        PrintC = New PrinterClass(PrintDocument1, dataGrid)
        PrintPreviewDialog1.ShowDialog()

    End Sub

    Private Sub MnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExit.Click

        Me.Close()

    End Sub

    Private Sub dataGrid_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dataGrid.Navigate

    End Sub

    Private Sub MnuRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuLanguageRemove.Click

        Dim strXMLFile As String = ""
        Dim StrMessage As String = ""
        Dim MsgReply As Integer

        ' Removal is refused for English, then refused for any path containing the LangChoiceQuiz
        ' folder name wrapped in backslashes.
        If xmlLanguage = "English" Then
            StrMessage = InterfaceChange("xmlMessage2.Text", StrMessage)
            MsgBox(StrMessage)
            Exit Sub
        End If

        strXMLFile = "\" & LangChoiceQuiz & "\"

        'the delete is used only with language files...it doesn't work with single questions or quiz files
        Dim intTemp As Integer = InStr(xmlFileName, strXMLFile)

        ' InStr is 1-based and returns 0 when the text is absent, so any nonzero value means the
        ' path lies in that folder.
        If intTemp <> 0 Then
            StrMessage = InterfaceChange("xmlMessage3.Text", StrMessage)
            MsgBox(StrMessage)
            Exit Sub
        End If

        StrMessage = InterfaceChange("xmlMessage4.Text", StrMessage)
        MsgReply = MsgBox(StrMessage, MsgBoxStyle.YesNo)
        ' Only a No answer stops here; after the file is removed, DoEvents lets pending messages
        ' run before the form closes.
        If MsgReply = vbNo Then Exit Sub

        'if they really want to do this then delete the language file
        RemoveLanguageFile(xmlFileName)
        Application.DoEvents()

        Me.Close()


    End Sub


#End Region


End Class
