Imports System.IO
Imports System.Windows.Forms
Imports TorneNor.EBookCreator

''' <summary>Packs a folder of pages into one ebook file: EBookExample SOURCE_FOLDER EBOOK_FILE [unicode]</summary>
Module Program
    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.WriteLine("usage: EBookExample SOURCE_FOLDER EBOOK_FILE [unicode]")
            Return 2
        End If
        Dim target As String = Path.GetFullPath(args(1))
        Dim book As New TACEBook
        ' the reader program ttebook.dll / ttebookU.dll lies beside this program, as beside 003
        If book.Create(args(0), Path.GetDirectoryName(target), Path.GetFileName(target), Application.StartupPath,
                       Path.GetTempPath(), args.Length > 2 AndAlso args(2) = "unicode") Then
            Console.WriteLine("ebook written: " & target)
            Return 0
        End If
        Console.WriteLine("EBookError " & CInt(book.EBookError.ErrorNumber) & ": " & book.EBookError.ErrorMessage)
        Return 1
    End Function
End Module
