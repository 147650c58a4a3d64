Imports System.Drawing
Imports System.Windows.Forms
Imports ImageViewer

''' <summary>
''' 002's controls on a folder made for each test, shown in a form as a program shows them
''' (run under Xvfb): root holds folders a and b (b holds b1.txt and sub\deep.txt), x.txt,
''' y.png (a picture) and z.txt.
''' </summary>
Public Class ImageViewerTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh GUID per instance keeps each test's folder tree apart from every other test's.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "ivtests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly folderB As String = Path.Combine(root, "b")

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(root, "a"))
        Directory.CreateDirectory(Path.Combine(folderB, "sub"))
        File.WriteAllText(Path.Combine(root, "x.txt"), "x")
        ' z.txt is 5000 bytes and x.txt one byte, so sorting by size puts z.txt first while both
        ' stay in the lowest size group.
        File.WriteAllText(Path.Combine(root, "z.txt"), New String("z"c, 5000))
        File.WriteAllText(Path.Combine(folderB, "b1.txt"), "b")
        File.WriteAllText(Path.Combine(folderB, "sub", "deep.txt"), "deep")
        ' A real 40×20 PNG is saved so y.png is a picture that the thumbnail view can load.
        Using picture As New Bitmap(40, 20)
            picture.Save(Path.Combine(root, "y.png"), Imaging.ImageFormat.Png)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(root, True)
    End Sub

    ''' <summary>
    ''' The control fills a shown 700×500 form, and one DoEvents lets handles and layout be created
    ''' before the test touches the control.
    ''' </summary>
    Private Shared Function Host(ByVal control As Control) As Form
        Dim form As New Form()
        form.Size = New Size(700, 500)
        control.Dock = DockStyle.Fill
        form.Controls.Add(control)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Only file names are compared, and each element must be an ExpListItem or the loop's cast
    ''' throws.
    ''' </summary>
    Private Shared Function Names(ByVal items As IEnumerable) As String()
        Dim list As New List(Of String)
        For Each item As ExpListItem In items
            list.Add(Path.GetFileName(item.CShItem.Path))
        Next
        Return list.ToArray()
    End Function

    ''' <summary>
    ''' Selected is set on every item, so items not named are cleared and no earlier selection
    ''' carries over.
    ''' </summary>
    Private Shared Sub SelectOnly(ByVal items As ExpList.ExpListItemCollection, ByVal ParamArray names As String())
        For Each item As ExpListItem In items
            item.Selected = Array.IndexOf(names, Path.GetFileName(item.CShItem.Path)) >= 0
        Next
    End Sub

    ''' <summary>
    ''' The browser's inner list is found by its control name, searching child controls recursively;
    ''' index 0 throws if it is not there.
    ''' </summary>
    Private Shared Function ListOf(ByVal browser As Browser) As ExpList
        Return DirectCast(browser.Controls.Find("expLV", True)(0), ExpList)
    End Function

    ''' <summary>A double click or Enter on the selected items.</summary>
    Private Shared Sub Activate(ByVal list As ExpList)
        ' OnItemActivate is protected on ListView, so it is invoked by reflection to raise
        ' ItemActivate as a double click or Enter would.
        GetType(ListView).GetMethod("OnItemActivate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub BrowserListsAFolderOpensASubfolderAndGoesBackForwardAndUp()
        Dim browser As New Browser()
        Using form As Form = Host(browser)
            Dim changes As Integer = 0
            ' SelectFolder, opening b, Back, Foward and UpOne each raise the event once, which
            ' makes the five counted below.
            AddHandler browser.SelectedFolderChanged, Sub(s, e) changes += 1
            Assert.True(browser.SelectFolder(root))
            ' Folders are listed first, then files, each group by name.
            Assert.Equal({"a", "b", "x.txt", "y.png", "z.txt"}, Names(browser.ExpListItems))

            SelectOnly(browser.ExpListItems, "b")
            Activate(ListOf(browser))
            Assert.Equal(folderB, browser.SelectedComboItem.CShItem.Path)
            ' Inside b the folder sub again comes before the file b1.txt.
            Assert.Equal({"sub", "b1.txt"}, Names(browser.ExpListItems))

            browser.Back()
            Assert.Equal(root, browser.SelectedComboItem.CShItem.Path)
            Assert.Equal({"a", "b", "x.txt", "y.png", "z.txt"}, Names(browser.ExpListItems))
            browser.Foward()
            Assert.Equal(folderB, browser.SelectedComboItem.CShItem.Path)
            browser.UpOne()
            Assert.Equal(root, browser.SelectedComboItem.CShItem.Path)
            Assert.Equal(5, changes)
            ' A folder that does not exist gives False rather than an exception.
            Assert.False(browser.SelectFolder(Path.Combine(root, "missing")))
        End Using
    End Sub

    <Fact>
    Public Sub BrowserSortsByColumnCreatesFoldersAndShowsThumbnails()
        Dim browser As New Browser()
        Using form As Form = Host(browser)
            browser.SelectFolder(root)
            ' Columns(1) is the size column; descending, z.txt (5000 bytes) leads, and the folders
            ' follow the files.
            browser.SortByColumn(browser.Columns(1), SortOrder.Descending)
            Assert.Equal({"z.txt", "y.png", "x.txt", "b", "a"}, Names(browser.ExpListItems))
            browser.Grouped = True
            ' With grouping on, all three files fall in one size range and both folders in the
            ' folder group.
            Assert.Equal({"0 - 10 KB", "File Folder"}, (From g As ListViewGroup In browser.ExpListGroups Select g.Header).ToArray())

            Dim created As String = Nothing
            ' The NewFolder event carries the created folder, which must exist and sit directly in
            ' the listed folder.
            AddHandler browser.NewFolder, Sub(s, e) created = e.CShItem.Path
            ListOf(browser).CreateNewFolder()
            Assert.True(Directory.Exists(created))
            Assert.Equal(root, Path.GetDirectoryName(created))

            browser.View = ExpListView.Thumbnail
            For Each item As ExpListItem In browser.ExpListItems
                ' In thumbnail view only the picture gets its own path as image key; every other
                ' item must not.
                Assert.Equal(Path.GetExtension(item.Text) = ".png", item.ImageKey = item.CShItem.Path)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub BrowserSpeaksGermanAndEnglish()
        ' The thread's UI culture is saved and restored in Finally, so switching Language here
        ' cannot leak into other tests.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        Dim browser As New Browser()
        Try
            browser.Language = Language.Deutsch
            ' German headers, in order: name, size, type, modified.
            Assert.Equal({"Name", "Größe", "Typ", "Geändert am"}, (From c As ExpListColumn In browser.Columns Select c.Text).ToArray())
            browser.Language = Language.English
            Assert.Equal("Size", browser.Columns(1).Text)
        Finally
            Threading.Thread.CurrentThread.CurrentUICulture = culture
            ' This browser is never hosted, so it is disposed here instead of with a form.
            browser.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FileSelectorAddsFilesAndFolderContentsOnceAndRemovesThem()
        Dim selector As New FileSelector()
        Using form As Form = Host(selector)
            Dim added As Integer = 0
            AddHandler selector.FilesAdded, Sub(s, e) added += 1
            selector.Browser.SelectFolder(root)
            SelectOnly(selector.Browser.ExpListItems, "x.txt", "z.txt")
            selector.AddFilesButton.PerformClick()
            ' The second click with the same selection adds nothing, yet FilesAdded is still
            ' counted for it, giving 2.
            selector.AddFilesButton.PerformClick()
            Assert.Equal({"x.txt", "z.txt"}, Names(selector.SelectedFiles))
            Assert.Equal(2, added)

            ' A folder brings its files and its subfolders' files, and x.txt is not listed twice.
            SelectOnly(selector.Browser.ExpListItems, "b", "x.txt")
            selector.AddFilesButton.PerformClick()
            ' Folder b brings b1.txt and sub\deep.txt after the files already there, and x.txt is
            ' not added again.
            Assert.Equal({"x.txt", "z.txt", "b1.txt", "deep.txt"}, Names(selector.SelectedFiles))

            ' SelectOnly works on the selected-files list too, marking the two to remove.
            SelectOnly(selector.SelectedFiles, "z.txt", "deep.txt")
            selector.RemoveFilesButton.PerformClick()
            Assert.Equal({"x.txt", "b1.txt"}, Names(selector.SelectedFiles))
            selector.RemoveAllButton.PerformClick()
            Assert.Equal(0, selector.SelectedFiles.Count)
        End Using
    End Sub

    <Fact>
    Public Sub FileSelectorWithoutSubFoldersAndWithDoublesAddsAFoldersOwnFilesEachTime()
        Dim selector As New FileSelector()
        Using form As Form = Host(selector)
            ' With SubFolders off only b's own b1.txt is taken, and AllowDoubles lets the second
            ' click add it again.
            selector.SubFolders = False
            selector.AllowDoubles = True
            selector.Browser.SelectFolder(root)
            SelectOnly(selector.Browser.ExpListItems, "b")
            selector.AddFilesButton.PerformClick()
            selector.AddFilesButton.PerformClick()
            Assert.Equal({"b1.txt", "b1.txt"}, Names(selector.SelectedFiles))
        End Using
    End Sub

    Private Sub AssertSameState(ByVal browser As Browser, ByVal columns As ExpListColumnType())
        Assert.Equal(folderB, browser.SelectedComboItem.CShItem.Path)
        Assert.Equal(ExpListView.Tile, browser.View)
        Assert.Equal(ExpListColumnType.Size, browser.SortColumn.ColumnType)
        Assert.Equal(SortOrder.Descending, browser.SortOrder)
        Assert.Equal(columns, (From c As ExpListColumn In browser.Columns Select c.ColumnType).ToArray())
        ' Sorted by size descending, the file b1.txt comes before the folder sub.
        Assert.Equal({"b1.txt", "sub"}, Names(browser.ExpListItems))
    End Sub

    ''' <summary>Shows folder b in Tile view sorted by size descending; hideType hides the Type column.</summary>
    Private Function SavedBrowser(ByVal hideType As Boolean) As Browser
        Dim browser As New Browser()
        browser.SelectFolder(folderB)
        browser.View = ExpListView.Tile
        ' Columns(2) is the Type column.
        browser.Columns(2).Visible = Not hideType
        browser.SortByColumn(browser.Columns(1), SortOrder.Descending)
        Return browser
    End Function

    <Fact>
    Public Sub BrowserStateRoundTripsThroughAnXmlFile()
        Dim saved As Browser = SavedBrowser(True)
        Dim loaded As New Browser()
        Using form1 As Form = Host(saved), form2 As Form = Host(loaded)
            Dim xml As String = Path.Combine(root, "state.xml")
            saved.SaveState(xml)
            ' LoadState returns a size, which must equal the saved browser's size.
            Assert.Equal(saved.Size, loaded.LoadState(xml))
            ' The hidden Type column is missing from the loaded columns, so three remain.
            AssertSameState(loaded, {ExpListColumnType.Name, ExpListColumnType.Size, ExpListColumnType.Modified})
        End Using
    End Sub

    ''' <summary>
    ''' The key holds the shown columns only (hidden ones keep their state when loaded), so all
    ''' four stay shown here.
    ''' </summary>
    <Fact>
    Public Sub BrowserStateRoundTripsThroughARegistryKey()
        Dim saved As Browser = SavedBrowser(False)
        Dim loaded As New Browser()
        ' A unique key name under the current user keeps runs from reading each other's state.
        Dim keyName As String = "Software\ImageViewerTests_" & Guid.NewGuid().ToString("N")
        Using form1 As Form = Host(saved), form2 As Form = Host(loaded), key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(keyName)
            Try
                saved.SaveState(key)
                Assert.Equal(saved.Size, loaded.LoadState(key, True))
                AssertSameState(loaded, {ExpListColumnType.Name, ExpListColumnType.Size, ExpListColumnType.Type, ExpListColumnType.Modified})
            Finally
                ' The key tree is deleted in Finally so a failed assertion leaves nothing in the
                ' registry.
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(keyName)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BrowserLoadStateRejectsABrokenState()
        Dim browser As New Browser()
        Using form As Form = Host(browser)
            Dim xml As String = Path.Combine(root, "broken.xml")
            ' Truncated XML must make LoadState throw ApplicationException.
            File.WriteAllText(xml, "<BrowserState><View>")
            Assert.Throws(Of ApplicationException)(Function() browser.LoadState(xml))
            Dim state As DataSet = browser.SaveState()
            ' With the Sorting table removed, the plain LoadState still returns a size, 100×100
            ' here, while the overload with True throws NullReferenceException.
            state.Tables.Remove("Sorting")
            Assert.Equal(New Size(100, 100), browser.LoadState(state))
            Assert.Throws(Of NullReferenceException)(Function() browser.LoadState(state, True))
        End Using
    End Sub

    ''' <summary>
    ''' Shows the dialog; once it is up, works it as a user would through its browser, name box
    ''' and OK button, and returns what the dialog returned.
    ''' </summary>
    Private Function RunDialog(ByVal show As Func(Of DialogResult), ByVal work As Action(Of Form, Browser, TextBox)) As DialogResult
        Dim failure As Exception = Nothing
        ' A Forms timer ticks on the UI thread inside ShowDialog's modal loop, which is how the
        ' test reaches the dialog while show() has not yet returned.
        Dim timer As New System.Windows.Forms.Timer()
        timer.Interval = 100
        AddHandler timer.Tick, _
            Sub()
                Dim dialog As Form = Nothing
                For Each open As Form In Application.OpenForms
                    ' The dialog is found by its form name and must be visible, so ticks before it
                    ' appears just return.
                    If open.Name = "FileDialog" AndAlso open.Visible Then dialog = open
                Next
                If dialog Is Nothing Then Exit Sub
                ' The timer is stopped before the work so the dialog is worked only once even if
                ' the work pumps messages.
                timer.Stop()
                Try
                    work(dialog, DirectCast(dialog.Controls.Find("browser", True)(0), Browser), DirectCast(dialog.Controls.Find("txtFileName", True)(0), TextBox))
                    DirectCast(dialog.AcceptButton, Button).PerformClick()
                Catch ex As Exception
                    ' The exception is kept and rethrown after ShowDialog returns, so the failure
                    ' reaches the test's own call path.
                    failure = ex
                End Try
                ' If clicking OK did not close the dialog, Cancel is set so ShowDialog returns and
                ' the test cannot hang.
                If dialog.DialogResult = DialogResult.None Then dialog.DialogResult = DialogResult.Cancel
            End Sub
        timer.Start()
        Dim result As DialogResult = show()
        timer.Dispose()
        If failure IsNot Nothing Then Throw New Exception("In the dialog: " & failure.Message, failure)
        Return result
    End Function

    <Fact>
    Public Sub OpenFileDialogReturnsTheChosenFile()
        Using dialog As New ImageViewer.OpenFileDialog()
            dialog.Filter = "Text files|*.txt|All files|*.*"
            Dim listed As String() = Nothing
            Dim result As DialogResult = RunDialog(AddressOf dialog.ShowDialog, _
                Sub(form, browser, name)
                    browser.SelectFolder(root)
                    listed = Names(browser.ExpListItems)
                    SelectOnly(browser.ExpListItems, "z.txt")
                End Sub)
            Assert.Equal(DialogResult.OK, result)
            ' With the *.txt filter y.png is not listed, while folders still are.
            Assert.Equal({"a", "b", "x.txt", "z.txt"}, listed)
            Assert.Equal(Path.Combine(root, "z.txt"), dialog.FileName)
            Assert.Equal(dialog.FileName, dialog.SelectedItem.Path)
            ' The filter index counts from 0, so the first filter gives 0.
            Assert.Equal(0, dialog.SelectedFilterIndex)
        End Using
    End Sub

    <Fact>
    Public Sub SaveFileDialogAppendsTheFilterExtension()
        Using dialog As New ImageViewer.SaveFileDialog()
            dialog.Filter = "Pictures|*.png"
            Dim result As DialogResult = RunDialog(AddressOf dialog.ShowDialog, _
                Sub(form, browser, name)
                    browser.SelectFolder(root)
                    ' The name has no extension; the dialog adds .png from the only filter.
                    name.Text = "picture"
                End Sub)
            Assert.Equal(DialogResult.OK, result)
            Assert.Equal(Path.Combine(root, "picture.png"), dialog.FileName)
        End Using
    End Sub

End Class
