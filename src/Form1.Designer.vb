Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.SelectBlue = New System.Windows.Forms.TabPage
        Me.avaiablebluetooth = New System.Windows.Forms.Label
        Me.SelBlue = New System.Windows.Forms.TextBox
        Me.Rad = New System.Windows.Forms.Label
        Me.lvRadios = New System.Windows.Forms.ListView
        Me.cbRadioAddress = New System.Windows.Forms.ColumnHeader
        Me.cbRadioAPI = New System.Windows.Forms.ColumnHeader
        Me.cbRadioConnectable = New System.Windows.Forms.ColumnHeader
        Me.cbRadioDiscoverable = New System.Windows.Forms.ColumnHeader
        Me.cbRadioName = New System.Windows.Forms.ColumnHeader
        Me.cbWidcomm = New System.Windows.Forms.CheckBox
        Me.cbMicrosoft = New System.Windows.Forms.CheckBox
        Me.cbToshiba = New System.Windows.Forms.CheckBox
        Me.cbBlueSoleil = New System.Windows.Forms.CheckBox
        Me.cbBluetooth = New System.Windows.Forms.CheckBox
        Me.cbActive = New System.Windows.Forms.CheckBox
        Me.APIStatus = New System.Windows.Forms.Label
        Me.btAPIUnload = New System.Windows.Forms.Button
        Me.btAPILoad = New System.Windows.Forms.Button
        Me.Discovery = New System.Windows.Forms.TabPage
        Me.remcomv4 = New System.Windows.Forms.Button
        Me.MM7100 = New System.Windows.Forms.Button
        Me.InstDiscGrid = New System.Windows.Forms.DataGridView
        Me.Type1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Serialnos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Names1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Bluetoothaddresses = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ButtonConnBT = New System.Windows.Forms.Button
        Me.discoverbtconfig = New System.Windows.Forms.Button
        Me.ThermoLog = New System.Windows.Forms.Button
        Me.BaudRate = New System.Windows.Forms.Button
        Me.ThermoBar = New System.Windows.Forms.Button
        Me.RemComm = New System.Windows.Forms.Button
        Me.BTPass = New System.Windows.Forms.TextBox
        Me.BTconfig = New System.Windows.Forms.Button
        Me.TextBox4 = New System.Windows.Forms.RichTextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.readaddr = New System.Windows.Forms.TextBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.sendpadd = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.LbSprinter = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.open1 = New System.Windows.Forms.Button
        Me.save1 = New System.Windows.Forms.Button
        Me.InstrBlueRange = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Clrall = New System.Windows.Forms.Button
        Me.TextBox40 = New System.Windows.Forms.TextBox
        Me.ConnStatusTxtBox = New System.Windows.Forms.TextBox
        Me.btdisconnect = New System.Windows.Forms.Button
        Me.clientconnect = New System.Windows.Forms.Button
        Me.btDiscovery = New System.Windows.Forms.Button
        Me.USBtab = New System.Windows.Forms.TabPage
        Me.ModelCodecb = New System.Windows.Forms.CheckBox
        Me.connstat4 = New System.Windows.Forms.TextBox
        Me.Disconnect3 = New System.Windows.Forms.Button
        Me.connect3 = New System.Windows.Forms.Button
        Me.usb = New System.Windows.Forms.CheckBox
        Me.enumerate = New System.Windows.Forms.Button
        Me.lvdevices = New System.Windows.Forms.ListView
        Me.chfriendlyname = New System.Windows.Forms.ColumnHeader
        Me.chport = New System.Windows.Forms.ColumnHeader
        Me.Download = New System.Windows.Forms.TabPage
        Me.Excel = New System.Windows.Forms.Button
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.scan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Serialno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.time = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Date1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Temp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.scalez = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.alarm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Barcode1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Translation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LogCounter2 = New System.Windows.Forms.TextBox
        Me.immediatedata = New System.Windows.Forms.Button
        Me.TextBoxLiveData = New System.Windows.Forms.TextBox
        Me.latestscan = New System.Windows.Forms.Button
        Me.CheckBoxTransBarcode = New System.Windows.Forms.CheckBox
        Me.MnuPrint = New System.Windows.Forms.Button
        Me.MnuPSetup = New System.Windows.Forms.Button
        Me.MnuPreview = New System.Windows.Forms.Button
        Me.clrData = New System.Windows.Forms.Button
        Me.saveas = New System.Windows.Forms.Button
        Me.counter = New System.Windows.Forms.Button
        Me.clearinst = New System.Windows.Forms.Button
        Me.getdata = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Logcounter = New System.Windows.Forms.TextBox
        Me.TranslateBar = New System.Windows.Forms.TabPage
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.barcode2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.meaning = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clearbar = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.loadbar = New System.Windows.Forms.Button
        Me.saveasbar = New System.Windows.Forms.Button
        Me.openbar = New System.Windows.Forms.Button
        Me.Setup = New System.Windows.Forms.TabPage
        Me.Setinstinfo = New System.Windows.Forms.Label
        Me.ReadInstInfo = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Datestr = New System.Windows.Forms.Label
        Me.timestr = New System.Windows.Forms.Label
        Me.clearSetup = New System.Windows.Forms.Button
        Me.ClearAllMem = New System.Windows.Forms.Button
        Me.readprintheader = New System.Windows.Forms.Button
        Me.setprintheader = New System.Windows.Forms.Button
        Me.readheader = New System.Windows.Forms.TextBox
        Me.setheader = New System.Windows.Forms.TextBox
        Me.password1 = New System.Windows.Forms.TextBox
        Me.password = New System.Windows.Forms.Button
        Me.TextBoxBatPower = New System.Windows.Forms.TextBox
        Me.Battpower = New System.Windows.Forms.Button
        Me.cal2 = New System.Windows.Forms.Button
        Me.cal1 = New System.Windows.Forms.Button
        Me.TextBoxAutoSw = New System.Windows.Forms.TextBox
        Me.autoswitchquery = New System.Windows.Forms.Button
        Me.toggleswitch = New System.Windows.Forms.Button
        Me.readinstname = New System.Windows.Forms.Button
        Me.setinstname = New System.Windows.Forms.Button
        Me.TextBoxReadInstName = New System.Windows.Forms.TextBox
        Me.TextBoxSetInstName = New System.Windows.Forms.TextBox
        Me.TextBoxSetSerNo = New System.Windows.Forms.TextBox
        Me.setsn = New System.Windows.Forms.Button
        Me.readsn1 = New System.Windows.Forms.TextBox
        Me.scale1 = New System.Windows.Forms.TextBox
        Me.tctype = New System.Windows.Forms.TextBox
        Me.Timedate = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.SetTCType = New System.Windows.Forms.ComboBox
        Me.SetSensorType = New System.Windows.Forms.ComboBox
        Me.readsn = New System.Windows.Forms.Button
        Me.Readscale = New System.Windows.Forms.Button
        Me.ReadTCtype = New System.Windows.Forms.Button
        Me.ReadTimeDate = New System.Windows.Forms.Button
        Me.SetTimeDate = New System.Windows.Forms.Button
        Me.PrintBar = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.AlarmBarcodes = New System.Windows.Forms.Button
        Me.masteralarm = New System.Windows.Forms.CheckBox
        Me.PRTLEGALARM = New System.Windows.Forms.Button
        Me.prtdelal = New System.Windows.Forms.Button
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.lowlimit = New System.Windows.Forms.TextBox
        Me.highlimit = New System.Windows.Forms.TextBox
        Me.prtalm = New System.Windows.Forms.Button
        Me.alarm1 = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.TextBoxDiscov2 = New System.Windows.Forms.TextBox
        Me.discover2 = New System.Windows.Forms.Button
        Me.printbarcodelist = New System.Windows.Forms.Button
        Me.clearprintbarcode = New System.Windows.Forms.Button
        Me.savebarcodefile = New System.Windows.Forms.Button
        Me.openbarcodefile = New System.Windows.Forms.Button
        Me.TextBoxBarCodes = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.printbarcode = New System.Windows.Forms.Button
        Me.TextBoxBarCodeTxt = New System.Windows.Forms.TextBox
        Me.ConnStatus = New System.Windows.Forms.TextBox
        Me.disprint = New System.Windows.Forms.Button
        Me.connprint = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.Lbprinter2 = New System.Windows.Forms.ListBox
        Me.Alarms = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Switchtoindivalarms = New System.Windows.Forms.Button
        Me.GlobalAlarms = New System.Windows.Forms.Button
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.g = New System.Windows.Forms.TextBox
        Me.glallowmess = New System.Windows.Forms.Label
        Me.GlAlHiMess = New System.Windows.Forms.Label
        Me.malmess = New System.Windows.Forms.TextBox
        Me.mahmess = New System.Windows.Forms.TextBox
        Me.uplegal = New System.Windows.Forms.Button
        Me.AlarmDataGridView = New System.Windows.Forms.DataGridView
        Me.number = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.barcode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.halarm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lalarm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LEG = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.hmessage = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lmessage = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.delGlobal = New System.Windows.Forms.Button
        Me.dloadm = New System.Windows.Forms.Button
        Me.uloadm = New System.Windows.Forms.Button
        Me.lmaster = New System.Windows.Forms.TextBox
        Me.hmaster = New System.Windows.Forms.TextBox
        Me.LowAlLbl = New System.Windows.Forms.Label
        Me.HiAlLbl = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.clearalarms3 = New System.Windows.Forms.Button
        Me.alcounter11 = New System.Windows.Forms.TextBox
        Me.Check = New System.Windows.Forms.Button
        Me.alcounter10 = New System.Windows.Forms.TextBox
        Me.clalm = New System.Windows.Forms.Button
        Me.downloadal = New System.Windows.Forms.Button
        Me.uploadal = New System.Windows.Forms.Button
        Me.saveasal = New System.Windows.Forms.Button
        Me.openal = New System.Windows.Forms.Button
        Me.Information = New System.Windows.Forms.TabPage
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.VersionTxtBox = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Serialnotxt = New System.Windows.Forms.TextBox
        Me.Nametxt = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog3 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog3 = New System.Windows.Forms.SaveFileDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.OpenFileDialog4 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog4 = New System.Windows.Forms.SaveFileDialog
        Me.WclAPI1 = New wcl.wclAPI
        Me.WclBluetoothDiscovery1 = New wcl.wclBluetoothDiscovery
        Me.WclClient1 = New wcl.wclClient
        Me.WclSerialDiscovery1 = New wcl.wclSerialDiscovery
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MainMessageBox = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Instrumentselected = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TabControl1.SuspendLayout()
        Me.SelectBlue.SuspendLayout()
        Me.Discovery.SuspendLayout()
        CType(Me.InstDiscGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.USBtab.SuspendLayout()
        Me.Download.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TranslateBar.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Setup.SuspendLayout()
        Me.PrintBar.SuspendLayout()
        Me.Alarms.SuspendLayout()
        CType(Me.AlarmDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Information.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'TabControl1
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.SelectBlue)
        Me.TabControl1.Controls.Add(Me.Discovery)
        Me.TabControl1.Controls.Add(Me.USBtab)
        Me.TabControl1.Controls.Add(Me.Download)
        Me.TabControl1.Controls.Add(Me.TranslateBar)
        Me.TabControl1.Controls.Add(Me.Setup)
        Me.TabControl1.Controls.Add(Me.PrintBar)
        Me.TabControl1.Controls.Add(Me.Alarms)
        Me.TabControl1.Controls.Add(Me.Information)
        Me.TabControl1.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(-2, 119)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(807, 486)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 1
        'SelectBlue
        Me.SelectBlue.BackColor = System.Drawing.Color.Gainsboro
        Me.SelectBlue.Controls.Add(Me.avaiablebluetooth)
        Me.SelectBlue.Controls.Add(Me.SelBlue)
        Me.SelectBlue.Controls.Add(Me.Rad)
        Me.SelectBlue.Controls.Add(Me.lvRadios)
        Me.SelectBlue.Controls.Add(Me.cbWidcomm)
        Me.SelectBlue.Controls.Add(Me.cbMicrosoft)
        Me.SelectBlue.Controls.Add(Me.cbToshiba)
        Me.SelectBlue.Controls.Add(Me.cbBlueSoleil)
        Me.SelectBlue.Controls.Add(Me.cbBluetooth)
        Me.SelectBlue.Controls.Add(Me.cbActive)
        Me.SelectBlue.Controls.Add(Me.APIStatus)
        Me.SelectBlue.Controls.Add(Me.btAPIUnload)
        Me.SelectBlue.Controls.Add(Me.btAPILoad)
        Me.SelectBlue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectBlue.ForeColor = System.Drawing.Color.Black
        Me.SelectBlue.Location = New System.Drawing.Point(4, 21)
        Me.SelectBlue.Name = "SelectBlue"
        Me.SelectBlue.Size = New System.Drawing.Size(799, 461)
        Me.SelectBlue.TabIndex = 4
        Me.SelectBlue.Text = "Select  Bluetooth"
        Me.SelectBlue.ToolTipText = "Select this Tab to Choose the System Bluetooth"
        'avaiablebluetooth
        Me.avaiablebluetooth.AutoSize = True
        Me.avaiablebluetooth.Location = New System.Drawing.Point(23, 65)
        Me.avaiablebluetooth.Name = "avaiablebluetooth"
        Me.avaiablebluetooth.Size = New System.Drawing.Size(202, 15)
        Me.avaiablebluetooth.TabIndex = 13
        Me.avaiablebluetooth.Text = "Available Bluetooth Handlers Found"
        'SelBlue
        Me.SelBlue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelBlue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelBlue.Location = New System.Drawing.Point(20, 366)
        Me.SelBlue.Name = "SelBlue"
        Me.SelBlue.Size = New System.Drawing.Size(579, 21)
        Me.SelBlue.TabIndex = 12
        Me.SelBlue.Text = "Please Select Bluetooth from list above"
        'Rad
        Me.Rad.AutoSize = True
        Me.Rad.Location = New System.Drawing.Point(23, 212)
        Me.Rad.Name = "Rad"
        Me.Rad.Size = New System.Drawing.Size(46, 15)
        Me.Rad.TabIndex = 11
        Me.Rad.Text = "Radios"
        'lvRadios
        Me.lvRadios.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvRadios.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvRadios.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cbRadioAddress, Me.cbRadioAPI, Me.cbRadioConnectable, Me.cbRadioDiscoverable, Me.cbRadioName})
        Me.lvRadios.FullRowSelect = True
        Me.lvRadios.GridLines = True
        Me.lvRadios.HideSelection = False
        Me.lvRadios.Location = New System.Drawing.Point(20, 230)
        Me.lvRadios.MultiSelect = False
        Me.lvRadios.Name = "lvRadios"
        Me.lvRadios.Size = New System.Drawing.Size(579, 121)
        Me.lvRadios.TabIndex = 5
        Me.lvRadios.UseCompatibleStateImageBehavior = False
        Me.lvRadios.View = System.Windows.Forms.View.Details
        'cbRadioAddress
        Me.cbRadioAddress.Text = "Address"
        Me.cbRadioAddress.Width = 110
        'cbRadioAPI
        Me.cbRadioAPI.Text = "API"
        Me.cbRadioAPI.Width = 140
        'cbRadioConnectable
        Me.cbRadioConnectable.Text = "Connect"
        Me.cbRadioConnectable.Width = 66
        'cbRadioDiscoverable
        Me.cbRadioDiscoverable.Text = "Discover"
        Me.cbRadioDiscoverable.Width = 66
        'cbRadioName
        Me.cbRadioName.Text = "Name"
        Me.cbRadioName.Width = 110
        'cbWidcomm
        Me.cbWidcomm.AutoSize = True
        Me.cbWidcomm.Location = New System.Drawing.Point(114, 93)
        Me.cbWidcomm.Name = "cbWidcomm"
        Me.cbWidcomm.Size = New System.Drawing.Size(82, 19)
        Me.cbWidcomm.TabIndex = 8
        Me.cbWidcomm.Text = "Widcomm"
        Me.cbWidcomm.UseVisualStyleBackColor = True
        'cbMicrosoft
        Me.cbMicrosoft.AutoSize = True
        Me.cbMicrosoft.Location = New System.Drawing.Point(26, 93)
        Me.cbMicrosoft.Name = "cbMicrosoft"
        Me.cbMicrosoft.Size = New System.Drawing.Size(76, 19)
        Me.cbMicrosoft.TabIndex = 7
        Me.cbMicrosoft.Text = "Microsoft"
        Me.cbMicrosoft.UseVisualStyleBackColor = True
        'cbToshiba
        Me.cbToshiba.AutoSize = True
        Me.cbToshiba.Location = New System.Drawing.Point(197, 93)
        Me.cbToshiba.Name = "cbToshiba"
        Me.cbToshiba.Size = New System.Drawing.Size(70, 19)
        Me.cbToshiba.TabIndex = 6
        Me.cbToshiba.Text = "Toshiba"
        Me.cbToshiba.UseVisualStyleBackColor = True
        'cbBlueSoleil
        Me.cbBlueSoleil.AutoSize = True
        Me.cbBlueSoleil.Location = New System.Drawing.Point(267, 93)
        Me.cbBlueSoleil.Name = "cbBlueSoleil"
        Me.cbBlueSoleil.Size = New System.Drawing.Size(82, 19)
        Me.cbBlueSoleil.TabIndex = 5
        Me.cbBlueSoleil.Text = "BlueSoliel"
        Me.cbBlueSoleil.UseVisualStyleBackColor = True
        'cbBluetooth
        Me.cbBluetooth.AutoSize = True
        Me.cbBluetooth.Location = New System.Drawing.Point(95, 156)
        Me.cbBluetooth.Name = "cbBluetooth"
        Me.cbBluetooth.Size = New System.Drawing.Size(78, 19)
        Me.cbBluetooth.TabIndex = 4
        Me.cbBluetooth.Text = "Bluetooth"
        Me.cbBluetooth.UseVisualStyleBackColor = True
        'cbActive
        Me.cbActive.AutoSize = True
        Me.cbActive.Location = New System.Drawing.Point(21, 156)
        Me.cbActive.Name = "cbActive"
        Me.cbActive.Size = New System.Drawing.Size(68, 19)
        Me.cbActive.TabIndex = 3
        Me.cbActive.Text = "Loaded"
        Me.cbActive.UseVisualStyleBackColor = True
        'APIStatus
        Me.APIStatus.AutoSize = True
        Me.APIStatus.Location = New System.Drawing.Point(17, 129)
        Me.APIStatus.Name = "APIStatus"
        Me.APIStatus.Size = New System.Drawing.Size(62, 15)
        Me.APIStatus.TabIndex = 2
        Me.APIStatus.Text = "API Status"
        'btAPIUnload
        Me.btAPIUnload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btAPIUnload.Font = New System.Drawing.Font("Lucida Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAPIUnload.Location = New System.Drawing.Point(355, 19)
        Me.btAPIUnload.Name = "btAPIUnload"
        Me.btAPIUnload.Size = New System.Drawing.Size(69, 26)
        Me.btAPIUnload.TabIndex = 1
        Me.btAPIUnload.Text = "Unload"
        Me.btAPIUnload.UseVisualStyleBackColor = True
        'btAPILoad
        Me.btAPILoad.AutoSize = True
        Me.btAPILoad.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btAPILoad.Font = New System.Drawing.Font("Lucida Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAPILoad.Location = New System.Drawing.Point(21, 19)
        Me.btAPILoad.Name = "btAPILoad"
        Me.btAPILoad.Size = New System.Drawing.Size(324, 26)
        Me.btAPILoad.TabIndex = 0
        Me.btAPILoad.Text = "Click to List and Load System Bluetooth Devices"
        Me.btAPILoad.UseVisualStyleBackColor = True
        'Discovery
        Me.Discovery.BackColor = System.Drawing.Color.Gainsboro
        Me.Discovery.Controls.Add(Me.remcomv4)
        Me.Discovery.Controls.Add(Me.MM7100)
        Me.Discovery.Controls.Add(Me.InstDiscGrid)
        Me.Discovery.Controls.Add(Me.ButtonConnBT)
        Me.Discovery.Controls.Add(Me.discoverbtconfig)
        Me.Discovery.Controls.Add(Me.ThermoLog)
        Me.Discovery.Controls.Add(Me.BaudRate)
        Me.Discovery.Controls.Add(Me.ThermoBar)
        Me.Discovery.Controls.Add(Me.RemComm)
        Me.Discovery.Controls.Add(Me.BTPass)
        Me.Discovery.Controls.Add(Me.BTconfig)
        Me.Discovery.Controls.Add(Me.TextBox4)
        Me.Discovery.Controls.Add(Me.Label26)
        Me.Discovery.Controls.Add(Me.readaddr)
        Me.Discovery.Controls.Add(Me.Button4)
        Me.Discovery.Controls.Add(Me.sendpadd)
        Me.Discovery.Controls.Add(Me.Label22)
        Me.Discovery.Controls.Add(Me.LbSprinter)
        Me.Discovery.Controls.Add(Me.GroupBox1)
        Me.Discovery.Controls.Add(Me.InstrBlueRange)
        Me.Discovery.Controls.Add(Me.TextBox6)
        Me.Discovery.Controls.Add(Me.Clrall)
        Me.Discovery.Controls.Add(Me.TextBox40)
        Me.Discovery.Controls.Add(Me.ConnStatusTxtBox)
        Me.Discovery.Controls.Add(Me.btdisconnect)
        Me.Discovery.Controls.Add(Me.clientconnect)
        Me.Discovery.Controls.Add(Me.btDiscovery)
        Me.Discovery.ForeColor = System.Drawing.Color.Black
        Me.Discovery.Location = New System.Drawing.Point(4, 21)
        Me.Discovery.Name = "Discovery"
        Me.Discovery.Padding = New System.Windows.Forms.Padding(3)
        Me.Discovery.Size = New System.Drawing.Size(799, 461)
        Me.Discovery.TabIndex = 0
        Me.Discovery.Text = "Discovery"
        Me.Discovery.ToolTipText = "This Tab to Select the Instrument to Connect to"
        'remcomv4
        Me.remcomv4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.remcomv4.Location = New System.Drawing.Point(218, 371)
        Me.remcomv4.Name = "remcomv4"
        Me.remcomv4.Size = New System.Drawing.Size(82, 23)
        Me.remcomv4.TabIndex = 49
        Me.remcomv4.Text = "Rem ComV4"
        Me.remcomv4.UseVisualStyleBackColor = True
        'MM7100
        Me.MM7100.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MM7100.Location = New System.Drawing.Point(413, 440)
        Me.MM7100.Name = "MM7100"
        Me.MM7100.Size = New System.Drawing.Size(144, 23)
        Me.MM7100.TabIndex = 48
        Me.MM7100.Text = "Set to TMEMM7100"
        Me.MM7100.UseVisualStyleBackColor = True
        'InstDiscGrid
        Me.InstDiscGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstDiscGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.InstDiscGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.InstDiscGrid.BackgroundColor = System.Drawing.Color.DarkGray
        Me.InstDiscGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.InstDiscGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Type1, Me.Serialnos, Me.Names1, Me.Bluetoothaddresses})
        Me.InstDiscGrid.Location = New System.Drawing.Point(13, 56)
        Me.InstDiscGrid.Name = "InstDiscGrid"
        Me.InstDiscGrid.RowHeadersVisible = False
        Me.InstDiscGrid.RowTemplate.DividerHeight = 1
        Me.InstDiscGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.InstDiscGrid.Size = New System.Drawing.Size(471, 309)
        Me.InstDiscGrid.TabIndex = 47
        'Type1
        Me.Type1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Type1.DividerWidth = 2
        Me.Type1.HeaderText = "Instrument Type"
        Me.Type1.MinimumWidth = 120
        Me.Type1.Name = "Type1"
        Me.Type1.ToolTipText = "Describes type of instrument detected"
        Me.Type1.Width = 120
        'Serialnos
        Me.Serialnos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Serialnos.DividerWidth = 2
        Me.Serialnos.HeaderText = "Serial Number"
        Me.Serialnos.MinimumWidth = 10
        Me.Serialnos.Name = "Serialnos"
        Me.Serialnos.ToolTipText = "This is the Instrument Serial No"
        Me.Serialnos.Width = 106
        'Names1
        Me.Names1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Names1.DividerWidth = 2
        Me.Names1.HeaderText = "Names"
        Me.Names1.MinimumWidth = 10
        Me.Names1.Name = "Names1"
        Me.Names1.ToolTipText = "This is the Instrument Name"
        Me.Names1.Width = 70
        'Bluetoothaddresses
        Me.Bluetoothaddresses.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Bluetoothaddresses.DividerWidth = 2
        Me.Bluetoothaddresses.HeaderText = "Bluetooth Address"
        Me.Bluetoothaddresses.MaxInputLength = 500000
        Me.Bluetoothaddresses.Name = "Bluetoothaddresses"
        Me.Bluetoothaddresses.ToolTipText = "This is the address of the Bluetooth device"
        Me.Bluetoothaddresses.Width = 131
        'ButtonConnBT
        Me.ButtonConnBT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonConnBT.Location = New System.Drawing.Point(126, 436)
        Me.ButtonConnBT.Name = "ButtonConnBT"
        Me.ButtonConnBT.Size = New System.Drawing.Size(125, 23)
        Me.ButtonConnBT.TabIndex = 46
        Me.ButtonConnBT.Text = "Connect BT"
        Me.ButtonConnBT.UseVisualStyleBackColor = True
        'discoverbtconfig
        Me.discoverbtconfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.discoverbtconfig.Location = New System.Drawing.Point(254, 436)
        Me.discoverbtconfig.Name = "discoverbtconfig"
        Me.discoverbtconfig.Size = New System.Drawing.Size(125, 23)
        Me.discoverbtconfig.TabIndex = 43
        Me.discoverbtconfig.Text = "Discover BT Config"
        Me.discoverbtconfig.UseVisualStyleBackColor = True
        'ThermoLog
        Me.ThermoLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ThermoLog.Location = New System.Drawing.Point(413, 411)
        Me.ThermoLog.Name = "ThermoLog"
        Me.ThermoLog.Size = New System.Drawing.Size(144, 23)
        Me.ThermoLog.TabIndex = 42
        Me.ThermoLog.Text = "Set To ThermoLog"
        Me.ThermoLog.UseVisualStyleBackColor = True
        'BaudRate
        Me.BaudRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BaudRate.Location = New System.Drawing.Point(306, 371)
        Me.BaudRate.Name = "BaudRate"
        Me.BaudRate.Size = New System.Drawing.Size(101, 23)
        Me.BaudRate.TabIndex = 41
        Me.BaudRate.Text = "Set Baud Rate 9600"
        Me.BaudRate.UseVisualStyleBackColor = True
        'ThermoBar
        Me.ThermoBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ThermoBar.Location = New System.Drawing.Point(413, 387)
        Me.ThermoBar.Name = "ThermoBar"
        Me.ThermoBar.Size = New System.Drawing.Size(144, 23)
        Me.ThermoBar.TabIndex = 40
        Me.ThermoBar.Text = "Set To ThermoBar"
        Me.ThermoBar.UseVisualStyleBackColor = True
        'RemComm
        Me.RemComm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemComm.Location = New System.Drawing.Point(120, 371)
        Me.RemComm.Name = "RemComm"
        Me.RemComm.Size = New System.Drawing.Size(92, 23)
        Me.RemComm.TabIndex = 39
        Me.RemComm.Text = "Rem ComV6"
        Me.RemComm.UseVisualStyleBackColor = True
        'BTPass
        Me.BTPass.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTPass.Location = New System.Drawing.Point(672, 440)
        Me.BTPass.Name = "BTPass"
        Me.BTPass.Size = New System.Drawing.Size(87, 20)
        Me.BTPass.TabIndex = 38
        'BTconfig
        Me.BTconfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTconfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 3.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTconfig.Location = New System.Drawing.Point(767, 445)
        Me.BTconfig.Name = "BTconfig"
        Me.BTconfig.Size = New System.Drawing.Size(21, 14)
        Me.BTconfig.TabIndex = 36
        Me.BTconfig.Text = "BT"
        Me.BTconfig.UseVisualStyleBackColor = True
        'TextBox4
        Me.TextBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.Location = New System.Drawing.Point(771, 416)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(17, 18)
        Me.TextBox4.TabIndex = 35
        Me.TextBox4.Text = ""
        Me.TextBox4.WordWrap = False
        'Label26
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Blue
        Me.Label26.Location = New System.Drawing.Point(600, 94)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(106, 13)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "Printers In Range"
        'readaddr
        Me.readaddr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.readaddr.Location = New System.Drawing.Point(681, 364)
        Me.readaddr.Name = "readaddr"
        Me.readaddr.Size = New System.Drawing.Size(113, 20)
        Me.readaddr.TabIndex = 31
        'Button4
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(595, 336)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(199, 23)
        Me.Button4.TabIndex = 30
        Me.Button4.Text = "Read Printer Linked To Instrument"
        Me.Button4.UseVisualStyleBackColor = True
        'sendpadd
        Me.sendpadd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sendpadd.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sendpadd.Location = New System.Drawing.Point(595, 307)
        Me.sendpadd.Name = "sendpadd"
        Me.sendpadd.Size = New System.Drawing.Size(199, 23)
        Me.sendpadd.TabIndex = 29
        Me.sendpadd.Text = "Link Printer To Instrument"
        Me.sendpadd.UseVisualStyleBackColor = True
        'Label22
        Me.Label22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(635, 107)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(93, 13)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "Printer Address"
        'LbSprinter
        Me.LbSprinter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbSprinter.FormattingEnabled = True
        Me.LbSprinter.ItemHeight = 12
        Me.LbSprinter.Location = New System.Drawing.Point(595, 123)
        Me.LbSprinter.Name = "LbSprinter"
        Me.LbSprinter.Size = New System.Drawing.Size(198, 148)
        Me.LbSprinter.TabIndex = 27
        'GroupBox1
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.open1)
        Me.GroupBox1.Controls.Add(Me.save1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(3, 411)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(158, 48)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CONFIGURATION FILE"
        'open1
        Me.open1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.open1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.open1.ForeColor = System.Drawing.Color.Black
        Me.open1.Location = New System.Drawing.Point(8, 19)
        Me.open1.Name = "open1"
        Me.open1.Size = New System.Drawing.Size(51, 23)
        Me.open1.TabIndex = 12
        Me.open1.Text = "Open"
        Me.open1.UseVisualStyleBackColor = True
        'save1
        Me.save1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.save1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.save1.ForeColor = System.Drawing.Color.Black
        Me.save1.Location = New System.Drawing.Point(65, 19)
        Me.save1.Name = "save1"
        Me.save1.Size = New System.Drawing.Size(46, 23)
        Me.save1.TabIndex = 13
        Me.save1.Text = "SaveAs"
        Me.save1.UseVisualStyleBackColor = True
        'InstrBlueRange
        Me.InstrBlueRange.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstrBlueRange.AutoSize = True
        Me.InstrBlueRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstrBlueRange.ForeColor = System.Drawing.Color.Blue
        Me.InstrBlueRange.Location = New System.Drawing.Point(10, 40)
        Me.InstrBlueRange.Name = "InstrBlueRange"
        Me.InstrBlueRange.Size = New System.Drawing.Size(186, 13)
        Me.InstrBlueRange.TabIndex = 23
        Me.InstrBlueRange.Text = "Instruments In Bluetooth Range"
        'TextBox6
        Me.TextBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox6.Location = New System.Drawing.Point(120, 400)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox6.Size = New System.Drawing.Size(287, 33)
        Me.TextBox6.TabIndex = 15
        Me.TextBox6.WordWrap = False
        'Clrall
        Me.Clrall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Clrall.Location = New System.Drawing.Point(12, 371)
        Me.Clrall.Name = "Clrall"
        Me.Clrall.Size = New System.Drawing.Size(102, 23)
        Me.Clrall.TabIndex = 14
        Me.Clrall.Text = "Clear All"
        Me.Clrall.UseVisualStyleBackColor = True
        'TextBox40
        Me.TextBox40.Location = New System.Drawing.Point(402, 6)
        Me.TextBox40.Multiline = True
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(121, 20)
        Me.TextBox40.TabIndex = 9
        Me.TextBox40.WordWrap = False
        'ConnStatusTxtBox
        Me.ConnStatusTxtBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnStatusTxtBox.Location = New System.Drawing.Point(632, 71)
        Me.ConnStatusTxtBox.Name = "ConnStatusTxtBox"
        Me.ConnStatusTxtBox.Size = New System.Drawing.Size(156, 20)
        Me.ConnStatusTxtBox.TabIndex = 8
        'btdisconnect
        Me.btdisconnect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btdisconnect.Location = New System.Drawing.Point(632, 42)
        Me.btdisconnect.Name = "btdisconnect"
        Me.btdisconnect.Size = New System.Drawing.Size(93, 23)
        Me.btdisconnect.TabIndex = 7
        Me.btdisconnect.Text = "Disconnect"
        Me.btdisconnect.UseVisualStyleBackColor = True
        'clientconnect
        Me.clientconnect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clientconnect.Location = New System.Drawing.Point(632, 10)
        Me.clientconnect.Name = "clientconnect"
        Me.clientconnect.Size = New System.Drawing.Size(74, 23)
        Me.clientconnect.TabIndex = 6
        Me.clientconnect.Text = "Connect"
        Me.clientconnect.UseVisualStyleBackColor = True
        'btDiscovery
        Me.btDiscovery.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btDiscovery.Location = New System.Drawing.Point(10, 6)
        Me.btDiscovery.Name = "btDiscovery"
        Me.btDiscovery.Size = New System.Drawing.Size(346, 23)
        Me.btDiscovery.TabIndex = 3
        Me.btDiscovery.Text = "Click Here To Start Discovery and Select Instrument"
        Me.btDiscovery.UseVisualStyleBackColor = True
        'USBtab
        Me.USBtab.BackColor = System.Drawing.Color.Gainsboro
        Me.USBtab.Controls.Add(Me.ModelCodecb)
        Me.USBtab.Controls.Add(Me.connstat4)
        Me.USBtab.Controls.Add(Me.Disconnect3)
        Me.USBtab.Controls.Add(Me.connect3)
        Me.USBtab.Controls.Add(Me.usb)
        Me.USBtab.Controls.Add(Me.enumerate)
        Me.USBtab.Controls.Add(Me.lvdevices)
        Me.USBtab.ForeColor = System.Drawing.Color.Black
        Me.USBtab.Location = New System.Drawing.Point(4, 21)
        Me.USBtab.Name = "USBtab"
        Me.USBtab.Size = New System.Drawing.Size(799, 461)
        Me.USBtab.TabIndex = 6
        Me.USBtab.Text = "USB"
        Me.USBtab.ToolTipText = "Here to Connect to the instrument"
        'ModelCodecb
        Me.ModelCodecb.AutoSize = True
        Me.ModelCodecb.Location = New System.Drawing.Point(267, 25)
        Me.ModelCodecb.Name = "ModelCodecb"
        Me.ModelCodecb.Size = New System.Drawing.Size(74, 16)
        Me.ModelCodecb.TabIndex = 7
        Me.ModelCodecb.Text = "MM7105"
        Me.ModelCodecb.UseVisualStyleBackColor = True
        'connstat4
        Me.connstat4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.connstat4.Location = New System.Drawing.Point(209, 418)
        Me.connstat4.Name = "connstat4"
        Me.connstat4.Size = New System.Drawing.Size(98, 20)
        Me.connstat4.TabIndex = 6
        'Disconnect3
        Me.Disconnect3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Disconnect3.Location = New System.Drawing.Point(107, 415)
        Me.Disconnect3.Name = "Disconnect3"
        Me.Disconnect3.Size = New System.Drawing.Size(83, 23)
        Me.Disconnect3.TabIndex = 5
        Me.Disconnect3.Text = "Disconnect"
        Me.Disconnect3.UseVisualStyleBackColor = True
        'connect3
        Me.connect3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.connect3.Location = New System.Drawing.Point(26, 415)
        Me.connect3.Name = "connect3"
        Me.connect3.Size = New System.Drawing.Size(75, 23)
        Me.connect3.TabIndex = 4
        Me.connect3.Text = "Connect"
        Me.connect3.UseVisualStyleBackColor = True
        'usb
        Me.usb.AutoSize = True
        Me.usb.Location = New System.Drawing.Point(209, 25)
        Me.usb.Name = "usb"
        Me.usb.Size = New System.Drawing.Size(46, 16)
        Me.usb.TabIndex = 3
        Me.usb.Text = "USB"
        Me.usb.UseVisualStyleBackColor = True
        'enumerate
        Me.enumerate.Location = New System.Drawing.Point(26, 18)
        Me.enumerate.Name = "enumerate"
        Me.enumerate.Size = New System.Drawing.Size(172, 23)
        Me.enumerate.TabIndex = 2
        Me.enumerate.Text = "Discover Serial Ports"
        Me.enumerate.UseVisualStyleBackColor = True
        'lvdevices
        Me.lvdevices.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvdevices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chfriendlyname, Me.chport})
        Me.lvdevices.Location = New System.Drawing.Point(26, 70)
        Me.lvdevices.Name = "lvdevices"
        Me.lvdevices.Size = New System.Drawing.Size(446, 220)
        Me.lvdevices.TabIndex = 1
        Me.lvdevices.UseCompatibleStateImageBehavior = False
        Me.lvdevices.View = System.Windows.Forms.View.Details
        'chfriendlyname
        Me.chfriendlyname.Text = "Friendly Name"
        Me.chfriendlyname.Width = 200
        'chport
        Me.chport.Text = "Port"
        'Download
        Me.Download.AutoScroll = True
        Me.Download.BackColor = System.Drawing.Color.Gainsboro
        Me.Download.Controls.Add(Me.Excel)
        Me.Download.Controls.Add(Me.DataGridView2)
        Me.Download.Controls.Add(Me.LogCounter2)
        Me.Download.Controls.Add(Me.immediatedata)
        Me.Download.Controls.Add(Me.TextBoxLiveData)
        Me.Download.Controls.Add(Me.latestscan)
        Me.Download.Controls.Add(Me.CheckBoxTransBarcode)
        Me.Download.Controls.Add(Me.MnuPrint)
        Me.Download.Controls.Add(Me.MnuPSetup)
        Me.Download.Controls.Add(Me.MnuPreview)
        Me.Download.Controls.Add(Me.clrData)
        Me.Download.Controls.Add(Me.saveas)
        Me.Download.Controls.Add(Me.counter)
        Me.Download.Controls.Add(Me.clearinst)
        Me.Download.Controls.Add(Me.getdata)
        Me.Download.Controls.Add(Me.Label8)
        Me.Download.Controls.Add(Me.Logcounter)
        Me.Download.ForeColor = System.Drawing.Color.Black
        Me.Download.Location = New System.Drawing.Point(4, 21)
        Me.Download.Name = "Download"
        Me.Download.Padding = New System.Windows.Forms.Padding(3)
        Me.Download.Size = New System.Drawing.Size(799, 461)
        Me.Download.TabIndex = 1
        Me.Download.Text = "Download Data"
        Me.Download.ToolTipText = "This Tab for Downloading and Storing Data"
        'Excel
        Me.Excel.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Excel.Location = New System.Drawing.Point(3, 155)
        Me.Excel.Name = "Excel"
        Me.Excel.Size = New System.Drawing.Size(75, 23)
        Me.Excel.TabIndex = 46
        Me.Excel.Text = "Excel"
        Me.Excel.UseVisualStyleBackColor = True
        'DataGridView2
        Me.DataGridView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.scan, Me.Serialno, Me.time, Me.Date1, Me.Temp, Me.scalez, Me.alarm, Me.Barcode1, Me.Translation})
        Me.DataGridView2.Location = New System.Drawing.Point(89, 6)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.Size = New System.Drawing.Size(669, 416)
        Me.DataGridView2.TabIndex = 45
        'scan
        Me.scan.DividerWidth = 1
        Me.scan.HeaderText = "Scan"
        Me.scan.Name = "scan"
        Me.scan.Width = 40
        'Serialno
        Me.Serialno.DividerWidth = 1
        Me.Serialno.HeaderText = "Serial No"
        Me.Serialno.Name = "Serialno"
        Me.Serialno.Width = 75
        'time
        Me.time.DividerWidth = 1
        Me.time.HeaderText = "Time"
        Me.time.Name = "time"
        Me.time.Width = 60
        'Date1
        Me.Date1.DividerWidth = 1
        Me.Date1.HeaderText = "Date"
        Me.Date1.Name = "Date1"
        Me.Date1.Width = 75
        'Temp
        Me.Temp.DividerWidth = 1
        Me.Temp.HeaderText = "Temp"
        Me.Temp.Name = "Temp"
        Me.Temp.Width = 50
        'scalez
        Me.scalez.DividerWidth = 1
        Me.scalez.HeaderText = "SCL"
        Me.scalez.Name = "scalez"
        Me.scalez.Width = 30
        'alarm
        Me.alarm.DividerWidth = 1
        Me.alarm.HeaderText = "Alarm"
        Me.alarm.Name = "alarm"
        Me.alarm.Width = 40
        'Barcode1
        Me.Barcode1.DividerWidth = 1
        Me.Barcode1.HeaderText = "Barcode"
        Me.Barcode1.Name = "Barcode1"
        Me.Barcode1.Width = 150
        'Translation
        Me.Translation.DividerWidth = 1
        Me.Translation.HeaderText = "Translation"
        Me.Translation.Name = "Translation"
        Me.Translation.Width = 145
        'LogCounter2
        Me.LogCounter2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LogCounter2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LogCounter2.Location = New System.Drawing.Point(12, 304)
        Me.LogCounter2.Name = "LogCounter2"
        Me.LogCounter2.Size = New System.Drawing.Size(44, 20)
        Me.LogCounter2.TabIndex = 39
        'immediatedata
        Me.immediatedata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.immediatedata.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.immediatedata.Location = New System.Drawing.Point(0, 437)
        Me.immediatedata.Name = "immediatedata"
        Me.immediatedata.Size = New System.Drawing.Size(75, 23)
        Me.immediatedata.TabIndex = 30
        Me.immediatedata.Text = "Live Data"
        Me.immediatedata.UseVisualStyleBackColor = True
        'TextBoxLiveData
        Me.TextBoxLiveData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLiveData.Location = New System.Drawing.Point(78, 440)
        Me.TextBoxLiveData.Name = "TextBoxLiveData"
        Me.TextBoxLiveData.Size = New System.Drawing.Size(451, 20)
        Me.TextBoxLiveData.TabIndex = 29
        'latestscan
        Me.latestscan.AllowDrop = True
        Me.latestscan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.latestscan.AutoSize = True
        Me.latestscan.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.latestscan.Location = New System.Drawing.Point(0, 401)
        Me.latestscan.Name = "latestscan"
        Me.latestscan.Size = New System.Drawing.Size(80, 33)
        Me.latestscan.TabIndex = 28
        Me.latestscan.Text = "Latest Scan"
        Me.latestscan.UseVisualStyleBackColor = True
        'CheckBoxTransBarcode
        Me.CheckBoxTransBarcode.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxTransBarcode.Location = New System.Drawing.Point(3, 6)
        Me.CheckBoxTransBarcode.Name = "CheckBoxTransBarcode"
        Me.CheckBoxTransBarcode.Size = New System.Drawing.Size(80, 32)
        Me.CheckBoxTransBarcode.TabIndex = 22
        Me.CheckBoxTransBarcode.Text = "Translate Barcodes"
        Me.CheckBoxTransBarcode.UseVisualStyleBackColor = True
        'MnuPrint
        Me.MnuPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuPrint.AutoSize = True
        Me.MnuPrint.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuPrint.Location = New System.Drawing.Point(731, 428)
        Me.MnuPrint.Name = "MnuPrint"
        Me.MnuPrint.Size = New System.Drawing.Size(66, 33)
        Me.MnuPrint.TabIndex = 20
        Me.MnuPrint.Text = "Print"
        Me.MnuPrint.UseVisualStyleBackColor = True
        'MnuPSetup
        Me.MnuPSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuPSetup.AutoSize = True
        Me.MnuPSetup.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuPSetup.Location = New System.Drawing.Point(545, 428)
        Me.MnuPSetup.Name = "MnuPSetup"
        Me.MnuPSetup.Size = New System.Drawing.Size(83, 33)
        Me.MnuPSetup.TabIndex = 19
        Me.MnuPSetup.Text = "Print Setup"
        Me.MnuPSetup.UseVisualStyleBackColor = True
        'MnuPreview
        Me.MnuPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuPreview.AutoSize = True
        Me.MnuPreview.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuPreview.Location = New System.Drawing.Point(634, 428)
        Me.MnuPreview.Name = "MnuPreview"
        Me.MnuPreview.Size = New System.Drawing.Size(91, 33)
        Me.MnuPreview.TabIndex = 18
        Me.MnuPreview.Text = "Print Preview"
        Me.MnuPreview.UseVisualStyleBackColor = True
        'clrData
        Me.clrData.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clrData.Location = New System.Drawing.Point(3, 64)
        Me.clrData.Name = "clrData"
        Me.clrData.Size = New System.Drawing.Size(75, 39)
        Me.clrData.TabIndex = 17
        Me.clrData.Text = "Clear Screen"
        Me.clrData.UseVisualStyleBackColor = True
        'saveas
        Me.saveas.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.saveas.Location = New System.Drawing.Point(3, 109)
        Me.saveas.Name = "saveas"
        Me.saveas.Size = New System.Drawing.Size(75, 23)
        Me.saveas.TabIndex = 15
        Me.saveas.Text = "Save Data"
        Me.saveas.UseVisualStyleBackColor = True
        'counter
        Me.counter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.counter.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.counter.Location = New System.Drawing.Point(3, 217)
        Me.counter.Name = "counter"
        Me.counter.Size = New System.Drawing.Size(80, 23)
        Me.counter.TabIndex = 13
        Me.counter.Text = "No of Scans"
        Me.counter.UseVisualStyleBackColor = True
        'clearinst
        Me.clearinst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clearinst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clearinst.Location = New System.Drawing.Point(3, 351)
        Me.clearinst.Name = "clearinst"
        Me.clearinst.Size = New System.Drawing.Size(75, 34)
        Me.clearinst.TabIndex = 12
        Me.clearinst.Text = "Clear Instrument"
        Me.clearinst.UseVisualStyleBackColor = True
        'getdata
        Me.getdata.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.getdata.Location = New System.Drawing.Point(3, 35)
        Me.getdata.Name = "getdata"
        Me.getdata.Size = New System.Drawing.Size(75, 23)
        Me.getdata.TabIndex = 11
        Me.getdata.Text = "Get Data"
        Me.getdata.UseVisualStyleBackColor = True
        'Label8
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 269)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 32)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Scans Downloaded"
        'Logcounter
        Me.Logcounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Logcounter.Location = New System.Drawing.Point(12, 246)
        Me.Logcounter.Name = "Logcounter"
        Me.Logcounter.Size = New System.Drawing.Size(44, 20)
        Me.Logcounter.TabIndex = 8
        'TranslateBar
        Me.TranslateBar.BackColor = System.Drawing.Color.Gainsboro
        Me.TranslateBar.Controls.Add(Me.DataGridView3)
        Me.TranslateBar.Controls.Add(Me.clearbar)
        Me.TranslateBar.Controls.Add(Me.Label20)
        Me.TranslateBar.Controls.Add(Me.loadbar)
        Me.TranslateBar.Controls.Add(Me.saveasbar)
        Me.TranslateBar.Controls.Add(Me.openbar)
        Me.TranslateBar.ForeColor = System.Drawing.Color.Black
        Me.TranslateBar.Location = New System.Drawing.Point(4, 21)
        Me.TranslateBar.Name = "TranslateBar"
        Me.TranslateBar.Size = New System.Drawing.Size(799, 461)
        Me.TranslateBar.TabIndex = 2
        Me.TranslateBar.Text = "Translate Barcodes"
        Me.TranslateBar.ToolTipText = "Here to Enter Translations for Barcodes"
        'DataGridView3
        Me.DataGridView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.barcode2, Me.meaning})
        Me.DataGridView3.Location = New System.Drawing.Point(113, 24)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.Size = New System.Drawing.Size(530, 428)
        Me.DataGridView3.TabIndex = 12
        'barcode2
        Me.barcode2.DividerWidth = 2
        Me.barcode2.HeaderText = "Barcode"
        Me.barcode2.Name = "barcode2"
        Me.barcode2.ToolTipText = "Enter the Barcode Here"
        Me.barcode2.Width = 240
        'meaning
        Me.meaning.DividerWidth = 2
        Me.meaning.HeaderText = "Description"
        Me.meaning.Name = "meaning"
        Me.meaning.ToolTipText = "Enter Description of barcode here"
        Me.meaning.Width = 240
        'clearbar
        Me.clearbar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clearbar.Location = New System.Drawing.Point(9, 391)
        Me.clearbar.Name = "clearbar"
        Me.clearbar.Size = New System.Drawing.Size(75, 23)
        Me.clearbar.TabIndex = 11
        Me.clearbar.Text = "Clear"
        Me.clearbar.UseVisualStyleBackColor = True
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(141, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(330, 12)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "Enter Barcode information    ---    barcode,description"
        'loadbar
        Me.loadbar.Location = New System.Drawing.Point(12, 38)
        Me.loadbar.Name = "loadbar"
        Me.loadbar.Size = New System.Drawing.Size(75, 23)
        Me.loadbar.TabIndex = 9
        Me.loadbar.Text = "Load File"
        Me.loadbar.UseVisualStyleBackColor = True
        'saveasbar
        Me.saveasbar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.saveasbar.Location = New System.Drawing.Point(10, 207)
        Me.saveasbar.Name = "saveasbar"
        Me.saveasbar.Size = New System.Drawing.Size(75, 23)
        Me.saveasbar.TabIndex = 8
        Me.saveasbar.Text = "Save File"
        Me.saveasbar.UseVisualStyleBackColor = True
        'openbar
        Me.openbar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.openbar.Location = New System.Drawing.Point(10, 178)
        Me.openbar.Name = "openbar"
        Me.openbar.Size = New System.Drawing.Size(75, 23)
        Me.openbar.TabIndex = 7
        Me.openbar.Text = "Open File"
        Me.openbar.UseVisualStyleBackColor = True
        'Setup
        Me.Setup.BackColor = System.Drawing.Color.Gainsboro
        Me.Setup.Controls.Add(Me.Setinstinfo)
        Me.Setup.Controls.Add(Me.ReadInstInfo)
        Me.Setup.Controls.Add(Me.Label28)
        Me.Setup.Controls.Add(Me.Label9)
        Me.Setup.Controls.Add(Me.Datestr)
        Me.Setup.Controls.Add(Me.timestr)
        Me.Setup.Controls.Add(Me.clearSetup)
        Me.Setup.Controls.Add(Me.ClearAllMem)
        Me.Setup.Controls.Add(Me.readprintheader)
        Me.Setup.Controls.Add(Me.setprintheader)
        Me.Setup.Controls.Add(Me.readheader)
        Me.Setup.Controls.Add(Me.setheader)
        Me.Setup.Controls.Add(Me.password1)
        Me.Setup.Controls.Add(Me.password)
        Me.Setup.Controls.Add(Me.TextBoxBatPower)
        Me.Setup.Controls.Add(Me.Battpower)
        Me.Setup.Controls.Add(Me.cal2)
        Me.Setup.Controls.Add(Me.cal1)
        Me.Setup.Controls.Add(Me.TextBoxAutoSw)
        Me.Setup.Controls.Add(Me.autoswitchquery)
        Me.Setup.Controls.Add(Me.toggleswitch)
        Me.Setup.Controls.Add(Me.readinstname)
        Me.Setup.Controls.Add(Me.setinstname)
        Me.Setup.Controls.Add(Me.TextBoxReadInstName)
        Me.Setup.Controls.Add(Me.TextBoxSetInstName)
        Me.Setup.Controls.Add(Me.TextBoxSetSerNo)
        Me.Setup.Controls.Add(Me.setsn)
        Me.Setup.Controls.Add(Me.readsn1)
        Me.Setup.Controls.Add(Me.scale1)
        Me.Setup.Controls.Add(Me.tctype)
        Me.Setup.Controls.Add(Me.Timedate)
        Me.Setup.Controls.Add(Me.Label13)
        Me.Setup.Controls.Add(Me.Label12)
        Me.Setup.Controls.Add(Me.SetTCType)
        Me.Setup.Controls.Add(Me.SetSensorType)
        Me.Setup.Controls.Add(Me.readsn)
        Me.Setup.Controls.Add(Me.Readscale)
        Me.Setup.Controls.Add(Me.ReadTCtype)
        Me.Setup.Controls.Add(Me.ReadTimeDate)
        Me.Setup.Controls.Add(Me.SetTimeDate)
        Me.Setup.ForeColor = System.Drawing.Color.Black
        Me.Setup.Location = New System.Drawing.Point(4, 21)
        Me.Setup.Name = "Setup"
        Me.Setup.Size = New System.Drawing.Size(799, 461)
        Me.Setup.TabIndex = 3
        Me.Setup.Text = "Setup"
        Me.Setup.ToolTipText = "Here to Set Operating Parameters for Your Instrument"
        'Setinstinfo
        Me.Setinstinfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Setinstinfo.AutoSize = True
        Me.Setinstinfo.Font = New System.Drawing.Font("Lucida Sans", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Setinstinfo.Location = New System.Drawing.Point(414, 59)
        Me.Setinstinfo.Name = "Setinstinfo"
        Me.Setinstinfo.Size = New System.Drawing.Size(214, 17)
        Me.Setinstinfo.TabIndex = 50
        Me.Setinstinfo.Text = "Set Instrument Information"
        'ReadInstInfo
        Me.ReadInstInfo.AutoSize = True
        Me.ReadInstInfo.Font = New System.Drawing.Font("Lucida Sans", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReadInstInfo.Location = New System.Drawing.Point(14, 59)
        Me.ReadInstInfo.Name = "ReadInstInfo"
        Me.ReadInstInfo.Size = New System.Drawing.Size(228, 17)
        Me.ReadInstInfo.TabIndex = 49
        Me.ReadInstInfo.Text = "Read Instrument Information"
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(14, 18)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(78, 13)
        Me.Label28.TabIndex = 48
        Me.Label28.Text = "System Date"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(197, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 47
        Me.Label9.Text = "System Time"
        'Datestr
        Me.Datestr.AutoSize = True
        Me.Datestr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Datestr.Location = New System.Drawing.Point(101, 18)
        Me.Datestr.Name = "Datestr"
        Me.Datestr.Size = New System.Drawing.Size(72, 14)
        Me.Datestr.TabIndex = 46
        Me.Datestr.Text = "Datestring"
        'timestr
        Me.timestr.AutoSize = True
        Me.timestr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.timestr.Location = New System.Drawing.Point(284, 15)
        Me.timestr.Name = "timestr"
        Me.timestr.Size = New System.Drawing.Size(70, 14)
        Me.timestr.TabIndex = 45
        Me.timestr.Text = "timestring"
        'clearSetup
        Me.clearSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clearSetup.Location = New System.Drawing.Point(707, 428)
        Me.clearSetup.Name = "clearSetup"
        Me.clearSetup.Size = New System.Drawing.Size(89, 23)
        Me.clearSetup.TabIndex = 44
        Me.clearSetup.Text = "Clear Screen"
        Me.clearSetup.UseVisualStyleBackColor = True
        'ClearAllMem
        Me.ClearAllMem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ClearAllMem.Location = New System.Drawing.Point(454, 429)
        Me.ClearAllMem.Name = "ClearAllMem"
        Me.ClearAllMem.Size = New System.Drawing.Size(79, 22)
        Me.ClearAllMem.TabIndex = 43
        Me.ClearAllMem.Tag = "Clear All Instrument Memory use with caution"
        Me.ClearAllMem.Text = "Clear All Memory"
        Me.ClearAllMem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ClearAllMem.UseVisualStyleBackColor = True
        'readprintheader
        Me.readprintheader.Location = New System.Drawing.Point(20, 222)
        Me.readprintheader.Name = "readprintheader"
        Me.readprintheader.Size = New System.Drawing.Size(112, 23)
        Me.readprintheader.TabIndex = 42
        Me.readprintheader.Text = "Read Print Header"
        Me.readprintheader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.readprintheader.UseVisualStyleBackColor = True
        'setprintheader
        Me.setprintheader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.setprintheader.Location = New System.Drawing.Point(417, 221)
        Me.setprintheader.Name = "setprintheader"
        Me.setprintheader.Size = New System.Drawing.Size(161, 23)
        Me.setprintheader.TabIndex = 41
        Me.setprintheader.Text = "Set Print Header"
        Me.setprintheader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setprintheader.UseVisualStyleBackColor = True
        'readheader
        Me.readheader.Location = New System.Drawing.Point(174, 226)
        Me.readheader.Name = "readheader"
        Me.readheader.Size = New System.Drawing.Size(127, 20)
        Me.readheader.TabIndex = 40
        'setheader
        Me.setheader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.setheader.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.setheader.Location = New System.Drawing.Point(587, 222)
        Me.setheader.MaxLength = 24
        Me.setheader.Name = "setheader"
        Me.setheader.Size = New System.Drawing.Size(121, 20)
        Me.setheader.TabIndex = 39
        'password1
        Me.password1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.password1.Location = New System.Drawing.Point(142, 431)
        Me.password1.Name = "password1"
        Me.password1.Size = New System.Drawing.Size(100, 20)
        Me.password1.TabIndex = 37
        'password
        Me.password.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.password.Location = New System.Drawing.Point(9, 429)
        Me.password.Name = "password"
        Me.password.Size = New System.Drawing.Size(123, 23)
        Me.password.TabIndex = 36
        Me.password.Text = "Enter Calibration Password"
        Me.password.UseVisualStyleBackColor = True
        'TextBoxBatPower
        Me.TextBoxBatPower.Location = New System.Drawing.Point(173, 278)
        Me.TextBoxBatPower.Name = "TextBoxBatPower"
        Me.TextBoxBatPower.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxBatPower.TabIndex = 33
        'Battpower
        Me.Battpower.Location = New System.Drawing.Point(20, 277)
        Me.Battpower.Name = "Battpower"
        Me.Battpower.Size = New System.Drawing.Size(112, 23)
        Me.Battpower.TabIndex = 32
        Me.Battpower.Text = "Battery Power?"
        Me.Battpower.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Battpower.UseVisualStyleBackColor = True
        'cal2
        Me.cal2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cal2.Location = New System.Drawing.Point(314, 429)
        Me.cal2.Name = "cal2"
        Me.cal2.Size = New System.Drawing.Size(105, 23)
        Me.cal2.TabIndex = 31
        Me.cal2.Text = "Cal Stage 0'C"
        Me.cal2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cal2.UseVisualStyleBackColor = True
        'cal1
        Me.cal1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cal1.Location = New System.Drawing.Point(314, 400)
        Me.cal1.Name = "cal1"
        Me.cal1.Size = New System.Drawing.Size(93, 23)
        Me.cal1.TabIndex = 30
        Me.cal1.Text = "Cal Stage mV"
        Me.cal1.UseVisualStyleBackColor = True
        'TextBoxAutoSw
        Me.TextBoxAutoSw.Location = New System.Drawing.Point(173, 254)
        Me.TextBoxAutoSw.Name = "TextBoxAutoSw"
        Me.TextBoxAutoSw.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxAutoSw.TabIndex = 29
        'autoswitchquery
        Me.autoswitchquery.Location = New System.Drawing.Point(19, 251)
        Me.autoswitchquery.Name = "autoswitchquery"
        Me.autoswitchquery.Size = New System.Drawing.Size(113, 23)
        Me.autoswitchquery.TabIndex = 28
        Me.autoswitchquery.Text = "Autoswitch on?"
        Me.autoswitchquery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.autoswitchquery.UseVisualStyleBackColor = True
        'toggleswitch
        Me.toggleswitch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.toggleswitch.Location = New System.Drawing.Point(417, 253)
        Me.toggleswitch.Name = "toggleswitch"
        Me.toggleswitch.Size = New System.Drawing.Size(161, 23)
        Me.toggleswitch.TabIndex = 27
        Me.toggleswitch.Text = "Toggle Autoswitch Off"
        Me.toggleswitch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.toggleswitch.UseVisualStyleBackColor = True
        'readinstname
        Me.readinstname.Location = New System.Drawing.Point(20, 193)
        Me.readinstname.Name = "readinstname"
        Me.readinstname.Size = New System.Drawing.Size(113, 23)
        Me.readinstname.TabIndex = 26
        Me.readinstname.Text = "Read Inst Name"
        Me.readinstname.UseVisualStyleBackColor = True
        'setinstname
        Me.setinstname.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.setinstname.Location = New System.Drawing.Point(417, 192)
        Me.setinstname.Name = "setinstname"
        Me.setinstname.Size = New System.Drawing.Size(161, 23)
        Me.setinstname.TabIndex = 25
        Me.setinstname.Text = "Set Inst Name"
        Me.setinstname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setinstname.UseVisualStyleBackColor = True
        'TextBoxReadInstName
        Me.TextBoxReadInstName.Location = New System.Drawing.Point(174, 196)
        Me.TextBoxReadInstName.Name = "TextBoxReadInstName"
        Me.TextBoxReadInstName.Size = New System.Drawing.Size(126, 20)
        Me.TextBoxReadInstName.TabIndex = 24
        'TextBoxSetInstName
        Me.TextBoxSetInstName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSetInstName.Location = New System.Drawing.Point(587, 193)
        Me.TextBoxSetInstName.Name = "TextBoxSetInstName"
        Me.TextBoxSetInstName.Size = New System.Drawing.Size(104, 20)
        Me.TextBoxSetInstName.TabIndex = 23
        'TextBoxSetSerNo
        Me.TextBoxSetSerNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSetSerNo.Location = New System.Drawing.Point(588, 357)
        Me.TextBoxSetSerNo.Name = "TextBoxSetSerNo"
        Me.TextBoxSetSerNo.Size = New System.Drawing.Size(104, 20)
        Me.TextBoxSetSerNo.TabIndex = 21
        'setsn
        Me.setsn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.setsn.Location = New System.Drawing.Point(418, 357)
        Me.setsn.Name = "setsn"
        Me.setsn.Size = New System.Drawing.Size(113, 23)
        Me.setsn.TabIndex = 20
        Me.setsn.Text = "Set Serial Number"
        Me.setsn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.setsn.UseVisualStyleBackColor = True
        'readsn1
        Me.readsn1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.readsn1.Location = New System.Drawing.Point(175, 358)
        Me.readsn1.Name = "readsn1"
        Me.readsn1.Size = New System.Drawing.Size(100, 20)
        Me.readsn1.TabIndex = 19
        'scale1
        Me.scale1.Location = New System.Drawing.Point(174, 159)
        Me.scale1.Name = "scale1"
        Me.scale1.Size = New System.Drawing.Size(35, 20)
        Me.scale1.TabIndex = 18
        'tctype
        Me.tctype.Location = New System.Drawing.Point(174, 133)
        Me.tctype.Name = "tctype"
        Me.tctype.Size = New System.Drawing.Size(35, 20)
        Me.tctype.TabIndex = 17
        'Timedate
        Me.Timedate.Location = New System.Drawing.Point(174, 105)
        Me.Timedate.Name = "Timedate"
        Me.Timedate.Size = New System.Drawing.Size(126, 20)
        Me.Timedate.TabIndex = 16
        'Label13
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(415, 159)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(142, 12)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Set Temperature Scale"
        'Label12
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(415, 135)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 12)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Set Sensor Type"
        'SetTCType
        Me.SetTCType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetTCType.FormattingEnabled = True
        Me.SetTCType.Items.AddRange(New Object() {"C", "F", "A"})
        Me.SetTCType.Location = New System.Drawing.Point(587, 156)
        Me.SetTCType.Name = "SetTCType"
        Me.SetTCType.Size = New System.Drawing.Size(41, 20)
        Me.SetTCType.TabIndex = 13
        'SetSensorType
        Me.SetSensorType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetSensorType.FormattingEnabled = True
        Me.SetSensorType.Items.AddRange(New Object() {"K", "T", "J", "R", "N", "E", "S", "I/R", "mV"})
        Me.SetSensorType.Location = New System.Drawing.Point(587, 131)
        Me.SetSensorType.Name = "SetSensorType"
        Me.SetSensorType.Size = New System.Drawing.Size(41, 20)
        Me.SetSensorType.TabIndex = 12
        'readsn
        Me.readsn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.readsn.Location = New System.Drawing.Point(20, 357)
        Me.readsn.Name = "readsn"
        Me.readsn.Size = New System.Drawing.Size(113, 23)
        Me.readsn.TabIndex = 11
        Me.readsn.Text = "Read S/N"
        Me.readsn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.readsn.UseVisualStyleBackColor = True
        'Readscale
        Me.Readscale.Location = New System.Drawing.Point(17, 156)
        Me.Readscale.Name = "Readscale"
        Me.Readscale.Size = New System.Drawing.Size(113, 23)
        Me.Readscale.TabIndex = 10
        Me.Readscale.Text = "Read Scale"
        Me.Readscale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Readscale.UseVisualStyleBackColor = True
        'ReadTCtype
        Me.ReadTCtype.Location = New System.Drawing.Point(17, 131)
        Me.ReadTCtype.Name = "ReadTCtype"
        Me.ReadTCtype.Size = New System.Drawing.Size(113, 23)
        Me.ReadTCtype.TabIndex = 9
        Me.ReadTCtype.Text = "Read T/C Type"
        Me.ReadTCtype.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ReadTCtype.UseVisualStyleBackColor = True
        'ReadTimeDate
        Me.ReadTimeDate.Location = New System.Drawing.Point(17, 103)
        Me.ReadTimeDate.Name = "ReadTimeDate"
        Me.ReadTimeDate.Size = New System.Drawing.Size(130, 23)
        Me.ReadTimeDate.TabIndex = 8
        Me.ReadTimeDate.Text = " Read Time/Date"
        Me.ReadTimeDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ReadTimeDate.UseVisualStyleBackColor = True
        'SetTimeDate
        Me.SetTimeDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetTimeDate.Location = New System.Drawing.Point(417, 102)
        Me.SetTimeDate.Name = "SetTimeDate"
        Me.SetTimeDate.Size = New System.Drawing.Size(171, 23)
        Me.SetTimeDate.TabIndex = 7
        Me.SetTimeDate.Text = "Set Time/Date to System"
        Me.SetTimeDate.UseVisualStyleBackColor = True
        'PrintBar
        Me.PrintBar.BackColor = System.Drawing.Color.Gainsboro
        Me.PrintBar.Controls.Add(Me.Label4)
        Me.PrintBar.Controls.Add(Me.AlarmBarcodes)
        Me.PrintBar.Controls.Add(Me.masteralarm)
        Me.PrintBar.Controls.Add(Me.PRTLEGALARM)
        Me.PrintBar.Controls.Add(Me.prtdelal)
        Me.PrintBar.Controls.Add(Me.Label33)
        Me.PrintBar.Controls.Add(Me.Label32)
        Me.PrintBar.Controls.Add(Me.lowlimit)
        Me.PrintBar.Controls.Add(Me.highlimit)
        Me.PrintBar.Controls.Add(Me.prtalm)
        Me.PrintBar.Controls.Add(Me.alarm1)
        Me.PrintBar.Controls.Add(Me.Label27)
        Me.PrintBar.Controls.Add(Me.TextBoxDiscov2)
        Me.PrintBar.Controls.Add(Me.discover2)
        Me.PrintBar.Controls.Add(Me.printbarcodelist)
        Me.PrintBar.Controls.Add(Me.clearprintbarcode)
        Me.PrintBar.Controls.Add(Me.savebarcodefile)
        Me.PrintBar.Controls.Add(Me.openbarcodefile)
        Me.PrintBar.Controls.Add(Me.TextBoxBarCodes)
        Me.PrintBar.Controls.Add(Me.Label25)
        Me.PrintBar.Controls.Add(Me.printbarcode)
        Me.PrintBar.Controls.Add(Me.TextBoxBarCodeTxt)
        Me.PrintBar.Controls.Add(Me.ConnStatus)
        Me.PrintBar.Controls.Add(Me.disprint)
        Me.PrintBar.Controls.Add(Me.connprint)
        Me.PrintBar.Controls.Add(Me.Label24)
        Me.PrintBar.Controls.Add(Me.Lbprinter2)
        Me.PrintBar.ForeColor = System.Drawing.Color.Black
        Me.PrintBar.Location = New System.Drawing.Point(4, 21)
        Me.PrintBar.Name = "PrintBar"
        Me.PrintBar.Size = New System.Drawing.Size(799, 461)
        Me.PrintBar.TabIndex = 5
        Me.PrintBar.Text = "Print Barcodes"
        Me.PrintBar.ToolTipText = "Here to Print Barcode Labels "
        'Label4
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Location = New System.Drawing.Point(15, 159)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(227, 19)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Please Select Printer From list above"
        'AlarmBarcodes
        Me.AlarmBarcodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AlarmBarcodes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AlarmBarcodes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AlarmBarcodes.Font = New System.Drawing.Font("Lucida Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmBarcodes.Location = New System.Drawing.Point(16, 248)
        Me.AlarmBarcodes.Name = "AlarmBarcodes"
        Me.AlarmBarcodes.Size = New System.Drawing.Size(258, 26)
        Me.AlarmBarcodes.TabIndex = 25
        Me.AlarmBarcodes.Text = "Click Here To Generate Alarm Barcodes"
        Me.AlarmBarcodes.UseVisualStyleBackColor = False
        'masteralarm
        Me.masteralarm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.masteralarm.AutoSize = True
        Me.masteralarm.Location = New System.Drawing.Point(171, 296)
        Me.masteralarm.Name = "masteralarm"
        Me.masteralarm.Size = New System.Drawing.Size(103, 16)
        Me.masteralarm.TabIndex = 24
        Me.masteralarm.Text = "Master Alarm"
        Me.masteralarm.UseVisualStyleBackColor = True
        'PRTLEGALARM
        Me.PRTLEGALARM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PRTLEGALARM.Location = New System.Drawing.Point(17, 385)
        Me.PRTLEGALARM.Name = "PRTLEGALARM"
        Me.PRTLEGALARM.Size = New System.Drawing.Size(217, 23)
        Me.PRTLEGALARM.TabIndex = 23
        Me.PRTLEGALARM.Text = "Generate Legionella Alarm Barcode"
        Me.PRTLEGALARM.UseVisualStyleBackColor = True
        'prtdelal
        Me.prtdelal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.prtdelal.Location = New System.Drawing.Point(17, 356)
        Me.prtdelal.Name = "prtdelal"
        Me.prtdelal.Size = New System.Drawing.Size(217, 23)
        Me.prtdelal.TabIndex = 22
        Me.prtdelal.Text = "Generate Delete Alarms Barcode"
        Me.prtdelal.UseVisualStyleBackColor = True
        'Label33
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(98, 277)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(64, 12)
        Me.Label33.TabIndex = 21
        Me.Label33.Text = "Low Limit"
        'Label32
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(15, 277)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(67, 12)
        Me.Label32.TabIndex = 20
        Me.Label32.Text = "High Limit"
        'lowlimit
        Me.lowlimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lowlimit.Location = New System.Drawing.Point(95, 292)
        Me.lowlimit.Name = "lowlimit"
        Me.lowlimit.Size = New System.Drawing.Size(61, 20)
        Me.lowlimit.TabIndex = 19
        'highlimit
        Me.highlimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.highlimit.Location = New System.Drawing.Point(17, 292)
        Me.highlimit.Name = "highlimit"
        Me.highlimit.Size = New System.Drawing.Size(60, 20)
        Me.highlimit.TabIndex = 18
        'prtalm
        Me.prtalm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.prtalm.Location = New System.Drawing.Point(17, 327)
        Me.prtalm.Name = "prtalm"
        Me.prtalm.Size = New System.Drawing.Size(217, 23)
        Me.prtalm.TabIndex = 17
        Me.prtalm.Text = "Generate Barcode For Alarms Above"
        Me.prtalm.UseVisualStyleBackColor = True
        'alarm1
        Me.alarm1.Location = New System.Drawing.Point(17, 61)
        Me.alarm1.Name = "alarm1"
        Me.alarm1.Size = New System.Drawing.Size(75, 23)
        Me.alarm1.TabIndex = 16
        Me.alarm1.Text = "Enter Alarms"
        Me.alarm1.UseVisualStyleBackColor = True
        'Label27
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(541, 300)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(234, 12)
        Me.Label27.TabIndex = 15
        Me.Label27.Text = "Multiple Barcode Text (Max 12 Chars)"
        'TextBoxDiscov2
        Me.TextBoxDiscov2.Location = New System.Drawing.Point(148, 15)
        Me.TextBoxDiscov2.Name = "TextBoxDiscov2"
        Me.TextBoxDiscov2.Size = New System.Drawing.Size(156, 20)
        Me.TextBoxDiscov2.TabIndex = 14
        'discover2
        Me.discover2.Location = New System.Drawing.Point(13, 16)
        Me.discover2.Name = "discover2"
        Me.discover2.Size = New System.Drawing.Size(127, 23)
        Me.discover2.TabIndex = 13
        Me.discover2.Text = "Discover Printers"
        Me.discover2.UseVisualStyleBackColor = True
        'printbarcodelist
        Me.printbarcodelist.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.printbarcodelist.Location = New System.Drawing.Point(676, 437)
        Me.printbarcodelist.Name = "printbarcodelist"
        Me.printbarcodelist.Size = New System.Drawing.Size(123, 23)
        Me.printbarcodelist.TabIndex = 12
        Me.printbarcodelist.Text = "Print Barcode List"
        Me.printbarcodelist.UseVisualStyleBackColor = True
        'clearprintbarcode
        Me.clearprintbarcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clearprintbarcode.Location = New System.Drawing.Point(461, 414)
        Me.clearprintbarcode.Name = "clearprintbarcode"
        Me.clearprintbarcode.Size = New System.Drawing.Size(57, 23)
        Me.clearprintbarcode.TabIndex = 11
        Me.clearprintbarcode.Text = "Clear"
        Me.clearprintbarcode.UseVisualStyleBackColor = True
        'savebarcodefile
        Me.savebarcodefile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.savebarcodefile.Location = New System.Drawing.Point(461, 385)
        Me.savebarcodefile.Name = "savebarcodefile"
        Me.savebarcodefile.Size = New System.Drawing.Size(57, 23)
        Me.savebarcodefile.TabIndex = 10
        Me.savebarcodefile.Text = "Save"
        Me.savebarcodefile.UseVisualStyleBackColor = True
        'openbarcodefile
        Me.openbarcodefile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.openbarcodefile.Location = New System.Drawing.Point(461, 313)
        Me.openbarcodefile.Name = "openbarcodefile"
        Me.openbarcodefile.Size = New System.Drawing.Size(57, 24)
        Me.openbarcodefile.TabIndex = 9
        Me.openbarcodefile.Text = "Open"
        Me.openbarcodefile.UseVisualStyleBackColor = True
        'TextBoxBarCodes
        Me.TextBoxBarCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxBarCodes.Location = New System.Drawing.Point(535, 316)
        Me.TextBoxBarCodes.Multiline = True
        Me.TextBoxBarCodes.Name = "TextBoxBarCodes"
        Me.TextBoxBarCodes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxBarCodes.Size = New System.Drawing.Size(264, 115)
        Me.TextBoxBarCodes.TabIndex = 8
        'Label25
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(14, 419)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(220, 12)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "Single Barcode Text (Max 12 Chars)"
        'printbarcode
        Me.printbarcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.printbarcode.Location = New System.Drawing.Point(281, 434)
        Me.printbarcode.Name = "printbarcode"
        Me.printbarcode.Size = New System.Drawing.Size(75, 23)
        Me.printbarcode.TabIndex = 6
        Me.printbarcode.Text = "Print"
        Me.printbarcode.UseVisualStyleBackColor = True
        'TextBoxBarCodeTxt
        Me.TextBoxBarCodeTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxBarCodeTxt.Location = New System.Drawing.Point(10, 437)
        Me.TextBoxBarCodeTxt.Name = "TextBoxBarCodeTxt"
        Me.TextBoxBarCodeTxt.Size = New System.Drawing.Size(264, 20)
        Me.TextBoxBarCodeTxt.TabIndex = 5
        'ConnStatus
        Me.ConnStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnStatus.Location = New System.Drawing.Point(629, 40)
        Me.ConnStatus.Name = "ConnStatus"
        Me.ConnStatus.Size = New System.Drawing.Size(170, 20)
        Me.ConnStatus.TabIndex = 4
        'disprint
        Me.disprint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.disprint.Location = New System.Drawing.Point(710, 15)
        Me.disprint.Name = "disprint"
        Me.disprint.Size = New System.Drawing.Size(89, 23)
        Me.disprint.TabIndex = 3
        Me.disprint.Text = "Disconnect"
        Me.disprint.UseVisualStyleBackColor = True
        'connprint
        Me.connprint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.connprint.Location = New System.Drawing.Point(629, 15)
        Me.connprint.Name = "connprint"
        Me.connprint.Size = New System.Drawing.Size(75, 23)
        Me.connprint.TabIndex = 2
        Me.connprint.Text = "Connect"
        Me.connprint.UseVisualStyleBackColor = True
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(14, 89)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 12)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Printer Address"
        'Lbprinter2
        Me.Lbprinter2.FormattingEnabled = True
        Me.Lbprinter2.ItemHeight = 12
        Me.Lbprinter2.Location = New System.Drawing.Point(17, 104)
        Me.Lbprinter2.Name = "Lbprinter2"
        Me.Lbprinter2.Size = New System.Drawing.Size(217, 40)
        Me.Lbprinter2.TabIndex = 0
        'Alarms
        Me.Alarms.BackColor = System.Drawing.Color.Gainsboro
        Me.Alarms.Controls.Add(Me.Label1)
        Me.Alarms.Controls.Add(Me.TextBox1)
        Me.Alarms.Controls.Add(Me.Switchtoindivalarms)
        Me.Alarms.Controls.Add(Me.GlobalAlarms)
        Me.Alarms.Controls.Add(Me.Label31)
        Me.Alarms.Controls.Add(Me.Label3)
        Me.Alarms.Controls.Add(Me.g)
        Me.Alarms.Controls.Add(Me.glallowmess)
        Me.Alarms.Controls.Add(Me.GlAlHiMess)
        Me.Alarms.Controls.Add(Me.malmess)
        Me.Alarms.Controls.Add(Me.mahmess)
        Me.Alarms.Controls.Add(Me.uplegal)
        Me.Alarms.Controls.Add(Me.AlarmDataGridView)
        Me.Alarms.Controls.Add(Me.delGlobal)
        Me.Alarms.Controls.Add(Me.dloadm)
        Me.Alarms.Controls.Add(Me.uloadm)
        Me.Alarms.Controls.Add(Me.lmaster)
        Me.Alarms.Controls.Add(Me.hmaster)
        Me.Alarms.Controls.Add(Me.LowAlLbl)
        Me.Alarms.Controls.Add(Me.HiAlLbl)
        Me.Alarms.Controls.Add(Me.Label34)
        Me.Alarms.Controls.Add(Me.clearalarms3)
        Me.Alarms.Controls.Add(Me.alcounter11)
        Me.Alarms.Controls.Add(Me.Check)
        Me.Alarms.Controls.Add(Me.alcounter10)
        Me.Alarms.Controls.Add(Me.clalm)
        Me.Alarms.Controls.Add(Me.downloadal)
        Me.Alarms.Controls.Add(Me.uploadal)
        Me.Alarms.Controls.Add(Me.saveasal)
        Me.Alarms.Controls.Add(Me.openal)
        Me.Alarms.ForeColor = System.Drawing.Color.Black
        Me.Alarms.Location = New System.Drawing.Point(4, 21)
        Me.Alarms.Name = "Alarms"
        Me.Alarms.Size = New System.Drawing.Size(799, 461)
        Me.Alarms.TabIndex = 7
        Me.Alarms.Text = "Alarms"
        Me.Alarms.ToolTipText = "Here to Set Alarms and Corrective Actions"
        'Label1
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(96, 419)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Alarm Counter"
        'TextBox1
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBox1.Location = New System.Drawing.Point(3, 375)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(385, 20)
        Me.TextBox1.TabIndex = 51
        Me.TextBox1.Text = "To Enter More Alarms Go to last Empty Row and Enter Details"
        'Switchtoindivalarms
        Me.Switchtoindivalarms.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Switchtoindivalarms.Location = New System.Drawing.Point(530, 438)
        Me.Switchtoindivalarms.Name = "Switchtoindivalarms"
        Me.Switchtoindivalarms.Size = New System.Drawing.Size(269, 23)
        Me.Switchtoindivalarms.TabIndex = 50
        Me.Switchtoindivalarms.Text = "Switch Back To Individual Alarms"
        Me.Switchtoindivalarms.UseVisualStyleBackColor = True
        'GlobalAlarms
        Me.GlobalAlarms.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GlobalAlarms.Location = New System.Drawing.Point(530, 436)
        Me.GlobalAlarms.Name = "GlobalAlarms"
        Me.GlobalAlarms.Size = New System.Drawing.Size(270, 26)
        Me.GlobalAlarms.TabIndex = 49
        Me.GlobalAlarms.Text = "Click Here To Set Global Alarms"
        Me.GlobalAlarms.UseVisualStyleBackColor = True
        'Label31
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(11, 419)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(79, 13)
        Me.Label31.TabIndex = 46
        Me.Label31.Text = "No of Alarms"
        'Label3
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(488, 396)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 12)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Leg"
        'g
        Me.g.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.g.Location = New System.Drawing.Point(487, 412)
        Me.g.Name = "g"
        Me.g.Size = New System.Drawing.Size(26, 20)
        Me.g.TabIndex = 40
        'glallowmess
        Me.glallowmess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.glallowmess.AutoSize = True
        Me.glallowmess.Location = New System.Drawing.Point(528, 314)
        Me.glallowmess.Name = "glallowmess"
        Me.glallowmess.Size = New System.Drawing.Size(129, 12)
        Me.glallowmess.TabIndex = 39
        Me.glallowmess.Text = "Global Low Message"
        'GlAlHiMess
        Me.GlAlHiMess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GlAlHiMess.AutoSize = True
        Me.GlAlHiMess.Location = New System.Drawing.Point(666, 314)
        Me.GlAlHiMess.Name = "GlAlHiMess"
        Me.GlAlHiMess.Size = New System.Drawing.Size(131, 12)
        Me.GlAlHiMess.TabIndex = 38
        Me.GlAlHiMess.Text = "Global High message"
        'malmess
        Me.malmess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.malmess.Location = New System.Drawing.Point(530, 329)
        Me.malmess.Name = "malmess"
        Me.malmess.Size = New System.Drawing.Size(130, 20)
        Me.malmess.TabIndex = 37
        'mahmess
        Me.mahmess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mahmess.Location = New System.Drawing.Point(669, 329)
        Me.mahmess.Name = "mahmess"
        Me.mahmess.Size = New System.Drawing.Size(130, 20)
        Me.mahmess.TabIndex = 36
        'uplegal
        Me.uplegal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uplegal.Location = New System.Drawing.Point(213, 413)
        Me.uplegal.Name = "uplegal"
        Me.uplegal.Size = New System.Drawing.Size(144, 23)
        Me.uplegal.TabIndex = 35
        Me.uplegal.Text = "Upload Master Leg"
        Me.uplegal.UseVisualStyleBackColor = True
        'AlarmDataGridView
        Me.AlarmDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlarmDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.AlarmDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.number, Me.barcode, Me.halarm, Me.lalarm, Me.LEG, Me.hmessage, Me.lmessage})
        Me.AlarmDataGridView.Location = New System.Drawing.Point(3, 53)
        Me.AlarmDataGridView.Name = "AlarmDataGridView"
        Me.AlarmDataGridView.RowHeadersVisible = False
        Me.AlarmDataGridView.Size = New System.Drawing.Size(797, 316)
        Me.AlarmDataGridView.TabIndex = 34
        'number
        Me.number.DividerWidth = 2
        Me.number.HeaderText = "No"
        Me.number.Name = "number"
        Me.number.Width = 55
        'barcode
        Me.barcode.DividerWidth = 2
        Me.barcode.HeaderText = "Barcode"
        Me.barcode.Name = "barcode"
        Me.barcode.Width = 220
        'halarm
        Me.halarm.DividerWidth = 2
        Me.halarm.HeaderText = "High Alarm"
        Me.halarm.Name = "halarm"
        Me.halarm.Width = 60
        'lalarm
        Me.lalarm.DividerWidth = 2
        Me.lalarm.HeaderText = "Low Alarm"
        Me.lalarm.Name = "lalarm"
        Me.lalarm.Width = 60
        'LEG
        Me.LEG.DividerWidth = 2
        Me.LEG.HeaderText = "Leg"
        Me.LEG.Name = "LEG"
        Me.LEG.Width = 30
        'hmessage
        Me.hmessage.DividerWidth = 2
        Me.hmessage.HeaderText = "High Alarm Message"
        Me.hmessage.Name = "hmessage"
        Me.hmessage.Width = 160
        'lmessage
        Me.lmessage.DividerWidth = 2
        Me.lmessage.HeaderText = "Low Alarm Message"
        Me.lmessage.Name = "lmessage"
        Me.lmessage.Width = 160
        'delGlobal
        Me.delGlobal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.delGlobal.Location = New System.Drawing.Point(530, 413)
        Me.delGlobal.Name = "delGlobal"
        Me.delGlobal.Size = New System.Drawing.Size(269, 23)
        Me.delGlobal.TabIndex = 33
        Me.delGlobal.Text = "Delete Global Alarms "
        Me.delGlobal.UseVisualStyleBackColor = True
        'dloadm
        Me.dloadm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dloadm.Location = New System.Drawing.Point(530, 384)
        Me.dloadm.Name = "dloadm"
        Me.dloadm.Size = New System.Drawing.Size(269, 23)
        Me.dloadm.TabIndex = 32
        Me.dloadm.Text = "Download Global Alarms From Instrument"
        Me.dloadm.UseVisualStyleBackColor = True
        'uloadm
        Me.uloadm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uloadm.Location = New System.Drawing.Point(530, 355)
        Me.uloadm.Name = "uloadm"
        Me.uloadm.Size = New System.Drawing.Size(269, 23)
        Me.uloadm.TabIndex = 31
        Me.uloadm.Text = "Upload Global Alarms To Instrument"
        Me.uloadm.UseVisualStyleBackColor = True
        'lmaster
        Me.lmaster.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lmaster.Location = New System.Drawing.Point(530, 289)
        Me.lmaster.Name = "lmaster"
        Me.lmaster.Size = New System.Drawing.Size(130, 20)
        Me.lmaster.TabIndex = 30
        'hmaster
        Me.hmaster.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hmaster.Location = New System.Drawing.Point(669, 289)
        Me.hmaster.Name = "hmaster"
        Me.hmaster.Size = New System.Drawing.Size(130, 20)
        Me.hmaster.TabIndex = 29
        'LowAlLbl
        Me.LowAlLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowAlLbl.AutoSize = True
        Me.LowAlLbl.Location = New System.Drawing.Point(538, 274)
        Me.LowAlLbl.Name = "LowAlLbl"
        Me.LowAlLbl.Size = New System.Drawing.Size(67, 12)
        Me.LowAlLbl.TabIndex = 28
        Me.LowAlLbl.Text = "Low Alarm"
        'HiAlLbl
        Me.HiAlLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HiAlLbl.AutoSize = True
        Me.HiAlLbl.Location = New System.Drawing.Point(672, 274)
        Me.HiAlLbl.Name = "HiAlLbl"
        Me.HiAlLbl.Size = New System.Drawing.Size(70, 12)
        Me.HiAlLbl.TabIndex = 27
        Me.HiAlLbl.Text = "High Alarm"
        'Label34
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(233, 398)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(84, 12)
        Me.Label34.TabIndex = 26
        Me.Label34.Text = "Master Alarm"
        'clearalarms3
        Me.clearalarms3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clearalarms3.Location = New System.Drawing.Point(327, 438)
        Me.clearalarms3.Name = "clearalarms3"
        Me.clearalarms3.Size = New System.Drawing.Size(141, 23)
        Me.clearalarms3.TabIndex = 25
        Me.clearalarms3.Text = "Clear Inst Alarms"
        Me.clearalarms3.UseVisualStyleBackColor = True
        'alcounter11
        Me.alcounter11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.alcounter11.Location = New System.Drawing.Point(99, 441)
        Me.alcounter11.Name = "alcounter11"
        Me.alcounter11.Size = New System.Drawing.Size(59, 20)
        Me.alcounter11.TabIndex = 23
        'Check
        Me.Check.Location = New System.Drawing.Point(213, 14)
        Me.Check.Name = "Check"
        Me.Check.Size = New System.Drawing.Size(84, 33)
        Me.Check.TabIndex = 20
        Me.Check.Text = "Check Alarms"
        Me.Check.UseVisualStyleBackColor = True
        'alcounter10
        Me.alcounter10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.alcounter10.Location = New System.Drawing.Point(14, 441)
        Me.alcounter10.Name = "alcounter10"
        Me.alcounter10.Size = New System.Drawing.Size(59, 20)
        Me.alcounter10.TabIndex = 17
        'clalm
        Me.clalm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clalm.Location = New System.Drawing.Point(213, 438)
        Me.clalm.Name = "clalm"
        Me.clalm.Size = New System.Drawing.Size(96, 23)
        Me.clalm.TabIndex = 9
        Me.clalm.Text = "Clear Screen"
        Me.clalm.UseVisualStyleBackColor = True
        'downloadal
        Me.downloadal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.downloadal.Location = New System.Drawing.Point(666, 12)
        Me.downloadal.Name = "downloadal"
        Me.downloadal.Size = New System.Drawing.Size(125, 35)
        Me.downloadal.TabIndex = 8
        Me.downloadal.Text = "Download Alarms From instrument"
        Me.downloadal.UseVisualStyleBackColor = True
        'uploadal
        Me.uploadal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uploadal.Location = New System.Drawing.Point(535, 12)
        Me.uploadal.Name = "uploadal"
        Me.uploadal.Size = New System.Drawing.Size(125, 35)
        Me.uploadal.TabIndex = 7
        Me.uploadal.Text = "Upload Alarms To Instrument"
        Me.uploadal.UseVisualStyleBackColor = True
        'saveasal
        Me.saveasal.Location = New System.Drawing.Point(91, 12)
        Me.saveasal.Name = "saveasal"
        Me.saveasal.Size = New System.Drawing.Size(75, 35)
        Me.saveasal.TabIndex = 6
        Me.saveasal.Text = "Save Alarm File"
        Me.saveasal.UseVisualStyleBackColor = True
        'openal
        Me.openal.Location = New System.Drawing.Point(10, 12)
        Me.openal.Name = "openal"
        Me.openal.Size = New System.Drawing.Size(75, 35)
        Me.openal.TabIndex = 5
        Me.openal.Text = "Open Alarm File"
        Me.openal.UseVisualStyleBackColor = True
        'Information
        Me.Information.BackColor = System.Drawing.Color.Gainsboro
        Me.Information.Controls.Add(Me.LinkLabel5)
        Me.Information.Controls.Add(Me.LinkLabel4)
        Me.Information.Controls.Add(Me.LinkLabel3)
        Me.Information.Controls.Add(Me.PictureBox1)
        Me.Information.Controls.Add(Me.TextBox2)
        Me.Information.ForeColor = System.Drawing.Color.Black
        Me.Information.Location = New System.Drawing.Point(4, 21)
        Me.Information.Name = "Information"
        Me.Information.Padding = New System.Windows.Forms.Padding(3)
        Me.Information.Size = New System.Drawing.Size(799, 461)
        Me.Information.TabIndex = 8
        Me.Information.Text = "Information"
        Me.Information.ToolTipText = "Here for Links to Further Information"
        'LinkLabel5
        Me.LinkLabel5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.Location = New System.Drawing.Point(17, 190)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(230, 12)
        Me.LinkLabel5.TabIndex = 33
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "Click Here For InstrumentData Sheet "
        'LinkLabel4
        Me.LinkLabel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Location = New System.Drawing.Point(17, 156)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(332, 12)
        Me.LinkLabel4.TabIndex = 32
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Click Here For Help in Creating Spreadsheet Log Book"
        'LinkLabel3
        Me.LinkLabel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(17, 118)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(219, 12)
        Me.LinkLabel3.TabIndex = 31
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Click Here To Download Handbook"
        'PictureBox1
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(357, 166)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(429, 214)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        'TextBox2
        Me.TextBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Font = New System.Drawing.Font("Lucida Sans", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(19, 16)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(311, 23)
        Me.TextBox2.TabIndex = 28
        Me.TextBox2.Text = "Useful Links For Further Information"
        'VersionTxtBox
        Me.VersionTxtBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionTxtBox.Location = New System.Drawing.Point(207, 5)
        Me.VersionTxtBox.Multiline = True
        Me.VersionTxtBox.Name = "VersionTxtBox"
        Me.VersionTxtBox.Size = New System.Drawing.Size(70, 13)
        Me.VersionTxtBox.TabIndex = 14
        Me.VersionTxtBox.WordWrap = False
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Lucida Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 15)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Serial No"
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Lucida Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 15)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Name"
        'Serialnotxt
        Me.Serialnotxt.Font = New System.Drawing.Font("Lucida Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Serialnotxt.Location = New System.Drawing.Point(96, 65)
        Me.Serialnotxt.Name = "Serialnotxt"
        Me.Serialnotxt.Size = New System.Drawing.Size(122, 23)
        Me.Serialnotxt.TabIndex = 5
        'Nametxt
        Me.Nametxt.Font = New System.Drawing.Font("Lucida Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Nametxt.Location = New System.Drawing.Point(96, 39)
        Me.Nametxt.Name = "Nametxt"
        Me.Nametxt.Size = New System.Drawing.Size(122, 23)
        Me.Nametxt.TabIndex = 4
        'OpenFileDialog1
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        'OpenFileDialog2
        Me.OpenFileDialog2.FileName = "OpenFileDialog2"
        'OpenFileDialog3
        Me.OpenFileDialog3.FileName = "OpenFileDialog3"
        'PrintDialog1
        Me.PrintDialog1.UseEXDialog = True
        'BackgroundWorker1
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        'OpenFileDialog4
        Me.OpenFileDialog4.FileName = "OpenFileDialog4"
        'WclClient1
        Me.WclClient1.ConnectTimeout = CType(20000, UInt32)
        Me.WclClient1.Transport = wcl.wclClientTransport.ctAny
        'Timer1
        Me.Timer1.Enabled = True
        'MainMessageBox
        Me.MainMessageBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainMessageBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MainMessageBox.Location = New System.Drawing.Point(148, 99)
        Me.MainMessageBox.Name = "MainMessageBox"
        Me.MainMessageBox.Size = New System.Drawing.Size(657, 20)
        Me.MainMessageBox.TabIndex = 28
        Me.MainMessageBox.Text = "To Get Started First Select System Bluetooth or USB Tab" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        'Label17
        Me.Label17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Lucida Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(11, 101)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(95, 15)
        Me.Label17.TabIndex = 29
        Me.Label17.Tag = "System Messages"
        Me.Label17.Text = "Message Box"
        'Panel1
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Controls.Add(Me.Instrumentselected)
        Me.Panel1.Controls.Add(Me.VersionTxtBox)
        Me.Panel1.Controls.Add(Me.Nametxt)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Serialnotxt)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(330, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(280, 92)
        Me.Panel1.TabIndex = 30
        'Instrumentselected
        Me.Instrumentselected.AutoSize = True
        Me.Instrumentselected.BackColor = System.Drawing.Color.Transparent
        Me.Instrumentselected.Font = New System.Drawing.Font("Lucida Sans", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Instrumentselected.Location = New System.Drawing.Point(5, 5)
        Me.Instrumentselected.Name = "Instrumentselected"
        Me.Instrumentselected.Size = New System.Drawing.Size(145, 17)
        Me.Instrumentselected.TabIndex = 8
        Me.Instrumentselected.Text = "Instrument Status"
        'PictureBox3
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(-2, 2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(217, 94)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 27
        Me.PictureBox3.TabStop = False
        'PictureBox2
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(692, 4)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(96, 79)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 26
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Tag = "Click Here for ZENVARO Website"
        'Form1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(813, 604)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.MainMessageBox)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "ThermoBarScan      --  ZALVERO +44 (0)1632 960000 "
        Me.TabControl1.ResumeLayout(False)
        Me.SelectBlue.ResumeLayout(False)
        Me.SelectBlue.PerformLayout()
        Me.Discovery.ResumeLayout(False)
        Me.Discovery.PerformLayout()
        CType(Me.InstDiscGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.USBtab.ResumeLayout(False)
        Me.USBtab.PerformLayout()
        Me.Download.ResumeLayout(False)
        Me.Download.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TranslateBar.ResumeLayout(False)
        Me.TranslateBar.PerformLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Setup.ResumeLayout(False)
        Me.Setup.PerformLayout()
        Me.PrintBar.ResumeLayout(False)
        Me.PrintBar.PerformLayout()
        Me.Alarms.ResumeLayout(False)
        Me.Alarms.PerformLayout()
        CType(Me.AlarmDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Information.ResumeLayout(False)
        Me.Information.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
