Imports System.ComponentModel
Imports System.Globalization
Imports System.IO

''' <summary>
''' A ListView of files and folders. It shows the contents of the folder selected in its
''' ExplorerCombo (or given to FillExpList), or any files added to Items. Folders are opened and
''' files started when activated; columns can be shown, hidden and sorted by; folders can be
''' created and items renamed. Thumbnail view shows the image files themselves.
''' </summary>
<DefaultEvent("SelectedFolderChanged")> _
Public Class ExpList
    Inherits ListView

#Region " Delegates and event arguments "

    ''' <summary>
    ''' FileActivate, FolderActivate and NewFolder all take ExpListItemEventArgs. SortByColumn hands
    ''' the same ExpListSortEventArgs object to both BeforeSort and AfterSort.
    ''' </summary>
    Public Delegate Sub FileActivateEventHandler(ByVal sender As Object, ByVal e As ExpListItemEventArgs)
    Public Delegate Sub FolderActivateEventHandler(ByVal sender As Object, ByVal e As ExpListItemEventArgs)
    Public Delegate Sub NewFolderEventHandler(ByVal sender As Object, ByVal e As ExpListItemEventArgs)
    Public Delegate Sub BeforeSortEventHandler(ByVal sender As Object, ByVal e As ExpListSortEventArgs)
    Public Delegate Sub AfterSortEventHandler(ByVal sender As Object, ByVal e As ExpListSortEventArgs)
    Public Delegate Sub GroupEventHandler(ByVal sender As Object, ByVal e As ExpListGroupEventArgs)
    Public Delegate Sub ItemsAddedEventHandler(ByVal sender As Object, ByVal e As ExpListItemsAddedEventArgs)

    ''' <summary>
    ''' Carries the CShItem of the file or folder that was activated or created.
    ''' </summary>
    Public Class ExpListItemEventArgs
        Inherits EventArgs
        Private m_item As CShItem
        Public Sub New(ByVal item As CShItem)
            m_item = item
        End Sub
        Public ReadOnly Property CShItem() As CShItem
            Get
                Return m_item
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column and order are fixed when the object is made. BeforeSort gets the same object as
    ''' AfterSort, so a BeforeSort handler can see the coming sort but cannot change it.
    ''' </summary>
    Public Class ExpListSortEventArgs
        Inherits EventArgs
        Private m_column As ExpListColumn
        Private m_order As SortOrder
        Public Sub New(ByVal column As ExpListColumn, ByVal order As SortOrder)
            m_column = column
            m_order = order
        End Sub
        Public ReadOnly Property Column() As ExpListColumn
            Get
                Return m_column
            End Get
        End Property
        Public ReadOnly Property SortOrder() As SortOrder
            Get
                Return m_order
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Raised for each item while grouping; a handler may change GroupName.
    ''' </summary>
    Public Class ExpListGroupEventArgs
        Inherits EventArgs
        Private m_item As ExpListItem
        Private m_column As ExpListColumn
        ''' <summary>
        ''' A public field rather than a property, so Group handlers can overwrite it. ApplyGroups
        ''' reads it back after raising Group and uses it as both the key and the header of the
        ''' group.
        ''' </summary>
        Public GroupName As String
        Public Sub New(ByVal item As ExpListItem, ByVal column As ExpListColumn, ByVal groupName As String)
            m_item = item
            m_column = column
            Me.GroupName = groupName
        End Sub
        Public ReadOnly Property Item() As ExpListItem
            Get
                Return m_item
            End Get
        End Property
        Public ReadOnly Property Column() As ExpListColumn
            Get
                Return m_column
            End Get
        End Property
    End Class

    Public Class ExpListItemsAddedEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' The same array that AddItems returns to its caller, holding the items in the order the
        ''' CShItems were given.
        ''' </summary>
        Private m_items() As ExpListItem
        Public Sub New(ByVal items() As ExpListItem)
            m_items = items
        End Sub
        Public ReadOnly Property Items() As ExpListItem()
            Get
                Return m_items
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Raised after the list has been filled with the folder chosen in the combo. Without a combo,
    ''' it is raised after the list is filled with a folder opened by activation.
    ''' </summary>
    Public Event SelectedFolderChanged As EventHandler
    Public Event FileActivate As FileActivateEventHandler
    Public Event FolderActivate As FolderActivateEventHandler
    Public Event NewFolder As NewFolderEventHandler
    Public Event BeforeSort As BeforeSortEventHandler
    Public Event AfterSort As AfterSortEventHandler
    Public Event Group As GroupEventHandler
    ''' <summary>
    ''' Raised after Items.Add, Items.AddRange and a drop, not when a folder is listed.
    ''' </summary>
    Public Event ItemsAdded As ItemsAddedEventHandler

#End Region

