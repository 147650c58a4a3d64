Imports System.Windows.Forms
Imports MC_Quiz_Maker_Suite

''' <summary>
''' The e-book collection in the projects folder (Resources\MyEBook: index.html lists the quiz
''' titles, EBookN.html holds the page of slot N): the EBook menu finds it, and EBooker removes
''' ticked quizzes and their pages from it.
''' </summary>
Public Class EBookCollectionTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "ebook_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly book As String = Path.Combine(root, "Resources", "MyEBook")
    ''' <summary>
    ''' Every dialog seen is recorded in Seen and handed to CleanUp with the folder.
    ''' </summary>
    Private ReadOnly dialogs As New DialogWatch

    Public Sub New()
        ' The shared projects folder points at this test's folder, so the menu and EBooker work on
        ' the collection built here.
        UserProjectsFolder = root
        ' none.xml is never created, so the resources come from a file that does not exist.
        ResourcesManager = New LanguageResources(Path.Combine(root, "none.xml"))
        Directory.CreateDirectory(book)
        Dim Titles As String = "Capitals|Rivers|Lakes|"
        Dim i As Integer
        ' Slots 4 to 10 get the placeholder, making ten titles, each ending in "|", before the *
        ' that closes the list.
        For i = 4 To 10
            Titles &= "No quiz available|"
        Next
        File.WriteAllText(Path.Combine(book, "index.html"), "<html><body><!--<KEY>" & Titles & "*--><!--<PCE>--></body></html>")
        File.WriteAllText(Path.Combine(book, "EBook1.html"), "page of Capitals")
        File.WriteAllText(Path.Combine(book, "EBook2.html"), "page of Rivers")
        File.WriteAllText(Path.Combine(book, "EBook3.html"), "page of Lakes")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp(root, dialogs)
    End Sub

    <Fact>
    Public Sub ViewingTheCollectionOpensTheCollectionDialog()
        Dim Main As New MultipleChoiceQuizMaker
        Main.mnuIViewEBokk.PerformClick()
        Main.Dispose()
        Assert.Equal(New String() {"EBooker"}, dialogs.Seen)
        ' Seen is cleared after the check so the list starts empty again.
        dialogs.Seen.Clear()
    End Sub

    <Fact>
    Public Sub RemovingQuizzesMovesTheLaterPagesUpWithTheirTitlesAndDropsTheRemovedPages()
        Dim Books As New EBooker
        Books.Show()
        Try
            Assert.Equal("Capitals", Books.Label2.Text)
            Books.Check1.Checked = True
            Books.Check3.Checked = True
            ' PerformClick does nothing on a disabled button, so Command1 is enabled before the
            ' click.
            Books.Command1.Enabled = True
            Books.Command1.PerformClick()
        Finally
            Books.Dispose()
        End Try
        Dim Index As String = File.ReadAllText(Path.Combine(book, "index.html"))
        ' With slots 1 and 3 removed, Rivers moves up to slot 1 and the placeholder follows it,
        ' since Lakes is gone too.
        Assert.Contains("<!--<KEY>Rivers|No quiz available|", Index)
        Assert.Contains("<A HREF=""EBook1.html"">Rivers</A>", Index)
        Assert.Equal("page of Rivers", File.ReadAllText(Path.Combine(book, "EBook1.html")))
        ' No page is left behind for the next compiled collection to pack.
        Assert.Equal(New String() {"EBook1.html", "index.html"}, Directory.GetFiles(book).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
    End Sub

End Class
