''' <summary>
''' Language choices: English, Deutsch, or OperatingSystem as a third option.
''' </summary>
Public Enum Language
    English
    Deutsch
    OperatingSystem
End Enum
