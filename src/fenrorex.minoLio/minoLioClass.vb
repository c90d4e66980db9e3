''' <summary>
''' Plain data holders with no logic: BlanksList pairs a sequence number with a word and a
''' candidate, QuestionResult groups a question string with two lists of BlanksList, and Frames
''' carries four frame strings. Fields start at their defaults, Nothing for strings and lists and 0
''' for seq.
''' </summary>
Public Class BlanksList

    Private _seq As Integer
    Private _word As String
    Private _candidate As String

    Property seq() As Integer
        Get
            Return _seq
        End Get
        Set(ByVal Value As Integer)
            _seq = Value
        End Set
    End Property
    Property word() As String
        Get
            Return _word
        End Get
        Set(ByVal Value As String)
            _word = Value
        End Set
    End Property
    Property candidate() As String
        Get
            Return _candidate
        End Get
        Set(ByVal Value As String)
            _candidate = Value
        End Set
    End Property
End Class
Public Class QuestionResult

    ''' <summary>
    ''' Both lists start as Nothing and must be assigned before use; the properties hand out the
    ''' list object itself, so changes through one reference are seen by every holder.
    ''' </summary>
    Private _voidList As List(Of BlanksList)
    Private _candidateList As List(Of BlanksList)
    Private _question As String

    Property voidList() As List(Of BlanksList)
        Get
            Return _voidList
        End Get
        Set(ByVal Value As List(Of BlanksList))
            _voidList = Value
        End Set
    End Property
    Property candidateList() As List(Of BlanksList)
        Get
            Return _candidateList
        End Get
        Set(ByVal Value As List(Of BlanksList))
            _candidateList = Value
        End Set
    End Property
    Property question() As String
        Get
            Return _question
        End Get
        Set(ByVal Value As String)
            _question = Value
        End Set
    End Property
End Class
Public Class Frames

    ''' <summary>
    ''' All four strings start as Nothing rather than empty, unlike TSBookHistData, so callers must
    ''' check before using string members.
    ''' </summary>
    Private _questionFrame As String
    Private _candidateFrame As String
    Private _answerFrame As String
    Private _correctAnswerFrame As String

    Property questionFrame() As String
        Get
            Return _questionFrame
        End Get
        Set(ByVal Value As String)
            _questionFrame = Value
        End Set
    End Property
    Property candidateFrame() As String
        Get
            Return _candidateFrame
        End Get
        Set(ByVal Value As String)
            _candidateFrame = Value
        End Set
    End Property
    Property answerFrame() As String
        Get
            Return _answerFrame
        End Get
        Set(ByVal Value As String)
            _answerFrame = Value
        End Set
    End Property
    Property correctAnswerFrame() As String
        Get
            Return _correctAnswerFrame
        End Get
        Set(ByVal Value As String)
            _correctAnswerFrame = Value
        End Set
    End Property
End Class
