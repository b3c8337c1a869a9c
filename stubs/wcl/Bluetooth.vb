' Stand-in for the wcl Bluetooth/serial library, written for ThermoBarScan.
' This part: the Bluetooth radio and device classes and wclBluetoothDiscovery, which lists the
' one stand-in radio and "discovers" the Bluetooth devices of the settings file.

''' <summary>A Bluetooth radio. The stand-in has one, on the Microsoft API.</summary>
Public Class wclBluetoothRadio
    Private Const StandInAddress As String = "(02:00:00:00:00:01)"
    Private Const StandInName As String = "wcl stand-in radio"

    Public Property API As wclBluetoothAPI

    Public Function GetAddress(ByRef address As String) As Integer
        address = StandInAddress
        Return wclErrors.WCL_E_SUCCESS
    End Function

    Public Function GetName(ByRef name As String) As Integer
        name = StandInName
        Return wclErrors.WCL_E_SUCCESS
    End Function

    Public Function GetConnectable(ByRef connectable As Boolean) As Integer
        connectable = True
        Return wclErrors.WCL_E_SUCCESS
    End Function

    Public Function GetDiscoverable(ByRef discoverable As Boolean) As Integer
        discoverable = True
        Return wclErrors.WCL_E_SUCCESS
    End Function
End Class

''' <summary>A list of radios, filled by wclBluetoothDiscovery.EnumRadios.</summary>
Public Class wclBluetoothRadios
    Private ReadOnly _items As New List(Of wclBluetoothRadio)

    Public ReadOnly Property Count As Integer
        Get
            Return _items.Count
        End Get
    End Property

    Public ReadOnly Property Item(ByVal index As Integer) As wclBluetoothRadio
        Get
            Return _items(index)
        End Get
    End Property

    Friend Sub Clear()
        _items.Clear()
    End Sub

    Friend Sub Add(ByVal radio As wclBluetoothRadio)
        _items.Add(radio)
    End Sub
End Class

''' <summary>A remote Bluetooth device, known by its bracketed address.</summary>
Public Class wclBluetoothDevice
    Public Property Address As String

    ''' <summary>
    ''' Looks the device's name up in the settings file. When the address is unknown, name is left
    ''' as it was and WCL_E_DEVICE_NOT_FOUND is returned.
    ''' </summary>
    Public Function GetName(ByVal radio As wclBluetoothRadio, ByRef name As String) As Integer
        Dim device As StandInDevice = DeviceFile.FindBluetooth(Address)
        If device Is Nothing Then Return wclErrors.WCL_E_DEVICE_NOT_FOUND
        name = device.Name
        Return wclErrors.WCL_E_SUCCESS
    End Function
End Class

''' <summary>A list of devices, as found by a discovery.</summary>
Public Class wclBluetoothDevices
    Private ReadOnly _items As New List(Of wclBluetoothDevice)

    Public ReadOnly Property Count As Integer
        Get
            Return _items.Count
        End Get
    End Property

    Public ReadOnly Property Item(ByVal index As Integer) As wclBluetoothDevice
        Get
            Return _items(index)
        End Get
    End Property

    Friend Sub Add(ByVal device As wclBluetoothDevice)
        _items.Add(device)
    End Sub
End Class

Public Class wclBluetoothDiscoveryCompleteEventArgs
    Inherits EventArgs

    Private ReadOnly _devices As wclBluetoothDevices
    Private ReadOnly _radio As wclBluetoothRadio

    Friend Sub New(ByVal devices As wclBluetoothDevices, ByVal radio As wclBluetoothRadio)
        _devices = devices
        _radio = radio
    End Sub

    Public ReadOnly Property Devices As wclBluetoothDevices
        Get
            Return _devices
        End Get
    End Property

    Public ReadOnly Property Radio As wclBluetoothRadio
        Get
            Return _radio
        End Get
    End Property
End Class

''' <summary>Lists radios and discovers devices.</summary>
Public Class wclBluetoothDiscovery
    Inherits Component

    Private ReadOnly _window As New EventWindow()

    ''' <summary>Raised on the UI thread when a discovery started by Discovery has finished.</summary>
    Public Event OnDiscoveryComplete As EventHandler(Of wclBluetoothDiscoveryCompleteEventArgs)

    ''' <summary>Fills radios with the stand-in radio. Needs the API loaded.</summary>
    Public Function EnumRadios(ByVal radios As wclBluetoothRadios) As Integer
        If radios Is Nothing Then Return wclErrors.WCL_E_INVALID_ARGUMENT
        If Not wclAPI.IsLoaded Then Return wclErrors.WCL_E_API_NOT_LOADED
        radios.Clear()
        Dim radio As New wclBluetoothRadio()
        radio.API = wclBluetoothAPI.wclMicrosoftAPI
        radios.Add(radio)
        Return wclErrors.WCL_E_SUCCESS
    End Function

    ''' <summary>
    ''' Starts a discovery and returns at once; OnDiscoveryComplete then brings the Bluetooth
    ''' devices of the settings file.
    ''' </summary>
    Public Function Discovery(ByVal radio As wclBluetoothRadio) As Integer
        If Not wclAPI.IsLoaded Then Return wclErrors.WCL_E_API_NOT_LOADED
        If radio Is Nothing Then Return wclErrors.WCL_E_INVALID_ARGUMENT
        ThreadPool.QueueUserWorkItem(
            Sub(state As Object)
                Dim devices As New wclBluetoothDevices()
                For Each entry As StandInDevice In DeviceFile.Read()
                    If entry.IsSerial Then Continue For
                    Dim device As New wclBluetoothDevice()
                    device.Address = entry.Address
                    devices.Add(device)
                Next
                Dim args As New wclBluetoothDiscoveryCompleteEventArgs(devices, radio)
                _window.Post(Sub() RaiseEvent OnDiscoveryComplete(Me, args))
            End Sub)
        Return wclErrors.WCL_E_SUCCESS
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then _window.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
