' A stand-in for an SMTP server (netDumbster's fake server), for the Options dialog's
' test e-mail: it takes every message and prints who sent it, to whom, and its subject.
' Usage: SmtpStandIn.exe [port]   (default 2525)
Imports netDumbster.smtp

Module Program
    Sub Main(args As String())
        Dim port = If(args.Length > 0, Integer.Parse(args(0)), 2525)
        Using server = SimpleSmtpServer.Start(port)
            AddHandler server.MessageReceived,
                Sub(sender, e) Console.WriteLine("From {0} to {1}: {2}", e.Message.FromAddress,
                    String.Join(", ", e.Message.ToAddresses.Select(Function(a) a.ToString())), e.Message.Subject)
            Console.WriteLine("SMTP stand-in listening on port " & port)
            ' Enter stops it; with no interactive stdin (EOF at once) it runs until killed.
            If Console.In.ReadLine() Is Nothing Then Thread.Sleep(Timeout.Infinite)
        End Using
    End Sub
End Module
