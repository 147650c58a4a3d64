''' <summary>
''' Lists the quiz language files (QResource.xml of each language) and opens the chosen one in the
''' language file editor (NewXMLReader), through xmlFileName and xmlLanguage.
''' </summary>
Public Class LanguageOptions

    Private m_Codes As New List(Of String)

    Private Sub LanguageOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LangChoiceInterface = "de" Then
            Me.Text = "Sprachdateien"
            Label1.Text = "Wählen Sie eine Sprachdatei, um ihre Texte zu sehen oder zu ändern."
            btnEdit.Text = "Bearbeiten..."
            btnClose.Text = "Schließen"
        End If
        FillList()
    End Sub

    Private Sub FillList()
        ListBox1.Items.Clear()
        m_Codes = LanguageChoice.LanguagesWith("QResource.xml")
        Dim Code As String
        For Each Code In m_Codes
            ListBox1.Items.Add(LanguageChoice.LanguageName(Code) & " (" & Code & ")")
        Next
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, ListBox1.DoubleClick
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim Code As String = m_Codes(ListBox1.SelectedIndex)
        xmlLanguage = LanguageChoice.LanguageName(Code)
        xmlFileName = LanguageChoice.LanguageFolder() & "\" & Code & "\QResource.xml"
        Dim Editor As New NewXMLReader
        Editor.ShowDialog(Me)
        ' The editor can delete a language file.
        FillList()
    End Sub

End Class
