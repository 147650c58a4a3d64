''' <summary>
''' Texts of menus, dialogs and messages in the interface language the user chose
''' (LangChoiceInterface): they come from that language's Resource.xml through ResourcesManager.
''' </summary>
Public Module MdlLangInterface

    ''' <summary>
    ''' The interface-language text stored under key (for example "mnuIFile.Text"). When the
    ''' language file has no such entry, or no language file could be read, the caller's current
    ''' text comes back unchanged.
    ''' </summary>
    Public Function InterfaceChange(ByVal key As String, ByVal currentText As String) As String
        If ResourcesManager Is Nothing Then
            ' Called before the start-up loaded the files: read the chosen language's file now.
            If LangChoiceInterface = "" Then LangChoiceInterface = GetLangChoiceInterface()
            ResourcesManager = New LanguageResources(CommonApplicationFolder & "\Tornenor\language\" & LangChoiceInterface & "\Resource.xml")
        End If
        Dim text As String = ResourcesManager.GetString(key)
        If text Is Nothing Then Return currentText
        Return text
    End Function

End Module
