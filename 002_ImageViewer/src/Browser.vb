' A composite folder browser that wraps a folder combo (expCB) and a file list (expLV) behind one
' surface, adding a toolbar, a view menu, Back/Forward history and state persistence. Most public
' properties and events pass straight through to the inner controls, so callers configure and
' observe them without touching them directly. Every combo selection change goes through
' expCB_SelectedIndexChanged, which records history unless m_navigate is set by Back or Foward,
' then refreshes the enabled state of the toolbar buttons. SaveState and LoadState write and
' restore the view, columns, selected folder, size and sorting to a DataSet (optionally as XML) or
' a registry key.
Option Strict On
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Xml, System.IO
Imports Microsoft.Win32

<ClassInterface(ClassInterfaceType.None), _
DefaultProperty("SelectedItems"), _
DefaultEvent("SelectedFolderChanged")> _
Public Class Browser

#Region " Private variables "

    Private m_sortColumn As ExpListColumn
    ''' <summary>
    ''' Visit history in order; while it is maintained, its last entry is the folder currently
    ''' selected, so Back needs at least two entries to have somewhere to go.
    ''' </summary>
    Private m_backList As New ArrayList()
    ''' <summary>
    ''' Folders left by Back, used as a stack: the last entry is the one Foward returns to. Any
    ''' selection change not made by Back or Foward empties it.
    ''' </summary>
    Private m_fowardList As New ArrayList()
    ''' <summary>
    ''' True only while Back or Foward is changing the combo selection, so the SelectedIndexChanged
    ''' handler does not push that change onto the history.
    ''' </summary>
    Private m_navigate As Boolean = False
    ''' <summary>
    ''' The value last applied through the Language property; the setter compares against it and
    ''' does nothing when the value is unchanged.
    ''' </summary>
    Private m_language As Language = ImageViewer.Language.OperatingSystem

#End Region

#Region " New "

    ''' <summary>
    ''' Images are assigned after InitializeComponent because the buttons and menu items only exist
    ''' once it has run; SetLanguage then fills in tooltips and menu captions from the current UI
    ''' culture.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        btnBack.Image = My.Resources.Images.back
        btnFoward.Image = My.Resources.Images.foward
        btnNew.Image = My.Resources.Images.newFolder
        btnUpOne.Image = My.Resources.Images.upOne
        btnView.Image = My.Resources.Images.viewMenu
        mnuIcons.Image = My.Resources.Images.large_icon
        mnuTiles.Image = My.Resources.Images.tiles
        mnuThumbnails.Image = My.Resources.Images.thumbnails
        mnuDetails.Image = My.Resources.Images.details
        mnuList.Image = My.Resources.Images.list
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Reads every caption from the resource strings, so it must run after Thread.CurrentUICulture
    ''' has been set for the new strings to be the localized ones; the Language setter relies on
    ''' this order.
    ''' </summary>
    Private Sub SetLanguage()
        tTip.SetToolTip(btnBack, My.Resources.ControlStrings.Back)
        tTip.SetToolTip(btnFoward, My.Resources.ControlStrings.Foward)
        tTip.SetToolTip(btnUpOne, My.Resources.ControlStrings.UpOne)
        tTip.SetToolTip(btnNew, My.Resources.ControlStrings._New)
        tTip.SetToolTip(btnView, My.Resources.ControlStrings.View)
        mnuDetails.Text = My.Resources.ControlStrings.Details
        mnuList.Text = My.Resources.ControlStrings.List
        mnuIcons.Text = My.Resources.ControlStrings.Icons
        mnuThumbnails.Text = My.Resources.ControlStrings.Thumbnails
        mnuTiles.Text = My.Resources.ControlStrings.Tiles
    End Sub

#End Region

#Region " Context Menu "

    ''' <summary>
    ''' BeginUpdate and EndUpdate bracket the view switch so the list repaints once instead of for
    ''' each step of the change. The other view menu handlers follow the same pattern.
    ''' </summary>
    Private Sub mnuIcons_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIcons.Click
        expLV.BeginUpdate()
        expLV.View = ExpListView.LargeIcon
        expLV.EndUpdate()
    End Sub

    Private Sub mnuList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuList.Click
        expLV.BeginUpdate()
        expLV.View = ExpListView.List
        expLV.EndUpdate()
    End Sub

    Private Sub mnuDetails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDetails.Click
        expLV.BeginUpdate()
        expLV.View = ExpListView.Details
        expLV.EndUpdate()
    End Sub

    Private Sub mnuThumbnails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuThumbnails.Click
        expLV.BeginUpdate()
        expLV.View = ExpListView.Thumbnail
        expLV.EndUpdate()
    End Sub

    Private Sub mnuTiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTiles.Click
        expLV.BeginUpdate()
        ' Goes through the View property of this control, which assigns expLV.View, so the effect
        ' matches the other handlers.
        Me.View = ExpListView.Tile
        expLV.EndUpdate()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        expLV.CreateNewFolder()
    End Sub

    ''' <summary>
    ''' The location is in btnView's own coordinates, so the menu opens at the button's left edge,
    ''' offset downward by the button's Top plus its Height.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnView.Click
        viewMenu.Show(btnView, New Point(0, btnView.Top + btnView.Height))
    End Sub

    ''' <summary>
    ''' All checks are cleared first so that exactly one item reflects the current view; for
    ''' SmallIcon, which has no menu item, none stays checked.
    ''' </summary>
    Private Sub viewMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles viewMenu.Opening
        mnuDetails.Checked = False
        mnuIcons.Checked = False
        mnuList.Checked = False
        mnuThumbnails.Checked = False
        mnuTiles.Checked = False
        Select Case expLV.View
            Case ExpListView.Details
                mnuDetails.Checked = True
            Case ExpListView.LargeIcon
                mnuIcons.Checked = True
            Case ExpListView.List
                mnuList.Checked = True
            Case ExpListView.Thumbnail
                mnuThumbnails.Checked = True
            Case ExpListView.Tile
                mnuTiles.Checked = True
        End Select
    End Sub

