Imports MC_Quiz_Maker_Suite

''' <summary>
''' The Task Manager (taskManager): its page lists the chosen quiz pages of the projects folder and
''' the contact address typed into the form.
''' </summary>
Public Class TaskManagerTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "taskman_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly dialogs As New DialogWatch
    Private ReadOnly savedAddress As String = MC_Quiz_Maker_Suite.My.MySettings.Default.TmMailAdress

    Public Sub New()
        UserProjectsFolder = root
        Directory.CreateDirectory(Path.Combine(root, "Templates"))
        ResourcesManager = New LanguageResources(Path.Combine(root, "none.xml"))
        QResourcesManager = New LanguageResources(Path.Combine(root, "none.xml"))
        File.WriteAllText(Path.Combine(root, "capitals.html"), "<html></html>")
        File.WriteAllText(Path.Combine(root, "capitals.MCQuiz"), "<quiz/>")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        MC_Quiz_Maker_Suite.My.MySettings.Default.TmMailAdress = savedAddress
        MC_Quiz_Maker_Suite.My.MySettings.Default.Save()
        CleanUp(root, dialogs)
    End Sub

    <Fact>
    Public Sub SavedPageListsTheChosenQuizAndTheAddressStaysInTheForm()
        Dim Manager As New taskManager
        Manager.Show()
        Try
            Assert.Equal(1, Manager.clb_Models.Items.Count)
            Manager.clb_Models.SetItemChecked(0, True)
            Manager.clb_Models.SelectedIndex = 0
            Manager.CheckBox1.Checked = True
            Manager.RichTextBox1.Text = "teacher@school.example"
            Manager.SaveToolStripMenuItem.PerformClick()
            Dim Page As String = File.ReadAllText(Path.Combine(root, "temp.html"))
            Assert.Contains("<a href='capitals.html?TM'>capitals</a>", Page)
            ' The ticked box puts the address field into the page instead of the note for the author.
            Assert.Contains("NAME=""ToUs"" SIZE=30 VALUE=""teacher@school.example""", Page)
            Assert.DoesNotContain("Note for the author", Page)
            ' The address is still there for View, Save as and the next session.
            Assert.Equal("teacher@school.example", Manager.RichTextBox1.Text)
        Finally
            Manager.Close()
            Manager.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ViewHandsThePageToTheViewer()
        ' A viewer that notes the page it is given.
        Dim Viewer As String = Path.Combine(root, "viewer.sh")
        Dim Viewed As String = Path.Combine(root, "viewed.txt")
        File.WriteAllText(Viewer, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & Viewed & """" & vbLf)
        Process.Start("chmod", "+x """ & Viewer & """").WaitForExit()
        Dim KeptViewer As String = DefaultViewer
        DefaultViewer = Viewer
        Dim Manager As New taskManager
        Manager.Show()
        Try
            Manager.clb_Models.SetItemChecked(0, True)
            Manager.ViewTheTaskManagerToolStripMenuItem.PerformClick()
        Finally
            DefaultViewer = KeptViewer
            Manager.Close()
            Manager.Dispose()
        End Try
        Dim Waited As Integer = 0
        Do While Not File.Exists(Viewed) And Waited < 50
            Threading.Thread.Sleep(100)
            Waited += 1
        Loop
        Assert.Equal(Path.Combine(root, "temp.html"), File.ReadAllText(Viewed).Trim())
    End Sub

    <Fact>
    Public Sub SaveAsIntoTheProjectsFolderKeepsItsPicturesAndIntoItsResourcesWarns()
        ' The projects folder as the program names it (with a backslash).
        PrepareProjects(root)
        Dim Projects As String = Path.Combine(root, "My Quizzes")
        Dim messages As New List(Of String)
        Dim Manager As New taskManager
        Manager.Show()
        Try
            ' The dialog opens in the projects folder: only the name is typed.
            WithDialogs("Tasks.html", messages, Sub() Manager.SaveAsToolStripMenuItem.PerformClick())
            Assert.Empty(messages)
            ' Into the projects folder's Resources: the program warns of that folder.
            WithDialogs(Path.Combine(Projects, "Resources", "Tasks.html"), messages, Sub() Manager.SaveAsToolStripMenuItem.PerformClick())
            ' The warning, then the message that the page is saved.
            Assert.Equal(2, messages.Count)
        Finally
            Manager.Close()
            Manager.Dispose()
        End Try
        Assert.True(File.Exists(Path.Combine(Projects, "Tasks.html")))
        Assert.True(File.Exists(Path.Combine(Projects, "Resources", "Images", "correct.gif")))
        Assert.True(File.Exists(Path.Combine(Projects, "Resources", "Sounds", "tt.wav")))
    End Sub

End Class
