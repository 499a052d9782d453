''' <summary>
''' Loaded from XML; a new DataSet keeps calls safe before open() runs. Its tables come only from
''' the schema read in open().
''' </summary>
Public Class cDb
    Friend Shared dsTeam As New DataSet  ' New DataSet makes sure we never have to test for Nothing

    Friend Shared dsTeamSchemaPath As String = ".\dsTeam.xsd"
    Friend Shared dsTeamXmlPath As String = ".\dsTeam.xml"

    Public Shared allTeamsByName As Dictionary(Of String, cDbTeam) = New Dictionary(Of String, cDbTeam)

    Friend Shared dsBadQuestion As New DataSet  ' New DataSet makes sure we never have to test for Nothing

    Friend Shared dsBadQuestionSchemaPath As String = ".\dsBadQuestion.xsd"
    ''' <summary>
    ''' The machine name is part of the file name, so each machine that shares this folder writes
    ''' its own file.
    ''' </summary>
    Friend Shared dsBadQuestionXmlPath As String = ".\dsBadQuestion_" & Environment.MachineName & ".xml"
    Public Shared allBadQuestionsByTimeStamp As Dictionary(Of Date, cDbBadQuestion) = New Dictionary(Of Date, cDbBadQuestion)

    Public Shared Sub open()
        ' Teams are global, not per competition, so we don't use cope in their paths
        dsTeam.ReadXmlSchema(dsTeamSchemaPath)
        ' The schema is read first so the "team" table exists even when no XML file exists. The
        ' loop then runs over an empty table.
        If IO.File.Exists(dsTeamXmlPath) Then dsTeam.ReadXml(dsTeamXmlPath)
        For Each row As DataRow In dsTeam.Tables("team").Rows
            Dim team As New cDbTeam(row)
            ' Add throws on a duplicate name, so two rows with the same name stop the load.
            allTeamsByName.Add(team.name, team)
        Next

        ' Bad Questions are stored per machine
        dsBadQuestion.ReadXmlSchema(dsBadQuestionSchemaPath)
        If IO.File.Exists(dsBadQuestionXmlPath) Then dsBadQuestion.ReadXml(dsBadQuestionXmlPath)
        For Each row As DataRow In dsBadQuestion.Tables("badQuestion").Rows
            Dim badQuestion As New cDbBadQuestion(row)
            ' Add throws on a duplicate timestamp, the same as for team names.
            allBadQuestionsByTimeStamp.Add(badQuestion.timestamp, badQuestion)
        Next
    End Sub

    Friend Shared Function getNewId() As String
        ' If we call this to fast it won't return unique keys (same time), so
        Threading.Thread.Sleep(20)
        ' "ffff" gives 0.1 ms steps, and the 20 ms sleep makes two calls on one thread at least
        ' 200 steps apart.
        Return Date.Now.ToString("yyyyMMdd_HHmmss_ffff")
    End Function

    Friend Shared Sub teamSave()
        ' WriteXml writes the data without the schema, so reloading relies on the .xsd files.
        dsTeam.WriteXml(dsTeamXmlPath)
    End Sub

    Friend Shared Sub badQuestionSave()
        dsBadQuestion.WriteXml(dsBadQuestionXmlPath)
    End Sub
    ' This version saves to the root directory of the zip file
    Friend Shared Sub badQuestionSaveToZipRoot(zipPath As String)
        dsBadQuestion.WriteXml(zipPath & dsBadQuestionXmlPath)
    End Sub
End Class
