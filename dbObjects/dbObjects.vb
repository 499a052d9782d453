' Wraps rows of in-memory DataSets (dsEvent, dsTeam, dsHistory) in typed classes for quizzes,
' teams, quizzers, per-quizzer book-chapter tallies, question history and flagged bad questions.
' Each wrapper reads and writes its own DataRow directly, and setters then call the save routine
' for the dataset that owns the row (eventDayQuizSave, teamQuizzerBookChapterSave or historySave).
' Teams index their quizzers by id and quizzers index their book chapters by name, and the add
' methods set the back-reference on the child as they index it. Each Shared insert creates a row
' from the table's NewRow, adds it to the table, wraps it, registers the wrapper in the relevant
' index, and saves last, so the saved data already includes the new row.
Imports System.Text

''' <summary>
''' Typed view over one row of the dsEvent "quiz" table; scores, fouls and seat orders are all held
''' as text columns in that row.
''' </summary>
Public Class cDbQuiz                                                'dbEvent.day.quiz

    'quiz



#Region "definition"
    ''' <summary>
    ''' The backing row; every property reads or writes this row, so the wrapper holds no separate
    ''' copy of the data.
    ''' </summary>
    Private _dr As DataRow

    ''' <summary>
    ''' Friend so the owning day's code can link it; the constructor leaves it Nothing and the day
    ''' property returns it as is.
    ''' </summary>
    Friend _day As cDbDay

    Friend Sub New(dr As DataRow)
        _dr = dr
        _day = Nothing
    End Sub
