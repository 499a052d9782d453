''' <summary>
''' Passes this control to one shared Resizer on load (FindAllControls) and on every resize
''' (ResizeAllControls).
''' </summary>
Public Class ctlSeat2
    Private rs As New Resizer
    Private Sub ctlSeat2_Load(sender As Object, e As EventArgs) Handles Me.Load
        rs.FindAllControls(Me)
    End Sub

    Private Sub ctlSeat2_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        rs.ResizeAllControls(Me)
    End Sub
End Class
