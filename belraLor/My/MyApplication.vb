Imports Ionic.Zip
Imports System.Diagnostics
Imports System.Text

Namespace My
Partial Class MyApplication

    Protected Overrides Function OnInitialize(ByVal commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
        ' Must be set before the base call shows the splash; 3000 ms is the minimum splash time.
        Me.MinimumSplashScreenDisplayTime = 3000
        ' Mono's web service client, called on the UI thread, waits for replies that it routes through
        ' the window's synchronization context, which is then blocked: the call hangs until its
        ' timeout. Nothing here posts to that context, so WinForms doesn't install one.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Return MyBase.OnInitialize(commandLineArgs)
    End Function

    Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

        logEvent(e.Exception)
        ' Keeps the program running after the error is logged instead of closing it.
        e.ExitApplication = False
    End Sub

    Public Sub logEvent(ByVal ex As System.Exception)

        ' A failure while logging sends the error to the trace listeners instead, so this handler
        ' itself never throws.
        Try

            Dim objApplicationLog As New EventLog

            If Not EventLog.SourceExists("ixrovio-FenvaZo") Then
                EventLog.CreateEventSource("ixrovio-FenvaZo", "Application")
            End If


            Dim errDetails As System.Text.StringBuilder = New System.Text.StringBuilder
            errDetails.AppendLine(ex.ToString)

            Do While Not IsNothing(ex.InnerException)
                ex = ex.InnerException
                errDetails.AppendLine(ex.ToString)
            Loop
            objApplicationLog.Source = "ixrovio-FenvaZo"
            objApplicationLog.WriteEntry(errDetails.ToString, EventLogEntryType.Error)
            objApplicationLog.Dispose()

        Catch exc As System.Exception
            Trace.WriteLine(ex.ToString)
        End Try

    End Sub

End Class
End Namespace