#End Region

    Public ReadOnly Property id As String
        Get
            Return _dr.Item("id").ToString
        End Get
    End Property

    Public ReadOnly Property day As cDbDay
        Get
            Return _day
        End Get
    End Property

    Public ReadOnly Property dayId As String
        Get
            Return _dr.Item("dayId").ToString
        End Get
    End Property

    Public Property name As String
        Get
            Return _dr.Item("name").ToString
        End Get
        Set(value As String)
            If value Is _dr.Item("name") Then Exit Property
            _dr("name") = value
            eventDayQuizSave()
        End Set
    End Property

    Public Property quizMaster As String
        Get
            Return _dr.Item("quizMaster").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("quizMaster") Then
                _dr("quizMaster") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property team1Id As String
        Get
            Return _dr.Item("team1Id").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("team1Id") Then
                _dr("team1Id") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property team2Id As String
        Get
            Return _dr.Item("team2Id").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("team2Id") Then
                _dr("team2Id") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property team3Id As String
        Get
            Return _dr.Item("team3Id").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("team3Id") Then
                _dr("team3Id") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Property quizNumber As String
        Get
            Return _dr.Item("quizNumber").ToString
        End Get
        Set(value As String)
            ' Comparing against the stored text means assigning the value already held writes
            ' nothing and skips the save.
            If value <> _dr.Item("quizNumber").ToString Then
                _dr("quizNumber") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property quizDirection As String
        Get
            Return _dr.Item("quizDirection").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("quizDirection").ToString Then
                _dr("quizDirection") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property lastQuestionNumber As String
        Get
            Return _dr.Item("lastQuestionNumber").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("lastQuestionNumber").ToString Then
                _dr("lastQuestionNumber") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property team1TechnicalFouls As String
        Get
            Return _dr.Item("team1TechnicalFouls").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("team1TechnicalFouls").ToString Then
                _dr("team1TechnicalFouls") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property team1Fouls As String
        Get
            Return _dr.Item("team1Fouls").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("team1Fouls").ToString Then
                _dr("team1Fouls") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property team2TechnicalFouls As String
        Get
            Return _dr.Item("team2TechnicalFouls").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("team2TechnicalFouls").ToString Then
                _dr("team2TechnicalFouls") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property team2Fouls As String
        Get
            Return _dr.Item("team2Fouls").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("team2Fouls").ToString Then
                _dr("team2Fouls") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property team3TechnicalFouls As String
        Get
            Return _dr.Item("team3TechnicalFouls").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("team3TechnicalFouls").ToString Then
                _dr("team3TechnicalFouls") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    Public Property team3Fouls As String
        Get
            Return _dr.Item("team3Fouls").ToString
        End Get
        Set(value As String)
            If value <> _dr.Item("team3Fouls").ToString Then
                _dr("team3Fouls") = value
                eventDayQuizSave()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Seat order is stored as a comma-joined list of integers; an empty or missing value reads as
    ''' the default order 1 through 7.
    ''' </summary>
    Public Property team1QuizzerSeats As ArrayList
        Get
            Dim s As String = _dr.Item("team1QuizzerSeats").ToString

            ' Because empty reads as the default, setting an empty list stores "" and the next
            ' read gives back 1,2,3,4,5,6,7 rather than an empty list.
            If s = "" Then s = "1,2,3,4,5,6,7"
            Dim a() As String = s.Split(",")
            Dim l As New ArrayList

            For Each i In a
                ' Each token must parse as an integer, so a stored value such as "1,,3" makes
                ' Integer.Parse throw on the empty token.
                l.Add(Integer.Parse(i))
            Next

            Return l
        End Get
        Set(value As ArrayList)

            ' Joins the seats with commas and no spaces, e.g. the list 4,1,2 is stored as "4,1,2";
            ' this setter saves even when the order is unchanged.
            Dim sb As New StringBuilder

            For Each i As Integer In value
                If sb.Length > 0 Then sb.Append(",")
                sb.Append(i)
            Next

            _dr("team1QuizzerSeats") = sb.ToString
            eventDayQuizSave()

        End Set
    End Property

    ''' <summary>
    ''' Same format and default as team1QuizzerSeats, kept in the team2QuizzerSeats column.
    ''' </summary>
    Public Property team2QuizzerSeats As ArrayList
        Get
            Dim s As String = _dr.Item("team2QuizzerSeats").ToString


            If s = "" Then s = "1,2,3,4,5,6,7"
            Dim a() As String = s.Split(",")
            Dim l As New ArrayList

            For Each i In a
                l.Add(Integer.Parse(i))
            Next

            Return l
        End Get
        Set(value As ArrayList)
            Dim sb As New StringBuilder

            For Each i As Integer In value
                If sb.Length > 0 Then sb.Append(",")
                sb.Append(i)
            Next

            _dr("team2QuizzerSeats") = sb.ToString
            eventDayQuizSave()

        End Set
    End Property

    ''' <summary>
    ''' Same format and default as team1QuizzerSeats, kept in the team3QuizzerSeats column.
    ''' </summary>
    Public Property team3QuizzerSeats As ArrayList
        Get
            Dim s As String = _dr.Item("team3QuizzerSeats").ToString

            If s = "" Then s = "1,2,3,4,5,6,7"
            Dim a() As String = s.Split(",")
            Dim l As New ArrayList

            For Each i In a
                l.Add(Integer.Parse(i))
            Next

            Return l
        End Get
        Set(value As ArrayList)
            Dim sb As New StringBuilder

            For Each i As Integer In value
                If sb.Length > 0 Then sb.Append(",")
                sb.Append(i)
            Next

            _dr("team3QuizzerSeats") = sb.ToString
            eventDayQuizSave()

        End Set
    End Property
    '_______________________________________________________-


    Public Shared Function insert(day As cDbDay, quizName As String) As cDbQuiz

        ' Only dayId, id, name, quizMaster and the three team ids are filled here; the other
        ' columns keep whatever defaults the table defines.
        dim dr as DataRow = dsEvent.Tables("quiz").NewRow
        dim id as string = getNewId()

        dr.Item("dayId") = day.id
        dr.Item("id") = id
        dr.Item("name") = QuizName
        ' New quizzes start with quizMaster "unknown" and empty team ids, so the team id getters
        ' return "" until teams are assigned.
        dr.Item("quizMaster") = "unknown"
        dr.Item("team1Id") = ""
        dr.Item("team2Id") = ""
        dr.Item("team3Id") = ""

        Try
            dsEvent.Tables("quiz").Rows.Add(dr)

        Catch ex As Exception
            MsgBox("error inserting quiz")

        End Try

        ' The wrapper is attached to the day before saving, so the day's in-memory collection and
        ' the saved dataset gain the quiz in the same call.
        Dim quiz As New cDbQuiz(dr)
        day.addQuiz(quiz)

        eventDayQuizSave()

        Return quiz

    End Function


End Class


