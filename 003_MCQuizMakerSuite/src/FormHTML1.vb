' Declares more control fields for the FormHTML1 window: menu items, a color picker dialog and
' buttons. Each is Friend, so code in the same assembly can reach it. Each is also WithEvents, so
' a method whose Handles clause names the field gets that control's events, and assigning a new
' control to the field moves those handlers to it. The fields start as Nothing and must be
' assigned before use.
#Region " Imports "

Imports System.IO
Imports copy = System.IO.File
Imports System.Security.Cryptography
Imports System.text
Imports System.Web.HttpServerUtility
Imports System.Drawing.Printing
Imports System.Web
Imports System.ComponentModel.Design
Imports System.Web.UI.WebControls
Imports System.Net.Mail
Imports EBookCreator

Imports Microsoft.Win32

#End Region

Partial Public Class FormHTML1
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItem116 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem117 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem118 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem119 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem120 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem121 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem122 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem123 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Field order does not set the order of menu items; their parent's MenuItems collection does.
    ''' </summary>
    Friend WithEvents MenuItem59 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem124 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem125 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem126 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem127 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem128 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem129 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A ColorDialog opens a modal picker; read the chosen value from its Color property after
    ''' ShowDialog returns OK.
    ''' </summary>
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents MenuItem130 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem131 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem132 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem133 As System.Windows.Forms.MenuItem
End Class
