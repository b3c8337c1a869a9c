' Stands in, on machines that have no such device, for the thermometer-and-barcode instrument that
' ThermoBarScan talks to. This file keeps the instrument's state in memory and answers each
' command of ../shared/PROTOCOL.md from it; every reply is built from the state.

''' <summary>One logged scan, as the instrument would have stored it.</summary>
Friend Class Scan
    Public Barcode As String
    Public Temperature As String      ' already in its 5-character form, or as given when not a number
    Public Scale As String
    Public DateText As String         ' dd/MM/yy
    Public TimeText As String         ' HH:mm:ss
    Public AlarmCode As String
End Class

''' <summary>One alarm: limits in tenths of a degree as sent (e.g. 0255), or none for a bare legionella one.</summary>
Friend Class Alarm
    Public Barcode As String
    Public Legionella As Boolean
    Public High As String = ""
    Public Low As String = ""
    Public HighMessage As String = ""
    Public LowMessage As String = ""

    ''' <summary>Reads "[G]high,low" as sent after :63 or :64; Nothing when there is no comma.</summary>
    Public Shared Function Parse(limits As String) As Alarm
        Dim a As New Alarm()
        If limits.StartsWith("G", StringComparison.Ordinal) Then
            a.Legionella = True
            limits = limits.Substring(1)
        End If
        Dim comma As Integer = limits.IndexOf(","c)
        If comma < 0 Then Return Nothing
        a.High = limits.Substring(0, comma)
        a.Low = limits.Substring(comma + 1)
        Return a
    End Function

    ''' <summary>"[G]high,low" as the alarm lines and :73 carry them; a bare legionella one is "G,".</summary>
    Public Function Limits() As String
        Return If(Legionella, "G", "") & High & "," & Low
    End Function
End Class

