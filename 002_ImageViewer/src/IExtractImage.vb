' Declares the shell's IExtractImage COM interface and its flag values so managed code can request
' a thumbnail: GetLocation sets the requested size and flags, then Extract returns a bitmap
' handle.
#Region "Using directives"

Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Drawing

#End Region

#Region "ShlObj Interfaces/Objects"

<ComImport()> _
<Guid("BB2E617C-0920-11d1-9A0B-00C04FC2D6C1")> _
<InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
Friend Interface IExtractImage
    Sub GetLocation(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszPathBuffer As StringBuilder, _
           ByVal cch As Integer, ByRef pdwPriority As Integer, ByRef prgSize As Size, ByVal dwRecClrDepth As Integer, _
           ByRef pdwFlags As Integer)

    Sub Extract(<Out()> ByRef phBmpThumbnail As IntPtr)
End Interface 'IExtractImage


''' <summary>
''' Bit flags, combined with Or and passed through the pdwFlags argument of GetLocation.
''' </summary>
Friend Enum IEIFLAG
    IEIFLAG_ASYNC = &H1
    IEIFLAG_CACHE = &H2
    IEIFLAG_ASPECT = &H4
    IEIFLAG_OFFLINE = &H8
    IEIFLAG_GLEAM = &H10
    IEIFLAG_SCREEN = &H20
    IEIFLAG_ORIGSIZE = &H40
    IEIFLAG_NOSTAMP = &H80
    IEIFLAG_NOBORDER = &H100
    IEIFLAG_QUALITY = &H200
End Enum 'IEIFLAG

#End Region 'ShlObj Interfaces/Objects