''' <summary>
''' Typed view over one row of the dsTeam "team" table, also holding the team's quizzers in memory.
''' </summary>
Public Class cDbTeam


#Region "definition"
    Private _dr As DataRow

    ''' <summary>
    ''' Filled through quizzerAdd; the key is the quizzer's id, and Dictionary.Add throws if the
    ''' same id is added twice.
    ''' </summary>
    Friend _quizzersById As New Dictionary(Of String, cDbQuizzer)

    Friend Sub New(dr As DataRow)
        _dr = dr
    End Sub
#End Region

    Public ReadOnly Property id As String
        Get
            Return _dr.Item("id").ToString
        End Get
    End Property

    Public Property name As String
        Get
            Return _dr.Item("name").ToString
        End Get
        Set(value As String)
            ' Only a real change re-keys the name index and saves, so renaming to the current name
            ' does nothing.
            If value <> _dr.Item("name") Then
                ' The name getter still returns the old name here because the row has not been
                ' written yet, so this removes the old key before the new one is added.
                allTeamsByName.Remove(name)
                _dr("name") = value
                allTeamsByName.Add(value, Me)
                teamQuizzerBookChapterSave()
            End If
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return name
    End Function

    ''' <summary>
    ''' Uses the Dictionary indexer, so an id not on this team throws KeyNotFoundException instead
    ''' of returning Nothing.
    ''' </summary>
    Public ReadOnly Property quizzer(id As String) As cDbQuizzer
        Get
            Return _quizzersById(id)
        End Get
    End Property

    Public Function quizzers() As Dictionary(Of String, cDbQuizzer).ValueCollection
        Return _quizzersById.Values
    End Function

    ''' <summary>
    ''' Indexes the quizzer and points its _team at this team; it does not touch the quizzer's row
    ''' or save anything.
    ''' </summary>
    Public Sub quizzerAdd(quizzer As cDbQuizzer)
        _quizzersById.Add(quizzer.id, quizzer)
        quizzer._team = Me
    End Sub

    ''' <summary>
    ''' Creates the row, wraps it, and registers the team under both its id and its name before
    ''' saving.
    ''' </summary>
    Public Shared Function insert(teamName As String) As cDbTeam
        Dim dr As DataRow = dsTeam.Tables("team").NewRow
        Dim id As String = getNewId()

        dr.Item("id") = id             'team id = dr.Item("id")
        dr.Item("name") = teamName

        Try
            dsTeam.Tables("team").Rows.Add(dr)
        Catch ex As Exception
            MsgBox("error inserting team")
        End Try

        Dim t As New cDbTeam(dr)

        ' The id comes from getNewId and the name from the argument, so both index keys are read
        ' back from the row just written.
        allTeamsById.Add(t.id, t)

        allTeamsByName.Add(t.name, t)

        teamQuizzerBookChapterSave()

        Return t
    End Function

    ''' <summary>
    ''' Resets all team data: the three in-memory indexes are emptied and every table in dsTeam
    ''' loses its rows, then the empty state is saved.
    ''' </summary>
    Public Shared Sub clear()
        allTeamsById.Clear()
        allTeamsByName.Clear()
        allQuizzersById.Clear()
        ' DataSet.Clear removes the rows of all tables in dsTeam, so quizzers and book chapters go
        ' along with the teams.
        dsTeam.Clear()
        teamQuizzerBookChapterSave()
    End Sub
End Class

''' <summary>
''' Typed view over one row of the dsTeam "quizzer" table, with the quizzer's book-chapter tallies
''' held in memory.
''' </summary>
Public Class cDbQuizzer

#Region "definition"

    Private _dr As DataRow

    Friend _team As cDbTeam
    ''' <summary>
    ''' Keyed by book-chapter name, so a quizzer holds at most one tally per book chapter.
    ''' </summary>
    Friend _bookChaptersByName As New Dictionary(Of String, cDbBookChapter)

    Friend Sub New(dr As DataRow)
        _dr = dr
    End Sub
