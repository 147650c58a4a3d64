''' <summary>
''' Shows the program's name, version, copyright and description, and whether this copy is
''' registered.
''' </summary>
Public Class frmAboutBox

    ''' <summary>
    ''' When the assembly gives no title, "MC Quiz Maker" is used, and the product name falls back
    ''' to that title. The text is German only when the interface language code is exactly "de".
    ''' </summary>
    Private Sub frmAboutBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Title As String = My.Application.Info.Title
        If Title = "" Then Title = "MC Quiz Maker"
        Dim De As Boolean = (LangChoiceInterface = "de")
        Me.Text = If(De, "Info über ", "About ") & Title
        PictureBox1.Image = Me.Icon.ToBitmap
        LabelProductName.Text = My.Application.Info.ProductName
        If LabelProductName.Text = "" Then LabelProductName.Text = Title
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
        LabelCopyright.Text = My.Application.Info.Copyright
        LabelCompanyName.Text = My.Application.Info.CompanyName
        TextBoxDescription.Text = My.Application.Info.Description
        ' The blank line goes in only after a description, so an empty description leaves the
        ' registration line alone at the top.
        If TextBoxDescription.Text <> "" Then TextBoxDescription.Text &= vbCrLf & vbCrLf
        ' The shared RegisteredUser flag picks which status line is added.
        If RegisteredUser Then
            TextBoxDescription.Text &= If(De, "Registrierte Version", "Registered version")
        Else
            TextBoxDescription.Text &= If(De, "Nicht registrierte Version", "Unregistered version")
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
