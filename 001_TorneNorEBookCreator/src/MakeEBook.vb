' Builds an ebook by appending every file of a source folder to a copy of a base program file,
' with text markers between them. fAttachFileToFileExt drives the whole process. It reads
' ttebook.dll or ttebookU.dll from DLLFolder, then appends a begin marker with the file count, a
' name header plus the raw content of each file, separators between files and an end marker, and
' writes the result to the destination. The header helpers record any error in
' myInstance.EBookError and return "-1", which the main routine checks after each call. UseUnicode
' switches to the variant base program, hex-encoded file names and writing through a temporary
' file.
Option Explicit On

Imports Scripting
Imports System.Text.Encoding
Imports System.Math

Friend Class MakeEBook

    Public UseUnicode As Boolean = False

    Public BaseFolder As String = ""
    Public DLLFolder As String = ""
    ''' <summary>
    ''' Working folder for temporary copies in Unicode mode. Paths into it are formed by plain
    ''' concatenation, so it needs a trailing path separator for the copies to land inside it.
    ''' </summary>
    Public RenameFolder As String = ""

    ''' <summary>
    ''' OutBuffer holds the current text marker and byteOutBuffer the growing ebook image. Both are
    ''' shared across loop iterations and reset on every exit path.
    ''' </summary>
    Dim OutBuffer As String
    Dim INBuffer As String

    Dim byteOutBuffer() As Byte
    Dim byteINBuffer() As Byte

    Dim iAttachFileNumber As Integer
    Dim iSourceFileNum As Integer

    Dim msgret As MsgBoxResult
    Dim conv As Converter

    ''' <summary>
    ''' Returns True once the ebook has been written to sDestFileNamePath\sDestFileName; on False
    ''' the reason is in myInstance.EBookError. Only files directly inside strSourceFolder are
    ''' included, in the order the Files collection yields them. In Unicode mode sDestFileName is
    ''' replaced by a temporary name, and because it is ByRef the caller's variable changes too.
    ''' </summary>
    Public Function fAttachFileToFileExt(ByRef strSourceFolder As String, ByRef sDestFileNamePath As String, ByRef sDestFileName As String) As Boolean

        On Error GoTo TestFehler ' Open sDEstFileNamepath And sdestfilename For writing!

        Dim sAttachFileNamePath() As String
        Dim fso As New Scripting.FileSystemObject

        Dim sTempFileName As String
        Dim sOriginalDestFileName As String

        Dim i As Integer
        Dim folder As Scripting.Folder
        Dim allFolders As Scripting.Folders
        Dim allFiles As Scripting.Files
        Dim file As Scripting.File
        Dim iElementNumber As Integer

        sOriginalDestFileName = ""

        conv = New Converter

        ' Vorbereitung--------------------------
        ' Pfad kontrolieren
        If Me.fCheckIfDriveExists(sDestFileNamePath) = False Then
            ' The drive check may already have stored its own error text; these lines overwrite it
            ' with a destination message.
            myInstance.EBookError.CreationStatus = False
            myInstance.EBookError.ErrorMessage = "Could not save your EBook '" & sDestFileName & "'" & vbCrLf & "to the destination you have chosen. Please select a different drive."
            myInstance.EBookError.ErrorNumber = TACEBook.EBookErrorCodes.DestinationPathDoesNotExist
            fAttachFileToFileExt = False
            Exit Function
        End If

        folder = fso.GetFolder(strSourceFolder)
        allFolders = folder.SubFolders
        allFiles = folder.Files

        iElementNumber = 0
        ' The array grows by one element per file. If the folder has no files it stays Nothing, so
        ' UBound raises inside fCreateBeginnHeader, that helper returns "-1", and this routine
        ' ends with False.
        For Each file In allFiles
            ReDim Preserve sAttachFileNamePath(iElementNumber)
            sAttachFileNamePath(iElementNumber) = file.Path
            iElementNumber = iElementNumber + 1
            Console.WriteLine(file.Name)
        Next

        fAttachFileToFileExt = False

        ' Prüfen, ob File bereits existiert, wenn Dateinamen übergeben wurden.
        ' 16.04.2010: Bei Ebook's mit sehr vielen Seiten kommt es sonst zu einem Fehler, wenn das EBook auf Laufwerk C: erzeugt werden soll.

        If fso.FileExists(sDestFileNamePath & "\" & sDestFileName) = True Then
            ' Deleting the old ebook also matters for the final write. FileMode.OpenOrCreate does
            ' not truncate, so the tail of a longer old file would otherwise remain after the new
            ' bytes.
            fso.DeleteFile(sDestFileNamePath & "\" & sDestFileName, True)
        End If

        ' Source einlesen---------------------------------
        ' Send to Callers DEstination
        '---------------------------------------------------------
        If UseUnicode = True Then
            ' The base program bytes start the output buffer, and everything else is appended
            ' after them.
            Dim br As New System.IO.BinaryReader(System.IO.File.OpenRead(Me.DLLFolder & "\ttebookU.dll"))
            Me.byteOutBuffer = br.ReadBytes(br.BaseStream.Length)
            br.Close()
            br = Nothing
        Else
            Dim br As New System.IO.BinaryReader(System.IO.File.OpenRead(Me.DLLFolder & "\ttebook.dll"))
            Me.byteOutBuffer = br.ReadBytes(br.BaseStream.Length)
            br.Close()
            br = Nothing
        End If


        Me.OutBuffer = Me.fCreateBeginnHeader(sAttachFileNamePath)

        If Me.OutBuffer = "-1" Then
            'Error occured in this module and has already
            ' beeen processed, so JUST EXIT this module
            GoTo FEHLERAUSSTIEG
        End If

        '' Zusammenfügen 
        Me.byteOutBuffer = conv.ConCatByteArrays(Me.byteOutBuffer, conv.ConvertToByte(Me.OutBuffer))

        ' In Unicode mode the ebook is first written under a name from GetTempName in the
        ' destination folder and copied to the real name at the end. The real name is kept in
        ' sOriginalDestFileName.
        If UseUnicode = True Then
            sOriginalDestFileName = sDestFileName
            sDestFileName = fso.GetTempName()
            ' 23.09.06: Folgende Zeilen eingefügt, da unnötiger Fehler generiert wurde, weil Datei in Temp nicht zum Überschreiben freigegeben war.
            SetClearReadOnlyBit(sDestFileNamePath & "\" & sOriginalDestFileName, sDestFileNamePath)
            ' 23.09.06 Ende
        Else
            SetClearReadOnlyBit(sDestFileNamePath & "\" & sDestFileName, sDestFileNamePath)
        End If
        ' Boden für fortlaufende ausgaben schaffen
        Me.OutBuffer = ""

        ' FÜgt alle Files aus der Liste an
        For i = 0 To UBound(sAttachFileNamePath)
            ' Keeps the calling form responsive while many or large files are read.
            System.Windows.Forms.Application.DoEvents()

            If UseUnicode = True Then
                ' Hier die Datei einlesen und einen Headervor setzen. Dann in eine temporäre Datei schreiben
                sTempFileName = "404505606" & "." & fso.GetExtensionName(sAttachFileNamePath(i))
                ' Each file is read from a copy named 404505606 plus the original extension,
                ' overwriting any earlier copy, and the copy is deleted right after reading.
                fso.CopyFile(sAttachFileNamePath(i), Me.RenameFolder & sTempFileName, True)

                Dim br As New System.IO.BinaryReader(System.IO.File.OpenRead(Me.RenameFolder & sTempFileName))
                Me.byteINBuffer = br.ReadBytes(br.BaseStream.Length)
                br.Close()
                br = Nothing

                fso.DeleteFile(Me.RenameFolder & sTempFileName, True)
            Else
                Dim br As New System.IO.BinaryReader(System.IO.File.OpenRead(sAttachFileNamePath(i)))
                Me.byteINBuffer = br.ReadBytes(br.BaseStream.Length)
                br.Close()
                br = Nothing
            End If
            ' Header dazu erzeugen
            ' ----------------------------------------------------------------
            ' FAtal error here, if we make a FullName out of filename --> THIS MUST BE Just the filename
            Me.OutBuffer = fCreateHeaderForFileToAttach(fso.GetFileName(sAttachFileNamePath(i)))

            ' The header text is converted with Encoding.Default. In Unicode mode the name inside
            ' it is hex digits, so only ASCII characters reach the code page.
            If Me.OutBuffer = "-1" Then
                'Error occured in this module and has already
                ' beeen processed, so JUST EXIT this module
                GoTo FEHLERAUSSTIEG
            End If
            ' EBoook erzeugen..

            Me.byteOutBuffer = conv.ConCatByteArrays(Me.byteOutBuffer, conv.ConvertToByte(Me.OutBuffer))
            ' Inhalt Anfügen
            Me.byteOutBuffer = conv.ConCatByteArrays(Me.byteOutBuffer, Me.byteINBuffer)
            ' Wenn -nicht- das Letzte anfüGEN, dann nach eine ##-TACEMO PAGE << >> einfügen
            If i <> UBound(sAttachFileNamePath) Then
                ' The separator appears only between files: with three files it follows the first
                ' and the second but not the third.
                Me.OutBuffer = "<<##TACEMO-->>>"
                Me.byteOutBuffer = conv.ConCatByteArrays(Me.byteOutBuffer, conv.ConvertToByte(Me.OutBuffer))
            End If
            Me.OutBuffer = ""
        Next i
        ' Dateiende anfügen ----------------------------
        Me.OutBuffer = Me.fCreateEndHeader
        If Me.OutBuffer = "-1" Then
            'Error occured in this module and has already
            ' beeen processed, so JUST EXIT this module
            GoTo FEHLERAUSSTIEG
        End If

        ' EBoook erzeugen..

        Me.byteOutBuffer = conv.ConCatByteArrays(Me.byteOutBuffer, conv.ConvertToByte(Me.OutBuffer))

        ' File schreiben und abschließen
        Dim bwSourceFile01 As New System.IO.BinaryWriter(System.IO.File.Open(sDestFileNamePath & "\" & sDestFileName, IO.FileMode.OpenOrCreate))
        ' The whole ebook image is held in memory and written in a single call.
        bwSourceFile01.Write(Me.byteOutBuffer)
        bwSourceFile01.Close()
        bwSourceFile01 = Nothing


        ' The final file's read-only bit is cleared right before the overwriting copy, and then
        ' the temporary file is removed.
        If UseUnicode = True Then
            ' 23.09.06: Folgende Zeilen eingefügt, da unnötiger Fehler generiert wurde, weil Datei in Temp nicht zum Überschreiben freigegeben war.
            SetClearReadOnlyBit(sDestFileNamePath & "\" & sOriginalDestFileName, sDestFileNamePath)
            ' 23.09.06 Ende
            fso.CopyFile(sDestFileNamePath & "\" & sDestFileName, sDestFileNamePath & "\" & sOriginalDestFileName, True)
            fso.DeleteFile(sDestFileNamePath & "\" & sDestFileName, True)
        End If

        ' Referenzen abgeben
        conv = Nothing
        ' Buffers are released on success so the instance does not keep a large ebook image alive.
        Me.byteINBuffer = Nothing
        Me.byteOutBuffer = Nothing
        Me.OutBuffer = ""
        fAttachFileToFileExt = True
        Exit Function

' Reached when a header helper returned "-1". That helper has already stored the error details, so
' only the buffers are reset here.
FEHLERAUSSTIEG:
        fAttachFileToFileExt = False
        Me.OutBuffer = ""
        Me.byteOutBuffer = Nothing
        Me.byteINBuffer = Nothing
        Exit Function

TestFehler:
        ' Runtime error 70 (permission denied) gets a dedicated "file is open" message; any other
        ' error is reported with its own description and number.
        If Err.Number = 70 Then
            myInstance.EBookError.CreationStatus = False
            myInstance.EBookError.ErrorMessage = "It seems that the EBook you want to create is already open." & vbCrLf & "Please make sure that the EBook '" & sDestFileName & "' is closed."
            myInstance.EBookError.ErrorNumber = TACEBook.EBookErrorCodes.WriteError
            fAttachFileToFileExt = False
            Exit Function
        End If

        myInstance.EBookError.CreationStatus = False
        myInstance.EBookError.ErrorMessage = "Error: " & Err.Description & "(Error number: " & Err.Number & ") occurred in Modul fAttachFileToFile."
        myInstance.EBookError.ErrorNumber = Err.Number
        fAttachFileToFileExt = False
    End Function

    ''' <summary>
    ''' Builds the marker placed before each attached file, containing either the plain name or, in
    ''' Unicode mode, its hex form. For example, "ab" becomes
    ''' &lt;&lt;##TACEMOFILE(00610062)##&gt;&gt;.
    ''' </summary>
    Private Function fCreateHeaderForFileToAttach(ByRef sFileName As String) As String

        ' Erzeugen des Kenners, daß eine Datei beginnt und Angabe des FileNamen
        ' vor dem Codeabschnitt der zu kopierenden Datei,
        ' und Hex-Codierung des Dateinamens
        ' außer bei Backslash-Rekursions-Funktion
        '**************************************************************************************
        On Error GoTo TestFehler

        If UseUnicode = True Then
            fCreateHeaderForFileToAttach = "<<##TACEMOFILE(" & fConvertFilenameToHex(sFileName) & ")##>>"
        Else
            fCreateHeaderForFileToAttach = "<<##TACEMOFILE(" & sFileName & ")##>>"
        End If

        Exit Function

TestFehler:

        myInstance.EBookError.CreationStatus = False
        myInstance.EBookError.ErrorMessage = "Error: " & Err.Description & "(" & Err.Number & ") occurred in Modul fCreateHeaderForFileToAttach."
        myInstance.EBookError.ErrorNumber = Err.Number
        fCreateHeaderForFileToAttach = "-1"
    End Function

    Private Function fCreateBeginnHeader(ByRef sSourceFileNamePath() As String) As String

        ' Erzeugen des Kenners, daß eine Kopierdatei beginnt
        ' und anzahl der zu übertragenen Dateien (und E.Programmteile)
        '**************************************************************************************
        On Error GoTo TestFehler

        ' & binds more loosely than +, so the count is computed first. For example, three files
        ' give UBound 2 and the marker <<##TACEMO1.0##>>3.
        fCreateBeginnHeader = "<<##TACEMO1.0##>>" & UBound(sSourceFileNamePath) + 1

        Exit Function

TestFehler:

        myInstance.EBookError.CreationStatus = False
        myInstance.EBookError.ErrorMessage = "Error: " & Err.Description & "(" & Err.Number & ") occurred in Modul fCreateBeginnHeader."
        myInstance.EBookError.ErrorNumber = Err.Number
        fCreateBeginnHeader = "-1"

    End Function

    Private Function fCreateEndHeader() As String

        On Error GoTo TestFehler
        ' Closing marker appended after the last file's content.
        fCreateEndHeader = "<<##TACEMOEOF##>>"
        Exit Function

TestFehler:

        myInstance.EBookError.CreationStatus = False
        myInstance.EBookError.ErrorMessage = "Error: " & Err.Description & "(" & Err.Number & ") occurred in Modul fCreateEndHeader."
        myInstance.EBookError.ErrorNumber = Err.Number
        fCreateEndHeader = "-1"
    End Function

    ''' <summary>
    ''' Returns True only when the drive of strDesPath is present and ready; for example, C:\Books
    ''' yields drive C:. A drive letter that does not exist makes the Drives lookup raise, which
    ''' lands in the handler and returns False.
    ''' </summary>
    Private Function fCheckIfDriveExists(ByRef strDesPath As String) As Boolean
        Dim fso As New Scripting.FileSystemObject
        On Error GoTo TestFehler

        fCheckIfDriveExists = False
        Dim strDesPathDrive As String
        strDesPathDrive = fso.GetDriveName(strDesPath)

        If fso.Drives(strDesPathDrive).IsReady Then
            fCheckIfDriveExists = True
            Exit Function
        End If

        Exit Function

TestFehler:
        myInstance.EBookError.CreationStatus = False
        myInstance.EBookError.ErrorMessage = "Error: " & Err.Description & "(" & Err.Number & ") occurred in Modul fAttachFileToFile while checking drive."
        myInstance.EBookError.ErrorNumber = Err.Number
        fCheckIfDriveExists = False

    End Function

    ''' <summary>
    ''' Returns True only for an existing file of non-zero length. FileLen raises 53 or 76 for a
    ''' missing file or path, and the handler maps those to False; other errors also leave the
    ''' default False.
    ''' </summary>
    Private Function FileExist(ByRef FileName As String) As Boolean
        On Error GoTo TestFehler
        Dim fso As New Scripting.FileSystemObject

        If FileLen(FileName) <> 0 Then
            If fso.FileExists(FileName) Then
                FileExist = True
            Else
                FileExist = False
            End If
        Else
            FileExist = False
        End If

        fso = Nothing

        Exit Function

TestFehler:
        If Err.Number = 76 Or Err.Number = 53 Then
            FileExist = False
        End If
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash by scanning forward one backslash at a time. For
    ''' C:\a\b.txt the scan stops after position 5 and returns b.txt; a name without any backslash
    ''' is returned whole.
    ''' </summary>
    Private Function RemoveBackSlash(ByRef FileName As String) As String
        Dim iCharPos As Short
        Dim iCharPosPrev As Short

        On Error GoTo TestFehler
        Do
            iCharPosPrev = iCharPos
            iCharPos = InStr(iCharPos + 1, FileName, "\")
            If iCharPos = 0 Then
                RemoveBackSlash = Mid(FileName, iCharPosPrev + 1)
                Exit Function
            End If
        Loop

        Exit Function

TestFehler:
        myInstance.EBookError.CreationStatus = False
        myInstance.EBookError.ErrorMessage = "Error: " & Err.Description & "(" & Err.Number & ") occurred in Modul RemoveBackSlash."
        myInstance.EBookError.ErrorNumber = Err.Number
        RemoveBackSlash = "-1"
    End Function

    ''' <summary>
    ''' Encodes each character as four hex digits of its UTF-16 code unit, high byte first, so "ab"
    ''' becomes 00610062. Padding each byte to two digits keeps a fixed width of four digits per
    ''' character.
    ''' </summary>
    Private Function fConvertFilenameToHex(ByRef target As String) As String
        Dim sHexResult As String = ""
        Dim ncounter As String
        Dim i As Integer
        Dim nLow, nHigh As String
        Dim hexString As String

        ncounter = target
        For i = 1 To Len(ncounter)

            Dim bb() As Byte

            ' Encoding.Unicode is little-endian, so bb(0) is the low byte and bb(1) the high byte.
            bb = Unicode.GetBytes(Mid(ncounter, i, 1))

            nHigh = Hex(bb(1))
            nLow = Hex(bb(0))

            If Len(nHigh) = 1 Then
                nHigh = "0" & nHigh
            End If

            If Len(nLow) = 1 Then
                nLow = "0" & nLow
            End If

            hexString = nHigh & nLow

            If Len(hexString) = 3 Then
                hexString = "0" & hexString
            End If

            sHexResult = sHexResult & hexString

        Next i
        fConvertFilenameToHex = sHexResult
        sHexResult = ""
        hexString = ""

    End Function

End Class
