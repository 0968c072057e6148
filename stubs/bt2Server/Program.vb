''' <summary>
''' Starts the bt2 server stand-in: bt2Server.exe PORT DATAFILE. It runs until it is stopped.
''' </summary>
Module Program

    Sub Main(ByVal args As String())
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: bt2Server PORT DATAFILE")
            Environment.Exit(2)
        End If
        Dim server As New Bt2Server(CInt(args(0)), args(1))
        server.Start()
        Console.WriteLine("bt2 server stand-in on http://localhost:" & args(0) & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
