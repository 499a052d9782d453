' Wraps one row of the bad-question table as read-only properties and provides shared methods to
' record or wipe such rows. insert fills a new row from a question, wraps it, indexes it by
' timestamp in cDb's collection and saves. clear empties that index and the table together, then
' saves.
Imports Material

Public Class cDbBadQuestion
    Private _dr As DataRow
    Friend Sub New(dr As DataRow)
        _dr = dr
    End Sub

    ReadOnly Property timestamp() As Date
        Get
            Return (_dr("timestamp"))
        End Get
    End Property
    ReadOnly Property questionSetName() As String
        Get
            Return _dr("questionSetName").ToString
        End Get
    End Property
    ReadOnly Property reference() As cReference
        Get
            ' A new cReference is built from the stored reference string on every read and
            ' resolved against modMain.material.
            Return New cReference(_dr("reference").ToString, modMain.material)
        End Get
    End Property
    ReadOnly Property questionText() As String
        Get
            Return _dr("questionText").ToString
        End Get
    End Property
    ReadOnly Property answerText() As String
        Get
            Return _dr("answerText").ToString
        End Get
    End Property
    ReadOnly Property notes() As String
        Get
            Return _dr("notes").ToString
        End Get
    End Property

    Public Shared Function insert(questionSetName As String, question As cQmQuestion, notes As String) As cDbBadQuestion
        Dim dr = cDb.dsBadQuestion.Tables("badQuestion").NewRow
        Dim newId = cDb.getNewId()
        ' The insertion time is also the key used in the timestamp index below.
        dr("timestamp") = Date.Now
        dr("questionSetName") = questionSetName
        dr("reference") = question.reference(False)
        dr("questionText") = question.questionText
        dr("answerText") = question.answerText
        dr("notes") = notes

        ' If adding the row fails, only a message is shown, and the row is still wrapped, indexed
        ' and saved afterwards.
        Try
            cDb.dsBadQuestion.Tables("badQuestion").Rows.Add(dr)
        Catch e As Exception
            MsgBox("error inserting bad question")
        End Try
        insert = New cDbBadQuestion(dr)
        cDb.allBadQuestionsByTimeStamp.Add(insert.timestamp, insert)
        cDb.badQuestionSave()
    End Function
    Public Shared Sub clear()
        cDb.allBadQuestionsByTimeStamp.Clear()
        cDb.dsBadQuestion.Clear()
        cDb.badQuestionSave()
    End Sub
End Class
