''' <summary>
''' A further HTML editor window, opened from FormHTML1 (View > New editor window, the File page's
''' New window button and the right-click menu) beside the first one. It is the same editor; its
''' caption tells the windows apart.
''' </summary>
Public Class FormHTML3
    Inherits FormHTML1

    Public Sub New()
        MyBase.New()
        Me.Text = "HTML Editor - new window"
    End Sub

End Class
