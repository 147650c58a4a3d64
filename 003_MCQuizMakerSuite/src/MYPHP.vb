''' <summary>
''' The options of the PHP quiz (FTP upload, PHP page): where the page saves the quiz takers'
''' results. A text file on the server sets SaveOption 4 (My.Settings.FleName, the first PHP
''' template); a MySQL database sets SaveOption 5 (HostLocation, UserName, Login, DBaseName and
''' Category, the second PHP template, with the fields chosen in PHPCats). The choice is kept in
''' My.Settings.Type ("0" text file, "1" database). Cancel leaves SaveOption at 0.
''' </summary>
Public Class MYPHP

    Private Sub MYPHP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtFile.Text = My.Settings.FleName
        txtHost.Text = My.Settings.HostLocation
        txtUser.Text = My.Settings.UserName
        txtLogin.Text = My.Settings.Login
        txtDBase.Text = My.Settings.DBaseName
        txtTable.Text = My.Settings.Category
        rbDatabase.Checked = (My.Settings.Type = "1")
        rbText.Checked = Not rbDatabase.Checked
    End Sub

    Private Sub Choice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbText.CheckedChanged, rbDatabase.CheckedChanged
        txtFile.Enabled = rbText.Checked
        For Each Box As Control In New Control() {txtHost, txtUser, txtLogin, txtDBase, txtTable, btnFields}
            Box.Enabled = rbDatabase.Checked
        Next
    End Sub

    ''' <summary>PHPCats, the chooser of the result fields the database stores.</summary>
    Private Sub btnFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFields.Click
        Dim Fields As New PHPCats
        Fields.ShowDialog()
        Fields.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not StoreChoice() Then
            MsgBox("Please fill in every field of the option you have chosen.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stores the values of the chosen option and sets SaveOption to 4 or 5. False, with nothing
    ''' stored, when a field of that option is empty.
    ''' </summary>
    Friend Function StoreChoice() As Boolean
        If rbText.Checked Then
            If Trim(txtFile.Text) = "" Then Return False
            My.Settings.FleName = Trim(txtFile.Text)
            My.Settings.Type = "0"
            SaveOption = 4
        Else
            For Each Box As TextBox In New TextBox() {txtHost, txtUser, txtLogin, txtDBase, txtTable}
                If Trim(Box.Text) = "" Then Return False
            Next
            My.Settings.HostLocation = Trim(txtHost.Text)
            My.Settings.UserName = Trim(txtUser.Text)
            My.Settings.Login = txtLogin.Text
            My.Settings.DBaseName = Trim(txtDBase.Text)
            My.Settings.Category = Trim(txtTable.Text)
            My.Settings.Type = "1"
            SaveOption = 5
        End If
        My.Settings.Save()
        Return True
    End Function

End Class
