' Public entry point for building an ebook. The constructor fills default folders and registers
' the instance in General.myInstance, where MakeEBook writes its errors, so errors land in
' whichever instance was constructed last. Create validates its arguments and then hands the work
' to MakeEBook, returning a Boolean with details in EBookError, which it resets at the start of
' every call.
Option Explicit On
Public Class TACEBook

    Private MyEbook As New MakeEBook

    Public Sub New()
        MyEbook.BaseFolder = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\MyQuizzes"
        MyEbook.DLLFolder = System.Windows.Forms.Application.StartupPath
        MyEbook.RenameFolder = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\MyQuizzes\Templates"
        MyEbook.UseUnicode = False
        myInstance = Me
    End Sub

    ''' <summary>
    ''' Checks the source folder, base program folder, temporary folder, destination folder and file
    ''' name, in that order; the first failure stores its code and message and returns False.
    ''' Folders that pass are copied into MyEbook before the later checks run, so a failed call can
    ''' still change its settings.
    ''' </summary>
    Public Function Create(ByVal SourceFolder As String, ByVal DestinationFolder As String, ByVal FileName As String, ByVal DLLFolder As String, ByVal RenameFolder As String, Optional ByVal UseUnicode As Boolean = False) As Boolean
        Dim fso As New Scripting.FileSystemObject()
        ' Standartinitialisierung der Fehlervariale
        EBookError.CreationStatus = False
        EBookError.ErrorMessage = ""
        EBookError.ErrorNumber = EBookErrorCodes.NoError

        'Prüfen ob der Userstring übergeben wurde oder darauf initialisieren
        If fso.FolderExists(SourceFolder) Then
            MyEbook.BaseFolder = SourceFolder
        Else
            Create = False
            EBookError.CreationStatus = False
            EBookError.ErrorMessage = "Cannot create ebook, because the source folder does not exist."
            EBookError.ErrorNumber = EBookErrorCodes.SourcePathDoesNotExist
            Exit Function
        End If

        If fso.FolderExists(DLLFolder) Then
            MyEbook.DLLFolder = DLLFolder
        Else
            Create = False
            EBookError.CreationStatus = False
            EBookError.ErrorMessage = "Cannot create ebook, because the folder containing the ebook base program does not exist."
            EBookError.ErrorNumber = EBookErrorCodes.EBookDllFilesNotFound
            Exit Function
        End If

        If fso.FolderExists(RenameFolder) Then
            MyEbook.RenameFolder = RenameFolder
        Else
            Create = False
            EBookError.CreationStatus = False
            EBookError.ErrorMessage = "Cannot create ebook, because the temporary folder does not exist."
            EBookError.ErrorNumber = EBookErrorCodes.RenameFolderDoesNotExist

            Exit Function
        End If

        If fso.FolderExists(DestinationFolder) = False Then
            Create = False
            EBookError.CreationStatus = False
            EBookError.ErrorMessage = "Cannot create ebook, because the destination folder does not exist."
            EBookError.ErrorNumber = EBookErrorCodes.DestinationPathDoesNotExist
            Exit Function
        Else
            If FileName.Length = 0 Then
                Create = False
                EBookError.CreationStatus = False
                EBookError.ErrorMessage = "Cannot create ebook, because no file name was specified."
                EBookError.ErrorNumber = EBookErrorCodes.FilenameZeroLength
                Exit Function
            End If

            MyEbook.UseUnicode = UseUnicode

            Try
                ' When this returns False, the error details set inside MakeEBook are left in
                ' place; only success overwrites them.
                Create = MyEbook.fAttachFileToFileExt(SourceFolder, DestinationFolder, FileName)
                If Create = True Then
                    EBookError.CreationStatus = True
                    EBookError.ErrorMessage = ""
                    EBookError.ErrorNumber = EBookErrorCodes.NoError
                End If

            Catch ex As Exception
                ' Exceptions that escape MakeEBook are reported with their message, and Err.Number
                ' is filled from the caught exception.
                EBookError.CreationStatus = False
                EBookError.ErrorMessage = ex.Message
                EBookError.ErrorNumber = Err.Number
                Create = False
            End Try
        End If

        fso = Nothing
    End Function

    Public Enum EBookErrorCodes
        ''' <summary>
        ''' Because NoError is -1, the following codes count from 0 (ReadError) up to 10
        ''' (UnknownError). ErrorNumber may also hold a raw runtime error number stored by
        ''' MakeEBook's generic handlers.
        ''' </summary>
        NoError = -1
        ReadError
        WriteError
        MissingArgument
        FileDoesNotExist
        PathDoesNotExist
        FilenameZeroLength
        SourcePathDoesNotExist
        DestinationPathDoesNotExist
        RenameFolderDoesNotExist
        EBookDllFilesNotFound
        UnknownError
    End Enum

    Public Structure EbookErrorStruct
        Dim ErrorNumber As EBookErrorCodes
        Dim ErrorMessage As String
        Dim CreationStatus As Boolean
    End Structure

    Public EBookError As EbookErrorStruct

End Class
