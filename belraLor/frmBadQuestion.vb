Imports belraLor.wsvcIxrovio

''' <summary>
''' Shows one logged bad question, read-only, and submits it to IXROVIO.
''' </summary>
Public Class frmBadQuestion
    Private _badQuestion As cDbBadQuestion

    Public Sub New(badQuestion As cDbBadQuestion)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _badQuestion = badQuestion
        txtTimestamp.Text = badQuestion.timestamp.ToString
        txtQuestionSetName.Text = badQuestion.questionSetName
        txtReference.Text = badQuestion.reference.ToString
        txtQuestion.Text = badQuestion.questionText
        txtAnswer.Text = badQuestion.answerText
        txtNotes.Text = badQuestion.notes
    End Sub

    ''' <summary>
    ''' Sends the bad question to IXROVIO and returns its reply. The endpoint comes from App.config.
    ''' </summary>
    Friend Function submit() As String
        Dim service As New wsvcIxrovioSoapClient
        Return service.submitBadQuestion(_badQuestion.timestamp, _badQuestion.questionSetName, _badQuestion.reference.ToString, _badQuestion.questionText, _badQuestion.answerText, _badQuestion.notes)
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
