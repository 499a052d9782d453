''' <summary>
''' Holds the questions of one quintile of one quiz, with question and quote targets fixed at
''' construction and a changeable quote count.
''' </summary>
Public Class cQuintile
    Public questions As New List(Of cQuestion)
    Public ReadOnly quizIndex, quintileIndex, targetQuestions, targetQuotes As Integer
    Public quotes As Integer
    Public Sub New(quizIndex As Integer, quintileIndex As Integer, targetQuestions As Integer,
                   targetQuotes As Integer)
        Me.quizIndex = quizIndex
        Me.quintileIndex = quintileIndex
        Me.targetQuestions = targetQuestions
        Me.targetQuotes = targetQuotes
        ' Starts at zero; after construction, only questions and quotes can change.
        Me.quotes = 0
    End Sub

End Class
