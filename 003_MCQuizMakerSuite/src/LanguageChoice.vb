''' <summary>
''' Chooses the language of the program (menus and dialogs) and the language of the quiz pages
''' from the language files in CommonApplicationFolder\Tornenor\language\&lt;code&gt;\ (Resource.xml,
''' QResource.xml). OK stores the choice (My.Settings.LangChoiceInterface / LangChoiceQuiz) and
''' loads the chosen files; "Language files..." ends the dialog with Yes, which opens
''' LanguageOptions.
''' </summary>
Public Class LanguageChoice

    ''' <summary>The folder holding one subfolder of language files for each language code.</summary>
    Friend Shared Function LanguageFolder() As String
        Return CommonApplicationFolder & "\Tornenor\language"
    End Function

    ''' <summary>The language codes whose folder holds FileName, in alphabetical order.</summary>
    Friend Shared Function LanguagesWith(ByVal FileName As String) As List(Of String)
        Dim Codes As New List(Of String)
        If IO.Directory.Exists(LanguageFolder) Then
            Dim Folder As String
            For Each Folder In IO.Directory.GetDirectories(LanguageFolder)
                If IO.File.Exists(IO.Path.Combine(Folder, FileName)) Then Codes.Add(IO.Path.GetFileName(Folder))
            Next
        End If
        Codes.Sort()
        Return Codes
    End Function

    ''' <summary>The English name of a language code, e.g. "German" for "de".</summary>
    Friend Shared Function LanguageName(ByVal Code As String) As String
        Try
            Return Globalization.CultureInfo.GetCultureInfo(Code).EnglishName
        Catch
            Return Code
        End Try
    End Function

    Private Sub FillBox(ByVal Box As ComboBox, ByVal FileName As String, ByVal Chosen As String)
        Dim Code As String
        For Each Code In LanguagesWith(FileName)
            Box.Items.Add(LanguageName(Code) & " (" & Code & ")")
            If Code = Chosen Then Box.SelectedIndex = Box.Items.Count - 1
        Next
        If Box.SelectedIndex < 0 And Box.Items.Count > 0 Then Box.SelectedIndex = 0
    End Sub

    ''' <summary>The code in brackets at the end of a list entry.</summary>
    Private Shared Function CodeOf(ByVal Box As ComboBox) As String
        If Box.SelectedItem Is Nothing Then Return ""
        Dim Item As String = Box.SelectedItem.ToString
        Dim Start As Integer = InStrRev(Item, "(")
        Return Mid(Item, Start + 1, Len(Item) - Start - 1)
    End Function

    Private Sub LanguageChoice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LangChoiceInterface = "de" Then
            Me.Text = "Sprache"
            Label1.Text = "Sprache des Programms:"
            Label2.Text = "Sprache der Quizze:"
            btnOptions.Text = "Sprachdateien..."
            btnCancel.Text = "Abbrechen"
        End If
        FillBox(ComboBox1, "Resource.xml", GetLangChoiceInterface())
        FillBox(ComboBox2, "QResource.xml", GetLangChoiceQuiz())
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim InterfaceCode As String = CodeOf(ComboBox1)
        Dim QuizCode As String = CodeOf(ComboBox2)
        If InterfaceCode <> "" Then
            My.Settings.LangChoiceInterface = InterfaceCode
            LangChoiceInterface = InterfaceCode
            ResourcesManager = New LanguageResources(LanguageFolder() & "\" & InterfaceCode & "\Resource.xml")
        End If
        If QuizCode <> "" Then
            My.Settings.LangChoiceQuiz = QuizCode
            LangChoiceQuiz = QuizCode
            QResourcesManager = New LanguageResources(LanguageFolder() & "\" & QuizCode & "\QResource.xml")
        End If
        My.Settings.Save()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
