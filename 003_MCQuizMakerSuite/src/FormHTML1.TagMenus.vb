' Writes HTML snippets into the rich text box txthtml from the editor's tag menus and toolbar
' buttons. The plain tag inserts share one pattern: set SelectionColor, put the snippet after the
' current selection through SelectedText, return focus to txthtml, then set SelectionColor back to
' black so later typing is uncoloured. The image handlers take a file from the shared ofd1 dialog
' and insert only its file name behind a "../" prefix. The colour handlers turn a ColorDialog1
' choice into #RRGGBB through HtmlColour. The rest pass edit commands to txthtml, open extra
' FormHTML3 windows, and send Open and Save to ModuleHTML1, which reaches this window through
' fmainform as set on activation.
Imports System.IO

Partial Public Class FormHTML1
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub Combo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Combo1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Combo1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem28_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        ' The inserted tag takes the colour set here, and any selected text is recoloured before
        ' it is rewritten. This handler has a twin, MenuItem78, that writes the same text, so a
        ' change to the tag belongs in both places.
        txthtml.SelectionColor = Color.DarkBlue
        ' SelectedText is read before it is replaced, so the selection survives and the tag lands
        ' right after it: with "Hello" selected the result is "Hello<body bgcolor="">", not a tag
        ' wrapped round the text. The bgcolor value is left empty for the user to fill in.
        txthtml.SelectedText = txthtml.SelectedText & "<body bgcolor="""">"
        ' Hands the keyboard back to the editor so typing can resume straight after a toolbar or
        ' menu click.
        txthtml.Focus()
        ' The caret now sits just after the inserted tag, so this sets the colour for text typed
        ' next and only the tag itself stays coloured.
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem31_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        ofd1.Filter = "GIF Files(*.gif)|*.gif|JPG Files(*.jpg)|*.jpg|All files(*.*)|*.*|BMP Files(*.bmp)|*.bmp"
        ' A cancelled dialog clears FileName, and FileName then decides which branch runs below.
        If ofd1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then ofd1.FileName = ""

        ' From here on a runtime error moves on to the next statement instead of being raised.
        On Error Resume Next
        If ofd1.FileName = "" Then
            MsgBox("No Image was selected")

        Else
            ' Unlike the plain tag inserts, this replaces the selection rather than appending to
            ' it, and it has no colour step. Only the file name is kept and "../" points one
            ' folder above the page: picking pics\sky.gif gives <body background ="../sky.gif">,
            ' so the image must sit in that folder for the page to find it.
            txthtml.SelectedText = "<body background =""../" & Path.GetFileName(ofd1.FileName) & """>"
            txthtml.Focus()
        End If
    End Sub

    Private Sub MenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' The div goes in empty, and the centred content is typed between the two tags.
        txthtml.SelectedText = txthtml.SelectedText & "<div align=""center""></div>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem35.Click
        ' Mail links are written in red here, while the twin MenuItem81 writes the same tag in
        ' dark blue.
        txthtml.SelectionColor = Color.Red
        ' The mailto: prefix is left without an address for the user to complete.
        txthtml.SelectedText = txthtml.SelectedText & "<a href=""mailto:""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<a href=""http://www.""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        ' Each of the four image handlers sets this filter before showing ofd1, because that
        ' dialog object is shared and another handler may have changed its settings.
        ofd1.Filter = "GIF Files(*.gif)|*.gif|JPG Files(*.jpg)|*.jpg|All files(*.*)|*.*|BMP Files(*.bmp)|*.bmp"
        ' ofd1 keeps the FileName of its last successful pick, so without this reset a cancel here
        ' would insert the previously chosen image.
        If ofd1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then ofd1.FileName = ""

        On Error Resume Next
        If ofd1.FileName = "" Then
            MsgBox("No Image was selected")

        Else
            ' Follows the same "../" rule as the background picker: pics\logo.jpg becomes <img
            ' src="../logo.jpg">, and any selected text is overwritten.
            txthtml.SelectedText = "<img src=""../" & Path.GetFileName(ofd1.FileName) & """>"
            txthtml.Focus()

        End If
    End Sub

    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' HR and br are single tags with no closing partner, so nothing is left to fill in.
        txthtml.SelectedText = txthtml.SelectedText & "<HR>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<br>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem75.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' href="#" gives a link that stays on the same page until the user types an anchor name
        ' after the hash.
        txthtml.SelectedText = txthtml.SelectedText & "<a href=""#""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' The face value is left empty for a font name; the text to style goes between the tags.
        txthtml.SelectedText = txthtml.SelectedText & "<font face=""""></font>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' The colour value is typed by hand here, whereas Button49 fills it from ColorDialog1.
        txthtml.SelectedText = txthtml.SelectedText & "<font color=""""></font>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem42.Click
        ' Bold tags are written in dark magenta here but dark blue in the twin MenuItem90.
        txthtml.SelectionColor = Color.DarkMagenta
        txthtml.SelectedText = txthtml.SelectedText & "<B></B>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<I></I>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem44.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<U></U>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem45.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' Superscript and subscript pairs go in empty, and the raised or lowered text is typed
        ' between them.
        txthtml.SelectedText = txthtml.SelectedText & "<SUP></SUP>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem46.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<SUB></SUB>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem47.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<MARQUEE></MARQUEE>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem48.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' Every table attribute is written with an empty value as a fill-in template, and
        ' MenuItem49 gives the bare table instead.
        txthtml.SelectedText = txthtml.SelectedText & "<table summary="""" width="""" border="""" frame="""" rules="""" cellspacing="""" cellpadding="""" align="""" bgcolor="""" background=""""></table>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem49.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<table></table>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem50.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' Rows, cells and header cells are inserted one at a time, so a table is built by placing
        ' the caret inside the enclosing tag before each click.
        txthtml.SelectedText = txthtml.SelectedText & "<tr></tr>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem51.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<td></td>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem52.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<th></th>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem53.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<frameset></frameset>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem54.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' A frame has no closing tag, so only the opening tag is written; it belongs inside a
        ' frameset from MenuItem53.
        txthtml.SelectedText = txthtml.SelectedText & "<frame>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem55.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' A base href changes what every relative URL on the page resolves against, including the
        ' "../" image paths that the picker handlers write.
        txthtml.SelectedText = txthtml.SelectedText & "<base href="""" target="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem56_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem56.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' The iframe is written with no src, and its attributes are added by hand.
        txthtml.SelectedText = txthtml.SelectedText & "<iframe></iframe>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem57.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<noframes></noframes>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem67_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem67.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' action is left empty for the URL the form submits to.
        txthtml.SelectedText = txthtml.SelectedText & "<form action=""""></form>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem68_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem68.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' Writes a push button whose caption comes from value, which starts empty.
        txthtml.SelectedText = txthtml.SelectedText & "<input type=""button"" value="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem69_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem69.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' This radio button comes with a preset value of "check me", while MenuItem70 writes one
        ' with empty name and value.
        txthtml.SelectedText = txthtml.SelectedText & "<input type=""radio"" name="""" value=""check me"">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem70_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem70.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<input name="""" type=""radio"" value="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem71_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem71.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' Two empty option tags are written as slots for the choices.
        txthtml.SelectedText = txthtml.SelectedText & "<select name=""""><option><option></select>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem72_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem72.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' size=4 makes the browser show the select as a list four rows high instead of a
        ' drop-down.
        txthtml.SelectedText = txthtml.SelectedText & "<select name="""" size=4><option><option></select>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem73_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem73.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' type="image" makes a clickable picture that submits the form, with src left to fill in.
        txthtml.SelectedText = txthtml.SelectedText & "<input name="""" type=""image"" src="""" border=""0"">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem74_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem74.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' A password input hides the typed characters in the browser.
        txthtml.SelectedText = txthtml.SelectedText & "<input name="""" type=""password"" value="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem63.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<ul></ul>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem64.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<dd></dd>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem65_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem65.Click
        txthtml.SelectionColor = Color.DarkOrange
        ' List items are written in dark orange here and in dark blue in the twin MenuItem111.
        txthtml.SelectedText = txthtml.SelectedText & "<li></li>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem66_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem66.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<menu></menu>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem58.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' One click writes two tags, an embed and a bgsound, each with an empty src for the sound
        ' file.
        txthtml.SelectedText = txthtml.SelectedText & "<embed src="""" autostart=""true"" hidden=""true"" loop=""0""><bgsound src="""" loop=""infinite"">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button34_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        ' Each click makes a new FormHTML3 shown without blocking, so several can be open at once.
        ' Inside this method the local name ModuleHTML1 hides the ModuleHTML1 that MenuItem124 and
        ' MenuItem125 call.
        Dim ModuleHTML1 As New FormHTML3

        ModuleHTML1.Show()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim ModuleHTML1 As New FormHTML3
        ' Does the same as Button34, but from a menu, and likewise opens a further window on every
        ' click.
        ModuleHTML1.Show()
    End Sub

    Private Sub MenuItem15_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        ' Undo, Cut, Copy and Paste act on txthtml only, whichever control had focus before the
        ' menu was used.
        txthtml.Undo()
    End Sub

    Private Sub MenuItem15_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        txthtml.Cut()
    End Sub

    Private Sub MenuItem26_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        txthtml.Copy()
    End Sub

    Private Sub MenuItem33_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        txthtml.Paste()
    End Sub

    Private Sub MenuItem77_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem77.Click
        Dim ModuleHTML1 As New FormHTML3
        ' Opens one more FormHTML3 window, the same action as Button34 and MenuItem4.
        ModuleHTML1.Show()
    End Sub

    Private Sub MenuItem124_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem124.Click
        ' Acts on whatever form FormHTML1_Activated last stored in fmainform; this window has
        ' stored itself by the time its own menu can be clicked.
        ModuleHTML1.open()
    End Sub

    Private Sub MenuItem125_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem125.Click
        ModuleHTML1.save()
    End Sub

    Private Sub MenuItem126_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem126.Click
        ' Takes the window out of minimized or maximized state before Explorer starts.
        Me.WindowState = FormWindowState.Normal
        ' Shell starts the program and returns at once without waiting, and Call discards the
        ' process ID it returns.
        Call Shell("""c:\windows\explorer""", AppWinStyle.NormalFocus)
        txthtml.Focus()
    End Sub

    Private Sub MenuItem127_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem127.Click
        txthtml.Focus()
        ' The whole text stays selected afterwards, so a tag inserted next would be appended after
        ' the entire document and its colour step would recolour all of it.
        txthtml.SelectAll()
        txthtml.Copy()
        MsgBox("All text has been copied to clipboard to be pasted into your word processor", MsgBoxStyle.Information)
    End Sub

    Private Sub MenuItem128_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem128.Click
        Me.Close()
    End Sub


    Private Sub MenuItem78_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem78.Click
        txthtml.SelectionColor = Color.DarkBlue
        ' Twin of MenuItem28, writing the same body tag with the same colours.
        txthtml.SelectedText = txthtml.SelectedText & "<body bgcolor="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem79_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem79.Click
        ofd1.Filter = "GIF Files(*.gif)|*.gif|JPG Files(*.jpg)|*.jpg|All files(*.*)|*.*|BMP Files(*.bmp)|*.bmp"
        ' Same reset as in the other image pickers, so a cancel can never fall through to a file
        ' picked earlier.
        If ofd1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then ofd1.FileName = ""

        On Error Resume Next
        If ofd1.FileName = "" Then
            MsgBox("No Image was selected")

        Else
            txthtml.SelectionColor = Color.DarkBlue
            ' Unlike MenuItem31, this twin wraps the replacement in the dark-blue and black colour
            ' steps; the path rule is the same.
            txthtml.SelectedText = "<body background =""../" & Path.GetFileName(ofd1.FileName) & """>"
            txthtml.Focus()
            txthtml.SelectionColor = Color.Black
        End If
    End Sub

    Private Sub MenuItem80_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem80.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<div align=""center""></div>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem81_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem81.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<a href=""mailto:""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem82_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem82.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<a href=""http://www.""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem83_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem83.Click
        ofd1.Filter = "GIF Files(*.gif)|*.gif|JPG Files(*.jpg)|*.jpg|All files(*.*)|*.*|BMP Files(*.bmp)|*.bmp"
        ' A cancel clears the name, so the check below shows the message instead of inserting an
        ' image.
        If ofd1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then ofd1.FileName = ""

        On Error Resume Next
        If ofd1.FileName = "" Then
            MsgBox("No Image was selected")

        Else

            txthtml.SelectionColor = Color.DarkBlue
            ' Twin of MenuItem37 with colour steps added; pics\a.bmp still becomes <img
            ' src="../a.bmp">, replacing the selection.
            txthtml.SelectedText = "<img src=""../" & Path.GetFileName(ofd1.FileName) & """>"
            txthtml.Focus()
            txthtml.SelectionColor = Color.Black
        End If

    End Sub

    Private Sub MenuItem84_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem84.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<HR>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem85_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem85.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<br>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem86_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem86.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<a href=""#""></a>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem88_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem88.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<font face=""""></font>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem89_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem89.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<font color=""""></font>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem90.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<B></B>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem91_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem91.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<I></I>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem92_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem92.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<U></U>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem93_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem93.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<SUP></SUP>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem94_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem94.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<SUB></SUB>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem95_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem95.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<MARQUEE></MARQUEE>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem97_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem97.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<table summary="""" width="""" border="""" frame="""" rules="""" cellspacing="""" cellpadding="""" align="""" bgcolor="""" background=""""></table>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem98_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem98.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<table></table>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem99.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<tr></tr>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem100.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<td></td>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem101.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<th></th>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub txthtml_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txthtml.TextChanged

    End Sub

    Private Sub MenuItem103_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem103.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<frameset></frameset>"
        ' The colour is reset before Focus here, while the other handlers do it after.
        txthtml.SelectionColor = Color.Black
        txthtml.Focus()
    End Sub

    Private Sub MenuItem104_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem104.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<frame>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem105_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem105.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<base href="""" target="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem106_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem106.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<iframe></iframe>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem107_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem107.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<noframes></noframes>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem114.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<form action=""""></form>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem115.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<input type=""button"" value="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem116.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<input type=""radio"" name="""" value=""check me"">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem117.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<input name="""" type=""radio"" value="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem118_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem118.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<select name=""""><option><option></select>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem119.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<select name="""" size=4><option><option></select>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<input name="""" type=""image"" src="""" border=""0"">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem121_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem121.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<input name="""" type=""password"" value="""">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem109_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem109.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<ul></ul>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem110.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<dd></dd>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem111.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<li></li>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem112.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<menu></menu>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub MenuItem123_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem123.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<embed src="""" autostart=""true"" hidden=""true"" loop=""0""><bgsound src="""" loop=""infinite"">"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    Private Sub Button48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button48.Click
        txthtml.SelectionColor = Color.Magenta
        ' Writes a one-cell centred table in a single step, in magenta here, while the menu
        ' version in MenuItem30_Click_1 uses dark blue.
        txthtml.SelectedText = txthtml.SelectedText & "<center><table border = ><tr><td></td></tr></table></center>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black

    End Sub

    ''' <summary>
    ''' One handler serves both MenuItem30 and MenuItem32, so the two menu entries always insert the
    ''' same text.
    ''' </summary>
    Private Sub MenuItem30_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click, MenuItem32.Click
        txthtml.SelectionColor = Color.DarkBlue
        txthtml.SelectedText = txthtml.SelectedText & "<center><table border = ><tr><td></td></tr></table></center>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    ''' <summary>
    ''' Font colour picker (toolbar Font page, Insert > Font, right-click menu > Font): the colour
    ''' chosen in ColorDialog1 goes into a font tag as #RRGGBB. Cancel inserts nothing.
    ''' </summary>
    Private Sub Button49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button49.Click, MenuItem130.Click, MenuItem133.Click
        ' ColorDialog1 keeps its last Color between calls and is shared with Button50, so the
        ' dialog opens on whichever colour was chosen last in either handler.
        If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' Teal sets colour-picker font tags apart from the hand-filled font tags, which are
        ' written in dark blue.
        txthtml.SelectionColor = Color.Teal
        ' For example, choosing R=0, G=128, B=255 gives "#0080FF" from HtmlColour, so the text
        ' added after any selection is <font color="#0080FF"></font>.
        txthtml.SelectedText = txthtml.SelectedText & "<font color=""" & HtmlColour(ColorDialog1.Color) & """></font>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    ''' <summary>
    ''' Background colour picker (toolbar Basic page, Insert > Basic tags, right-click menu > Basic
    ''' tags): the chosen colour goes into a body bgcolor tag. Cancel inserts nothing.
    ''' </summary>
    Private Sub Button50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button50.Click, MenuItem131.Click, MenuItem132.Click
        If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' Body tags from the picker show in blue, while the hand-filled version in MenuItem28
        ' shows in dark blue.
        txthtml.SelectionColor = Color.Blue
        ' Picking white (R=G=B=255) inserts <body bgcolor="#FFFFFF"> after any selected text.
        txthtml.SelectedText = txthtml.SelectedText & "<body bgcolor=""" & HtmlColour(ColorDialog1.Color) & """>"
        txthtml.Focus()
        txthtml.SelectionColor = Color.Black
    End Sub

    ''' <summary>
    ''' Builds #RRGGBB from the red, green and blue bytes, each written as exactly two uppercase hex
    ''' digits. X2 pads small values, so R=10, G=0, B=255 becomes "#0A00FF". The alpha byte is not
    ''' used, so a partly transparent colour gives the same string as its opaque form.
    ''' </summary>
    Private Shared Function HtmlColour(ByVal c As Color) As String
        Return "#" & c.R.ToString("X2") & c.G.ToString("X2") & c.B.ToString("X2")
    End Function

    ''' <summary>
    ''' The File commands of ModuleHTML1 work on fmainform, so with several editor windows open
    ''' (FormHTML3) the window in use becomes fmainform.
    ''' </summary>
    Private Sub FormHTML1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated also fires when the window is first shown, so fmainform points at this form as
        ' soon as it appears and again each time the user switches back to it.
        fmainform = Me
    End Sub

End Class