#Region " Collections "

    ''' <summary>
    ''' A thin view over the base ListView items that holds no list of its own, so Count and the
    ''' indexer agree with what the ListView shows.
    ''' </summary>
    Public Class ExpListItemCollection
        Implements IEnumerable
        Private m_owner As ExpList
        Friend Sub New(ByVal owner As ExpList)
            m_owner = owner
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return m_owner.BaseItems.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As ExpListItem
            Get
                ' This class puts items into the list only through MakeItem, which makes
                ' ExpListItems, so the cast holds for them.
                Return DirectCast(m_owner.BaseItems(index), ExpListItem)
            End Get
        End Property
        Public Function Add(ByVal item As CShItem) As ExpListItem
            ' Adds through the owner, so the item is sorted in and ItemsAdded is raised, and
            ' returns the one ExpListItem made for it.
            Return m_owner.AddItems(New CShItem() {item})(0)
        End Function
        Public Sub AddRange(ByVal items() As CShItem)
            m_owner.AddItems(items)
        End Sub
        ''' <summary>
        ''' Removing and clearing go straight to the base list and raise no event.
        ''' </summary>
        Public Sub Remove(ByVal item As ExpListItem)
            m_owner.BaseItems.Remove(item)
        End Sub
        Public Sub Clear()
            m_owner.BaseItems.Clear()
        End Sub
        ''' <summary>
        ''' Enumerates a copy, so items may be removed meanwhile.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            ' With no items, Count - 1 is -1, which declares an empty array, so an empty list
            ' enumerates nothing instead of failing.
            Dim items(Count - 1) As ExpListItem
            m_owner.BaseItems.CopyTo(items, 0)
            Return items.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' The items selected when it was made: removing items while enumerating it is safe.
    ''' </summary>
    Public Class SelectedExpListItemCollection
        Implements IEnumerable
        Private m_items() As ExpListItem
        Friend Sub New(ByVal owner As ExpList)
            ' Copies the selection once, when made. Later selection changes do not reach this
            ' object, so ApplySort can take one before clearing the list and use it afterwards.
            Dim selected As SelectedListViewItemCollection = owner.BaseSelectedItems
            ' Like the array in ExpListItemCollection.GetEnumerator, ReDim to -1 gives an empty
            ' array when nothing is selected.
            ReDim m_items(selected.Count - 1)
            selected.CopyTo(m_items, 0)
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return m_items.Length
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As ExpListItem
            Get
                Return m_items(index)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' The shown columns, in the order they were shown.
    ''' </summary>
    Public Class ExpListColumnCollection
        Implements IEnumerable
        Private m_owner As ExpList
        Friend Sub New(ByVal owner As ExpList)
            m_owner = owner
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                ' Only the shown columns live in the base Columns; hidden ones are kept in
                ' m_allColumns.
                Return m_owner.BaseColumns.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As ExpListColumn
            Get
                Return DirectCast(m_owner.BaseColumns(index), ExpListColumn)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim columns(Count - 1) As ExpListColumn
            ' The columns are copied into a typed array, so callers may show or hide columns while
            ' iterating.
            DirectCast(m_owner.BaseColumns, ICollection).CopyTo(columns, 0)
            Return columns.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Folders before files, then by the column's value, then by name.
    ''' </summary>
    Private Class ItemComparer
        Implements IComparer
        Private m_column As ExpListColumn
        Private m_order As SortOrder
        Public Sub New(ByVal column As ExpListColumn, ByVal order As SortOrder)
            m_column = column
            m_order = order
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim a As CShItem = DirectCast(x, ExpListItem).CShItem
            Dim b As CShItem = DirectCast(y, ExpListItem).CShItem
            Dim result As Integer = 0
            ' Items of different kinds keep result 0 here, so the CShItem.CompareTo fallback below
            ' puts folders first whatever the column.
            If a.IsFolder = b.IsFolder Then
                Select Case m_column.ColumnType
                    Case ExpListColumnType.Size
                        result = a.Size.CompareTo(b.Size)
                    Case ExpListColumnType.Modified
                        result = a.LastWriteTime.CompareTo(b.LastWriteTime)
                    Case ExpListColumnType.Created
                        result = a.CreationTime.CompareTo(b.CreationTime)
                    Case ExpListColumnType.Type
                        ' Sorts by the raw extension, e.g. ".gif" before ".jpg", not by the
                        ' localized type text the column shows.
                        result = String.Compare(Path.GetExtension(a.Path), Path.GetExtension(b.Path), StringComparison.CurrentCultureIgnoreCase)
                    Case ExpListColumnType.Path
                        result = String.Compare(a.Path, b.Path, StringComparison.CurrentCultureIgnoreCase)
                    Case ExpListColumnType.CustomText, ExpListColumnType.CustomNumeric, ExpListColumnType.CustomDate
                        ' Custom columns have no CShItem value, so the text of their cells is
                        ' compared, read at the column's current position.
                        result = CompareText(SubText(x), SubText(y))
                End Select
            End If
            ' Ties fall back to CShItem.CompareTo: folders first, then display name, then path.
            ' Equal sizes or dates therefore still get a fixed order.
            If result = 0 Then result = a.CompareTo(b)
            ' The whole result is negated, including the folder-first fallback, so a descending
            ' sort lists files before folders.
            If m_order = SortOrder.Descending Then result = -result
            Return result
        End Function
        Private Function SubText(ByVal item As Object) As String
            Dim subItems As ListViewItem.ListViewSubItemCollection = DirectCast(item, ListViewItem).SubItems
            ' ColumnHeader.Index is -1 for a column not in a ListView. A hidden custom column
            ' therefore compares as "" for every item and leaves the order to the fallback.
            If m_column.Index < 0 OrElse m_column.Index >= subItems.Count Then Return ""
            Return subItems(m_column.Index).Text
        End Function
        Private Function CompareText(ByVal a As String, ByVal b As String) As Integer
            Dim numberA, numberB As Double
            Dim dateA, dateB As Date
            ' Numbers are compared as numbers only when both texts parse: "9" then comes before
            ' "10", whereas as text "10" comes before "9". If either text fails to parse, the text
            ' comparison below decides.
            If m_column.ColumnType = ExpListColumnType.CustomNumeric AndAlso Double.TryParse(a, numberA) AndAlso Double.TryParse(b, numberB) Then
                Return numberA.CompareTo(numberB)
            End If
            ' The same for dates; both TryParse calls use the current culture.
            If m_column.ColumnType = ExpListColumnType.CustomDate AndAlso Date.TryParse(a, dateA) AndAlso Date.TryParse(b, dateB) Then
                Return dateA.CompareTo(dateB)
            End If
            Return String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
        End Function
    End Class

    ''' <summary>
    ''' The public Items, SelectedItems and Columns are shadowed by typed wrappers. These Friend
    ''' properties give the wrappers and this class the underlying ListView collections.
    ''' </summary>
    Friend ReadOnly Property BaseItems() As ListViewItemCollection
        Get
            Return MyBase.Items
        End Get
    End Property

    Friend ReadOnly Property BaseSelectedItems() As SelectedListViewItemCollection
        Get
            Return MyBase.SelectedItems
        End Get
    End Property

    Friend ReadOnly Property BaseColumns() As ColumnHeaderCollection
        Get
            Return MyBase.Columns
        End Get
    End Property

#End Region

