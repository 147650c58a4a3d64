''' <summary>
''' MediaForm as the viewer of Windows Media files on newer systems: the same view of the chosen file and the same
''' inserting into the question.
''' </summary>
Public Class NewMediaForm
    Inherits MediaForm

    Public Sub New()
        MyBase.New()
        Me.Text = "Windows Media Player"
    End Sub

End Class
