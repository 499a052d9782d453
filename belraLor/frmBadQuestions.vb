''' <summary>
''' Shows recorded bad questions in a ListView, grouped by the long-date form of each timestamp,
''' with one row per question holding time, question set, reference, question and answer text, and
''' notes. The constructor builds the list once, and clearing the store rebuilds it. A single click
''' on a row opens a modal detail dialog for the question held in that row's Tag. Resizing the form
''' splits the leftover width between the last two columns.
''' </summary>
Public Class frmBadQuestions


    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' OneClick makes a single click raise ItemActivate, which opens the detail dialog.
        lsvBadQuestions.Activation = ItemActivation.OneClick

        populateList()

    End Sub
    Private Sub populateList()

        lsvBadQuestions.BeginUpdate()

        lsvBadQuestions.Items.Clear()
        lsvBadQuestions.Groups.Clear()
        Dim days As New List(Of String)
        ' Walking the keys in reverse puts the day groups in the reverse of key order, and the
        ' days list keeps each day string only once.
        For Each d As Date In cDb.allBadQuestionsByTimeStamp.Keys.Reverse
            Dim badQuestion As cDbBadQuestion = cDb.allBadQuestionsByTimeStamp(d)
            Dim day As String = badQuestion.timestamp.ToLongDateString
            If Not days.Contains(day) Then
                days.Add(day)
            End If
        Next
        For Each day In days
            Dim grp = New ListViewGroup(day, day)
            grp.Tag = True
            lsvBadQuestions.Groups.Add(grp)
        Next
        ' Each group rescans every entry, so rows within a day keep forward key order, and the
        ' cost grows as days times entries.
        For Each grp As ListViewGroup In lsvBadQuestions.Groups

            For Each d As Date In cDb.allBadQuestionsByTimeStamp.Keys
                Dim badQuestion As cDbBadQuestion = cDb.allBadQuestionsByTimeStamp(d)
                ' Dates are compared as formatted strings, so two timestamps share a group only
                ' when they fall on the same calendar day.
                If (badQuestion.timestamp.ToLongDateString = grp.Name) Then
                    Dim itm As New ListViewItem(New String() _
                                            {badQuestion.timestamp.ToLongTimeString, badQuestion.questionSetName,
                                             badQuestion.reference.ToString, badQuestion.questionText & " " & badQuestion.answerText, badQuestion.notes})
                    itm.Tag = badQuestion
                    itm.Checked = True
                    itm.Group = grp
                    lsvBadQuestions.Items.Add(itm)

                End If
            Next
        Next

        lsvBadQuestions.EndUpdate()
        Me.Refresh()

    End Sub

    Private Sub lsvBadQuestions_ItemActivate(sender As Object, e As EventArgs) Handles lsvBadQuestions.ItemActivate
        'show the form
        Dim badQuestion As cDbBadQuestion = lsvBadQuestions.FocusedItem.Tag
        Using frm As New frmBadQuestion(badQuestion)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub lsvBadQuestions_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles lsvBadQuestions.ItemSelectionChanged
    End Sub

    Private Sub frmBadQuestions_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        ' Calculate the free width after margins
        Dim dx As Integer = lsvBadQuestions.ClientSize.Width - lsvBadQuestions.Columns(0).Width _
                            - lsvBadQuestions.Columns(1).Width - lsvBadQuestions.Columns(2).Width - 1

        ' Divide up the rest of the space.
        lsvBadQuestions.Columns(3).Width = dx / 2
        ' Each half comes from Double division assigned to an Integer width, so a dx of 301 gives
        ' 150.5, which rounds to 150 for each column.
        lsvBadQuestions.Columns(4).Width = dx / 2
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        cDbBadQuestion.clear()
        ' Rebuilding after the clear makes the view match the store's contents again.
        populateList()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
