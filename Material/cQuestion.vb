' Represents one question and its answer, attached to a verse, and orders and formats it for
' listings. Every constructed question is recorded in the shared _all list, and equality looks
' only at text and answer. key, asListString and asListShortString read through _verse, which
' starts as Nothing and must be set before they are called.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text

Public Class cQuestion : Implements IEquatable(Of cQuestion), IComparable
    ''' <summary>
    ''' Shared by all instances and appended to by the constructor. Nothing in this class removes
    ''' entries.
    ''' </summary>
    Friend Shared _all As New List(Of cQuestion)

    Public ReadOnly text As String
    Public ReadOnly answer As String
    Public ReadOnly isQuote As Boolean = False
    Public inUse As Boolean = False
    Friend _verse As cVerse = Nothing

    Friend Sub New(ByVal text As String, ByVal answer As String)
        Me.text = text
        Me.answer = answer
        ' A question counts as a quote when its text exactly matches either the English or the
        ' Spanish quote text.
        Me.isQuote = (text.Equals(cLanguages.English.quoteText) Or text.Equals(cLanguages.Spanish.quoteText))

        _all.Add(Me)
    End Sub

    Public Overrides Function toString() As String
        Return text & " --- " & answer
    End Function

    Public Overloads Function Equals(ByVal other As cQuestion) As Boolean Implements IEquatable(Of cQuestion).Equals
        ' Verse and inUse are ignored, so the same text and answer under two different verses
        ' compare equal.
        Return ((text = other.text) AndAlso (answer = other.answer))
    End Function

    Public Overloads Shared Operator =(ByVal bc1 As cQuestion, _
                                       ByVal bc2 As cQuestion) As Boolean
        Return bc1.Equals(bc2)
    End Operator

    Public Overloads Shared Operator <>(ByVal bc1 As cQuestion, _
                                        ByVal bc2 As cQuestion) As Boolean
        Return Not (bc1 = bc2)
    End Operator

	''' <summary>
	''' A quote is placed before any question that is not a quote. Questions of the same kind
	''' order by text using culture-sensitive String.Compare. obj must be a cQuestion.
	''' </summary>
	Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
		Dim that As cQuestion = CType(obj, cQuestion)
		If (Me.isQuote <> that.isQuote) Then
			Return If(Me.isQuote, -1, 1)
		Else
			Return string.Compare(text, that.text)
		End If
	End Function

	Public Function key(Optional ByVal includeQuestion As Boolean = True) As String
		If includeQuestion Then
			' With the default argument this gives the same string as asListString, since _key
			' returns text.
			Return _verse.key() & " " & _key()
		Else
			Return _verse.key()
		End If
	End Function

	Public Function verse() As cVerse
		Return Me._verse
	End Function

    Friend Function _key() As String
        Return text
    End Function

    Public Function asListString() As String
        Dim sb As New System.Text.StringBuilder
        sb.Append(_verse.key())
        sb.Append(" ")
        sb.Append(text)

        Return sb.ToString
    End Function

    Public Function asListShortString(ByVal includeBook As Boolean) As String
        Dim sb As New System.Text.StringBuilder
        If (includeBook) Then
            sb.Append(_verse._chapter._book.shortName)
            sb.Append(" ")
        End If
        ' For chapter 3, verse 16 and text Who, with no book this gives 3:16 Who.
        sb.Append(_verse._chapter.name)
        sb.Append(":")
        sb.Append(_verse.name)
        sb.Append(" ")
        sb.Append(text)

        Return sb.ToString
    End Function
End Class
