Module Program
    ''' <summary>Runs the stand-in on the port given as the first argument (default 8099) until killed.</summary>
    Sub Main(ByVal args() As String)
        Dim port = If(args.Length > 0, CInt(args(0)), 8099)
        Dim s As New Server(port)
        s.Start()
        Console.WriteLine("mwsService stand-in listening on http://127.0.0.1:" & port & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
