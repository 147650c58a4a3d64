' Lets the user remove quizzes from a ten-slot e-book in the MyEBook folder under
' UserProjectsFolder, whose index.html stores the titles after a "<!--<KEY>" marker as ten
' "|"-ended entries closed by "*". Loading the form parses that list into Label2 to Label11 and
' disables the box of each empty slot, while the ten Click handlers keep Command1 enabled as long
' as any box is checked. Command1_Click packs the kept titles into the lowest slots, renames or
' deletes each EBookN.html page to match, and rebuilds index.html from the EBookindex resource
' template. Command2_Click empties the folder, and DefInstance hands out one shared form that is
' recreated after disposal.
Partial Friend Class EBooker
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Shared form handed out by DefInstance; it can still hold a disposed form until the next Get
    ''' replaces it.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As EBooker
    ''' <summary>
    ''' Raised only while DefInstance's Get is running the constructor.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Creates the shared form lazily: a missing or disposed instance is replaced by a new one, so
    ''' a caller never receives a disposed form; Set lets a caller swap the instance, and setting
    ''' Nothing makes the next Get build a fresh one.
    ''' </summary>
    Public Shared Property DefInstance() As EBooker
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New EBooker()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As EBooker)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Click runs after the box has toggled, so CheckState already holds the new state. Checking
    ''' enables Command1 at once; unchecking disables it only when none of the other nine boxes is
    ''' checked, and each Exit Sub leaves it enabled. All ten handlers repeat this rule with their
    ''' own box left out, so a change to it must be made in all ten.
    ''' </summary>
    Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.Click

        If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then

            Command1.Enabled = True
        Else
            If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            Command1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Slot 10 version: unchecking keeps Command1 enabled if any of Check1 to Check9 is still
    ''' checked.
    ''' </summary>
    Private Sub Check10_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check10.Click

        If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then

            Command1.Enabled = True
        Else
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            Command1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Slot 2 version; the scan order does not matter, because any checked box ends the handler.
    ''' </summary>
    Private Sub Check2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check2.Click

        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then

            Command1.Enabled = True
        Else
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            Command1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Slot 3 version of the same rule.
    ''' </summary>
    Private Sub Check3_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check3.Click

        If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then

            Command1.Enabled = True
        Else
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            Command1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Slot 4 version of the same rule.
    ''' </summary>
    Private Sub Check4_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check4.Click

        If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then

            Command1.Enabled = True
        Else
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            Command1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Slot 5 version of the same rule.
    ''' </summary>
    Private Sub Check5_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check5.Click

        If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then

            Command1.Enabled = True
        Else
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            Command1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Slot 6 version of the same rule.
    ''' </summary>
    Private Sub Check6_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check6.Click

        If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then

            Command1.Enabled = True
        Else
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            Command1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Slot 7 version of the same rule.
    ''' </summary>
    Private Sub Check7_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check7.Click

        If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then

            Command1.Enabled = True
        Else
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            Command1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Slot 8 version of the same rule.
    ''' </summary>
    Private Sub Check8_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check8.Click

        If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then

            Command1.Enabled = True
        Else
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            Command1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Slot 9 version of the same rule.
    ''' </summary>
    Private Sub Check9_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check9.Click

        If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then

            Command1.Enabled = True
        Else
            If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
                Exit Sub
            End If
            Command1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Removes every checked quiz and rewrites the e-book. Each slot's title comes from its label,
    ''' and the English sentinel "No quiz available" marks both empty and removed slots. Kept titles
    ''' are packed upward together with their pages, and the new list and links are spliced into a
    ''' fresh copy of the EBookindex template.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim TC As Integer
        Dim Space As Integer
        Dim X As Integer = 0
        Dim KeyPos As Integer
        Dim tempstr As String
        Dim temp As Object
        ' Slots use indices 1 to 10; index 0 is never used.
        Dim Checked(10) As String
        ' Receives the kept titles packed from slot 1 upward; entries past the last kept title
        ' stay Nothing.
        Dim Temp1(10) As String
        Dim None As String
        Dim Source As String = ""
        Dim After As String = ""
        Dim FREE As Short = FreeFile()
        Dim Nut As String
        Dim ii As System.IO.StreamWriter
        Dim MyWhere As String
        Dim Indexx As String = ""
        ' COM scripting FileSystemObject, used for the f.gif test and the wildcard delete.
        Dim fs As New Scripting.FileSystemObjectClass

        ' Every path below is this project folder plus \Resources\MyEBook.
        MyWhere = UserProjectsFolder
        None = ""
        ' Localized text that Load shows for an empty slot; a label matching it is mapped back to
        ' the sentinel.
        None = ResourcesManager.GetString("ebookLblNoQuiz.Text")
        ' Sentinel written into index.html for an empty slot. It is compared as literal English
        ' text here and in Load, so it must stay identical in both places.
        temp = "No quiz available"
        ' Label2 to Label11 hold the titles of slots 1 to 10 as Load filled them.
        Checked(1) = Label2.Text
        If Checked(1) = None Then Checked(1) = temp
        Checked(2) = Label3.Text
        If Checked(2) = None Then Checked(2) = temp
        Checked(3) = Label4.Text
        If Checked(3) = None Then Checked(3) = temp
        Checked(4) = Label5.Text
        If Checked(4) = None Then Checked(4) = temp
        Checked(5) = Label6.Text
        If Checked(5) = None Then Checked(5) = temp
        Checked(6) = Label7.Text
        If Checked(6) = None Then Checked(6) = temp
        Checked(7) = Label8.Text
        If Checked(7) = None Then Checked(7) = temp
        Checked(8) = Label9.Text
        If Checked(8) = None Then Checked(8) = temp
        Checked(9) = Label10.Text
        If Checked(9) = None Then Checked(9) = temp
        Checked(10) = Label11.Text
        If Checked(10) = None Then Checked(10) = temp

        ' From here on a checked slot is treated exactly like an empty one, which is how removal
        ' happens.
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then Checked(1) = temp
        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then Checked(2) = temp
        If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then Checked(3) = temp
        If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then Checked(4) = temp
        If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then Checked(5) = temp
        If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then Checked(6) = temp
        If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then Checked(7) = temp
        If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then Checked(8) = temp
        If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then Checked(9) = temp
        If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then Checked(10) = temp


        ' TC is the next free packed slot. It grows only when a slot is kept, so it never passes
        ' X.
        TC = 1
        ' Example: titles A, B, C, D with Check2 checked. X=1 keeps A in slot 1, and X=2 deletes
        ' EBook2.html. X=3 moves EBook3.html to EBook2.html, and X=4 moves EBook4.html to
        ' EBook3.html, leaving TC=4 and the list A, C, D. Because TC never exceeds X, each target
        ' page was already moved away or deleted, so the overwriting move never destroys a kept
        ' page.
        For X = 1 To 10
            tempstr = "No quiz available"
            If Checked(X) <> tempstr Then
                Temp1(TC) = Checked(X)
                ' The quiz's page moves with it, so the link to slot TC opens this quiz.
                If X <> TC Then My.Computer.FileSystem.MoveFile(MyWhere & "\Resources\MyEBook\EBook" & X & ".html", MyWhere & "\Resources\MyEBook\EBook" & TC & ".html", True)
                TC = TC + 1
            ElseIf My.Computer.FileSystem.FileExists(MyWhere & "\Resources\MyEBook\EBook" & X & ".html") Then
                ' A removed quiz's page goes with it, so the next collection does not pack it.
                My.Computer.FileSystem.DeleteFile(MyWhere & "\Resources\MyEBook\EBook" & X & ".html")
            End If
        Next X

        ' Copies the packed titles back; Checked(TC) receives Nothing here, but the next loop
        ' overwrites it.
        For X = 1 To TC
            Checked(X) = Temp1(X)
        Next X
        Space = 9 - TC
        ' Fills slots TC to 10 with the sentinel, so the list always has exactly ten entries.
        For X = TC To 10
            Checked(X) = "No quiz available"
        Next X

        ' When no quiz is left and f.gif is present, the folder is wiped and the form closes
        ' without writing index.html. Without f.gif the code falls through and writes an index of
        ' ten empty slots with no links.
        If Checked(1) = "No quiz available" Then
            If fs.FileExists(UserProjectsFolder & "\Resources\MyEBook\f.gif") = True Then
                ' DeleteFile takes the *.* pattern, so one call removes every file directly in
                ' MyEBook, index.html and f.gif included.
                fs.DeleteFile(UserProjectsFolder & "\Resources\MyEBook\*.*")
                Me.Close()
                Exit Sub
            End If
        End If

        ' From here any runtime error is skipped and the next statement runs. When the index cannot
        ' be written, the error is shown, then the form is reset and hidden.
        On Error Resume Next
        ' Create New Index Page

        Indexx = My.Resources.EBookindex
        ' "<!--<KEY>" is 9 characters starting at KeyPos, so Source keeps the template through the
        ' marker's last character (KeyPos+8) and After starts right behind it. The template length
        ' serves as a count large enough for Mid to take the rest.
        TC = Len(Indexx)
        KeyPos = InStr(Indexx, "<!--<KEY>")
        Source = Mid(Indexx, 1, KeyPos + 8)
        After = Mid(Indexx, KeyPos + 9, TC)
        ' Builds the list Load parses, for example "A|C|D|No quiz available|...|*" with a "|"
        ' after each of the ten titles. A title containing "|" would therefore be read back as two
        ' entries.
        tempstr = ""
        For X = 1 To 10
            tempstr = tempstr & Checked(X) & "|"
        Next X
        tempstr = tempstr & "*"
        Indexx = Source & tempstr & After
        TC = Len(Indexx)
        ' "<!--<PCE>-->" is 12 characters, so the links are inserted right after its closing
        ' "-->".
        KeyPos = InStr(Indexx, "<!--<PCE>-->")
        Source = Mid(Indexx, 1, KeyPos + 11)
        After = Mid(Indexx, KeyPos + 12, TC)
        tempstr = ""
        For X = 1 To 10
            ' Empty slots get no link. Because kept titles are packed, the links run from
            ' EBook1.html upward with no gaps and match the renamed pages.
            If Checked(X) = "No quiz available" Then GoTo ML200
            ' Example: slot 2 holding C yields <A HREF="EBook2.html">C</A><P>; Str puts a leading
            ' space before a positive number, which Trim removes.
            tempstr = tempstr & "<A HREF=" & Chr(34) & "EBook" & Trim(Str(X)) & ".html" & Chr(34) & ">" & Checked(X) & "</A>" & "<P>"
ML200:
        Next X
        Indexx = Source & tempstr & After
        Nut = MyWhere & "\Resources\MyEBook\index.html"
        ' Overwrites index.html as UTF-16 with a byte-order mark, which Load's StreamReader
        ' detects on the next read.
        ii = New System.IO.StreamWriter(Nut, False, New System.Text.UnicodeEncoding())
        ii.WriteLine(Indexx)
        ii.Close()
        ' Err.Number stays set by any earlier failure in the splicing as well, so this reports the
        ' last error raised since On Error Resume Next.
        If Err.Number <> 0 Then MsgBox(Err.Description)

        ' Reset Form
        Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check6.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check7.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check9.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check10.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' The labels are blanked rather than refilled from the new index.
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        Label5.Text = ""
        Label6.Text = ""
        Label7.Text = ""
        Label8.Text = ""
        Label9.Text = ""
        Label10.Text = ""
        Label11.Text = ""
        For X = 1 To 10
            Checked(X) = ""
            Temp1(X) = ""
        Next X
        X = 0
        Indexx = ""
        Source = ""
        After = ""
        tempstr = ""
        Nut = ""
        ' Hides instead of closing, so the form instance is not disposed and DefInstance keeps
        ' returning it.
        Me.Hide()

    End Sub
    ''' <summary>
    ''' The f.gif test gates the wipe: without that file the click does nothing and the form stays
    ''' open.
    ''' </summary>
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        ' Wipes all files from the MyEBook directory
        Dim fs As New Scripting.FileSystemObjectClass

        If fs.FileExists(UserProjectsFolder & "\Resources\MyEBook\f.gif") = True Then

            ' GetFiles lists only the folder's top-level files, so subfolders and their contents
            ' are left in place.
            For Each Fn As String In IO.Directory.GetFiles(UserProjectsFolder & "\Resources\MyEBook\")

                Dim FI As System.IO.FileInfo = New System.IO.FileInfo(Fn)
                ' Clears only the ReadOnly bit and keeps the other attributes, so the delete is
                ' not refused for a read-only file.
                FI.Attributes = FI.Attributes And Not System.IO.FileAttributes.ReadOnly
                fs.DeleteFile(Fn)


            Next
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Once Close has disposed the form, the next DefInstance Get builds a new one.
    ''' </summary>
    Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
        Me.Hide()

        Me.Close()
    End Sub
    Private Sub EBooker_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

    End Sub

    ''' <summary>
    ''' Sets the captions from ResourcesManager, then parses index.html. After the 9-character
    ''' "&lt;!--&lt;KEY&gt;" marker come titles each ended by "|", and the list is closed by "*", as
    ''' Command1_Click writes it. Each slot's title goes to its label; the sentinel is shown as the
    ''' localized empty text, and that slot's box is disabled.
    ''' </summary>
    Private Sub EBooker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X As Integer
        Dim Lenn As Integer
        Dim Index As Integer
        Dim aaa As Integer
        Dim Temp(10) As String
        Dim Fn As Short
        Dim LineIn As String = ""
        Fn = FreeFile()
        Dim None As String
        Dim MyPath As String = UserProjectsFolder
        ' A missing index.html makes this constructor throw before any caption is set.
        Dim strm As New System.IO.StreamReader(MyPath & "\Resources\MyEBook\index.html")
        None = ""
        None = ResourcesManager.GetString("ebookTitle.Text")
        Me.Text = None

        None = ResourcesManager.GetString("ebookLabel1.Text")
        Label1.Text = None
        None = ResourcesManager.GetString("ebookCommand1.Text")
        Command1.Text = None
        None = ResourcesManager.GetString("ebookCommand2.Text")
        Command2.Text = None
        None = ResourcesManager.GetString("ebookCommand3.Text")
        Command3.Text = None

        ' The whole file is read into one string, decoded from the byte-order mark it was written
        ' with.
        Dim MyFiles As String = strm.ReadToEnd

        strm.Close()

        Lenn = Len(MyFiles)
        ' Moves Index past the 9-character marker onto the first title's first character.
        Index = InStr(MyFiles, "<!--<KEY>")
        Index = Index + 9

        X = 1
        ' Example: text "A|B|*" after the marker. The inner loop builds Temp(1)="A" and stops with
        ' Index on the first "|". aaa then points at "B", not "*", so X becomes 2 and Index moves
        ' to "B". Temp(2)="B" is built, aaa lands on "*", and the loop ends.
        Do
            ' The current character is appended before the test, and the loop stops once the
            ' character after it is "|".
            Do While LineIn <> "|"
                LineIn = Mid$(MyFiles, Index, 1)
                Temp(X) = Temp(X) + LineIn
                Index = Index + 1
                LineIn = Mid$(MyFiles, Index, 1)
            Loop

            ' aaa looks one past the "|" to tell a following title from the closing "*".
            aaa = Index + 1
            LineIn = Mid$(MyFiles, aaa, 1)

            If LineIn = "*" Then X = 1
            If LineIn = "*" Then Index = Index + 2
            ' Reaching "*" is the only exit, so the list must end with "|*". Ten titles fill
            ' Temp(1) to Temp(10), the most the array holds.
            If LineIn = "*" Then Exit Do

            If LineIn <> "*" Then X = X + 1
            If LineIn <> "*" Then Index = aaa
        Loop

        Dim nullstr As String
        ' Same resource key that Command1_Click maps back to the sentinel.
        nullstr = ResourcesManager.GetString("ebookLblNoQuiz.Text")
        Label2.Text = Temp(1)
        If Temp(1) = "No quiz available" Then Label2.Text = nullstr
        ' A disabled box cannot be clicked, so an empty slot can never enable Command1.
        If Temp(1) = "No quiz available" Then Check1.Enabled = CBool(False)
        Label3.Text = Temp(2)
        If Temp(2) = "No quiz available" Then Label3.Text = nullstr
        If Temp(2) = "No quiz available" Then Check2.Enabled = CBool(False)
        Label4.Text = Temp(3)
        If Temp(3) = "No quiz available" Then Label4.Text = nullstr
        If Temp(3) = "No quiz available" Then Check3.Enabled = CBool(False)
        Label5.Text = Temp(4)
        If Temp(4) = "No quiz available" Then Label5.Text = nullstr
        If Temp(4) = "No quiz available" Then Check4.Enabled = CBool(False)
        Label6.Text = Temp(5)
        If Temp(5) = "No quiz available" Then Label6.Text = nullstr
        If Temp(5) = "No quiz available" Then Check5.Enabled = CBool(False)
        Label7.Text = Temp(6)
        If Temp(6) = "No quiz available" Then Label7.Text = nullstr
        If Temp(6) = "No quiz available" Then Check6.Enabled = CBool(False)
        Label8.Text = Temp(7)
        If Temp(7) = "No quiz available" Then Label8.Text = nullstr
        If Temp(7) = "No quiz available" Then Check7.Enabled = CBool(False)
        Label9.Text = Temp(8)
        If Temp(8) = "No quiz available" Then Label9.Text = nullstr
        If Temp(8) = "No quiz available" Then Check8.Enabled = CBool(False)
        Label10.Text = Temp(9)
        If Temp(9) = "No quiz available" Then Label10.Text = nullstr
        If Temp(9) = "No quiz available" Then Check9.Enabled = CBool(False)
        Label11.Text = Temp(10)
        If Temp(10) = "No quiz available" Then Label11.Text = nullstr
        If Temp(10) = "No quiz available" Then Check10.Enabled = CBool(False)
    End Sub
End Class
