Imports System.Drawing.Printing
Imports System.IO

''' <summary>
''' Print window of the quiz (File > Print of the main window): it shows the printable text of the
''' quiz, which mnuIPrint saves to print.rtf in the projects folder just before, and prints it, previews
''' it or sets the page up. The HTML editor uses only PrintDialog1 and PrintDocument1 of a form it
''' never shows, with its text put in TxtMain. PrintDocument1 prints TxtMain's text in its font,
''' page after page within the margins.
''' </summary>
Public Class frmPrinter

    ' TxtMain's text broken into lines that fit between the margins (made on the first page of a
    ' print run), and the index of the next line to print.
    Private m_Lines As List(Of String)
    Private m_NextLine As Integer

    Private Sub frmPrinter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Size = My.Settings.FrmPrinterSize
        Me.Location = My.Settings.FrmPrinterLocation

        Me.Text = InterfaceChange("mnuIPrint.Text", Me.Text)
        MnuFile.Text = InterfaceChange("mnuIFile.Text", MnuFile.Text)
        MnuPrint.Text = InterfaceChange("mnuIPrint.Text", MnuPrint.Text)
        MnuPrintPreview.Text = InterfaceChange("MnuPrintPreview.Text", MnuPrintPreview.Text)
        MnuPageSetup.Text = InterfaceChange("MnuPageSetup.Text", MnuPageSetup.Text)
        MnuClose.Text = InterfaceChange("mnuIExit.Text", MnuClose.Text)

        ' A caller that filled TxtMain itself keeps its text.
        Dim PrintFile As String = UserProjectsFolder & "\print.rtf"
        If TxtMain.TextLength = 0 AndAlso File.Exists(PrintFile) Then
            TxtMain.LoadFile(PrintFile)
        End If
    End Sub

    Private Sub frmPrinter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FrmPrinterSize = Me.Size
            My.Settings.FrmPrinterLocation = Me.Location
            My.Settings.Save()
        End If
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles PrintDocument1.BeginPrint
        m_Lines = Nothing
        m_NextLine = 0
    End Sub

    ''' <summary>
    ''' Draws as many of the lines left as fit between the top and bottom margins (at least one);
    ''' the rest goes on the next page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim PrintFont As Font = TxtMain.Font
        If m_Lines Is Nothing Then m_Lines = WrapLines(e.Graphics, TxtMain.Text, PrintFont, e.MarginBounds.Width)
        Dim LineHeight As Single = PrintFont.GetHeight(e.Graphics)
        ' The text goes on the page as outlines of the font's em size in page units: Mono's
        ' PostScript printing (file printers) moves and enlarges what DrawString draws.
        Dim EmSize As Single = LineHeight * PrintFont.FontFamily.GetEmHeight(PrintFont.Style) / PrintFont.FontFamily.GetLineSpacing(PrintFont.Style)
        Dim Y As Single = e.MarginBounds.Top
        Do While m_NextLine < m_Lines.Count
            If Y > e.MarginBounds.Top AndAlso Y + LineHeight > e.MarginBounds.Bottom Then Exit Do
            Using LinePath As New Drawing2D.GraphicsPath
                LinePath.AddString(m_Lines(m_NextLine), PrintFont.FontFamily, PrintFont.Style, EmSize, New PointF(e.MarginBounds.Left, Y), StringFormat.GenericDefault)
                e.Graphics.FillPath(Brushes.Black, LinePath)
            End Using
            Y += LineHeight
            m_NextLine += 1
        Loop
        e.HasMorePages = m_NextLine < m_Lines.Count
    End Sub

    ''' <summary>
    ''' The lines of Text as printed: each line of the text, broken after the last word that fits
    ''' into Width (a word longer than Width is broken where it reaches the edge).
    ''' </summary>
    Private Shared Function WrapLines(ByVal g As Graphics, ByVal Text As String, ByVal PrintFont As Font, ByVal Width As Single) As List(Of String)
        Dim Lines As New List(Of String)
        For Each Paragraph As String In Text.Replace(vbCr, "").Split(ChrW(10))
            Dim Line As String = Nothing
            For Each Word As String In Paragraph.Split(" "c)
                ' Spaces, leading ones too, stay as they are.
                Dim Candidate As String = If(Line Is Nothing, Word, Line & " " & Word)
                If g.MeasureString(Candidate, PrintFont).Width <= Width Then
                    Line = Candidate
                    Continue For
                End If
                If Line IsNot Nothing Then Lines.Add(Line)
                Line = Word
                Do While Line.Length > 1 AndAlso g.MeasureString(Line, PrintFont).Width > Width
                    Dim Fit As Integer = Line.Length - 1
                    Do While Fit > 1 AndAlso g.MeasureString(Line.Substring(0, Fit), PrintFont).Width > Width
                        Fit -= 1
                    Loop
                    Lines.Add(Line.Substring(0, Fit))
                    Line = Line.Substring(Fit)
                Loop
            Next
            Lines.Add(Line)
        Next
        Return Lines
    End Function

    Private Sub MnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        If PrintDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            ' The print goes to the printer even after a preview, and leaves no preview controller
            ' behind that would send a later preview to the printer (as Mono's does).
            PrintDocument1.PrintController = New StandardPrintController()
            PrintDocument1.Print()
        Catch ex As InvalidPrinterException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub MnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintPreview.Click
        PrintPreviewDialog1.ShowDialog(Me)
    End Sub

    Private Sub MnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPageSetup.Click
        PageSetupDialog1.ShowDialog(Me)
    End Sub

    Private Sub MnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuClose.Click
        Me.Close()
    End Sub

End Class
