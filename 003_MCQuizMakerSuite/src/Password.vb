''' <summary>
''' The quiz access restrictions: whether the quiz page asks for a password, the user and
''' administrator passwords and the number of tries allowed.
''' </summary>
Public Class Password

    ''' <summary>
    ''' Gives a password in the form the quiz page stores it: the page holds the SHA-256 of its
    ''' UTF-8 text in hex (Red="..." for the user, Yellow="..." for the administrator) and compares
    ''' the SHA-256 of the entered password with it, so the password itself is not in the page.
    ''' </summary>
    Public Shared Function Passp(ByVal PasswordText As String) As String
        Using Sha As New System.Security.Cryptography.SHA256Managed
            Return BitConverter.ToString(Sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(PasswordText))).Replace("-", "").ToLower()
        End Using
    End Function

    Private Sub Password_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LangChoiceInterface = "de" Then
            Me.Text = "Zugangsbeschränkungen"
            CheckBox1.Text = "Zugang zum Quiz mit Passwörtern beschränken"
            Label1.Text = "Benutzerpasswort:"
            Label2.Text = "Administratorpasswort:"
            Label3.Text = "Erlaubte Versuche (0 = unbegrenzt):"
            btnCancel.Text = "Abbrechen"
        End If
        CheckBox1.Checked = MCQuizObj.RestrictAccess
        TextBox1.Text = MCQuizObj.UserPassword
        TextBox2.Text = MCQuizObj.AdminPassword
        NumericUpDown1.Value = Math.Min(Math.Max(MCQuizObj.AllowedTries, 0), CInt(NumericUpDown1.Maximum))
        EnableFields()
    End Sub

    Private Sub EnableFields()
        TextBox1.Enabled = CheckBox1.Checked
        TextBox2.Enabled = CheckBox1.Checked
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        EnableFields()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckBox1.Checked And TextBox1.Text = "" Then
            If LangChoiceInterface = "de" Then
                MsgBox("Bitte geben Sie ein Benutzerpasswort ein.")
            Else
                MsgBox("Please enter a user password.")
            End If
            Exit Sub
        End If
        MCQuizObj.RestrictAccess = CheckBox1.Checked
        MCQuizObj.UserPassword = TextBox1.Text
        MCQuizObj.AdminPassword = TextBox2.Text
        MCQuizObj.AllowedTries = CInt(NumericUpDown1.Value)
        ' As after opening a quiz: the backups are what the quiz file keeps, the Password* values
        ' what the quiz page gets.
        UserPasswordBackup = TextBox1.Text
        AdminPasswordBackup = TextBox2.Text
        PasswordUser = TextBox1.Text
        PasswordAdmin = TextBox2.Text
        If PasswordUser <> "" Then PasswordUser = Passp(TextBox1.Text)
        If PasswordAdmin <> "" Then PasswordAdmin = Passp(TextBox2.Text)
        MCQuizObj.m_QuizModifed = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
