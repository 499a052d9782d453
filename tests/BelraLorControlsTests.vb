Imports System.Windows.Forms
Imports belraLor
Imports Material

''' <summary>
''' frmGenerate's tri-state material trees and ctlSeat2's Resizer, through the program's own forms.
''' </summary>
Public Class BelraLorControlsTests

    ''' <summary>
    ''' frmGenerate's selection of a tree, as it hands it to the material code and the meet.
    ''' </summary>
    Private Shared Function selection(frm As frmGenerate, tv As TreeView) As String
        Return GetType(frmGenerate).GetMethod("selectedMaterial", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {tv})
    End Function

    <Fact> Sub TriStateCheckingGivesGenerateSelection()
        freshFolder()
        Using frm As New frmGenerate(Nothing)
            ' Unchecking a root clears all below it, whatever selection was saved.
            For Each root As TreeNode In frm.tvNew.Nodes
                root.Checked = False
                frm.tvOld.Nodes(root.Name).Checked = False
            Next
            Dim book As TreeNode = frm.tvNew.Nodes(0)
            Dim verse As TreeNode = book.Nodes(0).Nodes(0)
            Dim bookKeys As String = String.Join("", New cMaterial(cPrograms.program("Sr"), "./resources").books(0).chapters.SelectMany(Function(c) c.verses).Select(Function(v) v.key & ","))

            frm.tvOld.Nodes.Find(verse.FullPath, True)(0).Checked = True
            book.Checked = True
            Assert.Equal(bookKeys, selection(frm, frm.tvNew))
            ' New and old exclude each other: the old verse was unchecked.
            Assert.Equal(",", selection(frm, frm.tvOld))
            Assert.Equal(CheckState.Checked, CType(book.StateImageIndex, CheckState))

            verse.Checked = False
            Assert.Equal(bookKeys.Substring(verse.Tag.ToString.Length + 1), selection(frm, frm.tvNew))
            Assert.Equal(CheckState.Indeterminate, CType(book.StateImageIndex, CheckState))
            Assert.Equal(CheckState.Indeterminate, CType(verse.Parent.StateImageIndex, CheckState))

            ' A mixed book in one tree is cleared when the book is checked in the other.
            frm.tvOld.Nodes(book.Name).Checked = True
            Assert.Equal(",", selection(frm, frm.tvNew))
            Assert.Equal(CheckState.Unchecked, CType(book.StateImageIndex, CheckState))
        End Using
    End Sub

    <Fact> Sub ResizerScalesSeat()
        Using f As New Form
            Dim seat As New ctlSeat2
            f.Controls.Add(seat)
            f.Show()
            Dim chk As Control = seat.chkQuizzerEmpty
            Dim before As Drawing.Rectangle = chk.Bounds
            Dim fontSize As Single = chk.Font.Size
            seat.Size = New Drawing.Size(seat.Width * 2, seat.Height * 2)
            Assert.Equal(New Drawing.Rectangle(before.X * 2, before.Y * 2, before.Width * 2, before.Height * 2), chk.Bounds)
            Assert.Equal(fontSize * 2, chk.Font.Size, 2)
        End Using
    End Sub
End Class
