Imports System.IO

''' <summary>
''' Chooses the background of the quiz page: one of the background pictures in the projects'
''' Resources\Images folder (bkground*), an own picture (copied there), or no picture and a
''' colour. OK stores the picture as "Resources/Images/name" (or "") and the colour as #RRGGBB in
''' the quiz (BackgroundImage, BackgroundColour) and in the settings the page generators read
''' (BackgroundImage, BackgroundColor, BackName, BackColor1-4 = alpha, red, green, blue).
''' </summary>
Public Class BackImage

    Private Const NoImage As String = "(no image)"
    Private m_Colour As String

    Private Shared Function ImageFolder() As String
        Return (UserProjectsFolder & "\Resources\Images").Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    Private Sub BackImage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Place As Point = My.Settings.BackImageLocation
        If Screen.PrimaryScreen.Bounds.Contains(Place) Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = Place
        End If
        m_Colour = MCQuizObj.BackgroundColour
        If m_Colour = "" Then m_Colour = "silver"
        ListBox1.Items.Clear()
        ListBox1.Items.Add(NoImage)
        If Directory.Exists(ImageFolder()) Then
            Dim Names As New List(Of String)
            For Each Name As String In Directory.GetFiles(ImageFolder(), "bkground*")
                Names.Add(Path.GetFileName(Name))
            Next
            Names.Sort(StringComparer.OrdinalIgnoreCase)
            ListBox1.Items.AddRange(Names.ToArray())
        End If
        SelectImage(Path.GetFileName(If(MCQuizObj.BackgroundImage, "").Replace("\"c, "/"c)))
    End Sub

    ''' <summary>Selects Name in the list, adding it when it is not there; "" selects no image.</summary>
    Friend Sub SelectImage(ByVal Name As String)
        If Name = "" Then Name = NoImage
        If Not ListBox1.Items.Contains(Name) Then ListBox1.Items.Add(Name)
        ListBox1.SelectedItem = Name
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        PictureBox1.Image = Nothing
        PictureBox1.BackColor = ChosenColour()
        Dim Name As String = CStr(ListBox1.SelectedItem)
        If Name = NoImage Or Name = "" Then
            lblChoice.Text = "Background colour: " & m_Colour
        Else
            lblChoice.Text = "Background image: " & Name
            Try
                If File.Exists(Path.Combine(ImageFolder(), Name)) Then PictureBox1.Image = GetImageFromFile(Path.Combine(ImageFolder(), Name))
            Catch ex As ArgumentException
                ' Not a picture the preview can show; it can still be the background.
            End Try
        End If
    End Sub

    ''' <summary>The colour m_Colour names (#RRGGBB or a colour name); silver when it names none.</summary>
    Private Function ChosenColour() As Color
        Try
            Return ColorTranslator.FromHtml(m_Colour)
        Catch ex As Exception
            Return Color.Silver
        End Try
    End Function

    Private Sub btnOwnImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOwnImage.Click
        Dim Chooser As New OpenFileDialog
        Chooser.CheckFileExists = True
        Chooser.Filter = "Images (*.gif;*.jpg;*.jpeg;*.png;*.bmp)|*.gif;*.jpg;*.jpeg;*.png;*.bmp"
        If Chooser.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim Target As String = Path.Combine(ImageFolder(), Path.GetFileName(Chooser.FileName))
        Directory.CreateDirectory(ImageFolder())
        If Path.GetFullPath(Chooser.FileName) <> Path.GetFullPath(Target) Then File.Copy(Chooser.FileName, Target, True)
        SelectImage(Path.GetFileName(Target))
    End Sub

    Private Sub btnColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColour.Click
        Dim Chooser As New ColorDialog
        Chooser.Color = ChosenColour()
        Chooser.FullOpen = True
        If Chooser.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        SetColour(Chooser.Color)
    End Sub

    ''' <summary>A colour is the background without a picture.</summary>
    Friend Sub SetColour(ByVal Chosen As Color)
        m_Colour = "#" & Chosen.R.ToString("X2") & Chosen.G.ToString("X2") & Chosen.B.ToString("X2")
        SelectImage("")
        ListBox1_SelectedIndexChanged(ListBox1, EventArgs.Empty)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        StoreChoice()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Friend Sub StoreChoice()
        Dim Name As String = CStr(ListBox1.SelectedItem)
        If Name = NoImage Or Name = "" Then
            MCQuizObj.BackgroundImage = ""
        Else
            MCQuizObj.BackgroundImage = "Resources/Images/" & Name
        End If
        MCQuizObj.BackgroundColour = m_Colour
        Dim Chosen As Color = ChosenColour()
        My.Settings.BackgroundImage = MCQuizObj.BackgroundImage
        My.Settings.BackgroundColor = m_Colour
        My.Settings.BackName = m_Colour
        My.Settings.BackColor1 = Chosen.A
        My.Settings.BackColor2 = Chosen.R
        My.Settings.BackColor3 = Chosen.G
        My.Settings.BackColor4 = Chosen.B
        My.Settings.Save()
    End Sub

    Private Sub BackImage_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.BackImageLocation = Me.Location
        My.Settings.Save()
    End Sub

End Class