#End Region

    Public ReadOnly Property id As String
        Get
            Return _dr.Item("id").ToString
        End Get
    End Property

    Public ReadOnly Property team As cDbTeam
        Get
            Return _team
        End Get
    End Property

    Public ReadOnly Property teamId As String
        Get
            Return _dr.Item("teamId").ToString
        End Get
    End Property

    Public Property name As String
        Get
            Return _dr.Item("name").ToString
        End Get
        Set(value As String)
            ' Writes and saves only when the name differs from the stored one.
            If value <> _dr.Item("name") Then
                _dr("name") = value
                teamQuizzerBookChapterSave()
            End If
        End Set
    End Property

    ''' <summary>
    ''' With a team linked the text is team name, " - ", then quizzer name, e.g. team "Blue" and
    ''' quizzer "A" give "Blue - A"; with no team it is just the quizzer name.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Not IsNothing(_team) Then
            Dim sb As New StringBuilder()
            sb.Append(_team.name)
            sb.Append(" - ")
            sb.Append(name)
            Return sb.ToString
        Else
            Return name
        End If

    End Function

    ''' <summary>
    ''' Returns Nothing for a name not yet recorded, which lets a caller decide whether to insert a
    ''' new tally or update an existing one.
    ''' </summary>
    Public Function bookChapter(bookChapterName As String) As cDbBookChapter

        If _bookChaptersByName.ContainsKey(bookChapterName) Then
            Return _bookChaptersByName(bookChapterName)
        Else
            Return Nothing
        End If
    End Function

    Public Function bookChapters() As Dictionary(Of String, cDbBookChapter).ValueCollection
        Return _bookChaptersByName.Values
    End Function

    ''' <summary>
    ''' Dictionary.Add throws if this quizzer already has a tally with the same name; it also sets
    ''' the tally's back-reference to this quizzer.
    ''' </summary>
    Public Sub bookChapterAdd(bookChapter As cDbBookChapter)
        _bookChaptersByName.Add(bookChapter.bookChapterName, bookChapter)
        bookChapter._quizzer = Me
    End Sub

    ''' <summary>
    ''' Only drops the tally from this quizzer's index, leaving its row in the table; a missing name
    ''' is ignored by Dictionary.Remove.
    ''' </summary>
    Public Sub bookChapterRemove(bookChapterName As String)
        _bookChaptersByName.Remove(bookChapterName)
    End Sub


    ''' <summary>
    ''' The quizzer row is linked to the team through teamId, and the wrapper is registered both on
    ''' the team and in allQuizzersById before saving.
    ''' </summary>
    Public Shared Function insert(team As cDbTeam, quizzerName As String) As cDbQuizzer
        Dim dr As DataRow = dsTeam.Tables("quizzer").NewRow
        Dim id As String = getNewId()

        dr.Item("id") = id
        dr.Item("teamId") = team.id
        dr.Item("name") = quizzerName
        Try
            dsTeam.Tables("quizzer").Rows.Add(dr)
        Catch ex As Exception
            MsgBox("error inserting quizzer")
            Stop
        End Try

        Dim quizzer As New cDbQuizzer(dr)

        team.quizzerAdd(quizzer)
        allQuizzersById.Add(quizzer.id, quizzer)

        teamQuizzerBookChapterSave()

        Return quizzer
    End Function

End Class

''' <summary>
''' One row of the dsTeam "bookChapter" table: the point and error tally of one quizzer for one book
''' chapter, with no id column of its own.
''' </summary>
Public Class cDbBookChapter
    Implements IComparable

#Region "definition"
    Private _dr As DataRow

    Friend _quizzer As cDbQuizzer

    Friend Sub New(dr As DataRow)
        _dr = dr
    End Sub
#End Region

    Public ReadOnly Property quizzer As cDbQuizzer
        Get
            Return _quizzer
        End Get
    End Property

    Public ReadOnly Property quizzerId As String
        Get
            Return _dr.Item("quizzerId").ToString
        End Get
    End Property

    Public ReadOnly Property bookChapterName As String
        Get
            Return _dr.Item("bookChapterName").ToString
        End Get
    End Property

    ''' <summary>
    ''' The stored value is returned as Integer by implicit conversion, and every assignment saves,
    ''' even of the same number.
    ''' </summary>
    Public Property pointCount As Integer
        Get
            Return _dr.Item("pointCount")
        End Get
        Set(value As Integer)
            _dr.Item("pointCount") = value
            teamQuizzerBookChapterSave()
        End Set
    End Property

    Public Property errorCount As Integer
        Get
            Return _dr.Item("errorCount")
        End Get
        Set(value As Integer)
            _dr.Item("errorCount") = value
            teamQuizzerBookChapterSave()
        End Set
    End Property

    ''' <summary>
    ''' Orders tallies by book-chapter name so a list of them sorts alphabetically; obj must be a
    ''' cDbBookChapter for the cast to succeed.
    ''' </summary>
    Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
        Dim bookChapter As cDbBookChapter = obj
        Return String.Compare(bookChapterName, bookChapter.bookChapterName)
    End Function


    ''' <summary>
    ''' Starts a tally from one scored question, or from nothing when isZeros is set.
    ''' </summary>
    Public Shared Function insert(quizzer As cDbQuizzer, bookChapterName As String, isPoint As Boolean, Optional isZeros As Boolean = False) As cDbBookChapter
        Dim dr As DataRow = dsTeam.Tables("bookChapter").NewRow

        dr.Item("quizzerId") = quizzer.id
        dr.Item("bookChapterName") = bookChapterName
        ' isZeros takes precedence over isPoint: (isPoint True, isZeros False) gives 1 point and 0
        ' errors, (False, False) gives 0 points and 1 error, and isZeros True gives 0 and 0.
        If isZeros Then
            dr.Item("pointCount") = 0
            dr.Item("errorCount") = 0
        Else
            If isPoint Then
                dr.Item("pointCount") = 1
                dr.Item("errorCount") = 0
            Else
                dr.Item("pointCount") = 0
                dr.Item("errorCount") = 1
            End If
        End If

        Try
            dsTeam.Tables("bookChapter").Rows.Add(dr)
        Catch ex As Exception
            MsgBox("error inserting bookChapter")
            Stop
        End Try

        Dim bookChapter As New cDbBookChapter(dr)

        quizzer.bookChapterAdd(bookChapter)

        teamQuizzerBookChapterSave()

        Return bookChapter
    End Function

    ''' <summary>
    ''' Removes the tally from both places it lives, the quizzer's index by name and this wrapper's
    ''' own row, then saves.
    ''' </summary>
    Public Sub delete(quizzer As cDbQuizzer, bookChapterName As String)
        quizzer.bookChapterRemove(bookChapterName)
        dsTeam.Tables("bookChapter").Rows.Remove(_dr)
        teamQuizzerBookChapterSave()
    End Sub