#End Region

#Region " Public Properties "

#Region " ExpCombo "

#Region " Shadowed "

    ''' <summary>
    ''' The shadowed properties hand out the inner controls' live collections and selections, so
    ''' changes made through them act directly on expCB or expLV.
    ''' </summary>
    <Browsable(False)> _
    Public Shadows ReadOnly Property ExpComboItems() As ComboBox.ObjectCollection
        Get
            Return expCB.Items
        End Get
    End Property

    <Browsable(False), DefaultValue(CType((Nothing), String))> _
    Public Shadows Property SelectedComboItem() As ExpComboItem
        Get
            Return expCB.SelectedItem
        End Get
        Set(ByVal value As ExpComboItem)
            expCB.SelectedItem = value
        End Set
    End Property

    <Browsable(False), DefaultValue(-1)> _
    Public Shadows Property SelectedComboIndex() As Integer
        Get
            Return expCB.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            expCB.SelectedIndex = value
        End Set
    End Property

#End Region

#Region " New "

    ''' <summary>
    ''' Changing the root rebuilds what the combo offers, so the old history no longer points at
    ''' reachable items.
    ''' </summary>
    <Category("ExpCombo"), Description("Root Directory for the ExpCombo."), DefaultValue(GetType(ExpTree.StartDir), "None")> _
    Public Property RootDirectory() As ExpTree.StartDir
        Get
            Return expCB.RootDirectory
        End Get
        Set(ByVal value As ExpTree.StartDir)
            expCB.RootDirectory = value
            ' History lists are replaced and the buttons refreshed before the list is emptied, so
            ' Back and Forward are disabled until the user navigates again.
            m_backList = New ArrayList()
            m_fowardList = New ArrayList()
            CheckButtons()
            expLV.Items.Clear()
        End Set
    End Property

    <Category("ExpCombo"), Description("Startup Directory for the ExpCombo."), DefaultValue(GetType(ExpTree.StartDir), "None")> _
    Public Property StartUpDirectory() As ExpTree.StartDir
        Get
            Return expCB.StartUpDirectory
        End Get
        Set(ByVal value As ExpTree.StartDir)
            expCB.StartUpDirectory = value
        End Set
    End Property

    <Category("ExpCombo"), Description("Maximum number of drop-down items shown in the ExpCombo."), DefaultValue(14)> _
    Public Property MaxComboDropDownItems() As Integer
        Get
            Return expCB.MaxDropDownItems
        End Get
        Set(ByVal value As Integer)
            expCB.MaxDropDownItems = value
        End Set
    End Property

    <Category("ExpCombo"), Description("ExpCombo Item Height."), DefaultValue(18)> _
    Public Property ComboItemHeight() As Integer
        Get
            Return expCB.ItemHeight
        End Get
        Set(ByVal value As Integer)
            expCB.ItemHeight = value
        End Set
    End Property

    <Category("ExpCombo"), Description("Whether to show the full path in the ExpCombo edit area."), _
    DefaultValue(False)> _
    Public Property DisplayPath() As Boolean
        Get
            Return expCB.DisplayPath
        End Get
        Set(ByVal value As Boolean)
            expCB.DisplayPath = value
        End Set
    End Property

    <Category("Behavior"), Description("The Style of the ExpCombo."), DefaultValue(GetType(ExpComboStyle), "CurrentFolder")> _
    Public Property Style() As ExpComboStyle
        Get
            Return expCB.Style
        End Get
        Set(ByVal value As ExpComboStyle)
            expCB.Style = value
        End Set
    End Property

    <Category("Appearance"), Description("The Offset size for the folder heirachy."), DefaultValue(10)> _
    Public Property Offset() As Integer
        Get
            Return expCB.Offset
        End Get
        Set(ByVal value As Integer)
            expCB.Offset = value
        End Set
    End Property

#End Region

#End Region

#Region " ExpList "