#Region " Fields and New "

    ''' <summary>
    ''' Keys of the two symbols, which AddImages puts into every image list. Thumbnails are added to
    ''' the thumbnail list under the file's path as key.
    ''' </summary>
    Private Const FolderKey As String = "folder"
    Private Const FileKey As String = "file"
    ''' <summary>
    ''' Compared against extensions lowered with ToLowerInvariant, so the entries must stay lower
    ''' case.
    ''' </summary>
    Private Shared ReadOnly ImageExtensions() As String = {".bmp", ".gif", ".jpg", ".jpeg", ".png", ".tif", ".tiff"}

    Private m_items As ExpListItemCollection
    Private m_columns As ExpListColumnCollection
    ''' <summary>
    ''' All six built-in columns, shown or hidden, in menu order; MyBase.Columns holds only the
    ''' shown ones.
    ''' </summary>
    Private m_allColumns As New ArrayList()
    Private m_combo As ExpCombo
    ''' <summary>
    ''' Set only by FillExpList with showFolders and Nothing until then. Filter, ShowHiddenFiles,
    ''' new folders and RefreshList behave differently depending on whether it is set.
    ''' </summary>
    Private m_folder As CShItem
    ''' <summary>
    ''' Kept apart from MyBase.View because Thumbnail has no ListView counterpart and is shown as
    ''' LargeIcon.
    ''' </summary>
    Private m_view As ExpListView = ExpListView.LargeIcon
    Private m_sortColumn As ExpListColumn
    ''' <summary>
    ''' None until the first sort. While m_sortColumn is Nothing, ApplySort does nothing.
    ''' </summary>
    Private m_sortOrder As SortOrder = SortOrder.None
    Private m_grouped As Boolean = False
    Private m_sortable As Boolean = True
    Private m_allowNewFolders As Boolean = True
    Private m_allowRename As Boolean = True
    Private m_allowColumnChanges As Boolean = True
    Private m_fileOpenOnActivate As Boolean = True
    Private m_folderOpenOnActivate As Boolean = True
    Private m_showHiddenFiles As Boolean = True
    ''' <summary>
    ''' Nothing or an empty array lists every file; see Shown.
    ''' </summary>
    Private m_filter() As String
    Private m_language As ImageViewer.Language = ImageViewer.Language.OperatingSystem
    Private m_backgroundImage As String = ""
    Private m_backgroundImagePosition As ContentAlignment = ContentAlignment.MiddleCenter

    Private m_smallImages As New ImageList()
    Private m_largeImages As New ImageList()
    ''' <summary>
    ''' 96-pixel pictures for Thumbnail view, swapped in as LargeImageList. FillExpList resets it to
    ''' its two symbols for each folder, so thumbnails of earlier folders do not pile up.
    ''' </summary>
    Private m_thumbnails As New ImageList()

    Private m_defaultMenu As New ContextMenuStrip()
    ''' <summary>
    ''' Also set as the drop-down of mnuColumns below, so the same items appear from both places.
    ''' </summary>
    Friend columnContextMenu As New ContextMenuStrip()
    Private mnuView As New ToolStripMenuItem()
    Private mnuSortBy As New ToolStripMenuItem()
    Private mnuColumns As New ToolStripMenuItem()
    Private mnuNewFolder As New ToolStripMenuItem()
    Private mnuRename As New ToolStripMenuItem()
    Private mnuRefresh As New ToolStripMenuItem()

    Public Sub New()
        MyBase.New()
        m_items = New ExpListItemCollection(Me)
        m_columns = New ExpListColumnCollection(Me)
        ' Keeps the selection drawn while the focus is elsewhere, such as in the combo.
        HideSelection = False

        AddImages(m_smallImages, 16)
        AddImages(m_largeImages, 32)
        ' Done in the constructor, so all three lists hold the folder and file keys before any
        ' item is made.
        AddImages(m_thumbnails, 96)
        SmallImageList = m_smallImages
        LargeImageList = m_largeImages

        ' Every column has an item in the column menu; the first four are shown.
        Dim widths() As Integer = {200, 80, 120, 130, 130, 250}
        ' widths and types are parallel: entry i of each describes one column, e.g. Size gets 80
        ' pixels. The menu items carry their column in Tag, which ApplyLanguage and the menu
        ' handlers read back.
        Dim types() As ExpListColumnType = {ExpListColumnType.Name, ExpListColumnType.Size, ExpListColumnType.Type, _
            ExpListColumnType.Modified, ExpListColumnType.Created, ExpListColumnType.Path}
        For i As Integer = 0 To types.Length - 1
            Dim column As New ExpListColumn(types(i))
            column.Width = widths(i)
            If types(i) = ExpListColumnType.Size Then column.TextAlign = HorizontalAlignment.Right
            column.m_owner = Me
            m_allColumns.Add(column)
            Dim item As New ToolStripMenuItem()
            item.Tag = column
            AddHandler item.Click, AddressOf ColumnMenuItem_Click
            columnContextMenu.Items.Add(item)
            ' Name comes first, so it is column 0, whose text is the item text; SetSubItems and
            ' GroupName rely on this.
            If i < 4 Then MyBase.Columns.Add(column)
        Next
        AddHandler columnContextMenu.Opening, AddressOf ColumnMenu_Opening

        ' This order must match the names array in ApplyLanguage, which sets the texts by index.
        For Each viewStyle As ExpListView In New ExpListView() {ExpListView.LargeIcon, ExpListView.List, ExpListView.Details, ExpListView.Thumbnail, ExpListView.Tile}
            Dim item As New ToolStripMenuItem()
            item.Tag = viewStyle
            AddHandler item.Click, AddressOf ViewMenuItem_Click
            mnuView.DropDownItems.Add(item)
        Next
        mnuColumns.DropDown = columnContextMenu
        ' A placeholder, so Sort By has a drop-down before its first opening. DefaultMenu_Opening
        ' replaces it with one item per shown column.
        mnuSortBy.DropDownItems.Add(New ToolStripMenuItem())
        AddHandler mnuNewFolder.Click, AddressOf NewFolderMenuItem_Click
        AddHandler mnuRename.Click, AddressOf RenameMenuItem_Click
        AddHandler mnuRefresh.Click, AddressOf RefreshMenuItem_Click
        m_defaultMenu.Items.AddRange(New ToolStripItem() {mnuView, mnuSortBy, mnuColumns, New ToolStripSeparator(), mnuNewFolder, mnuRename, mnuRefresh})
        AddHandler m_defaultMenu.Opening, AddressOf DefaultMenu_Opening
        ContextMenuStrip = m_defaultMenu
        ' Run last because it reads the menu items built above by index and fills the column
        ' headers and subitems.
        ApplyLanguage()
    End Sub

    ''' <summary>
    ''' Draws the folder and file symbols of one size into the list.
    ''' </summary>
    Private Shared Sub AddImages(ByVal list As ImageList, ByVal size As Integer)
        list.ColorDepth = ColorDepth.Depth32Bit
        list.ImageSize = New Size(size, size)
        ' The symbols are drawn on a 16-unit grid scaled by u. For the 32-pixel list u is 2, so
        ' the folder body spans 28 by 20 pixels from (2, 8).
        Dim u As Single = size / 16.0F
        Dim folder As New Bitmap(size, size)
        Using g As Graphics = Graphics.FromImage(folder)
            g.FillRectangle(Brushes.Goldenrod, 1 * u, 2 * u, 6 * u, 3 * u)
            g.FillRectangle(Brushes.Gold, 1 * u, 4 * u, 14 * u, 10 * u)
            ' The outline is one pixel smaller than the fill because DrawRectangle strokes one
            ' pixel beyond the size given.
            g.DrawRectangle(Pens.DarkGoldenrod, 1 * u, 4 * u, 14 * u - 1, 10 * u - 1)
        End Using
        Dim file As New Bitmap(size, size)
        Using g As Graphics = Graphics.FromImage(file)
            g.FillRectangle(Brushes.White, 3 * u, 1 * u, 10 * u, 14 * u)
            g.DrawRectangle(Pens.Gray, 3 * u, 1 * u, 10 * u - 1, 14 * u - 1)
            ' Three text lines at 6, 9 and 12 units down the page.
            For line As Integer = 1 To 3
                g.DrawLine(Pens.Silver, 5 * u, (3 + 3 * line) * u, 11 * u, (3 + 3 * line) * u)
            Next
        End Using
        list.Images.Add(FolderKey, folder)
        list.Images.Add(FileKey, file)
    End Sub

#End Region

