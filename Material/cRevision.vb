' Records one material revision: its file, display name, timestamp and whether it carries
' questions. materialCode hashes the name.
Imports System
Imports System.Text

Public Class cRevision
    Public ReadOnly filePath As String
    Public ReadOnly name As String
    Public ReadOnly revision As DateTime
    Public ReadOnly hasQuestions As Boolean

    Public Sub New(ByVal filePath As String, ByVal name As String, ByVal revision As DateTime, ByVal hasQuestions As Boolean)
        Me.filePath = filePath
        Me.revision = revision
        Me.name = name
        Me.hasQuestions = hasQuestions
    End Sub

    Public Overrides Function ToString() As String
        Dim sb As New StringBuilder
        sb.Append(name)
        sb.Append(" (")
        ' The timestamp follows the name in parentheses, on a 24-hour clock with dots as
        ' separators.
        sb.Append(revision.ToString("yyyy.MM.dd HH.mm.ss"))
        sb.Append(")")
        Return sb.ToString
    End Function
End Class
