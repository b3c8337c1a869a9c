' Stand-in for the wcl Bluetooth/serial library, written for ThermoBarScan.
' This part: wclClient, which "connects" to a Bluetooth or serial device of the settings file by
' opening a TCP connection to the loopback endpoint where that device's stand-in listens, with its
' parameter classes, event arguments and enums.

Public Enum wclClientTransport
    ctAny = 0
    wclTransportBluetooth = 1
    etBluetooth = wclTransportBluetooth
    etSerial = 2
End Enum

Public Enum wclBaudRate
    etB115200 = 115200
End Enum

Public Enum wclByteSize
    EightBits = 8
End Enum

Public Enum wclParity
    NoParity = 0
End Enum

Public Enum wclStopBits
    etOne = 0
End Enum

''' <summary>Where a Bluetooth connection goes.</summary>
Public Class wclBluetoothParams
    Public Property Address As String
    Public Property Radio As wclBluetoothRadio
    Public Property Service As Guid
    Public Property Authentication As Boolean
End Class

''' <summary>Where a serial connection goes. The line settings are kept but have no effect.</summary>
Public Class wclSerialParams
    Public Property Port As UInteger
    Public Property BaudRate As wclBaudRate = wclBaudRate.etB115200
    Public Property ByteSize As wclByteSize = wclByteSize.EightBits
    Public Property Parity As wclParity = wclParity.NoParity
    Public Property StopBits As wclStopBits = wclStopBits.etOne
End Class

Public Class wclConnectEventArgs
    Inherits EventArgs

    Private ReadOnly _error As Integer

    Friend Sub New(ByVal errorCode As Integer)
        _error = errorCode
    End Sub

    ''' <summary>WCL_E_SUCCESS, or why the connection failed.</summary>
    Public ReadOnly Property [Error] As Integer
        Get
            Return _error
        End Get
    End Property
End Class

Public Class wclDataEventArgs
    Inherits EventArgs

    Private ReadOnly _data As Byte()

    Friend Sub New(ByVal data As Byte())
        _data = data
    End Sub

    ''' <summary>The bytes of one read, exactly as many as arrived.</summary>
    Public ReadOnly Property Data As Byte()
        Get
            Return _data
        End Get
    End Property
End Class

