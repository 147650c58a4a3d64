Option Explicit On

''' <summary>
''' Opening page of the import (QuizImportButton). "Save the quiz first" sets SaveBeforeImport and
''' closes; the caller saves the quiz and shows this page again. Next runs the import wizard;
''' when the quiz had no questions before, FeedBack is set so that the caller takes the imported
''' quiz's title.
''' </summary>
Public Class ImportIntro

    Private Sub ImportIntro_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then btnSave.Enabled = Not SaveBeforeImport
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveBeforeImport = True
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim wasEmpty As Boolean = MCQuizObj.m_Question Is Nothing
        Dim wizard As New ImportWizard
        wizard.ShowDialog()
        If wasEmpty And wizard.QuestionsAdded > 0 Then FeedBack = True
        wizard.Dispose()
        Me.Close()
    End Sub

End Class
