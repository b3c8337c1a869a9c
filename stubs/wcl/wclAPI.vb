' Stand-in for the wcl Bluetooth/serial library, written for ThermoBarScan.
' This part: wclAPI, which loads and unloads the (stand-in) Bluetooth API, and its enums.

''' <summary>Transports the library may offer.</summary>
Public Enum wclTransport
    wclTransportBluetooth = 0
End Enum

''' <summary>Bluetooth stacks. The short names are aliases of the long ones.</summary>
Public Enum wclBluetoothAPI
    wclMicrosoftAPI = 0
    wclBlueSoleilAPI = 1
    wclToshibaAPI = 2
    wclWidcommAPI = 3
    Microsoft = wclMicrosoftAPI
    Toshiba = wclToshibaAPI
    Widcomm = wclWidcommAPI
End Enum

''' <summary>
''' Loads and unloads the API. The loaded state is shared by the whole library; the stand-in radio
''' offers the Bluetooth transport through the Microsoft API only.
''' </summary>
Public Class wclAPI
    Inherits Component

    Private Shared _loaded As Integer   ' 1 while loaded

    Friend Shared ReadOnly Property IsLoaded As Boolean
        Get
            Return Thread.VolatileRead(_loaded) = 1
        End Get
    End Property

    Public Function Load() As Integer
        Thread.VolatileWrite(_loaded, 1)
        Return wclErrors.WCL_E_SUCCESS
    End Function

    Public Function Unload() As Integer
        Thread.VolatileWrite(_loaded, 0)
        Return wclErrors.WCL_E_SUCCESS
    End Function

    Public ReadOnly Property Active As Boolean
        Get
            Return IsLoaded
        End Get
    End Property

    Public Function IsTransportExists(ByVal transport As wclTransport) As Boolean
        Return IsLoaded AndAlso transport = wclTransport.wclTransportBluetooth
    End Function

    Public Function IsBluetoothAPIExists(ByVal api As wclBluetoothAPI) As Boolean
        Return IsLoaded AndAlso api = wclBluetoothAPI.wclMicrosoftAPI
    End Function
End Class