''' <summary>
''' A connection to one device. Connect returns at once; OnConnect, OnData and OnDisconnect are
''' raised later on the UI thread, never inside the call that caused them.
''' </summary>
Public Class wclClient
    Inherits Component

    ''' <summary>One connection attempt and, if it succeeds, the link it becomes.</summary>
    Private NotInheritable Class Link
        Public ReadOnly Tcp As New TcpClient()
        Public ReadOnly WriteLock As New Object()
        Public Stream As NetworkStream
        Public Connected As Boolean   ' set once the TCP connection is up
        Public Closed As Boolean      ' set once, when the link ends for any reason
        Public ReadOnly Cancelled As New ManualResetEvent(False)   ' set with Closed
    End Class

    Private ReadOnly _window As New EventWindow()
    Private ReadOnly _lock As New Object()
    Private _link As Link             ' the current attempt or link; Nothing when idle
    Private ReadOnly _bluetoothParams As New wclBluetoothParams()
    Private ReadOnly _serialParams As New wclSerialParams()

    Public Event OnConnect As EventHandler(Of wclConnectEventArgs)
    Public Event OnData As EventHandler(Of wclDataEventArgs)
    Public Event OnDisconnect As EventHandler

    Public Property Transport As wclClientTransport = wclClientTransport.ctAny

    ''' <summary>How long a connection attempt may take, in milliseconds (0: no limit).</summary>
    Public Property ConnectTimeout As UInteger = 10000

    Public ReadOnly Property BluetoothParams As wclBluetoothParams
        Get
            Return _bluetoothParams
        End Get
    End Property

    Public ReadOnly Property SerialParams As wclSerialParams
        Get
            Return _serialParams
        End Get
    End Property

    ''' <summary>
    ''' Starts connecting to the device named by BluetoothParams.Address or SerialParams.Port,
    ''' according to Transport. OnConnect reports the outcome.
    ''' </summary>
    Public Function Connect() As Integer
        Dim device As StandInDevice
        Select Case Transport
            Case wclClientTransport.wclTransportBluetooth
                device = DeviceFile.FindBluetooth(_bluetoothParams.Address)
            Case wclClientTransport.etSerial
                device = DeviceFile.FindSerial(_serialParams.Port)
            Case Else
                Return wclErrors.WCL_E_INVALID_ARGUMENT
        End Select

        Dim attempt As Link
        SyncLock _lock
            If _link IsNot Nothing Then Return wclErrors.WCL_E_ALREADY_CONNECTED
            attempt = New Link()
            _link = attempt
        End SyncLock

        Dim waitMs As Integer = If(ConnectTimeout = 0UI OrElse ConnectTimeout > Integer.MaxValue,
                                    Timeout.Infinite, CInt(ConnectTimeout))
        Dim worker As New Thread(Sub() Run(attempt, device, waitMs))
        worker.IsBackground = True
        worker.Name = "wcl client"
        worker.Start()
        Return wclErrors.WCL_E_SUCCESS
    End Function

    ''' <summary>Closes the link and raises OnDisconnect; cancels an attempt still connecting.</summary>
    Public Sub Disconnect()
        Dim current As Link
        SyncLock _lock
            current = _link
        End SyncLock
        If current IsNot Nothing Then EndLink(current, True)
    End Sub

    ''' <summary>Sends the first count bytes, before returning.</summary>
    Public Function Write(ByVal bytes As Byte(), ByVal count As UInteger) As Integer
        Dim current As Link
        SyncLock _lock
            current = _link
            If current Is Nothing OrElse Not current.Connected Then Return wclErrors.WCL_E_NOT_CONNECTED
        End SyncLock
        If bytes Is Nothing OrElse count > CUInt(bytes.Length) Then Return wclErrors.WCL_E_INVALID_ARGUMENT
        Try
            SyncLock current.WriteLock
                current.Stream.Write(bytes, 0, CInt(count))
            End SyncLock
        Catch ex As IOException
            Return wclErrors.WCL_E_WRITE_FAILED
        Catch ex As ObjectDisposedException
            Return wclErrors.WCL_E_WRITE_FAILED
        End Try
        Return wclErrors.WCL_E_SUCCESS
    End Function

    ' Runs on the worker thread: connects, reports the outcome, then reads until the link ends.
    Private Sub Run(ByVal attempt As Link, ByVal device As StandInDevice, ByVal waitMs As Integer)
        Dim result As Integer = wclErrors.WCL_E_SUCCESS
        If device Is Nothing Then
            result = wclErrors.WCL_E_DEVICE_NOT_FOUND
        Else
            Try
                Dim task = attempt.Tcp.ConnectAsync(device.Host, device.TcpPort)
                ' Observes a late failure, so an abandoned attempt leaves no unobserved exception.
                task.ContinueWith(Function(t) t.Exception)
                Dim waitFor As WaitHandle() = {CType(task, IAsyncResult).AsyncWaitHandle, attempt.Cancelled}
                Select Case WaitHandle.WaitAny(waitFor, waitMs)
                    Case WaitHandle.WaitTimeout
                        result = wclErrors.WCL_E_CONNECT_TIMEOUT
                    Case 1
                        result = wclErrors.WCL_E_CONNECT_FAILED   ' Disconnect cancelled the attempt
                    Case Else
                        If task.IsFaulted OrElse task.IsCanceled Then result = wclErrors.WCL_E_CONNECT_FAILED
                End Select
            Catch ex As Exception
                ' Unknown host, or closed by Disconnect before the attempt began.
                result = wclErrors.WCL_E_CONNECT_FAILED
            End Try
        End If

        SyncLock _lock
            If result = wclErrors.WCL_E_SUCCESS AndAlso attempt.Closed Then
                result = wclErrors.WCL_E_CONNECT_FAILED   ' Disconnect cancelled the attempt
            End If
            If result = wclErrors.WCL_E_SUCCESS Then
                Try
                    attempt.Stream = attempt.Tcp.GetStream()
                    attempt.Connected = True
                Catch ex As Exception
                    result = wclErrors.WCL_E_CONNECT_FAILED
                End Try
            End If
            If result <> wclErrors.WCL_E_SUCCESS Then
                attempt.Closed = True
                attempt.Tcp.Close()
                If _link Is attempt Then _link = Nothing
            End If
            Dim args As New wclConnectEventArgs(result)
            _window.Post(Sub() RaiseEvent OnConnect(Me, args))
        End SyncLock
        If result <> wclErrors.WCL_E_SUCCESS Then Return

        Dim buffer(4095) As Byte
        Do
            Dim count As Integer
            Try
                count = attempt.Stream.Read(buffer, 0, buffer.Length)
            Catch ex As Exception
                count = 0
            End Try
            If count <= 0 Then Exit Do
            Dim data(count - 1) As Byte
            Array.Copy(buffer, data, count)
            SyncLock _lock
                ' Nothing read after Disconnect is reported, so OnData never follows OnDisconnect.
                If attempt.Closed Then Exit Do
                Dim args As New wclDataEventArgs(data)
                _window.Post(Sub() RaiseEvent OnData(Me, args))
            End SyncLock
        Loop
        EndLink(attempt, True)
    End Sub

    ' Ends a link once: closes it, forgets it and, if it was up and raise is set, posts OnDisconnect.
    Private Sub EndLink(ByVal target As Link, ByVal raise As Boolean)
        SyncLock _lock
            If target.Closed Then Return
            target.Closed = True
            target.Cancelled.Set()
            If _link Is target Then _link = Nothing
            target.Tcp.Close()
            If raise AndAlso target.Connected Then
                _window.Post(Sub() RaiseEvent OnDisconnect(Me, EventArgs.Empty))
            End If
        End SyncLock
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            Dim current As Link
            SyncLock _lock
                current = _link
            End SyncLock
            If current IsNot Nothing Then EndLink(current, False)
            _window.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