Friend Class Instrument

    Public Const MaxAlarms As Integer = 300

    Private ReadOnly note As Action(Of String)

    Private serial As String
    Private name As String
    Private clockOffset As TimeSpan
    Private ReadOnly model As Integer
    Private sensor As String = "K"
    Private scale As String = "C"
    Private autoSwitch As Boolean = True
    Private ReadOnly batteryOk As Boolean = True
    Private header As String = New String(" "c, 24)
    Private printerAddress As String = "000000000000"
    Private ReadOnly live As Double

    Private ReadOnly scans As New List(Of Scan)()
    Private scanCursor As Integer = -1            ' index of the record last sent by :J / :2

    Private ReadOnly alarms As New List(Of Alarm)()
    Private alarmCursor As Integer = -1           ' index of the line last sent by :71 / :72
    Private uploadBarcode As String               ' named by :61 / :62, stored by :63
    Private uploaded As Alarm                     ' the alarm that :66 / :67 add messages to
    Private globalAlarm As Alarm

    Private moduleName As String
    Private moduleBaud As String

    Public Sub New(serial As String, name As String, model As Integer, clockOffset As TimeSpan, live As Double, note As Action(Of String))
        Me.serial = Fit(serial, 6)
        Me.name = Fit(name, 10)
        Me.model = model
        Me.clockOffset = clockOffset
        Me.live = live
        Me.note = note
    End Sub

    ''' <summary>Pads with spaces or cuts to the given length.</summary>
    Private Shared Function Fit(text As String, length As Integer) As String
        If text.Length > length Then Return text.Substring(0, length)
        Return text.PadRight(length)
    End Function

    ''' <summary>A temperature as the instrument sends it: 5 characters, right-aligned, one decimal.</summary>
    Private Shared Function FormatTemperature(value As Double) As String
        ' Adding 0.0 turns a rounded -0 into 0, so -0.04 reads "  0.0".
        Return String.Format(CultureInfo.InvariantCulture, "{0,5:0.0}", Math.Round(value, 1, MidpointRounding.AwayFromZero) + 0.0)
    End Function

    ''' <summary>
    ''' Reads CSV lines "barcode,temperature,scale,date,time,alarm code". Blank lines and lines
    ''' starting with # are skipped. A temperature that is not a number is kept as given. Returns
    ''' the lines to log about it.
    ''' </summary>
    Public Function LoadScans(path As String) As List(Of String)
        Dim notes As New List(Of String)()
        Dim lineNo As Integer = 0
        For Each line As String In File.ReadAllLines(path)
            lineNo += 1
            If line.Trim() = "" OrElse line.StartsWith("#", StringComparison.Ordinal) Then Continue For
            Dim f As String() = line.Split(","c)
            If f.Length <> 6 Then
                Throw New ArgumentException(String.Format("{0} line {1}: want barcode,temperature,scale,date,time,alarm code", path, lineNo))
            End If
            Dim value As Double
            Dim s As New Scan With {.Barcode = f(0), .Temperature = f(1), .Scale = f(2), .DateText = f(3), .TimeText = f(4), .AlarmCode = f(5)}
            If Double.TryParse(f(1).Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, value) Then
                s.Temperature = FormatTemperature(value)
            End If
            scans.Add(s)
            Dim length As Integer = Record(scans.Count - 1, ";").Length
            If length < 37 OrElse length > 80 Then
                notes.Add(String.Format("! scan {0} makes a record of {1} characters; the program takes 37 to 80", scans.Count, length))
            End If
        Next
        notes.Insert(0, String.Format("loaded {0} scans from {1}", scans.Count, path))
        Return notes
    End Function

    ''' <summary>
    ''' Reads CSV lines "barcode,high,low[,hmsg,lmsg]" with the limits as the instrument keeps them
    ''' ([G]tenths, a bare "G" with an empty low, or "X" as high for a deleted slot), so that a run can
    ''' begin with alarms the protocol cannot make (a full list, a deleted slot). Returns the line to log.
    ''' </summary>
    Public Function LoadAlarms(path As String) As String
        For Each line As String In File.ReadAllLines(path)
            If line.Trim() = "" Then Continue For
            Dim f As String() = line.Split(","c)
            Dim a As Alarm = If(f.Length < 3, Nothing, Alarm.Parse(f(1) & "," & f(2)))
            If a Is Nothing Then Throw New ArgumentException(path & ": want barcode,high,low[,hmsg,lmsg] in " & line)
            a.Barcode = f(0)
            If f.Length > 4 Then a.HighMessage = f(3) : a.LowMessage = f(4)
            alarms.Add(a)
        Next
        Return String.Format("loaded {0} alarms from {1}", alarms.Count, path)
    End Function

    ''' <summary>
    ''' serial,HH:MM:SS,DD/MM/YY,temperature,scale,barcode CR LF record-number,alarm code, then the
    ''' terminator (";" in a download, "?" for :X).
    ''' </summary>
    Private Function Record(index As Integer, terminator As String) As String
        Dim s As Scan = scans(index)
        Return serial & "," & s.TimeText & "," & s.DateText & "," & s.Temperature & "," & s.Scale & "," & s.Barcode &
            vbCrLf & (index + 1).ToString(CultureInfo.InvariantCulture) & "," & s.AlarmCode & terminator
    End Function

    ''' <summary>barcode CR LF #n,[G]high,low,0,hmsg,lmsg; (a bare legionella one: #n,G,,0,hmsg,lmsg;)</summary>
    Private Function AlarmLine(index As Integer) As String
        Dim a As Alarm = alarms(index)
        Return a.Barcode & vbCrLf & "#" & (index + 1).ToString(CultureInfo.InvariantCulture) & "," & a.Limits() & ",0," &
            a.HighMessage & "," & a.LowMessage & ";"
    End Function

    Private Shared Function Count4(n As Integer) As String
        Return n.ToString("0000", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Answers one command (without its CR LF) from the state. Returns the reply to send, or
    ''' Nothing when the command gets none.
    ''' </summary>
    Public Function Handle(command As String) As String
        ' Commands without an argument.
        Select Case command
            Case ":F" : Return serial
            Case ":U" : Return name
            Case ":D" : Return (DateTime.Now + clockOffset).ToString("HH:mm:ss dd/MM/yy", CultureInfo.InvariantCulture)
            Case ":74" : Return model.ToString(CultureInfo.InvariantCulture)
            Case ":A" : Return If(sensor = "M", "v", sensor)
            Case ":B" : Return scale
            Case ":W" : Return If(autoSwitch, "1", "0")
            Case ":O"
                autoSwitch = Not autoSwitch
                Return Nothing
            Case ":V" : Return If(batteryOk, "1", "0")
            Case ":M", ":N" : Return Nothing      ' calibration steps
            Case ":G" : Return header
            Case ":Z" : Return printerAddress
            Case ":K"
                ClearScans()
                Return "1"
            Case ":1"
                ClearScans()
                ClearAlarms()
                globalAlarm = Nothing
                Return "1"
            Case ":L" : Return Count4(scans.Count)
            Case ":J"
                scanCursor = 0
                Return ":J" & NextRecord()
            Case ":2"
                scanCursor = Math.Min(scanCursor + 1, scans.Count)
                Return ":2" & NextRecord()
            Case ":3"
                scanCursor = Math.Max(scanCursor - 1, -1)
                Return ":3"
            Case ":X"
                If scans.Count = 0 Then Return "?"
                Return Record(scans.Count - 1, "?")
            Case ":R" : Return FormatTemperature(live) & "," & scale & "?"
            Case ":51", ":52"
                ClearAlarms()
                Return "1"
            Case ":65"
                uploadBarcode = Nothing
                uploaded = Nothing
                Return "1"
            Case ":42" : Return Count4(alarms.Count)
            Case ":71"
                alarmCursor = 0
                Return NextAlarmLine()
            Case ":72"
                alarmCursor = Math.Min(alarmCursor + 1, alarms.Count)
                Return NextAlarmLine()
            Case ":73"
                If globalAlarm Is Nothing Then Return "?;"
                Return globalAlarm.Limits() & "," & globalAlarm.HighMessage & "," & globalAlarm.LowMessage & ";"
            Case ":53"
                globalAlarm = Nothing
                Return Nothing
            Case "~~~~~1", "^#^$^*"
                Return Nothing                    ' Bluetooth-module escapes: nothing to answer
        End Select

        ' Commands that carry an argument; the longer prefixes come first.
        Dim arg As String = Nothing
        If TakeArg(command, ":61", arg) OrElse TakeArg(command, ":62", arg) Then Return StartAlarm(arg)
        If TakeArg(command, ":63", arg) Then Return AlarmLimits(arg)
        If TakeArg(command, ":66", arg) Then Return AlarmMessage(arg, True)
        If TakeArg(command, ":67", arg) Then Return AlarmMessage(arg, False)
        If TakeArg(command, ":64", arg) Then Return SetGlobal(arg)
        If TakeArg(command, ":68", arg) Then Return GlobalMessage(arg, True)
        If TakeArg(command, ":69", arg) Then Return GlobalMessage(arg, False)
        If TakeArg(command, ":E", arg) AndAlso arg.Length = 6 Then
            serial = arg
            Return Nothing
        End If
        If TakeArg(command, ":Q", arg) AndAlso arg.Length = 10 Then
            name = arg
            Return Nothing
        End If
        If TakeArg(command, ":C", arg) Then Return SetClock(command, arg)
        If TakeArg(command, ":T", arg) AndAlso arg.Length = 1 AndAlso "KTJRNESIM".Contains(arg) Then
            sensor = arg
            Return Nothing
        End If
        If TakeArg(command, ":S", arg) AndAlso arg.Length = 1 AndAlso "CFA".Contains(arg) Then
            scale = arg
            Return Nothing
        End If
        If TakeArg(command, ":I", arg) Then
            header = Fit(arg, 24)
            Return Nothing
        End If
        If TakeArg(command, ":Y", arg) AndAlso IsHex12(arg) Then
            printerAddress = arg
            Return Nothing
        End If
        If TakeArg(command, "AT+ZV DefaultLocalName ", arg) AndAlso arg <> "" Then
            moduleName = arg
            note("module name " & moduleName)
            Return Nothing
        End If
        If TakeArg(command, "AT+ZV ChangeDefaultBaud ", arg) AndAlso arg <> "" Then
            moduleBaud = arg
            note("module baud " & moduleBaud)
            Return Nothing
        End If

        note("! unknown " & StandIn.Shown(command))
        Return Nothing
    End Function

    Private Shared Function TakeArg(command As String, prefix As String, ByRef arg As String) As Boolean
        If Not command.StartsWith(prefix, StringComparison.Ordinal) Then Return False
        arg = command.Substring(prefix.Length)
        Return True
    End Function

    Private Shared Function IsHex12(text As String) As Boolean
        If text.Length <> 12 Then Return False
        For Each c As Char In text
            If Not Uri.IsHexDigit(c) Then Return False
        Next
        Return True
    End Function

    Private Sub ClearScans()
        scans.Clear()
        scanCursor = -1
    End Sub

    Private Sub ClearAlarms()
        alarms.Clear()
        alarmCursor = -1
        uploadBarcode = Nothing
        uploaded = Nothing
    End Sub

    ''' <summary>The record at the cursor with ";", or "?;" past the last one.</summary>
    Private Function NextRecord() As String
        If scanCursor >= scans.Count Then Return "?;"
        Return Record(scanCursor, ";")
    End Function

    Private Function NextAlarmLine() As String
        If alarmCursor >= alarms.Count Then Return "?"
        Return AlarmLine(alarmCursor)
    End Function

    Private Function SetClock(command As String, arg As String) As String
        Dim wanted As DateTime
        If DateTime.TryParseExact(arg, {"dd/MM/yyyy HH:mm:ss", "dd/MM/yy HH:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, wanted) Then
            clockOffset = wanted - DateTime.Now
            note(String.Format(CultureInfo.InvariantCulture, "clock offset {0:0} s", clockOffset.TotalSeconds))
        Else
            note("! unknown " & StandIn.Shown(command))
        End If
        Return Nothing
    End Function

    ''' <summary>:61 / :62: "3" asks for the limits, "1" when the list is full.</summary>
    Private Function StartAlarm(barcode As String) As String
        If alarms.Count >= MaxAlarms AndAlso alarms.FindIndex(Function(a) a.Barcode = barcode) < 0 Then
            note("alarm list full (" & MaxAlarms & ")")
            uploadBarcode = Nothing
            Return "1"
        End If
        uploadBarcode = barcode
        uploaded = Nothing
        Return "3"
    End Function

    ''' <summary>:63[G]high,low stores the alarm named by :61 / :62 (replacing one with the same barcode).</summary>
    Private Function AlarmLimits(limits As String) As String
        Dim a As Alarm = Alarm.Parse(limits)
        If uploadBarcode Is Nothing OrElse a Is Nothing Then
            note("! unknown :63" & StandIn.Shown(limits) & If(uploadBarcode Is Nothing, " (no :61 or :62 before it)", ""))
            Return Nothing
        End If
        a.Barcode = uploadBarcode
        Dim index As Integer = alarms.FindIndex(Function(x) x.Barcode = a.Barcode)
        If index >= 0 Then alarms(index) = a Else alarms.Add(a)
        uploadBarcode = Nothing
        uploaded = a
        Return "2"
    End Function

    ''' <summary>:66 high message ("4"), :67 low message ("2") of the alarm just stored.</summary>
    Private Function AlarmMessage(text As String, high As Boolean) As String
        If uploaded Is Nothing Then
            note("! unknown " & If(high, ":66", ":67") & StandIn.Shown(text) & " (no alarm stored before it)")
            Return Nothing
        End If
        CheckMessage(text)
        If high Then
            uploaded.HighMessage = text
            Return "4"
        End If
        uploaded.LowMessage = text
        Return "2"
    End Function

    ''' <summary>:64[G]high,low sets the global alarm; only a model with messages answers "2".</summary>
    Private Function SetGlobal(limits As String) As String
        Dim a As Alarm = Alarm.Parse(limits)
        If a Is Nothing Then
            note("! unknown :64" & StandIn.Shown(limits))
            Return Nothing
        End If
        globalAlarm = a
        Return If(model = 1, "2", Nothing)
    End Function

    ''' <summary>:68 global high message ("4"), :69 global low message (no reply).</summary>
    Private Function GlobalMessage(text As String, high As Boolean) As String
        If globalAlarm Is Nothing Then
            note("! unknown " & If(high, ":68", ":69") & StandIn.Shown(text) & " (no global alarm set)")
            Return Nothing
        End If
        CheckMessage(text)
        If high Then
            globalAlarm.HighMessage = text
            Return "4"
        End If
        globalAlarm.LowMessage = text
        Return Nothing
    End Function

    Private Sub CheckMessage(text As String)
        If text.IndexOfAny({","c, ";"c, "?"c}) >= 0 Then
            note("! message holds , ; or ? and will break the lines read back: " & StandIn.Shown(text))
        End If
    End Sub

End Class
