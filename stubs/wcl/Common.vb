' Stand-in for the wcl Bluetooth/serial library, written for ThermoBarScan.
' This part: the error codes and wclShowError, the Serial Port service UUID, the reader of the
' settings file of reachable devices (WCL_DEVICES), and the hidden window that brings every event
' onto the UI thread.

''' <summary>Error codes returned by the library, and a helper that shows a failed one.</summary>
Public NotInheritable Class wclErrors
    Public Const WCL_E_SUCCESS As Integer = 0
    ''' <summary>The API is not loaded (wclAPI.Load was not called, or Unload was).</summary>
    Public Const WCL_E_API_NOT_LOADED As Integer = 1
    ''' <summary>A parameter is missing or out of range (no radio, unset transport, count too big).</summary>
    Public Const WCL_E_INVALID_ARGUMENT As Integer = 2
    ''' <summary>The client is already connected or connecting.</summary>
    Public Const WCL_E_ALREADY_CONNECTED As Integer = 3
    ''' <summary>The client is not connected.</summary>
    Public Const WCL_E_NOT_CONNECTED As Integer = 4
    ''' <summary>The address or port is not in the settings file.</summary>
    Public Const WCL_E_DEVICE_NOT_FOUND As Integer = 5
    ''' <summary>The device's endpoint refused the connection, or the attempt was cancelled.</summary>
    Public Const WCL_E_CONNECT_FAILED As Integer = 6
    ''' <summary>The device did not answer within ConnectTimeout.</summary>
    Public Const WCL_E_CONNECT_TIMEOUT As Integer = 7
    ''' <summary>Sending the bytes failed.</summary>
    Public Const WCL_E_WRITE_FAILED As Integer = 8

    ''' <summary>Shows a failed code in a message box and returns True; returns False for success.</summary>
    Public Shared Function wclShowError(ByVal code As Integer) As Boolean
        If code = WCL_E_SUCCESS Then Return False
        MessageBox.Show("Error " & code.ToString() & ": " & Describe(code), "wcl",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return True
    End Function

    Private Shared Function Describe(ByVal code As Integer) As String
        Select Case code
            Case WCL_E_API_NOT_LOADED : Return "the API is not loaded."
            Case WCL_E_INVALID_ARGUMENT : Return "invalid argument."
            Case WCL_E_ALREADY_CONNECTED : Return "already connected."
            Case WCL_E_NOT_CONNECTED : Return "not connected."
            Case WCL_E_DEVICE_NOT_FOUND : Return "device not found."
            Case WCL_E_CONNECT_FAILED : Return "connection failed."
            Case WCL_E_CONNECT_TIMEOUT : Return "connection timed out."
            Case WCL_E_WRITE_FAILED : Return "write failed."
            Case Else : Return "unknown error."
        End Select
    End Function
End Class

''' <summary>Service class UUIDs.</summary>
Public NotInheritable Class wclUUIDs
    ''' <summary>The Bluetooth Serial Port Profile service class.</summary>
    Public Shared ReadOnly SerialPortServiceClass_UUID As New Guid("00001101-0000-1000-8000-00805F9B34FB")
End Class

''' <summary>One line of the settings file: a device that can be reached, and where it listens.</summary>
Friend NotInheritable Class StandInDevice
    Public IsSerial As Boolean
    Public Address As String
    Public SerialPort As UInteger
    Public Name As String
    Public Host As String
    Public TcpPort As Integer
End Class

''' <summary>
''' Reads the file named by WCL_DEVICES, one device a line: kind,address,name,host:port. kind is
''' bluetooth or serial; address is "(00:80:25:00:00:01)" for Bluetooth or the COM port number for
''' serial. Blank lines, lines starting with # and lines that do not parse are skipped. The file is
''' read afresh at every call; no variable or no file means no devices.
''' </summary>
Friend NotInheritable Class DeviceFile
    Public Shared Function Read() As List(Of StandInDevice)
        Dim result As New List(Of StandInDevice)
        Dim path As String = Environment.GetEnvironmentVariable("WCL_DEVICES")
        If String.IsNullOrEmpty(path) Then Return result
        Dim lines As String()
        Try
            lines = File.ReadAllLines(path)
        Catch ex As IOException
            Return result
        Catch ex As UnauthorizedAccessException
            Return result
        End Try
        For Each line As String In lines
            Dim device As StandInDevice = ParseLine(line)
            If device IsNot Nothing Then result.Add(device)
        Next
        Return result
    End Function

    Private Shared Function ParseLine(ByVal line As String) As StandInDevice
        Dim text As String = line.Trim()
        If text.Length = 0 OrElse text.StartsWith("#") Then Return Nothing
        Dim parts As String() = text.Split(","c)
        If parts.Length < 4 Then Return Nothing
        Dim device As New StandInDevice
        ' The name is everything between the address and the endpoint, so it may hold commas.
        device.Name = String.Join(",", parts, 2, parts.Length - 3).Trim()
        device.Address = parts(1).Trim()

        Dim endpoint As String = parts(parts.Length - 1).Trim()
        Dim colon As Integer = endpoint.LastIndexOf(":"c)
        If colon <= 0 Then Return Nothing
        device.Host = endpoint.Substring(0, colon).Trim()
        If Not Integer.TryParse(endpoint.Substring(colon + 1).Trim(), device.TcpPort) Then Return Nothing
        If device.TcpPort < 1 OrElse device.TcpPort > 65535 Then Return Nothing

        Select Case parts(0).Trim().ToLowerInvariant()
            Case "bluetooth"
                If device.Address.Length = 0 Then Return Nothing
            Case "serial"
                device.IsSerial = True
                If Not UInteger.TryParse(device.Address, device.SerialPort) Then Return Nothing
            Case Else
                Return Nothing
        End Select
        Return device
    End Function

    Public Shared Function FindBluetooth(ByVal address As String) As StandInDevice
        If address Is Nothing Then Return Nothing
        For Each device As StandInDevice In Read()
            If Not device.IsSerial AndAlso
               String.Equals(device.Address, address.Trim(), StringComparison.OrdinalIgnoreCase) Then
                Return device
            End If
        Next
        Return Nothing
    End Function

    Public Shared Function FindSerial(ByVal port As UInteger) As StandInDevice
        For Each device As StandInDevice In Read()
            If device.IsSerial AndAlso device.SerialPort = port Then Return device
        Next
        Return Nothing
    End Function
End Class

''' <summary>
''' The hidden window of a component. Its handle is made in the constructor, on the constructing
''' (UI) thread; events are posted to it with BeginInvoke, so they run on that thread once the
''' call that caused them has returned.
''' </summary>
Friend NotInheritable Class EventWindow
    Implements IDisposable

    Private ReadOnly _control As Control

    Public Sub New()
        _control = New Control()
        Dim handle As IntPtr = _control.Handle   ' creates the handle now, on this thread
    End Sub

    Public Sub Post(ByVal action As Action)
        Try
            If _control.IsDisposed OrElse Not _control.IsHandleCreated Then Return
            _control.BeginInvoke(action)
        Catch ex As ObjectDisposedException
            ' The component was disposed meanwhile: the event is dropped.
        Catch ex As InvalidOperationException
            ' The handle was destroyed meanwhile: the event is dropped.
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _control.Dispose()
    End Sub
End Class
