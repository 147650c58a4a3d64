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
            Assert.Contains("teacher@school.example", Page)
            ' The address is still there for View, Save as and the next session.
            Assert.Equal("teacher@school.example", Manager.RichTextBox1.Text)
        Finally
            Manager.Close()
            Manager.Dispose()
        End Try
    End Sub

End Class
