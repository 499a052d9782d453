''' <summary>
''' Holds the three DataSets that the classes wrap, their schema and XML paths, their saves, the id
''' maker and the indexes. open() reads a data folder and builds the objects with their links.
''' </summary>
Public Module modDbObjects
    Friend dsEvent As New DataSet       ' tables event, day, quiz and badQuestion
    Friend dsTeam As New DataSet        ' tables team, quizzer and bookChapter
    Friend dsHistory As New DataSet     ' table history, saved one file per quiz

    ' The schemas ship beside the program, in its dbObjects folder.
    Friend dsEventSchemaPath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dbObjects", "dsEvent.xsd")
    Friend dsTeamSchemaPath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dbObjects", "dsTeam.xsd")
    Friend dsHistorySchemaPath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dbObjects", "dsHistory.xsd")

    ' The saved data lives in the folder given to open().
    Friend dataPath As String = "."
    Friend dsEventXmlPath As String = IO.Path.Combine(dataPath, "dsEvent.xml")
    Friend dsTeamXmlPath As String = IO.Path.Combine(dataPath, "dsTeam.xml")

    Public allEventsById As New Dictionary(Of String, cDbEvent)
    Public allTeamsById As New Dictionary(Of String, cDbTeam)
    Public allTeamsByName As New Dictionary(Of String, cDbTeam)
    Public allQuizzersById As New Dictionary(Of String, cDbQuizzer)
    Public quizHistoryById As New Dictionary(Of String, cDbHistory)
    Public allBadQuestionsByReference As New Dictionary(Of String, cDbBadQuestion)
    ''' <summary>
    ''' For today: the questions asked from each reference, keyed by the reference text.
    ''' </summary>
    Public dayHistoryByReference As New Dictionary(Of String, List(Of String))
    Friend dayHistory As New DataTable("dayHistory")     ' columns reference and question, for today

    Friend Function historyXmlPath(quizId As String) As String
        Return IO.Path.Combine(dataPath, "dsHistory_" & quizId & ".xml")
    End Function

    Friend Function dayHistoryPath() As String
        Return IO.Path.Combine(dataPath, "dayHistory_" & Date.Today.ToString("yyyyMMdd") & ".xml")
    End Function

    ''' <summary>
    ''' Reads the schemas and whatever is saved in dataFolder, replacing all that is in memory.
    ''' </summary>
    Public Sub open(Optional dataFolder As String = ".")
        dataPath = dataFolder
        dsEventXmlPath = IO.Path.Combine(dataPath, "dsEvent.xml")
        dsTeamXmlPath = IO.Path.Combine(dataPath, "dsTeam.xml")
        For Each index As IDictionary In New IDictionary() {allEventsById, allTeamsById, allTeamsByName, allQuizzersById, quizHistoryById, allBadQuestionsByReference, dayHistoryByReference}
            index.Clear()
        Next

        dsEvent = New DataSet
        dsEvent.ReadXmlSchema(dsEventSchemaPath)
        If IO.File.Exists(dsEventXmlPath) Then dsEvent.ReadXml(dsEventXmlPath)
        For Each row As DataRow In dsEvent.Tables("event").Rows
            Dim evnt As New cDbEvent(row)
            allEventsById.Add(evnt.id, evnt)
        Next
        Dim daysById As New Dictionary(Of String, cDbDay)
        For Each row As DataRow In dsEvent.Tables("day").Rows
            Dim day As New cDbDay(row)
            daysById.Add(day.id, day)
            If allEventsById.ContainsKey(day.eventId) Then allEventsById(day.eventId).addDay(day)
        Next
        For Each row As DataRow In dsEvent.Tables("quiz").Rows
            Dim quiz As New cDbQuiz(row)
            If daysById.ContainsKey(quiz.dayId) Then daysById(quiz.dayId).addQuiz(quiz)
        Next
        For Each row As DataRow In dsEvent.Tables("badQuestion").Rows
            Dim badQuestion As New cDbBadQuestion(row)
            allBadQuestionsByReference(badQuestion.reference) = badQuestion
        Next

        dsTeam = New DataSet
        dsTeam.ReadXmlSchema(dsTeamSchemaPath)
        If IO.File.Exists(dsTeamXmlPath) Then dsTeam.ReadXml(dsTeamXmlPath)
        For Each row As DataRow In dsTeam.Tables("team").Rows
            Dim team As New cDbTeam(row)
            allTeamsById.Add(team.id, team)
            allTeamsByName(team.name) = team
        Next
        For Each row As DataRow In dsTeam.Tables("quizzer").Rows
            Dim quizzer As New cDbQuizzer(row)
            allQuizzersById.Add(quizzer.id, quizzer)
            If allTeamsById.ContainsKey(quizzer.teamId) Then allTeamsById(quizzer.teamId).quizzerAdd(quizzer)
        Next
        For Each row As DataRow In dsTeam.Tables("bookChapter").Rows
            Dim bookChapter As New cDbBookChapter(row)
            If allQuizzersById.ContainsKey(bookChapter.quizzerId) Then allQuizzersById(bookChapter.quizzerId).bookChapterAdd(bookChapter)
        Next

        dsHistory = New DataSet
        dsHistory.ReadXmlSchema(dsHistorySchemaPath)
        For Each path As String In IO.Directory.GetFiles(dataPath, "dsHistory_*.xml")
            dsHistory.ReadXml(path)
        Next
        For Each row As DataRow In dsHistory.Tables("history").Rows
            Dim history As New cDbHistory(row)
            quizHistoryById.Add(history.id, history)
        Next

        dayHistory = New DataTable("dayHistory")
        dayHistory.Columns.Add("reference")
        dayHistory.Columns.Add("question")
        If IO.File.Exists(dayHistoryPath) Then dayHistory.ReadXml(dayHistoryPath)
        For Each row As DataRow In dayHistory.Rows
            dayHistoryList(row.Item("reference").ToString).Add(row.Item("question").ToString)
        Next
    End Sub

    Friend Function getNewId() As String
        ' Ids are timestamps; the sleep keeps two calls in a row apart.
        Threading.Thread.Sleep(20)
        Return Date.Now.ToString("yyyyMMdd_HHmmss_ffff")
    End Function

    Friend Sub eventDayQuizSave()
        ' WriteXml writes the data without the schema, so reloading relies on the .xsd files.
        dsEvent.WriteXml(dsEventXmlPath)
    End Sub

    Friend Sub teamQuizzerBookChapterSave()
        dsTeam.WriteXml(dsTeamXmlPath)
    End Sub

    ''' <summary>
    ''' Writes the history rows of this quiz, and only those, to the quiz's own file.
    ''' </summary>
    Friend Sub historySave(quiz As cDbQuiz)
        Dim ds As DataSet = dsHistory.Clone
        For Each row As DataRow In dsHistory.Tables("history").Rows
            If row.Item("quizId").ToString = quiz.id Then ds.Tables("history").ImportRow(row)
        Next
        ds.WriteXml(historyXmlPath(quiz.id))
    End Sub

    ''' <summary>
    ''' Records that this question was asked today from this reference, and saves today's file.
    ''' </summary>
    Friend Sub dayHistoryAdd(reference As Material.cReference, question As String)
        dayHistory.Rows.Add(reference.ToString, question)
        dayHistory.WriteXml(dayHistoryPath)
        dayHistoryList(reference.ToString).Add(question)
    End Sub

    Private Function dayHistoryList(reference As String) As List(Of String)
        If Not dayHistoryByReference.ContainsKey(reference) Then dayHistoryByReference.Add(reference, New List(Of String))
        Return dayHistoryByReference(reference)
    End Function
End Module
