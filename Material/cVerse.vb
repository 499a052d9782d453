''' <summary>
''' cVerse are verses of the bible. They are also responsible to store questions and therefore to activate
''' them and to deliver them for incremental material building
''' </summary>
''' <remarks></remarks>
Public Class cVerse
    Implements IEquatable(Of cVerse)

#Region " Init, equals and properties that themselves don't modify inner state"
    Public ReadOnly name, text, section As String
    Public ReadOnly hasQuote As Boolean
    Public age As eMaterialAge
    ''' <summary>
    ''' A new verse always starts as isUnused. text must not be Nothing, because the word count is
    ''' taken here.
    ''' </summary>
    Friend Sub New(ByVal name As String, ByVal text As String, ByVal section As String, ByVal hasQuote As Boolean)
        Me.name = name
        Me.text = text
        Me.section = section
        Me.hasQuote = hasQuote
        Me.age = eMaterialAge.isUnused
        ' Splits on spaces and hyphens, so "well-known words" counts 3. Each pair of adjacent
        ' separators adds an empty entry to the count.
        Me._wordCount = text.Split(" -".ToCharArray).Count()
    End Sub
    Public Overrides Function toString() As String
        ' A one-chapter book's chapter prints as the book name plus a space, so the verse name
        ' follows without a colon: "Jude 5", but "John 3:16".
        If _chapter.ToString.Trim = _chapter._book.name.Trim Then Return _chapter.ToString & name
        Return _chapter.ToString & ":" & name
    End Function
    Public Overloads Function Equals(ByVal other As cVerse) As Boolean Implements System.IEquatable(Of cVerse).Equals
        ' Both verses must already be bound to chapters. The chapter comparison goes through
        ' cChapter's operator, which compares name and book.
        Return Me.name = other.name AndAlso Me.text = other.text AndAlso Me._chapter = other._chapter
    End Function
    ''' <summary>
    ''' Equality is by value, not by reference; the left operand must not be Nothing.
    ''' </summary>
    Public Shared Operator =(ByVal bc1 As cVerse, ByVal bc2 As cVerse) As Boolean
        Return bc1.Equals(bc2)
    End Operator
    Public Shared Operator <>(ByVal bc1 As cVerse, ByVal bc2 As cVerse) As Boolean
        Return Not (bc1 = bc2)
    End Operator
