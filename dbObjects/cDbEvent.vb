''' <summary>
''' Wraps one row of the event table in dsEvent, with the event's days kept by id.
''' </summary>
Public Class cDbEvent

#Region "definition"
    Private _dr As DataRow

    Friend _daysById As New Dictionary(Of String, cDbDay)

    Friend Sub New(dr As DataRow)
        _dr = dr
    End Sub
#End Region

    Public ReadOnly Property id As String
        Get
            Return _dr.Item("id").ToString
        End Get
    End Property

    Public ReadOnly Property name As String
        Get
            Return _dr.Item("name").ToString
        End Get
    End Property

    Public Function days() As Dictionary(Of String, cDbDay).ValueCollection
        Return _daysById.Values
    End Function

    ''' <summary>
    ''' Adds the day to this event and sets the day's event.
    ''' </summary>
    Public Sub addDay(day As cDbDay)
        _daysById.Add(day.id, day)
        day._evnt = Me
    End Sub

    Public Shared Function insert(eventName As String) As cDbEvent
        Dim dr As DataRow = dsEvent.Tables("event").NewRow
        Dim id As String = getNewId()

        dr.Item("id") = id
        dr.Item("name") = eventName

        Try
            dsEvent.Tables("event").Rows.Add(dr)
        Catch ex As Exception
            MsgBox("error inserting event")
        End Try

        Dim evnt As New cDbEvent(dr)

        allEventsById.Add(evnt.id, evnt)

        eventDayQuizSave()

        Return evnt
    End Function
End Class

''' <summary>
''' Wraps one row of the day table in dsEvent, with the day's quizzes kept by id.
''' </summary>
Public Class cDbDay

#Region "definition"
    Private _dr As DataRow

    Friend _evnt As cDbEvent
    Friend _quizzesById As New Dictionary(Of String, cDbQuiz)

    Friend Sub New(dr As DataRow)
        _dr = dr
    End Sub
#End Region

    Public ReadOnly Property id As String
        Get
            Return _dr.Item("id").ToString
        End Get
    End Property

    Public ReadOnly Property evnt As cDbEvent
        Get
            Return _evnt
        End Get
    End Property

    Public ReadOnly Property eventId As String
        Get
            Return _dr.Item("eventId").ToString
        End Get
    End Property

    Public ReadOnly Property name As String
        Get
            Return _dr.Item("name").ToString
        End Get
    End Property

    Public Function quizzes() As Dictionary(Of String, cDbQuiz).ValueCollection
        Return _quizzesById.Values
    End Function

    ''' <summary>
    ''' Adds the quiz to this day and sets the quiz's day.
    ''' </summary>
    Public Sub addQuiz(quiz As cDbQuiz)
        _quizzesById.Add(quiz.id, quiz)
        quiz._day = Me
    End Sub

    Public Shared Function insert(evnt As cDbEvent, dayName As String) As cDbDay
        Dim dr As DataRow = dsEvent.Tables("day").NewRow
        Dim id As String = getNewId()

        dr.Item("id") = id
        dr.Item("eventId") = evnt.id
        dr.Item("name") = dayName

        Try
            dsEvent.Tables("day").Rows.Add(dr)
        Catch ex As Exception
            MsgBox("error inserting day")
        End Try

        Dim day As New cDbDay(dr)

        evnt.addDay(day)

        eventDayQuizSave()

        Return day
    End Function
End Class
