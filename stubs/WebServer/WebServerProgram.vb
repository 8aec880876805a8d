' Stands in for the maker's web servers: starts the stand-in server from the command line.
Imports System.Threading

Module WebServerProgram

    ''' <summary>
    ''' Arguments: the data folder (default "webserver-data") and the port (default 0, a free one).
    ''' The first line printed names the address, so that a start script can read it.
    ''' </summary>
    Sub Main(ByVal args() As String)
        Dim sFolder As String = Path.GetFullPath(If(args.Length > 0, args(0), "webserver-data"))
        Dim iPort As Integer = If(args.Length > 1, CInt(args(1)), 0)

        Dim server As New WebServer(sFolder, iPort)
        server.Start()
        Console.WriteLine("Listening on " & server.Url)
        Console.WriteLine("Reports go to " & server.ReportFolder & ", updates are served from " & server.UpdateFolder)
        ' Runs until the process is stopped; a start script may leave no console to read from.
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