#End Region

    Public Function question(name As String) As cQuestion
        ' Throws KeyNotFoundException for an unknown name, so check contains first.
        Return Me._questions.Item(name)
    End Function
    Public Function questions() As Dictionary(Of String, cQuestion).ValueCollection
        Return Me._questions.Values
    End Function

    ''' <summary>
    ''' Empty when the verse's age differs from the requested one. Unused questions must have
    ''' distinct key(True) values, or Add throws ArgumentException.
    ''' </summary>
    Public Function stillAvailableNonQuoteQuestions(age As eMaterialAge) As Dictionary(Of String, cQuestion).ValueCollection
        '-----------------------------------------------------------------------------------------------------------------
        'returns newMaterial, that aequates the age. This works only, because one verse can only be treated
        'once in a day. This in turn is mandatory, because when treating the verse of the day, the app must memorize which
        '(new) question was selected, so that, after the rotation of the chapters are completed, the same question can be repeated.
        '-----------------------------------------------------------------------------------------------------------------
        Dim result As New Dictionary(Of String, cQuestion)
        If Me.age = age Then
            For Each q In Me._questions.Values
                '-----------------------------------------------------------------------------------------------
                'questionGroups are provided so, that the user does not get bored that quickly
                'when the number of queue runs is higher.
                '-----------------------------------------------------------------------------------------------
                If Not q.inUse And Not q.isQuote Then result.Add(q.key(True), q)
            Next
        End If
        Return result.Values
    End Function
    ''' <summary>
    ''' Only the first quote question found is considered. If it is in use, Nothing is returned even
    ''' when a later quote is unused.
    ''' </summary>
    Public Function stillAvailableQuoteQuestion(age As eMaterialAge) As cQuestion
        '-----------------------------------------------------------------------------------------------------------------
        'returns newMaterial, that aequates the age. This works only, because one verse can only be treated
        'once in a day. This in turn is mandatory, because when treating the verse of the day, the app must memorize which
        '(new) question was selected, so that, after the rotation of the chapters are completed, the same question can be repeated.
        '-----------------------------------------------------------------------------------------------------------------
        If Me.age = age Then
            For Each q In Me._questions.Values
                If q.isQuote Then
                    If Not q.inUse Then Return q
                    Exit For
                End If
            Next
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Same rule as the non-quote variant, but quote questions are included.
    ''' </summary>
    Public Function stillAvailableQuestions(age As eMaterialAge) As Dictionary(Of String, cQuestion).ValueCollection
        '-----------------------------------------------------------------------------------------------------------------
        'returns newMaterial, that aequates the age. This works only, because one verse can only be treated
        'once in a day. This in turn is mandatory, because when treating the verse of the day, the app must memorize which
        '(new) question was selected, so that, after the rotation of the chapters are completed, the same question can be repeated.
        '-----------------------------------------------------------------------------------------------------------------
        Dim result As New Dictionary(Of String, cQuestion)
        If Me.age = age Then
            For Each q In Me._questions.Values
                '-----------------------------------------------------------------------------------------------
                'questionGroups are provided so, that the user does not get bored that quickly
                'when the number of queue runs is higher.
                '-----------------------------------------------------------------------------------------------
                If Not q.inUse Then
                    result.Add(q.key(True), q)
                End If
            Next
        End If
        Return result.Values
    End Function
    '-----------------------------------------------------------
    Public ReadOnly Property chapter() As cChapter
        Get
            Return Me._chapter
        End Get
    End Property
    Public Function contains(ByVal questionName As String) As Boolean
        Return Me._questions.Keys.Contains(questionName)
    End Function
    Public Function key() As String
        Return _chapter.key & ":" & Me._key
    End Function
    ''' <summary>
    ''' Default property, so a chapter can write v(age). Verses of another age count 0, so sums
    ''' cover only the requested material.
    ''' </summary>
    Default Public ReadOnly Property wordCount(age As eMaterialAge) As Integer
        Get
            If Me.age = age Then Return _wordCount
            Return 0
        End Get
    End Property
    '----------------------------------------------------------------------------------------------------
    'add and remove are functions with neighbour/parent relevant side effects.
    'they should be used from within neighbours/parents only, to ensure consistent neighbour/parent relations.
    '----------------------------------------------------------------------------------------------------
    Friend Sub add(question As cQuestion)
        ' The back-reference is set before adding. A duplicate question key throws
        ' ArgumentException.
        question._verse = Me
        Me._questions.Add(question._key, question)
    End Sub
    Friend Function _key() As String
        Return Me.name
    End Function
    '---------------------------------------------------------------------------------------------------------------
    'verses könnten identische Antworten haben 
    'die AutomatischenQuerverweise erlauben die Fragen zwar zuzuordnen, aber nicht
    'Diese Frage in den verweisenden Versen richtig zu beantworten
    'In einigen Fragen kommt es vor, dass mehrere Fragen ganz, teilweise. oder doch genau identischen text aufweisen.
    'Daher ist ein so unterschiedlicher Fragenwortlaut nicht zulaessig.
    '---------------------------------------------------------------------------------------------------------------
    Public Function hasChoiceError(wordCount As Integer)
        ' Two non-quote questions collide when their first wordCount words match. With wordCount
        ' 3, "Who wrote this letter" gives "Who|wrote|this", and the padding turns "Who wrote"
        ' into "Who|wrote|x". With wordCount 0 every text becomes empty, so any two non-quote
        ' questions collide.
        Dim identicalTexts As New List(Of String)
        For Each question As cQuestion In questions()
            If Not question.isQuote Then
                ' Splits on single spaces only, so double spaces produce empty words that take
                ' part in the comparison.
                Dim texte() As String = (question.text & " x x x x x x x x x x ").Split(" ")
                ' Cuts the array to wordCount entries. Slots beyond the words and ten fillers are
                ' Nothing and join as empty text.
                ReDim Preserve texte(wordCount - 1)
                Dim text = String.Join("|", texte)
                ' Returns True at the first repeated prefix; quote questions are never compared.
                If identicalTexts.Contains(text) Then Return True
                identicalTexts.Add(text)
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Same prefix rule as hasChoiceError, but one given question is checked against the other
    ''' non-quote questions of this verse.
    ''' </summary>
    Public Function isChoiceError(wordCount As Integer, targetQuestion As cQuestion) As Boolean
        '---------------------------------------------------------------------------------------------------------------
        'verses könnten identische Antworten haben 
        'wenn ein Fragetext unterschiedlich interpretierbar ist
        '    die AutomatischenQuerverweise erlauben die Fragen zwar zuzuordnen, aber nicht
        '    Diese Frage in den verweisenden Versen richtig zu beantworten
        'wenn in einigen Fragen mehrere Fragen ganz, teilweise. oder doch genau identischen text aufweisen.
        'Daher ist ein so unterschiedlicher Fragenwortlaut nicht zulaessig.
        '---------------------------------------------------------------------------------------------------------------
        If targetQuestion.isQuote Then Return False
        Dim texte() As String = (targetQuestion.text & " x x x x x x x x x x ").Split(" ")
        ReDim Preserve texte(wordCount - 1)
        Dim text = String.Join("|", texte)
        For Each question As cQuestion In questions()
            ' The target is excluded by reference, so a separate object with identical text still
            ' counts as a collision.
            If targetQuestion IsNot question Then
                If Not question.isQuote Then
                    Dim texte2() As String = (question.text & " x x x x x x x x x x ").Split(" ")
                    ReDim Preserve texte2(wordCount - 1)
                    Dim text2 = String.Join("|", texte2)
                    If text = text2 Then Return True
                End If
            End If
        Next
        Return False
    End Function
    '--------------------------------------------------------------------
    Private ReadOnly _wordCount As Integer
    ''' <summary>
    ''' Stays Nothing until cChapter.add binds the verse; toString, key and Equals all need it set.
    ''' </summary>
    Friend _chapter As cChapter = Nothing
    Private _questions As Dictionary(Of String, cQuestion) = New Dictionary(Of String, cQuestion)
End Class
