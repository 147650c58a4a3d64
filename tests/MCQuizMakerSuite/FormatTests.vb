Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The Format choices of the main window as the next start finds them (the window's FormClosing
''' stores them, its Load reads them back).
''' </summary>
Public Class FormatTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "format_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly dialogs As New DialogWatch

    Public Sub New()
        ' The start as Sub Main runs it, in an own projects folder that holds a background picture.
        Dim images As String = Path.Combine(root, "My Quizzes", "Resources", "Images")
        Directory.CreateDirectory(images)
        File.WriteAllBytes(Path.Combine(images, "bkground05.gif"), New Byte() {71, 73, 70})
        StartInstall(root & "\My Quizzes")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ForgetInstall()
        CleanUp(root, dialogs)
    End Sub

    <Fact>
    Public Sub BackgroundImageAndImageBorderAreKeptForTheNextStart()
        ' The background picture chosen in an earlier session (BackImage stores it relative to
        ' the projects folder, as the quiz pages use it).
        Settings.BackgroundImage = "Resources/Images/bkground05.gif"
        Settings.ImageBorder = False
        Dim Main As New MultipleChoiceQuizMaker
        Main.Show()
        Assert.Equal("Resources/Images/bkground05.gif", MCQuizObj.BackgroundImage)
        Assert.True(Main.mnuIRemoveImageBorder.Checked)

        ' Format > Image position > Remove image border, clicked to show the border again.
        Main.mnuIRemoveImageBorder.PerformClick()
        ' Closing the main window brings the reminder screen back (never closed here: that ends
        ' the program).
        Main.Close()
        MC_Quiz_Maker_Suite.My.MyProject.Forms.MCStartup.Hide()

        Assert.True(Settings.ImageBorder)
        Assert.Equal("Resources/Images/bkground05.gif", Settings.BackgroundImage)
    End Sub

End Class
