Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Public Class SubClassing
    Inherits NativeWindow

    ' We need this delegate event and event declaration to fire
    ' the Callback procedure
    Public Delegate Sub CallBackProcEventHandler(ByRef m As Message)
    ' This is the event which handlers are added to and removed from
    ' programatically by the bubbled form
    Public Event CallBackProc As CallBackProcEventHandler


    ' This creates our link from the Fornt end form to the actual
    ' subclassing code and requires that the Parents HWND be passed in 
    ' as it will bubble all the same messages to the new subclass as well
    ' as it's normal parent. 
    Public Sub New(ByVal handle As IntPtr)
        AssignHandle(handle)
    End Sub

    ''' <summary>
    ''' Starts off false, so no handler is called until SubClass is set to True.
    ''' </summary>
    Private m_Subclassed As Boolean = False
    Public Property SubClass() As Boolean
        Get
            SubClass = m_Subclassed

        End Get
        Set(ByVal Value As Boolean)
            ' if value is false then messages are no longer passed to the callback
            m_Subclassed = Value

        End Set
    End Property

    ' This sub is the subclass procedure for the parent form
    ' when a message comes into the parent form, each link in the 
    ' chain (subclass) is notified of the message passing it on through 
    ' the process.
    ' In this example we are using it simply as a filter.
    ' We'll use it to capture and filter the messages to our popup 
    ' form so that when the owner form is moving we can move the popup
    ' window as well...

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m_Subclassed Then
            ' Handlers receive the message by reference, so any change they make to it is what the
            ' base procedure then processes.
            RaiseEvent CallBackProc(m)
        End If
        ' This runs whether or not the flag is set, so the window keeps its normal message
        ' handling.
        MyBase.WndProc(m)
    End Sub
End Class
