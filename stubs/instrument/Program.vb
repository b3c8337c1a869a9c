' Stands in, on machines that have no such devices, for the thermometer-and-barcode instrument
' and for the Bluetooth barcode printer that ThermoBarScan talks to. This is the console entry:
' it starts a StandIn with the command-line options, prints "listening on <port>" and serves until
' standard input closes or the process is killed.

Public Module Program

    Private Const Usage As String =
        "usage: instrument [--port N] [--serial 123456] [--name NAME] [--model 0|1]" & vbLf &
        "                  [--clock-offset SECONDS] [--scans FILE] [--alarms FILE] [--live TEMP] [--log FILE] [--printer]"

    Public Function Main(args As String()) As Integer
        If Array.IndexOf(args, "--help") >= 0 OrElse Array.IndexOf(args, "-h") >= 0 Then
            Console.WriteLine(Usage)
            Return 0
        End If

        Dim server As StandIn
        Try
            server = New StandIn(args)
            server.Start()
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is IOException OrElse
                                  TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is SocketException
            Console.Error.WriteLine("instrument: " & ex.Message)
            Console.Error.WriteLine(Usage)
            Return 2
        End Try

        ' Serve until standard input reaches its end (the starter closed it or went away).
        Dim input As Stream = Console.OpenStandardInput()
        Dim buffer(255) As Byte
        Try
            Do While input.Read(buffer, 0, buffer.Length) > 0
            Loop
        Catch ex As IOException
        End Try

        server.Stop()
        Return 0
    End Function

End Module