#Region " Shadowed "

    <Browsable(False)> _
    Public Shadows ReadOnly Property ExpListItems() As ExpList.ExpListItemCollection
        Get
            Return expLV.Items
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property SelectedListItems() As ExpList.SelectedExpListItemCollection
        Get
            Return expLV.SelectedItems
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property SelectedListIndicies() As ListView.SelectedIndexCollection
        Get
            Return expLV.SelectedIndices
        End Get
    End Property

    <Category("Behavior"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Editor(GetType(System.ComponentModel.Design.CollectionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Shadows ReadOnly Property Columns() As ExpList.ExpListColumnCollection
        Get
            Return expLV.Columns
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property ExpListGroups() As ListViewGroupCollection
        Get
            Return expLV.Groups
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property SortOrder() As SortOrder
        Get
            Return expLV.SortOrder
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property SortColumn() As ExpListColumn
        Get
            Return expLV.SortColumn
        End Get
    End Property

    <Browsable(False), DefaultValue(False)> _
    Public Shadows Property Grouped() As Boolean
        Get
            Return expLV.Grouped
        End Get
        Set(ByVal value As Boolean)
            expLV.Grouped = value
        End Set
    End Property

#End Region

#Region " New "

    <Category("ExpList"), Description("Open files in ExpList when activated."), DefaultValue(True)> _
    Public Property FileOpenOnActivate() As Boolean
        Get
            Return expLV.FileOpenOnActivate
        End Get
        Set(ByVal value As Boolean)
            expLV.FileOpenOnActivate = value
        End Set
    End Property

    <Category("ExpList"), Description("Open folders in ExpList when activated."), DefaultValue(True)> _
    Public Property FolderOpenOnActivate() As Boolean
        Get
            Return expLV.FolderOpenOnActivate
        End Get
        Set(ByVal value As Boolean)
            expLV.FolderOpenOnActivate = value
        End Set
    End Property

    <Category("ExpList"), Description("Filter sting for file types to be shown in the ExpList."), DefaultValue(CType(Nothing, String()))> _
    Public Property Filter() As String()
        Get
            Return expLV.Filter
        End Get
        Set(ByVal value As String())
            expLV.Filter = value
        End Set
    End Property

    <Category("ExpList"), Description("ExpList Multiselect."), DefaultValue(True)> _
    Public Shadows Property Multiselect() As Boolean
        Get
            Return expLV.MultiSelect
        End Get
        Set(ByVal value As Boolean)
            expLV.MultiSelect = value
        End Set
    End Property

    <Category("ExpList"), Description("ContextMenu for the ExpList.")> _
    Public Shadows Property ContextMenu() As ContextMenu
        Get
            Return expLV.ContextMenu
        End Get
        Set(ByVal value As ContextMenu)
            expLV.ContextMenu = value
        End Set
    End Property

    <Category("ExpList"), Description("Default ExpList ContextMenuStrip.")> _
    Public ReadOnly Property DefaultContextMenu() As ContextMenuStrip
        Get
            Return expLV.DefaultContextMenu
        End Get
    End Property

    <Category("ExpList"), Description("Determines whether ExpList columns can be reordered by the user."), DefaultValue(True)> _
    Public Shadows Property AllowColumnReorder() As Boolean
        Get
            Return expLV.AllowColumnReorder
        End Get
        Set(ByVal value As Boolean)
            expLV.AllowColumnReorder = value
        End Set
    End Property

    <Category("ExpList"), Description("Allow the user to change the available columns by activating the ColumnHeaderContextMenu."), DefaultValue(True)> _
    Public Property AllowColumnChanges() As Boolean
        Get
            Return expLV.AllowColumnChanges
        End Get
        Set(ByVal value As Boolean)
            expLV.AllowColumnChanges = value
        End Set
    End Property

    <Category("ExpList"), Description("Determines ExpList Background Image."), DefaultValue("")> _
    Public Property BackgroundImage() As String
        Get
            Return expLV.BackgroundImage
        End Get
        Set(ByVal value As String)
            expLV.BackgroundImage = value
        End Set
    End Property

    <Category("ExpList"), Description("Determines ExpList Background Image Position."), DefaultValue(GetType(ContentAlignment), "MiddleCenter")> _
    Public Property BackgroundImagePosition() As ContentAlignment
        Get
            Return expLV.BackgroundImagePosition
        End Get
        Set(ByVal value As ContentAlignment)
            expLV.BackgroundImagePosition = value
        End Set
    End Property

    <Category("ExpList"), Description("Determines ExpList View Style."), DefaultValue(GetType(ExpListView), "LargeIcon")> _
    Public Overloads Property View() As ExpListView
        Get
            Return expLV.View
        End Get
        Set(ByVal value As ExpListView)
            expLV.View = value
        End Set
    End Property

    <Category("ExpList"), Description("Determines the size of the list items in tile view."), DefaultValue(GetType(Size), "0,0")> _
    Public Property TileSize() As Size
        Get
            Return expLV.TileSize
        End Get
        Set(ByVal value As Size)
            expLV.TileSize = value
        End Set
    End Property

    <Category("Behavior"), Description("Allow the user to rename files and folders in the control."), DefaultValue(True)> _
    Public Property AllowRename() As Boolean
        Get
            Return expLV.AllowRename
        End Get
        Set(ByVal value As Boolean)
            expLV.AllowRename = value
        End Set
    End Property

    ''' <summary>
    ''' Besides the list setting, the New Folder button is enabled to match; a later combo selection
    ''' change recomputes the button from expLV.AllowNewFolders and the selected folder's kind.
    ''' </summary>
    <Category("Behavior"), Description("Allow the user to create new folders in the control."), DefaultValue(True)> _
    Public Property AllowNewFolders() As Boolean
        Get
            Return expLV.AllowNewFolders
        End Get
        Set(ByVal value As Boolean)
            expLV.AllowNewFolders = value
            btnNew.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' One value drives both controls: hidden files in the list and hidden folders in the combo.
    ''' </summary>
    <Category("Behavior"), Description("Determines if hidden files or folders should be shown."), DefaultValue(True)> _
    Public Overloads Property ShowHiddenFiles() As Boolean
        Get
            Return expLV.ShowHiddenFiles
        End Get
        Set(ByVal value As Boolean)
            expLV.ShowHiddenFiles = value
            expCB.ShowHiddenFolders = value
        End Set
    End Property

#End Region

#End Region

#Region " Language "

    ''' <summary>
    ''' Switches the UI language of the list and of this control's own captions by changing the
    ''' calling thread's UI culture.
    ''' </summary>
    <Browsable(False), DefaultValue(GetType(Language), "OperatingSystem")> _
    Public Shadows Property Language() As ImageViewer.Language
        Get
            Return m_language
        End Get
        Set(ByVal value As ImageViewer.Language)
            ' Repeating the current value would otherwise reset the thread culture and reload
            ' every caption for nothing.
            If m_language = value Then
                Exit Property
            End If
            m_language = value
            Select Case value
                Case ImageViewer.Language.English
                    expLV.Language = ImageViewer.Language.English
                    ' The culture is set before SetLanguage so that the resource lookups inside it
                    ' return strings for that culture; Refresh then repaints.
                    Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en")
                    SetLanguage()
                    Refresh()
                Case ImageViewer.Language.Deutsch
                    expLV.Language = ImageViewer.Language.Deutsch
                    Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("de")
                    SetLanguage()
                    Refresh()
                Case ImageViewer.Language.OperatingSystem
                    expLV.Language = ImageViewer.Language.OperatingSystem
                    ' For OperatingSystem, the UI culture is taken from the thread's current
                    ' formatting culture rather than a fixed language name.
                    Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.CurrentCulture
                    SetLanguage()
                    Refresh()
            End Select
        End Set
    End Property

#End Region

#End Region

#Region " Save/Load State "

    ''' <summary>
    ''' The SelectFolder overloads only ask the combo to select; the resulting SelectedIndexChanged
    ''' records the folder in the history and updates the buttons.
    ''' </summary>
    Public Overloads Function SelectFolder(ByVal startDir As ExpTree.StartDir) As Boolean
        Return expCB.SelectFolder(startDir)
    End Function

    Public Overloads Function SelectFolder(ByVal item As CShItem) As Boolean
        Return expCB.SelectFolder(item)
    End Function

    Public Overloads Function SelectFolder(ByVal path As String) As Boolean
        Return expCB.SelectFolder(path)
    End Function

    Public Sub SortByColumn(ByVal column As ExpListColumn, ByVal order As SortOrder)
        expLV.SortByColumn(column, order)
    End Sub

#End Region

#Region " Save/Load State 2 "

    ''' <summary>
    ''' Builds the DataSet through SaveState() and writes it as XML to the given file path.
    ''' </summary>
    Public Overridable Sub SaveState(ByVal xmlFile As String)
        Dim state As DataSet = SaveState()
        state.WriteXml(xmlFile)
    End Sub

    ''' <summary>
    ''' Produces a DataSet named BrowserState holding five single-purpose tables: SelectedFolder,
    ''' View, Columns, Size and Sorting. The DataSet LoadState reads these same table names and
    ''' column positions, so both must change together.
    ''' </summary>
    Public Overridable Function SaveState() As DataSet
        Dim state As New DataSet("BrowserState")

        'path of selected folder
        Dim tstFolder As New DataTable("SelectedFolder")
        Dim tstColumn As New DataColumn("Path", Type.GetType("System.String"))
        tstFolder.Columns.Add(tstColumn)
        state.Tables.Add(tstFolder)

        Dim tstSize As DataTable
        Dim tstSorting As DataTable
        Dim tstView As DataTable
        Dim tstColumnCollection As DataTable

        Dim sSize As DataColumn
        Dim cSize As DataColumn

        Dim sView As DataColumn

        Dim cIndex As DataColumn

        Dim cWidth As DataColumn
        Dim [cType] As DataColumn
        Dim cName As DataColumn

        Dim sIndex As DataColumn
        Dim sOrder As DataColumn
        Dim sGrouped As DataColumn

        Dim ts2 As DataRow
        ts2 = tstFolder.NewRow()
        ' With no combo selection an empty path is stored; LoadState treats an empty path as
        ' "select the first combo item".
        If Not IsNothing(SelectedComboItem) Then
            ts2(0) = SelectedComboItem.CShItem.Path
        Else
            ts2(0) = ""
        End If
        tstFolder.Rows.Add(ts2)

        'get the view of the control
        tstView = New DataTable("View")
        sView = New DataColumn("ViewStyle")
        state.Tables.Add(tstView)
        tstView.Columns.Add(sView)
        ts2 = tstView.NewRow()
        ' The DataColumn has no explicit type, so the view is stored as text; LoadState compares
        ' it against the view names such as "Details" or "Tile".
        ts2(0) = expLV.View
        tstView.Rows.Add(ts2)

        'get column and object info
        tstColumnCollection = New DataTable("Columns")
        cName = New DataColumn("Name")
        cIndex = New DataColumn("Index")

        [cType] = New DataColumn("Type")
        cWidth = New DataColumn("Width")

        state.Tables.Add(tstColumnCollection)
        tstColumnCollection.Columns.Add(cName)
        tstColumnCollection.Columns.Add(cIndex)
        tstColumnCollection.Columns.Add([cType])
        tstColumnCollection.Columns.Add(cWidth)

        ' One row per column-menu item that carries an ExpListColumn in its Tag; items without one
        ' are skipped. Row order follows menu order, which the DataSet LoadState depends on when
        ' it maps row i back to menu item i.
        For Each item As ToolStripMenuItem In expLV.columnContextMenu.Items
            Dim column As ExpListColumn = DirectCast(item.Tag, ExpListColumn)
            If Not IsNothing(column) Then
                ts2 = tstColumnCollection.NewRow()
                ts2(0) = column.Name
                ts2(1) = column.DisplayIndex
                ts2(2) = CInt(column.ColumnType)
                ts2(3) = column.Width
                tstColumnCollection.Rows.Add(ts2)
            End If
        Next

        ' The control's current size is stored so the caller can restore it from the Size that
        ' LoadState returns.
        tstSize = New DataTable("Size")
        sSize = New DataColumn("Width")
        cSize = New DataColumn("Height")
        state.Tables.Add(tstSize)
        tstSize.Columns.Add(sSize)
        tstSize.Columns.Add(cSize)
        ts2 = tstSize.NewRow()
        ts2(0) = Width
        ts2(1) = Height
        tstSize.Rows.Add(ts2)

        tstSorting = New DataTable("Sorting")
        sIndex = New DataColumn("ColumnIndex")
        sOrder = New DataColumn("Order")
        sGrouped = New DataColumn("Group")
        state.Tables.Add(tstSorting)
        tstSorting.Columns.Add(sIndex)
        tstSorting.Columns.Add(sOrder)
        tstSorting.Columns.Add(sGrouped)
        ts2 = tstSorting.NewRow()
        ' -1 marks "no sort column"; LoadState skips sorting and grouping when it reads a value
        ' below zero.
        If Not IsNothing(SortColumn) Then
            ts2(0) = SortColumn.DisplayIndex
        Else
            ts2(0) = -1
        End If
        ts2(1) = expLV.SortOrder
        ts2(2) = expLV.Grouped
        tstSorting.Rows.Add(ts2)

        Return state
    End Function

    ''' <summary>
    ''' Registry counterpart of the DataSet save. Values are written under the given key and columns
    ''' under its "Columns" subkey, which CreateSubKey opens or creates.
    ''' </summary>
    Public Overridable Sub SaveState(ByVal regKey As RegistryKey)
        Dim currentFolder As String
        If Not IsNothing(SelectedComboItem) Then
            currentFolder = SelectedComboItem.CShItem.Path
        Else
            currentFolder = ""
        End If

        regKey.SetValue("SelectedFolder", currentFolder)
        regKey.SetValue("View", expLV.View)

        Dim regKey2 As RegistryKey = regKey.CreateSubKey("Columns")

        If expLV.Columns.Count > 0 Then
            Dim column As ExpListColumn
            For Each column In expLV.Columns
                ' Each column becomes a multi-string value named after the column: display index,
                ' column type, width, in that order, which the registry LoadState reads back by
                ' position.
                regKey2.SetValue(column.Name, New String() {CStr(column.DisplayIndex), _
                            CStr(column.ColumnType), CStr(column.Width)})
            Next
        End If

        regKey.SetValue("Width", Width)
        regKey.SetValue("Height", Height)
        ' Uses the same -1 convention as the DataSet save for "no sort column".
        If Not IsNothing(SortColumn) Then
            regKey.SetValue("SortingColumn", SortColumn.DisplayIndex)
        Else : regKey.SetValue("SortingColumn", -1)
        End If
        regKey.SetValue("SortOrder", expLV.SortOrder)
        regKey.SetValue("Grouped", expLV.Grouped)
    End Sub

    ''' <summary>
    ''' Reads the XML file with DTD processing prohibited and no resolver, so a document with a DTD
    ''' is rejected and no external resource is fetched while parsing.
    ''' </summary>
    Public Overridable Function LoadState(ByVal xmlFile As String) As Size
        Try
            Dim state As New DataSet()
            Dim settings As New XmlReaderSettings()
            settings.DtdProcessing = DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Using reader As XmlReader = XmlReader.Create(xmlFile, settings)
                state.ReadXml(reader)
            End Using
            Return LoadState(state)
        Catch ex As Exception
            ' Any failure, from the file, the parser or the restore, reaches the caller wrapped in
            ' one ApplicationException with the original as inner exception. LoadState(DataSet)
            ' runs with throwOnError False, so restore errors usually come back as the fallback
            ' size rather than throwing.
            Throw New ApplicationException("Settings file has an invalid format.", ex)
        End Try
    End Function

    ''' <summary>
    ''' Defaults to swallowing restore errors and returning the fallback size.
    ''' </summary>
    Public Overridable Function LoadState(ByVal savedState As DataSet) As Size
        Return LoadState(savedState, False)
    End Function

    ''' <summary>
    ''' Restores view, columns, folder and sorting from a DataSet shaped like SaveState's output and
    ''' returns the saved control size. On any exception it either rethrows (throwOnError) or resets
    ''' the combo and returns 100 by 100.
    ''' </summary>
    Public Overridable Function LoadState(ByVal savedState As DataSet, ByVal throwOnError As Boolean) As Size
        ' A Nothing DataSet leaves everything as it is and returns an empty Size (0, 0).
        If IsNothing(savedState) Then
            Exit Function
        End If
        Try
            'get the view of the control
            Dim viewString As String = savedState.Tables("View").Rows(0).Item(0).ToString()
            If viewString = "Details" Then
                expLV.View = ExpListView.Details
            ElseIf viewString = "LargeIcon" Then
                expLV.View = ExpListView.LargeIcon
            ElseIf viewString = "List" Then
                expLV.View = ExpListView.List
            ElseIf viewString = "SmallIcon" Then
                expLV.View = ExpListView.SmallIcon
            ElseIf viewString = "Thumbnail" Then
                expLV.View = ExpListView.Thumbnail
            ElseIf viewString = "Tile" Then
                expLV.View = ExpListView.Tile
            End If

            ' visibleColumns maps saved display index to column, collected first so columns can be
            ' made visible in index order afterward.
            Dim columnTable As DataTable = savedState.Tables("Columns")
            Dim visibleColumns As New Hashtable()

            Dim column As ExpListColumn
            Dim value As Integer
            Dim item As ToolStripItem

            Dim i As Integer

            ' Row i is applied to menu item i, so the saved rows must be in the same order as the
            ' current menu's tagged items; a row beyond the menu's item count throws and falls
            ' into the catch.
            For i = 0 To columnTable.Rows.Count - 1
                item = expLV.columnContextMenu.Items.Item(i)
                column = CType(item.Tag, ExpListColumn)
                column.Visible = False
                value = CInt(columnTable.Rows(i).Item(1))
                ' Every listed column is hidden first; only those with a saved index of 0 or more
                ' get their type and width restored and are queued to show again.
                If value > -1 Then
                    column.ColumnType = CType(CInt(columnTable.Rows(i).Item(2)), ExpListColumnType)
                    column.Width = CInt(columnTable.Rows(i).Item(3))
                    visibleColumns.Add(value, column)
                End If
            Next

            ' The loop looks up keys 0 through Count-1 in ascending order, so it expects the saved
            ' display indices to run without gaps from zero; a missing key yields Nothing and the
            ' cast access throws into the catch.
            For i = 0 To visibleColumns.Count - 1
                CType(visibleColumns.Item(i), ExpListColumn).Visible = True
            Next

            ' The combo is rebuilt before selecting, from the desktop when empty or from its
            ' current first item otherwise, so the saved path can be found among fresh items.
            If expCB.Items.Count = 0 Then
                expCB.BuildCombo(CShItem.GetDeskTop())
            Else
                expCB.BuildCombo(expCB.Items(0).CShItem)
            End If

            ' The last row of SelectedFolder is used, so if the table holds several rows the most
            ' recent one wins.
            Dim currentFolder As String = CStr(savedState.Tables("SelectedFolder").Rows(savedState.Tables("SelectedFolder").Rows.Count - 1).Item(0))

            ' A failed selection throws here; with throwOnError False this lands in the catch and
            ' the control is reset rather than left half restored.
            If currentFolder <> "" Then
                If Not expCB.SelectFolder(currentFolder) Then
                    Throw New ApplicationException("SelectFolder failed with path: " & currentFolder)
                End If
            Else
                If Not expCB.SelectFolder(expCB.Items(0).CShItem) Then
                    Throw New ApplicationException("SelectFolder failed with path: " & currentFolder)
                End If
            End If

            Dim order As SortOrder
            ' Only the text "descending", in any letter case, gives descending order; anything
            ' else falls back to ascending.
            Dim currentSortOrder As String = savedState.Tables("Sorting").Rows(0)(1).ToString().ToLower()
            If currentSortOrder = "descending" Then
                order = SortOrder.Descending
            Else
                order = SortOrder.Ascending
            End If

            ' The stored value is used as a position in the Columns collection; for example 2
            ' sorts by Columns(2). Grouping is only restored when a sort column exists, since it
            ' sits inside this check.
            i = CInt(savedState.Tables("Sorting").Rows(0).Item(0))
            If i > -1 Then
                expLV.SortByColumn(Columns(i), order)
                If CBool(savedState.Tables("Sorting").Rows(0).Item(2)) Then
                    expLV.Grouped = True
                End If
            End If

            ' The saved size is returned, not applied; the caller decides whether to resize.
            Return New Size(CInt(savedState.Tables("Size").Rows(0).Item("Width")),
                                CInt(savedState.Tables("Size").Rows(0).Item("Height")))
        Catch ex As Exception
            ' Throw ex rethrows the caught exception to the caller.
            If throwOnError Then
                Throw ex
            End If
            ' The startup directory is read before RootDirectory is reassigned to itself and
            ' written back afterward, so whatever that reassignment does to the combo, the startup
            ' setting is kept.
            Dim oldRootDir As ExpTree.StartDir = expCB.StartUpDirectory
            expCB.RootDirectory = expCB.RootDirectory
            expCB.StartUpDirectory = oldRootDir
            Return New Size(100, 100)
        End Try
    End Function

    ''' <summary>
    ''' Same error-swallowing default as the DataSet overload.
    ''' </summary>
    Public Overridable Function LoadState(ByVal savedState As RegistryKey) As Size
        Return LoadState(savedState, False)
    End Function

    ''' <summary>
    ''' Registry counterpart of the DataSet restore. Missing values fall back to defaults: Details
    ''' view, sort column 0, ascending order, not grouped, 250 by 250.
    ''' </summary>
    Public Overridable Function LoadState(ByVal savedState As RegistryKey, ByVal throwOnError As Boolean) As Size
        If IsNothing(savedState) Then
            Exit Function
        End If
        Try
            'get the view of the control
            Dim viewString As String = savedState.GetValue("View", "Details").ToString()
            If viewString = "Details" Then
                expLV.View = ExpListView.Details
            ElseIf viewString = "LargeIcon" Then
                expLV.View = ExpListView.LargeIcon
            ElseIf viewString = "List" Then
                expLV.View = ExpListView.List
            ElseIf viewString = "SmallIcon" Then
                expLV.View = ExpListView.SmallIcon
            ElseIf viewString = "Thumbnail" Then
                expLV.View = ExpListView.Thumbnail
            ElseIf viewString = "Tile" Then
                expLV.View = ExpListView.Tile
            End If

            Dim columnKey As RegistryKey = savedState.OpenSubKey("Columns")
            Dim visibleColumns As New Hashtable()

            Dim column As ExpListColumn
            Dim value As Integer
            Dim values() As String
            Dim item As ToolStripItem

            Dim i As Integer

            ' Unlike the DataSet version, columns are matched by name against the subkey, so saved
            ' order does not matter. A column with no saved value is skipped and keeps its current
            ' visibility and settings.
            For i = 0 To expLV.columnContextMenu.Items.Count - 1
                item = expLV.columnContextMenu.Items(i)
                column = CType(item.Tag, ExpListColumn)
                ' If the Columns subkey was never written, columnKey is Nothing and this call
                ' throws into the catch.
                values = CType(columnKey.GetValue(column.Name), String())
                If IsNothing(values) Then
                    Continue For
                End If

                If values.Length >= 1 Then
                    column.Visible = False
                    value = CInt(values(0))
                    If value > -1 Then
                        column.ColumnType = CType(CInt(values(1)), ExpListColumnType)
                        column.Width = CInt(values(2))
                        visibleColumns.Add(value, column)
                    End If
                End If
            Next

            ' Same ascending index pass as the DataSet load, with the same expectation that saved
            ' indices run from zero without gaps.
            For i = 0 To visibleColumns.Count - 1
                CType(visibleColumns.Item(i), ExpListColumn).Visible = True
            Next

            If expCB.Items.Count = 0 Then
                expCB.BuildCombo(CShItem.GetDeskTop())
            Else
                expCB.BuildCombo(expCB.Items(0).CShItem)
            End If

            ' A failed selection is ignored here, unlike the DataSet load, which throws on it.
            Dim currentFolder As String = CStr(savedState.GetValue("SelectedFolder", ""))
            If currentFolder <> "" Then
                expCB.SelectFolder(currentFolder)
            End If

            Dim order As SortOrder
            Dim currentSortOrder As String = CStr(savedState.GetValue("SortOrder", "ascending")).ToLower()
            If currentSortOrder = "descending" Then
                order = SortOrder.Descending
            Else
                order = SortOrder.Ascending
            End If

            ' A missing SortingColumn value defaults to 0, so a key without it sorts by
            ' Columns(0); only a stored -1 or lower skips sorting and grouping.
            i = CInt(savedState.GetValue("SortingColumn", 0))
            If i > -1 Then
                expLV.SortByColumn(Columns(i), order)
                If CBool(savedState.GetValue("Grouped", False)) Then
                    expLV.Grouped = True
                End If
            End If

            ' Returns the saved size, or 250 by 250 when either value is absent; the caller
            ' applies it.
            Return New Size(CInt(savedState.GetValue("Width", 250)),
                            CInt(savedState.GetValue("Height", 250)))
        Catch ex As Exception
            If throwOnError Then
                Throw ex
            End If
            Dim oldRootDir As ExpTree.StartDir = expCB.StartUpDirectory
            expCB.RootDirectory = expCB.RootDirectory
            expCB.StartUpDirectory = oldRootDir
            Return New Size(100, 100)
        End Try
    End Function

#End Region

#Region " Combo Build "

    ''' <summary>
    ''' Hidden from the designer and IntelliSense; raised through OnSelectedFolderChanged and
    ''' OnSelectedListIndexChanged when the list reports those changes.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False)> _
    Public Event SelectedFolderChanged(ByVal sender As Object, ByVal e As EventArgs)
    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False)> _
    Public Event SelectedListIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Builds the combo with sorting turned on; unlike the two-argument overload, it leaves the
    ''' Back/Forward history untouched.
    ''' </summary>
    Public Overridable Overloads Function BuildCombo(ByVal rootItem As CShItem) As Boolean
        expCB.BuildCombo(rootItem, True)
    End Function

    Public Overridable Overloads Function BuildCombo(ByVal rootItem As CShItem, ByVal sort As Boolean) As Boolean
        expCB.BuildCombo(rootItem, sort)
        ' A rebuilt combo holds new item objects, so the history is discarded and Back/Forward are
        ' disabled.
        m_backList = New ArrayList()
        m_fowardList = New ArrayList()
        CheckButtons()
    End Function

    ''' <summary>
    ''' Selects the parent of the current item. If the parent is not among the combo items, IndexOf
    ''' gives -1, and the SelectedIndexChanged handler ignores negative indices.
    ''' </summary>
    Public Overridable Sub UpOne()
        expCB.SelectedIndex = expCB.Items.IndexOf(expCB.SelectedItem.Parent)
    End Sub

#End Region

#Region " Navigation "

    ''' <summary>
    ''' Returns to the last folder undone by Back. Example: history [A, B] with forward [C] selects
    ''' C, giving history [A, B, C] and forward []. If C is no longer in the combo, the forward list
    ''' is emptied instead.
    ''' </summary>
    Public Overridable Sub Foward()
        If m_fowardList.Count > 0 Then
            Dim we As ExpComboItem = CType(m_fowardList.Item(m_fowardList.Count - 1), ExpComboItem)
            ' Raised so the SelectedIndexChanged handler caused by the selection does not push C
            ' or clear the forward list; it is reset after the buttons are updated.
            m_navigate = True
            If expCB.Items.Contains(we) Then
                expCB.SelectedItem = we
                m_fowardList.Remove(we)
                m_backList.Add(we)
            Else : m_fowardList.Clear()
            End If
            CheckButtons()
            m_navigate = False
        End If
    End Sub

    ''' <summary>
    ''' Moves back one step. Example: history [A, B, C] selects B, giving history [A, B] and forward
    ''' [C]. It needs a current selection and at least two entries, since the last entry is the
    ''' current folder.
    ''' </summary>
    Public Overridable Sub Back()
        If expCB.SelectedIndex >= 0 And m_backList.Count > 1 Then
            Dim we As ExpComboItem = CType(m_backList.Item(m_backList.Count - 1), ExpComboItem)
            Dim ewe As ExpComboItem = CType(m_backList.Item(m_backList.Count - 2), ExpComboItem)
            m_navigate = True
            ' If the previous folder is no longer in the combo, the whole history is cleared,
            ' which disables Back.
            If expCB.Items.Contains(ewe) Then
                expCB.SelectedItem = ewe
                m_backList.Remove(we)
                m_fowardList.Add(we)
            Else : m_backList.Clear()
            End If
            CheckButtons()
            m_navigate = False
        End If
    End Sub

    ''' <summary>
    ''' Forward is usable with at least one entry; Back needs at least two, because the last history
    ''' entry is the folder already shown.
    ''' </summary>
    Private Sub CheckButtons()
        If m_fowardList.Count < 1 Then
            btnFoward.Enabled = False
        Else : btnFoward.Enabled = True
        End If
        If m_backList.Count < 2 Then
            btnBack.Enabled = False
        Else : btnBack.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each toolbar handler performs the navigation and then plays the click sound.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Back()
        Sounds.Click()
    End Sub

    Private Sub btnFoward_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFoward.Click
        Foward()
        Sounds.Click()
    End Sub

    Private Sub btnUpOne_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpOne.Click
        UpOne()
        Sounds.Click()
    End Sub

#End Region

#Region " ExpList Events "

    ''' <summary>
    ''' Central point for every combo selection change, whether from the user, SelectFolder, UpOne
    ''' or Back/Foward. It maintains the history and recomputes the Up, New, Back and Forward
    ''' buttons.
    ''' </summary>
    Private Sub expCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles expCB.SelectedIndexChanged
        If expCB.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' User-driven changes push the new folder unless it is already on top, so reselecting the
        ' same item adds no duplicate, and any forward path is discarded.
        If Not m_navigate Then
            If m_backList.Count = 0 Then
                m_backList.Add(expCB.SelectedItem)
            Else
                If Not m_backList(m_backList.Count - 1) Is expCB.SelectedItem Then
                    m_backList.Add(expCB.SelectedItem)
                End If
            End If
            m_fowardList.Clear()
        End If
        ' Up One is then enabled only when the selection is not the combo's first item, index 0,
        ' which has no parent entry above it.
        CheckButtons()
        'if we know which item is selected changed the uponelevel button 
        If expCB.Items.IndexOf(expCB.SelectedItem) > 0 Then
            btnUpOne.Enabled = True
        Else : btnUpOne.Enabled = False
        End If

        'can we make a new folder here
        Dim item As CShItem = expCB.SelectedItem.CShItem
        ' New folders are not allowed inside links, shell-namespace paths beginning with "::" or
        ' SharePoint locations; elsewhere the button follows the list's AllowNewFolders setting.
        If item.IsLink Or item.Path.StartsWith("::") Or item.IsSharePoint Then
            btnNew.Enabled = False
        Else : btnNew.Enabled = expLV.AllowNewFolders
        End If
    End Sub

    ''' <summary>
    ''' The list's events are re-raised from this control through the overridable On* methods, so
    ''' subscribers see this control as the sender.
    ''' </summary>
    Private Sub expLV_SelectedFolderChanged(ByVal sender As Object, ByVal e As EventArgs) Handles expLV.SelectedFolderChanged
        OnSelectedFolderChanged(e)
    End Sub

    Private Sub expLV_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles expLV.SelectedIndexChanged
        OnSelectedListIndexChanged(e)
    End Sub

    Private Sub expLV_FileActivate(ByVal sender As Object, ByVal e As ExpList.ExpListItemEventArgs) Handles expLV.FileActivate
        OnFileActivate(e)
    End Sub

    Private Sub expLV_FolderActivate(ByVal sender As Object, ByVal e As ExpList.ExpListItemEventArgs) Handles expLV.FolderActivate
        OnFolderActivate(e)
    End Sub

    Public Event FileActivate As ExpList.FileActivateEventHandler
    Public Event FolderActivate As ExpList.FolderActivateEventHandler

    Private Sub expLV_AfterSort(ByVal sender As Object, ByVal e As ExpList.ExpListSortEventArgs) Handles expLV.AfterSort
        OnAfterSort(e)
    End Sub

    Private Sub expLV_BeforeSort(ByVal sender As Object, ByVal e As ExpList.ExpListSortEventArgs) Handles expLV.BeforeSort
        OnBeforeSort(e)
    End Sub

    Public Event BeforeSort As ExpList.BeforeSortEventHandler
    Public Event AfterSort As ExpList.AfterSortEventHandler

    ''' <summary>
    ''' Keeps the inner controls and the view menu on the same font as this control whenever its
    ''' font changes.
    ''' </summary>
    Private Sub Browser_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        expCB.Font = Font
        expLV.Font = Font
        viewMenu.Font = Font
    End Sub

    Private Sub expLV_Group(ByVal sender As Object, ByVal e As ExpList.ExpListGroupEventArgs) Handles expLV.Group
        OnGroup(e)
    End Sub

    Private Sub expLV_ItemsAdded(ByVal sender As Object, ByVal e As ExpList.ExpListItemsAddedEventArgs) Handles expLV.ItemsAdded
        OnItemsAdded(e)
    End Sub

    Private Sub expLV_NewFolder(ByVal sender As Object, ByVal e As ExpList.ExpListItemEventArgs) Handles expLV.NewFolder
        OnNewFolder(e)
    End Sub

    Public Event Group As ExpList.GroupEventHandler
    Public Event ItemsAdded As ExpList.ItemsAddedEventHandler
    Public Event NewFolder As ExpList.NewFolderEventHandler

#End Region

#Region " RefreshBrowser "

    ''' <summary>
    ''' Asks the list to reload its current folder; the combo and the history are not touched.
    ''' </summary>
    Public Overridable Sub RefreshBrowser()
        expLV.RefreshList()
    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' Each On* method raises the matching public event with this control as sender; an override in
    ''' a derived class must call the base method for the event to still reach subscribers.
    ''' </summary>
    Protected Overridable Sub OnFileActivate(ByVal e As ExpList.ExpListItemEventArgs)
        RaiseEvent FileActivate(Me, e)
    End Sub

    Protected Overridable Sub OnFolderActivate(ByVal e As ExpList.ExpListItemEventArgs)
        RaiseEvent FolderActivate(Me, e)
    End Sub

    Protected Overridable Sub OnBeforeSort(ByVal e As ImageViewer.ExpList.ExpListSortEventArgs)
        RaiseEvent BeforeSort(Me, e)
    End Sub

    Protected Overridable Sub OnAfterSort(ByVal e As ImageViewer.ExpList.ExpListSortEventArgs)
        RaiseEvent AfterSort(Me, e)
    End Sub

    Protected Overridable Sub OnSelectedFolderChanged(ByVal e As EventArgs)
        RaiseEvent SelectedFolderChanged(Me, e)
    End Sub

    Protected Overridable Sub OnSelectedListIndexChanged(ByVal e As EventArgs)
        RaiseEvent SelectedListIndexChanged(Me, e)
    End Sub

    Protected Overridable Sub OnGroup(ByVal e As ExpList.ExpListGroupEventArgs)
        RaiseEvent Group(Me, e)
    End Sub

    ''' <summary>
    ''' Protected Friend also lets other code in the same assembly raise ItemsAdded on this control,
    ''' not only the handler that forwards it from the list.
    ''' </summary>
    Protected Friend Overridable Sub OnItemsAdded(ByVal e As ExpList.ExpListItemsAddedEventArgs)
        RaiseEvent ItemsAdded(Me, e)
    End Sub

    Protected Overridable Sub OnNewFolder(ByVal e As ExpList.ExpListItemEventArgs)
        RaiseEvent NewFolder(Me, e)
    End Sub

#End Region

End Class
