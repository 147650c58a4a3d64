' The program's version (the reminder screen shows 10.4.0): My.Application.Info reads these, and the
' start compares the version with the one of the last run.
<Assembly: System.Reflection.AssemblyTitle("Multiple Choice Quiz Maker")>
<Assembly: System.Reflection.AssemblyProduct("Multiple Choice Quiz Maker")>
<Assembly: System.Reflection.AssemblyCompany("TorneNor")>
<Assembly: System.Reflection.AssemblyVersion("10.4.0.0")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>

''' <summary>
''' The program's start: the folders, the first-run setup of mdlFileAccess, the language files,
''' the registration state, then the reminder screen MCStartup, which runs until the program ends.
''' </summary>
Friend Module Startup

    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        PrepareProgram()
        Application.Run(MCStartup)
    End Sub

    ''' <summary>
    ''' Everything the windows rely on before the first one opens. A projects folder that is not
    ''' there yet is laid out and filled by FirstorNewRun, and mustBeThereFiles tops it up (the
    ''' answer images, sounds and samples). In an existing folder, after a program update, the
    ''' language files and templates are replaced by the new ones (UpdateLanguageFiles,
    ''' UpdateTemplates).
    ''' </summary>
    Public Sub PrepareProgram()
        If My.Settings.UserCustomProjectsFolder And My.Settings.UserProjectsFolder <> "" And My.Settings.UserProjectsFolder <> "NOTSET" Then
            UserProjectsFolder = My.Settings.UserProjectsFolder
        Else
            UserProjectsFolder = dlgUserProjectsFolder.StandardProjectsFolder()
        End If
        UserTempFolder = UserProjectsFolder & "\Resources\Temp"
        CommonApplicationFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

        Dim ExistingInstall As Boolean = My.Computer.FileSystem.DirectoryExists(UserProjectsFolder)
        FirstorNewRun()
        mustBeThereFiles()
        Dim ThisVersion As String = My.Application.Info.Version.ToString
        If ExistingInstall Then
            If GetSetting("MC Quiz Maker Express", "Version", "ProgramVersion", "xxx") <> ThisVersion Then
                Try
                    UpdateLanguageFiles()
                    UpdateTemplates()
                Catch ex As Exception
                    MsgBox("The language files and templates could not be brought up to date." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Multiple Choice Quiz Maker")
                    ThisVersion = ""
                End Try
            End If
        End If
        If ThisVersion <> "" Then SaveSetting("MC Quiz Maker Express", "Version", "ProgramVersion", ThisVersion)

        LangChoiceInterface = GetLangChoiceInterface()
        LangChoiceQuiz = GetLangChoiceQuiz()
        ResourcesManager = New LanguageResources(CommonApplicationFolder & "\Tornenor\language\" & LangChoiceInterface & "\Resource.xml")
        QResourcesManager = New LanguageResources(CommonApplicationFolder & "\Tornenor\language\" & LangChoiceQuiz & "\QResource.xml")

        ' Mono cannot open a page by its file name (Process.Start of a .html file fails), so on
        ' Linux pages are shown in the desktop's browser through xdg-open.
        If Environment.OSVersion.Platform = PlatformID.Unix Then DefaultViewer = "xdg-open"
        ShowAutoUpdateReminder = True
        RegisteredUser = MCStartup.IsCorrect(GetSetting("TTQuizMaker", "Version", "Regkey", "xxx")) = "Yes" _
            OrElse MCStartup.ExamineEntries(GetSetting("MC Quiz Maker Global", "Version", "Regkey", "xxx"), "")
    End Sub

End Module
