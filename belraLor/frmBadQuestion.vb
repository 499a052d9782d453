Imports belraLor.wsvcIxrovio

''' <summary>
''' Shows one logged bad question, read-only, and submits it to IXROVIO.
''' </summary>
Public Class frmBadQuestion
    Private _pq As cDbBadQuestion

    Public Sub New(pq As cDbBadQuestion)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _pq = pq
        txtTimestamp.Text = pq.timestamp.ToString
        txtQuestionSetName.Text = pq.questionSetName
        txtReference.Text = pq.reference.ToString
        txtQuestion.Text = pq.questionText
        txtAnswer.Text = pq.answerText
        txtNotes.Text = pq.notes
    End Sub

    ''' <summary>
    ''' Sends the bad question to IXROVIO and returns its reply. The endpoint comes from App.config.
    ''' </summary>
    Friend Function submit() As String
        Dim service As New wsvcIxrovioSoapClient
        Return service.submitBadQuestion(_pq.timestamp, _pq.questionSetName, _pq.reference.ToString, _pq.questionText, _pq.answerText, _pq.notes)
    End Function

    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        Try
            MsgBox(submit(), MsgBoxStyle.Information, "Bad question submitted")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "An error occurred while submitting the bad question")
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
