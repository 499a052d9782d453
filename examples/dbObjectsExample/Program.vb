Imports dbObjects
Imports Material

''' <summary>
''' A caller's use of dbObjects: a quiz with its teams, a quizzer's chapter point, the question
''' history and a bad question, saved in a data folder and read back. Arguments: the sample
''' question set folder, then an optional data folder (a new temporary one by default).
''' </summary>
Module Program
    Sub Main(args As String())
        Dim samples = If(args.Length > 0, args(0), IO.Path.Combine("stubs", "ixrovio", "material", "Sr"))
        Dim folder = If(args.Length > 1, args(1), IO.Path.Combine(IO.Path.GetTempPath(), "dbObjectsExample_" & Date.Now.ToString("yyyyMMdd_HHmmss")))
        IO.Directory.CreateDirectory(folder)
        modDbObjects.open(folder)

        ' 1. An event, a day and a quiz, with its quiz master and teams.
        Dim day = cDbDay.insert(cDbEvent.insert("Spring meet"), "Saturday")
        Dim quiz = cDbQuiz.insert(day, "Quiz 1")
        Dim eagles = cDbTeam.insert("Eagles")
        quiz.quizMaster = "Ann Lee"
        quiz.team1Id = eagles.id
        quiz.team2Id = cDbTeam.insert("Hawks").id

        ' 2. A quizzer of the first team, with a point in James 1.
        Dim ben = cDbQuizzer.insert(eagles, "Ben Cole")
        cDbBookChapter.insert(ben, "James 1", True)

        ' 3. A question asked from a reference of the sample question set, answered by Ben.
        Dim reference As New cReference("James 1:2", New cMaterial(cPrograms.program("Sr"), samples))
        Dim question = reference.verse.questions.Last.text
        cDbHistory.insert(eagles, quiz, "James", "1", "2", reference, question, 1, ben)

        ' 4. That question flagged as bad.
        cDbBadQuestion.insert(reference, quiz, question)

        ' 5. Reopen the folder and print what came back.
        modDbObjects.open(folder)
        Console.WriteLine("Data folder: " & folder)
        For Each evnt In allEventsById.Values
            For Each d In evnt.days
                For Each q In d.quizzes
                    Console.WriteLine(evnt.name & " / " & d.name & " / " & q.name & ": quiz master " & q.quizMaster & ", teams " & allTeamsById(q.team1Id).name & " and " & allTeamsById(q.team2Id).name)
                Next
            Next
        Next
        For Each quizzer In allQuizzersById.Values
            For Each c In quizzer.bookChapters
                Console.WriteLine(quizzer.ToString & ": " & c.bookChapterName & ", " & c.pointCount & " point(s), " & c.errorCount & " error(s)")
            Next
        Next
        For Each h In quizHistoryById.Values
            Console.WriteLine("History: " & h.book & " " & h.chapter & ":" & h.verse & " """ & h.question & """ by " & allQuizzersById(h.quizzerId).name & ", disposition " & h.disposition)
        Next
        For Each r In dayHistoryByReference.Keys
            Console.WriteLine("Asked today from " & r & ": " & dayHistoryByReference(r).Count & " question(s)")
        Next
        For Each b In allBadQuestionsByReference.Values
            Console.WriteLine("Bad question at " & b.reference & " (" & b.eventName & ", " & b.quizMaster & "): " & b.questionText)
        Next
    End Sub
End Module
