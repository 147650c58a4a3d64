' Reports the primary monitor's size as text, using its full screen bounds rather than the working
' area, so space taken by taskbars is included.
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.ComponentModel.MemberDescriptor
Imports ADODB
Imports Rebex.Net
Imports Rebex.IO.Compression
Imports EBookCreator

Partial Public Class clsMCQuiz : Implements mdlIQuiz.IMCQuiz

#Region "Properties & Constants"
#Region "Constants"


#End Region
#Region "Public Properties"


#End Region

#End Region

#Region "Public Functions"
    Function ScreenResolution() As String
        Dim j As Integer = Screen.PrimaryScreen.Bounds.Width 'this is in pixels
        Dim k As Integer = Screen.PrimaryScreen.Bounds.Height
        ' Width comes first with a spaced capital X, so 1920 by 1080 gives "1920 X 1080".
        Return j & " X " & k
    End Function
#End Region

End Class
