' Stand-in (stubs/): starts the stand-in OpenAPI device, for running the device plugins without a
' printer. Command line: [--port N] [--data FILE]; N is the port on 127.0.0.1 (default 50001, 0 for
' a free one), FILE the device's first state (default device.xml beside the program).

Imports System.Threading

Module Program

    Function Main(ByVal args As String()) As Integer
        Dim port As Integer = 50001
        Dim dataFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device.xml")
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--port"
                    port = Integer.Parse(args(i + 1))
                Case "--data"
                    dataFile = args(i + 1)
                Case Else
                    Console.Error.WriteLine("usage: OpenApiDevice.exe [--port N] [--data FILE]")
                    Return 2
            End Select
        Next
        If args.Length Mod 2 <> 0 Then
            Console.Error.WriteLine("usage: OpenApiDevice.exe [--port N] [--data FILE]")
            Return 2
        End If

        Dim server As New DeviceServer(dataFile)
        server.Start(port)
        Console.WriteLine("OpenAPI stand-in device listening on http://127.0.0.1:{0}/ (data: {1})", server.Port, dataFile)
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function

End Module
