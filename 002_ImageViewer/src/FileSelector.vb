' Combines a Browser (m_browser), where the user looks through folders, with an ExpList
' (m_expList) that holds the files picked so far. The add button copies the browser's selected
' items into the list and skips paths already present unless AllowDoubles is set. The remove
' buttons delete the selected items or all of them. Whenever the list raises ItemsAdded, duplicate
' paths are stripped, folders are replaced by their files when FilesOnly is set, and FilesAdded is
' then raised to the host. Most properties forward to one or both child controls, and Lock and
' Unlock share m_contextMenu to detach and restore the list's context menu.
Imports System.Collections
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
''' <summary>
''' DefaultEvent makes FilesAdded the handler the designer creates on double-click;
''' ClassInterfaceType.None keeps COM from generating a class interface for this control.
''' </summary>
<DefaultEvent("FilesAdded"), ClassInterface(ClassInterfaceType.None)> _
Public Class FileSelector
    Inherits System.Windows.Forms.UserControl
    Sub New()
        InitializeComponent()
        tips.SetToolTip(m_addFilesButton, My.Resources.ControlStrings.Add)
        tips.SetToolTip(m_removeFilesButton, My.Resources.ControlStrings.RemoveNS)
        tips.SetToolTip(m_removeAllButton, My.Resources.ControlStrings.RemoveAll)
        ' The list's menu is captured now so that an Unlock called before any Lock puts the same
        ' menu back instead of clearing it.
        m_contextMenu = m_expList.ContextMenuStrip
    End Sub


#Region " Example Code "
    ' AutoCad doesn't support some interop features needed by user controls, so in order to
    ' use your control from within AutoCAD you need to build it as class library.
    ' When building a class library, you have to take special care of EventArgs, in order to
    ' successfully marshal to unmanaged code, in order to expose your control as ActiveX control
#End Region

#Region "Member Fields"

#Region "Events"
    Public Event FilesAdded As ExpList.ItemsAddedEventHandler
    ''' <summary>
    ''' Called only at the end of ExpList_ItemsAdded, after duplicates and folders have been
    ''' handled; overriding it lets a subclass act before or instead of raising FilesAdded.
    ''' </summary>
    Protected Overridable Overloads Sub OnFilesAdded(ByVal e As ExpList.ExpListItemsAddedEventArgs)
        RaiseEvent FilesAdded(Me, e)
    End Sub
#End Region
    ''' <summary>
    ''' Checked in addFiles_Click before adding and in ExpList_ItemsAdded after adding.
    ''' </summary>
    Private m_allowDoubles As Boolean = False
    ''' <summary>
    ''' When True, folder items that land in the list are expanded into their files and the folder
    ''' item itself is removed.
    ''' </summary>
    Private m_filesOnly As Boolean = True
    ''' <summary>
    ''' Chooses in AddFilesFromFolder between taking only the folder's own files and handing the
    ''' folder to FillExpList.
    ''' </summary>
    Private m_subFolders As Boolean = True
    ''' <summary>
    ''' Holds the list's context menu while Lock has detached it; Unlock puts this value back.
    ''' </summary>
    Private m_contextMenu As ContextMenuStrip
#End Region

