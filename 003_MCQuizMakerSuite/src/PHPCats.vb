' Lets the user include or exclude twelve check boxes whose choices are kept as string flags in
' application settings. On load the form hides itself, fills every caption through InterfaceChange
' by key, then unchecks each box whose CatChoice setting is "1" before showing itself again.
' Command1 writes the flags back and saves them, Command3 checks every box, and Command2 closes
' the form. Only Command1 persists anything, so closing after Command3 or after toggling boxes
' discards those changes. DefInstance hands out one shared, lazily built instance of the form.
Option Strict Off
Option Explicit On
Friend Class PHPCats
	Inherits System.Windows.Forms.Form

#Region "Upgrade Support "
	''' <summary>
	''' Shared instance returned by DefInstance; it is replaced through the setter or rebuilt by the
	''' getter once it is disposed.
	''' </summary>
	Private Shared m_vb6FormDefInstance As PHPCats
	''' <summary>
	''' True only while the getter is running the constructor, and False again as soon as
	''' construction returns; nothing shown in this class reads it.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As PHPCats
		Get
			' After the user closes the form it reports IsDisposed, so the next read builds a new
			' form; the getter therefore never returns Nothing or a disposed instance.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New PHPCats()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As PHPCats)
			' Any value is accepted, including Nothing or a disposed form; the next read of the
			' getter then builds a fresh instance.
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region

    ''' <summary>
    ''' Flag encoding is inverted: "1" means the box is unchecked, "0" means it is checked. A box in
    ''' the Indeterminate state is not Unchecked, so it is stored as "0", the same as checked.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        If Check1.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice1 = "1"
        Else
            My.Settings.CatChoice1 = "0"
        End If
        If Check2.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice2 = "1"
        Else
            My.Settings.CatChoice2 = "0"
        End If
        If Check3.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice3 = "1"
        Else
            My.Settings.CatChoice3 = "0"
        End If
        If Check4.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice4 = "1"
        Else
            My.Settings.CatChoice4 = "0"
        End If
        If Check5.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice5 = "1"
        Else
            My.Settings.CatChoice5 = "0"
        End If
        If Check6.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice6 = "1"
        Else
            My.Settings.CatChoice6 = "0"
        End If
        If Check7.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice7 = "1"
        Else
            My.Settings.CatChoice7 = "0"
        End If
        If Check8.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice8 = "1"
        Else
            My.Settings.CatChoice8 = "0"
        End If
        If Check9.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice9 = "1"
        Else
            My.Settings.CatChoice9 = "0"
        End If
        If Check10.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice10 = "1"
        Else
            My.Settings.CatChoice10 = "0"
        End If
        If Check11.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice11 = "1"
        Else
            My.Settings.CatChoice11 = "0"
        End If
        If Check12.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            My.Settings.CatChoice12 = "1"
        Else
            My.Settings.CatChoice12 = "0"
        End If

        ' Without this call the new values stay in memory for the current run only and are lost
        ' when the application exits.
        My.Settings.Save()


    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Changes the boxes on screen only; the settings keep their old values until Command1 is
    ''' clicked.
    ''' </summary>
    Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
        Check1.CheckState = System.Windows.Forms.CheckState.Checked
        Check2.CheckState = System.Windows.Forms.CheckState.Checked
        Check3.CheckState = System.Windows.Forms.CheckState.Checked
        Check4.CheckState = System.Windows.Forms.CheckState.Checked
        Check5.CheckState = System.Windows.Forms.CheckState.Checked
        Check6.CheckState = System.Windows.Forms.CheckState.Checked
        Check7.CheckState = System.Windows.Forms.CheckState.Checked
        Check8.CheckState = System.Windows.Forms.CheckState.Checked
        Check9.CheckState = System.Windows.Forms.CheckState.Checked
        Check10.CheckState = System.Windows.Forms.CheckState.Checked
        Check11.CheckState = System.Windows.Forms.CheckState.Checked
        Check12.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub

    Private Sub PHPCats_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub PHPCats_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Keeps the form out of sight while its captions and check states are filled in; the
        ' matching Show is at the end of this handler.
        Me.Hide()
        Dim dR As String
        ' Seeded with an empty string; each InterfaceChange call receives the previous caption as
        ' its second argument, and its return value becomes the next caption.
        Dim myRes As String = ""
        myRes = InterfaceChange("PHPFormCat.Text", myRes)
        Me.Text = myRes

        myRes = InterfaceChange("PHPLabel1Cat.Text", myRes)
        Label1.Text = myRes

        myRes = InterfaceChange("PHPLabel2Cat.Text", myRes)
        Label2.Text = myRes

        myRes = InterfaceChange("PHPLabel3Cat.Text", myRes)
        Label3.Text = myRes

        myRes = InterfaceChange("PHPLabel4Cat.Text", myRes)
        Label4.Text = myRes

        myRes = InterfaceChange("PHPLabel5Cat.Text", myRes)
        Label5.Text = myRes

        myRes = InterfaceChange("PHPLabel6Cat.Text", myRes)
        Label6.Text = myRes

        myRes = InterfaceChange("PHPLabel7Cat.Text", myRes)
        Label7.Text = myRes

        myRes = InterfaceChange("PHPLabel8Cat.Text", myRes)
        Label8.Text = myRes

        myRes = InterfaceChange("PHPLabel9Cat.Text", myRes)
        Label9.Text = myRes

        myRes = InterfaceChange("PHPLabel10Cat.Text", myRes)
        Label10.Text = myRes

        myRes = InterfaceChange("PHPLabel11Cat.Text", myRes)
        Label11.Text = myRes

        myRes = InterfaceChange("PHPLabel12Cat.Text", myRes)
        Label12.Text = myRes

        myRes = InterfaceChange("PHPLabel13Cat.Text", myRes)
        Label13.Text = myRes

        myRes = InterfaceChange("PHPCommand1Cat.Text", myRes)
        Command1.Text = myRes

        myRes = InterfaceChange("PHPCommand2Cat.Text", myRes)
        Command2.Text = myRes

        myRes = InterfaceChange("PHPCommand3Cat.Text", myRes)
        Command3.Text = myRes

        ' Only the exact string "1" changes a box, and only toward unchecked; "0", an empty string
        ' or any other value leaves the box as the designer set it. For example, CatChoice3 = "1"
        ' gives an unchecked Check3, while "0" leaves it untouched. This mirrors Command1, so a
        ' box saved unchecked comes back unchecked on the next load.
        dR = My.Settings.CatChoice1
        If dR = "1" Then
            Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice2
        If dR = "1" Then
            Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice3
        If dR = "1" Then
            Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice4
        If dR = "1" Then
            Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice5
        If dR = "1" Then
            Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice6
        If dR = "1" Then
            Check6.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice7
        If dR = "1" Then
            Check7.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice8
        If dR = "1" Then
            Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice9
        If dR = "1" Then
            Check9.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice10
        If dR = "1" Then
            Check10.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice11
        If dR = "1" Then
            Check11.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        dR = My.Settings.CatChoice12
        If dR = "1" Then
            Check12.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        ' Runs only after all twelve settings have been applied, so the user first sees the form
        ' with its final captions and check states.
        Me.Show()

    End Sub


End Class
