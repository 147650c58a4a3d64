' Holds a multiple-choice quiz in memory as parallel arrays indexed by question number, plus
' quiz-wide settings exposed as simple properties. Add appends one entry to each per-question
' array together, so one index reaches a question's text, its answer choices, its correct-answer
' number and its written-answer flag. Answers, AnswerCount and CorrectAnswer then read or change
' those entries by that index. Pictures live in their own array, grown one slot at a time through
' the Images property of IMCQuiz. The constants give the XML element and attribute names for quiz
' files, and Count returns -1 until the first question is added.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports System.Object

Partial Public Class clsMCQuiz
    Implements mdlIQuiz.IMCQuiz

    'Variables

    'keep track of how many filesto copy while publishing 

    Private totalFiles As Integer

    'cancel pressed if true
    Private Cancel As Boolean

    'how many files copied so far.
    Private FilesCopied As Integer

    'total size of all files being copied
    Private totalSize As Long

    Private m_TargetAssembly As System.Reflection.Assembly

    ''' <summary>
    ''' WithEvents lets handlers in this class attach to each worker's events through Handles
    ''' clauses.
    ''' </summary>
    Private WithEvents phpWorker As System.ComponentModel.BackgroundWorker

    Private WithEvents EBookWorker As System.ComponentModel.BackgroundWorker

    Private WithEvents htmlWorker As System.ComponentModel.BackgroundWorker

    Private WithEvents mhtWorker As System.ComponentModel.BackgroundWorker

    Private WithEvents EBookCollectionWorker As System.ComponentModel.BackgroundWorker



    ''' <summary>
    ''' Question texts. Index n here lines up with index n in the answer, correct-answer,
    ''' written-answer and critical arrays, so every array must grow together.
    ''' </summary>
    Public m_Question() As String

    Public m_AnswerObj() As structAnswer
    Public m_Hints() As String
    Public m_Images() As structPicture

    Public m_CorrectAnswer() As Integer
    Public m_WrittenAnswer() As Boolean
    Public m_Critical() As Integer

    Private Const m_QuizFileExtension As String = "MCQuiz"

    'XML Consts and structure.
    Private Const m_XMLPathSeperator As String = "/"
    Private Const m_XMLQuizComment As String = "TorneNor Multiple Choice Quiz File. Version "
    Private Const m_XMLQuizStartElement As String = "Quiz"
    Private Const m_XMLQuizAttributeString As String = "SavedOn"

    Private Const m_XMLQuizElementQuizProperties As String = "QuizProperties"
    Private Const m_XMLQuizElementQuizElemets As String = "QuizElements"
    Private Const m_XMLQuizElementQuestionElement As String = "Question"
    Private Const m_XMLQuizElementHintElement As String = "Hint"
    Private Const m_XMLQuizElementImageElement As String = "ImageElement"
    Private Const m_XMLQuizElementImagePropertyElement As String = "ImageProperty"
    Private Const m_XMLQuizElementCorrectAnswerElement As String = "CorrectAnswer"
    Private Const m_XMLQuizElementAnswerElement As String = "Answer"
    Private Const m_XMLQuizElementWrittenAnswerElement As String = "WrittenAnswer"
    Private Const m_XMLQuizElementCriticalElement As String = "Critical"

    Private Const m_XMLType As String = "Type"
    Private Const m_XMLTemplateVersion As String = "TemplateVersion"
    Private Const m_XMLFeedbackChoices As String = "FeedbackChoices"

    Private Const m_XMLAdminpassword As String = "AdminPassword"
    Private Const m_XMLAllowedTries As String = "AllowedTries"
    Private Const m_XMLBackgroundColour As String = "BackgroundColour"
    Private Const m_XMLBackgroundImage As String = "BackgroundImage"
    Private Const m_XMLBrowserWindow As String = "BrowserWindow"
    Private Const m_XMLFeedback As String = "Feedback"
    Private Const m_XMLQuizFeedback As String = "QuizFeedback"
    Private Const m_XMLFilename As String = "Filename"
    Private Const m_XMLFloatingMenu As String = "FloatingMenu"
    Private Const m_XMLFontColour As String = "FontColour"
    Private Const m_XMLFontType As String = "FontType"
    Private Const m_XMLFontSize As String = "FontSize"
    Private Const m_XMLFontStyle As String = "FontStyle"

    Private Const m_XMLIsEncrypted As String = "IsEncrypted"
    Private Const m_XMLLanguage As String = "Language"
    Private Const m_XMLPartialMatching As String = "PartialMatching"
    Private Const m_XMLQuizTitle As String = "QuizTitle"
    Private Const m_XMLQuizType As String = "QuizType"
    Private Const m_XMLImageBorder As String = "ImageBorder"
    Private Const m_XMLImageAlignment As String = "ImageAlignment"
    Private Const m_XMLRestrictAccess As String = "RestrictAccess"

    Private Const m_XMLRelocateLocation As String = "RelocateLocation"
    Private Const m_XMLRelocate As String = "Relocate"

    Private Const m_XMLShowCorrectAnswer As String = "ShowCorrectAnswer"
    Private Const m_XMLSoundOne As String = "SoundOne"
    Private Const m_XMLSoundTwo As String = "SoundTwo"
    Private Const m_XMLSubmitResults As String = "SubmitResults"
    Private Const m_XMLSubmitResultsEMailAddress As String = "SubmitResultsEMailAddress"
    Private Const m_XMLTimeAllowed As String = "TimeAllowed"
    Private Const m_XMLTimeout As String = "Timeout"
    Private Const m_XMLUserPassword As String = "UserPassword"

    Private Const m_XMLColourChangeOption As String = "ColourChangeOption"

    Private Const m_XMLSolroRen As String = "SolroRen"
    Private Const m_XMLTaskManager As String = "TaskManager"

    Private Const m_XMLCGILocationAddress As String = "CGILocationAddress"

    'Save file location
    Public SavedFileToLocation As String

    'local variable to hold the error details
    Public ErrorObject As structError

    Private m_FontColour As String
    Private m_FontType As String
    Private m_FontSize As Integer

    Private m_ImageBorder As Boolean
    Private m_ImageAlignment As Integer
    Private m_QuizType As Integer



    Private m_SolroRen As Boolean

    ''' <summary>
    ''' Appends a question to the end of every per-question array, so the new question's index
    ''' equals the previous Count. On any run-time error the On Error handler exits with the
    ''' function value still False; on success it returns True. Example: with three questions stored
    ''' (UBound 2), each array is ReDim Preserved to UBound 3 and the new values land at index 3.
    ''' </summary>
    Public Function Add(ByVal Question As String, ByVal Answers() As String, ByVal CorrectAnswer As Integer, ByVal ImageProperty As structPicture, Optional ByVal WrittenAnswer As Boolean = False) As Boolean
        On Error GoTo ErrFailed

        'resize the quiz array


        If IsNothing(m_Question) Then
            ReDim m_Question(0)
        Else
            ' ReDim Preserve copies the existing elements into an array one larger. The first call
            ' creates a single slot instead, because UBound of a Nothing array would raise.
            ReDim Preserve m_Question(UBound(m_Question) + 1)
        End If

        'assign this to the end 
        m_Question(UBound(m_Question)) = Question

        'now put the answers in - put then into 
        'structure to try this
        If IsNothing(m_Answers) Then
            ReDim m_Answers(0)
        Else
            ReDim Preserve m_Answers(UBound(m_Answers) + 1)
        End If

        'set up an objarray from the answer array supplied
        Dim objArr(Answers.Length - 1) As structAnswer
        Dim i As Integer


        For i = 0 To Answers.Length - 1
            objArr(i).Answer = Answers(i)
        Next

        m_Answers(UBound(m_Answers)) = objArr

        objArr = Nothing

        'now set the answer 
        If IsNothing(m_CorrectAnswer) Then
            ReDim m_CorrectAnswer(0)
        Else
            ReDim Preserve m_CorrectAnswer(UBound(m_CorrectAnswer) + 1)
        End If
        'set the correct answer here.
        m_CorrectAnswer(UBound(m_CorrectAnswer)) = CorrectAnswer

        ' The written-answer flag follows the same grow-then-fill pattern. It is False when the
        ' optional argument is omitted.
        If IsNothing(m_WrittenAnswer) Then
            ReDim m_WrittenAnswer(0)
        Else
            ReDim Preserve m_WrittenAnswer(UBound(m_WrittenAnswer) + 1)
        End If
        m_WrittenAnswer(UBound(m_WrittenAnswer)) = WrittenAnswer


        ' m_Critical is grown so its length keeps matching the other arrays. The new slot keeps
        ' the Integer default of 0, since no value is assigned to it here.
        If IsNothing(m_Critical) Then
            ReDim m_Critical(0)
        Else
            ReDim Preserve m_Critical(UBound(m_Critical) + 1)

        End If


        ' The image argument is only compared with Nothing and its path echoed to the console. It
        ' is not stored in m_Images here; that array is filled through the Images property.
        If ImageProperty.Path <> Nothing Then
            Console.WriteLine(ImageProperty.Path)
        End If


        Add = True
        Exit Function
