''' <summary>
''' Wraps one row of the team table and keeps it in step with cDb's by-name team index and the saved
''' team data. insert and delete change the table and the index together, then save. load rebuilds
''' both from a text file by clearing everything and inserting one team per block of lines.
''' </summary>
Public Class cDbTeam
    Private _dr As DataRow
    Friend Sub New(dr As DataRow)
        _dr = dr
    End Sub

    ReadOnly Property id() As String
        Get
            Return _dr("id").ToString
        End Get
    End Property
    ReadOnly Property name() As String
        Get
            Return _dr("name").ToString
        End Get
    End Property

    Public Shared Function insert(teamName As String) As cDbTeam
        Dim dr = cDb.dsTeam.Tables("team").NewRow
        Dim newId = cDb.getNewId()
        dr("id") = newId
        dr("name") = teamName

        Try
            cDb.dsTeam.Tables("team").Rows.Add(dr)
        Catch e As Exception
            MsgBox("error inserting team")
        End Try
        insert = New cDbTeam(dr)
        cDb.allTeamsByName.Add(insert.name, insert)
        cDb.teamSave()
    End Function
    Public Shared Sub delete(teamName As String)

        Try
            For Each dr As DataRow In cDb.dsTeam.Tables("team").Rows
                ' Only the first row whose name matches is removed, and leaving the loop right
                ' after avoids enumerating a row collection that has just changed.
                If dr("name") = teamName Then
                    cDb.dsTeam.Tables("team").Rows.Remove(dr)
                    cDb.teamSave()
                    cDb.allTeamsByName.Remove(teamName)
                    Exit For
                End If
            Next
        Catch e As Exception
            MsgBox("error removing team")
        End Try
    End Sub
    Public Shared Sub clear()
        cDb.allTeamsByName.Clear()
        cDb.dsTeam.Clear()
        cDb.teamSave()
    End Sub

    Public Shared Sub load(pathname As String)

        clear()
        Dim fileText = IO.File.ReadAllText(pathname)
        ' Dropping LF and then splitting on CR handles both CRLF and CR files, but a file with
        ' only LF line endings comes back as a single line.
        Dim lines = fileText.Replace(vbLf, "").Split(vbCr)
        Dim firstLineOfBlock As Boolean = True
        For Each line In lines
            Dim s = line.Trim().Replace("  ", " ").Replace("""", "")
            If String.IsNullOrWhiteSpace(s) Then
                firstLineOfBlock = True
                Continue For
            End If
            ' The first non-blank line after a blank line, or at the start of the file, names a
            ' team, and the rest of the block is ignored. For the lines Red, Ann, blank, Blue, the
            ' teams are Red and Blue.
            If firstLineOfBlock Then
                If Not cDb.allTeamsByName.ContainsKey(s) Then
                    insert(s)
                End If
            End If
            firstLineOfBlock = False
        Next
        cDb.teamSave()

    End Sub
End Class
