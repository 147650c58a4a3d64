' Stand-in for the media players the quiz maker's media viewers embed (Windows Media Player, QuickTime
' and Flash ActiveX controls), which this machine does not have. It plays nothing: it shows the chosen
' file's name, kind and size, and draws the same view as the picture that stands for the media in the
' question (Snapshot). MediaForm, NewMediaForm, QTMediaForm and frmMainSWF show it.
Imports System.IO

Public Class MediaPlayerStandIn
    Inherits System.Windows.Forms.UserControl

    Private m_URL As String = ""

    Public Sub New()
        MyBase.New()
        Me.BackColor = Color.Black
        Me.ForeColor = Color.White
        Me.DoubleBuffered = True
    End Sub

    ''' <summary>The media file shown.</summary>
    Public Property URL() As String
        Get
            Return m_URL
        End Get
        Set(ByVal Value As String)
            m_URL = If(Value, "")
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>The kind of media, named after the file's extension.</summary>
    Public ReadOnly Property Kind() As String
        Get
            Select Case LCase(Path.GetExtension(m_URL))
                Case ".wmv" : Return "Windows Media video"
                Case ".wma" : Return "Windows Media audio"
                Case ".asf" : Return "Windows Media (ASF)"
                Case ".mov" : Return "QuickTime movie"
                Case ".swf" : Return "Flash animation"
                Case ".avi" : Return "AVI video"
                Case ".mpg", ".mp4" : Return "MPEG video"
                Case ".mp3" : Return "MP3 sound"
                Case ".wav" : Return "Wave sound"
                Case ".mid" : Return "MIDI music"
                Case "" : Return "Media file"
                Case Else : Return UCase(Path.GetExtension(m_URL).TrimStart("."c)) & " file"
            End Select
        End Get
    End Property

    ''' <summary>The view of the control at the given size, as a picture.</summary>
    Public Function Snapshot(ByVal Width As Integer, ByVal Height As Integer) As Bitmap
        Dim Picture As New Bitmap(Width, Height)
        Using g As Graphics = Graphics.FromImage(Picture)
            DrawView(g, New Rectangle(0, 0, Width, Height))
        End Using
        Return Picture
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        DrawView(e.Graphics, Me.ClientRectangle)
    End Sub

    Private Sub DrawView(ByVal g As Graphics, ByVal Area As Rectangle)
        g.Clear(Me.BackColor)
        Dim Lines As String = Kind & vbLf & Path.GetFileName(m_URL.Replace("\"c, Path.DirectorySeparatorChar))
        Dim Local As String = m_URL.Replace("\"c, Path.DirectorySeparatorChar)
        If File.Exists(Local) Then Lines = Lines & vbLf & Format(New FileInfo(Local).Length / 1024, "#,##0") & " KB"
        Using Layout As New StringFormat()
            Layout.Alignment = StringAlignment.Center
            Layout.LineAlignment = StringAlignment.Center
            Using Pen As New SolidBrush(Me.ForeColor)
                g.DrawString(Lines, Me.Font, Pen, New RectangleF(Area.X, Area.Y, Area.Width, Area.Height), Layout)
            End Using
        End Using
    End Sub

End Class
