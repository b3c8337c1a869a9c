' Jobs of the Select Bluetooth, Discovery and USB tabs, from the program's start against the stand-ins.
Public Class ConnectionTests
    ''' <summary>
    ''' Compared with Ui.Shown to count how often a connection offered to set the instrument clock.
    ''' </summary>
    Private Const AskClock As String = "Time/Date incorrect. Do you want to set it?"

    Private Shared Function Radios(ByVal form As Form1) As ListView
        ' Searches every nested control and takes the first match; it fails if the form has no
        ' control with that name.
        Return CType(form.Controls.Find("lvRadios", True)(0), ListView)
    End Function

    Private Shared Function Column(ByVal grid As DataGridView, ByVal index As Integer) As String()
        ' Leaves out the grid's new-row line, so an empty grid gives an empty array.
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(index).Value)).ToArray()
    End Function

    Private Shared Function Count(ByVal device As instrument.StandIn, ByVal line As String) As Integer
        ' Counts log lines equal to the whole given text, not lines that merely start with it.
        Return device.Log.Count(Function(l) l = line)
    End Function

    Private Shared Sub Disconnect(ByVal form As Form1, ByVal button As Button)
        Ui.Click(button)
        ' Waits for the form's conn flag to drop, so the next step starts from a closed link.
        Assert.True(Ui.WaitFor(Function() Not form.conn))
    End Sub

    <Fact>
    Public Sub LoadApiListsTheRadioUnloadClearsTheBoxesAndChoosingTheRadioPointsToDiscovery()
        Dim form = Ui.Open()
        Try
            Ui.Click(form.btAPILoad)
            ' And is not short-circuit here, so the assert passes only if all three boxes are
            ' checked.
            Assert.True(form.cbActive.Checked And form.cbBluetooth.Checked And form.cbMicrosoft.Checked)
            Dim radio = Radios(form).Items.Cast(Of ListViewItem)().Single()
            Assert.Equal("(02:00:00:00:00:01)", radio.SubItems(1).Text)
            Assert.Equal("wcl stand-in radio", radio.SubItems(4).Text)
            ' DoEvents lets the selection event run before the message box text is read.
            radio.Selected = True
            Application.DoEvents()
            Assert.Equal("Now Select Discovery Tab to Select Instrument", form.MainMessageBox.Text)
            Ui.Click(form.btAPIUnload)
            Assert.False(form.cbActive.Checked Or form.cbBluetooth.Checked Or form.cbMicrosoft.Checked)
        Finally
            Ui.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub DiscoveryAsksForARadioThenSortsInstrumentsAndPrinters()
        Using rig As New Rig
            rig.Add("ZENVAROBarCodeThermo")
            rig.Add("TMEMM7100")
            rig.Add("ZENVAROThermoLog")
            rig.Add("Headset")
            rig.Add("ASLPRINTER", "--printer")
            rig.Add("MyAP200", "--printer")
            Dim form = Ui.Open()
            Try
                Ui.Click(form.btDiscovery)
                ' Without a chosen radio, discovery only asks for one.
                Assert.Equal({"Select radio"}, Ui.Shown)
                Rig.Discover(form)
                ' Headset is neither an instrument nor a printer, so it is not listed. Addresses
                ' follow the order of adding, which is why the printers are 05 and 06 and 04 is
                ' absent.
                Assert.Equal({"ThermoBar", "MM7100", "ThermoLog"}, Column(form.InstDiscGrid, 0))
                Assert.Equal({"(00:80:25:00:00:01)", "(00:80:25:00:00:02)", "(00:80:25:00:00:03)"}, Column(form.InstDiscGrid, 3))
                Dim printers = {"(00:80:25:00:00:05)", "(00:80:25:00:00:06)"}
                Assert.Equal(printers, form.LbSprinter.Items.Cast(Of String)())
                Assert.Equal(printers, form.Lbprinter2.Items.Cast(Of String)())
                ' Devices whose names can no longer be read (gone by the name query) are not listed.
                form.btDiscovery.PerformClick()
                ' The sleep lets the inquiry start; clearing WCL_DEVICES then makes every later
                ' read of the device file return no devices.
                Threading.Thread.Sleep(1000)
                Environment.SetEnvironmentVariable("WCL_DEVICES", Nothing)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text.StartsWith("Discovery Complete")))
                Assert.Empty(Column(form.InstDiscGrid, 0))
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAnInstrumentReadsItsNameSetsItsClockAndReadsItsModelCode()
        Using rig As New Rig
            ' A clock offset of 86400 seconds puts the instrument a day out, so the clock question
            ' is expected.
            Dim mm = rig.Add("TMEMM7100", "--model", "1", "--name", "MM1", "--clock-offset", "86400")
            Dim form = Ui.Open()
            Try
                Ui.Answer("Yes")
                Rig.Connect(form, "MM7100", mm)
                ' The name read back is padded with spaces to ten characters.
                Assert.Equal("MM1       ", form.InstDiscGrid(2, 0).Value)
                Assert.Equal({AskClock}, Ui.Shown)
                ' Answering "Yes" sends ":C" followed by today's date as dd/MM/yyyy.
                Assert.Contains(mm.Log, Function(l) l.StartsWith("< :C" & DateTime.Now.ToString("dd'/'MM'/'yyyy ")))
                Assert.Equal(1, Count(mm, "< :74"))
                Assert.True(form.ModelCodecb.Checked)
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ConnectAndDisconnectButtonsFollowTheLinkAndShowWhyTheyCannot()
        Using rig As New Rig
            Dim bar = rig.Add("ZENVAROBarCodeThermo", "--serial", "111111")
            Dim form = Ui.Open()
            Try
                Ui.Click(form.clientconnect)
                Rig.Connect(form, "ThermoBar", bar)
                Ui.Click(form.clientconnect)
                ' The first click has no instrument chosen; the second comes while the link is
                ' already up.
                Assert.Equal({"First choose instrument", "Already connected"}, Ui.Shown)
                Disconnect(form, form.btdisconnect)
                ' Each status shows " Not Connected" with a leading space, and the serial number
                ' box is emptied.
                Assert.Equal({" Not Connected", " Not Connected", ""}, {form.ConnStatus.Text, form.connstat4.Text, form.Serialnotxt.Text})
                Ui.Click(form.clientconnect)
                Assert.True(Ui.WaitFor(Function() form.Serialnotxt.Text = "111111" And form.ConnStatus.Text = "Connected"))
                Disconnect(form, form.btdisconnect)
                bar.Stop()
                Ui.Click(form.clientconnect)
                ' Once the device is stopped, the connect fails with code 6, WCL_E_CONNECT_FAILED,
                ' and the same text is shown in the main message box.
                Assert.True(Ui.WaitFor(Function() form.ConnStatus.Text = "Unable connect: 6"))
                Assert.Equal(form.ConnStatus.Text, form.MainMessageBox.Text)
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub InstrumentListIsSavedClearedAndOpenedAgain()
        ' A fresh name for each run, deleted in Finally whatever the outcome.
        Dim csv = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        Using rig As New Rig
            rig.Add("ZENVAROBarCodeThermo")
            rig.Add("ZENVAROThermoLog")
            rig.Add("ASLPRINTER", "--printer")
            Dim form = Ui.Open()
            Try
                Rig.Discover(form)
                Ui.Answer(csv)
                Ui.Click(form.save1)
                ' Each saved line is name, two empty fields and the address.
                Assert.Equal({"ThermoBar,,,(00:80:25:00:00:01)", "ThermoLog,,,(00:80:25:00:00:02)"}, File.ReadAllLines(csv).Take(2))
                form.LbSprinter.SelectedIndex = 0
                Ui.Click(form.Clrall)
                Assert.Empty(Column(form.InstDiscGrid, 0))
                Assert.Empty(form.LbSprinter.Items)
                Ui.Click(form.save1)
                ' Once Clrall has emptied the grid and the printer list, a save only reports that
                ' there is nothing to save.
                Assert.Equal("Nothing to save", Ui.Shown.Last())
                Ui.Answer(csv)
                Ui.Click(form.open1)
                Assert.Equal({"ThermoBar", "ThermoLog"}, Column(form.InstDiscGrid, 0))
                Assert.Equal({"(00:80:25:00:00:01)", "(00:80:25:00:00:02)"}, Column(form.InstDiscGrid, 3))
                ' A save or an open cancelled after earlier ones neither writes nor reads the file.
                form.InstDiscGrid(1, 0).Value = "999999"
                Ui.Answer("Cancel", "Cancel")
                Ui.Click(form.save1)
                Ui.Click(form.open1)
                Assert.Equal({"ThermoBar,,,(00:80:25:00:00:01)", "ThermoLog,,,(00:80:25:00:00:02)"}, File.ReadAllLines(csv).Take(2))
                ' The edited serial cell survives the cancelled open, so the grid was not
                ' reloaded.
                Assert.Equal("999999", form.InstDiscGrid(1, 0).Value)
            Finally
                Ui.Close(form)
                File.Delete(csv)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ChosenPrinterAddressIsSentAsTwelveDigitsAndReadBack()
        Using rig As New Rig
            Dim bar = rig.Add("ZENVAROBarCodeThermo")
            rig.Add("ASLPRINTER", "--printer")
            rig.Add("ASLPRINTER2", "--printer")
            Dim form = Ui.Open()
            Try
                Rig.Connect(form, "ThermoBar", bar)
                ' Index 1 is ASLPRINTER2, added third, so its address is (00:80:25:00:00:03); it
                ' goes out as ":Y" followed by the twelve digits without colons or brackets.
                form.LbSprinter.SelectedIndex = 1
                Ui.Click(form.sendpadd)
                Assert.True(Ui.WaitFor(Function() Rig.Said(bar, ":Y008025000003")))
                Ui.Click(form.Button4)
                Assert.True(Ui.WaitFor(Function() form.readaddr.Text = "008025000003"))
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BluetoothModuleSetUpReachesTheModuleListsDevicesAndConnectsToTheChosenOne()
        Using rig As New Rig
            Dim bar = rig.Add("ZENVAROBarCodeThermo")
            Dim other = rig.Add("HC-05")
            Dim form = Ui.Open()
            Try
                Rig.Discover(form)
                Ui.Click(form.BTconfig)
                form.BTPass.Text = "btconfig1234"
                Ui.Click(form.ButtonConnBT)
                ' Connecting to a module before choosing a device only shows a message.
                Assert.Equal({"First choose device"}, Ui.Shown)
                Ui.ClickCell(form.InstDiscGrid, 0)
                Assert.True(Ui.WaitFor(Function() Rig.Said(bar, ":74")))
                For Each b In {form.ThermoBar, form.ThermoLog, form.MM7100, form.BaudRate, form.RemComm, form.remcomv4}
                    Ui.Click(b)
                Next
                ' Each set-up button is expected to leave its own line in the device's log.
                Dim wanted = {"module name ZENVAROBarCodeThermo", "module name ZENVAROThermoLog", "module name TMEMM7100",
                              "module baud 9600", "< ~~~~~1", "< ^#^$^*"}
                Assert.True(Ui.WaitFor(Function() wanted.All(Function(w) bar.Log.Contains(w))))
                Disconnect(form, form.btdisconnect)
                Ui.Click(form.discoverbtconfig)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text.StartsWith("Discovery Complete")))
                ' In this mode discovery lists devices by their raw names, HC-05 included.
                Assert.Equal({"ZENVAROBarCodeThermo", "HC-05"}, Column(form.InstDiscGrid, 2))
                Ui.ClickCell(form.InstDiscGrid, 1)
                Assert.True(Ui.WaitFor(Function() Rig.Said(other, ":74")))
                Disconnect(form, form.btdisconnect)
                Ui.Click(form.ButtonConnBT)
                ' The test waits until the chosen device has logged ":F" twice.
                Assert.True(Ui.WaitFor(Function() Count(other, "< :F") = 2))
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UsbListsSerialDevicesAndConnectsToTheChosenOne()
        Using rig As New Rig
            Dim bar = rig.Add("ZENVAROBarCodeThermo", "--serial", "777777", "--name", "USB1")
            ' COM port 3 is routed to the bar device, and enumerate lists it by friendly name and
            ' port.
            rig.AddSerial(3, "USB Serial Port", bar)
            Dim form = Ui.Open()
            Try
                Ui.Click(form.enumerate)
                Dim item = form.lvdevices.Items.Cast(Of ListViewItem)().Single()
                Assert.Equal({"USB Serial Port", "3"}, {item.Text, item.SubItems(1).Text})
                Assert.True(form.usb.Checked)
                item.Selected = True
                Assert.True(Ui.WaitFor(Function() Rig.Said(bar, ":74")))
                Assert.Equal({"Connected", "777777", "USB1      "}, {form.connstat4.Text, form.Serialnotxt.Text, form.Nametxt.Text})
                ' A USB connection leaves the serial column of the instrument grid empty.
                Assert.Empty(Column(form.InstDiscGrid, 1))
                Disconnect(form, form.Disconnect3)
                Assert.Equal(" Not Connected", form.connstat4.Text)
                Ui.Click(form.connect3)
                ' connect3 reconnects on the same port, so ":74" is logged a second time.
                Assert.True(Ui.WaitFor(Function() Count(bar, "< :74") = 2))
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheWindowUnloadsTheApi()
        Dim form = Ui.Open()
        Ui.Click(form.btAPILoad)
        Dim api = form.WclAPI1
        Assert.True(api.Active)
        Ui.Close(form)
        ' Active reads the API's shared loaded flag, so it goes false as soon as closing the form
        ' unloads the API.
        Assert.False(api.Active)
    End Sub

    <Fact>
    Public Sub ClockIsOfferedOnlyWhenMoreThanFiveMinutesOrADayApart()
        Using rig As New Rig
            ' 4 minutes ahead passes, 7 minutes ahead or the same time a day behind asks.
            Dim devices = {rig.Add("ZENVAROBarCodeThermo", "--clock-offset", "240"),
                           rig.Add("TMEMM7100", "--clock-offset", "420"),
                           rig.Add("ZENVAROThermoLog", "--clock-offset", "-86400")}
            Dim form = Ui.Open()
            Try
                Rig.Discover(form)
                Ui.Answer("No", "No")
                For row = 0 To 2
                    Ui.ClickCell(form.InstDiscGrid, row)
                    Dim device = devices(row)
                    Assert.True(Ui.WaitFor(Function() Rig.Said(device, ":74")))
                    Ui.Pump()
                    ' After each connection the shown count equals the row: none after ThermoBar,
                    ' one after MM7100, two after ThermoLog.
                    Assert.Equal(row, Ui.Shown.Count)
                    Disconnect(form, form.btdisconnect)
                Next
                Assert.Equal({AskClock, AskClock}, Ui.Shown)
                ' Both clock questions were answered "No", so no ":C" command reached any device.
                Assert.False(devices.Any(Function(d) d.Log.Any(Function(l) l.StartsWith("< :C"))))
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub
End Class