End Class


''' <summary>
''' Typed view over one row of the dsHistory "history" table, recording one question asked in a quiz
''' and how it was resolved.
''' </summary>
Public Class cDbHistory

    Private _dr As DataRow

    Public Sub New(dr As DataRow)
        _dr = dr
    End Sub

    Public ReadOnly Property id As String
        Get
            Return _dr.Item("id").ToString
        End Get
    End Property

    Public ReadOnly Property quizId As String
        Get
            Return _dr.Item("quizId").ToString
        End Get
    End Property

    Public ReadOnly Property teamId As String
        Get
            Return _dr.Item("teamId").ToString
        End Get
    End Property

    Public ReadOnly Property quizzerId As String
        Get
            Return _dr.Item("quizzerId").ToString
        End Get
    End Property

    Public ReadOnly Property book As String
        Get
            Return _dr.Item("book").ToString
        End Get
    End Property

    Public ReadOnly Property chapter As String
        Get
            Return _dr.Item("chapter").ToString
        End Get
    End Property

    Public ReadOnly Property verse As String
        Get
            Return _dr.Item("verse").ToString
        End Get
    End Property

    Public ReadOnly Property question As String
        Get
            Return _dr.Item("question").ToString
        End Get
    End Property

    ''' <summary>
    ''' The column is written as text on insert and converted back to Integer here.
    ''' </summary>
    Public ReadOnly Property disposition As Integer
        Get
            Return _dr.Item("disposition")
        End Get
    End Property

    ''' <summary>
    ''' Records a question for a quiz; team and quizzer are optional, and reference is used only to
    ''' add the question to the day's history.
    ''' </summary>
    Public Shared Function insert(team As cDbTeam, quiz As cDbQuiz, book As String, chapter As String, verse As String, reference As Material.cReference, question As String, disposition As Integer, Optional quizzer As cdbQuizzer = Nothing) As cDbHistory
        Dim dr As DataRow = dsHistory.Tables("history").NewRow
        Dim id As String = getNewId()

        dr.Item("id") = id
        dr.Item("quizId") = quiz.id
        ' With no team the teamId column is left unset, so teamId reads as "" through ToString.
        If Not IsNothing(team) Then dr.Item("teamId") = team.id
        dr.Item("book") = book
        dr.Item("chapter") = chapter
        dr.Item("verse") = verse
        dr.Item("question") = question
        ' Stored as text, e.g. 2 becomes "2", while updateDisposition writes the Integer value
        ' directly.
        dr.Item("disposition") = disposition.ToString
        ' A missing quizzer is stored as "", so quizzerId reads "" both for team-only entries and
        ' for entries with no team.
        If IsNothing(quizzer) Then
            dr.Item("quizzerId") = ""
        Else
            dr.Item("quizzerId") = quizzer.id
        End If

        Try
            dsHistory.Tables("history").Rows.Add(dr)
        Catch ex As Exception
            MsgBox("error inserting history")
            Stop
        End Try

        Dim history As New cDbHistory(dr)

        ' Registered by id so the current quiz's history can be found and later removed through
        ' delete.
        quizHistoryById.Add(history.id, history)

        historySave(quiz)

        ' The day-level history is updated after the quiz history is saved, with the question text
        ' and the reference object.
        Call dayHistoryAdd(reference, question)

        Return history
    End Function

    ''' <summary>
    ''' Removes this entry from the id index and from the table, then saves the history of the given
    ''' quiz.
    ''' </summary>
    Public Sub delete(quiz As cDbQuiz)
        quizHistoryById.Remove(id)
        dsHistory.Tables("history").Rows.Remove(_dr)
        historySave(quiz)
    End Sub


    ''' <summary>
    ''' Changes only the disposition of an existing entry and saves; the index and the day history
    ''' are not touched.
    ''' </summary>
    Public Sub updateDisposition(quiz As cDbQuiz, newDisposition As Integer)
        _dr.Item("disposition") = newDisposition
        historySave(quiz)
    End Sub


End Class


''' <summary>
''' Typed view over one row of the dsEvent "badQuestion" table, a question flagged during a quiz
''' together with where and by whom it was asked.
''' </summary>
Public Class cDbBadQuestion

    Private _dr As DataRow
    Friend Sub New(dr As DataRow)
        _dr = dr
    End Sub

    Public ReadOnly Property reference As String
        Get
            Return _dr.Item("reference").ToString
        End Get
    End Property

    Public ReadOnly Property questionText As String
        Get
            Return _dr.Item("questionText").ToString
        End Get
    End Property

    Public ReadOnly Property eventName As String
        Get
            Return _dr.Item("eventName").ToString
        End Get
    End Property

    Public ReadOnly Property quizMaster As String
        Get
            Return _dr.Item("quizMaster").ToString
        End Get
    End Property

    Public ReadOnly Property notes As String
        Get
            Dim s As String = _dr.Item("notes").ToString

            ' The "none" written on insert reads as empty.
            If s = "none" Then
                Return ""
            Else
                Return s
            End If
        End Get
    End Property

    ''' <summary>
    ''' Fills the row from the quiz's event name and quiz master, so quiz.day and its evnt must be
    ''' linked before this is called.
    ''' </summary>
    Public Shared Sub insert(reference As Material.cReference, quiz As cDbQuiz, questionText As String)
        Dim dr As DataRow = dsEvent.Tables("badQuestion").NewRow
        Dim id As String = getNewId()

        ' The reference is stored as its text form, and the same text is the key in
        ' allBadQuestionsByReference.
        dr.Item("reference") = reference.ToString
        dr.Item("eventName") = quiz.day.evnt.name
        dr.Item("quizMaster") = quiz.quizMaster
        dr.Item("questionText") = questionText
        dr.Item("notes") = "none"
        Try
            dsEvent.Tables("badQuestion").Rows.Add(dr)
        Catch ex As Exception
        End Try

        Dim badQuestion As New cDbBadQuestion(dr)

        ' Keyed by reference text, so the index holds one bad question per reference.
        allBadQuestionsByReference.Add(reference.ToString, badQuestion)

        eventDayQuizSave()
    End Sub

End Class
