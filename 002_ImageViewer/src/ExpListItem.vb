''' <summary>
''' A list item standing for one file or folder.
''' </summary>
Public Class ExpListItem
    Inherits ListViewItem

    Private m_item As CShItem

    ''' <summary>
    ''' Both the label and the tooltip are read from item, so item must not be Nothing; the label is
    ''' its display name and the tooltip its path.
    ''' </summary>
    Public Sub New(ByVal item As CShItem)
        MyBase.New(item.DisplayName)
        m_item = item
        ToolTipText = item.Path
    End Sub

    Public Property CShItem() As CShItem
        Get
            Return m_item
        End Get
        Friend Set(ByVal value As CShItem)
            m_item = value
            Text = value.DisplayName
            ToolTipText = value.Path
        End Set
    End Property

End Class

''' <summary>
''' A column of an ExpList. A column is shown while Visible; a hidden one keeps its type and
''' width, and its DisplayIndex is -1.
''' </summary>
Public Class ExpListColumn
    Inherits ColumnHeader

    Private m_type As ExpListColumnType = ExpListColumnType.None
    ''' <summary>
    ''' The owning ExpList sets this; while it is Nothing, ColumnType changes notify no one and
    ''' writes to Visible are ignored.
    ''' </summary>
    Friend m_owner As ExpList

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal type As ExpListColumnType)
        MyBase.New()
        m_type = type
        Name = type.ToString()
    End Sub

    Public Property ColumnType() As ExpListColumnType
        Get
            Return m_type
        End Get
        Set(ByVal value As ExpListColumnType)
            m_type = value
            If m_owner IsNot Nothing Then m_owner.ColumnsChanged()
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            ' A column counts as shown exactly while it is attached to a ListView, so the owner's
            ' ShowColumn and HideColumn set it by attaching or detaching it.
            Return ListView IsNot Nothing
        End Get
        Set(ByVal value As Boolean)
            If m_owner Is Nothing OrElse value = Visible Then Exit Property
            If value Then
                m_owner.ShowColumn(Me)
            Else
                m_owner.HideColumn(Me)
            End If
        End Set
    End Property

    Public Shadows Property DisplayIndex() As Integer
        Get
            ' A hidden column reports -1, and writes to it are dropped, because a detached header
            ' has no place in the view.
            If Not Visible Then Return -1
            Return MyBase.DisplayIndex
        End Get
        Set(ByVal value As Integer)
            If Visible Then MyBase.DisplayIndex = value
        End Set
    End Property

End Class
