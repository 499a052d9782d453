''' <summary>
'''cBook are books of the bible. They are also responsible to store verses and therefore
'''to deliver chapters for incremental material building
''' </summary>
''' <remarks></remarks>
Public Class cBook
    Implements IEquatable(Of cBook)

#Region " Init, equals and properties that themselves don't modify inner state"
    Public ReadOnly name, shortName As String
    Public Overrides Function toString() As String
        Return Me.name
    End Function
    Friend Sub New(name As String, shortName As String)
        Me.name = name
        Me.shortName = shortName
    End Sub
    Public Overloads Function Equals(ByVal other As cBook) As Boolean Implements IEquatable(Of cBook).Equals
        ' Equality uses name only; shortName plays no part.
        Return Me.name = other.name
    End Function
    Public Shared Operator =(ByVal bc1 As cBook, ByVal bc2 As cBook) As Boolean
        Return bc1.Equals(bc2)
    End Operator
    Public Shared Operator <>(ByVal bc1 As cBook, ByVal bc2 As cBook) As Boolean
        Return Not (bc1 = bc2)
    End Operator
#End Region

    Public Function chapter(name As String) As cChapter
        ' Throws KeyNotFoundException for an unknown name, so check contains first.
        Return Me._chapters.Item(name)
    End Function
    Public Function chapters() As Dictionary(Of String, cChapter).ValueCollection
        Return Me._chapters.Values
    End Function
    Public Function contains(ByVal chapterName As String) As Boolean
        Return Me._chapters.Keys.Contains(chapterName)
    End Function
    '----------------------------------------------------------------------------------------------------
    ' Diese Funktionen sind summierende Funktionen auf die Materialbasis, die daher standardmäßig translationsabhängig sind
    '----------------------------------------------------------------------------------------------------
    Public Function wordCount(age As eMaterialAge) As Integer
        '-----------------------------------------------------------------------------
        ' The number of the words of all verses of all chapters in the date of the given material
        ' will be required to add the same size questions per chapter in terms of wordcount
        '-----------------------------------------------------------------------------
        For Each chapter As cChapter In chapters()
            ' Each chapter contributes only the words of verses with the given age.
            wordCount += chapter.wordCount(age)
        Next
    End Function
    '----------------------------------------------------------------------------------------------------
    'add and remove are functions with neighbour/parent relevant side effects.
    'they should be used from within neighbours/parents only, to ensure consistent neighbour/parent relations.
    '----------------------------------------------------------------------------------------------------
    Public Function key() As String
        ' The key is the full name, so chapter and verse keys are built from it, never from
        ' shortName.
        Return Me._key
    End Function
    Friend Sub add(chapter As cChapter)
        ' The back-reference is set before adding. A duplicate chapter name throws
        ' ArgumentException.
        chapter._book = Me
        Me._chapters.Add(chapter._key, chapter)
    End Sub
    Friend Function _key() As String
        Return Me.name
    End Function
    Public Function hasOnly1Chapter() As Boolean
        ' Names must match exactly, e.g. "2 John". Any other book is treated as multi-chapter, and
        ' chapter and verse strings then include the chapter name.
        Return Me.name = "Philemon" Or Me.name = "2 John" Or Me.name = "3 John" Or Me.name = "Jude"
    End Function
    '--------------------------------------------------------------------
    Private _chapters As Dictionary(Of String, cChapter) = New Dictionary(Of String, cChapter)
End Class
