Imports System.IO

''' <summary>
''' Chooses the quiz's two sounds from the projects' Resources\Sounds folder. OK stores them as
''' "Resources\Sounds\name.wav" (or "" for none) in the quiz (SoundOne, SoundTwo) and in the
''' settings of the same names, which the page generators read.
''' </summary>
Public Class FrmSound

    ''' <summary>
    ''' The first entry of both lists; Stored turns it into "" so a quiz with this choice has no
    ''' sound.
    ''' </summary>
    Private Const NoSound As String = "(none)"

    Private Sub FrmSound_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A saved location is used only if it lies on the primary screen, so a position left on a
        ' missing monitor falls back to the default start position.
        Dim Place As Point = My.Settings.frmSoundLocation
        If Screen.PrimaryScreen.Bounds.Contains(Place) Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = Place
        End If
        ' Both lists get the same entries: "(none)" at index 0, then the sorted .wav names.
        For Each Box As ComboBox In New ComboBox() {ComboBox1, ComboBox2}
            Box.Items.Clear()
            Box.Items.Add(NoSound)
            Box.Items.AddRange(SoundFiles().ToArray())
        Next
        ' Local turns the stored "Resources\Sounds\ding.wav" into a platform path so GetFileName
        ' yields "ding.wav"; if that name is not listed, or the sound is "" or Nothing, IndexOf
        ' gives -1 and Math.Max selects "(none)".
        ComboBox1.SelectedIndex = Math.Max(0, ComboBox1.Items.IndexOf(Path.GetFileName(Local(MCQuizObj.SoundOne))))
        ComboBox2.SelectedIndex = Math.Max(0, ComboBox2.Items.IndexOf(Path.GetFileName(Local(MCQuizObj.SoundTwo))))
    End Sub

    Private Shared Function Local(ByVal FileName As String) As String
        ' Nothing becomes "", and backslashes become the platform's separator.
        Return If(FileName, "").Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    Private Shared Function SoundFolder() As String
        Return Local(UserProjectsFolder & "\Resources\Sounds")
    End Function

    ''' <summary>The names of the .wav files in Resources\Sounds, sorted.</summary>
    Friend Shared Function SoundFiles() As List(Of String)
        Dim Names As New List(Of String)
        If Directory.Exists(SoundFolder()) Then
            For Each Name As String In Directory.GetFiles(SoundFolder(), "*.wav")
                Names.Add(Path.GetFileName(Name))
            Next
        End If
        ' Sorting ignores case, so "Beep.wav" and "beep2.wav" stay together regardless of
        ' capitals.
        Names.Sort(StringComparer.OrdinalIgnoreCase)
        Return Names
    End Function

    ''' <summary>The stored form of a list entry: "" for none, else Resources\Sounds\name.</summary>
    Private Shared Function Stored(ByVal Entry As Object) As String
        ' SelectedItem is Nothing when nothing is selected, which counts as no sound.
        If Entry Is Nothing OrElse CStr(Entry) = NoSound Then Return ""
        Return "Resources\Sounds\" & CStr(Entry)
    End Function

    Private Sub Play(ByVal Entry As Object)
        If Stored(Entry) = "" Then Exit Sub
        Try
            ' The path is rebuilt from the sound folder and the list name, not from the stored
            ' relative path; an unreadable or missing file raises an exception reported below.
            Using Player As New System.Media.SoundPlayer(Path.Combine(SoundFolder(), CStr(Entry)))
                Player.Play()
            End Using
        Catch ex As Exception
            MsgBox("The sound could not be played: " & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub btnPlay1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay1.Click
        Play(ComboBox1.SelectedItem)
    End Sub

    Private Sub btnPlay2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay2.Click
        Play(ComboBox2.SelectedItem)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        MCQuizObj.SoundOne = Stored(ComboBox1.SelectedItem)
        MCQuizObj.SoundTwo = Stored(ComboBox2.SelectedItem)
        ' The settings copy the quiz values just set, so both hold the same strings.
        My.Settings.SoundOne = MCQuizObj.SoundOne
        My.Settings.SoundTwo = MCQuizObj.SoundTwo
        My.Settings.Save()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' FormClosing follows OK, Cancel and the window's close box alike, so the position is saved
    ''' each time.
    ''' </summary>
    Private Sub FrmSound_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.frmSoundLocation = Me.Location
        My.Settings.Save()
    End Sub

End Class
