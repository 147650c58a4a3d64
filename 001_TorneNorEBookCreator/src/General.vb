' Holds the TACEBook instance that MakeEBook reports errors to, plus a helper that clears a file's
' read-only flag.
Option Explicit On

Imports Scripting

Module General

    Public myInstance As TACEBook

    Function SetClearReadOnlyBit(ByRef strPathFileName As String, ByRef strDestination As String) As Boolean
        Dim fso As New Scripting.FileSystemObject
        Dim f As Scripting.File
        Dim g As String

        g = strDestination & IIf(Right(strDestination, 1) = "\", Nothing, "\") & fso.GetFileName(strPathFileName)

        If fso.FileExists(g) Then
            f = fso.GetFile(g)
            If f.Attributes And vbReadOnly Then
                ' Subtracting 1 removes only the read-only bit, because that bit was just tested
                ' as set. The function returns True whether or not the file exists.
                f.Attributes = f.Attributes - 1
            End If
        End If
        SetClearReadOnlyBit = True
    End Function

End Module
