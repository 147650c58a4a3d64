''' <summary>
''' MediaForm as the viewer of QuickTime movies (.mov): the same view of the chosen file and the same
''' inserting into the question.
''' </summary>
Public Class QTMediaForm
    Inherits MediaForm

    Public Sub New()
        MyBase.New()
        Me.Text = "QuickTime Player"
    End Sub

End Class
