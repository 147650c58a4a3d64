Imports System.Drawing
Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The state the 003 tests start from and leave behind them: a projects folder as the first run
''' leaves it, a quiz as the main window keeps it, the start of an existing install, and the
''' options the dialogs switch on, switched off again.
''' </summary>
Friend Module QuizSetup

    Friend ReadOnly Property Settings As MC_Quiz_Maker_Suite.My.MySettings
        Get
            Return MC_Quiz_Maker_Suite.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' The projects folder in Root as the program names it (Personal &amp; "\My Quizzes"), with the
    ''' pictures (3 x 2 GIFs) and the sound every quiz page uses, and the Extra pictures and .wav
    ''' sounds; the texts are the built-in English ones.
    ''' </summary>
    Friend Sub PrepareProjects(ByVal Root As String, ByVal ParamArray Extra As String())
        UserProjectsFolder = Root & "\My Quizzes"
        UserTempFolder = UserProjectsFolder & "\Resources\Temp"
        Dim Resources As String = Path.Combine(Root, "My Quizzes", "Resources")
        Directory.CreateDirectory(Path.Combine(Resources, "Images"))
        Directory.CreateDirectory(Path.Combine(Resources, "Sounds"))
        Directory.CreateDirectory(Path.Combine(Root, "My Quizzes", "Templates"))
        For Each Name As String In New String() {"arrow1.gif", "correct.gif", "incorrect.gif", "f.gif", "missing.gif", "info.gif", "tt.wav"}.Concat(Extra)
            If Name.EndsWith(".wav") Then
                File.WriteAllBytes(Path.Combine(Resources, "Sounds", Name), New Byte() {82, 73, 70, 70})
            Else
                Using Picture As New Bitmap(3, 2)
                    Picture.Save(Path.Combine(Resources, "Images", Name), Imaging.ImageFormat.Gif)
                End Using
            End If
        Next
        ResourcesManager = New LanguageResources(Path.Combine(Root, "none.xml"))
        QResourcesManager = New LanguageResources(Path.Combine(Root, "none.xml"))
        RegisteredUser = False
        ResetOptions()
    End Sub

    ''' <summary>What the dialogs switch on is switched off: submit options, SCORM, save option, quiz type, background, sounds.</summary>
    Friend Sub ResetOptions()
        CGIMailerSet = False
        DataBaseSaveOption = False
        SCORM = False
        SaveOption = 0
        m_ProgramType = PROGRAM_TYPE.ProgramQuiz
        Settings.LocalHostSet = False
        Settings.BackgroundImage = ""
        Settings.BackgroundColor = "silver"
        Settings.SoundOne = ""
        Settings.SoundTwo = ""
    End Sub

    ''' <summary>Resets the options and deletes Root; no dialog may have opened while the test ran.</summary>
    Friend Sub CleanUp(ByVal Root As String, Optional ByVal Dialogs As DialogWatch = Nothing)
        If Dialogs IsNot Nothing Then Dialogs.Dispose()
        ResetOptions()
        Try
            Directory.Delete(Root, True)
        Catch ex As IOException
        End Try
        If Dialogs IsNot Nothing Then Assert.Empty(Dialogs.Seen)
    End Sub

    ''' <summary>
    ''' A quiz as the main window keeps it, questions added through Add, the arrays in step; each
    ''' question is its text, the number of its correct answer, then its answers.
    ''' </summary>
    Friend Function NewQuiz(ByVal Title As String, ByVal ParamArray Questions()() As String) As clsMCQuiz
        MCQuizObj = New clsMCQuiz
        CurrentQuizObject = MCQuizObj
        MCQuizObj.QuizTitle = Title
        For Each q As String() In Questions
            MCQuizObj.Add(q(0), q.Skip(2).ToArray(), CInt(q(1)), New clsMCQuiz.structPicture)
        Next
        Dim last As Integer = Questions.Length - 1
        MCQuizObj.SyncArrays(last)
        ReDim AnsTips(7, last)
        ReDim QuestionExplanation(last)
        ReDim MultiAnswers(last)
        Return MCQuizObj
    End Function

    ''' <summary>The page the HTML export (SaveOption 1) writes beside QuizFile (a .MCQuiz path): its text.</summary>
    Friend Function ExportedPage(ByVal QuizFile As String) As String
        SaveOption = 1
        Directory.CreateDirectory(Path.GetDirectoryName(QuizFile))
        Assert.True(MCQuizObj.SaveAsHTML(QuizFile))
        Assert.True(BackGroundWorkerSuccess)
        Return File.ReadAllText(Path.ChangeExtension(QuizFile, ".html"))
    End Function

    ''' <summary>A private field or a Friend control (a WithEvents property) of a form.</summary>
    Friend Function Member(ByVal Form As Object, ByVal Name As String) As Object
        Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim Prop As Reflection.PropertyInfo = Form.GetType().GetProperty(Name, Flags)
        If Prop IsNot Nothing Then Return Prop.GetValue(Form, Nothing)
        Return Form.GetType().GetField(Name, Flags).GetValue(Form)
    End Function

    ''' <summary>Raises the main window's toolbar ButtonClick for one of its buttons, as a click on it does.</summary>
    Friend Sub ClickToolbar(ByVal Main As BaseForm, ByVal Button As ToolBarButton)
        GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(Main.tlbBaseForm, New Object() {New ToolBarButtonClickEventArgs(Button)})
    End Sub

    ''' <summary>
    ''' The start as Sub Main runs it (PrepareProgram) for an install with the settings of a new one
    ''' but its own projects folder, there already and at this program version, so the start tops it
    ''' up instead of unpacking the install folder's QuizResources.
    ''' </summary>
    Friend Sub StartInstall(ByVal Projects As String)
        Directory.CreateDirectory(Projects)
        Settings.Reset()
        Settings.UserCustomProjectsFolder = True
        Settings.UserProjectsFolder = Projects
        SaveSetting("MC Quiz Maker Express", "Version", "ProgramVersion", GetType(BaseForm).Assembly.GetName().Version.ToString)
        Startup.PrepareProgram()
    End Sub

    ''' <summary>The settings of a new install again, in memory and in the settings file.</summary>
    Friend Sub ForgetInstall()
        Settings.Reset()
        Settings.Save()
    End Sub

    ''' <summary>True while WithDialogs answers the dialogs (DialogWatch then leaves them alone).</summary>
    Friend Answering As Boolean

    ''' <summary>
    ''' Answers the program's dialogs while Action runs, as the user would: a file dialog gets FilePath
    ''' and its Save/Open button; a message is noted in Messages and closed; any other dialog that
    ''' shows is handed to Other (which answers it), or without one noted and closed.
    ''' </summary>
    Friend Sub WithDialogs(ByVal FilePath As String, ByVal Messages As List(Of String), ByVal Action As Action, Optional ByVal Other As Action(Of Form) = Nothing)
        Dim answerer As New Timer With {.Interval = 200}
        Answering = True
        AddHandler answerer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    If Not f.Visible Then Continue For
                    If f.GetType().Name = "DialogForm" Then
                        Dim all As New List(Of Control)
                        Dim pending As New Queue(Of Control)(f.Controls.Cast(Of Control)())
                        While pending.Count > 0
                            Dim c As Control = pending.Dequeue()
                            all.Add(c)
                            For Each k As Control In c.Controls
                                pending.Enqueue(k)
                            Next
                        End While
                        ' A file dialog this cannot work is noted and closed: a throw here would hang the run.
                        Try
                            all.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = FilePath
                            all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save" Or b.Text.Replace("&", "") = "Open").PerformClick()
                        Catch ex As InvalidOperationException
                            Messages.Add("file dialog: " & ex.Message)
                            f.Close()
                        End Try
                    ElseIf TypeOf f Is MessageFormOK Then
                        Messages.Add(CType(f, MessageFormOK).Label1.Text)
                        CType(f, MessageFormOK).btnOK.PerformClick()
                    ElseIf f.GetType().Name = "MessageBoxForm" Then
                        Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)))
                        f.Close()
                    ElseIf f.Modal AndAlso Other IsNot Nothing Then
                        Other(f)
                    ElseIf f.Modal Then
                        Messages.Add(f.GetType().Name)
                        f.Close()
                    End If
                Next
            End Sub
        answerer.Start()
        Try
            Action()
        Finally
            Answering = False
            answerer.Stop()
            answerer.Dispose()
        End Try
    End Sub

End Module

''' <summary>
''' Closes each dialog and message box that opens on the test's thread while it runs (a test has no
''' user to answer it, and an unanswered one hangs the run) and notes its type name, and for a
''' message box its text.
''' </summary>
Friend Class DialogWatch
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Watch As New Timer With {.Interval = 200}

    Public Sub New()
        AddHandler Watch.Tick, Sub()
                                   If Answering Then Return
                                   For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If Dialog.Modal Then
                                           Dim Text As Reflection.FieldInfo = Dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                           Seen.Add(Dialog.GetType().Name & If(Text Is Nothing, "", ": " & CStr(Text.GetValue(Dialog))))
                                           Dialog.Close()
                                       End If
                                   Next
                               End Sub
        Watch.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watch.Dispose()
    End Sub

End Class
