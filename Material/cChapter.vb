''' <summary>
'''cChapter are chapters of the bible. They are also responsible to store verses and therefore
'''to deliver verses for incremental material building
''' </summary>
''' <remarks></remarks>
Public Class cChapter
    Implements IEquatable(Of cChapter)

#Region " Init, equals and properties that themselves don't modify inner state"
    'this one can go to a separate binary search tree in case we provide more material, this one then allows to use important chapters
    Public ReadOnly group As String
    Public percentOfNewMaterial, percentOfOldMaterial As Double
    Public ReadOnly Property name As String
        Get
            If Me._book Is Nothing Then Return _name
            Return _name
        End Get
    End Property
    Public Overrides Function toString() As String
        ' The trailing space lets cVerse.toString detect a one-chapter book by trimming and
        ' comparing with the book name.
        If Me._book.hasOnly1Chapter Then Return _book.ToString & " "
        Return _book.ToString & " " & name
    End Function
    Friend Sub New(ByVal name As String, ByVal group As String, ByVal newDate As Date, ByVal oldDate As Date, ByVal mayBeQuoteUnrestricted As Boolean)
        Me._name = name
        Me.group = group
        Me.mayBeQuoteUnrestricted = mayBeQuoteUnrestricted
        isQuoteUnrestricted = False
        Dim now = Date.Now
        ' Classified once, from the clock at construction. The two flags are exclusive: oldDate
        ' wins, and both stay False before newDate.
        Me.isTfcOld = now >= oldDate
        Me.isTfcNew = Not Me.isTfcOld AndAlso now >= newDate
    End Sub
    Public Overloads Function Equals(ByVal other As cChapter) As Boolean Implements IEquatable(Of cChapter).Equals
        ' Both chapters must be bound to books, since the book comparison goes through cBook's
        ' operator, which compares names only.
        Return Me._name = other._name AndAlso Me._book = other._book
    End Function
    Public Shared Operator =(ByVal bc1 As cChapter, ByVal bc2 As cChapter) As Boolean
        Return bc1.Equals(bc2)
    End Operator
    Public Shared Operator <>(ByVal bc1 As cChapter, ByVal bc2 As cChapter) As Boolean
        Return Not (bc1 = bc2)
    End Operator
#End Region

    Public Function verse(name As String) As cVerse
        ' Throws KeyNotFoundException for an unknown name, so check contains first.
        Return Me._verses.Item(name)
    End Function
    Public Function verses() As Dictionary(Of String, cVerse).ValueCollection
        Return Me._verses.Values
    End Function
    Public Function stillAvailableQuoteVerses(age As eMaterialAge) As Dictionary(Of String, cVerse).ValueCollection
        '------------------------------------------------------------------------------------------------------
        ' Returns an Enumeration of verses, that are available as quotes
        '------------------------------------------------------------------------------------------------------
        Dim result = New Dictionary(Of String, cVerse)
        ' Verse keys are unique because verse names are unique within this chapter's dictionary.
        For Each v In Me._verses.Values
            If v.stillAvailableQuoteQuestion(age) IsNot Nothing Then
                result.Add(v.key, v)
            End If
        Next
        ' The reset happens only for chapters with a non-empty group. Ungrouped chapters may
        ' return an empty collection.
        If result.Count = 0 And Not Me.group = "" Then
            '------------------------------------------------------------------------------------------------------
            ' Mindestvoraussetzungenn sind nicht gegeben. Daher soll das Kapitel zurückgesetzt werden 
            ' aktuell nur den ersten Vers soll besonderer Behanldung unterliegen, daher wird dieser auch bei der
            'Rückgabe bevorzugt
            '------------------------------------------------------------------------------------------------------
            Dim released = False
            For Each v In Me._verses.Values
                ' Releases only the first question of each verse in enumeration order. Every verse
                ' must hold at least one question here.
                If v.questions(0).inUse Then released = True
                v.questions(0).inUse = False
            Next
            ' The recursive call looks again once the reset has released a question; when nothing
            ' was in use, the empty result is returned.
            If released Then Return Me.stillAvailableQuoteVerses(age)
        End If
        Return result.Values
    End Function
    Public Function stillAvailableNonQuoteVerses(age As eMaterialAge) As Dictionary(Of String, cVerse).ValueCollection
        '------------------------------------------------------------------------------------------------------
        ' Returns an Enumeration of verses, that are available as non quotes
        ' besides the question and each following NaechsteFragen, a kapitel may contain only 1 filler question,
        ' 1 next question and 1 quote question
        '------------------------------------------------------------------------------------------------------
        Dim result = New Dictionary(Of String, cVerse)
        For Each v In Me._verses.Values
            If v.stillAvailableNonQuoteQuestions(age).Count > 0 Then
                result.Add(v.key, v)
            End If
        Next
        If result.Count = 0 And Not Me.group = "" Then
            '------------------------------------------------------------------------------------------------------
            ' Mindestvoraussetzungen sind nicht gegeben. Daher soll das Kapitel zurückgesetzt werden 
            ' aktuell nur den ersten Vers soll besonderer Behanldung unterliegen, daher wird dieser auch bei der
            'Rückgabe bevorzugt
            '------------------------------------------------------------------------------------------------------
            Dim released = False
            For Each v In Me._verses.Values
                ' The first question of each verse keeps its inUse state; all later ones are
                ' released.
                Dim first = True
                For Each fr In v.questions
                    If first Then
                        first = False
                    Else
                        If fr.inUse Then released = True
                        fr.inUse = False
                    End If
                Next
            Next
            ' The recursive call looks again once the reset has released a question; when nothing
            ' was in use, the empty result is returned.
            If released Then Return Me.stillAvailableNonQuoteVerses(age)
        End If
        Return result.Values
    End Function
    Public Function stillAvailableVerses(age As eMaterialAge) As Dictionary(Of String, cVerse).ValueCollection
        '------------------------------------------------------------------------------------------------------
        ' Returns an Enumeration of verses, that are available as quotes or non quotes
        ' besides the question and each following NaechsteFragen, a kapitel may contain only 1 filler question,
        ' 1 next question and 1 quote question
        '------------------------------------------------------------------------------------------------------
        Dim result = New Dictionary(Of String, cVerse)
        For Each verse As cVerse In Me._verses.Values
            ' A verse qualifies through either kind of question. Unlike the two variants above,
            ' nothing is reset, so the result may be empty.
            If verse.stillAvailableNonQuoteQuestions(age).Count > 0 Or Not verse.stillAvailableQuoteQuestion(age) Is Nothing Then result.Add(verse.key, verse)
        Next
        Return result.Values
    End Function
    ''' <summary>
    ''' The chapter stores no age of its own. The value is pushed to every verse it holds at the
    ''' time of setting.
    ''' </summary>
    Public WriteOnly Property age As eMaterialAge
        Set(value As eMaterialAge)
            For Each v In verses()
                v.age = value
            Next
        End Set
    End Property
    Public ReadOnly Property book As cBook
        Get
            Return Me._book
        End Get
    End Property
    Public Function contains(ByVal verseName As String) As Boolean
        Return Me._verses.Keys.Contains(verseName)
    End Function
    '----------------------------------------------------------------------------------------------------
    ' Diese Funktionen sind summierende Funktionen auf die Materialbasis, die daher standardmäßig translationsabhängig sind
    '----------------------------------------------------------------------------------------------------
    Public Function wordCount(age As eMaterialAge) As Integer
        '-----------------------------------------------------------------------------
        ' The number of the words of all verses of this chapter in the date of the given material
        ' will be required to add the same size questions per chapter in terms of wordcount
        '-----------------------------------------------------------------------------
        For Each v In verses()
            ' The implicit return variable starts at 0. Verses of another age add 0 through the
            ' verse's default property.
            wordCount += v(age)
        Next
    End Function
    Public ReadOnly Property questionCountNew
        Get
            Return Me._questionCountNew
        End Get
    End Property
    Public ReadOnly Property questionCountOld
        Get
            Return Me._questionCountOld
        End Get
    End Property
    '----------------------------------------------------------------------------------------------------
    'add and remove are functions with neighbour/parent relevant side effects.
    'they should be used from within neighbours/parents only, to ensure consistent neighbour/parent relations.
    '----------------------------------------------------------------------------------------------------
    Public Function key() As String
        ' Keys nest as book, chapter and verse: "John 3" here, and "John 3:16" for a verse.
        Return Me._book.key & " " & Me._key
    End Function
    Friend Sub add(verse As cVerse)
        ' The back-reference is set before adding. A duplicate verse name throws
        ' ArgumentException.
        verse._chapter = Me
        Me._verses.Add(verse._key, verse)
    End Sub
    Friend Function _key() As String
        Return Me._name
    End Function
    '--------------------------------------------------------------------
    Public Function countOfVersesWithChoiceErrors(wordCount As Integer)
        ' Counts verses, not question pairs: a verse with several colliding questions adds 1.
        Dim result = 0
        For Each v In verses()
            If v.hasChoiceError(wordCount) Then result = result + 1
        Next
        Return result
    End Function
    '--------------------------------------------------------------------
    Dim _name As String
    'its a pointer when bound to a parent otherwise its the relevant part of the name in the setup list only
    Friend _book As cBook = Nothing
    Private _verses As Dictionary(Of String, cVerse) = New Dictionary(Of String, cVerse)
    Friend _questionCountNew, _questionCountOld As Integer
    Public ReadOnly isTfcNew, isTfcOld, mayBeQuoteUnrestricted As Boolean
    Public isQuoteUnrestricted As Boolean
End Class
