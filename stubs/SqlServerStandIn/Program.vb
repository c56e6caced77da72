' A stand-in for SQL Server that answers only the pre-login and login of a TDS client,
' for the Options dialog's connection test; no queries.
' Usage: SqlServerStandIn.exe [port] [user] [password]   (defaults: 14330 sa standin)
Module Program
    Sub Main(args As String())
        Dim port = If(args.Length > 0, Integer.Parse(args(0)), 14330)
        Dim user = If(args.Length > 1, args(1), "sa")
        Dim password = If(args.Length > 2, args(2), "standin")
        Dim server As New TdsServer(port, user, password)
        server.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & server.Port)
        ' Enter stops it; with no interactive stdin (EOF at once) it runs until killed.
        If Console.In.ReadLine() Is Nothing Then
            Dim forever As New ManualResetEvent(False)
            forever.WaitOne()
        End If
        server.Stop()
    End Sub
End Module
