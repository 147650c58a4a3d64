' Implements the toolbar, menu and preview behaviour of an HTML editor form built around the
' txthtml rich text box. Load sizes the window from the primary screen, then copies FileText and
' FileTextPath into the editor and status bar; the path shown in StatusBarPanel4 later decides
' where the preview copy is written. Most buttons and menu items insert an HTML snippet at the
' caret, tinting it by group and switching back to black afterwards. Clicking the Preview tab
' writes a rewritten copy of the editor text to disk and points the embedded browser at it, and
' the Code tab brings the editor back. The editor can also be filled from a downloaded web page or
' sent to a printer form.
Imports System.Net
Imports System.Text
Imports System.IO

Partial Public Class FormHTML1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text placed into the editor during Load; assigning it after Load has run does not change the
    ''' editor.
    ''' </summary>
    Public FileText As String
    ''' <summary>
    ''' Path shown in StatusBarPanel4 during Load; the preview derives its output file from that
    ''' panel text, so it must be set before the form loads.
    ''' </summary>
    Public FileTextPath As String

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The editor that every snippet, clipboard, print and preview handler reads from or writes to.
    ''' </summary>
    Friend WithEvents txthtml As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Embedded browser that shows the preview file; Load sizes it to Panel1 minus the scroll bar
    ''' sizes.
    ''' </summary>
    Friend WithEvents AxWebBrowser2 As AxSHDocVw.AxWebBrowser
    ''' <summary>
    ''' Holds the address that Button19 fetches into the editor.
    ''' </summary>
    Friend WithEvents tb1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Shared by the image and background buttons, each of which resets its Filter before showing
    ''' it.
    ''' </summary>
    Friend WithEvents ofd1 As System.Windows.Forms.OpenFileDialog

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub

    Private Sub TabPage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage2.Click

    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        ' Same open() call as Button3, but without forcing the vertical scroll bar afterwards.
        open()
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txthtml.Text = "<a href=></a>"
    End Sub

    Public Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Later code here reaches the editor and the status bar through fmainform, so it must
        ' point at this form before the editor text is set below.
        fmainform = Me

        Dim ds As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        Dim dh As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

        ' Non-96 DPI on a screen under 1200 pixels wide hides the snippet tabs and their menu
        ' toggle and keeps the designed width; otherwise the width becomes 95% of the screen. With
        ' a 1024x768 screen at 96 DPI, Width = (1024/100)*95 = 972.8, stored as 973, and Height =
        ' (768/100)*75 = 576.
        If DpiSetting <> 96 And ds < 1200 Then
            TabControl2.Visible = False
            MenuItem60.Checked = False
            MenuItem60.Visible = False
            Me.Location = New Point(10, 10)
            Me.Height = (dh / 100) * 75
        Else
            Me.Width = (ds / 100) * 95
            Me.Location = New Point(10, 10)
            Me.Height = (dh / 100) * 75
        End If

        ' Applied after the branch above, so it overrides it on narrow screens: an 800x600 screen
        ' first gets Width 760, then Width 700 and Height 450, with the snippet tabs hidden.
        If ds < 1000 Then
            TabControl2.Visible = False
            MenuItem60.Checked = False
            MenuItem60.Visible = False
            Me.Width = ds - 100
            Me.Location = New Point(10, 10)
            Me.Height = (dh / 100) * 75
        End If

        ' The path panel takes all but 500 pixels of the form width, so with Width 973 it is 473
        ' pixels wide.
        StatusBarPanel4.Width = Me.Width - 500


        txthtml.Focus()
        StatusBarPanel1.Text = DateTime.Today.ToLongDateString()
        StatusBarPanel2.Text = "HTML Editor Version 1.0"
        StatusBarPanel4.Text = FileTextPath
        ' Goes through fmainform rather than Me, so it writes to whichever form fmainform holds,
        ' which is this form once the assignment above has run.
        fmainform.txthtml.Text = FileText

        Dim w As Integer
        w = System.Windows.Forms.SystemInformation.VerticalScrollBarWidth

        ' Leaves room for the scroll bars: a 600x400 panel with 17-pixel bars gives a 583x383
        ' browser.
        Me.AxWebBrowser2.Width = Me.Panel1.Width - w

        w = System.Windows.Forms.SystemInformation.HorizontalScrollBarHeight

        Me.AxWebBrowser2.Height = Me.Panel1.Height - w

        Me.AxWebBrowser2.Location = Panel1.Location
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        open()
        ' After open(), the editor keeps a vertical scroll bar even when the text is short.
        txthtml.ScrollBars = RichTextBoxScrollBars.ForcedVertical
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        txthtml.SelectionColor = Color.Blue
        txthtml.SelectedText = txthtml.SelectedText + "<a href=""http://www.""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        txthtml.SelectionColor = Color.Blue
        txthtml.SelectedText = txthtml.SelectedText + "<a href=""mailto:""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black

    End Sub

    Private Sub AxWebBrowser2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxWebBrowser2.Enter

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        save()


    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Close()


    End Sub

    ''' <summary>
    ''' Runs on every click on the tab strip and branches on the caption of the selected tab, so a
    ''' renamed tab page changes what this does.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click

        ' An empty editor gets a placeholder so the preview has something to show; the Code branch
        ' clears only text that exactly equals this placeholder.
        If txthtml.Text = "" Then
            txthtml.Text = "Nothing to Preview"

        End If

        Try
            ' The editor is hidden on every tab click; only the Code branch or the Catch block
            ' makes it visible again.
            txthtml.Visible = False

            Dim HTMLPath As String
            Dim s As StreamWriter
            If TabControl1.SelectedTab.Text = "Preview" Then
                ' Turning off the snippet tabs while the editor is hidden keeps inserts from
                ' landing in text the user cannot see; the Code branch and the Catch block turn
                ' them back on.
                TabControl2.Enabled = False

                HTMLPath = System.IO.Path.Combine(Application.StartupPath, "c:\COMPETITION\file.hdat")
                Dim fileName As String
                ' The preview file sits beside the edited file: a status bar path of
                ' C:\quiz\page.html becomes C:\quiz\page.hdat. Replace matches only a lowercase
                ' ".html", so any other path is used unchanged.
                fileName = fmainform.StatusBarPanel4.Text
                fileName = Replace(fileName, ".html", ".hdat")
                HTMLPath = fileName
                ' The old preview file is removed first so the browser never shows stale content
                ' from an earlier preview.
                If My.Computer.FileSystem.FileExists(HTMLPath) = True Then
                    My.Computer.FileSystem.DeleteFile(HTMLPath)
                End If
                ' Only this copy is rewritten for the preview; the editor text itself is never
                ' changed by these replacements.
                Dim htmltext2 As String = txthtml.Text

                ' Every "FULL=2" and "FULL=1" in the copy becomes "FULL=0".
                htmltext2 = Replace(htmltext2, "FULL=2", "FULL=0")
                htmltext2 = Replace(htmltext2, "FULL=1", "FULL=0")
                ' Prepends statements to any PopupTest function body in the copy so that it sets
                ' TestPop and returns at once.
                htmltext2 = Replace(htmltext2, "function PopupTest() {", "function PopupTest() {TestPop = 'true';return;")

                ' FileMode.Create creates or truncates the file, and StreamWriter writes it as
                ' UTF-8.
                s = New StreamWriter(New FileStream(HTMLPath, FileMode.Create))
                s.Write(htmltext2)
                s.Close()

                htmltext2 = ""
                ' The browser loads the written file from disk, so the preview reflects the text
                ' at the moment of the click.
                AxWebBrowser2.Navigate(HTMLPath)
            End If
        Catch
            ' Any failure while writing or navigating puts the form back into editing mode with
            ' the snippet tabs enabled before reporting the error.
            TabControl2.Enabled = True
            AxWebBrowser2.Stop()
            txthtml.Visible = True
            MsgBox("Error opening the internal browser!")
        End Try

        If TabControl1.SelectedTab.Text = "HTML Help" Then

        End If


        ' Returning to the code view stops any page still loading and removes the placeholder
        ' inserted for an empty editor.
        If TabControl1.SelectedTab.Text = "Code" Then
            TabControl2.Enabled = True
            AxWebBrowser2.Stop()
            txthtml.Visible = True
            If txthtml.Text = "Nothing to Preview" Then
                txthtml.Text = ""
            End If
        End If
    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    Private Sub TabPage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage3.Click

    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        save()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Me.Close()
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

    End Sub

    Private Sub AxWebBrowser3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ofd1.Filter = "GIF Files(*.gif)|*.gif|JPG Files(*.jpg)|*.jpg|All files(*.*)|*.*|BMP Files(*.bmp)|*.bmp"""
        ' A cancelled dialog leaves FileName empty, which the check below treats as no selection.
        If ofd1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then ofd1.FileName = ""
        ' From here on, any run-time error in this handler skips to the next statement instead of
        ' being raised.
        On Error Resume Next
        ' A cancelled dialog clears FileName, and an empty FileName stops the insert.
        If ofd1.FileName = "" Then
            MsgBox("No Image was selected")
            Exit Sub
        End If

        txthtml.SelectionColor = Color.Blue
        ' Only the file name is kept, prefixed with "../": C:\pics\logo.gif becomes <img
        ' src="../logo.gif">. Unlike the other inserts this replaces the selection instead of
        ' appending to it.
        txthtml.SelectedText = "<img src=""../" + _
        IO.Path.GetFileName(ofd1.FileName) + """>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        txthtml.SelectionColor = Color.Blue
        ' Same insert pattern as the link buttons; the rule and line-break tags are tinted blue.
        txthtml.SelectedText = txthtml.SelectedText + "<HR>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        txthtml.SelectionColor = Color.Blue
        txthtml.SelectedText = txthtml.SelectedText + "<br>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        txthtml.SelectionColor = Color.Blue
        txthtml.SelectedText = txthtml.SelectedText + "<body bgcolor="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click

        txthtml.SelectionColor = Color.Blue
        txthtml.SelectedText = txthtml.SelectedText + "<div align=""center""></div>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged

    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        Dim Answer As MsgBoxResult
        Dim Msg As String
        Dim Style As MsgBoxStyle
        Dim Title As String

        Msg = "This will clear the editor window, do you want to continue?"   ' Define message.

        ' DefaultButton2 makes No the default, so pressing Enter does not wipe the editor.
        Style = MsgBoxStyle.Question + MsgBoxStyle.YesNo + _
        MsgBoxStyle.DefaultButton2    ' Define buttons.

        Title = "Clear Editor Window"    ' Define title.

        ' Display message.
        Answer = MsgBox(Msg, Style, Title)
        If Answer = MsgBoxResult.Yes Then
            txthtml.Text = ""
            txthtml.Focus()
        End If
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click

        ' Replaces the whole editor content with a starter page, discarding any unsaved text
        ' without asking.
        txthtml.Text = ""
        txthtml.Text = "<html>" & vbCrLf & "<head>" & vbCrLf & "<title></title>" & vbCrLf & "<meta name=""author"" content=""User"">" & vbCrLf & "</head>" & vbCrLf & "<body text=""#000000"" bgcolor=""#FFFFFF"" link=""#FF0000"" alink=""#FF0000"" vlink=""#FF0000"">" & vbCrLf & "Hallo World" & vbCrLf & "</body>" & vbCrLf & "</head>"


    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        txthtml.SelectionColor = Color.Magenta
        ' Magenta marks table tags; this variant lists each table attribute with an empty value
        ' for the user to fill in.
        txthtml.SelectedText = txthtml.SelectedText + "<table summary="""" width="""" border="""" frame="""" rules="""" cellspacing="""" cellpadding="""" align="""" bgcolor="""" background=""""></table>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        txthtml.SelectionColor = Color.Magenta
        txthtml.SelectedText = txthtml.SelectedText + "<td></td>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        txthtml.SelectionColor = Color.Magenta
        txthtml.SelectedText = txthtml.SelectedText + "<th></th>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        txthtml.SelectionColor = Color.Magenta
        txthtml.SelectedText = txthtml.SelectedText + "<tr></tr>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        txthtml.SelectionColor = Color.Magenta
        ' Inserts a table with a fixed border width instead of empty attributes.
        txthtml.SelectedText = txthtml.SelectedText + "<table border = 4></table>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub


    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click

        txthtml.SelectionColor = Color.Teal
        ' Teal marks text styling tags such as font, bold, italic and underline.
        txthtml.SelectedText = txthtml.SelectedText + "<font face=""""></font>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click

        txthtml.SelectionColor = Color.Blue
        ' Inserts an embedded sound together with a background sound tag, both with empty sources.
        txthtml.SelectedText = txthtml.SelectedText + "<embed src="""" autostart=""true"" hidden=""true"" loop=""0""><bgsound src="""" loop=""infinite"">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click

        txthtml.SelectionColor = Color.Teal
        txthtml.SelectedText = txthtml.SelectedText + "<font color=""""></font>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click

    End Sub

    Private Sub txthtml_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txthtml.MouseDown
    End Sub

    Private Sub txthtml_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txthtml.KeyDown

    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        Dim boolCheck As Boolean = True

        ' Nothing is cleared or fetched unless veriftyURL returns True for the address in tb1.
        boolCheck = veriftyURL(tb1.Text)

        If (boolCheck = False) Then Exit Sub

        ' The editor is cleared before the download, and GetHTMLPage raises on failure without a
        ' handler here, so a failed fetch leaves the editor empty.
        txthtml.Text = ""
        'Fill the textbox with the HTML source of the page which is returned by the GetHTMLPage function
        '------------------------------------------------------------------------------------------------
        txthtml.Text = GetHTMLPage(tb1.Text)
        txthtml.Focus()

    End Sub

    ''' <summary>
    ''' Downloads a page with a single GET and returns its body as text. With UseProxy set, requests
    ''' go through the given host and port using credentials that include Domain only when it is not
    ''' empty. Any failure, including the timeout, is rethrown as a new Exception that carries the
    ''' original as its inner exception.
    ''' </summary>
    Public Function GetHTMLPage(ByVal URL As String, Optional ByVal UseProxy As Boolean = False, Optional ByVal ProxyAddress As String = "", Optional ByVal ProxyPort As Integer = 0, Optional ByVal UserName As String = "", Optional ByVal PassWord As String = "", Optional ByVal Domain As String = "") As String

        Try
            'Create a WebRequest, if using proxy then set the appropriate server and port informations
            '----------------------------------------------------------------------------------------
            Dim rq As WebRequest = WebRequest.Create(URL)
            If UseProxy = True Then
                Dim wp As New WebProxy(ProxyAddress, ProxyPort)
                If Domain <> "" Then
                    wp.Credentials = New NetworkCredential(UserName, PassWord, Domain)
                Else
                    wp.Credentials = New NetworkCredential(UserName, PassWord)
                End If
                rq.Proxy = wp
            End If
            'Create the webrequest
            '----------------------
            rq.Method = "GET"
            'Set it's timeout, this may vary depending on your internet speed
            '----------------------------------------------------------------
            rq.Timeout = 120000

            'Get the response.
            '---------------------
            Dim rsp As WebResponse = rq.GetResponse

            'Read in all the html code from response stream using an streamreader
            '--------------------------------------------------------------------
            Dim htmlstream As New StreamReader(rsp.GetResponseStream(), Encoding.UTF8)
            Dim htmlpage As String = htmlstream.ReadToEnd()

            'Close the StreamReader so that resourse is not left open
            '--------------------------------------------------------
            htmlstream.Close()

            Return (htmlpage)

        Catch ex As Exception
            Throw New Exception("Could not read html page, since an error happened!", ex)
        End Try
    End Function

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tb1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb1.TextChanged

    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ' Restores the form from minimized or maximized before starting the file browser window.
        Me.WindowState = FormWindowState.Normal
        Shell("""c:\windows\explorer""", AppWinStyle.NormalFocus)
        txthtml.Focus()
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        txthtml.Copy()
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' The printer form is never shown; only its dialog and print document are used, with the
        ' editor text copied into its text box.
        Dim FrmTemp As New frmPrinter()
        Try
            txthtml.Focus()
            FrmTemp.TxtMain.Text = txthtml.Text
            If FrmTemp.PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                FrmTemp.PrintDocument1.Print()
            End If
        Catch
        End Try
        FrmTemp = Nothing
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        txthtml.Paste()
    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        txthtml.Cut()
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        txthtml.Undo()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached elsewhere; this one sets no colour, so
    ''' the text keeps the current SelectionColor.
    ''' </summary>
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txthtml.SelectedText = txthtml.SelectedText + "<HR>"
        txthtml.Focus()
    End Sub

    Private Sub MenuItem15_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        ' Same printing path as Button21: copy the editor text, then print only when the dialog
        ' returns OK.
        Dim FrmTemp As New frmPrinter()
        Try
            txthtml.Focus()
            FrmTemp.TxtMain.Text = txthtml.Text
            If FrmTemp.PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                FrmTemp.PrintDocument1.Print()
            End If
        Catch
        End Try
        FrmTemp = Nothing
    End Sub

    ''' <summary>
    ''' Not wired by a Handles clause; inserts the mail link tinted red instead of blue.
    ''' </summary>
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txthtml.SelectionColor = Color.Red
        txthtml.SelectedText = txthtml.SelectedText + "<a href=""mailto:""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txthtml.SelectionColor = Color.Blue
        txthtml.SelectedText = txthtml.SelectedText + "<a href=""http://www.""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        txthtml.SelectionColor = Color.DarkOrange
        ' Inserts an image template with placeholder attribute values, tinted dark orange,
        ' followed by the text <html>".
        txthtml.SelectedText = txthtml.SelectedText + "<img src=""Image Location"" align=""Align"" alt=""ALT Text"">" + "<html>"""
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txthtml.SelectedText = txthtml.SelectedText + "<br>"
        txthtml.Focus()
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Leaves SelectionColor at dark turquoise, so text typed after this insert stays tinted.
        txthtml.SelectionColor = Color.DarkTurquoise
        txthtml.SelectedText = txthtml.SelectedText + "<table summary="""" width="""" border="""" frame="""" rules="""" cellspacing="""" cellpadding="""" align="""" bgcolor="""" background=""""></table>"
        txthtml.Focus()
    End Sub

    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText + "<table></table>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    ''' <summary>
    ''' Same insert as MenuItem24, also leaving the colour at dark turquoise.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txthtml.SelectionColor = Color.DarkTurquoise
        txthtml.SelectedText = txthtml.SelectedText + "<table summary="""" width="""" border="""" frame="""" rules="""" cellspacing="""" cellpadding="""" align="""" bgcolor="""" background=""""></table>"
        txthtml.Focus()
    End Sub

    ''' <summary>
    ''' Inserts a table row in dark orange instead of the magenta the table buttons use.
    ''' </summary>
    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txthtml.SelectionColor = Color.DarkOrange
        txthtml.SelectedText = txthtml.SelectedText + "<tr></tr>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txthtml.SelectionColor = Color.DarkRed
        txthtml.SelectedText = txthtml.SelectedText + "<td></td>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    ''' <summary>
    ''' No colour is set, so the inserted tags take whatever SelectionColor is current.
    ''' </summary>
    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txthtml.SelectedText = txthtml.SelectedText + "<embed src="""" autostart=""true"" hidden=""true"" loop=""0""><bgsound src="""" loop=""infinite"">"
        txthtml.Focus()
    End Sub

    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tb1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb1.Enter

    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        txthtml.SelectionColor = Color.Teal
        ' Teal styling tags are inserted empty after the selection, not wrapped around it.
        txthtml.SelectedText = txthtml.SelectedText + "<B></B>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        txthtml.SelectionColor = Color.Teal
        txthtml.SelectedText = txthtml.SelectedText + "<I></I>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        txthtml.SelectionColor = Color.Teal
        txthtml.SelectedText = txthtml.SelectedText + "<U></U>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        txthtml.SelectionColor = Color.Teal
        txthtml.SelectedText = txthtml.SelectedText + "<SUP></SUP>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        txthtml.SelectionColor = Color.Teal
        txthtml.SelectedText = txthtml.SelectedText + "<SUB></SUB>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        txthtml.SelectionColor = Color.Teal
        txthtml.SelectedText = txthtml.SelectedText + "<MARQUEE></MARQUEE>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click

        ' Same dialog handling as Button6, with the same rule that an empty FileName stops the
        ' insert.
        ofd1.Filter = "GIF Files(*.gif)|*.gif|JPG Files(*.jpg)|*.jpg|All files(*.*)|*.*|BMP Files(*.bmp)|*.bmp"""
        If ofd1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then ofd1.FileName = ""
        On Error Resume Next
        If ofd1.FileName = "" Then
            MsgBox("No Image was selected")
            Exit Sub
        End If

        txthtml.SelectionColor = Color.Blue
        ' Replaces the selection with a body tag whose background is "../" plus the picked file
        ' name, dropping its folder.
        txthtml.SelectedText = "<body background =""../" + _
        IO.Path.GetFileName(ofd1.FileName) + """>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black


    End Sub

    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ofd1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ofd1.FileOk

    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click

        txthtml.SelectionColor = Color.Green
        ' Green marks frame-related tags.
        txthtml.SelectedText = txthtml.SelectedText + "<frameset></frameset>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click


        txthtml.SelectionColor = Color.Green
        txthtml.SelectedText = txthtml.SelectedText + "<frame>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click

        txthtml.SelectionColor = Color.Green
        txthtml.SelectedText = txthtml.SelectedText + "<base href="""" target="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black

    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click

        txthtml.SelectionColor = Color.Green
        txthtml.SelectedText = txthtml.SelectedText + "<iframe></iframe>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black

    End Sub

    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click

        txthtml.SelectionColor = Color.Green
        txthtml.SelectedText = txthtml.SelectedText + "<noframes></noframes>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black

    End Sub

    Private Sub MenuItem60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem60.Click
        ' Keeps the menu check mark in step with whether the snippet tabs are shown. Load hides
        ' this menu item on small screens, so there the tabs cannot be brought back.
        If TabControl2.Visible = True Then
            TabControl2.Visible = False
            MenuItem60.Checked = False
        Else
            TabControl2.Visible = True
            MenuItem60.Checked = True
        End If

    End Sub

    Private Sub MenuItem62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem62_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem62.Click
        Dim Answer As MsgBoxResult
        Dim Msg As String
        Dim Style As MsgBoxStyle
        Dim Title As String

        Msg = "This option requires that SmartFTP be installed in its default directory,do you want to continue?"   ' Define message.

        Style = MsgBoxStyle.Question + MsgBoxStyle.YesNo + _
        MsgBoxStyle.DefaultButton2    ' Define buttons.

        Title = "Starting SmartFTP..."    ' Define title.

        ' Display message.
        Answer = MsgBox(Msg, Style, Title)
        ' The program starts only after a Yes; Shell raises an error if no file exists at that
        ' fixed path.
        If Answer = MsgBoxResult.Yes Then
            Shell("""C:\Program Files\SmartFTP\smartftp.exe""", AppWinStyle.NormalFocus)
        End If
    End Sub

    Private Sub MenuItem59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        txthtml.SelectionColor = Color.Blue
        ' Inserts a link whose target is the top of the current page.
        txthtml.SelectedText = txthtml.SelectedText + "<a href=""#""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub RichTextBox1_CursorChanged(ByVal sender As Object, ByVal e As System.EventArgs)



    End Sub

    Private Sub txthtml_CursorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txthtml.CursorChanged

    End Sub

    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button39.Click
        txthtml.SelectionColor = Color.Red
        ' Red marks form controls; this radio button puts the name attribute before the type.
        txthtml.SelectedText = txthtml.SelectedText + "<input name="""" type=""radio"" value="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        txthtml.SelectionColor = Color.Red
        txthtml.SelectedText = txthtml.SelectedText + "<form action=""""></form>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button37.Click
        txthtml.SelectionColor = Color.Red
        txthtml.SelectedText = txthtml.SelectedText + "<input type=""button"" value="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button38.Click
        txthtml.SelectionColor = Color.Red
        ' Unlike Button39, this radio button comes with a preset value of "check me".
        txthtml.SelectedText = txthtml.SelectedText + "<input type=""radio"" name="""" value=""check me"">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button40.Click
        txthtml.SelectionColor = Color.Red
        ' Inserts a drop-down list with two empty options.
        txthtml.SelectedText = txthtml.SelectedText + "<select name=""""><option><option></select>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click
        txthtml.SelectionColor = Color.Red
        ' The size attribute turns the list into a box showing four rows instead of a drop-down.
        txthtml.SelectedText = txthtml.SelectedText + "<select name="""" size=4><option><option></select>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button42.Click
        txthtml.SelectionColor = Color.Red
        txthtml.SelectedText = txthtml.SelectedText + "<input name="""" type=""image"" src="""" border=""0"">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button43.Click
        txthtml.SelectionColor = Color.Red
        ' Inserts a password field whose value is empty.
        txthtml.SelectedText = txthtml.SelectedText + "<input name="""" type=""password"" value="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button44.Click
        txthtml.SelectionColor = Color.DarkOrange
        ' Dark orange marks list tags; each is inserted empty after the selection.
        txthtml.SelectedText = txthtml.SelectedText + "<ul></ul>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button45.Click
        txthtml.SelectionColor = Color.DarkOrange
        txthtml.SelectedText = txthtml.SelectedText + "<dd></dd>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button46.Click
        txthtml.SelectionColor = Color.DarkOrange
        txthtml.SelectedText = txthtml.SelectedText + "<li></li>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button47.Click
        txthtml.SelectionColor = Color.DarkOrange
        txthtml.SelectedText = txthtml.SelectedText + "<menu></menu>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub AxWebBrowser4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
