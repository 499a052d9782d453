Imports Material

''' <summary>
''' Loads the newest question set from the folder on the command line, generates a meet from it
''' and prints its first quiz, a reference, the codes, the copyright lines and the choice errors.
''' </summary>
Module Program
    Sub Main(args As String())
        Dim program As cProgram = cPrograms.program("Sr")
        Dim material As New cMaterial(program, If(args.Length > 0, args(0), "."))
        Console.WriteLine("Question set: " & material.currentRevision.ToString)

        ' The first book is new material, the others old; keys end with a comma, as in the program.
        Dim newKeys As String = "", oldKeys As String = ""
        For Each book As cBook In material.books
            For Each chapter As cChapter In book.chapters
                chapter.age = If(book Is material.books.First, eMaterialAge.isNew, eMaterialAge.isOld)
                For Each verse As cVerse In chapter.verses
                    If book Is material.books.First Then newKeys &= verse.key & "," Else oldKeys &= verse.key & ","
                Next
            Next
        Next

        Dim seed As Integer = cHashCode.randomSeed()
        material.rnd = New Random(seed)
        material.requestedQuotePercent = 0.1
        Dim meet = material.generateQuizMeet(2, 20, 50)
        Console.WriteLine()
        Console.WriteLine("Quiz 1 of " & meet.Count & ":")
        For i = 0 To meet(0).Count - 1
            Dim question = meet(0)(i)
            Console.WriteLine((i + 1) & ". " & question.asListShortString(True) & " --- " & question.answer)
        Next

        Dim reference As New cReference(meet(0)(0).key(False), material)
        Console.WriteLine()
        Console.WriteLine("Reference " & reference.ToString & " (complete: " & reference.isComplete & "): " & reference.verse.text)

        Console.WriteLine()
        Console.WriteLine("Material code: " & cHashCode.materialCode(material.currentRevision, 2, 20, newKeys, oldKeys, 50))
        Console.WriteLine("Quiz code:     " & cHashCode.quizCode(seed))

        Console.WriteLine()
        Console.WriteLine("Copyright: " & String.Join(" ", material.copyright))
        Console.WriteLine("Full copyright notice: " & material.copyrightFull.Length & " lines")

        Console.WriteLine()
        Console.WriteLine("Verses with choice errors (4 words):")
        For Each book As cBook In material.books
            For Each chapter As cChapter In book.chapters
                For Each verse As cVerse In chapter.verses
                    If verse.hasChoiceError(4) Then Console.WriteLine("  " & verse.ToString)
                Next
            Next
        Next
    End Sub
End Module
