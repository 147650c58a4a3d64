' Converts between strings, character arrays and byte arrays using the system's default ANSI code
' page (Encoding.Default), and joins two byte arrays. The string and char overloads chain into
' each other, so every text-to-byte path goes through Encoding.Default, and characters that the
' code page lacks do not round-trip. MakeEBook uses ConvertToByte to turn its text markers into
' bytes and ConCatByteArrays to grow its output buffer.
Option Explicit On
Imports System.Text

Public Class Converter

    Public Function ConvertToChar(ByVal Source As String) As Char()
        Return ConvertToString(ConvertToByte(Source))
    End Function

    Public Function ConvertToChar(ByVal Source As Byte()) As Char()
        Dim enc As System.Text.Encoding = System.Text.Encoding.Default
        Return enc.GetChars(Source)
    End Function

    Public Function ConvertToByte(ByRef Source As String) As Byte()
        Dim enc As System.Text.Encoding = System.Text.Encoding.Default
        ' ------------------------------------------------------------------
        ' Code-Seite ist entscheidend!!!
        ' simply use the systems default: Encoding.Defaul
        ' ------------------------------------------------------------------
        Return enc.GetBytes(Source)
    End Function

    Public Function ConvertToByte(ByVal Source As Char()) As Byte()
        Dim enc As System.Text.Encoding = System.Text.Encoding.Default
        ' ------------------------------------------------------------------
        ' Code-Seite ist entscheidend!!!
        ' simply use the systems default: Encoding.Defaul
        ' ------------------------------------------------------------------
        Return enc.GetBytes(Source)
    End Function

    Public Function ConvertToString(ByVal Source As Byte()) As String
        Return ConvertToString(ConvertToChar(Source))
    End Function

    Public Function ConvertToString(ByVal Source As Char()) As String
        ' Inserting the whole array at position 0 of an empty builder gives a string of exactly
        ' those characters.
        Dim sb As New StringBuilder
        Return sb.Insert(0, Source).ToString
    End Function

    '''''''Hinzugefügt 24.09.06
    Public Function ConCatByteArrays(ByVal ByteArray1 As Byte(), ByVal ByteArray2 As Byte()) As Byte()
        Dim ByteArray3 As Byte()
        ' VB array bounds are upper bounds, so the new size is the sum of both lengths. For
        ' example, lengths 3 and 2 give upper bound 4, which is five elements, and the second
        ' array is copied starting at index 3.
        ByteArray3 = New Byte(ByteArray1.Length - 1 + ByteArray2.Length) {}
        ByteArray1.CopyTo(ByteArray3, 0)
        Array.Copy(ByteArray2, 0, ByteArray3, ByteArray1.Length, ByteArray2.Length)
        ConCatByteArrays = ByteArray3
        ByteArray3 = Nothing
    End Function

End Class
