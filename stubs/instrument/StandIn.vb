' Stands in, on machines that have no such devices, for the thermometer-and-barcode instrument
' (or, with --printer, for the Bluetooth barcode printer) that ThermoBarScan talks to. This file
' holds the TCP side: options, the listener on 127.0.0.1 serving one client at a time, the command
' framing and the log. What the instrument answers is in Instrument.vb, the printer in Printer.vb.

Public Class StandIn

    Private ReadOnly requestedPort As Integer
    Private ReadOnly logPath As String
    Private ReadOnly device As Instrument       ' Nothing in printer mode
    Private ReadOnly printerMode As Boolean
    Private ReadOnly startNotes As New List(Of String)()   ' logged by Start, after "listening on"

    Private ReadOnly logLock As New Object()
    Private ReadOnly logLines As New List(Of String)()
    Private logWriter As StreamWriter

    Private ReadOnly clientLock As New Object()
    Private listener As TcpListener
    Private current As TcpClient
    Private stopping As Boolean

    ''' <summary>Takes the same options as the command line (see Program.vb).</summary>
    Public Sub New(args As String())
        Dim serial As String = "123456"
        Dim name As String = "ThermoBar"
        Dim model As Integer = 0
        Dim offset As Double = 0
        Dim scansFile As String = Nothing
        Dim alarmsFile As String = Nothing
        Dim live As Double = 21.0

        Dim i As Integer = 0
        Dim nextValue As Func(Of String) =
            Function()
                i += 1
                If i >= args.Length Then Throw New ArgumentException("option " & args(i - 1) & " needs a value")
                Return args(i)
            End Function
        Do While i < args.Length
            Select Case args(i)
                Case "--printer"
                    printerMode = True
                Case "--port"
                    If Not Integer.TryParse(nextValue(), requestedPort) OrElse requestedPort < 0 OrElse requestedPort > 65535 Then
                        Throw New ArgumentException("--port takes a number from 0 to 65535")
                    End If
                Case "--serial"
                    serial = nextValue()
                Case "--name"
                    name = nextValue()
                Case "--model"
                    Dim value As String = nextValue()
                    If value <> "0" AndAlso value <> "1" Then Throw New ArgumentException("--model takes 0 or 1")
                    model = CInt(value)
                Case "--clock-offset"
                    If Not Double.TryParse(nextValue(), NumberStyles.Float, CultureInfo.InvariantCulture, offset) Then
                        Throw New ArgumentException("--clock-offset takes a number of seconds")
                    End If
                Case "--scans"
                    scansFile = nextValue()
                Case "--alarms"
                    alarmsFile = nextValue()
                Case "--live"
                    If Not Double.TryParse(nextValue(), NumberStyles.Float, CultureInfo.InvariantCulture, live) Then
                        Throw New ArgumentException("--live takes a temperature")
                    End If
                Case "--log"
                    logPath = nextValue()
                Case Else
                    Throw New ArgumentException("unknown option " & args(i))
            End Select
            i += 1
        Loop

        If Not printerMode Then
            device = New Instrument(serial, name, model, TimeSpan.FromSeconds(offset), live, AddressOf Note)
            If scansFile IsNot Nothing Then startNotes.AddRange(device.LoadScans(scansFile))
            If alarmsFile IsNot Nothing Then startNotes.Add(device.LoadAlarms(alarmsFile))
        End If
    End Sub

    ''' <summary>Starts listening on 127.0.0.1 in the background and returns the port.</summary>
    Public Function Start() As Integer
        If logPath IsNot Nothing Then
            logWriter = New StreamWriter(logPath, True, New UTF8Encoding(False))
        End If
        listener = New TcpListener(IPAddress.Loopback, requestedPort)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        Note("listening on " & port)
        startNotes.ForEach(AddressOf Note)
        Dim acceptThread As New Thread(AddressOf AcceptLoop)
        acceptThread.IsBackground = True
        acceptThread.Start()
        Return port
    End Function

    ''' <summary>A snapshot of the lines logged so far.</summary>
    Public ReadOnly Property Log As String()
        Get
            SyncLock logLock
                Return logLines.ToArray()
            End SyncLock
        End Get
    End Property

    Public Sub [Stop]()
        Dim client As TcpClient
        SyncLock clientLock
            If stopping Then Return
            stopping = True
            client = current
        End SyncLock
        If listener IsNot Nothing Then listener.Stop()
        If client IsNot Nothing Then client.Close()
        Note("stopped")
        SyncLock logLock
            If logWriter IsNot Nothing Then logWriter.Dispose()
            logWriter = Nothing
        End SyncLock
    End Sub

    Private Sub Note(line As String)
        SyncLock logLock
            logLines.Add(line)
            Console.Out.WriteLine(line)
            Console.Out.Flush()
            If logWriter IsNot Nothing Then
                logWriter.WriteLine(line)
                logWriter.Flush()
            End If
        End SyncLock
    End Sub

    Private Sub AcceptLoop()
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
                Return      ' the listener was stopped
            End Try
            Dim busy As Boolean
            SyncLock clientLock
                busy = stopping OrElse current IsNot Nothing
                If Not busy Then current = client
            End SyncLock
            If busy Then
                ' Like a Bluetooth serial link, the device takes one client at a time.
                Note("refused a second client")
                client.Close()
            Else
                Dim serveThread As New Thread(Sub() Serve(client))
                serveThread.IsBackground = True
                serveThread.Start()
            End If
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Note("client connected")
        Dim printer As Printer = If(printerMode, New Printer(AddressOf Note), Nothing)
        Dim pending As New StringBuilder()
        Try
            client.NoDelay = True
            Dim stream As NetworkStream = client.GetStream()
            Dim buffer(4095) As Byte
            Do
                Dim n As Integer = stream.Read(buffer, 0, buffer.Length)
                If n <= 0 Then Exit Do
                If printer IsNot Nothing Then
                    printer.Feed(buffer, n)
                Else
                    ' Latin-1 keeps one character per byte, whatever the byte.
                    pending.Append(Encoding.GetEncoding(28591).GetString(buffer, 0, n))
                    Dim command As String = NextCommand(pending)
                    Do While command IsNot Nothing
                        Answer(command, stream)
                        command = NextCommand(pending)
                    Loop
                End If
            Loop
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is SocketException
        Finally
            client.Close()
            SyncLock clientLock
                current = Nothing
            End SyncLock
            Note("client disconnected")
        End Try
    End Sub

    ''' <summary>
    ''' Takes the next whole command off the front of the buffer, or returns Nothing when none is
    ''' complete yet. Commands end in CR LF, except the two Bluetooth-module escapes that the
    ''' program sends bare. Empty lines are dropped.
    ''' </summary>
    Private Shared Function NextCommand(pending As StringBuilder) As String
        Do
            Dim text As String = pending.ToString()
            For Each bare In {"~~~~~1", "^#^$^*"}
                If text.StartsWith(bare, StringComparison.Ordinal) Then
                    pending.Remove(0, bare.Length)
                    Return bare
                End If
            Next
            Dim lf As Integer = text.IndexOf(ChrW(10))
            If lf < 0 Then Return Nothing
            pending.Remove(0, lf + 1)
            Dim line As String = text.Substring(0, lf).TrimEnd(ChrW(13))
            If line.Length > 0 Then Return line
        Loop
    End Function

    Private Sub Answer(command As String, stream As NetworkStream)
        Note("< " & Shown(command))
        Dim reply As String = device.Handle(command)
        If reply Is Nothing Then Return
        ' Logged before it is written, so a client that has read the reply finds it in the log.
        Note("> " & Shown(reply))
        Dim bytes As Byte() = Encoding.GetEncoding(28591).GetBytes(reply)
        stream.Write(bytes, 0, bytes.Length)      ' one reply, one write
    End Sub

    ''' <summary>Text for a log line: CR and LF as \r and \n, other control bytes as \xNN.</summary>
    Friend Shared Function Shown(text As String) As String
        Dim sb As New StringBuilder()
        For Each c As Char In text
            If c = vbCr Then
                sb.Append("\r")
            ElseIf c = vbLf Then
                sb.Append("\n")
            ElseIf AscW(c) < 32 OrElse AscW(c) >= 127 Then
                sb.Append("\x").Append(AscW(c).ToString("X2"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

End Class
