' Declares the controls and the shared state of a Windows Forms window that combines wcl Bluetooth
' components (API, Bluetooth discovery, client and serial discovery) with buttons, text boxes,
' list boxes and tab pages. The controls are used to read and set device values and to print
' barcodes. Every control field is declared WithEvents, so methods of Form1 can attach to their
' events through Handles clauses. The Public fields hold flags, counters and text buffers that any
' code with a Form1 reference can read or change.
Imports System.Media.SoundPlayer
Imports System.IO.Ports
Imports wcl
Imports System.Threading
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each button here is WithEvents, so its Click handler is bound by a Handles clause rather
    ''' than by an explicit AddHandler call.
    ''' </summary>
    Friend WithEvents readinstname As System.Windows.Forms.Button
    Friend WithEvents setinstname As System.Windows.Forms.Button
    Friend WithEvents TextBoxReadInstName As System.Windows.Forms.TextBox
    Friend WithEvents autoswitchquery As System.Windows.Forms.Button
    Friend WithEvents TextBoxAutoSw As System.Windows.Forms.TextBox
    Friend WithEvents Battpower As System.Windows.Forms.Button
    Friend WithEvents cal2 As System.Windows.Forms.Button
    Friend WithEvents cal1 As System.Windows.Forms.Button
    Friend WithEvents TextBoxBatPower As System.Windows.Forms.TextBox
    Friend WithEvents password1 As System.Windows.Forms.TextBox
    Friend WithEvents password As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectBlue is a TabPage, not a control that holds a value.
    ''' </summary>
    Friend WithEvents SelectBlue As System.Windows.Forms.TabPage
    Friend WithEvents APIStatus As System.Windows.Forms.Label
    Friend WithEvents btAPIUnload As System.Windows.Forms.Button
    Friend WithEvents btAPILoad As System.Windows.Forms.Button
    Friend WithEvents cbMicrosoft As System.Windows.Forms.CheckBox
    Friend WithEvents cbToshiba As System.Windows.Forms.CheckBox
    Friend WithEvents cbBlueSoleil As System.Windows.Forms.CheckBox
    Friend WithEvents cbBluetooth As System.Windows.Forms.CheckBox
    Friend WithEvents cbActive As System.Windows.Forms.CheckBox
    Friend WithEvents cbWidcomm As System.Windows.Forms.CheckBox
    Friend WithEvents Rad As System.Windows.Forms.Label
    ''' <summary>
    ''' cbRadioName is a ColumnHeader despite its cb prefix, unlike the CheckBox fields above it.
    ''' </summary>
    Friend WithEvents cbRadioName As System.Windows.Forms.ColumnHeader
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents SelBlue As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' DoWork on a BackgroundWorker runs on a thread-pool thread, so code there must not touch
    ''' these controls directly; progress and completion events are the usual way back to the UI
    ''' thread.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents clearbar As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents LbSprinter As System.Windows.Forms.ListBox
    Friend WithEvents sendpadd As System.Windows.Forms.Button
    Friend WithEvents readaddr As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents setprintheader As System.Windows.Forms.Button
    Friend WithEvents readheader As System.Windows.Forms.TextBox
    Friend WithEvents setheader As System.Windows.Forms.TextBox
    Friend WithEvents readprintheader As System.Windows.Forms.Button
    ''' <summary>
    ''' These fields use types from the imported wcl namespace, and WithEvents lets the form handle
    ''' the events those components raise.
    ''' </summary>
    Friend WithEvents WclAPI1 As wcl.wclAPI
    Friend WithEvents WclBluetoothDiscovery1 As wcl.wclBluetoothDiscovery
    Friend WithEvents WclClient1 As wcl.wclClient
    Friend WithEvents WclSerialDiscovery1 As wcl.wclSerialDiscovery
    Friend WithEvents latestscan As System.Windows.Forms.Button
    Friend WithEvents immediatedata As System.Windows.Forms.Button
    Friend WithEvents TextBoxLiveData As System.Windows.Forms.TextBox
    ''' <summary>
    ''' PrintBar is a second TabPage, holding the printer list, the connect and disconnect buttons
    ''' and the barcode text.
    ''' </summary>
    Friend WithEvents PrintBar As System.Windows.Forms.TabPage
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Lbprinter2 As System.Windows.Forms.ListBox
    Friend WithEvents disprint As System.Windows.Forms.Button
    Friend WithEvents connprint As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents printbarcode As System.Windows.Forms.Button
    Friend WithEvents TextBoxBarCodeTxt As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Until code assigns them, these fields hold their defaults: False for Boolean, 0 for Integer
    ''' and Nothing for String.
    ''' </summary>
    Public detected As Boolean
    Public printadd2 As String
    Public mv As Boolean
    Public Radios As wclBluetoothRadios
    Public Result As wclBluetoothRadio
    Public Radio As wclBluetoothRadio
    Public Devices As wclBluetoothDevices
    Public Device As wclBluetoothDevice
    Public Device2 As wclBluetoothDevice
    Public Device3 As wclBluetoothDevice
    ''' <summary>
    ''' A class-level Dim is Private, so StrTemp and Str1 are visible only inside Form1.
    ''' </summary>
    Dim StrTemp As String
    ''' <summary>
    ''' In VB.NET one As clause applies to every name before it, so pos, pos1 and i are all Integer.
    ''' </summary>
    Public pos, pos1, i As Integer
    Public bufflag As Boolean
    Public type, Address As String
    Public AddIndex, recdat As Integer
    Public str, alstr As String
    Public alchkswt As Boolean
    Public convswitch As Boolean
    Public Firstupal As Boolean
    Public newdownload As Boolean
    Dim Str1 As String
    Public Str2, str7 As String
    Public tabswitch As Boolean
    Public alarmmiss As Boolean
    ''' <summary>
    ''' sect10, sect11 and sect12 are three separate Boolean flags, all starting False.
    ''' </summary>
    Public sect10, sect11, sect12 As Boolean
    Public discovbt As Boolean
    Public colonj, colon2, colon3 As Boolean
    Public errcount As Integer
    Public errcount2 As Boolean
    Public txt As String
    Public printswitch As Boolean
    Public linecount As Integer
    Public StrIdx As Integer
    Public firstresult As Boolean
    Public strbuff As String
    Public parsedata As String
    Public conn As Boolean
    Public strfrd As String
    ''' <summary>
    ''' StringToPrint is Private, unlike the Public buffers above it.
    ''' </summary>
    Private StringToPrint As String

    ''' <summary>
    ''' With no As clause, this auto-implemented property is typed Object.
    ''' </summary>
    Private Property DataGridView1
End Class
