''' <summary>
''' The "please wait" window shown while a quiz file, an ebook or a collection is being built
''' (clsMCQuiz's export workers, MenuICompileEBookCollection). Its callers Show it, keep it
''' painted with DoEvents and Close or Hide it when the work is done.
''' </summary>
Public Class frmSplashGeneral

    Private Sub frmSplashGeneral_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If ResourcesManager IsNot Nothing Then
            Dim waitText As String = ResourcesManager.GetString("McqFields67.Text")
            If waitText <> "" Then LblWait.Text = waitText
        End If
    End Sub

End Class