#Region " Properties "

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Items() As ExpListItemCollection
        Get
            Return m_items
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property SelectedItems() As SelectedExpListItemCollection
        Get
            ' A new snapshot on every read; it does not follow later selection changes.
            Return New SelectedExpListItemCollection(Me)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Columns() As ExpListColumnCollection
        Get
            Return m_columns
        End Get
    End Property

    ''' <summary>
    ''' The combo whose selected folder the list shows, and through which activated folders
    ''' are opened.
    ''' </summary>
    <Category("Behavior"), DefaultValue(CType(Nothing, String))> _
    Public Property ExplorerCombo() As ExpCombo
        Get
            Return m_combo
        End Get
        Set(ByVal value As ExpCombo)
            ' The handler moves from the old combo to the new one, so only the current combo fills
            ' the list.
            If m_combo IsNot Nothing Then RemoveHandler m_combo.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
            m_combo = value
            If m_combo IsNot Nothing Then AddHandler m_combo.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
        End Set
    End Property

    <Category("Appearance"), DefaultValue(GetType(ExpListView), "LargeIcon")> _
    Public Shadows Property View() As ExpListView
        Get
            Return m_view
        End Get
        Set(ByVal value As ExpListView)
            m_view = value
            ' Thumbnail is a LargeIcon view with the 96-pixel list. For the other values the cast
            ' goes by the underlying number, so each one must equal the System.Windows.Forms.View
            ' value it stands for.
            If value = ExpListView.Thumbnail Then
                LargeImageList = m_thumbnails
                MyBase.View = System.Windows.Forms.View.LargeIcon
            Else
                LargeImageList = m_largeImages
                MyBase.View = CType(value, System.Windows.Forms.View)
            End If
            ' Switches each item's image key between its symbol and its thumbnail for the new
            ' view.
            UpdateImages()
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property SortColumn() As ExpListColumn
        Get
            Return m_sortColumn
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property SortOrder() As SortOrder
        Get
            Return m_sortOrder
        End Get
    End Property

    ''' <summary>
    ''' Groups the items by the sort column's value while there is a sort column.
    ''' </summary>
    <Category("Behavior"), DefaultValue(False)> _
    Public Property Grouped() As Boolean
        Get
            Return m_grouped
        End Get
        Set(ByVal value As Boolean)
            m_grouped = value
            ' Only the groups are applied; the items are not sorted again.
            ApplyGroups()
        End Set
    End Property

    ''' <summary>
    ''' Whether clicking a column header or the Sort By menu sorts the list.
    ''' </summary>
    <Category("Behavior"), DefaultValue(True)> _
    Public Property Sortable() As Boolean
        Get
            Return m_sortable
        End Get
        Set(ByVal value As Boolean)
            m_sortable = value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(True)> _
    Public Property AllowNewFolders() As Boolean
        Get
            Return m_allowNewFolders
        End Get
        Set(ByVal value As Boolean)
            m_allowNewFolders = value
        End Set
    End Property

    ''' <summary>
    ''' Renaming also needs LabelEdit.
    ''' </summary>
    <Category("Behavior"), DefaultValue(True)> _
    Public Property AllowRename() As Boolean
        Get
            Return m_allowRename
        End Get
        Set(ByVal value As Boolean)
            m_allowRename = value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(True)> _
    Public Property AllowColumnChanges() As Boolean
        Get
            Return m_allowColumnChanges
        End Get
        Set(ByVal value As Boolean)
            m_allowColumnChanges = value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(True)> _
    Public Property FileOpenOnActivate() As Boolean
        Get
            Return m_fileOpenOnActivate
        End Get
        Set(ByVal value As Boolean)
            m_fileOpenOnActivate = value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(True)> _
    Public Property FolderOpenOnActivate() As Boolean
        Get
            Return m_folderOpenOnActivate
        End Get
        Set(ByVal value As Boolean)
            m_folderOpenOnActivate = value
        End Set
    End Property

    ''' <summary>
    ''' File name patterns such as "*.jpg"; only matching files are listed. Nothing lists all.
    ''' </summary>
    <Category("Behavior"), DefaultValue(CType(Nothing, String()))> _
    Public Property Filter() As String()
        Get
            Return m_filter
        End Get
        Set(ByVal value As String())
            m_filter = value
            ' Refills only a folder listing; items added through Items are not filtered again.
            If m_folder IsNot Nothing Then RefreshList()
        End Set
    End Property

    <Category("Behavior"), DefaultValue(True)> _
    Public Property ShowHiddenFiles() As Boolean
        Get
            Return m_showHiddenFiles
        End Get
        Set(ByVal value As Boolean)
            m_showHiddenFiles = value
            If m_folder IsNot Nothing Then RefreshList()
        End Set
    End Property

    <Category("Appearance"), DefaultValue(GetType(Language), "OperatingSystem")> _
    Public Property Language() As ImageViewer.Language
        Get
            Return m_language
        End Get
        Set(ByVal value As ImageViewer.Language)
            m_language = value
            ' Relabels the columns and menus and rebuilds every subitem, so formatted sizes and
            ' dates follow the new language.
            ApplyLanguage()
        End Set
    End Property

    ''' <summary>
    ''' The path of an image file drawn behind the items; "" for none.
    ''' </summary>
    <Category("Appearance"), DefaultValue("")> _
    Public Shadows Property BackgroundImage() As String
        Get
            Return m_backgroundImage
        End Get
        Set(ByVal value As String)
            m_backgroundImage = value
            UpdateBackground()
        End Set
    End Property

    <Category("Appearance"), DefaultValue(GetType(ContentAlignment), "MiddleCenter")> _
    Public Property BackgroundImagePosition() As ContentAlignment
        Get
            Return m_backgroundImagePosition
        End Get
        Set(ByVal value As ContentAlignment)
            m_backgroundImagePosition = value
            UpdateBackground()
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property DefaultContextMenu() As ContextMenuStrip
        Get
            Return m_defaultMenu
        End Get
    End Property

#End Region

#Region " Filling "

    ''' <summary>
    ''' With showFolders, the list shows folder's subfolders and files instead of what it held.
    ''' Otherwise the files of folder and of all its subfolders are added through Items.AddRange
    ''' (so ItemsAdded is raised), in name order, without the folders themselves.
    ''' </summary>
    Public Sub FillExpList(ByVal folder As CShItem, ByVal showFolders As Boolean)
        Dim list As New ArrayList()
        If showFolders Then
            ' Remembered for RefreshList, new folders, and the Filter and ShowHiddenFiles setters.
            m_folder = folder
            ' GetDirectories returns the subfolders already sorted, while GetFiles does not, hence
            ' the Sort below. Folders come before files in the list.
            For Each subFolder As CShItem In folder.GetDirectories()
                If Shown(subFolder) Then list.Add(subFolder)
            Next
            Dim files As ArrayList = folder.GetFiles()
            files.Sort()
            For Each file As CShItem In files
                If Shown(file) Then list.Add(file)
            Next
            BeginUpdate()
            MyBase.Items.Clear()
            ' More than the two symbols means thumbnails of an earlier folder are cached. The list
            ' is emptied and the symbols drawn again, so the FolderKey and FileKey keys exist
            ' again.
            If m_thumbnails.Images.Count > 2 Then
                m_thumbnails.Images.Clear()
                AddImages(m_thumbnails, 96)
            End If
            ' The items are made into one array and added at once inside BeginUpdate, then images,
            ' sort and groups are applied.
            Dim items(list.Count - 1) As ListViewItem
            For i As Integer = 0 To list.Count - 1
                items(i) = MakeItem(DirectCast(list(i), CShItem))
            Next
            MyBase.Items.AddRange(items)
            UpdateImages()
            ' Applies the last chosen sort column, if any, over the folders-then-files order.
            ApplySort()
            EndUpdate()
        Else
            ' Without showFolders, the list's contents and m_folder are kept, and the files found
            ' are appended.
            CollectFiles(folder, list)
            ' CShItem.CompareTo orders these files by display name, then path, so files of the
            ' same name from different subfolders keep a fixed order.
            list.Sort()
            If list.Count > 0 Then Items.AddRange(DirectCast(list.ToArray(GetType(CShItem)), CShItem()))
        End If
    End Sub

    Private Sub CollectFiles(ByVal folder As CShItem, ByVal list As ArrayList)
        For Each file As CShItem In folder.GetFiles()
            If Shown(file) Then list.Add(file)
        Next
        ' Linked folders are not followed, so a link back up cannot loop.
        For Each subFolder As CShItem In folder.GetDirectories()
            ' IsFileSystem leaves out virtual folders such as the computer under the desktop.
            ' Shown drops hidden subfolders when hidden files are off, so their files are not
            ' collected either.
            If subFolder.IsFileSystem AndAlso Not subFolder.IsLink AndAlso Shown(subFolder) Then CollectFiles(subFolder, list)
        Next
    End Sub

    ''' <summary>
    ''' Hidden items only with ShowHiddenFiles; files only when they match Filter.
    ''' </summary>
    Private Function Shown(ByVal item As CShItem) As Boolean
        ' The hidden check applies to folders and files alike; the filter below applies to files
        ' only.
        If item.IsHidden AndAlso Not m_showHiddenFiles Then Return False
        If item.IsFolder OrElse m_filter Is Nothing OrElse m_filter.Length = 0 Then Return True
        ' Both the name and the patterns are lowered, so matching ignores case: "Photo.JPG"
        ' matches "*.jpg".
        Dim name As String = Path.GetFileName(item.Path).ToLowerInvariant()
        For Each pattern As String In m_filter
            pattern = pattern.Trim().ToLowerInvariant()
            ' "*.*" is accepted outright because in Like the dot is literal, so a name without a
            ' dot, such as "readme", would not match it. An empty pattern also lists every file.
            If pattern = "*.*" OrElse pattern = "" OrElse name Like pattern Then Return True
        Next
        Return False
    End Function

    Private Function MakeItem(ByVal cs As CShItem) As ExpListItem
        Dim item As New ExpListItem(cs)
        If cs.IsFolder Then
            ' Every item starts with its symbol; UpdateImages later swaps in thumbnails where they
            ' apply.
            item.ImageKey = FolderKey
        Else
            item.ImageKey = FileKey
        End If
        SetSubItems(item)
        Return item
    End Function

    ''' <summary>
    ''' Used by Items.Add and Items.AddRange. It makes the items, adds them in one update, sorts
    ''' them in, and only then raises ItemsAdded.
    ''' </summary>
    Friend Function AddItems(ByVal items() As CShItem) As ExpListItem()
        Dim added(items.Length - 1) As ExpListItem
        For i As Integer = 0 To items.Length - 1
            added(i) = MakeItem(items(i))
        Next
        BeginUpdate()
        MyBase.Items.AddRange(added)
        UpdateImages()
        ApplySort()
        EndUpdate()
        ' Raised after EndUpdate, so handlers see the items already sorted in; the argument lists
        ' them in the order they were given.
        RaiseEvent ItemsAdded(Me, New ExpListItemsAddedEventArgs(added))
        Return added
    End Function

    ''' <summary>
    ''' Lists the folder anew, keeping the selection; a list without a folder drops the items
    ''' whose files are gone and updates the others.
    ''' </summary>
    Public Sub RefreshList()
        If m_folder IsNot Nothing Then
            Dim selected As New ArrayList()
            ' The selection is remembered by path, since FillExpList replaces every item object.
            For Each item As ExpListItem In SelectedItems
                selected.Add(item.CShItem.Path)
            Next
            FillExpList(m_folder, True)
            For Each item As ExpListItem In Items
                ' Paths are matched with exact, case-sensitive string comparison.
                If selected.Contains(item.CShItem.Path) Then item.Selected = True
            Next
        Else
            ' Without a folder, the items are kept and checked one by one against the file system.
            BeginUpdate()
            For Each item As ExpListItem In Items
                ' A new CShItem reads the file system again, so size and dates in the subitems
                ' become current.
                Dim fresh As New CShItem(item.CShItem.Path)
                If fresh.Exists Then
                    item.CShItem = fresh
                    SetSubItems(item)
                Else
                    ' Removing here does not disturb the loop, because Items enumerates a copy.
                    MyBase.Items.Remove(item)
                End If
            Next
            UpdateImages()
            EndUpdate()
        End If
    End Sub

    Private Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The combo has no selection right after BuildCombo clears it; the list is then left as it
        ' is.
        If m_combo.SelectedItem Is Nothing Then Exit Sub
        FillExpList(m_combo.SelectedItem.CShItem, True)
        RaiseEvent SelectedFolderChanged(Me, EventArgs.Empty)
    End Sub

#End Region

#Region " Columns and texts "

    Private Function GetString(ByVal name As String) As String
        Dim culture As CultureInfo = CultureInfo.CurrentUICulture
        ' English and Deutsch force their resources; any other value follows the UI culture.
        If m_language = ImageViewer.Language.English Then culture = New CultureInfo("en")
        If m_language = ImageViewer.Language.Deutsch Then culture = New CultureInfo("de")
        Return My.Resources.ControlStrings.ResourceManager.GetString(name, culture)
    End Function

    Private Function FormatCulture() As CultureInfo
        If m_language = ImageViewer.Language.English Then Return New CultureInfo("en")
        If m_language = ImageViewer.Language.Deutsch Then Return New CultureInfo("de")
        ' Numbers and dates use CurrentCulture, whereas GetString uses CurrentUICulture, and the
        ' two can differ.
        Return CultureInfo.CurrentCulture
    End Function

    Private Function ColumnText(ByVal item As CShItem, ByVal type As ExpListColumnType) As String
        Select Case type
            Case ExpListColumnType.Name
                Return item.DisplayName
            Case ExpListColumnType.Size
                If item.IsFolder Then Return ""
                ' Rounded up to whole kilobytes: 1,500 bytes gives 1.46, shown as "2 KB", and an
                ' empty file shows "0 KB". Group separators follow the chosen culture.
                Return Math.Ceiling(item.Size / 1024.0).ToString("N0", FormatCulture()) & " KB"
            Case ExpListColumnType.Type
                If item.IsFolder Then Return GetString("FileFolder")
                ' The resource text is a format into which the upper-case extension is inserted,
                ' e.g. "JPG" for "a.jpg". For a file without extension the inserted text is empty,
                ' and the Trim removes spaces and dashes left at either end.
                Return String.Format(GetString("FileType"), Path.GetExtension(item.Path).TrimStart("."c).ToUpperInvariant()).Trim(" "c, "-"c)
            Case ExpListColumnType.Modified
                ' Virtual folders and missing files report Date.MinValue, which is shown as an
                ' empty cell.
                If item.LastWriteTime = Date.MinValue Then Return ""
                Return item.LastWriteTime.ToString("g", FormatCulture())
            Case ExpListColumnType.Created
                If item.CreationTime = Date.MinValue Then Return ""
                Return item.CreationTime.ToString("g", FormatCulture())
            Case ExpListColumnType.Path
                ' Virtual folders and web folders show an empty Path cell.
                If item.IsFileSystem Then Return item.Path
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The first shown column holds the item text, the name; each other one a subitem.
    ''' </summary>
    Private Sub SetSubItems(ByVal item As ExpListItem)
        ' Subitem 0 is the item text itself and stays. The rest are rebuilt, so subitem i lines up
        ' with base column i after columns are shown or hidden.
        Do While item.SubItems.Count > 1
            item.SubItems.RemoveAt(1)
        Loop
        For i As Integer = 1 To MyBase.Columns.Count - 1
            Dim column As ExpListColumn = TryCast(MyBase.Columns(i), ExpListColumn)
            If column Is Nothing Then
                ' A header that is not an ExpListColumn gets an empty cell, keeping the later
                ' cells in place.
                item.SubItems.Add("")
            Else
                item.SubItems.Add(ColumnText(item.CShItem, column.ColumnType))
            End If
        Next
    End Sub

    Friend Sub ShowColumn(ByVal column As ExpListColumn)
        ' The column is appended at the end, and every item then gets its subitems rebuilt to
        ' match.
        MyBase.Columns.Add(column)
        ColumnsChanged()
    End Sub

    ''' <summary>
    ''' The Name column stays: the list shows the item text in the first column.
    ''' </summary>
    Friend Sub HideColumn(ByVal column As ExpListColumn)
        If column.ColumnType = ExpListColumnType.Name Then Exit Sub
        MyBase.Columns.Remove(column)
        ' Hiding the sort column drops the sort and recomputes the groups; the current item order
        ' stays as it is.
        If column Is m_sortColumn Then
            m_sortColumn = Nothing
            ApplyGroups()
        End If
        ColumnsChanged()
    End Sub

    ''' <summary>
    ''' Called after every change of shown columns or language; it rebuilds every subitem in one
    ''' update.
    ''' </summary>
    Friend Sub ColumnsChanged()
        BeginUpdate()
        For Each item As ExpListItem In Items
            SetSubItems(item)
        Next
        EndUpdate()
    End Sub

    Private Sub ApplyLanguage()
        For Each column As ExpListColumn In m_allColumns
            ' Built-in types before CustomText in the enum take their header from the resource
            ' string named after the member, e.g. "Size". None and custom columns keep their own
            ' text.
            If column.ColumnType <> ExpListColumnType.None AndAlso column.ColumnType < ExpListColumnType.CustomText Then
                column.Text = GetString(column.ColumnType.ToString())
            End If
        Next
        For Each item As ToolStripMenuItem In columnContextMenu.Items
            ' Column menu items take the header text just set above.
            item.Text = DirectCast(item.Tag, ExpListColumn).Text
        Next
        mnuView.Text = GetString("View")
        Dim names() As String = {"Icons", "List", "Details", "Thumbnails", "Tiles"}
        For i As Integer = 0 To names.Length - 1
            ' Index i here matches the view order the constructor used for mnuView.
            mnuView.DropDownItems(i).Text = GetString(names(i))
        Next
        mnuSortBy.Text = GetString("SortBy")
        mnuColumns.Text = GetString("Columns")
        mnuNewFolder.Text = GetString("New")
        mnuRename.Text = GetString("Rename")
        mnuRefresh.Text = GetString("Refresh")
        ColumnsChanged()
    End Sub

#End Region

#Region " Sorting and grouping "

    Public Sub SortByColumn(ByVal column As ExpListColumn, ByVal order As SortOrder)
        ' One argument object serves both events.
        Dim e As New ExpListSortEventArgs(column, order)
        RaiseEvent BeforeSort(Me, e)
        m_sortColumn = column
        m_sortOrder = order
        BeginUpdate()
        ' With Nothing as the column, ApplySort returns at once, so only the recorded sort state
        ' changes.
        ApplySort()
        EndUpdate()
        RaiseEvent AfterSort(Me, e)
    End Sub

    Private Sub ApplySort()
        If m_sortColumn Is Nothing Then Exit Sub
        ' The items are sorted as a copied array and put back, rather than through
        ' ListViewItemSorter.
        Dim items(MyBase.Items.Count - 1) As ListViewItem
        MyBase.Items.CopyTo(items, 0)
        ' Taken before Clear, which loses the selection; the snapshot is used to select the same
        ' items again afterwards.
        Dim selected As SelectedExpListItemCollection = SelectedItems
        Array.Sort(items, New ItemComparer(m_sortColumn, m_sortOrder))
        MyBase.Items.Clear()
        MyBase.Items.AddRange(items)
        For Each item As ExpListItem In selected
            item.Selected = True
        Next
        ' Groups are reassigned after each sort; their order follows the first item of each group
        ' in sorted order.
        ApplyGroups()
    End Sub

    Private Sub ApplyGroups()
        MyBase.Groups.Clear()
        ' Groups show only with Grouped on and a sort column set.
        ShowGroups = m_grouped AndAlso m_sortColumn IsNot Nothing
        If Not ShowGroups Then Exit Sub
        For Each item As ExpListItem In Items
            Dim e As New ExpListGroupEventArgs(item, m_sortColumn, GroupName(item))
            RaiseEvent Group(Me, e)
            ' The string indexer gives Nothing for a missing key, and the group is then made with
            ' the name as both key and header. Items with equal names therefore share one group.
            Dim group As ListViewGroup = MyBase.Groups(e.GroupName)
            If group Is Nothing Then group = MyBase.Groups.Add(e.GroupName, e.GroupName)
            item.Group = group
        Next
    End Sub

    ''' <summary>
    ''' Names by first letter, sizes by range, dates by day, other columns by their text.
    ''' </summary>
    Private Function GroupName(ByVal item As ExpListItem) As String
        Dim cs As CShItem = item.CShItem
        Select Case m_sortColumn.ColumnType
            Case ExpListColumnType.Name
                ' Upper case of the first character, so "apple" and "Apple" both go under "A".
                Return cs.DisplayName.Substring(0, 1).ToUpper()
            Case ExpListColumnType.Size
                If cs.IsFolder Then Return GetString("FileFolder")
                ' 10240 bytes is 10 KB, 102400 is 100 KB, 1048576 is 1 MB and 16777216 is 16 MB.
                ' For example, a 50,000-byte file goes to "10 - 100 KB".
                If cs.Size < 10240 Then Return "0 - 10 KB"
                If cs.Size < 102400 Then Return "10 - 100 KB"
                If cs.Size < 1048576 Then Return "100 KB - 1 MB"
                If cs.Size < 16777216 Then Return "1 - 16 MB"
                Return "> 16 MB"
            Case ExpListColumnType.Modified
                ' Grouped by day in the short date format of the chosen culture, so all items
                ' changed on the same day share a group.
                Return cs.LastWriteTime.ToString("d", FormatCulture())
            Case ExpListColumnType.Created
                Return cs.CreationTime.ToString("d", FormatCulture())
        End Select
        ' Other columns, such as Type, Path and custom ones, use the text shown in their cell;
        ' column 0 is Name and is handled above.
        If m_sortColumn.Index > 0 AndAlso m_sortColumn.Index < item.SubItems.Count Then Return item.SubItems(m_sortColumn.Index).Text
        ' A hidden column has no cell, so the text is computed instead; custom types give "" here.
        Return ColumnText(cs, m_sortColumn.ColumnType)
    End Function

    Protected Overrides Sub OnColumnClick(ByVal e As ColumnClickEventArgs)
        MyBase.OnColumnClick(e)
        ' e.Column indexes the base columns. A header that is not an ExpListColumn gives Nothing,
        ' which ToggleSort ignores.
        ToggleSort(TryCast(MyBase.Columns(e.Column), ExpListColumn))
    End Sub

    ''' <summary>
    ''' Sorts ascending by a new column, and flips the order for the sort column.
    ''' </summary>
    Private Sub ToggleSort(ByVal column As ExpListColumn)
        If Not m_sortable OrElse column Is Nothing Then Exit Sub
        ' A first click on Size sorts ascending, a second descending, and a third ascending again;
        ' a click on another column starts ascending.
        If column Is m_sortColumn AndAlso m_sortOrder = SortOrder.Ascending Then
            SortByColumn(column, SortOrder.Descending)
        Else
            SortByColumn(column, SortOrder.Ascending)
        End If
    End Sub

#End Region

#Region " Images "

    ''' <summary>
    ''' In Thumbnail view image files show a picture of themselves; other items their symbol.
    ''' </summary>
    Private Sub UpdateImages()
        ' Runs over every item after each fill, add, view change and refresh. A thumbnail once
        ' made is kept under its path and reused.
        For Each item As ExpListItem In Items
            Dim key As String = FileKey
            If item.CShItem.IsFolder Then key = FolderKey
            ' Only files whose extension is in ImageExtensions get a thumbnail, and only in
            ' Thumbnail view; in other views items return to their symbols.
            If m_view = ExpListView.Thumbnail AndAlso key = FileKey AndAlso _
                Array.IndexOf(ImageExtensions, Path.GetExtension(item.CShItem.Path).ToLowerInvariant()) >= 0 Then
                If Not m_thumbnails.Images.ContainsKey(item.CShItem.Path) Then
                    Dim thumbnail As Image = MakeThumbnail(item.CShItem.Path, m_thumbnails.ImageSize.Width)
                    If thumbnail IsNot Nothing Then m_thumbnails.Images.Add(item.CShItem.Path, thumbnail)
                End If
                ' When the picture could not be made, the item keeps the file symbol.
                If m_thumbnails.Images.ContainsKey(item.CShItem.Path) Then key = item.CShItem.Path
            End If
            item.ImageKey = key
        Next
    End Sub

    ''' <summary>
    ''' The picture scaled to fit a square of the given size, centred; Nothing when the file is
    ''' not a readable image.
    ''' </summary>
    Private Shared Function MakeThumbnail(ByVal file As String, ByVal size As Integer) As Image
        Try
            ' The file is read into memory first, so Image.FromStream does not hold the file open,
            ' and the stream lives as long as the image needs it.
            Using stream As New MemoryStream(IO.File.ReadAllBytes(file))
                Using source As Image = Image.FromStream(stream)
                    ' The scale never exceeds 1, so small pictures are not enlarged. A 400 by 200
                    ' picture in 96 pixels gets scale 0.24 and becomes 96 by 48, drawn at (0, 24).
                    ' A 50 by 30 picture keeps its size and is drawn at (23, 33).
                    Dim scale As Double = Math.Min(1.0, Math.Min(size / source.Width, size / source.Height))
                    ' Math.Max keeps a very thin picture at least one pixel wide or high.
                    Dim width As Integer = Math.Max(1, CInt(source.Width * scale))
                    Dim height As Integer = Math.Max(1, CInt(source.Height * scale))
                    Dim thumbnail As New Bitmap(size, size)
                    Using g As Graphics = Graphics.FromImage(thumbnail)
                        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                        g.DrawImage(source, (size - width) \ 2, (size - height) \ 2, width, height)
                        ' The frame is drawn at size - 1, so it stays inside the bitmap.
                        g.DrawRectangle(Pens.Silver, 0, 0, size - 1, size - 1)
                    End Using
                    Return thumbnail
                End Using
            End Using
        Catch ex As ArgumentException
            Return Nothing
        Catch ex As IOException
            Return Nothing
        Catch ex As OutOfMemoryException
            ' GDI+ reports some unreadable image formats this way.
            Return Nothing
        End Try
    End Function

    Private Sub UpdateBackground()
        ' The old picture is detached before it is disposed, so the ListView never holds a
        ' disposed image.
        Dim old As Image = MyBase.BackgroundImage
        MyBase.BackgroundImage = Nothing
        If old IsNot Nothing Then old.Dispose()
        ' An empty path, a missing file or a control with no client area leaves no background.
        If m_backgroundImage = "" OrElse Not IO.File.Exists(m_backgroundImage) OrElse ClientSize.Width <= 0 OrElse ClientSize.Height <= 0 Then Exit Sub
        Try
            Using stream As New MemoryStream(IO.File.ReadAllBytes(m_backgroundImage))
                Using source As Image = Image.FromStream(stream)
                    ' The canvas has the size of the client area, which is why OnResize builds it
                    ' again. The picture keeps its own size and is not scaled.
                    Dim canvas As New Bitmap(ClientSize.Width, ClientSize.Height)
                    Dim x As Integer = 0
                    Dim y As Integer = 0
                    ' ContentAlignment values are single bits, so each test below matches one
                    ' column or row of positions; left and top keep 0.
                    Dim position As Integer = m_backgroundImagePosition
                    If (position And (ContentAlignment.TopCenter Or ContentAlignment.MiddleCenter Or ContentAlignment.BottomCenter)) <> 0 Then x = (canvas.Width - source.Width) \ 2
                    If (position And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then x = canvas.Width - source.Width
                    ' A 100 by 50 picture at MiddleCenter on a 300 by 200 canvas is drawn at (100,
                    ' 75). A picture larger than the canvas gets a negative offset and is cut off.
                    If (position And (ContentAlignment.MiddleLeft Or ContentAlignment.MiddleCenter Or ContentAlignment.MiddleRight)) <> 0 Then y = (canvas.Height - source.Height) \ 2
                    If (position And (ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)) <> 0 Then y = canvas.Height - source.Height
                    Using g As Graphics = Graphics.FromImage(canvas)
                        ' The canvas is filled with BackColor first, so the area around the
                        ' picture matches the list.
                        g.Clear(BackColor)
                        g.DrawImage(source, x, y, source.Width, source.Height)
                    End Using
                    MyBase.BackgroundImage = canvas
                End Using
            End Using
        Catch ex As ArgumentException
            ' Not an image: no background.
        End Try
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        ' The background is rebuilt only when one is set.
        If m_backgroundImage <> "" Then UpdateBackground()
    End Sub

#End Region

#Region " Activation, new folders, renaming "

    ''' <summary>
    ''' Raises FileActivate for each selected file (starting it with FileOpenOnActivate) and
    ''' FolderActivate for the first selected folder (opening it with FolderOpenOnActivate).
    ''' </summary>
    Protected Overrides Sub OnItemActivate(ByVal e As EventArgs)
        MyBase.OnItemActivate(e)
        Dim folder As CShItem = Nothing
        ' SelectedItems is a snapshot, so handlers that change the selection or the list do not
        ' upset this loop.
        For Each item As ExpListItem In SelectedItems
            If item.CShItem.IsFolder Then
                ' Only the first selected folder in list order is opened; further selected folders
                ' are ignored.
                If folder Is Nothing Then folder = item.CShItem
            Else
                ' FileActivate is raised before the file is started, for each file, whether or not
                ' FileOpenOnActivate is set.
                RaiseEvent FileActivate(Me, New ExpListItemEventArgs(item.CShItem))
                If m_fileOpenOnActivate Then
                    Try
                        Dim start As New ProcessStartInfo(item.CShItem.Path)
                        ' Shell execute lets the system open the file with its associated program.
                        ' A file with none raises Win32Exception, which is shown as a warning.
                        start.UseShellExecute = True
                        Process.Start(start)
                    Catch ex As Win32Exception
                        MessageBox.Show(ex.Message, item.CShItem.DisplayName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                End If
            End If
        Next
        If folder IsNot Nothing Then
            RaiseEvent FolderActivate(Me, New ExpListItemEventArgs(folder))
            If m_folderOpenOnActivate Then
                If m_combo IsNot Nothing Then
                    ' The combo lists and selects the folder, and its SelectedIndexChanged handler
                    ' then refills this list and raises SelectedFolderChanged.
                    m_combo.SelectFolder(folder)
                Else
                    FillExpList(folder, True)
                    RaiseEvent SelectedFolderChanged(Me, EventArgs.Empty)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes a folder named like "New Folder" (numbered when taken) in the listed folder,
    ''' raises NewFolder and starts renaming it.
    ''' </summary>
    Public Sub CreateNewFolder()
        ' Folders are made only in a real folder being listed: not in virtual folders, and not
        ' when the list holds loose items.
        If Not m_allowNewFolders OrElse m_folder Is Nothing OrElse Not m_folder.IsFileSystem Then Exit Sub
        Dim baseName As String = GetString("New")
        Dim newPath As String = Path.Combine(m_folder.Path, baseName)
        Dim number As Integer = 2
        ' Files count too, so a file with the base name also forces a number. When the base name
        ' and " (2)" are both taken, the folder gets " (3)".
        Do While Directory.Exists(newPath) OrElse IO.File.Exists(newPath)
            newPath = Path.Combine(m_folder.Path, baseName & " (" & number & ")")
            number += 1
        Loop
        Try
            Directory.CreateDirectory(newPath)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            MessageBox.Show(ex.Message, baseName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        Dim item As ExpListItem = MakeItem(New CShItem(newPath))
        ' Appended at the end without ApplySort, and without raising ItemsAdded.
        MyBase.Items.Add(item)
        UpdateImages()
        RaiseEvent NewFolder(Me, New ExpListItemEventArgs(item.CShItem))
        MyBase.SelectedItems.Clear()
        item.Selected = True
        item.Focused = True
        ' Scrolling into view and label editing need a window handle, so both are skipped before
        ' the control has one.
        If IsHandleCreated Then
            item.EnsureVisible()
            ' The edit ends in OnAfterLabelEdit, which renames the new folder on disk.
            If m_allowRename AndAlso LabelEdit Then item.BeginEdit()
        End If
    End Sub

    Protected Overrides Sub OnBeforeLabelEdit(ByVal e As LabelEditEventArgs)
        Dim item As ExpListItem = TryCast(MyBase.Items(e.Item), ExpListItem)
        ' Drive roots have the virtual computer as parent and virtual folders have no path, so
        ' neither can be renamed.
        If Not m_allowRename OrElse item Is Nothing OrElse Not item.CShItem.IsFileSystem OrElse item.CShItem.Parent Is Nothing _
            OrElse Not item.CShItem.Parent.IsFileSystem Then
            e.CancelEdit = True
        End If
        MyBase.OnBeforeLabelEdit(e)
    End Sub

    ''' <summary>
    ''' Renames the file or folder on disk; the edit is undone when that fails.
    ''' </summary>
    Protected Overrides Sub OnAfterLabelEdit(ByVal e As LabelEditEventArgs)
        MyBase.OnAfterLabelEdit(e)
        ' e.Label is Nothing when the user cancels the edit or leaves the text unchanged.
        If e.CancelEdit OrElse String.IsNullOrEmpty(e.Label) Then Exit Sub
        Dim item As ExpListItem = DirectCast(MyBase.Items(e.Item), ExpListItem)
        ' The new name stays in the same folder; only the last part of the path changes.
        Dim newPath As String = Path.Combine(Path.GetDirectoryName(item.CShItem.Path), e.Label)
        Try
            If item.CShItem.IsFolder Then
                Directory.Move(item.CShItem.Path, newPath)
            Else
                IO.File.Move(item.CShItem.Path, newPath)
            End If
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
            ' Cancelling puts the old text back in the item.
            e.CancelEdit = True
            MessageBox.Show(ex.Message, item.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        ' A new CShItem points at the new path. The subitems are rebuilt because the type and path
        ' can change with the name.
        item.CShItem = New CShItem(newPath)
        SetSubItems(item)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' F2 starts renaming the focused item, and F5 lists everything anew.
        If e.KeyCode = Keys.F2 AndAlso FocusedItem IsNot Nothing AndAlso LabelEdit Then FocusedItem.BeginEdit()
        If e.KeyCode = Keys.F5 Then RefreshList()
    End Sub

#End Region

#Region " Drag and drop "

    ''' <summary>
    ''' Selected files and folders are dragged as a file drop.
    ''' </summary>
    Protected Overrides Sub OnItemDrag(ByVal e As ItemDragEventArgs)
        MyBase.OnItemDrag(e)
        Dim paths As New ArrayList()
        For Each item As ExpListItem In SelectedItems
            ' Virtual folders and web folders have no file path and are left out.
            If item.CShItem.IsFileSystem Then paths.Add(item.CShItem.Path)
        Next
        If paths.Count > 0 Then
            ' Copy is the only effect offered, so a drop target cannot move the files away.
            DoDragDrop(New DataObject(DataFormats.FileDrop, paths.ToArray(GetType(String))), DragDropEffects.Copy)
        End If
    End Sub

    Protected Overrides Sub OnDragEnter(ByVal e As DragEventArgs)
        MyBase.OnDragEnter(e)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only file drops are accepted, and only as a copy.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Dropped files and folders are added to Items.
    ''' </summary>
    Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
        MyBase.OnDragDrop(e)
        ' The FileDrop format holds a string array of paths; anything else ends here.
        Dim paths() As String = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If paths Is Nothing Then Exit Sub
        Dim dropped As New ArrayList()
        For Each dropPath As String In paths
            Dim item As New CShItem(dropPath)
            ' Paths that no longer exist are skipped.
            If item.Exists Then dropped.Add(item)
        Next
        ' Goes through Items.AddRange, so the dropped items are sorted in and ItemsAdded is
        ' raised.
        If dropped.Count > 0 Then Items.AddRange(DirectCast(dropped.ToArray(GetType(CShItem)), CShItem()))
    End Sub

#End Region

#Region " Menus "

    Private Sub DefaultMenu_Opening(ByVal sender As Object, ByVal e As CancelEventArgs)
        For Each item As ToolStripMenuItem In mnuView.DropDownItems
            ' Ticks the current view, compared with m_view rather than the base View, so Thumbnail
            ' is told apart from LargeIcon.
            item.Checked = CType(item.Tag, ExpListView) = m_view
        Next
        mnuSortBy.Enabled = m_sortable
        ' Rebuilt on every opening from the shown columns, so hidden columns are not offered and
        ' the current sort column is ticked.
        mnuSortBy.DropDownItems.Clear()
        For Each column As ExpListColumn In Columns
            Dim item As New ToolStripMenuItem(column.Text)
            item.Tag = column
            item.Checked = column Is m_sortColumn
            AddHandler item.Click, AddressOf SortMenuItem_Click
            mnuSortBy.DropDownItems.Add(item)
        Next
        mnuColumns.Enabled = m_allowColumnChanges
        ' Uses the same conditions that CreateNewFolder checks itself.
        mnuNewFolder.Enabled = m_allowNewFolders AndAlso m_folder IsNot Nothing AndAlso m_folder.IsFileSystem
        ' Renaming needs LabelEdit as well as AllowRename, and a focused item.
        mnuRename.Enabled = m_allowRename AndAlso LabelEdit AndAlso FocusedItem IsNot Nothing
    End Sub

    Private Sub ColumnMenu_Opening(ByVal sender As Object, ByVal e As CancelEventArgs)
        For Each item As ToolStripMenuItem In columnContextMenu.Items
            Dim column As ExpListColumn = DirectCast(item.Tag, ExpListColumn)
            item.Checked = column.Visible
            ' Name cannot be hidden, matching HideColumn.
            item.Enabled = m_allowColumnChanges AndAlso column.ColumnType <> ExpListColumnType.Name
        Next
    End Sub

    Private Sub ColumnMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim column As ExpListColumn = DirectCast(DirectCast(sender, ToolStripItem).Tag, ExpListColumn)
        ' The column's Visible property does the showing or hiding.
        If m_allowColumnChanges Then column.Visible = Not column.Visible
    End Sub

    Private Sub ViewMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Goes through the View property, so the image lists and thumbnails follow.
        View = CType(DirectCast(sender, ToolStripItem).Tag, ExpListView)
    End Sub

    Private Sub SortMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ToggleSort(DirectCast(DirectCast(sender, ToolStripItem).Tag, ExpListColumn))
    End Sub

    Private Sub NewFolderMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        CreateNewFolder()
    End Sub

    Private Sub RenameMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Renames the focused item only, not every selected one.
        If FocusedItem IsNot Nothing Then FocusedItem.BeginEdit()
    End Sub

    Private Sub RefreshMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        RefreshList()
    End Sub

#End Region

End Class
