Imports System.IO

''' <summary>
''' The frame of the quiz maker's main window: the main menu (its handlers are in the
''' MultipleChoiceQuizMaker pieces) and the toolbar tlbBaseForm, whose buttons call the
''' button routines that the main window overrides.
''' </summary>
Public MustInherit Class BaseForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public MustOverride Sub OpenQuizButton()
    Public MustOverride Sub SaveQuizButton()
    Public MustOverride Sub AddAnswerButton()
    Public MustOverride Sub DeleteQuestionButton()
    Public MustOverride Sub GoToFirstQuestionButton()
    Public MustOverride Sub GoToPreviousQuestionButton()
    Public MustOverride Sub GoToNextQuestionButton()
    Public MustOverride Sub GoToLastQuestionButton()
    ''' <summary>Builds the preview page; sets ReleaseMe when it may be shown.</summary>
    Public MustOverride Sub ViewQuizButtonBefore()
    Public MustOverride Sub ViewQuizButtonAfter()
    Public MustOverride Sub QuizImportButton()
    ''' <summary>Called before the preview opens in the browser; AfterLaunch follows when it is done.</summary>
    Public MustOverride Sub BeforeLaunch()
    Public MustOverride Sub AfterLaunch()

    Private Sub tlbBaseForm_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbBaseForm.ButtonClick
        If e.Button Is tlbBOpenQuiz Then
            OpenQuizButton()
        ElseIf e.Button Is tlbBSaveQuiz Then
            SaveQuizButton()
        ElseIf e.Button Is tlbBGoFirstQuestion Then
            GoToFirstQuestionButton()
        ElseIf e.Button Is tlbBPreviousQuestion Then
            GoToPreviousQuestionButton()
        ElseIf e.Button Is tlbBNextQuestion Then
            GoToNextQuestionButton()
        ElseIf e.Button Is tlbBGoLastQuestion Then
            GoToLastQuestionButton()
        ElseIf e.Button Is tlbBAddAnswer Then
            AddAnswerButton()
        ElseIf e.Button Is tlbBDeleteQuestion Then
            DeleteQuestionButton()
        ElseIf e.Button Is tlbBInsertImage Then
            AddImageToQuestionButton()
        ElseIf e.Button Is tlbBViewQuiz Then
            ViewQuizButton()
        End If
    End Sub

    Private Sub mnuIQuizImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIQuizImport.Click
        QuizImportButton()
    End Sub

    ''' <summary>
    ''' ViewQuizButtonBefore writes the preview page (the quiz's SavedFileToLocation or
    ''' TempHTMLFile names it, else UserTempFolder\temp.html). Only when it leaves
    ''' ReleaseMe set is the page opened in the browser, with the window hidden until the browser
    ''' process ends.
    ''' </summary>
    Private Sub ViewQuizButton()
        ViewQuizButtonBefore()
        If ReleaseMe Then
            BeforeLaunch()
            Try
                Dim page As String = TempHTMLFile
                If CurrentQuizObject IsNot Nothing AndAlso CurrentQuizObject.SavedFileToLocation <> "" Then page = CurrentQuizObject.SavedFileToLocation
                If page = "" Then page = UserTempFolder & "\temp.html"
                Dim browser As Process = ShowPage(page)
                If browser IsNot Nothing Then browser.WaitForExit()
            Catch ex As Exception
                MsgBox("The quiz could not be shown in your Internet browser." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Multiple Choice Quiz Maker")
            Finally
                AfterLaunch()
            End Try
        End If
        ViewQuizButtonAfter()
    End Sub

    ''' <summary>
    ''' Lets the user pick a picture for the current question. The file is copied into the
    ''' projects Images folder (the quiz keeps only the file name and looks it up there) and shown
    ''' in the preview; the question takes it when it is stored (GetQuizStatus).
    ''' </summary>
    Public Sub AddImageToQuestionButton()
        Dim main As MultipleChoiceQuizMaker = DirectCast(Me, MultipleChoiceQuizMaker)
        Dim name As String = CopyImageToProject(Me)
        If name = "" Then Exit Sub
        Dim target As String = UserProjectsFolder & "\Resources\Images\" & name
        Dim picture As Image = GetImageFromFile(target)
        ImageMaxWidth = picture.Width
        ImageMaxHeight = picture.Height
        main.CurrentPicture = target

        ' Small pictures are previewed at their own size; larger ones start at the thumbnail size
        ' and offer the original-size choice, as when a question with a picture is shown.
        main.OriginalImageSize.Checked = False
        If ImageMaxHeight > 174 Or ImageMaxWidth > 268 Then
            main.pbPreview.Width = 100
            main.pbPreview.Height = 75
            main.OriginalImageSize.Text = "Retain original image size in quiz? (" & ImageMaxWidth & " x" & ImageMaxHeight & ")"
            If LangChoiceInterface = "de" Then
                main.OriginalImageSize.Text = "Originalbildgrösse in dem Quiz ...? (" & ImageMaxWidth & " x" & ImageMaxHeight & ")"
            End If
            main.OriginalImageSize.Visible = True
        Else
            main.pbPreview.Width = ImageMaxWidth
            main.pbPreview.Height = ImageMaxHeight
            main.OriginalImageSize.Visible = False
        End If
        main.pbPreview.Image = picture
        main.pbPreview.Visible = True
        If mnuIRemoveImageBorder.Checked Then
            main.pbPreview.BorderStyle = BorderStyle.None
        Else
            main.pbPreview.BorderStyle = BorderStyle.FixedSingle
        End If
        main.PanelHide.Visible = False
    End Sub

End Class
