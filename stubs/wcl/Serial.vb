' Stand-in for the wcl Bluetooth/serial library, written for ThermoBarScan.
' This part: the serial device classes and wclSerialDiscovery, which lists the serial lines of
' the settings file.

''' <summary>A serial port: its friendly name and COM port number.</summary>
Public Class wclSerialDevice
    Private ReadOnly _friendlyName As String
    Private ReadOnly _port As UInteger

    Friend Sub New(ByVal friendlyName As String, ByVal port As UInteger)
        _friendlyName = friendlyName
        _port = port
    End Sub

    Public ReadOnly Property FriendlyName As String
        Get
            Return _friendlyName
        End Get
    End Property

    Public ReadOnly Property Port As UInteger
        Get
            Return _port
        End Get
    End Property
End Class

''' <summary>A list of serial ports, filled by wclSerialDiscovery.EnumDevices.</summary>
Public Class wclSerialDevices
    Private ReadOnly _items As New List(Of wclSerialDevice)

    Public ReadOnly Property Count As Integer
        Get
            Return _items.Count
        End Get
    End Property

    Public ReadOnly Property Item(ByVal index As Integer) As wclSerialDevice
        Get
            Return _items(index)
        End Get
    End Property

    Friend Sub Clear()
        _items.Clear()
    End Sub

    Friend Sub Add(ByVal device As wclSerialDevice)
        _items.Add(device)
    End Sub
End Class

''' <summary>Lists the serial ports.</summary>
Public Class wclSerialDiscovery
    Inherits Component

    Public Function EnumDevices(ByVal devices As wclSerialDevices) As Integer
        If devices Is Nothing Then Return wclErrors.WCL_E_INVALID_ARGUMENT
        devices.Clear()
        For Each entry As StandInDevice In DeviceFile.Read()
            If entry.IsSerial Then devices.Add(New wclSerialDevice(entry.Name, entry.SerialPort))
        Next
        Return wclErrors.WCL_E_SUCCESS
    End Function
End Class
