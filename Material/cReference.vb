Imports System
Imports System.Linq
Imports System.Text

''' <summary>
''' Parses "book chapter:verse" against a material. isValid is set once the book resolves;
''' isComplete is set only when the verse resolves too.
''' </summary>
Public Class cReference

	Public ReadOnly isValid = False
	Public ReadOnly isComplete = False
	Public ReadOnly book As cBook = Nothing
	Public ReadOnly chapter As cChapter = Nothing
	Public ReadOnly verse As cVerse = Nothing

	Public Sub New(ByVal reference As String, ByVal material As cMaterial)
		' An empty reference leaves every field unset and isValid False.
		If (String.IsNullOrEmpty(reference)) Then
			Return
		End If

		' Parse out the book if present.
		For Each b As cBook In material.books()
			' The first book whose name prefixes the text wins. If one book name is a prefix of
			' another, books() order decides the match.
			If (reference.StartsWith(b.name)) Then
				book = b
				reference = reference.Substring(book.name.Length()).Trim()
				Exit For
			End If
		Next

		' If no book was specified but there is only one book, use it.
		If (IsNothing(book)) Then
			' With a single book the name can be omitted, so a bare "3:16" resolves within that
			' book.
			If (material.books.Count() = 1) Then
				book = material.books(0)
			Else
				Return
			End If
		End If

		' Is that all we have?
		If (String.IsNullOrEmpty(reference)) Then
			' A book alone is valid but not complete.
			isValid = True
			Return
		End If

		' Look for the colon
		Dim terms() As String = reference.Split(":")

		If (terms.Length = 0) Then
		End If

		' Does the chapter exist?
		If Not (book.contains(terms(0))) Then
			Return
		End If

		' Get the chapter.
		chapter = book.chapter(terms(0))

		' Is there a reference?
		If (terms.Length = 1) Then
			isValid = True
			Return
		End If

		' Does the verse exist?
		If Not (chapter.contains(terms(1))) Then
			Return
		End If

		' Anything after a second colon is ignored.
		verse = chapter.verse(terms(1))
		isValid = True
		isComplete = true
	End Sub

	''' <summary>
	''' Rebuilds the text from whatever resolved, so it is only the book name when no chapter
	''' matched.
	''' </summary>
	Public Function ToString() As Object
		Dim sb As New StringBuilder

		If Not (IsNothing(book)) Then
			sb.Append(book.name)
			If Not (IsNothing(chapter)) Then
				sb.Append(" ")
				sb.Append(chapter.name)
				If Not (IsNothing(verse)) Then
					sb.Append(":")
					sb.Append(verse.name)
				End If
			End If
		End If

		Return sb.ToString()
	End Function
End Class
