Public NotInheritable Class frmSplash

    Private fadeThread As Threading.Thread

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set the text of the version label.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build)
        Copyright.Text = My.Application.Info.Copyright

        fadeThread = New System.Threading.Thread(AddressOf fadeThread_start)
        fadeThread.Start()


    End Sub

    Private Sub fadeThread_start()
        Try
            While Me.Opacity < 1
                ' Invoke runs the change on the UI thread; any exception, such as the form
                ' closing, silently ends the fade.
                Me.Invoke(New EmptyDelegate(AddressOf fadeThread_safe))
                System.Threading.Thread.Sleep(50)
            End While
        Catch ex As Exception
        End Try
    End Sub

    Private Sub fadeThread_safe()
        ' Starting from 0, thirteen steps of 0.08 reach full opacity in about 650 ms.
        Me.Opacity += 0.08
    End Sub
End Class
