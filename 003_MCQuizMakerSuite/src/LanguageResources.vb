Imports System.Data

''' <summary>
''' One language file of the program: Resource.xml (menus, dialogs and messages) or QResource.xml
''' (the texts of the quiz pages), as they lie in CommonApplicationFolder\Tornenor\language\&lt;code&gt;\.
''' A file holds one table of name/value pairs, &lt;root&gt;&lt;data name="key"&gt;&lt;value&gt;text&lt;/value&gt;&lt;/data&gt;...&lt;/root&gt;,
''' the table that NewXMLReader shows and edits. ResourcesManager and QResourcesManager hold one each.
''' </summary>
Public Class LanguageResources

    Private ReadOnly m_Texts As New Dictionary(Of String, String)(StringComparer.Ordinal)

    ''' <summary>
    ''' Reads the language file at xmlPath. A missing or unreadable file leaves the table empty, so
    ''' every GetString returns Nothing and the callers keep their own default texts.
    ''' </summary>
    Public Sub New(ByVal xmlPath As String)
        If xmlPath = "" OrElse Not IO.File.Exists(xmlPath) Then Exit Sub
        Dim ds As New DataSet()
        Try
            ds.ReadXml(xmlPath)
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Language file " & xmlPath & " cannot be read: " & ex.Message)
            Exit Sub
        End Try
        If ds.Tables.Count = 0 Then Exit Sub
        Dim table As DataTable = ds.Tables(0)
        If Not table.Columns.Contains("name") OrElse Not table.Columns.Contains("value") Then Exit Sub
        For Each row As DataRow In table.Rows
            If row.IsNull("name") Then Continue For
            ' A later entry of the same name wins, as a user's edit appended at the end would.
            m_Texts(CStr(row("name"))) = If(row.IsNull("value"), "", CStr(row("value")))
        Next
    End Sub

    ''' <summary>The text stored under key, or Nothing when the file has no such entry.</summary>
    Public Function GetString(ByVal key As String) As String
        Dim text As String = Nothing
        If key Is Nothing Then Return Nothing
        If m_Texts.TryGetValue(key, text) Then Return text
        Return Nothing
    End Function

End Class
