''' <summary>
''' Holds one multiple-choice question record as a plain set of properties: the question text, up to
''' seven answer options, the correct answer, the quiz title and type, identifiers, a registration
''' date, an age and spare reserve slots. Each property simply reads or writes its own private
''' backing field, with no validation, conversion or cross-checking between fields. Unset string
''' properties return Nothing, and Age returns 0, so callers must handle empty records themselves.
''' </summary>
Public Class McqENT

    ''' <summary>
    ''' Gives fixed numbers 0 to 3 to four record fields, with Nofld at 4, one past the last named
    ''' field; the members are plain constants and are not linked to the properties by any code in
    ''' this class.
    ''' </summary>
    Public Enum McqFlds
        Question = 0
        QuizTitle = 1
        QuizType = 2
        IdNumber = 3
        Nofld = 4
    End Enum

    Private _IdNo As String
    Public Property IdNo() As String
        Get
            Return Me._IdNo
        End Get
        Set(ByVal value As String)
            Me._IdNo = value
        End Set
    End Property

    Private _RefNo As String
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set(ByVal value As String)
            Me._RefNo = value
        End Set
    End Property

    ''' <summary>
    ''' The date is kept as text, so nothing here parses it or checks its format, and any string,
    ''' including an empty one, is accepted.
    ''' </summary>
    Private _DateRegistered As String
    Public Property DateRegistered() As String
        Get
            Return Me._DateRegistered
        End Get
        Set(ByVal value As String)
            Me._DateRegistered = value
        End Set
    End Property

    Private _Question As String
    Public Property Question() As String
        Get
            Return Me._Question
        End Get
        Set(ByVal value As String)
            Me._Question = value
        End Set
    End Property


    ''' <summary>
    ''' Answer1 to Answer7 are independent slots; nothing counts how many are filled or requires
    ''' them to be filled in order.
    ''' </summary>
    Private _Answer1 As String
    Public Property Answer1() As String
        Get
            Return Me._Answer1
        End Get
        Set(ByVal value As String)
            Me._Answer1 = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as free text, not as an index, and nothing checks that it matches one of Answer1 to
    ''' Answer7, so comparisons against the options are left to calling code.
    ''' </summary>
    Private _CorrectAnswer As String
    Public Property CorrectAnswer() As String
        Get
            Return Me._CorrectAnswer
        End Get
        Set(ByVal value As String)
            Me._CorrectAnswer = value
        End Set
    End Property


    Private _Answer2 As String
    Public Property Answer2() As String
        Get
            Return Me._Answer2
        End Get
        Set(ByVal value As String)
            Me._Answer2 = value
        End Set
    End Property


    Private _QuizType As String
    Public Property QuizType() As String
        Get
            Return Me._QuizType
        End Get
        Set(ByVal value As String)
            Me._QuizType = value
        End Set
    End Property


    Private _Answer3 As String
    Public Property Answer3() As String
        Get
            Return Me._Answer3
        End Get
        Set(ByVal value As String)
            Me._Answer3 = value
        End Set
    End Property

    Private _Reserve2 As String
    Public Property Reserve2() As String
        Get
            Return Me._Reserve2
        End Get
        Set(ByVal value As String)
            Me._Reserve2 = value
        End Set
    End Property

    Private _Answer4 As String
    Public Property Answer4() As String
        Get
            Return Me._Answer4
        End Get
        Set(ByVal value As String)
            Me._Answer4 = value
        End Set
    End Property

    ''' <summary>
    ''' A String rather than a Boolean, so callers decide which text values mean allowed; no
    ''' conversion happens here.
    ''' </summary>
    Private _AllowWrittenAnswer As String
    Public Property AllowWrittenAnswer() As String
        Get
            Return Me._AllowWrittenAnswer
        End Get
        Set(ByVal value As String)
            Me._AllowWrittenAnswer = value
        End Set
    End Property

    Private _Answer5 As String
    Public Property Answer5() As String
        Get
            Return Me._Answer5
        End Get
        Set(ByVal value As String)
            Me._Answer5 = value
        End Set
    End Property

    Private _Answer6 As String
    Public Property Answer6() As String
        Get
            Return Me._Answer6
        End Get
        Set(ByVal value As String)
            Me._Answer6 = value
        End Set
    End Property

    Private _Answer7 As String
    Public Property Answer7() As String
        Get
            Return Me._Answer7
        End Get
        Set(ByVal value As String)
            Me._Answer7 = value
        End Set
    End Property

    Private _Reserve3 As String
    Public Property Reserve3() As String
        Get
            Return Me._Reserve3
        End Get
        Set(ByVal value As String)
            Me._Reserve3 = value
        End Set
    End Property

    ''' <summary>
    ''' The only numeric property: it defaults to 0 when never set, and negative values are accepted
    ''' unchanged.
    ''' </summary>
    Private _Age As Integer
    Public Property Age() As Integer
        Get
            Return Me._Age
        End Get
        Set(ByVal value As Integer)
            Me._Age = value
        End Set
    End Property

    Private _QuizTitle As String
    Public Property QuizTitle() As String
        Get
            Return Me._QuizTitle
        End Get
        Set(ByVal value As String)
            Me._QuizTitle = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other reserve properties, it stores whatever text it is given and has no meaning
    ''' assigned in this class.
    ''' </summary>
    Private _Reserve4 As String
    Public Property Reserve4() As String
        Get
            Return Me._Reserve4
        End Get
        Set(ByVal value As String)
            Me._Reserve4 = value
        End Set
    End Property
End Class
