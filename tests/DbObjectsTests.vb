Imports dbObjects
Imports Material

''' <summary>
''' dbObjects' storage, each test in its own temporary data folder, read back with modDbObjects.open.
''' </summary>
Public Class DbObjectsTests
    Implements IDisposable

    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "dbObjectsTests_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(folder)
        modDbObjects.open(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(folder, True)
    End Sub

    Private Shared Function reference(text As String) As cReference
        Return New cReference(text, New cMaterial(cPrograms.program("Sr"), samples))
    End Function

    Private Shared Function newQuiz(Optional name As String = "Quiz 1") As cDbQuiz
        Return cDbQuiz.insert(cDbDay.insert(cDbEvent.insert("Spring meet"), "Saturday"), name)
    End Function

    Private Function reopenedQuiz() As cDbQuiz
        modDbObjects.open(folder)
        Return allEventsById.Values.Single.days.Single.quizzes.Single
    End Function

    <Fact> Sub QuizFieldsAreSavedAndReadBack()
        Dim quiz = newQuiz()
        quiz.quizMaster = "Ann"
        quiz.team1Id = "t1"
        quiz.quizNumber = "3"
        quiz.team2Fouls = "2"
        quiz.team1QuizzerSeats = New ArrayList From {3, 1, 2}

        Dim back = reopenedQuiz()
        Assert.Equal({"Quiz 1", "Ann", "t1", "", "3", "2"}, {back.name, back.quizMaster, back.team1Id, back.team2Id, back.quizNumber, back.team2Fouls})
        Assert.Equal(New ArrayList From {3, 1, 2}, back.team1QuizzerSeats)
        Assert.Equal("Spring meet", back.day.evnt.name)
        Assert.Equal(back.dayId, back.day.id)
    End Sub

    <Fact> Sub TeamsQuizzersAndChapterCountsInsertRenameClear()
        Dim team = cDbTeam.insert("Eagles")
        Dim quizzer = cDbQuizzer.insert(team, "Ben")
        Dim chapter = cDbBookChapter.insert(quizzer, "James 1", True)
        chapter.pointCount += 1
        team.name = "Hawks"
        Assert.Equal("Hawks - Ben", quizzer.ToString)
        Assert.Same(quizzer, allQuizzersById(quizzer.id))

        modDbObjects.open(folder)
        Dim back = allTeamsByName("Hawks").quizzer(quizzer.id)
        Assert.Same(back, allQuizzersById(quizzer.id))
        Assert.Same(back, back.bookChapter("James 1").quizzer)
        Assert.Equal(2, back.bookChapter("James 1").pointCount)
        Assert.False(allTeamsByName.ContainsKey("Eagles"))

        cDbTeam.clear()
        modDbObjects.open(folder)
        Assert.Empty(allTeamsById)
        Assert.Empty(allQuizzersById)
    End Sub

    <Fact> Sub HistoryInsertDeleteUpdateDisposition()
        Dim quiz1 = newQuiz()
        Dim quiz2 = cDbQuiz.insert(quiz1.day, "Quiz 2")
        Dim team = cDbTeam.insert("Eagles")
        Dim ref = reference("James 1:2")
        Dim kept = cDbHistory.insert(team, quiz1, "James", "1", "2", ref, "Who asked?", 0)
        Dim gone = cDbHistory.insert(Nothing, quiz1, "James", "1", "2", ref, "Who gave?", 0)
        Dim other = cDbHistory.insert(team, quiz2, "James", "1", "2", ref, "Who asked?", 1)
        Dim goneId = gone.id
        gone.delete(quiz1)
        kept.updateDisposition(quiz1, 2)
        Assert.False(quizHistoryById.ContainsKey(goneId))

        modDbObjects.open(folder)
        Assert.Equal({kept.id, other.id}, quizHistoryById.Keys.OrderBy(Function(k) k))
        Assert.Equal(2, quizHistoryById(kept.id).disposition)
        Assert.Equal(team.id, quizHistoryById(other.id).teamId)
        Assert.Equal({"Who asked?", "Who gave?", "Who asked?"}, dayHistoryByReference("James 1:2"))
    End Sub

    <Fact> Sub BadQuestionIsInserted()
        Dim quiz = newQuiz()
        quiz.quizMaster = "Ann"
        cDbBadQuestion.insert(reference("Jude 1:3"), quiz, "Who wrote?")

        modDbObjects.open(folder)
        Dim back = allBadQuestionsByReference("Jude 1:3")
        Assert.Equal({"Spring meet", "Ann", "Who wrote?", ""}, {back.eventName, back.quizMaster, back.questionText, back.notes})
    End Sub

    <Fact> Sub QuizzerSeatsDefaultToSevenAndAnEmptyListReadsAsDefault()
        Dim quiz = newQuiz()
        Dim seven As New ArrayList From {1, 2, 3, 4, 5, 6, 7}
        Assert.Equal(seven, quiz.team3QuizzerSeats)
        quiz.team2QuizzerSeats = New ArrayList
        Assert.Equal(seven, reopenedQuiz().team2QuizzerSeats)
    End Sub

    <Fact> Sub BookChapterCountsStartAtOneAndSortAsText()
        Dim quizzer = cDbQuizzer.insert(cDbTeam.insert("Eagles"), "Ben")
        Dim errorOnly = cDbBookChapter.insert(quizzer, "James 2", False)
        Dim zeros = cDbBookChapter.insert(quizzer, "James 10", True, True)
        Assert.Equal({0, 1, 0, 0}, {errorOnly.pointCount, errorOnly.errorCount, zeros.pointCount, zeros.errorCount})
        Dim sorted = quizzer.bookChapters.ToList
        sorted.Sort()
        Assert.Equal({"James 10", "James 2"}, sorted.Select(Function(c) c.bookChapterName))
    End Sub

    <Fact> Sub DuplicateTeamNameThrowsOnInsertAndRename()
        cDbTeam.insert("Eagles")
        Dim hawks = cDbTeam.insert("Hawks")
        Assert.Throws(Of ArgumentException)(Sub() cDbTeam.insert("Eagles"))
        Assert.Throws(Of ArgumentException)(Sub() hawks.name = "Eagles")
    End Sub
End Class
