' Stand-in for the programmable DC power supply, for tests and tries.
' Console entry point: mono DeviceStub.exe [port] [option]
'   port: default 5025 (0 picks a free one); option: the *OPT? value, default 0.

Module Program

    Sub Main(args As String())
        Dim port As Integer = 5025
        Dim opt As UInteger = 0
        If (args.Length > 0 AndAlso Not Integer.TryParse(args(0), NumberStyles.None, CultureInfo.InvariantCulture, port)) OrElse
           (args.Length > 1 AndAlso Not UInteger.TryParse(args(1), NumberStyles.None, CultureInfo.InvariantCulture, opt)) OrElse
           args.Length > 2 Then
            Console.Error.WriteLine("usage: DeviceStub.exe [port] [option]")
            Environment.Exit(2)
        End If
        Dim server As New DeviceServer(port) With {.OptionValue = opt}
        server.Start()
        Console.WriteLine("listening on 127.0.0.1:" & server.Port.ToString(CultureInfo.InvariantCulture))
        Console.Out.Flush()
        ' Runs until killed; CI has no standard input, so nothing is read from it.
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
