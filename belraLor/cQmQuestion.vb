' Wraps one quiz question with one-way read and bad flags. When a Material.cQuestion is supplied,
' the text, answer and verse getters read from it, and the strings passed to the constructor are
' used only when it is Nothing. Book, chapter and verse names always come from the constructor and
' only feed reference.
Option Explicit On
Option Strict On

Public Class cQmQuestion
    Private _bookname As String
    Private _chapterName As String
    Private _verseName As String
    Private _questionText As String
    Private _answerText As String
    Private _verseText As String
    Private _wasRead As Boolean
    Private _isBad As Boolean
    Private _question As Material.cQuestion

    Public Sub New(ByVal bookName As String, ByVal chapterName As String, ByVal verseName As String, _
                   ByVal questionText As String, ByVal answerText As String, ByVal verseText As String, ByVal question As Material.cQuestion)
        _bookname = bookName
        _chapterName = chapterName
        _verseName = verseName
        _questionText = questionText
        _answerText = answerText
        _verseText = verseText
        _wasRead = False
        _isBad = False
        _question = question
    End Sub

    ''' <summary>
    ''' Chapter "20" joins with " verse " instead of ":". Chapter "3", verse "16" gives "3:16",
    ''' prefixed by the book name and a space unless omitted, while chapter "20", verse "5" gives
    ''' "20 verse 5".
    ''' </summary>
    Public ReadOnly Property reference(ByVal omitBookName As Boolean) As String
        Get
            Dim versesText As String = ":"
            If _chapterName = "20" Then versesText = " verse "

            If omitBookName = True Then
                Return _chapterName & versesText & _verseName
            Else
                Return _bookname & " " & _chapterName & versesText & _verseName
            End If
        End Get
    End Property

    Public ReadOnly Property questionText As String
        Get
            If _question Is Nothing = True Then
                Return _questionText
            Else
                Return _question.text
            End If
        End Get
    End Property

    Public ReadOnly Property answerText As String
        Get
            If _question Is Nothing = True Then
                Return _answerText
            Else
                Return _question.answer
            End If
        End Get
    End Property

    Public ReadOnly Property verseText As String
        Get
            If _question Is Nothing = True Then
                Return _verseText
            Else
                ' verse() is called on every read, and the stored _verseText is ignored whenever
                ' _question is set.
                Return _question.verse().text
            End If
        End Get
    End Property

    Public ReadOnly Property wasRead As Boolean
        Get
            Return _wasRead
        End Get
    End Property

    ''' <summary>
    ''' Nothing in the class resets _wasRead to False, so once set it stays set.
    ''' </summary>
    Public Sub setRead()
        _wasRead = True
    End Sub

    Public ReadOnly Property isBad As Boolean
        Get
            Return _isBad
        End Get
    End Property

    ''' <summary>
    ''' Like setRead, this cannot be undone through the class.
    ''' </summary>
    Public Sub setBad()
        _isBad = True
    End Sub

    ''' <summary>
    ''' May be Nothing, in which case the text properties fall back to the constructor strings.
    ''' </summary>
    Public ReadOnly Property materialQuestion As Material.cQuestion
        Get
            Return _question
        End Get
    End Property

End Class
