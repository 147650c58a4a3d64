Imports System.Text
Imports TorneNor.EBookCreator

''' <summary>
''' TACEBook.Create as 003 calls it: a folder of pages, the folder of the reader program
''' (the stand-ins ttebook.dll / ttebookU.dll are copied beside this assembly), a temp folder ending
''' in a separator, and the ebook's folder and name.
''' </summary>
Public Class EBookTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance builds its own folder under the temp path from a fresh GUID, so tests that run
    ''' in parallel, or files left by a failed run, never share pages or output.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "ebooktests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly src As String = Path.Combine(root, "pages")
    Private ReadOnly dest As String = Path.Combine(root, "out")
    ''' <summary>
    ''' The temp folder is passed to Create ending in a separator, and Path.Combine alone would not
    ''' add one, so it is appended here.
    ''' </summary>
    Private ReadOnly rename As String = Path.Combine(root, "tmp") & Path.DirectorySeparatorChar
    Private ReadOnly dllFolder As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly picture As Byte() = {0, 255, 10, 13, 128, 60}

    Public Sub New()
        Directory.CreateDirectory(src)
        Directory.CreateDirectory(dest)
        Directory.CreateDirectory(rename)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Directory.Delete with recursion fails on read-only files, and the tests mark a page and
        ' the old ebook read-only, so every file's attributes are reset to Normal first.
        For Each f As String In Directory.GetFiles(root, "*", SearchOption.AllDirectories)
            File.SetAttributes(f, FileAttributes.Normal)
        Next
        Directory.Delete(root, True)
    End Sub

    ''' <summary>The reader program's bytes, then the ASCII parts and raw byte arrays in order.</summary>
    Private Function Layout(ByVal reader As String, ByVal ParamArray parts As Object()) As Byte()
        ' The expected ebook is assembled byte by byte: the whole reader program first, then each
        ' part in order, strings as ASCII and anything else cast to Byte(), where a part of
        ' another type makes CType throw.
        Dim all As New List(Of Byte)(File.ReadAllBytes(Path.Combine(dllFolder, reader)))
        For Each p As Object In parts
            all.AddRange(If(TypeOf p Is String, Encoding.ASCII.GetBytes(CStr(p)), CType(p, Byte())))
        Next
        Return all.ToArray()
    End Function

    <Fact>
    Public Sub PacksAFolderOfPagesAfterTheReaderProgram()
        ' Pages are written b before a, yet the expected layout lists a, b, c, so the ebook's
        ' order does not follow the order the files were made in.
        File.WriteAllText(Path.Combine(src, "b.htm"), "<p>two</p>")
        File.WriteAllText(Path.Combine(src, "a.htm"), "<p>one</p>")
        File.WriteAllBytes(Path.Combine(src, "c.gif"), picture)
        ' a longer, read-only ebook of the same name from before is replaced, not overwritten in part
        File.WriteAllText(Path.Combine(dest, "book.exe"), New String("x"c, 5000))
        File.SetAttributes(Path.Combine(dest, "book.exe"), FileAttributes.ReadOnly)

        Dim book As New TACEBook
        ' The ebook's error message is the assertion's message, so a failed build reports why.
        Assert.True(book.Create(src, dest, "book.exe", dllFolder, rename), book.EBookError.ErrorMessage)

        Assert.True(book.EBookError.CreationStatus)
        Assert.Equal(TACEBook.EBookErrorCodes.NoError, book.EBookError.ErrorNumber)
        ' The header ends with the page count, 3 here; each page follows a FILE marker with its
        ' name, pages are separated by the end marker, and the last page is followed by the EOF
        ' marker in its place.
        Assert.Equal(Layout("ttebook.dll", "<<##TACEMO1.0##>>3",
                            "<<##TACEMOFILE(a.htm)##>>", "<p>one</p>", "<<##TACEMO-->>>",
                            "<<##TACEMOFILE(b.htm)##>>", "<p>two</p>", "<<##TACEMO-->>>",
                            "<<##TACEMOFILE(c.gif)##>>", picture, "<<##TACEMOEOF##>>"),
                     File.ReadAllBytes(Path.Combine(dest, "book.exe")))
    End Sub

    <Fact>
    Public Sub UnicodeEBookUsesTheUnicodeReaderAndHexNamesAndLeavesNoTempFiles()
        File.WriteAllText(Path.Combine(src, ChrW(&HE4) & ".htm"), "<p>eins</p>")
        File.WriteAllBytes(Path.Combine(src, "b.gif"), picture)

        Dim book As New TACEBook
        ' The sixth argument True makes Create use ttebookU.dll and write names as hex; b.gif
        ' comes before ä.htm, since its first code unit 0062 is below 00E4.
        Assert.True(book.Create(src, dest, "book.exe", dllFolder, rename, True), book.EBookError.ErrorMessage)

        ' each UTF-16 unit as four hex digits: "b.gif" and "ä.htm"
        Assert.Equal(Layout("ttebookU.dll", "<<##TACEMO1.0##>>2",
                            "<<##TACEMOFILE(0062002E006700690066)##>>", picture, "<<##TACEMO-->>>",
                            "<<##TACEMOFILE(00E4002E00680074006D)##>>", "<p>eins</p>", "<<##TACEMOEOF##>>"),
                     File.ReadAllBytes(Path.Combine(dest, "book.exe")))
        ' Together with the next check this shows no working copies are left, neither beside the
        ' ebook nor in the temp folder.
        Assert.Equal({Path.Combine(dest, "book.exe")}, Directory.GetFiles(dest))
        Assert.Empty(Directory.GetFiles(rename))
    End Sub

    <Fact>
    Public Sub PacksAReadOnlyPageThatAnotherProgramHoldsOpen()
        Dim page As String = Path.Combine(src, "a.htm")
        File.WriteAllText(page, "<p>one</p>")
        File.SetAttributes(page, FileAttributes.ReadOnly)

        ' FileShare.Read lets Create open the page for reading only; any attempt to open it with
        ' write access fails while this stream is held.
        Using viewer As New FileStream(page, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim book As New TACEBook
            Assert.True(book.Create(src, dest, "book.exe", dllFolder, rename), book.EBookError.ErrorMessage)
        End Using
        ' With one page the count is 1 and the EOF marker follows its content directly, with no
        ' end marker.
        Assert.Equal(Layout("ttebook.dll", "<<##TACEMO1.0##>>1", "<<##TACEMOFILE(a.htm)##>>", "<p>one</p>", "<<##TACEMOEOF##>>"),
                     File.ReadAllBytes(Path.Combine(dest, "book.exe")))
    End Sub

    <Theory>
    <InlineData("source", TACEBook.EBookErrorCodes.SourcePathDoesNotExist)>
    <InlineData("dll", TACEBook.EBookErrorCodes.EBookDllFilesNotFound)>
    <InlineData("rename", TACEBook.EBookErrorCodes.RenameFolderDoesNotExist)>
    <InlineData("destination", TACEBook.EBookErrorCodes.DestinationPathDoesNotExist)>
    <InlineData("name", TACEBook.EBookErrorCodes.FilenameZeroLength)>
    Public Sub RefusesAMissingFolderOrName(ByVal missing As String, ByVal code As TACEBook.EBookErrorCodes)
        File.WriteAllText(Path.Combine(src, "a.htm"), "<p>one</p>")
        Dim nowhere As String = Path.Combine(root, "nowhere")
        Dim args As String() = {src, dest, "book.exe", dllFolder, rename}
        ' The array maps each case to its argument's position, e.g. "dll" is at index 3, so
        ' args(3), the reader folder, becomes the missing "nowhere" folder; "name" gets an empty
        ' string instead.
        args(Array.IndexOf({"source", "destination", "name", "dll", "rename"}, missing)) = If(missing = "name", "", nowhere)

        Dim book As New TACEBook
        Assert.False(book.Create(args(0), args(1), args(2), args(3), args(4)))

        Assert.Equal(code, book.EBookError.ErrorNumber)
        Assert.False(book.EBookError.CreationStatus)
        Assert.StartsWith("Cannot create ebook", book.EBookError.ErrorMessage)
        ' A refused call must not leave any file in the destination, not even a partial ebook.
        Assert.Empty(Directory.GetFiles(dest))
    End Sub

    <Theory>
    <InlineData("no reader program", "fAttachFileToFile")>
    <InlineData("no pages", "fCreateBeginnHeader")>
    Public Sub ReportsAFailureWhileBuildingWithItsModule(ByVal fault As String, ByVal modul As String)
        ' the reader program's folder exists but holds no ttebook.dll, or the source folder is empty
        Dim dlls As String = If(fault = "no reader program", rename, dllFolder)
        ' Without a reader a page is written so the source folder is not empty, and the failure is
        ' expected from fAttachFileToFile; the no-pages case leaves the folder empty and expects
        ' fCreateBeginnHeader.
        If fault = "no reader program" Then File.WriteAllText(Path.Combine(src, "a.htm"), "<p>one</p>")

        Dim book As New TACEBook
        Assert.False(book.Create(src, dest, "book.exe", dlls, rename))

        Assert.False(book.EBookError.CreationStatus)
        ' The two faults are told apart by the module the message names, not by a specific error
        ' code.
        Assert.Contains("occurred in Modul " & modul, book.EBookError.ErrorMessage)
        Assert.NotEqual(TACEBook.EBookErrorCodes.NoError, book.EBookError.ErrorNumber)
        Assert.Empty(Directory.GetFiles(dest))
    End Sub

End Class
