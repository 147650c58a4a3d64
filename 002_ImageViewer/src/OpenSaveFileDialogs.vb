' Two designer components, OpenFileDialog and SaveFileDialog, each wrap one private FileDialog
' instance and present it on the property grid. Nearly every property forwards straight to that
' instance or to its browser list. The dialog's settings, results and saved state all live in the
' FileDialog, not in the wrapper. Each parameterless constructor sets the FileDialog's Type to
' Open or Save before the component is used. ShowDialog and the SaveState/LoadState overloads pass
' through to the same instance, and Dispose releases it.
Option Explicit On
Option Strict On

Imports System
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Data
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Drawing.Design

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> Public Class OpenFileDialog
    Inherits Component

    ''' <summary>
    ''' This is the single FileDialog instance behind every property, ShowDialog and state method.
    ''' The shown code never reassigns it, so settings made before ShowDialog stay on the same
    ''' object for later calls.
    ''' </summary>
    Private WithEvents m_filedialog As New FileDialog
    ''' <summary>
    ''' This container is created by InitializeComponent and disposed in Dispose, but nothing in
    ''' this class adds anything to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region " Properties "
    ''' <summary>
    ''' The value passes straight through. DefaultValue("") only tells the designer when to skip
    ''' serializing the property or reset it; it does not initialize the FileDialog's filter.
    ''' </summary>
    <Category("Behavior"), Description("Filters the file types shown in the dialog"), DefaultValue("")> Public Property Filter() As String
        Get
            Return m_filedialog.Filter
        End Get
        Set(ByVal Value As String)
            m_filedialog.Filter = Value
        End Set
    End Property

    ''' <summary>
    ''' The index is stored on the FileDialog unchanged; no range check happens in this wrapper.
    ''' </summary>
    <Category("Behavior"), Description("Zero-based index for the selected filter"), DefaultValue(-1)> Public Property SelectedFilterIndex() As Integer
        Get
            Return m_filedialog.SelectedFilterIndex
        End Get
        Set(ByVal Value As Integer)
            m_filedialog.SelectedFilterIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' This property is read-only and hidden from the property grid, so callers read it after
    ''' ShowDialog rather than set it at design time.
    ''' </summary>
    <Description("The selected file name from the dialog"), Browsable(False)> Public ReadOnly Property FileName() As String
        Get
            Return m_filedialog.FileName
        End Get
    End Property

    ''' <summary>
    ''' This is the multi-selection counterpart of FileName, returned exactly as the FileDialog
    ''' supplies it.
    ''' </summary>
    <Description("The selected file names from the dialog"), Browsable(False)> Public ReadOnly Property FileNames() As String()
        Get
            Return m_filedialog.FileNames
        End Get
    End Property

    ''' <summary>
    ''' This returns the chosen item as a CShItem from the FileDialog instead of as a path string.
    ''' </summary>
    <Description("The selected CShItem from the dialog"), Browsable(False)> Public ReadOnly Property SelectedItem() As CShItem
        Get
            Return m_filedialog.SelectedItem
        End Get
    End Property

    <Description("The selected CShItems from the dialog"), Browsable(False)> Public ReadOnly Property SelectedItems() As CShItem()
        Get
            Return m_filedialog.SelectedItems
        End Get
    End Property

    ''' <summary>
    ''' The DefaultValue(Type, String) form converts the text "None" into the matching
    ''' ExpTree.StartDir member for the designer's default comparison.
    ''' </summary>
    <Category("Behavior"), Description("The startup folder for the dialog."), DefaultValue(GetType(ExpTree.StartDir), "None")> _
    Public Property StartUpDirectory() As ExpTree.StartDir
        Get
            Return m_filedialog.StartUpDirectory
        End Get
        Set(ByVal Value As ExpTree.StartDir)
            m_filedialog.StartUpDirectory = Value
        End Set
    End Property

    ''' <summary>
    ''' RootDirectory and StartUpDirectory are separate settings, each forwarded independently to
    ''' the FileDialog.
    ''' </summary>
    <Category("Behavior"), Description("RootDirectory for the dialog."), DefaultValue(GetType(ExpTree.StartDir), "None")> _
    Public Property RootDirectory() As ExpTree.StartDir
        Get
            Return m_filedialog.RootDirectory
        End Get
        Set(ByVal Value As ExpTree.StartDir)
            m_filedialog.RootDirectory = Value
        End Set
    End Property

    <Description("Controls whether the dialog will always be the top window - use with TopMost Forms"), Category("Behavior"), DefaultValue(False)> _
    Public Property TopMost() As Boolean
        Get
            Return m_filedialog.TopMost
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.TopMost = Value
        End Set
    End Property
    <Category("Behavior"), Description("Add hidden files to the dialog."), DefaultValue(True)> _
        Public Property ShowHiddenFiles() As Boolean
        Get
            Return m_filedialog.ShowHiddenFiles
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.ShowHiddenFiles = Value
        End Set
    End Property

    <Category("Behavior"), Description("List View Multiselect."), DefaultValue(False)> _
        Public Property Multiselect() As Boolean
        Get
            Return m_filedialog.Multiselect
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.Multiselect = Value
        End Set
    End Property

    ''' <summary>
    ''' DesignerSerializationVisibility.Content makes the designer write out the collection's items
    ''' instead of assigning a new collection, which is needed because the property is read-only.
    ''' The collection belongs to the FileDialog's browser list, so changes made in the
    ''' CollectionEditor affect the dialog directly.
    ''' </summary>
    <Category("Behavior"), _
        DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content), _
        Editor(GetType(System.ComponentModel.Design.CollectionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public ReadOnly Property Columns() As ExpList.ExpListColumnCollection
        Get
            Return m_filedialog.browser.Columns
        End Get
    End Property

#Region "File View & Column List"

    ''' <summary>
    ''' DisplayName shows this property as "View" in the grid, while EditorBrowsable Never hides it
    ''' from code completion. It reads and writes the browser's View directly.
    ''' </summary>
    <Category("Appearance"), DefaultValue(GetType(ExpListView), "LargeIcon"), DisplayName("View"), _
    Description("Gets or sets the current view for the dialog"), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Property ViewStyle() As ExpListView
        Get
            Return m_filedialog.browser.View
        End Get
        Set(ByVal Value As ExpListView)
            m_filedialog.browser.View = Value
        End Set
    End Property

    ''' <summary>
    ''' This and the three Allow properties below forward to the browser list, not to the FileDialog
    ''' itself.
    ''' </summary>
    <Category("Behavior"), DefaultValue(True), _
    Description("Allow the user to change the available columns by activating the ColumnHeaderContextMenu.")> _
    Public Property AllowColumnChanges() As Boolean
        Get
            Return m_filedialog.browser.AllowColumnChanges
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.browser.AllowColumnChanges = Value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(True), _
    Description("Allow the user to rename files and folders.")> _
    Public Property AllowRename() As Boolean
        Get
            Return m_filedialog.browser.AllowRename
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.browser.AllowRename = Value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(True), _
    Description("Allow the user to create new folders.")> _
    Public Property AllowNewFolders() As Boolean
        Get
            Return m_filedialog.browser.AllowNewFolders
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.browser.AllowNewFolders = Value
        End Set
    End Property

    <Category("Behavior"), _
    Description("Determines whether ExpList columns can be reordered by the user."), DefaultValue(True)> _
    Public Property AllowColumnReorder() As Boolean
        Get
            Return m_filedialog.browser.AllowColumnReorder
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.browser.AllowColumnReorder = Value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' The wrapper's name differs from the target: StartLocation maps onto the FileDialog's
    ''' StartPosition.
    ''' </summary>
    <Category("Options"), Description("Initial location for the dialog")> Public Property StartLocation() As FormStartPosition
        Get
            Return m_filedialog.StartPosition
        End Get
        Set(ByVal Value As FormStartPosition)
            m_filedialog.StartPosition = Value
        End Set
    End Property

#End Region


#Region "Constructors"
    ''' <summary>
    ''' MyClass.New runs this class's parameterless constructor first, so the FileDialog's Type is
    ''' set before the component joins the container. Container.Add then lets the container dispose
    ''' this component with it. A Nothing container throws a NullReferenceException at Add.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    ''' <summary>
    ''' VB runs field initializers after MyBase.New, so m_filedialog already exists when its Type is
    ''' assigned below.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        ' Setting Type to Open is the only setup that distinguishes this wrapper's FileDialog from
        ' the save wrapper's.
        m_filedialog.Type = DialogType.Open
    End Sub
#End Region

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only on an explicit Dispose. On the finalizer path, where
        ' disposing is False, neither the container nor the FileDialog is touched.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            ' Disposing the wrapped dialog here ties its lifetime to this component's.
            m_filedialog.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    ' Do not modify the following code with the code editor

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'OpenFileDialog
        '
        components = New System.ComponentModel.Container

    End Sub

#Region " Methods "

    ''' <summary>
    ''' The FileDialog's result is returned unchanged. FileName, FileNames and the SelectedItem
    ''' properties are read from the same instance afterwards.
    ''' </summary>
    Public Function ShowDialog() As DialogResult
        Return m_filedialog.ShowDialog
    End Function

#Region "Save and Load State"

    ''' <summary>
    ''' This builds the DataSet through the parameterless SaveState and then writes it as XML.
    ''' DataSet.WriteXml(String) creates or overwrites the file, and I/O exceptions propagate to the
    ''' caller.
    ''' </summary>
    Public Sub SaveState(ByVal xmlFile As String)
        Dim myData As DataSet = SaveState()
        myData.WriteXml(xmlFile)
    End Sub

    ''' <summary>
    ''' The DataSet is produced entirely by the FileDialog; this wrapper adds nothing to it.
    ''' </summary>
    Public Function SaveState() As DataSet
        'saves the current state of the list to a DataSet,
        'returns the DataSet object

        Return m_filedialog.SaveState()

    End Function

    ''' <summary>
    ''' Writing to the given registry key is delegated to the FileDialog.
    ''' </summary>
    Public Sub SaveState(ByVal regKey As Microsoft.Win32.RegistryKey)

        m_filedialog.SaveState(regKey)

    End Sub

    ''' <summary>
    ''' Unlike SaveState(xmlFile), which writes the XML itself, loading from a file path is handed
    ''' to the FileDialog. The LoadState overloads are Overridable so a subclass can intercept
    ''' loading.
    ''' </summary>
    Public Overridable Sub LoadState(ByVal xmlFile As String)

        m_filedialog.LoadState(xmlFile)
    End Sub

    Public Overridable Sub LoadState(ByVal savedState As DataSet)
        ' This overload passes throwOnError as False and forwards to the two-argument overload.
        LoadState(savedState, False)
    End Sub

    Public Overridable Sub LoadState(ByVal savedState As DataSet, ByVal throwOnError As Boolean)

        ' The throwOnError flag is forwarded unchanged.
        m_filedialog.LoadState(savedState, throwOnError)

    End Sub

    Public Overridable Sub LoadState(ByVal savedState As Microsoft.Win32.RegistryKey)
        ' This registry overload also passes throwOnError as False before forwarding.
        LoadState(savedState, False)
    End Sub

    Public Overridable Sub LoadState(ByVal savedState As Microsoft.Win32.RegistryKey, ByVal throwOnError As Boolean)

        m_filedialog.LoadState(savedState, throwOnError)

    End Sub

#End Region


#End Region

End Class

''' <summary>
''' This class mirrors OpenFileDialog, but it has no Multiselect, FileNames or SelectedItem
''' properties. It adds Append, and it sets the FileDialog's Type to Save.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> Public Class SaveFileDialog
    Inherits Component

    ''' <summary>
    ''' Like the open wrapper's field, this one FileDialog holds all settings and results, though it
    ''' is declared without WithEvents.
    ''' </summary>
    Private m_filedialog As New FileDialog
    Private components As System.ComponentModel.IContainer

#Region " Properties "

    <Category("Behavior"), Description("Filters the filetypes shown in the dialog"), DefaultValue("")> Public Property Filter() As String
        Get
            Return m_filedialog.Filter
        End Get
        Set(ByVal Value As String)
            m_filedialog.Filter = Value
        End Set
    End Property

    <Category("Behavior"), Description("Zero-based index for the selected filter"), DefaultValue(-1)> Public Property SelectedFilterIndex() As Integer
        Get
            Return m_filedialog.SelectedFilterIndex
        End Get
        Set(ByVal Value As Integer)
            m_filedialog.SelectedFilterIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Only a single FileName is exposed, because this wrapper offers no multi-selection.
    ''' </summary>
    <Description("The selected file name from the Dialog"), Browsable(False)> Public ReadOnly Property FileName() As String
        Get
            Return m_filedialog.FileName
        End Get
    End Property

    <Category("Behavior"), Description("The startup folder for the dialog."), DefaultValue(GetType(ExpTree.StartDir), "None")> _
    Public Property StartUpDirectory() As ExpTree.StartDir
        Get
            Return m_filedialog.StartUpDirectory
        End Get
        Set(ByVal Value As ExpTree.StartDir)
            m_filedialog.StartUpDirectory = Value
        End Set
    End Property

    <Category("Behavior"), Description("The root folder for the dialog."), DefaultValue(GetType(ExpTree.StartDir), "None")> _
    Public Property RootDirectory() As ExpTree.StartDir
        Get
            Return m_filedialog.RootDirectory
        End Get
        Set(ByVal Value As ExpTree.StartDir)
            m_filedialog.RootDirectory = Value
        End Set
    End Property

    <Description("Controls whether the dialog will always be the top window - use with TopMost Forms"), Category("Behavior"), DefaultValue(False)> _
    Public Property TopMost() As Boolean
        Get
            Return m_filedialog.TopMost
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.TopMost = Value
        End Set
    End Property

    <Category("Behavior"), Description("Add hidden files to the dialog."), DefaultValue(True)> _
        Public Property ShowHiddenFiles() As Boolean
        Get
            Return m_filedialog.ShowHiddenFiles
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.ShowHiddenFiles = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is forwarded unchanged; the description states that the FileDialog appends the
    ''' active filter's first extension.
    ''' </summary>
    <Category("Behavior"), Description("Whether to append a file extension if none is given. This will append the first extension in the active filter array."), DefaultValue(True)> _
        Public Property Append() As Boolean
        Get
            Return m_filedialog.Append
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.Append = Value
        End Set
    End Property

#Region "File View & Column List"

    ''' <summary>
    ''' As in OpenFileDialog, the read-only collection is serialized by content and lives on the
    ''' FileDialog's browser list.
    ''' </summary>
    <Category("Behavior"), _
        DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content), _
        Editor(GetType(System.ComponentModel.Design.CollectionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public ReadOnly Property Columns() As ExpList.ExpListColumnCollection
        Get
            Return m_filedialog.browser.Columns
        End Get
    End Property

    <Category("Appearance"), DefaultValue(GetType(ExpListView), "LargeIcon"), DisplayName("View"), _
    Description("Gets or sets the current view for the dialog"), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Property ViewStyle() As ExpListView
        Get
            Return m_filedialog.browser.View
        End Get
        Set(ByVal Value As ExpListView)
            m_filedialog.browser.View = Value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(True), _
    Description("Allow the user to change the available columns by activating the ColumnHeaderContextMenu.")> _
    Public Property AllowColumnChanges() As Boolean
        Get
            Return m_filedialog.browser.AllowColumnChanges
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.browser.AllowColumnChanges = Value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(True), _
    Description("Allow the user to rename files and folders.")> _
    Public Property AllowRename() As Boolean
        Get
            Return m_filedialog.browser.AllowRename
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.browser.AllowRename = Value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(True), _
    Description("Allow the user to create new folders.")> _
    Public Property AllowNewFolders() As Boolean
        Get
            Return m_filedialog.browser.AllowNewFolders
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.browser.AllowNewFolders = Value
        End Set
    End Property

    <Category("Behavior"), _
    Description("Determines whether ExpList columns can be reordered by the user."), DefaultValue(True)> _
    Public Property AllowColumnReorder() As Boolean
        Get
            Return m_filedialog.browser.AllowColumnReorder
        End Get
        Set(ByVal Value As Boolean)
            m_filedialog.browser.AllowColumnReorder = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' StartLocation maps onto the FileDialog's StartPosition.
    ''' </summary>
    <Category("Options"), Description("Initial location for the dialog")> Public Property StartLocation() As FormStartPosition
        Get
            Return m_filedialog.StartPosition
        End Get
        Set(ByVal Value As FormStartPosition)
            m_filedialog.StartPosition = Value
        End Set
    End Property

#End Region


#Region "Constructors"
    ''' <summary>
    ''' This constructor chains to the parameterless one before Container.Add, so the Save type is
    ''' set first. A Nothing container throws at Add.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        ' Setting Type to Save is what makes this FileDialog behave as a save dialog rather than
        ' an open one.
        m_filedialog.Type = DialogType.Save
    End Sub
#End Region

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' As in OpenFileDialog, the container and the FileDialog are released only when disposing
        ' is True.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            m_filedialog.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    ' Do not modify the following code with the code editor

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'SaveFileDialog
        '
        components = New System.ComponentModel.Container

    End Sub

#Region " Methods "

    ''' <summary>
    ''' This returns the FileDialog's result; read FileName afterwards for the chosen name.
    ''' </summary>
    Public Function ShowDialog() As DialogResult
        Return m_filedialog.ShowDialog
    End Function

#Region "Save and Load State"

    ''' <summary>
    ''' This serializes the DataSet from SaveState to the path with WriteXml, overwriting any
    ''' existing file; exceptions are not caught.
    ''' </summary>
    Public Sub SaveState(ByVal xmlFile As String)
        Dim myData As DataSet = SaveState()
        myData.WriteXml(xmlFile)
    End Sub

    Public Function SaveState() As DataSet
        'saves the current state of the list to a DataSet,
        'returns the DataSet object

        Return m_filedialog.SaveState()

    End Function

    Public Sub SaveState(ByVal regKey As Microsoft.Win32.RegistryKey)

        m_filedialog.SaveState(regKey)

    End Sub


    ''' <summary>
    ''' Loading from an XML path is delegated to the FileDialog, while saving writes the XML in this
    ''' class.
    ''' </summary>
    Public Overridable Sub LoadState(ByVal xmlFile As String)

        m_filedialog.LoadState(xmlFile)
    End Sub

    Public Overridable Sub LoadState(ByVal savedState As DataSet)
        ' The throwOnError flag defaults to False here.
        LoadState(savedState, False)
    End Sub

    Public Overridable Sub LoadState(ByVal savedState As DataSet, ByVal throwOnError As Boolean)

        m_filedialog.LoadState(savedState, throwOnError)

    End Sub

    Public Overridable Sub LoadState(ByVal savedState As Microsoft.Win32.RegistryKey)
        ' The throwOnError flag defaults to False for registry loading as well.
        LoadState(savedState, False)
    End Sub

    Public Overridable Sub LoadState(ByVal savedState As Microsoft.Win32.RegistryKey, ByVal throwOnError As Boolean)

        m_filedialog.LoadState(savedState, throwOnError)

    End Sub

#End Region


#End Region

End Class
