' Stand-in for AxSHDocVw.AxWebBrowser, the ActiveX wrapper of Internet Explorer's browser control (a renderer
' that neither Mono nor this machine has). A plain control with the members MCQuizMakerSuite calls: Navigate
' shows the address and, for a local file, the document's source text with long lines cut; Stop marks the
' page as stopped. It renders nothing. The Enter event and the size and location come from Control.
Imports System.IO

Namespace Global.AxSHDocVw

    Public Class AxWebBrowser
        Inherits UserControl

        Private ReadOnly m_Address As New Label
        Private ReadOnly m_Document As New TextBox
        Private m_LocationURL As String = ""

        Public Sub New()
            m_Address.Dock = DockStyle.Top
            m_Address.AutoEllipsis = True
            m_Document.Dock = DockStyle.Fill
            m_Document.Multiline = True
            m_Document.ReadOnly = True
            m_Document.ScrollBars = ScrollBars.Both
            m_Document.WordWrap = False
            Controls.Add(m_Document)
            Controls.Add(m_Address)
        End Sub

        Public Sub Navigate(ByVal URL As String, Optional ByRef Flags As Object = Nothing, Optional ByRef TargetFrameName As Object = Nothing, _
                            Optional ByRef PostData As Object = Nothing, Optional ByRef Headers As Object = Nothing)
            m_LocationURL = URL
            m_Address.Text = URL
            Dim localPath As String = URL
            If localPath.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then localPath = New Uri(localPath).LocalPath
            If Path.DirectorySeparatorChar = "/"c Then localPath = localPath.Replace("\"c, "/"c)
            Try
                If File.Exists(localPath) Then
                    ' Mono's TextBox takes minutes over a line of tens of thousands of characters (the
                    ' templates have such lines): each line shows its first 1000.
                    m_Document.Lines = Array.ConvertAll(File.ReadAllLines(localPath), Function(Line) If(Line.Length > 1000, Line.Substring(0, 1000), Line))
                Else
                    m_Document.Text = URL
                End If
            Catch ex As IOException
                m_Document.Text = ex.Message
            End Try
        End Sub

        Public Sub [Stop]()
            ' Navigate loads the page at once, so there is nothing left to halt: mark it as stopped.
            m_Address.Text = m_LocationURL & " (stopped)"
        End Sub

    End Class

End Namespace
