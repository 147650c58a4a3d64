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

    ' Characters of TxtMain already printed in the current print run.
    Private m_Printed As Integer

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
        m_Printed = 0
    End Sub

    ''' <summary>
    ''' Draws as many whole lines of the text left as fit within the margins; the rest goes on
    ''' the next page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim AllText As String = TxtMain.Text
        Dim Rest As String = AllText.Substring(Math.Min(m_Printed, AllText.Length))
        Dim Area As New RectangleF(e.MarginBounds.X, e.MarginBounds.Y, e.MarginBounds.Width, e.MarginBounds.Height)
        Dim CharsFitted, LinesFilled As Integer
        Using Format As New StringFormat(StringFormatFlags.LineLimit)
            e.Graphics.MeasureString(Rest, TxtMain.Font, Area.Size, Format, CharsFitted, LinesFilled)
            e.Graphics.DrawString(Rest, TxtMain.Font, Brushes.Black, Area, Format)
        End Using
        m_Printed += CharsFitted
        ' A page that takes no character (a line higher than the page) ends the run.
        e.HasMorePages = CharsFitted > 0 AndAlso m_Printed < AllText.Length
    End Sub

    Private Sub MnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        If PrintDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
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
