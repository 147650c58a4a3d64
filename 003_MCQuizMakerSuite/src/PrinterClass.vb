Imports System.ComponentModel
Imports System.Drawing.Printing

''' <summary>
''' Prints the table shown in a DataGrid (NewXMLReader's language file) onto the pages of a
''' PrintDocument. Each Print call draws one page: the column headers, then the rows from where
''' the previous page stopped, as many as fit above the bottom margin. It returns True while rows
''' are left, which the PrintPage handler passes on as HasMorePages. PageCounter is the number of
''' the page drawn last. When the document starts printing again (BeginPrint), the next page is
''' page 1 with the first row. The page's size and margins are those of the page being printed
''' (QueryPageSettings); drawn outside a print run, the Graphics' visible area is the page.
''' </summary>
Public Class PrinterClass

    Private ReadOnly m_Document As PrintDocument
    Private ReadOnly m_Grid As DataGrid
    ' Index of the next row to print.
    Private m_Row As Integer
    Private m_PageCounter As Integer
    ' Size and margins of the page being printed; Nothing outside a print run.
    Private m_PageSettings As PageSettings

    ' Space between a cell's text and its lines.
    Private Const CellPadding As Single = 4

    Public Sub New(ByVal Document As PrintDocument, ByVal Grid As DataGrid)
        m_Document = Document
        m_Grid = Grid
        AddHandler m_Document.BeginPrint, AddressOf Document_BeginPrint
        AddHandler m_Document.QueryPageSettings, AddressOf Document_QueryPageSettings
    End Sub

    ''' <summary>Number of the page that the last Print call drew (1 for the first page).</summary>
    Public ReadOnly Property PageCounter() As Integer
        Get
            Return m_PageCounter
        End Get
    End Property

    Private Sub Document_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
        m_Row = 0
        m_PageCounter = 0
    End Sub

    Private Sub Document_QueryPageSettings(ByVal sender As Object, ByVal e As QueryPageSettingsEventArgs)
        m_PageSettings = e.PageSettings
    End Sub

    ''' <summary>Draws the next page at the top-left corner of the page's margins.</summary>
    Public Function Print(ByVal g As Graphics) As Boolean
        If m_PageSettings Is Nothing Then Return Print(g, 0, 0)
        Return Print(g, m_PageSettings.Margins.Left, m_PageSettings.Margins.Top)
    End Function

    ''' <summary>
    ''' Draws the next page with its top-left corner at X, Y and returns True if rows are left
    ''' for another page.
    ''' </summary>
    Public Function Print(ByVal g As Graphics, ByVal X As Single, ByVal Y As Single) As Boolean
        Dim rows As IList = Nothing
        Dim columns As PropertyDescriptorCollection = Nothing
        GetRowsAndColumns(rows, columns)
        m_PageCounter += 1
        If columns Is Nothing OrElse columns.Count = 0 Then Return False

        Dim right, bottom As Single
        If m_PageSettings Is Nothing Then
            ' One unit in, so that the frame's right and bottom lines stay on the page.
            right = g.VisibleClipBounds.Right - 1
            bottom = g.VisibleClipBounds.Bottom - 1
        Else
            right = m_PageSettings.Bounds.Width - m_PageSettings.Margins.Right
            bottom = m_PageSettings.Bounds.Height - m_PageSettings.Margins.Bottom
        End If
        Dim cellFont As Font = m_Grid.Font
        Dim headerFont As Font = m_Grid.HeaderFont
        Dim widths() As Single = ColumnWidths(g, rows, columns, cellFont, headerFont, Math.Max(right - X, 50))

        Dim headers(columns.Count - 1) As String
        For c As Integer = 0 To columns.Count - 1
            headers(c) = columns(c).DisplayName
        Next
        Y += DrawRow(g, headers, widths, X, Y, headerFont, m_Grid.HeaderBackColor)

        Dim printedOnPage As Integer = 0
        Do While m_Row < rows.Count
            Dim cells(columns.Count - 1) As String
            For c As Integer = 0 To columns.Count - 1
                cells(c) = CellText(columns(c).GetValue(rows(m_Row)))
            Next
            ' A row that does not fit goes to the next page, unless it is the first on this page
            ' (it would fit on no page): that one is printed and cut at the page edge.
            If printedOnPage > 0 AndAlso Y + RowHeight(g, cells, widths, cellFont) > bottom Then Exit Do
            Y += DrawRow(g, cells, widths, X, Y, cellFont, Color.White)
            m_Row += 1
            printedOnPage += 1
        Loop
        Return m_Row < rows.Count
    End Function

    ''' <summary>
    ''' The rows and columns of what the grid shows: a DataView, a DataTable, or a DataSet's
    ''' table named by DataMember (the first table when DataMember is empty).
    ''' </summary>
    Private Sub GetRowsAndColumns(ByRef rows As IList, ByRef columns As PropertyDescriptorCollection)
        Dim source As Object = m_Grid.DataSource
        If TypeOf source Is DataSet Then
            Dim ds As DataSet = DirectCast(source, DataSet)
            If ds.Tables.Count = 0 Then Exit Sub
            If m_Grid.DataMember <> "" AndAlso ds.Tables.Contains(m_Grid.DataMember) Then
                source = ds.Tables(m_Grid.DataMember).DefaultView
            Else
                source = ds.Tables(0).DefaultView
            End If
        ElseIf TypeOf source Is IListSource Then
            source = DirectCast(source, IListSource).GetList()
        End If
        If TypeOf source Is ITypedList AndAlso TypeOf source Is IList Then
            rows = DirectCast(source, IList)
            columns = DirectCast(source, ITypedList).GetItemProperties(Nothing)
        End If
    End Sub

    Private Shared Function CellText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Convert.ToString(value)
    End Function

    ''' <summary>
    ''' Each column is as wide as its widest text. When they do not all fit into the width
    ''' available, the columns narrower than an equal share keep their width and the wider ones
    ''' share the rest in proportion to their widths; their long texts wrap.
    ''' </summary>
    Private Function ColumnWidths(ByVal g As Graphics, ByVal rows As IList, ByVal columns As PropertyDescriptorCollection, _
                                  ByVal cellFont As Font, ByVal headerFont As Font, ByVal available As Single) As Single()
        Dim widths(columns.Count - 1) As Single
        Dim total As Single = 0
        For c As Integer = 0 To columns.Count - 1
            widths(c) = g.MeasureString(columns(c).DisplayName, headerFont).Width
            For r As Integer = 0 To rows.Count - 1
                widths(c) = Math.Max(widths(c), g.MeasureString(CellText(columns(c).GetValue(rows(r))), cellFont).Width)
            Next
            widths(c) += 2 * CellPadding
            total += widths(c)
        Next
        If total > available Then
            Dim share As Single = available / columns.Count
            Dim narrow As Single = 0
            For c As Integer = 0 To columns.Count - 1
                If widths(c) <= share Then narrow += widths(c)
            Next
            For c As Integer = 0 To columns.Count - 1
                If widths(c) > share Then widths(c) = widths(c) * (available - narrow) / (total - narrow)
            Next
        End If
        Return widths
    End Function

    Private Function RowHeight(ByVal g As Graphics, ByVal cells() As String, ByVal widths() As Single, ByVal rowFont As Font) As Single
        Dim height As Single = rowFont.GetHeight(g)
        For c As Integer = 0 To cells.Length - 1
            height = Math.Max(height, g.MeasureString(cells(c), rowFont, CInt(Math.Max(widths(c) - 2 * CellPadding, 1))).Height)
        Next
        Return height + 2 * CellPadding
    End Function

    ''' <summary>Draws one row of cells with their frames and returns its height.</summary>
    Private Function DrawRow(ByVal g As Graphics, ByVal cells() As String, ByVal widths() As Single, ByVal X As Single, ByVal Y As Single, _
                             ByVal rowFont As Font, ByVal back As Color) As Single
        Dim height As Single = RowHeight(g, cells, widths, rowFont)
        Using backBrush As New SolidBrush(back)
            For c As Integer = 0 To cells.Length - 1
                Dim cell As New RectangleF(X, Y, widths(c), height)
                g.FillRectangle(backBrush, cell)
                g.DrawRectangle(Pens.Black, cell.X, cell.Y, cell.Width, cell.Height)
                g.DrawString(cells(c), rowFont, Brushes.Black, _
                             New RectangleF(X + CellPadding, Y + CellPadding, widths(c) - 2 * CellPadding, height - 2 * CellPadding))
                X += widths(c)
            Next
        End Using
        Return height
    End Function

End Class
