Imports System.IO
Imports System.Text

''' <summary>
''' The coded page ("encrypted HTML") format. A coded page is a small HTML file whose script writes
''' the real quiz page into the browser:
'''   &lt;!--CODE2k*--&gt; &lt;script&gt; ... document.write(decodeCODE2("payload", k)); &lt;/script&gt;
''' The payload is the page with every character code shifted up by the key k (1 to 999, modulo 65536)
''' and then escaped as JavaScript's escape() does (%XX below 256, %uXXXX above, letters, digits and
''' @*_+-./ kept), so that the browser's unescape() and the page's decodeCODE2 restore it. Decoder reads
''' such a page back (OpenOldQuiz).
''' </summary>
Public Module GlobalCoder

    Private Const CodeMarker As String = "<!--CODE2"
    Private Const PayloadStart As String = "document.write(decodeCODE2("""

    ''' <summary>
    ''' Codes a page. With "CodeIT" it codes the page the generators last wrote (temp.html in the
    ''' projects folder) and writes the coded page to temp.html in UserTempFolder, where the
    ''' encrypted-HTML export takes it from; if there is no page to code, FTPQuizFileName becomes
    ''' "cancelled" and the export stops. Any other text is coded itself. Returns the coded page.
    ''' </summary>
    Public Function URLPathEncode2(ByVal Text As String) As String
        If Text <> "CodeIT" Then Return CodePage(Text, GetRandomNumber2(1, 999))

        Dim source As String = UserProjectsFolder & "\temp.html"
        If Path.DirectorySeparatorChar = "/"c Then source = source.Replace("\"c, "/"c)
        If Not File.Exists(source) Then
            FTPQuizFileName = "cancelled"
            Return ""
        End If
        Dim coded As String = CodePage(File.ReadAllText(source), GetRandomNumber2(1, 999))
        SaveCodedTempFile(coded)
        Return coded
    End Function

    ''' <summary>The page a coded page holds; a page without the CODE2 marker comes back unchanged.</summary>
    Public Function Decoder(ByVal Text As String) As String
        Dim pos As Integer = InStr(Text, CodeMarker)
        If pos = 0 Then Return Text
        Dim keyEnd As Integer = InStr(pos, Text, "*")
        Dim key As Integer
        If keyEnd = 0 OrElse Not Integer.TryParse(Mid(Text, pos + Len(CodeMarker), keyEnd - pos - Len(CodeMarker)), key) Then Return Text
        Dim pStart As Integer = InStr(keyEnd, Text, PayloadStart)
        If pStart = 0 Then Return Text
        pStart += Len(PayloadStart)
        Dim pEnd As Integer = InStr(pStart, Text, """")
        If pEnd = 0 Then Return Text
        Return Unshift(Unescape(Mid(Text, pStart, pEnd - pStart)), key)
    End Function

    Private Function CodePage(ByVal Page As String, ByVal Key As Integer) As String
        Dim shifted As New StringBuilder(Page.Length)
        For Each c As Char In Page
            shifted.Append(ChrW((AscW(c) + Key) And &HFFFF))
        Next
        Dim title As String = ""
        Dim t1 As Integer = InStr(1, Page, "<title>", CompareMethod.Text)
        Dim t2 As Integer = InStr(1, Page, "</title>", CompareMethod.Text)
        If t1 > 0 And t2 > t1 Then title = Mid(Page, t1 + 7, t2 - t1 - 7)

        Return "<html>" & vbCrLf & "<head>" & vbCrLf & "<title>" & title & "</title>" & vbCrLf &
            CodeMarker & Key & "*-->" & vbCrLf &
            "<script type=""text/javascript"">" & vbCrLf &
            "function decodeCODE2(s,k){s=unescape(s);var r=[];for(var i=0;i<s.length;i++){r.push(String.fromCharCode((s.charCodeAt(i)-k+65536)%65536));}return r.join('');}" & vbCrLf &
            PayloadStart & Escape(shifted.ToString()) & """, " & Key & "));" & vbCrLf &
            "</script>" & vbCrLf & "</head>" & vbCrLf & "<body></body>" & vbCrLf & "</html>"
    End Function

    Private Function Unshift(ByVal Text As String, ByVal Key As Integer) As String
        Dim sb As New StringBuilder(Text.Length)
        For Each c As Char In Text
            sb.Append(ChrW((AscW(c) - Key + 65536) Mod 65536))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>As JavaScript's escape().</summary>
    Private Function Escape(ByVal Text As String) As String
        Const Kept As String = "@*_+-./"
        Dim sb As New StringBuilder(Text.Length * 3)
        For Each c As Char In Text
            Dim code As Integer = AscW(c) And &HFFFF
            If (c >= "A"c And c <= "Z"c) Or (c >= "a"c And c <= "z"c) Or (c >= "0"c And c <= "9"c) Or Kept.IndexOf(c) >= 0 Then
                sb.Append(c)
            ElseIf code < 256 Then
                sb.Append("%").Append(code.ToString("X2"))
            Else
                sb.Append("%u").Append(code.ToString("X4"))
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>As JavaScript's unescape().</summary>
    Private Function Unescape(ByVal Text As String) As String
        Dim sb As New StringBuilder(Text.Length)
        Dim i As Integer = 0
        Dim code As Integer
        Do While i < Text.Length
            If Text(i) = "%"c AndAlso i + 5 < Text.Length AndAlso Text(i + 1) = "u"c AndAlso
               Integer.TryParse(Text.Substring(i + 2, 4), Globalization.NumberStyles.HexNumber, Nothing, code) Then
                sb.Append(ChrW(code)) : i += 6
            ElseIf Text(i) = "%"c AndAlso i + 2 < Text.Length AndAlso
               Integer.TryParse(Text.Substring(i + 1, 2), Globalization.NumberStyles.HexNumber, Nothing, code) Then
                sb.Append(ChrW(code)) : i += 3
            Else
                sb.Append(Text(i)) : i += 1
            End If
        Loop
        Return sb.ToString()
    End Function

End Module
