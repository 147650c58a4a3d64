Imports Shell32

Imports MC_Quiz_Maker_Suite.Networking

Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports Microsoft.Win32
Imports System.Data.OleDb

Partial Public Class MultipleChoiceQuizMaker
    Inherits BaseForm

    Private m_TargetAssembly As System.Reflection.Assembly
    Private NotYet As Boolean
    Dim img As Bitmap
    Dim imgFormat As System.Drawing.Imaging.ImageFormat
    Private c(,) As String
    Private xx As Long
    Private yy As Long
    Friend CurrentPicture As String


    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Until Load has finished, changes made while building the form are not quiz edits.
        isStartup = True
        ' Where AddAnswer puts the first answer row in panAnswers: the label at the left, the
        ' answer box right of it, the correct-answer toggle at the right edge.
        m_LocationLabel = New System.Drawing.Point(8, 8)
        m_LocationTextBox = New System.Drawing.Point(112, 8)
        m_LocationCheckBox = New System.Drawing.Point(0, 8)
    End Sub

    Private Const CONTROL_WIDTH As Integer = 300             'width for all controls
    ''' <summary>
    ''' Kept in step with CONTROL_WIDTH by hand: 300 / 10 = 30, on the basis that one character
    ''' takes about 10 pixels. Changing the width without this leaves the line count stale.
    ''' </summary>
    Private Const CHARS_PER_LINE As Integer = 30             '= Control_Width / 10
    ''' <summary>
    ''' One text line is 19 pixels high, so three lines of text need 3 * 19 = 57 pixels.
    ''' </summary>
    Private Const HEIGHT_PER_LINE As Integer = 19            'Height for all controls

    Private m_ControlCount As Integer                       'number of child controls added
    Private m_Textfields() As System.Windows.Forms.RichTextBox    'array which holds all the textfields added on runtime
    Private m_CheckBoxes() As System.Windows.Forms.CheckBox       'array which holds all the CheckBoxes added on runtime
    Private m_CurrentQuestion As Integer                    'Current Number of question 
    Private m_LocationLabel As System.Drawing.Point               'location of label which is incremented before every new control gets added
    Private m_LocationTextBox As System.Drawing.Point             'location of textbox which is incremented before every new control gets added
    Private m_LocationCheckBox As System.Drawing.Point            'location of CheckBox which is incremented before every new control gets added
    Private m_AnswerPanelHeight As Integer                   'height of the AnswerPanel

    'Create a Boolean variable to see whether the Application is starting.
    Private isStartup As Boolean

    'Declare a float variable to store the current size.
    Private oldSize As Single

    ''' <summary>
    ''' Handles clauses bind through these WithEvents fields. Assigning a new control to one unhooks
    ''' the handlers from the old control and hooks them to the new one.
    ''' </summary>
    Friend WithEvents LblQuizNameDesc As System.Windows.Forms.Label
    Friend WithEvents LblQuestionNumberDesc As System.Windows.Forms.Label
    Friend WithEvents LblQuestionNumber As System.Windows.Forms.Label
    Friend WithEvents LblQuestionDesc As System.Windows.Forms.Label
    Friend WithEvents lblAllowWrittenAnswer As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents txtQuestion As System.Windows.Forms.RichTextBox
    Friend WithEvents txtQuizTitle As System.Windows.Forms.RichTextBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents btnIncreaseHeight As System.Windows.Forms.Button
    Friend WithEvents btnReduceHeight As System.Windows.Forms.Button
    Friend WithEvents lblImageHeight As System.Windows.Forms.Label
    Friend WithEvents lblImageWidth As System.Windows.Forms.Label
    Friend WithEvents BtnImageRemove As System.Windows.Forms.Button
    Friend WithEvents btnReduceWidth As System.Windows.Forms.Button
    Friend WithEvents btnIncreaseWidth As System.Windows.Forms.Button
    Friend WithEvents pbPreview As System.Windows.Forms.PictureBox
    Friend WithEvents PanelHide As System.Windows.Forms.Panel
    Friend WithEvents HelpButton1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents AddMediatoQuestionButton As System.Windows.Forms.Button
    Friend WithEvents OpenMediaDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnMax As System.Windows.Forms.Button
    Friend WithEvents BtnMin As System.Windows.Forms.Button
    Friend WithEvents GoToQuestionButton As System.Windows.Forms.Button
    Friend WithEvents MakeQuizWithSelectedQuestions As System.Windows.Forms.Button
    Friend WithEvents TipLabel As System.Windows.Forms.Label
    Friend WithEvents OriginalImageSize As System.Windows.Forms.CheckBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker

    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AnswerProperties As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Private newSize As Single

    ''' <summary>
    ''' Kept in a field so the same delegate can later be passed to RemoveHandler. NetworkChange
    ''' events are Shared, so a handler left attached keeps this form reachable after it closes.
    ''' </summary>
    Dim addressChangeHandler As NetworkAddressChangedEventHandler
    Friend WithEvents hostReachableCheckBox As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Held for the same reason as addressChangeHandler: removing a Shared NetworkChange handler
    ''' needs the same delegate that was added.
    ''' </summary>
    Private netAvailHandler As NetworkAvailabilityChangedEventHandler

    Private components As System.ComponentModel.IContainer
    Friend WithEvents panAnswers As System.Windows.Forms.Panel
    Friend WithEvents pbMain As System.Windows.Forms.PictureBox
    Friend WithEvents panAllowWrittenAnswer As System.Windows.Forms.Panel
    Friend WithEvents rbNo As System.Windows.Forms.RadioButton
    Friend WithEvents rbYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblImagePreview As System.Windows.Forms.Label
    Friend WithEvents RemoveAnswerButton As System.Windows.Forms.Button

    Friend WithEvents pBar As System.Windows.Forms.ProgressBar
    Friend WithEvents LblWait As System.Windows.Forms.Label
    ''' <summary>
    ''' Stored so that the same delegate can be detached from a Ping's PingCompleted event.
    ''' </summary>
    Private pingHandler As PingCompletedEventHandler

    ''' <summary>
    ''' The Ansi modifier must match the "A" export named in Alias. Strings are converted to the
    ''' system code page, so characters outside it do not survive.
    ''' </summary>
    Private Declare Ansi Function InternetSetCookie Lib "wininet.dll" Alias "InternetSetCookieA" (ByRef lpszUrlName As String, ByRef lpszCookieName As String, ByRef lpszCookieData As String) As Boolean
    ''' <summary>
    ''' Same Ansi and "A" pairing as InternetSetCookie. The cookie data comes back through the ByRef
    ''' string.
    ''' </summary>
    Private Declare Ansi Function InternetGetCookie Lib "wininet.dll" Alias "InternetGetCookieA" (ByVal lpszUrlName As String, ByVal lpszCookieName As String, ByRef lpszCookieData As String, ByRef lpdwSize As Integer) As Boolean
End Class
