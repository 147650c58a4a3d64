Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("en")>  _
        Public Property LangChoice() As String
            Get
                Return CType(Me("LangChoice"),String)
            End Get
            Set
                Me("LangChoice") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("en")>  _
        Public Property LangChoiceInterface() As String
            Get
                Return CType(Me("LangChoiceInterface"),String)
            End Get
            Set
                Me("LangChoiceInterface") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("en")>  _
        Public Property LangChoiceQuiz() As String
            Get
                Return CType(Me("LangChoiceQuiz"),String)
            End Get
            Set
                Me("LangChoiceQuiz") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("results.dat")>  _
        Public Property FleName() As String
            Get
                Return CType(Me("FleName"),String)
            End Get
            Set
                Me("FleName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")>  _
        Public Property HostLocation() As String
            Get
                Return CType(Me("HostLocation"),String)
            End Get
            Set
                Me("HostLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("sampleuser")>  _
        Public Property UserName() As String
            Get
                Return CType(Me("UserName"),String)
            End Get
            Set
                Me("UserName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("password")>  _
        Public Property Login() As String
            Get
                Return CType(Me("Login"),String)
            End Get
            Set
                Me("Login") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("quizmaker")>  _
        Public Property DBaseName() As String
            Get
                Return CType(Me("DBaseName"),String)
            End Get
            Set
                Me("DBaseName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("results")>  _
        Public Property Category() As String
            Get
                Return CType(Me("Category"),String)
            End Get
            Set
                Me("Category") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property [Type]() As String
            Get
                Return CType(Me("Type"),String)
            End Get
            Set
                Me("Type") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice1() As String
            Get
                Return CType(Me("CatChoice1"),String)
            End Get
            Set
                Me("CatChoice1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice2() As String
            Get
                Return CType(Me("CatChoice2"),String)
            End Get
            Set
                Me("CatChoice2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice3() As String
            Get
                Return CType(Me("CatChoice3"),String)
            End Get
            Set
                Me("CatChoice3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice4() As String
            Get
                Return CType(Me("CatChoice4"),String)
            End Get
            Set
                Me("CatChoice4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice5() As String
            Get
                Return CType(Me("CatChoice5"),String)
            End Get
            Set
                Me("CatChoice5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice6() As String
            Get
                Return CType(Me("CatChoice6"),String)
            End Get
            Set
                Me("CatChoice6") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice7() As String
            Get
                Return CType(Me("CatChoice7"),String)
            End Get
            Set
                Me("CatChoice7") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice8() As String
            Get
                Return CType(Me("CatChoice8"),String)
            End Get
            Set
                Me("CatChoice8") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice9() As String
            Get
                Return CType(Me("CatChoice9"),String)
            End Get
            Set
                Me("CatChoice9") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice10() As String
            Get
                Return CType(Me("CatChoice10"),String)
            End Get
            Set
                Me("CatChoice10") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice11() As String
            Get
                Return CType(Me("CatChoice11"),String)
            End Get
            Set
                Me("CatChoice11") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CatChoice12() As String
            Get
                Return CType(Me("CatChoice12"),String)
            End Get
            Set
                Me("CatChoice12") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("850, 550")>  _
        Public Property MultipleChoiceQuizMakerSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("MultipleChoiceQuizMakerSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("MultipleChoiceQuizMakerSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property MultipleChoiceQuizMakerLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("MultipleChoiceQuizMakerLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MultipleChoiceQuizMakerLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("640, 480")>  _
        Public Property FrmPrinterSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("FrmPrinterSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("FrmPrinterSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property FrmPrinterLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmPrinterLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("FrmPrinterLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("635, 446")>  _
        Public Property FrmHTMLViewSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("FrmHTMLViewSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("FrmHTMLViewSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property FmrHTMLViewLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("FmrHTMLViewLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("FmrHTMLViewLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("640, 480")>  _
        Public Property FrmPrintHTMLShowSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("FrmPrintHTMLShowSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("FrmPrintHTMLShowSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property FrmPrintHTMLShowLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmPrintHTMLShowLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("FrmPrintHTMLShowLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Name for this profile")>  _
        Public Property FtpConnection() As String
            Get
                Return CType(Me("FtpConnection"),String)
            End Get
            Set
                Me("FtpConnection") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("My server's internet address")>  _
        Public Property FtpSetting() As String
            Get
                Return CType(Me("FtpSetting"),String)
            End Get
            Set
                Me("FtpSetting") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("21")>  _
        Public Property FtpPort() As String
            Get
                Return CType(Me("FtpPort"),String)
            End Get
            Set
                Me("FtpPort") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("My user name for the server")>  _
        Public Property FtpUser() As String
            Get
                Return CType(Me("FtpUser"),String)
            End Get
            Set
                Me("FtpUser") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("My password for the server ")>  _
        Public Property FtpPassword() As String
            Get
                Return CType(Me("FtpPassword"),String)
            End Get
            Set
                Me("FtpPassword") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("/")>  _
        Public Property FtpRemoteDir() As String
            Get
                Return CType(Me("FtpRemoteDir"),String)
            End Get
            Set
                Me("FtpRemoteDir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("c:\")>  _
        Public Property FtpLocalDir() As String
            Get
                Return CType(Me("FtpLocalDir"),String)
            End Get
            Set
                Me("FtpLocalDir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ftpPassiveConnection() As String
            Get
                Return CType(Me("ftpPassiveConnection"),String)
            End Get
            Set
                Me("ftpPassiveConnection") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property frmMainFTPLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmMainFTPLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmMainFTPLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("640, 480")>  _
        Public Property frmMainFTPSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmMainFTPSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmMainFTPSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("640, 480")>  _
        Public Property frmViewTemplateSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmViewTemplateSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmViewTemplateSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property frmViewTemplateLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmViewTemplateLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmViewTemplateLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property frmTaskManagerLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmTaskManagerLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmTaskManagerLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("640, 480")>  _
        Public Property frmTaskManagerSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmTaskManagerSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmTaskManagerSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("myaddress@myserver.com")>  _
        Public Property TmMailAdress() As String
            Get
                Return CType(Me("TmMailAdress"),String)
            End Get
            Set
                Me("TmMailAdress") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TMMail() As String
            Get
                Return CType(Me("TMMail"),String)
            End Get
            Set
                Me("TMMail") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TMButtonEnabled() As String
            Get
                Return CType(Me("TMButtonEnabled"),String)
            End Get
            Set
                Me("TMButtonEnabled") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property BackImageLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("BackImageLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("BackImageLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property frmSoundLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmSoundLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmSoundLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property frmMCQ_ListLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmMCQ_ListLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmMCQ_ListLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("792, 530")>  _
        Public Property frmMCQ_ListSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmMCQ_ListSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmMCQ_ListSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property FloatingMenuEnabled() As String
            Get
                Return CType(Me("FloatingMenuEnabled"),String)
            End Get
            Set
                Me("FloatingMenuEnabled") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("""silver""")>  _
        Public Property BackgroundColor() As String
            Get
                Return CType(Me("BackgroundColor"),String)
            End Get
            Set
                Me("BackgroundColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BackgroundImage() As String
            Get
                Return CType(Me("BackgroundImage"),String)
            End Get
            Set
                Me("BackgroundImage") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SoundOne() As String
            Get
                Return CType(Me("SoundOne"),String)
            End Get
            Set
                Me("SoundOne") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SoundTwo() As String
            Get
                Return CType(Me("SoundTwo"),String)
            End Get
            Set
                Me("SoundTwo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property QuizStatusLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("QuizStatusLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("QuizStatusLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowCorrectAnswer() As Boolean
            Get
                Return CType(Me("ShowCorrectAnswer"),Boolean)
            End Get
            Set
                Me("ShowCorrectAnswer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("myaddress@myserver.com")>  _
        Public Property SubmitResultsEMailAddress() As String
            Get
                Return CType(Me("SubmitResultsEMailAddress"),String)
            End Get
            Set
                Me("SubmitResultsEMailAddress") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property SubmitMailChoice() As String
            Get
                Return CType(Me("SubmitMailChoice"),String)
            End Get
            Set
                Me("SubmitMailChoice") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property frmSubmitMailLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmSubmitMailLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmSubmitMailLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property quizFontColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("quizFontColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("quizFontColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("12")>  _
        Public Property quizFontSize() As Integer
            Get
                Return CType(Me("quizFontSize"),Integer)
            End Get
            Set
                Me("quizFontSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Arial Unicode MS")>  _
        Public Property quizFontType() As String
            Get
                Return CType(Me("quizFontType"),String)
            End Get
            Set
                Me("quizFontType") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property newQuizFontType() As Global.System.Drawing.Font
            Get
                Return CType(Me("newQuizFontType"),Global.System.Drawing.Font)
            End Get
            Set
                Me("newQuizFontType") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property browserConfiguration() As Integer
            Get
                Return CType(Me("browserConfiguration"),Integer)
            End Get
            Set
                Me("browserConfiguration") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property quizType() As Integer
            Get
                Return CType(Me("quizType"),Integer)
            End Get
            Set
                Me("quizType") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property quizFeedback() As Boolean
            Get
                Return CType(Me("quizFeedback"),Boolean)
            End Get
            Set
                Me("quizFeedback") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property ImageAlignment() As Integer
            Get
                Return CType(Me("ImageAlignment"),Integer)
            End Get
            Set
                Me("ImageAlignment") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property mailSent() As Integer
            Get
                Return CType(Me("mailSent"),Integer)
            End Get
            Set
                Me("mailSent") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("no")>  _
        Public Property mailSetUp() As String
            Get
                Return CType(Me("mailSetUp"),String)
            End Get
            Set
                Me("mailSetUp") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property frmQuizFeedback() As Integer
            Get
                Return CType(Me("frmQuizFeedback"),Integer)
            End Get
            Set
                Me("frmQuizFeedback") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Control")>  _
        Public Property AuthoringColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("AuthoringColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("AuthoringColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ImageBorder() As Boolean
            Get
                Return CType(Me("ImageBorder"),Boolean)
            End Get
            Set
                Me("ImageBorder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PartialMatching() As Boolean
            Get
                Return CType(Me("PartialMatching"),Boolean)
            End Get
            Set
                Me("PartialMatching") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FontStyle() As Boolean
            Get
                Return CType(Me("FontStyle"),Boolean)
            End Get
            Set
                Me("FontStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowViewSplash() As Boolean
            Get
                Return CType(Me("ShowViewSplash"),Boolean)
            End Get
            Set
                Me("ShowViewSplash") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("NOTSET")>  _
        Public Property UserProjectsFolder() As String
            Get
                Return CType(Me("UserProjectsFolder"),String)
            End Get
            Set
                Me("UserProjectsFolder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UserCustomProjectsFolder() As Boolean
            Get
                Return CType(Me("UserCustomProjectsFolder"),Boolean)
            End Get
            Set
                Me("UserCustomProjectsFolder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\")>  _
        Public Property MediaInitialDir() As String
            Get
                Return CType(Me("MediaInitialDir"),String)
            End Get
            Set
                Me("MediaInitialDir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowMediaWarning() As Boolean
            Get
                Return CType(Me("ShowMediaWarning"),Boolean)
            End Get
            Set
                Me("ShowMediaWarning") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.myserver.com/cgi-bin/MySendMail.pl")>  _
        Public Property CGILocationAddress() As String
            Get
                Return CType(Me("CGILocationAddress"),String)
            End Get
            Set
                Me("CGILocationAddress") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("about:blank")>  _
        Public Property ReLocationAddress() As String
            Get
                Return CType(Me("ReLocationAddress"),String)
            End Get
            Set
                Me("ReLocationAddress") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UnicodeEnabled() As Boolean
            Get
                Return CType(Me("UnicodeEnabled"),Boolean)
            End Get
            Set
                Me("UnicodeEnabled") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property Evaluation() As Integer
            Get
                Return CType(Me("Evaluation"),Integer)
            End Get
            Set
                Me("Evaluation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\")>  _
        Public Property ImagesInitialDir() As String
            Get
                Return CType(Me("ImagesInitialDir"),String)
            End Get
            Set
                Me("ImagesInitialDir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\")>  _
        Public Property ImageSelectorInitialDir() As String
            Get
                Return CType(Me("ImageSelectorInitialDir"),String)
            End Get
            Set
                Me("ImageSelectorInitialDir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\")>  _
        Public Property ImageSelectorAdvInitialDir() As String
            Get
                Return CType(Me("ImageSelectorAdvInitialDir"),String)
            End Get
            Set
                Me("ImageSelectorAdvInitialDir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AnswerDesignation() As Boolean
            Get
                Return CType(Me("AnswerDesignation"),Boolean)
            End Get
            Set
                Me("AnswerDesignation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property AnswerMarker() As Integer
            Get
                Return CType(Me("AnswerMarker"),Integer)
            End Get
            Set
                Me("AnswerMarker") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property AuthoringScreenFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("AuthoringScreenFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("AuthoringScreenFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("I'm sorry, but you have" & _ 
            " not passed the test!")>  _
        Public Property FeedbackMessage() As String
            Get
                Return CType(Me("FeedbackMessage"),String)
            End Get
            Set
                Me("FeedbackMessage") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("You have passed your test!")>  _
        Public Property FeedbackMessageSuccess() As String
            Get
                Return CType(Me("FeedbackMessageSuccess"),String)
            End Get
            Set
                Me("FeedbackMessageSuccess") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\")>  _
        Public Property QuizImportInitialDir() As String
            Get
                Return CType(Me("QuizImportInitialDir"),String)
            End Get
            Set
                Me("QuizImportInitialDir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SubmitResultsOptions() As Integer
            Get
                Return CType(Me("SubmitResultsOptions"),Integer)
            End Get
            Set
                Me("SubmitResultsOptions") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("myusername")>  _
        Public Property SubmitResultsUserName() As String
            Get
                Return CType(Me("SubmitResultsUserName"),String)
            End Get
            Set
                Me("SubmitResultsUserName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/QRM/ge"& _ 
            "tresults.php")>  _
        Public Property LocalHostLocation() As String
            Get
                Return CType(Me("LocalHostLocation"),String)
            End Get
            Set
                Me("LocalHostLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("myusername")>  _
        Public Property LocalHostUserName() As String
            Get
                Return CType(Me("LocalHostUserName"),String)
            End Get
            Set
                Me("LocalHostUserName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LocalHostSet() As Boolean
            Get
                Return CType(Me("LocalHostSet"),Boolean)
            End Get
            Set
                Me("LocalHostSet") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property QRMSet() As Boolean
            Get
                Return CType(Me("QRMSet"),Boolean)
            End Get
            Set
                Me("QRMSet") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CGIMailerSet() As Boolean
            Get
                Return CType(Me("CGIMailerSet"),Boolean)
            End Get
            Set
                Me("CGIMailerSet") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("sampleuser")>  _
        Public Property QRMUserName() As String
            Get
                Return CType(Me("QRMUserName"),String)
            End Get
            Set
                Me("QRMUserName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AllowContinue() As Boolean
            Get
                Return CType(Me("AllowContinue"),Boolean)
            End Get
            Set
                Me("AllowContinue") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowUpdateMessage() As Boolean
            Get
                Return CType(Me("ShowUpdateMessage"),Boolean)
            End Get
            Set
                Me("ShowUpdateMessage") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SaveToFileOption() As Boolean
            Get
                Return CType(Me("SaveToFileOption"),Boolean)
            End Get
            Set
                Me("SaveToFileOption") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property BrowserRefresh() As Boolean
            Get
                Return CType(Me("BrowserRefresh"),Boolean)
            End Get
            Set
                Me("BrowserRefresh") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("255")>  _
        Public Property BackColor1() As Integer
            Get
                Return CType(Me("BackColor1"),Integer)
            End Get
            Set
                Me("BackColor1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192")>  _
        Public Property BackColor2() As Integer
            Get
                Return CType(Me("BackColor2"),Integer)
            End Get
            Set
                Me("BackColor2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192")>  _
        Public Property BackColor3() As Integer
            Get
                Return CType(Me("BackColor3"),Integer)
            End Get
            Set
                Me("BackColor3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192")>  _
        Public Property BackColor4() As Integer
            Get
                Return CType(Me("BackColor4"),Integer)
            End Get
            Set
                Me("BackColor4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("silver")>  _
        Public Property BackName() As String
            Get
                Return CType(Me("BackName"),String)
            End Get
            Set
                Me("BackName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("true")>  _
        Public Property EmailWarningHide() As String
            Get
                Return CType(Me("EmailWarningHide"),String)
            End Get
            Set
                Me("EmailWarningHide") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Unknown")>  _
        Public Property QuizTitle() As String
            Get
                Return CType(Me("QuizTitle"),String)
            End Get
            Set
                Me("QuizTitle") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.MC_Quiz_Maker_Suite.My.MySettings
            Get
                Return Global.MC_Quiz_Maker_Suite.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
