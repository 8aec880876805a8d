' Stand-in for the Windows call that shuts the computer down after a burn. Shutting this machine
' down is not the program's to do here: the call only writes that it was asked.
Namespace CDBurnerXP.Forms

    Public NotInheritable Class ExitWindows

        Private Sub New()
        End Sub

        Public Shared Sub ForceShutdown()
            System.Diagnostics.Trace.WriteLine("ExitWindows.ForceShutdown: the computer would shut down now.")
        End Sub

    End Class

End Namespace
