' Releases the form's component container during an explicit dispose, then always passes control
' to the base class so the inherited form cleans up as well.
Imports System, System.ComponentModel, system.design, system.globalization, system.threading, system.windows.forms
Imports System.IO, System.Drawing.Printing, system.drawing
Imports System.Net, Dpsoftware.Net
Imports Interop.Shell32
Imports System.Math
Imports System.Windows.Forms.ToolBarButton
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb, System.Text, System.Text.RegularExpressions
Imports System.Xml, System.Net.Mail, DevPower.Net.Ftp
Imports System.Data.SqlClient, System.Drawing.Drawing2D, System.Threading.Thread


#Region " Multiple Choice Quiz Maker "
Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects such as components are touched only when disposing is True, because on
        ' the finalizer path they may already have been finalized.
        If disposing Then
            ' The check skips the call when components is Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths, so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

End Class

#End Region
