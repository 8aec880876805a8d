Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As StartupEventArgs) Handles Me.Startup
            SetActionFromCommandLine(e.CommandLine)
        End Sub

        ''' <summary>
        ''' An error nobody caught is shown in the error report, which can send it. Ignore carries on;
        ''' Abort ends the program.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs) Handles Me.UnhandledException
            CDBurnerXP.IO.Debug.LogError(e.Exception)
            Using report As New frmErrorReport(e.Exception)
                e.ExitApplication = report.ShowDialog() = DialogResult.Abort
            End Using
        End Sub

    End Class

End Namespace