ErrFailed:
        Exit Function

    End Function

    Public Function AddQuestionBankToQuiz(ByVal QuestionIndex As Integer) As Boolean


    End Function

    Public Function AddToEBookCollection() As Boolean

    End Function
    Public Function AddToQuestionBank() As Boolean

    End Function



    Public Property AdminPassword() As String


        Get
            AdminPassword = m_AdminPassword
        End Get


        Set(ByVal Value As String)
            m_AdminPassword = Value
        End Set
    End Property


    Public Property AllowedTries() As Integer
        Get
            AllowedTries = m_AllowedTries
        End Get


        Set(ByVal Value As Integer)
            m_AllowedTries = Value
        End Set
    End Property


    ''' <summary>
    ''' Returns the number of choices for one question. It returns 0 when the index is out of range
    ''' or the slot holds no array, instead of raising.
    ''' </summary>
    Public ReadOnly Property AnswerCount(ByVal QuestionIndex As Integer) As Integer
        Get
            'returns the number of question choices

            Dim objArr(0) As structAnswer
            Try

                ' Clearing objArr before the lookup means a swallowed exception leaves it Nothing,
                ' which the check below turns into 0.
                objArr = Nothing

                objArr = m_Answers(QuestionIndex)
            Catch e As Exception

            End Try
            If objArr Is Nothing Then Return 0
            AnswerCount = objArr.Length
        End Get
    End Property

    Public Property Answers(ByVal QuestionIndex As Integer, ByVal AnswerIndex As Integer) As String
        Get

            Dim objArr() As structAnswer
            ' There is no bounds check here, so an invalid question or answer index raises an
            ' exception to the caller.
            objArr = m_Answers(QuestionIndex)
            Answers = objArr(AnswerIndex).Answer

        End Get


        Set(ByVal Value As String)

            Dim objArr() As structAnswer

            objArr = m_Answers(QuestionIndex)

            Console.WriteLine("myAnswers.Length: " & objArr.Length)
            ' Grows the choices by exactly one slot, so AnswerIndex may be at most the current
            ' length. Example: with 4 choices (0-3), setting index 4 extends the list to 5
            ' choices, but index 5 would still be out of range.
            If AnswerIndex > objArr.Length - 1 Then
                ReDim Preserve objArr(UBound(objArr) + 1)
            End If
            objArr(AnswerIndex).Answer = Value
            ' The array is written back because ReDim Preserve produces a new array, which
            ' m_Answers would not otherwise see.
            m_Answers(QuestionIndex) = objArr
            objArr = Nothing

        End Set
    End Property

    Public Property BackgroundColour() As String

        Get
            'return the quizback ground colour
            BackgroundColour = m_BackgroundColour
        End Get

        Set(ByVal Value As String)
            m_BackgroundColour = Value
        End Set
    End Property
    Public Property BackgroundImage() As String

        Get
            'returns the Background image file path
            BackgroundImage = m_BackgroundImage
        End Get


        Set(ByVal Value As String)
            m_BackgroundImage = Value
        End Set
    End Property

    Public Property BrowserWindow() As BrowserWindowSize

        Get
            BrowserWindow = m_BrowserWindow
        End Get


        Set(ByVal Value As BrowserWindowSize)
            m_BrowserWindow = Value
        End Set
    End Property


    ''' <summary>
    ''' Reads or overwrites the stored choice number without growing the array, so the question must
    ''' already exist through Add.
    ''' </summary>
    Public Property CorrectAnswer(ByVal QuestionIndex As Integer) As Integer
        Get
            'returns the correct answer for the question asked for

            CorrectAnswer = m_CorrectAnswer(QuestionIndex)

        End Get


        Set(ByVal Value As Integer)
            m_CorrectAnswer(QuestionIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared Private, so it is reached only through the IMCQuiz interface.
    ''' </summary>
    Private Property Images(ByVal QuestionIndex As Integer) As structPicture Implements mdlIQuiz.IMCQuiz.Images

        Get
            'returns the value stored in the correct index. 
            If m_Images Is Nothing Then Return Nothing
            ' An index past the end returns an empty structPicture rather than raising, so
            ' questions without pictures can still be read.
            If UBound(m_Images) < QuestionIndex Then Return Nothing

            Return m_Images(QuestionIndex)

        End Get

        Set(ByVal Value As structPicture)

            ' Adds at most one slot per call. The first call creates index 0 only, and later calls
            ' extend the array by one when QuestionIndex is past the end. Pictures must therefore
            ' be set in increasing index order with no gaps. Example: with slots 0-1, index 2
            ' works but index 3 raises.
            If IsNothing(m_Images) Then

                ReDim m_Images(0)

            ElseIf (QuestionIndex > (m_Images.Length - 1)) Then

                ReDim Preserve m_Images(UBound(m_Images) + 1)

            End If

            m_Images(QuestionIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns -1 rather than 0 to show that no question has been added yet. With one question it
    ''' returns 1.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            If m_Question Is Nothing Then Return -1
            Count = m_Question.Length
        End Get
    End Property

    ''' <summary>
    ''' Returns the highest valid question index, and -1 when no question exists, so a loop from 0
    ''' To Count_NullBased runs zero times on an empty quiz.
    ''' </summary>
    Public ReadOnly Property Count_NullBased() As Integer
        Get
            If m_Question Is Nothing Then Return -1
            Count_NullBased = m_Question.Length - 1
        End Get
    End Property

    Public Function Delete(ByVal Index As Integer) As Boolean
    End Function


    Public Sub DisplayEBookCollection(ByVal ListviewControl As System.Windows.Forms.ListView)

    End Sub

    Public Sub DisplayQuestionBank(ByVal ListviewControl As System.Windows.Forms.ListView)


    End Sub

    Public Property Feedback() As Boolean
        Get
            Feedback = m_Feedback
        End Get
        Set(ByVal Value As Boolean)
            m_Feedback = Value


        End Set
    End Property

    Public Property QuizFeedback() As Boolean
        Get
            QuizFeedback = m_QuizFeedback
        End Get
        Set(ByVal Value As Boolean)
            m_QuizFeedback = Value


        End Set
    End Property

    Public Property SolroRen() As Boolean
        Get
            SolroRen = m_SolroRen
        End Get
        Set(ByVal Value As Boolean)
            m_SolroRen = Value


        End Set
    End Property


    Public Property TaskManager() As Boolean
        Get
            TaskManager = m_TaskManager
        End Get
        Set(ByVal Value As Boolean)
            m_TaskManager = Value


        End Set
    End Property



    Public Property ImageBorder() As Boolean
        Get
            ImageBorder = m_ImageBorder
        End Get


        Set(ByVal Value As Boolean)
            m_ImageBorder = Value


        End Set
    End Property


    Public Property ImageAlignment() As Integer
        Get
            ImageAlignment = m_ImageAlignment
        End Get


        Set(ByVal Value As Integer)
            m_ImageAlignment = Value


        End Set
    End Property


    Public Property Relocate() As Boolean
        Get
            Relocate = m_Relocate
        End Get


        Set(ByVal Value As Boolean)


            m_Relocate = Value
        End Set
    End Property

    Public Property RelocateLocation() As String
        Get


            RelocateLocation = m_RelocateLocation


        End Get


        Set(ByVal Value As String)
            m_RelocateLocation = Value


        End Set
    End Property

    Public Property CGILocation() As String
        Get
            CGILocation = m_CGILocation


        End Get


        Set(ByVal Value As String)

            m_CGILocation = Value
        End Set
    End Property

    Public Property Filename() As String
        Get

            'return the file name - do not include the path.
            Filename = m_Filename

        End Get


        Set(ByVal Value As String)
            m_Filename = Value
        End Set
    End Property


    Public Property FloatingMenu() As Boolean
        Get
            FloatingMenu = m_FloatingMenu
        End Get


        Set(ByVal Value As Boolean)
            m_FloatingMenu = Value
        End Set
    End Property


    Public Property FontColour() As String

        Get
            FontColour = m_FontColour
        End Get


        Set(ByVal Value As String)
            m_FontColour = Value
        End Set
    End Property

    Public Property FontType() As String
        Get
            FontType = m_FontType
        End Get


        Set(ByVal Value As String)
            m_FontType = Value
        End Set
    End Property


    Public Property FontSize() As Integer
        Get
            FontSize = m_FontSize
        End Get


        Set(ByVal Value As Integer)
            m_FontSize = Value
        End Set
    End Property


    Public Property FontStyle() As Boolean
        Get
            FontStyle = m_FontStyle
        End Get

        Set(ByVal Value As Boolean)
            m_FontStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores an Integer code with no range check here, so any value a caller passes is kept as is.
    ''' </summary>
    Public Property QuizType() As Integer

        Get
            QuizType = m_QuizType
        End Get

        Set(ByVal Value As Integer)
            m_QuizType = Value
        End Set
    End Property


    Public Property ColourChangeOption() As Boolean

        Get
            ColourChangeOption = m_ColourChangeOption
        End Get


        Set(ByVal Value As Boolean)
            m_ColourChangeOption = Value
        End Set
    End Property


    ''' <summary>
    ''' Stored as an Integer, not a Boolean, so callers compare it against numbers.
    ''' </summary>
    Public Property IsEncrypted() As Integer
        Get
            IsEncrypted = m_IsEncrypted
        End Get


        Set(ByVal Value As Integer)
            m_IsEncrypted = Value
        End Set
    End Property

    ''' <summary>
    ''' Passes straight through to m_Language with no validation, like the other settings
    ''' properties.
    ''' </summary>
    Public Property Language() As String
        Get
            Language = m_Language
        End Get
        Set(ByVal Value As String)
            m_Language = Value
        End Set
    End Property

End Class
