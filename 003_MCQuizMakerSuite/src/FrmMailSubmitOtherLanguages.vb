''' <summary>
''' FrmMailSubmit for the other interface languages: the same dialog and the same storing of the
''' results address, with its texts taken from the interface language file (keys frmMailSubmit*);
''' a text the language file lacks stays English.
''' </summary>
Friend Class FrmMailSubmitOtherLanguages
    Inherits FrmMailSubmit

    Private Sub FrmMailSubmitOtherLanguages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = InterfaceChange("frmMailSubmit.Text", Me.Text)
        Label1.Text = InterfaceChange("frmMailSubmitLabel1.Text", Label1.Text)
        Label2.Text = InterfaceChange("frmMailSubmitLabel2.Text", Label2.Text)
        Label4.Text = InterfaceChange("frmMailSubmitLabel4.Text", Label4.Text)
        Label5.Text = InterfaceChange("frmMailSubmitLabel5.Text", Label5.Text)
        Option1.Text = InterfaceChange("frmMailSubmitOption1.Text", Option1.Text)
        Option2.Text = InterfaceChange("frmMailSubmitOption2.Text", Option2.Text)
        CheckBox1.Text = InterfaceChange("frmMailSubmitCheckBox1.Text", CheckBox1.Text)
        Command1.Text = InterfaceChange("frmMailSubmitCommand1.Text", Command1.Text)
        Command2.Text = InterfaceChange("frmMailSubmitCommand2.Text", Command2.Text)
        Command3.Text = InterfaceChange("frmMailSubmitCommand3.Text", Command3.Text)
    End Sub

End Class
