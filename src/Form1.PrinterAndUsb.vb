' Builds short text commands for the form's printer, Bluetooth and USB serial controls and sends
' them through a single WclClient1 connection. Each handler puts its command in the shared str
' field and calls send1 or send2, often setting recdat to a number that differs per request;
' send2, shown here, writes str as ASCII. Connecting needs a prior choice: sect11 with Device2 for
' the printer, sect12 with Device3 for the other device, or a selected lvdevices row for serial.
' Barcode lists are loaded from and saved to text files and printed one line at a time, with a
' two-second busy wait between lines. The alarm handlers turn typed limits into fixed-width text
' in the barcode box, ready for printing.
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub LbSprinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LbSprinter.SelectedIndexChanged


        Dim p1 As Integer
        Dim sentcode As String

        p1 = LbSprinter.SelectedIndex
        ' Clearing the list while a printer is chosen leaves no selection (-1).
        If p1 < 0 Then Exit Sub
        sentcode = LbSprinter.Items(p1).ToString

        ' Mid is 1-based, so this keeps the character pairs at positions 2, 5, 8, 11, 14 and 17
        ' and drops the separators between them. For example "(00:11:22:33:44:55)" gives
        ' "001122334455". A shorter item gives a shorter result, because Mid returns "" once the
        ' start position is past the end.
        printadd2 = Mid(sentcode, 2, 2) + Mid(sentcode, 5, 2) + Mid(sentcode, 8, 2) + Mid(sentcode, 11, 2) + Mid(sentcode, 14, 2) + Mid(sentcode, 17, 2)

    End Sub


    Private Sub sendpadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sendpadd.Click
        ' printadd2 stays empty until a printer row has been selected, so no ":Y" command goes out
        ' without an address.
        If printadd2 = "" Then Exit Sub
        str = ":Y" + printadd2
        send1()

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        readaddr.Text = ""

        ' The read box is cleared and recdat is set to 14 before ":Z" is sent, so the request code
        ' is in place before any reply arrives.
        recdat = 14
        str = ":Z"
        send1()

    End Sub

    Private Sub setprintheader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setprintheader.Click

        Dim startt2 As Object

        ' The header is a fixed 24 characters. Longer text is rejected, and shorter text is padded
        ' with spaces: "ABC" (length 3) makes the loop run from 21 down to 1, adding 21 spaces. At
        ' exactly 24 characters the loop runs zero times.
        If setheader.Text.Length > 24 Then
            setheader.Text = ""
            MsgBox("Maximum 24 Characters Accepted")
        Else

            For Nx As Integer = (24 - setheader.Text.Length) To 1 Step -1
                setheader.Text = setheader.Text + " "
            Next


            str = ":I" + setheader.Text
            send1()
            MainMessageBox.Text = "Ready"
        End If

        ' The code reaches this point from both branches, so the header is read back even after a
        ' rejected entry. The 500 ms busy wait blocks the UI thread and separates the ":I" write
        ' from the ":G" read.
        startt2 = My.Computer.Clock.TickCount
        Do While My.Computer.Clock.TickCount - startt2 < 500

        Loop

        readheader.Text = ""
        ' recdat 15 is the same code readprintheader_Click uses for its ":G" request.
        recdat = 15
        str = ":G"
        send1()


    End Sub

    Private Sub readprintheader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles readprintheader.Click

        readheader.Text = ""
        recdat = 15
        str = ":G"
        send1()
    End Sub

    Private Sub multprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        str = ":XM"
        send1()


    End Sub

    Private Sub singleprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        str = ":XS"
        send1()
    End Sub

    Private Sub printenq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        recdat = 16
        str = ":XE"
        send1()

    End Sub

    Private Sub latestscan_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles latestscan.Click

        MainMessageBox.Text = "Downloading data- Please Wait"
        StrTemp = ""
        ' StrTemp and Str2 are emptied before the download starts. Here recdat is assigned after
        ' send1, not before it as in most other handlers.
        str = ":X"
        Str2 = ""
        send1()

        recdat = 16

    End Sub

    Private Sub immediatedata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles immediatedata.Click

        MainMessageBox.Text = "Downloading data- Please Wait"
        TextBox40.Text = ""

        StrTemp = ""
        str = ":R"
        Str2 = ""
        send1()


        recdat = 17
    End Sub

    Private Sub connprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles connprint.Click

        Connectp()
    End Sub

    Private Sub disprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles disprint.Click

        disconnect()

    End Sub

    Private Sub printbarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printbarcode.Click


        If TextBoxBarCodeTxt.Text.Length > 12 Then
            TextBoxBarCodeTxt.Text = ""
            MsgBox("Maximum 12 Characters accepted")
            Exit Sub
        End If

        ' The text is upper-cased before sending, so the barcode and its box both show capitals.
        TextBoxBarCodeTxt.Text = TextBoxBarCodeTxt.Text.ToUpper()

        ' Chr(29) is the GS control byte. Three GS sequences go out as separate send1 calls: two
        ' set-up commands, then the print command, whose data is the box text ended by Chr(0).
        str = Chr(29) + "H" + Chr(1)
        send1()

        str = Chr(29) + "w" + Chr(2)
        send1()

        str = Chr(29) + "k" + Chr(4) + TextBoxBarCodeTxt.Text + Chr(0)
        send1()

    End Sub

    Private Sub Lbprinter2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lbprinter2.SelectedIndexChanged

        AddIndex = Lbprinter2.SelectedIndex
        ' A fresh device object gets the chosen address, and sect11 marks that a printer was
        ' picked, which Connectp checks. If the selection is cleared, SelectedIndex becomes -1 and
        ' no item exists at that index.
        Device2 = New wcl.wclBluetoothDevice
        Device2.Address = Lbprinter2.Items(AddIndex)
        sect11 = True
    End Sub


    ''' <summary>
    ''' Opens a Bluetooth serial-port-service connection to Device2 without authentication. It
    ''' refuses if no printer was chosen (sect11) or if conn is already True. Only
    ''' InvalidCastException is caught. A failed Connect result is shown in both status boxes, and
    ''' conn is not changed here.
    ''' </summary>
    Private Sub Connectp()

        If sect11 = False Then
            MsgBox("First choose printer")
            Exit Sub
        End If

        If conn = True Then
            MsgBox("Already connected")
            Exit Sub
        End If

        Dim Radio As wcl.wclBluetoothRadio
        Dim Res As Integer
        ConnStatus.Text = "Please Wait"

        Try

            Radio = GetSelectedRadio()

            WclClient1.BluetoothParams.Address = Device2.Address
            WclClient1.BluetoothParams.Radio = Radio
            WclClient1.BluetoothParams.Service = wcl.wclUUIDs.SerialPortServiceClass_UUID
            WclClient1.Transport = wcl.wclClientTransport.etBluetooth
            WclClient1.BluetoothParams.Authentication = False
            Res = WclClient1.Connect()
            If Res <> wcl.wclErrors.WCL_E_SUCCESS Then
                MainMessageBox.Text = "Unable connect: " & Res.ToString

                ConnStatus.Text = MainMessageBox.Text
            End If

        Catch ex As System.InvalidCastException
            MsgBox("Not Connected")

        End Try
    End Sub

    Private Sub printbarcodelist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printbarcodelist.Click

        Dim strstore As String
        Dim iqr As Short

        ' CR LF is added, so a last line typed without one is printed too.
        strstore = TextBoxBarCodes.Text & vbCrLf
        iqr = strstore.IndexOf(ControlChars.Cr)

        ' An empty line, whose CR sits at index 0, is passed over without printing.
        Do Until strstore = "" Or conn = False Or iqr < 0

            ' iqr is measured again on each pass. The loop condition sees the value from the
            ' previous pass, so the loop also stops when no CR is left.
            iqr = strstore.IndexOf(ControlChars.Cr)
            Dim code11 As String = ""
            If iqr > 0 Then
                code11 = strstore.Substring(0, iqr)
            End If

            ' Lines of 13 or more characters are removed from strstore without printing, which
            ' keeps the same 12-character limit as printbarcode_Click.
            If code11 <> "" And code11.Length < 13 Then
                TextBoxBarCodeTxt.Text = code11
                TextBoxBarCodeTxt.Text = TextBoxBarCodeTxt.Text.ToUpper()
                TextBoxBarCodeTxt.Refresh()
                printbarcode2()
            End If

            If iqr > 0 Then
                ' The 2 covers the CR LF pair that follows the line. The two-second pause only
                ' happens after a non-empty line.
                strstore = strstore.Remove(0, iqr + 2)
                delay2sec()
            End If
            If iqr = 0 Then strstore = strstore.Remove(0, 2)

        Loop
    End Sub

    ''' <summary>
    ''' Repeats the GS sequences of printbarcode_Click but skips the length check, so callers must
    ''' pass text of 12 characters or fewer, as printbarcodelist_Click does.
    ''' </summary>
    Private Sub printbarcode2()


        '(GS)w(STX)
        '(GS)k(EOT) i.e. add ascii char 4 to GS k instead of 0

        str = Chr(29) + "H" + Chr(1)
        send1()


        str = Chr(29) + "w" + Chr(2)
        send1()

        str = Chr(29) + "k" + Chr(4) + TextBoxBarCodeTxt.Text + Chr(0)
        send1()

    End Sub

    ''' <summary>
    ''' A busy loop on the UI thread that returns once more than 2000 ms of TickCount have passed.
    ''' The form does not respond while it runs.
    ''' </summary>
    Private Sub delay2sec()
        Dim startt2 As Integer
        startt2 = My.Computer.Clock.TickCount

        Do
        Loop Until (My.Computer.Clock.TickCount - startt2) > 2000

    End Sub
    Private Sub openbarcodefile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openbarcodefile.Click
        OpenFileDialog4.Filter = "txt Files (*.txt)|*.txt"
        If OpenFileDialog4.ShowDialog() <> DialogResult.OK Then Exit Sub

        If OpenFileDialog4.FileName <> "" Then
            Try
                ' File number 1 is fixed here. It is shared with savebarcodefile_Click and
                ' openal_Click, and Finally always closes it.
                FileOpen(1, OpenFileDialog4.FileName, OpenMode.Input)

                Do While Not EOF(1)

                    Dim line As String
                    line = LineInput(1)
                    ' Lines are appended to whatever the box already holds, each ending in CR LF,
                    ' which is the form printbarcodelist_Click splits on.
                    TextBoxBarCodes.Text = TextBoxBarCodes.Text + line + vbCrLf

                Loop
            Catch ex As Exception
                MsgBox("Cannot open file")

            Finally
                FileClose(1)
            End Try
        End If

    End Sub

    Private Sub savebarcodefile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles savebarcodefile.Click
        SaveFileDialog4.Filter = "txt files (*.txt)|*.txt"
        If SaveFileDialog4.ShowDialog() <> DialogResult.OK Then Exit Sub

        If SaveFileDialog4.FileName <> "" Then


            ' OpenMode.Output replaces any existing file. PrintLine writes the box text in one
            ' call and adds its own line end after it.
            FileOpen(1, SaveFileDialog4.FileName, OpenMode.Output)

            PrintLine(1, TextBoxBarCodes.Text)
            FileClose(1)

        End If
    End Sub

    Private Sub clearprintbarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearprintbarcode.Click

        TextBoxBarCodes.Text = ""
    End Sub

    Private Sub discover2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles discover2.Click
        Dim Radio As wcl.wclBluetoothRadio
        Dim Res As Integer

        usb.Checked = False

        Radio = GetSelectedRadio()
        ' TypeName returns "Nothing" for a null reference, so this leaves when GetSelectedRadio
        ' gives no radio.
        If TypeName(Radio) = TypeName(Nothing) Then Exit Sub

        ' A success result only means discovery started. The status text says to wait, as the
        ' device list is not filled in this method.
        Res = WclBluetoothDiscovery1.Discovery(Radio)
        If (Res <> wcl.wclErrors.WCL_E_SUCCESS) Then
            MessageBox.Show("Unable discover: " & Res.ToString)

            Exit Sub
        End If

        MainMessageBox.Text = "Discovery Started  --  Please Wait"
    End Sub


    Private Sub ClearAllMem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllMem.Click

        Dim response As MsgBoxResult

        response = MsgBox("Do you want to clear memory ?", MsgBoxStyle.YesNo)

        If response = MsgBoxResult.Yes Then
            MainMessageBox.Text = "Clearing Memory -- Please Wait"
            ' The command is sent only after the Yes answer, and recdat 18 is set once send1 has
            ' returned.
            str = ":1"
            send1()
            recdat = 18
            Exit Sub
        End If
        Exit Sub
    End Sub

    Private Sub TextBox19_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub connbt()

        Dim Radio As wcl.wclBluetoothRadio
        Dim Res As Integer

        ' sect12 only records that a device was chosen, as Lbbtadresses_SelectedIndexChanged sets
        ' it. Device3 must already hold the address to connect to.
        If sect12 = False Then
            MsgBox("First choose device")
            Exit Sub
        End If

        If conn = True Then
            MsgBox("Already connected")
            Exit Sub
        End If

        Try

            Radio = GetSelectedRadio()

            WclClient1.BluetoothParams.Address = Device3.Address
            WclClient1.BluetoothParams.Radio = Radio
            WclClient1.BluetoothParams.Service = wcl.wclUUIDs.SerialPortServiceClass_UUID
            WclClient1.Transport = wcl.wclClientTransport.etBluetooth
            WclClient1.BluetoothParams.Authentication = False
            Res = WclClient1.Connect()
            If Res <> wcl.wclErrors.WCL_E_SUCCESS Then
                MainMessageBox.Text = "Unable connect: " & Res.ToString

                ConnStatus.Text = MainMessageBox.Text

            End If
        Catch ex As System.InvalidCastException
            MsgBox("Not Connected")

        End Try

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        disconnect()
    End Sub

    Private Sub VersionTxtBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionTxtBox.TextChanged
    End Sub

    Private Sub SelectBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectBlue.Click
    End Sub

    Private Sub Rad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad.Click
    End Sub

    Private Sub txtData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub TextBoxAutoSw_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAutoSw.TextChanged
    End Sub

    Private Sub clearSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearSetup.Click
        Timedate.Text = ""
        tctype.Text = ""
        scale1.Text = ""
        TextBoxReadInstName.Text = ""
        TextBoxAutoSw.Text = ""
        TextBoxBatPower.Text = ""
        readsn1.Text = ""
        readheader.Text = ""
    End Sub

    Private Sub BTconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTconfig.Click
        BTPass.Show()
    End Sub

    Private Sub password1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles password1.TextChanged
    End Sub


    Private Sub BTPass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTPass.TextChanged

        ' Typing a fixed string into this box reveals the hidden Bluetooth configuration buttons.
        ' No other text hides them again.
        If BTPass.Text = "btconfig1234" Then
            BTPass.Show()
            ThermoBar.Show()
            ThermoLog.Show()
            MM7100.Show()
            BaudRate.Show()
            RemComm.Show()
            remcomv4.Show()
            discoverbtconfig.Show()
            ButtonConnBT.Show()

        End If
    End Sub

    Private Sub RemComm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemComm.Click

        ' This command goes through send2 rather than send1, and the handler sets recdat 19, the
        ' same code as the AT-command handlers below.
        str = "~~~~~1"
        send2()
        recdat = 19

    End Sub

    Private Sub ThermoBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThermoBar.Click
        ' Plain AT command strings go out through send1, and each uses recdat 19.
        str = "AT+ZV DefaultLocalName ZENVAROBarCodeThermo"
        send1()
        recdat = 19
    End Sub

    Private Sub ThermoLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThermoLog.Click
        str = "AT+ZV DefaultLocalName ZENVAROThermoLog"
        send1()
        recdat = 19
    End Sub

    Private Sub BaudRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BaudRate.Click
        str = "AT+ZV ChangeDefaultBaud 9600"
        send1()
        recdat = 19
    End Sub


    Private Sub discoverbtconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles discoverbtconfig.Click

        Dim Radio As wcl.wclBluetoothRadio
        Dim Res As Integer


        Radio = GetSelectedRadio()

        ' The printer list and the grid are emptied before the new search. discovbt is set even
        ' when the method then exits for lack of a radio.
        LbSprinter.Items.Clear()
        InstDiscGrid.Rows.Clear()

        discovbt = True
        If TypeName(Radio) = TypeName(Nothing) Then Exit Sub

        Res = WclBluetoothDiscovery1.Discovery(Radio)
        If (Res <> wcl.wclErrors.WCL_E_SUCCESS) Then
            MessageBox.Show("Unable discover: " & Res.ToString)

            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        MainMessageBox.Text = "Discovery Started  --  Please Wait"
    End Sub
    Private Sub send2()
        Dim eEncode As Encoding = Encoding.ASCII
        ' Encoding.ASCII gives one byte per character, with non-ASCII characters replaced, so
        ' str.Length matches the array length passed to Write.
        Dim barray As Byte() = eEncode.GetBytes(str)

        Dim Res As Integer
        Res = WclClient1.Write(barray, str.Length)
        If (Res <> wcl.wclErrors.WCL_E_SUCCESS) Then _
          System.Windows.Forms.MessageBox.Show("Unable write: " & Res.ToString)

    End Sub

    ''' <summary>
    ''' Same connection steps as connbt against Device3. The only difference is that a failure is
    ''' shown in MainMessageBox alone, not in ConnStatus.
    ''' </summary>
    Private Sub ButtonConnBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConnBT.Click

        If sect12 = False Then
            MsgBox("First choose device")
            Exit Sub
        End If

        If conn = True Then
            MsgBox("Already connected")
            Exit Sub
        End If

        Dim Radio As wcl.wclBluetoothRadio
        Dim Res As Integer
        MainMessageBox.Text = "Please Wait"

        Try

            Radio = GetSelectedRadio()

            WclClient1.BluetoothParams.Address = Device3.Address
            WclClient1.BluetoothParams.Radio = Radio
            WclClient1.BluetoothParams.Service = wcl.wclUUIDs.SerialPortServiceClass_UUID
            WclClient1.Transport = wcl.wclClientTransport.etBluetooth
            WclClient1.BluetoothParams.Authentication = False
            Res = WclClient1.Connect()
            If Res <> wcl.wclErrors.WCL_E_SUCCESS Then
                MainMessageBox.Text = "Unable connect: " & Res.ToString
            End If
        Catch ex As System.InvalidCastException
            MsgBox("Not Connected")

        End Try

    End Sub

    Private Sub Lbbtadresses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        sect12 = True
    End Sub


    Private Sub enumerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enumerate.Click

        Dim Res As Boolean
        ' The library is loaded before serial devices are enumerated, and the list view is cleared
        ' so repeated clicks don't add duplicate rows.
        WclAPI1.Load()

        Dim i As Integer
        lvdevices.Items.Clear()

        Dim devices As wcl.wclSerialDevices = New wcl.wclSerialDevices()
        ' Res is the negation of what wclShowError returns for the enumeration result. The rows
        ' are only filled when Res is True.
        Res = Not wcl.wclErrors.wclShowError(WclSerialDiscovery1.EnumDevices(devices))

        If Res Then
            If devices.Count = 0 Then
                MessageBox.Show("Nothing found")
            Else
                For i = 0 To devices.Count - 1
                    Dim device As wcl.wclSerialDevice = devices.Item(i)
                    Dim lvi As ListViewItem
                    lvi = lvdevices.Items.Add(device.FriendlyName)
                    ' The port number goes into the second column, which usbConnect reads back
                    ' with SubItems(1).
                    lvi.SubItems.Add(device.Port.ToString())
                Next i
            End If
        End If
        ' The usb box is checked whether or not any device was found. discover2_Click unchecks it.
        usb.Checked = True
    End Sub

    Private Sub connect3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles connect3.Click

        usbConnect()


    End Sub


    Private Sub usbConnect()
        Dim Res As Integer, port As UInteger

        If lvdevices.SelectedItems.Count = 0 Then
            MessageBox.Show("Select device")
            Exit Sub
        End If

        If conn = True Then
            MsgBox("Already connected")
            Exit Sub
        End If

        MainMessageBox.Text = "Please Wait"
        connstat4.Text = "Please Wait"

        ' The text came from device.Port.ToString in enumerate_Click, so it converts back to the
        ' same unsigned port number.
        port = Convert.ToUInt32(lvdevices.SelectedItems.Item(0).SubItems(1).Text)

        WclClient1.SerialParams.Port = port

        ' The line settings are fixed at 115200 baud, 8 data bits, no parity and one stop bit. The
        ' transport is switched to serial last, because the same client object also serves
        ' Bluetooth.
        WclClient1.SerialParams.StopBits = wcl.wclStopBits.etOne

        WclClient1.SerialParams.ByteSize = wcl.wclByteSize.EightBits

        WclClient1.SerialParams.Parity = wcl.wclParity.NoParity

        WclClient1.SerialParams.BaudRate = wcl.wclBaudRate.etB115200

        WclClient1.Transport = wcl.wclClientTransport.etSerial

        Res = WclClient1.Connect()

        wcl.wclErrors.wclShowError(Res)


    End Sub


    Private Sub Disconnect3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Disconnect3.Click
        disconnect()

    End Sub

    Private Sub Timer1_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        timestr.Text = TimeString
        Datestr.Text = DateString
    End Sub

    Private Sub clearalarms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim response As MsgBoxResult

        response = MsgBox("Do you want to clear alarm memory?", MsgBoxStyle.YesNo)

        If response = MsgBoxResult.Yes Then
            ' As with clearing memory, ":52" is sent only after confirmation, with recdat 13.
            ' numberalarms_Click sends ":41" with recdat 25.
            str = ":52"
            send1()
            MainMessageBox.Text = "Clearing Alarms- Please wait"

            recdat = 13
            Exit Sub
        End If
        Exit Sub

    End Sub

    Private Sub numberalarms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        str = ":41"
        send1()
        recdat = 25

    End Sub

    Private Sub alarm1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alarm1.Click

        lowlimit.Show()
        highlimit.Show()
        Label32.Show()
        Label33.Show()

        prtalm.Show()
        prtdelal.Show()
        PRTLEGALARM.Show()
        masteralarm.Show()


    End Sub
    Private Sub prtalm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prtalm.Click
        Dim highthis As Double
        Dim highthiss, lowthiss As String
        Dim lowthis As Double

        Dim highholder, lowholder As String

        Try

            ' Val reads the leading numeric part of the text and gives 0 when there is none, so
            ' bad text usually reaches the range checks as 0 rather than the Catch.
            highthis = Val(highlimit.Text)
            lowthis = Val(lowlimit.Text)
        Catch ex As Exception

            MsgBox("Invalid Format")
            highlimit.Text = ""
            lowlimit.Text = ""
        End Try

        If lowthis > highthis Then
            MsgBox("Low value is higher than high")
            highlimit.Text = ""
            lowlimit.Text = ""
            Exit Sub
        End If

        ' Five characters is enough for the widest accepted forms, such as "999.9" or "-50.0".
        If Len(highlimit.Text) > 5 Or Len(lowlimit.Text) > 5 Then
            MsgBox("Limits must be between 999.9 and -50.0 deg C")
            highlimit.Text = ""
            lowlimit.Text = ""
            Exit Sub
        End If


        If highthis > 999.9 Or lowthis > 999.9 Or highthis < -50 Or lowthis < -50 Then
            MsgBox("Limits must be between 999.9 and -50.0 deg C")
            highlimit.Text = ""
            lowlimit.Text = ""
            Exit Sub

        End If

        ' Limits become tenths, and Int rounds down, toward negative infinity. So 25.5 becomes
        ' 255, and -5.25 becomes -53.
        lowthis *= 10
        highthis *= 10
        lowthis = Int(lowthis)
        highthis = Int(highthis)
        highthiss = CStr(highthis)
        highholder = highthiss
        lowthiss = CStr(lowthis)
        lowholder = lowthiss

        'cases pos, neg
        Try

            If Len(highthiss) = 4 And highthiss.Substring(0, 1) = "-" Then
                highholder = "-0" + highthiss.Substring(1)
            End If

            If Len(highthiss) = 3 And highthiss.Substring(0, 1) = "-" Then
                highholder = "-" + highthiss.Substring(1)
            End If

            If Len(highthiss) = 3 And highthiss.Substring(0, 1) <> "-" Then
                highholder = "0" + highthiss
            End If

            If Len(highthiss) = 2 And highthiss.Substring(0, 1) = "-" Then
                highholder = "-0" + highthiss.Substring(1)
            End If

            If Len(highthiss) = 2 And highthiss.Substring(0, 1) <> "-" Then
                highholder = "00" + highthiss
            End If

            If Len(highthiss) = 1 Then
                highholder = "000" + highthiss
            End If

            ' now for neg
            If Len(highholder) = 3 And highholder.Substring(0, 1) = "-" Then
                highholder = "-0" + highholder.Substring(1, 2)
            End If

            If Len(highholder) = 5 And highholder.Substring(0, 1) = "-" Then
                highholder = highholder.Substring(0, 1) + highholder.Substring(2)

            End If

            'low
            ' neg 3digits or 2
            If Len(lowthiss) = 4 And lowthiss.Substring(0, 1) = "-" Then
                lowholder = "-0" + lowthiss.Substring(1)
            End If

            If Len(lowthiss) = 3 And lowthiss.Substring(0, 1) = "-" Then
                lowholder = "-" + lowthiss.Substring(1)
            End If

            If Len(lowthiss) = 3 And lowthiss.Substring(0, 1) <> "-" Then
                lowholder = "0" + lowthiss
            End If

            If Len(lowthiss) = 2 And lowthiss.Substring(0, 1) = "-" Then
                lowholder = "-0" + lowthiss.Substring(1)
            End If

            If Len(lowthiss) = 2 And lowthiss.Substring(0, 1) <> "-" Then
                lowholder = "00" + lowthiss
            End If

            If Len(lowthiss) = 1 Then
                lowholder = "000" + lowthiss
            End If


            If Len(lowholder) = 3 And lowholder.Substring(0, 1) = "-" Then
                lowholder = "-0" + lowholder.Substring(1, 2)
            End If

            If Len(lowholder) = 5 And lowholder.Substring(0, 1) = "-" Then
                lowholder = lowholder.Substring(0, 1) + lowholder.Substring(2)

            End If


        Catch ex As Exception

            MsgBox("Invalid entries")
            Exit Sub

        End Try
        ' The result is "--", a letter, four characters, a letter and four characters, for example
        ' "--H0255L-052". That makes 12 characters, exactly the limit printbarcode_Click accepts.
        ' masteralarm picks A/B instead of H/L.
        If masteralarm.Checked = False Then
            TextBoxBarCodeTxt.Text = "--H" + highholder + "L" + lowholder
        Else
            TextBoxBarCodeTxt.Text = "--A" + highholder + "B" + lowholder
        End If

    End Sub


    Private Sub prtdelal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prtdelal.Click

        If masteralarm.Checked = False Then
            TextBoxBarCodeTxt.Text = "--D"
        Else
            TextBoxBarCodeTxt.Text = "--E"
        End If
    End Sub

    Private Sub setflcntrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        str = "AT HwFlowControl E"
        send1()
        recdat = 19

    End Sub

    Private Sub PRTLEGALARM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PRTLEGALARM.Click
        If masteralarm.Checked = False Then
            TextBoxBarCodeTxt.Text = "--HLEG"
        Else
            TextBoxBarCodeTxt.Text = "--ALEG"
        End If

    End Sub

    Private Sub openal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openal.Click
        ' alstr is emptied first, so earlier file contents are not mixed in. The two checks run
        ' only if every line was read, since the Catch exits early.
        alstr = ""
        OpenFileDialog3.Filter = "csv Files (*.csv)|*.csv"
        If OpenFileDialog3.ShowDialog() <> DialogResult.OK Then Exit Sub

        If OpenFileDialog3.FileName <> "" Then
            Try
                FileOpen(1, OpenFileDialog3.FileName, OpenMode.Input)

                Do While Not EOF(1)

                    Dim line As String
                    line = LineInput(1)
                    alstr = alstr + line + vbCrLf

                Loop
            Catch ex As Exception
                MsgBox("Cannot open file")
                Exit Sub
            Finally
                FileClose(1)
            End Try
            openal2()
            alerrcheck()
        End If

    End Sub


End Class
