Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

''' <summary>
''' The open or save dialog behind OpenFileDialog and SaveFileDialog: a Browser to pick the
''' folder and file, a file name box, the file types of Filter, and OK and Cancel. FileName(s)
''' and SelectedItem(s) hold the choice once the dialog has closed with OK.
''' </summary>
Friend Class FileDialog

    Private m_filter As String = ""
    ' One String() of patterns for each entry of the Filter.
    Private m_patterns As New ArrayList()
    Private m_filterIndex As Integer = -1
    Private m_fileNames() As String = New String() {}
    Private m_type As DialogType = DialogType.Open
    Private m_append As Boolean = True

    Public Sub New()
        InitializeComponent()
        browser.FileOpenOnActivate = False
        browser.Multiselect = False
        lblFileName.Text = My.Resources.ControlStrings.FileName
        lblFileType.Text = My.Resources.ControlStrings.FilesOfType
        btnCancel.Text = My.Resources.ControlStrings.Cancel
        Type = DialogType.Open
    End Sub

#Region " Properties "

    Public Property Type() As DialogType
        Get
            Return m_type
        End Get
        Set(ByVal value As DialogType)
            m_type = value
            If value = DialogType.Open Then
                Text = My.Resources.ControlStrings.Open
            Else
                Text = My.Resources.ControlStrings.Save
                browser.Multiselect = False
            End If
            btnOK.Text = Text
        End Set
    End Property

    ''' <summary>
    ''' Pairs of description and patterns, all separated by "|", the patterns of one pair by
    ''' ";": "Images|*.jpg;*.png|All files|*.*".
    ''' </summary>
    Public Property Filter() As String
        Get
            Return m_filter
        End Get
        Set(ByVal value As String)
            m_filter = value
            m_patterns.Clear()
            cboFileType.Items.Clear()
            browser.Filter = Nothing
            If Not String.IsNullOrEmpty(value) Then
                Dim parts() As String = value.Split("|"c)
                For i As Integer = 0 To parts.Length - 2 Step 2
                    cboFileType.Items.Add(parts(i))
                    m_patterns.Add(parts(i + 1).Split(";"c))
                Next
            End If
            SelectedFilterIndex = m_filterIndex
        End Set
    End Property

    ''' <summary>
    ''' -1 until a filter is chosen; the dialog chooses the first when it opens with none.
    ''' </summary>
    Public Property SelectedFilterIndex() As Integer
        Get
            Return m_filterIndex
        End Get
        Set(ByVal value As Integer)
            m_filterIndex = value
            If value >= 0 AndAlso value < m_patterns.Count Then cboFileType.SelectedIndex = value
        End Set
    End Property

    Public ReadOnly Property FileName() As String
        Get
            If m_fileNames.Length = 0 Then Return ""
            Return m_fileNames(0)
        End Get
    End Property

    Public ReadOnly Property FileNames() As String()
        Get
            Return m_fileNames
        End Get
    End Property

    Public ReadOnly Property SelectedItem() As CShItem
        Get
            If m_fileNames.Length = 0 Then Return Nothing
            Return New CShItem(m_fileNames(0))
        End Get
    End Property

    Public ReadOnly Property SelectedItems() As CShItem()
        Get
            Dim items(m_fileNames.Length - 1) As CShItem
            For i As Integer = 0 To m_fileNames.Length - 1
                items(i) = New CShItem(m_fileNames(i))
            Next
            Return items
        End Get
    End Property

    Public Property StartUpDirectory() As ExpTree.StartDir
        Get
            Return browser.StartUpDirectory
        End Get
        Set(ByVal value As ExpTree.StartDir)
            browser.StartUpDirectory = value
        End Set
    End Property

    Public Property RootDirectory() As ExpTree.StartDir
        Get
            Return browser.RootDirectory
        End Get
        Set(ByVal value As ExpTree.StartDir)
            browser.RootDirectory = value
        End Set
    End Property

    Public Property ShowHiddenFiles() As Boolean
        Get
            Return browser.ShowHiddenFiles
        End Get
        Set(ByVal value As Boolean)
            browser.ShowHiddenFiles = value
        End Set
    End Property

    Public Property Multiselect() As Boolean
        Get
            Return browser.Multiselect
        End Get
        Set(ByVal value As Boolean)
            browser.Multiselect = value
        End Set
    End Property

    ''' <summary>
    ''' Save dialog: a name without extension gets the first extension of the chosen filter.
    ''' </summary>
    Public Property Append() As Boolean
        Get
            Return m_append
        End Get
        Set(ByVal value As Boolean)
            m_append = value
        End Set
    End Property

#End Region

#Region " State "

    Public Function SaveState() As DataSet
        Return browser.SaveState()
    End Function

    Public Sub SaveState(ByVal regKey As RegistryKey)
        browser.SaveState(regKey)
    End Sub

    Public Sub LoadState(ByVal xmlFile As String)
        ApplySize(browser.LoadState(xmlFile))
    End Sub

    Public Sub LoadState(ByVal savedState As DataSet, ByVal throwOnError As Boolean)
        ApplySize(browser.LoadState(savedState, throwOnError))
    End Sub

    Public Sub LoadState(ByVal savedState As RegistryKey, ByVal throwOnError As Boolean)
        ApplySize(browser.LoadState(savedState, throwOnError))
    End Sub

    ''' <summary>
    ''' The saved size is the browser's; the dialog grows around it. Nothing (0,0) and the
    ''' 100 by 100 of a state that could not be restored leave the size as it is.
    ''' </summary>
    Private Sub ApplySize(ByVal browserSize As Size)
        If browserSize.IsEmpty OrElse browserSize = New Size(100, 100) Then Exit Sub
        ClientSize = New Size(browserSize.Width, browserSize.Height + pnlBottom.Height)
    End Sub

#End Region

#Region " Choosing "

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Visible Then Exit Sub
        m_fileNames = New String() {}
        If m_patterns.Count > 0 AndAlso (m_filterIndex < 0 OrElse m_filterIndex >= m_patterns.Count) Then SelectedFilterIndex = 0
        If browser.SelectedComboItem Is Nothing AndAlso Not browser.SelectFolder(browser.StartUpDirectory) Then
            browser.SelectFolder(ExpTree.StartDir.None)
        End If
        txtFileName.Select()
    End Sub

    Private Sub cboFileType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboFileType.SelectedIndexChanged
        If cboFileType.SelectedIndex < 0 Then Exit Sub
        m_filterIndex = cboFileType.SelectedIndex
        browser.Filter = DirectCast(m_patterns(m_filterIndex), String())
    End Sub

    ''' <summary>
    ''' The selected files are written into the name box, several ones each in quotes.
    ''' </summary>
    Private Sub browser_SelectedListIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles browser.SelectedListIndexChanged
        Dim names As New ArrayList()
        For Each item As ExpListItem In browser.SelectedListItems
            If Not item.CShItem.IsFolder Then names.Add(Path.GetFileName(item.CShItem.Path))
        Next
        If names.Count = 1 Then
            txtFileName.Text = CStr(names(0))
        ElseIf names.Count > 1 Then
            txtFileName.Text = """" & String.Join(""" """, DirectCast(names.ToArray(GetType(String)), String())) & """"
        End If
    End Sub

    Private Sub browser_FileActivate(ByVal sender As Object, ByVal e As ExpList.ExpListItemEventArgs) Handles browser.FileActivate
        If txtFileName.Text = "" Then txtFileName.Text = Path.GetFileName(e.CShItem.Path)
        If DialogResult = DialogResult.None Then Accept()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Accept()
    End Sub

    ''' <summary>
    ''' Closes with OK when the names in the box are files of the shown folder (or full paths)
    ''' that exist, or any names for a save dialog. A folder name opens that folder instead.
    ''' </summary>
    Private Sub Accept()
        Dim names As New ArrayList()
        If txtFileName.Text.Contains("""") Then
            For Each quoted As Match In Regex.Matches(txtFileName.Text, """([^""]+)""")
                names.Add(quoted.Groups(1).Value)
            Next
        ElseIf txtFileName.Text.Trim() <> "" Then
            names.Add(txtFileName.Text.Trim())
        End If
        If names.Count = 0 Then Exit Sub
        Dim folder As CShItem = Nothing
        If browser.SelectedComboItem IsNot Nothing Then folder = browser.SelectedComboItem.CShItem

        Dim files As New ArrayList()
        For Each name As String In names
            Dim full As String = name
            If Not Path.IsPathRooted(name) Then
                If folder Is Nothing OrElse Not folder.IsFileSystem Then Exit Sub
                full = Path.Combine(folder.Path, name)
            End If
            If Directory.Exists(full) Then
                browser.SelectFolder(full)
                txtFileName.Text = ""
                Exit Sub
            End If
            If m_type = DialogType.Save Then
                If m_append AndAlso Path.GetExtension(full) = "" Then full &= DefaultExtension()
            ElseIf Not File.Exists(full) Then
                MessageBox.Show(String.Format(My.Resources.ControlStrings.FileNotFound, full), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            files.Add(full)
        Next
        m_fileNames = DirectCast(files.ToArray(GetType(String)), String())
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' The first plain extension among the chosen filter's patterns ("*.png" gives ".png").
    ''' </summary>
    Private Function DefaultExtension() As String
        If m_filterIndex < 0 OrElse m_filterIndex >= m_patterns.Count Then Return ""
        For Each pattern As String In DirectCast(m_patterns(m_filterIndex), String())
            Dim extension As String = Path.GetExtension(pattern.Trim())
            If extension.Length > 1 AndAlso extension.IndexOfAny(New Char() {"*"c, "?"c}) < 0 Then Return extension
        Next
        Return ""
    End Function

#End Region

End Class
