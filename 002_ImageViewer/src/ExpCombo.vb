Imports System.ComponentModel

''' <summary>
''' One folder in the ExpCombo list, below its parent folder's item.
''' </summary>
Public Class ExpComboItem

    Private m_item As CShItem
    Private m_parent As ExpComboItem

    Public Sub New(ByVal item As CShItem, ByVal parent As ExpComboItem)
        m_item = item
        m_parent = parent
    End Sub

    Public ReadOnly Property CShItem() As CShItem
        Get
            Return m_item
        End Get
    End Property

    Public ReadOnly Property Parent() As ExpComboItem
        Get
            Return m_parent
        End Get
    End Property

    ''' <summary>
    ''' 0 for the root item, one more for each folder below it.
    ''' </summary>
    Public ReadOnly Property Level() As Integer
        Get
            If m_parent Is Nothing Then Return 0
            Return m_parent.Level + 1
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return m_item.DisplayName
    End Function

End Class

''' <summary>
''' Drop-down list of folders laid out as a tree: the root folder and its subfolders, then the
''' chain down to each folder that has been selected, each one indented below its parent.
''' With Style AllFolders the subfolders of every folder on the chain are listed too.
''' </summary>
<DefaultEvent("SelectedIndexChanged")> _
Public Class ExpCombo
    Inherits ComboBox

    Private m_items As ExpComboItemCollection
    Private m_rootDirectory As ExpTree.StartDir = ExpTree.StartDir.None
    Private m_startUpDirectory As ExpTree.StartDir = ExpTree.StartDir.None
    Private m_displayPath As Boolean = False
    Private m_style As ExpComboStyle = ExpComboStyle.CurrentFolder
    Private m_offset As Integer = 10
    Private m_showHiddenFolders As Boolean = True
    Private m_sort As Boolean = True

    Public Sub New()
        MyBase.New()
        m_items = New ExpComboItemCollection()
        DropDownStyle = ComboBoxStyle.DropDownList
        DrawMode = DrawMode.OwnerDrawFixed
    End Sub

#Region " Items "

    ''' <summary>
    ''' The combo's items as ExpComboItems. It is kept equal to the list the combo shows: all
    ''' changes go through ExpCombo.
    ''' </summary>
    Public Class ExpComboItemCollection
        Inherits ComboBox.ObjectCollection

        ' The list is held here; the combo that owns the shown list gets each change as well.
        Friend Sub New()
            MyBase.New(New ComboBox())
        End Sub

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As ExpComboItem
            Get
                Return DirectCast(MyBase.Item(index), ExpComboItem)
            End Get
        End Property
    End Class

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Items() As ExpComboItemCollection
        Get
            Return m_items
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property SelectedItem() As ExpComboItem
        Get
            Return TryCast(MyBase.SelectedItem, ExpComboItem)
        End Get
        Set(ByVal value As ExpComboItem)
            MyBase.SelectedItem = value
        End Set
    End Property

    Private Sub InsertItem(ByVal index As Integer, ByVal item As ExpComboItem)
        m_items.Insert(index, item)
        MyBase.Items.Insert(index, item)
    End Sub

    Private Function FindItem(ByVal path As String) As ExpComboItem
        For i As Integer = 0 To m_items.Count - 1
            If CShItem.SamePath(m_items(i).CShItem.Path, path) Then Return m_items(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the parent's item for folder, inserting it among the parent's children (in name
    ''' order when sorting) if it is not there yet.
    ''' </summary>
    Private Function AddChild(ByVal parent As ExpComboItem, ByVal folder As CShItem) As ExpComboItem
        Dim index As Integer = m_items.IndexOf(parent) + 1
        Do While index < m_items.Count AndAlso m_items(index).Level > parent.Level
            Dim other As ExpComboItem = m_items(index)
            If other.Level = parent.Level + 1 Then
                If CShItem.SamePath(other.CShItem.Path, folder.Path) Then Return other
                If m_sort AndAlso folder.CompareTo(other.CShItem) < 0 Then Exit Do
            End If
            index += 1
        Loop
        Dim item As New ExpComboItem(folder, parent)
        InsertItem(index, item)
        Return item
    End Function

    Private Sub AddSubFolders(ByVal parent As ExpComboItem)
        For Each folder As CShItem In parent.CShItem.GetDirectories()
            If m_showHiddenFolders OrElse Not folder.IsHidden Then AddChild(parent, folder)
        Next
    End Sub

#End Region

#Region " Build and select "

    Public Sub BuildCombo(ByVal rootItem As CShItem)
        BuildCombo(rootItem, True)
    End Sub

    ''' <summary>
    ''' Starts the list anew with rootItem and its subfolders, and the drives below a virtual
    ''' subfolder such as the computer. Nothing is selected afterwards.
    ''' </summary>
    Public Sub BuildCombo(ByVal rootItem As CShItem, ByVal sort As Boolean)
        m_sort = sort
        BeginUpdate()
        m_items.Clear()
        MyBase.Items.Clear()
        Dim root As New ExpComboItem(rootItem, Nothing)
        InsertItem(0, root)
        For Each folder As CShItem In rootItem.GetDirectories()
            If m_showHiddenFolders OrElse Not folder.IsHidden Then
                Dim child As ExpComboItem = AddChild(root, folder)
                If Not folder.IsFileSystem Then AddSubFolders(child)
            End If
        Next
        EndUpdate()
    End Sub

    Private Sub EnsureBuilt()
        If m_items.Count = 0 Then BuildCombo(RootItem(), m_sort)
    End Sub

    Private Function RootItem() As CShItem
        Dim item As CShItem = ExpTree.GetItem(m_rootDirectory)
        If item Is Nothing Then item = CShItem.GetDeskTop()
        Return item
    End Function

    ''' <summary>
    ''' None selects the root folder. False when the folder does not exist here.
    ''' </summary>
    Public Function SelectFolder(ByVal startDir As ExpTree.StartDir) As Boolean
        EnsureBuilt()
        If startDir = ExpTree.StartDir.None Then Return SelectFolder(m_items(0).CShItem)
        Dim item As CShItem = ExpTree.GetItem(startDir)
        If item Is Nothing Then Return False
        Return SelectFolder(item)
    End Function

    Public Function SelectFolder(ByVal path As String) As Boolean
        If String.IsNullOrEmpty(path) Then Return False
        Dim item As New CShItem(path)
        If Not item.Exists Then Return False
        Return SelectFolder(item)
    End Function

    ''' <summary>
    ''' Lists the folder with the chain of folders above it and selects it. False when item is
    ''' not a folder, or lies outside the root folder.
    ''' </summary>
    Public Function SelectFolder(ByVal item As CShItem) As Boolean
        If item Is Nothing OrElse Not item.IsFolder Then Return False
        EnsureBuilt()
        ' Walks up until a folder already listed; the ones passed on the way are added below it.
        Dim chain As New ArrayList()
        Dim folder As CShItem = item
        Dim found As ExpComboItem = FindItem(folder.Path)
        Do While found Is Nothing
            chain.Add(folder)
            folder = folder.Parent
            If folder Is Nothing Then Return False
            found = FindItem(folder.Path)
        Loop
        BeginUpdate()
        For i As Integer = chain.Count - 1 To 0 Step -1
            found = AddChild(found, DirectCast(chain(i), CShItem))
        Next
        If m_style = ExpComboStyle.AllFolders Then
            Dim level As ExpComboItem = found
            Do While level IsNot Nothing
                AddSubFolders(level)
                level = level.Parent
            Loop
        End If
        EndUpdate()
        SelectedItem = found
        Return True
    End Function

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        If Not DesignMode AndAlso SelectedIndex < 0 Then
            EnsureBuilt()
            If Not SelectFolder(m_startUpDirectory) Then SelectFolder(ExpTree.StartDir.None)
        End If
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Builds the list anew from the root folder; nothing is selected until a folder is.
    ''' </summary>
    <Category("Behavior"), DefaultValue(GetType(ExpTree.StartDir), "None")> _
    Public Property RootDirectory() As ExpTree.StartDir
        Get
            Return m_rootDirectory
        End Get
        Set(ByVal value As ExpTree.StartDir)
            m_rootDirectory = value
            BuildCombo(RootItem(), m_sort)
        End Set
    End Property

    ''' <summary>
    ''' Selects the folder at once; None selects the root.
    ''' </summary>
    <Category("Behavior"), DefaultValue(GetType(ExpTree.StartDir), "None")> _
    Public Property StartUpDirectory() As ExpTree.StartDir
        Get
            Return m_startUpDirectory
        End Get
        Set(ByVal value As ExpTree.StartDir)
            m_startUpDirectory = value
            If Not DesignMode Then SelectFolder(value)
        End Set
    End Property

    <Category("Appearance"), DefaultValue(False)> _
    Public Property DisplayPath() As Boolean
        Get
            Return m_displayPath
        End Get
        Set(ByVal value As Boolean)
            m_displayPath = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Takes effect from the next folder selected.
    ''' </summary>
    <Category("Behavior"), DefaultValue(GetType(ExpComboStyle), "CurrentFolder")> _
    Public Property Style() As ExpComboStyle
        Get
            Return m_style
        End Get
        Set(ByVal value As ExpComboStyle)
            m_style = value
        End Set
    End Property

    ''' <summary>
    ''' Indent in pixels for each folder level.
    ''' </summary>
    <Category("Appearance"), DefaultValue(10)> _
    Public Property Offset() As Integer
        Get
            Return m_offset
        End Get
        Set(ByVal value As Integer)
            m_offset = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Whether hidden subfolders are listed; folders on a selected chain always are.
    ''' </summary>
    <Category("Behavior"), DefaultValue(True)> _
    Public Property ShowHiddenFolders() As Boolean
        Get
            Return m_showHiddenFolders
        End Get
        Set(ByVal value As Boolean)
            m_showHiddenFolders = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Items are indented by level in the list; the edit area shows the name, or the full path
    ''' with DisplayPath.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 AndAlso e.Index < m_items.Count Then
            Dim item As ExpComboItem = m_items(e.Index)
            Dim text As String = item.CShItem.DisplayName
            Dim indent As Integer = item.Level * m_offset
            If (e.State And DrawItemState.ComboBoxEdit) <> 0 Then
                indent = 0
                If m_displayPath AndAlso item.CShItem.IsFileSystem Then text = item.CShItem.Path
            End If
            Dim bounds As New Rectangle(e.Bounds.X + indent + 2, e.Bounds.Y, Math.Max(0, e.Bounds.Width - indent - 2), e.Bounds.Height)
            TextRenderer.DrawText(e.Graphics, text, e.Font, bounds, e.ForeColor, _
                TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub

End Class
