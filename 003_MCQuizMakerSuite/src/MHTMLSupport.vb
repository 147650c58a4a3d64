Imports System.IO
Imports System.Text

''' <summary>
''' Writes a web archive (.mht, MIME multipart/related as RFC 2557 describes): the folder's page is the
''' first part and every other file in the folder and its subfolders follows base64-encoded, each under
''' the relative address the page uses for it (Resources/Images/a.gif), so the archive shows the page
''' with its pictures and sounds from one file.
''' </summary>
Public Module MHTMLSupport

    ''' <summary>
    ''' Packs SourceFolder into the web archive MHTFile. The page is temp.html, index.html or the first
    ''' .html/.htm file at the top of the folder; MHTFile itself is left out. Returns False when the
    ''' folder holds no page.
    ''' </summary>
    Public Function sCreateMHTMLFile(ByVal SourceFolder As String, ByVal MHTFile As String) As Boolean
        SourceFolder = LocalPath(SourceFolder).TrimEnd("/"c, "\"c)
        MHTFile = LocalPath(MHTFile)

        Dim page As String = ""
        For Each name As String In New String() {"temp.html", "index.html"}
            If File.Exists(Path.Combine(SourceFolder, name)) Then page = Path.Combine(SourceFolder, name) : Exit For
        Next
        If page = "" Then
            For Each f As String In Directory.GetFiles(SourceFolder)
                Dim ext As String = Path.GetExtension(f).ToLowerInvariant()
                If ext = ".html" Or ext = ".htm" Then page = f : Exit For
            Next
        End If
        If page = "" Then Return False

        Const Base As String = "file:///"
        Dim boundary As String = "----=_NextPart_MCQuiz_" & Guid.NewGuid().ToString("N")
        Dim html As String = File.ReadAllText(page)
        Dim title As String = ""
        Dim t1 As Integer = html.IndexOf("<title>", StringComparison.OrdinalIgnoreCase)
        Dim t2 As Integer = html.IndexOf("</title>", StringComparison.OrdinalIgnoreCase)
        If t1 >= 0 And t2 > t1 Then title = html.Substring(t1 + 7, t2 - t1 - 7).Trim()

        Dim sb As New StringBuilder()
        sb.Append("From: <Saved by MC Quiz Maker>" & vbCrLf)
        sb.Append("Subject: " & MimeWord(title) & vbCrLf)
        sb.Append("Date: " & DateTime.Now.ToString("ddd, dd MMM yyyy HH:mm:ss zz00", Globalization.CultureInfo.InvariantCulture) & vbCrLf)
        sb.Append("MIME-Version: 1.0" & vbCrLf)
        sb.Append("Content-Type: multipart/related;" & vbCrLf & vbTab & "type=""text/html"";" & vbCrLf & vbTab & "boundary=""" & boundary & """" & vbCrLf)
        sb.Append(vbCrLf & "This is a multi-part message in MIME format." & vbCrLf)

        AppendPart(sb, boundary, "text/html; charset=""utf-8""", Base & Path.GetFileName(page), Encoding.UTF8.GetBytes(html))

        Dim mhtFull As String = Path.GetFullPath(MHTFile)
        For Each f As String In Directory.GetFiles(SourceFolder, "*", SearchOption.AllDirectories)
            If f = page OrElse Path.GetFullPath(f) = mhtFull Then Continue For
            Dim relative As String = f.Substring(SourceFolder.Length).TrimStart("/"c, "\"c).Replace("\"c, "/"c)
            AppendPart(sb, boundary, ContentType(f), Base & relative, File.ReadAllBytes(f))
        Next
        sb.Append(vbCrLf & "--" & boundary & "--" & vbCrLf)

        File.WriteAllText(MHTFile, sb.ToString(), New UTF8Encoding(False))
        Return True
    End Function

    Private Sub AppendPart(ByVal sb As StringBuilder, ByVal boundary As String, ByVal type As String, ByVal location As String, ByVal data() As Byte)
        sb.Append(vbCrLf & "--" & boundary & vbCrLf)
        sb.Append("Content-Type: " & type & vbCrLf)
        sb.Append("Content-Transfer-Encoding: base64" & vbCrLf)
        sb.Append("Content-Location: " & Uri.EscapeUriString(location) & vbCrLf & vbCrLf)
        sb.Append(Convert.ToBase64String(data, Base64FormattingOptions.InsertLineBreaks) & vbCrLf)
    End Sub

    Private Function ContentType(ByVal file As String) As String
        Select Case Path.GetExtension(file).ToLowerInvariant()
            Case ".html", ".htm" : Return "text/html"
            Case ".css" : Return "text/css"
            Case ".js" : Return "application/x-javascript"
            Case ".gif" : Return "image/gif"
            Case ".jpg", ".jpeg" : Return "image/jpeg"
            Case ".png" : Return "image/png"
            Case ".bmp" : Return "image/bmp"
            Case ".wav" : Return "audio/wav"
            Case ".mp3" : Return "audio/mpeg"
            Case ".mid", ".midi" : Return "audio/midi"
            Case ".swf" : Return "application/x-shockwave-flash"
            Case ".mov" : Return "video/quicktime"
            Case ".wmv" : Return "video/x-ms-wmv"
            Case ".avi" : Return "video/x-msvideo"
            Case ".mpg", ".mpeg" : Return "video/mpeg"
            Case Else : Return "application/octet-stream"
        End Select
    End Function

    ''' <summary>A header value, MIME-encoded when it holds more than plain ASCII.</summary>
    Private Function MimeWord(ByVal text As String) As String
        For Each c As Char In text
            If AscW(c) > 126 Or AscW(c) < 32 Then Return "=?utf-8?B?" & Convert.ToBase64String(Encoding.UTF8.GetBytes(text)) & "?="
        Next
        Return text
    End Function

    Private Function LocalPath(ByVal p As String) As String
        If Path.DirectorySeparatorChar = "/"c Then Return p.Replace("\"c, "/"c)
        Return p
    End Function

End Module
