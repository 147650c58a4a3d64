Imports System.ComponentModel

''' <summary>
''' A flat button without a border. Under the mouse it takes HoverColor as back colour and a
''' border in HighlightHoverColor; while pressed it takes HighlightColor.
''' </summary>
Public Class FlatButton
    Inherits Button

    ''' <summary>
    ''' This becomes the back colour while the button is held down.
    ''' </summary>
    Private m_highlightColor As Color = SystemColors.ControlDark
    ''' <summary>
    ''' This is the border colour, which shows only while the mouse is over the button, because only
    ''' then is the border width 1.
    ''' </summary>
    Private m_highlightHoverColor As Color = SystemColors.Highlight
    Private m_hoverColor As Color = SystemColors.ControlLight

    Public Sub New()
        MyBase.New()
        FlatStyle = FlatStyle.Flat
        FlatAppearance.BorderSize = 0
        ' The default colours must be pushed into FlatAppearance here, since the setters that
        ' normally do it may never run.
        ApplyColors()
    End Sub

    ''' <summary>
    ''' The DefaultValue matches the field's initial value, so the designer writes this colour out
    ''' only when it has been changed.
    ''' </summary>
    <Category("Appearance"), DefaultValue(GetType(Color), "ControlDark")> _
    Public Property HighlightColor() As Color
        Get
            Return m_highlightColor
        End Get
        Set(ByVal value As Color)
            m_highlightColor = value
            ApplyColors()
        End Set
    End Property

    <Category("Appearance"), DefaultValue(GetType(Color), "Highlight")> _
    Public Property HighlightHoverColor() As Color
        Get
            Return m_highlightHoverColor
        End Get
        Set(ByVal value As Color)
            m_highlightHoverColor = value
            ApplyColors()
        End Set
    End Property

    <Category("Appearance"), DefaultValue(GetType(Color), "ControlLight")> _
    Public Property HoverColor() As Color
        Get
            Return m_hoverColor
        End Get
        Set(ByVal value As Color)
            m_hoverColor = value
            ApplyColors()
        End Set
    End Property

    ''' <summary>
    ''' Every colour setter ends here, so FlatAppearance always mirrors the three fields and the
    ''' framework paints the hover and pressed looks itself.
    ''' </summary>
    Private Sub ApplyColors()
        FlatAppearance.MouseOverBackColor = m_hoverColor
        FlatAppearance.MouseDownBackColor = m_highlightColor
        FlatAppearance.BorderColor = m_highlightHoverColor
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        ' Only the border width changes with the mouse, not its colour, so the border appears just
        ' while hovering; it is set before the base call so Enter handlers already see it.
        FlatAppearance.BorderSize = 1
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        FlatAppearance.BorderSize = 0
        MyBase.OnMouseLeave(e)
    End Sub

End Class
