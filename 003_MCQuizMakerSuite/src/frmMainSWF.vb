''' <summary>
''' MediaForm as the viewer of Flash animations (.swf): the same view of the chosen file and the same
''' inserting into the question.
''' </summary>
Public Class frmMainSWF
    Inherits MediaForm

    Public Sub New()
        MyBase.New()
        Me.Text = "Flash Player"
    End Sub

End Class