#Region "Properties"
    ''' <summary>
    ''' Hidden from the Properties window; hands out the inner list itself so callers can reach
    ''' members not wrapped here.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property ExpList() As ExpList
        Get
            Return m_expList
        End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property Browser() As Browser
        Get
            Return m_browser
        End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property AddFilesButton() As FlatButton
        Get
            Return m_addFilesButton
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property RemoveFilesButton() As FlatButton
        Get
            Return m_removeFilesButton
        End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property RemoveAllButton() As FlatButton
        Get
            Return m_removeAllButton
        End Get
    End Property

#Region "Behavior"
    <Category("Behavior"), Description("Allow the same file to be added to the list twice."), DefaultValue(False)> _
    Public Property AllowDoubles() As Boolean
        Get
            Return m_allowDoubles
        End Get
        Set(ByVal Value As Boolean)
            m_allowDoubles = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter reports only the list's setting, while the setter writes both controls, so the
    ''' two stay equal only as long as they are changed through this property.
    ''' </summary>
    <Category("Behavior"), Description("Add hidden files to the list."), DefaultValue(True)> _
    Public Property ShowHiddenFiles() As Boolean
        Get
            Return m_expList.ShowHiddenFiles
        End Get
        Set(ByVal Value As Boolean)
            m_expList.ShowHiddenFiles = Value
            m_browser.ShowHiddenFiles = Value
        End Set
    End Property

    <Category("Behavior"), Description("Allow Drag and Drop to select files."), DefaultValue(True)> _
    Public Property AllowDragDrop() As Boolean
        Get
            Return m_expList.AllowDrop
        End Get
        Set(ByVal Value As Boolean)
            m_expList.AllowDrop = Value
        End Set
    End Property

    <Category("Behavior"), Description("Startup directory for the browser."), DefaultValue(GetType(ExpTree.StartDir), "None")> _
    Public Property StartUpDirectory() As ExpTree.StartDir
        Get
            Return m_browser.StartUpDirectory
        End Get
        Set(ByVal Value As ExpTree.StartDir)
            m_browser.StartUpDirectory = Value
        End Set
    End Property

    <Category("Behavior"), Description("Root directory for the browser."), DefaultValue(GetType(ExpTree.StartDir), "None")> _
    Public Property RootDirectory() As ExpTree.StartDir
        Get
            Return m_browser.RootDirectory
        End Get
        Set(ByVal Value As ExpTree.StartDir)
            m_browser.RootDirectory = Value
        End Set
    End Property

    ''' <summary>
    ''' The panel is kept 60 wider than the value given: setting 300 makes pnlBrowser 360 wide, and
    ''' reading it back subtracts 60 to return 300.
    ''' </summary>
    <Category("Behavior"), Description("Width of the ExpList for selected files."), DefaultValue(300)> _
    Public Property BrowserWidth() As Integer
        Get
            Return pnlBrowser.Width - 60
        End Get
        Set(ByVal Value As Integer)
            pnlBrowser.Width = Value + 60
        End Set
    End Property

    ''' <summary>
    ''' As with ShowHiddenFiles, the getter reads the list while the setter gives both controls the
    ''' same filter array.
    ''' </summary>
    <Category("Behavior"), Description("Filters the file types shown."), DefaultValue(CType(Nothing, String()))> _
    Public Property Filter() As String()
        Get
            Return m_expList.Filter
        End Get
        Set(ByVal Value As String())
            m_expList.Filter = Value
            m_browser.Filter = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the list's own Items collection, reflecting what the buttons and the ItemsAdded
    ''' clean-up have left in it.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SelectedFiles() As ExpList.ExpListItemCollection
        Get
            Return m_expList.Items
        End Get
    End Property

    ''' <summary>
    ''' Content serialization makes the designer write out the columns inside the collection, since
    ''' the property itself is read-only; CollectionEditor supplies the editing dialog. These are
    ''' the browser's columns.
    ''' </summary>
    <Category("Behavior"), Editor(GetType(System.ComponentModel.Design.CollectionEditor), GetType(System.Drawing.Design.UITypeEditor)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property BrowserColumns() As ExpList.ExpListColumnCollection
        Get
            Return m_browser.Columns
        End Get
    End Property

    <Category("Behavior"), Editor(GetType(System.ComponentModel.Design.CollectionEditor), GetType(System.Drawing.Design.UITypeEditor)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
   Public ReadOnly Property ExpListColumns() As ExpList.ExpListColumnCollection
        Get
            Return m_expList.Columns
        End Get
    End Property
    <Category("Behavior"), Description("Determines ExpList View Style."), DefaultValue(GetType(ExpListView), "LargeIcon")> _
    Public Property BrowserView() As ExpListView
        Get
            Return m_browser.View
        End Get
        Set(ByVal Value As ExpListView)
            m_browser.View = Value
        End Set
    End Property

    <Category("Behavior"), Description("Determines ExpList View Style."), DefaultValue(GetType(ExpListView), "LargeIcon")> _
    Public Property ExpListView() As ExpListView
        Get
            Return m_expList.View
        End Get
        Set(ByVal Value As ExpListView)
            m_expList.View = Value
        End Set
    End Property

    ''' <summary>
    ''' Read from the browser but written to both controls.
    ''' </summary>
    <Category("Behavior"), Description("Allow the user to change the available columns by activating the ColumnHeaderContextMenu."), DefaultValue(True)> _
    Public Property AllowColumnChanges() As Boolean
        Get
            Return m_browser.AllowColumnChanges
        End Get
        Set(ByVal Value As Boolean)
            m_browser.AllowColumnChanges = Value
            m_expList.AllowColumnChanges = Value
        End Set
    End Property

    <Category("Behavior"), Description("Allow the user to rename files and folders."), DefaultValue(True)> _
    Public Property AllowRename() As Boolean
        Get
            Return m_browser.AllowRename
        End Get
        Set(ByVal Value As Boolean)
            m_browser.AllowRename = Value
            m_expList.AllowRename = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the browser gets this setting; the list of chosen files is not affected.
    ''' </summary>
    <Category("Behavior"), Description("Allow the user to create new folders."), DefaultValue(True)> _
    Public Property AllowNewFolders() As Boolean
        Get
            Return m_browser.AllowNewFolders
        End Get
        Set(ByVal Value As Boolean)
            m_browser.AllowNewFolders = Value
        End Set
    End Property

    <Category("Behavior"), Description("Determines whether ExpList columns can be reordered by the user."), DefaultValue(True)> _
    Public Property AllowColumnReorder() As Boolean
        Get
            Return m_browser.AllowColumnReorder
        End Get
        Set(ByVal Value As Boolean)
            m_browser.AllowColumnReorder = Value
            m_expList.AllowColumnReorder = Value
        End Set
    End Property

    ''' <summary>
    ''' Takes effect only when ItemsAdded fires; items already in the list are not rechecked when
    ''' this changes.
    ''' </summary>
    <Category("Behavior"), Description("Determines whether only files can be selected."), DefaultValue(True)> _
    Public Property FilesOnly() As Boolean
        Get
            Return m_filesOnly
        End Get
        Set(ByVal Value As Boolean)
            m_filesOnly = Value
        End Set
    End Property

    <Category("Behavior"), Description("Determines whether subfolders will be searched when adding files from a folder."), DefaultValue(True)> _
    Public Property SubFolders() As Boolean
        Get
            Return m_subFolders
        End Get
        Set(ByVal Value As Boolean)
            m_subFolders = Value
        End Set
    End Property

#End Region
#End Region

#Region "Methods"

#Region "Event Handlers"
#Region "Control Buttons"
    ''' <summary>
    ''' For each item selected in the browser, the list is scanned by path unless doubles are
    ''' allowed, and a match jumps past the Add. With the list holding a.jpg and both a.jpg and
    ''' b.jpg selected, only b.jpg is added. Each check is a linear scan, so the cost grows with
    ''' list size times selection size.
    ''' </summary>
    Private Sub addFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_addFilesButton.Click
        For Each fileItem As ExpListItem In m_browser.SelectedListItems
            If Not m_allowDoubles Then
                For Each eachItem As ExpListItem In m_expList.Items
                    ' It's not ideal to do it like this, should store preprocessed items in a collection
                    If eachItem.CShItem.Path = fileItem.CShItem.Path Then
                        ' Jumps to the label just before Next fileItem, acting as a continue for
                        ' the outer loop.
                        GoTo NextFileItem
                    End If
                Next eachItem
            End If
            ' The shell item, not the browser's ExpListItem, is passed, so the list builds its own
            ' entry for it.
            m_expList.Items.Add(fileItem.CShItem)
NextFileItem:
        Next fileItem
    End Sub
    Private Sub removeFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_removeFilesButton.Click
        Dim fileItem As ExpListItem
        ' Each item currently selected in the list is taken out one at a time.
        For Each fileItem In m_expList.SelectedItems
            m_expList.Items.Remove(fileItem)
        Next fileItem
    End Sub
    Private Sub removeAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_removeAllButton.Click
        m_expList.Items.Clear()
    End Sub
#End Region

    ''' <summary>
    ''' Adds the activated item straight to the list, with no path check here, unlike
    ''' addFiles_Click.
    ''' </summary>
    Private Sub fileBrowser_FileActivate(ByVal sender As Object, ByVal e As ExpList.ExpListItemEventArgs) Handles m_browser.FileActivate
        m_expList.Items.Add(e.CShItem)
    End Sub

    Private Sub ExpList_ItemsAdded(ByVal sender As Object, ByVal e As ExpList.ExpListItemsAddedEventArgs) Handles m_expList.ItemsAdded
        ' The wait cursor stays until both clean-up passes finish, just before FilesAdded is
        ' raised.
        Cursor = Cursors.WaitCursor
        If Not m_allowDoubles Then
            Dim filePaths As New ArrayList
            Dim doubleFiles As New ArrayList
            ' Walks the whole list, not just e.Items, keeping the first item with each path and
            ' marking later ones: with paths a, b, a, a, the third and fourth items are marked.
            ' ArrayList.IndexOf is linear, so this pass is quadratic in list size.
            For Each fileItem As ExpListItem In m_expList.Items
                If filePaths.IndexOf(fileItem.CShItem.Path) > -1 Then
                    doubleFiles.Add(fileItem)
                End If
                filePaths.Add(fileItem.CShItem.Path)
            Next
            ' Removal happens in a second loop so the collection is not changed while it is being
            ' enumerated above.
            For Each fileItem As ExpListItem In doubleFiles
                m_expList.Items.Remove(fileItem)
            Next
        End If

        If m_filesOnly Then
            Dim fileItem As ExpListItem
            ' Only the items of this batch are examined; each folder is expanded into files before
            ' the folder item itself is removed.
            For Each fileItem In e.Items
                If fileItem.CShItem.IsFolder Then
                    AddFilesFromFolder(fileItem.CShItem)
                    m_expList.Items.Remove(fileItem)
                End If
            Next

        End If
        Cursor = Cursors.Default
        ' The same event arguments are passed on unchanged after both clean-up passes.
        OnFilesAdded(e)
    End Sub

    Private Sub AddFilesFromFolder(ByVal folder As CShItem)
        ' Without SubFolders, only the files directly in the folder are taken, sorted by CShItem's
        ' own comparison, and added in one AddRange; an empty result adds nothing. With
        ' SubFolders, the folder is handed to FillExpList instead.
        If Not m_subFolders Then
            Dim fileList As New ArrayList
            fileList = folder.GetFiles
            If fileList.Count > 0 Then
                fileList.Sort()
                ' ToArray with the CShItem type builds a typed array, which DirectCast turns into
                ' the CShItem() that AddRange takes.
                m_expList.Items.AddRange(DirectCast(fileList.ToArray(GetType(CShItem)), CShItem()))
            End If
        Else
            m_expList.FillExpList(folder, False)
        End If
    End Sub

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' User can't change anything
    ''' </summary>
    Public Sub Lock()
        ' Disables column reordering, column changes and sorting on the list, then detaches its
        ' context menu and keeps it in m_contextMenu for Unlock; the browser is left untouched.
        m_expList.AllowColumnReorder = False
        m_expList.AllowColumnChanges = False
        m_expList.Sortable = False
        m_contextMenu = m_expList.ContextMenuStrip
        m_expList.ContextMenuStrip = Nothing
    End Sub

    ''' <summary>
    ''' User can change stuff again
    ''' </summary>
    Public Sub Unlock()
        ' Sets all three options back to True, whatever AllowColumnReorder and AllowColumnChanges
        ' held before Lock, and reattaches the stored menu.
        m_expList.AllowColumnReorder = True
        m_expList.Sortable = True
        m_expList.AllowColumnChanges = True
        m_expList.ContextMenuStrip = m_contextMenu
    End Sub

#End Region
#End Region
End Class
