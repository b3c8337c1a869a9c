' Runs a Bluetooth link to a measuring instrument through the wcl library. The steps are: hide the
' advanced controls at load, run discovery to fill InstDiscGrid, open a serial-port client in
' Connect, then send ":F" once WclClient_OnConnect reports success. Every incoming chunk lands in
' WclClient_OnData, which decodes it into Str1 and picks a handler from the current recdat value.
' Many handlers append chunks to StrTemp or Str2 until a terminator or length shows the reply is
' complete. Some handlers then set recdat and put the next command in str before calling send1.
' The shared fields are conn, recdat, str, Str1, Str2, StrTemp, discovbt, linecount and
' firstresult.
Imports System.Text
Imports wcl
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Releases the wcl API when the form closes, after which no client or discovery events are
        ' expected.
        WclAPI1.Unload()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' False puts discovery in instrument-filter mode, so OnDiscoveryComplete lists only
        ' recognised instrument names.
        discovbt = False
        TextBox40.Hide()

        MainMessageBox.Text = "Not Connected"

        ' ConnStatus takes "Not Connected" here and keeps it; MainMessageBox is overwritten with
        ' the getting-started prompt at the end of this method.
        ConnStatus.Text = MainMessageBox.Text


        cal1.Hide()
        cal2.Hide()
        setsn.Hide()
        TextBoxSetSerNo.Hide()
        readsn.Hide()
        readsn1.Hide()
        TextBox6.Hide()
        ClearAllMem.Hide()
        BTPass.Hide()
        ThermoBar.Hide()
        ThermoLog.Hide()
        MM7100.Hide()
        BaudRate.Hide()
        RemComm.Hide()
        remcomv4.Hide()
        discoverbtconfig.Hide()
        ButtonConnBT.Hide()
        lowlimit.Hide()
        highlimit.Hide()
        Label32.Hide()
        Label33.Hide()
        prtalm.Hide()
        prtdelal.Hide()
        PRTLEGALARM.Hide()
        masteralarm.Hide()

        APIStatus.Hide()
        cbToshiba.Hide()
        cbWidcomm.Hide()
        cbMicrosoft.Hide()
        cbBlueSoleil.Hide()
        cbActive.Hide()
        cbBluetooth.Hide()

        APIStatus.Hide()

        avaiablebluetooth.Hide()
        SelBlue.Hide()
        lvRadios.Hide()
        Rad.Hide()


        InstrBlueRange.Hide()

        InstDiscGrid.Hide()
        Label32.Hide()
        Label33.Hide()
        highlimit.Hide()
        lowlimit.Hide()
        prtalm.Hide()
        prtdelal.Hide()
        PRTLEGALARM.Hide()
        LowAlLbl.Hide()
        HiAlLbl.Hide()
        hmaster.Hide()
        lmaster.Hide()

        glallowmess.Hide()
        GlAlHiMess.Hide()
        malmess.Hide()
        mahmess.Hide()
        uloadm.Hide()
        dloadm.Hide()
        delGlobal.Hide()

        Switchtoindivalarms.Hide()

        ' Reads the version from the assembly info, so the label follows the built assembly
        ' without manual edits.
        VersionTxtBox.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        MainMessageBox.Text = "To Get Started First Select System Bluetooth or USB"
    End Sub


    ''' <summary>
    ''' Copies the wcl active flag and the presence of the Bluetooth transport and each stack into
    ''' the hidden checkboxes; it only reads state and changes nothing in the API.
    ''' </summary>
    Private Sub UpdateAPIinfo()
        cbActive.Checked = WclAPI1.Active
        cbBluetooth.Checked = WclAPI1.IsTransportExists(wclTransport.wclTransportBluetooth)
        cbBlueSoleil.Checked = WclAPI1.IsBluetoothAPIExists(wclBluetoothAPI.wclBlueSoleilAPI)
        cbMicrosoft.Checked = WclAPI1.IsBluetoothAPIExists(wclBluetoothAPI.wclMicrosoftAPI)
        cbToshiba.Checked = WclAPI1.IsBluetoothAPIExists(wclBluetoothAPI.wclToshibaAPI)
        cbWidcomm.Checked = WclAPI1.IsBluetoothAPIExists(wclBluetoothAPI.wclWidcommAPI)

    End Sub

    Private Sub WclAPI1_Loaded(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' UpdateAPIinfo sets cbActive again from WclAPI1.Active right afterwards, so the API state
        ' decides the final checked value.
        cbActive.Checked = True
        UpdateAPIinfo()
    End Sub

    Private Sub btDiscovery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDiscovery.Click

        ' Unchecking usb sends the next clientconnect click down the Bluetooth path, and clearing
        ' the grid lets OnDiscoveryComplete start counting rows from 0.
        usb.Checked = False
        InstDiscGrid.Rows.Clear()

        Dim Radio As wclBluetoothRadio
        Dim res As Integer
        Radio = GetSelectedRadio()
        discovbt = False

        ' TypeName of Nothing is "Nothing", so this is a null test; with no radio selected the
        ' click does nothing and shows no message.
        If TypeName(Radio) <> TypeName(Nothing) Then   ' Check whether bluethooth radio is selected or not
            ' Discovery runs asynchronously: results arrive in OnDiscoveryComplete, which also
            ' restores the cursor set to WaitCursor below.
            res = WclBluetoothDiscovery1.Discovery(Radio)   ' start discovery

            If res <> wclErrors.WCL_E_SUCCESS Then
                MessageBox.Show("Unable discover: " + res.ToString())
            Else
                MainMessageBox.Text = "Discovery Started  --  Please Wait"
                Me.Cursor = Cursors.WaitCursor
            End If
        End If
    End Sub

    Private Sub wclBluetoothDiscovery_OnDiscoveryComplete(ByVal sender As System.Object, ByVal e As wcl.wclBluetoothDiscoveryCompleteEventArgs) Handles WclBluetoothDiscovery1.OnDiscoveryComplete
        ' ItemX is the index of the next grid row, starting at 0 because btDiscovery_Click cleared
        ' the grid before discovery.
        Dim ItemX As Integer
        MainMessageBox.Text = "Discovery Complete  --  Select Instrument by Clicking on the Table Below"

        If TypeName(e.Devices) = TypeName(Nothing) Then
            MainMessageBox.Text = "Discovery Complete with Error"

        ElseIf e.Devices.Count = 0 Then
            MainMessageBox.Text = "Nothing Found -- Please try again"

        Else

            Dim j As UInt32

            For j = 0 To e.Devices.Count - 1
                Dim vv As wclBluetoothDevice = e.Devices.Item(j)
                Dim res As Integer
                ' In filter mode, exact names map to instrument labels in column 0 with the
                ' address in column 3. For example, "TMEMM7100" becomes an "MM7100" row, and an
                ' unlisted name adds no row.
                If Not discovbt Then
                    Dim Name As String
                    ' Starts empty, so a device whose name cannot be read is not listed.
                    Name = ""

                    res = vv.GetName(e.Radio, Name)

                    If Name = "ZENVAROBarCodeThermo" Then
                        InstDiscGrid.Rows.Add()
                        InstDiscGrid(3, ItemX).Value = vv.Address
                        InstDiscGrid(0, ItemX).Value = "ThermoBar"
                        ItemX = ItemX + 1
                    End If
                    If Name = "TMEMM7100" Then
                        InstDiscGrid.Rows.Add()
                        InstDiscGrid(3, ItemX).Value = vv.Address
                        InstDiscGrid(0, ItemX).Value = "MM7100"
                        ItemX = ItemX + 1
                    End If

                    If Name = "ZENVAROThermoLog" Then
                        InstDiscGrid.Rows.Add()
                        InstDiscGrid(3, ItemX).Value = vv.Address
                        InstDiscGrid(0, ItemX).Value = "ThermoLog"
                        ItemX = ItemX + 1
                    End If

                    res = vv.GetName(e.Radio, Name)
                    ' Name is read again, and a name containing "ASL" or "AP" adds the address to
                    ' both printer lists, independent of the instrument rows above.
                    If Name.Contains("ASL") = True Or Name.Contains("AP") = True Then
                        Me.LbSprinter.Items.Add(vv.Address)
                        Me.Lbprinter2.Items.Add(vv.Address)
                    End If

                ElseIf discovbt Then
                    ' With discovbt set, every device is listed with its raw name in column 2 and
                    ' no instrument label.
                    Dim Name As String
                    Name = ""
                    res = vv.GetName(e.Radio, Name)
                    InstDiscGrid.Rows.Add()
                    InstDiscGrid(3, ItemX).Value = vv.Address
                    InstDiscGrid(2, ItemX).Value = Name
                    ItemX = ItemX + 1
                End If


            Next
        End If
        ' The grid is shown even after an error or an empty result, and resetting the cursor here
        ' ends the wait started in btDiscovery_Click.
        InstDiscGrid.Show()
        InstrBlueRange.Show()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Connect()
        ' sect10 must be set by choosing an instrument first, and conn blocks a second connect
        ' while a link is open.
        If sect10 = False Then
            MsgBox("First choose instrument")
            Exit Sub
        End If

        If conn = True Then
            MsgBox("Already connected")

        Else

            Me.Cursor = Cursors.WaitCursor
            MainMessageBox.Text = "Please Wait"
            Try

                Dim Radio As wclBluetoothRadio
                Radio = GetSelectedRadio()
                ' Device supplies the target address, and the serial-port service UUID with
                ' authentication off selects the instrument's RFCOMM serial channel.
                WclClient1.BluetoothParams.Address = Device.Address
                WclClient1.BluetoothParams.Radio = Radio
                WclClient1.BluetoothParams.Service = wcl.wclUUIDs.SerialPortServiceClass_UUID
                WclClient1.Transport = wcl.wclClientTransport.wclTransportBluetooth
                WclClient1.BluetoothParams.Authentication = False
                Dim res As Integer
                ' Only an immediate failure code is handled here; success or failure of the link
                ' itself is reported later in WclClient_OnConnect.
                res = WclClient1.Connect()      ' connect
                If res <> wclErrors.WCL_E_SUCCESS Then
                    MainMessageBox.Text = "Unable connect: " + res.ToString()
                End If

            Catch ex As System.InvalidCastException
                MsgBox("Not Connected")
            End Try
            ' The cursor is restored once Connect returns, not when the connection finishes.
            Me.Cursor = Cursors.Default

        End If

    End Sub
    ''' <summary>
    ''' Builds a device from the Address field; if setting the address throws, the exception is
    ''' passed on to the caller instead of returning Nothing.
    ''' </summary>
    Private Function GetSelectedDevice() As wclBluetoothDevice
        Dim Device As wclBluetoothDevice = Nothing
        Device = New wclBluetoothDevice
        Try
            Device.Address = Address
        Catch
            Device = Nothing
            Throw
        End Try

        Return Device
    End Function

    Private Sub clientconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clientconnect.Click
        ' The usb checkbox picks the transport, and btDiscovery_Click clears it so a discovered
        ' device connects over Bluetooth.
        If usb.Checked = True Then
            usbConnect()
        Else
            Call Connect()
        End If
    End Sub

    Private Sub WclClient_OnConnect(ByVal sender As System.Object, ByVal e As wcl.wclConnectEventArgs) Handles WclClient1.OnConnect
        ' On success the first command ":F" is sent with recdat 1, so its reply goes to sn2 and
        ' starts the chain of reads.
        If e.Error = wclErrors.WCL_E_SUCCESS Then
            MainMessageBox.Text = "Connected"

            ConnStatus.Text = MainMessageBox.Text
            connstat4.Text = MainMessageBox.Text
            conn = True
            recdat = 1
            str = ":F"
            send1()
        Else
            MainMessageBox.Text = "Unable connect: " + e.Error.ToString()
            ConnStatus.Text = MainMessageBox.Text
            conn = False
        End If
    End Sub

    Private Sub btdisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btdisconnect.Click
        Call disconnect()
    End Sub

    Private Sub disconnect()
        ' Clears the serial number and name shown; conn is changed only in WclClient_OnConnect.
        Serialnotxt.Text = ""
        Nametxt.Text = ""
        WclClient1.Disconnect()
    End Sub

    Private Sub WclClient_OnData(ByVal sender As System.Object, ByVal e As wcl.wclDataEventArgs) Handles WclClient1.OnData

        Dim ascii As Encoding = Encoding.ASCII
        Str1 = ascii.GetString(e.Data)

        ' TextBox40 holds only the latest chunk; handlers that read it instead of a buffer, such
        ' as readnamea or recprintheader, append or compare one chunk at a time.
        TextBox40.Text = Str1
        ' These are separate Ifs in ascending order, but 27 after 32 so that the re-upload that
        ' downloadal3 starts with ":51" waits for its reply. A handler that raises recdat causes the
        ' later handler to run in the same event: txtdataa moves 6 to 22, so textdata4 runs at once,
        ' after txtdataa has emptied Str1.
        If recdat = 1 Then sn2()
        If recdat = 2 Then timedatea()
        If recdat = 3 Then tctypea()
        If recdat = 4 Then scale1a()
        If recdat = 5 Then readsn1a()

        If recdat = 6 Then txtdataa()

        If recdat = 7 Then Logcountera()

        If recdat = 8 Then autoswitcha()
        If recdat = 9 Then readnamea()
        If recdat = 10 Then battpowera()
        If recdat = 11 Then readinstnameb()
        If recdat = 13 Then clrstatus()

        If recdat = 14 Then recprintadd()

        If recdat = 15 Then recprintheader()
        If recdat = 16 Then latestscan2()

        If recdat = 17 Then immeddata()
        If recdat = 18 Then clearmemory()
        If recdat = 19 Then btconfigret()


        If recdat = 20 Then textdata2()

        If recdat = 22 Then textdata4()
        If recdat = 23 Then uploadal2()
        If recdat = 24 Then uploadal3()
        If recdat = 25 Then alarmcounter()

        If recdat = 26 Then downloadal2()
        If recdat = 28 Then uploadal4()
        If recdat = 29 Then clrstatus2()

        If recdat = 31 Then mdownload2()
        If recdat = 32 Then clearbuff()
        If recdat = 27 Then downloadal3()
        If recdat = 33 Then clearbuff2()
        If recdat = 34 Then uploadal5()
        If recdat = 35 Then uploadal6()
        If recdat = 36 Then mdownload3()
        If recdat = 37 Then upload7()
        If recdat = 38 Then upload8()
        If recdat = 39 Then ModelCode()
        If recdat = 40 Then correcttime()

    End Sub


    Private Sub correcttime()
        ' Chunks build up in Str2 until it is longer than 16 characters. The fields are then read
        ' by position: hours at 0, minutes at 3, day at 9, month at 12 and the two-digit year at
        ' 15.
        Str2 = Str2 + Str1
        If Str2.Length > 16 Then
            Dim timec As String
            Dim datec As String
            timec = TimeString
            datec = DateString
            Dim resetcounter As Boolean
            ' DateString is MM-dd-yyyy, so characters 8 and 9 are the last two year digits, 0 and
            ' 1 the month, and 3 and 4 the day.
            If Not (Str2.Substring(15, 2) = datec.Substring(8, 2)) Then
                resetcounter = True 'Year
            End If
            If Not (Str2.Substring(12, 2) = datec.Substring(0, 2)) Then
                resetcounter = True 'Month
            End If
            If Not (Str2.Substring(9, 2) = datec.Substring(3, 2)) Then
                resetcounter = True 'Day
            End If
            Dim hourpc As String
            hourpc = timec.Substring(0, 2)
            Dim minutespc As String
            minutespc = timec.Substring(3, 2)
            Dim hourinstrum As String
            hourinstrum = Str2.Substring(0, 2)
            Dim minutesinstrum As String
            minutesinstrum = Str2.Substring(3, 2)

            Dim finalhour As Integer
            finalhour = 0
            If Not hourinstrum = "00" Then
                finalhour = Convert.ToInt32(hourinstrum) * 60
            End If
            finalhour = finalhour + Convert.ToInt32(minutesinstrum)

            Dim finalhour2 As Integer
            finalhour2 = 0
            If Not hourpc = "00" Then
                finalhour2 = Convert.ToInt32(hourpc) * 60
            End If
            finalhour2 = finalhour2 + Convert.ToInt32(minutespc)
            Dim subtr As Integer
            ' Both clocks become minutes since midnight. For example, instrument 14:03 gives 843
            ' and PC 14:10 gives 850, a difference of 7, which is above 5 and triggers the prompt.
            ' The values do not wrap, so 23:58 against 00:01 counts as 1437 minutes apart.
            subtr = finalhour - finalhour2
            If subtr < 0 Then
                subtr = subtr * -1
            End If
            If subtr > 5 Then
                resetcounter = True
            End If


            ' correcttime2 runs before the buffers are cleared and before ":74" is sent, so an
            ' accepted ":C" command goes out first. It leaves recdat unchanged.
            If resetcounter Then
                correcttime2()
            End If
            Str1 = ""
            Str2 = ""
            ' recdat 39 sends the ":74" reply to ModelCode.
            recdat = 39

            str = ":74"
            send1()

        End If
    End Sub

    ''' <summary>
    ''' Asks before writing the PC clock to the instrument; correcttime then requests the model code.
    ''' </summary>
    Private Sub correcttime2()
        Dim response As MsgBoxResult
        response = MsgBox("Time/Date incorrect. Do you want to set it?", MsgBoxStyle.YesNo)
        If response = MsgBoxResult.Yes Then
            Dim gettime As String
            gettime = TimeString
            Dim gettime2 As String
            gettime2 = DateString
            ' Reorders DateString from MM-dd-yyyy to dd/MM/yyyy, so the command becomes ":C"
            ' followed by "dd/MM/yyyy HH:mm:ss".
            gettime2 = gettime2.Substring(3, 2) & "/" & gettime2.Substring(0, 2) & "/" & gettime2.Substring(6, 4)


            Dim gettime0 As String
            gettime0 = gettime2 & " " & gettime
            Dim gettime1 As String
            gettime1 = ":C" + gettime0


            str = gettime1
            send1()


        End If

    End Sub
    Private Sub ModelCode()

        ' Only the current chunk is compared with "1", so a reply split over chunks does not set
        ' the checkbox. StrTemp keeps growing and is not cleared here.
        StrTemp = StrTemp + Str1
        If Str1 = "1" Then
            ModelCodecb.Checked = True
        End If

    End Sub

    Private Sub btconfigret()

    End Sub
    Private Sub clearmemory()
        MainMessageBox.Text = "Ready"
    End Sub

    Private Sub immeddata()
        ' The reply is complete when a "?" arrives. The marker is then removed, commas become tabs
        ' for the display, and the buffer is emptied for the next reading.
        StrTemp = StrTemp + Str1
        If StrTemp.Contains("?") Then
            StrTemp = StrTemp.Replace("?", "")
            StrTemp = StrTemp.Replace(",", vbTab)

            TextBoxLiveData.Text = StrTemp
            MainMessageBox.Text = "Ready"
            StrTemp = ""
        End If

    End Sub

    ''' <summary>
    ''' Buffers until a '?' ends the record, then splits it into fields. StrResult must be
    ''' dimensioned with column 8 and a row for linecount. A record that does not parse is dropped
    ''' and the message box shows "Download Error" instead of "Ready".
    ''' </summary>
    Private Sub latestscan2()
        StrTemp = StrTemp + Str1
        Try
            If StrTemp.Contains("?") Then
                StrResult(linecount, 0) = linecount
                ' InStr is 1-based, so Substring(0, StrIdx - 1) is the text before the comma and
                ' Substring(StrIdx) starts just after it. For example, "A,B" gives InStr 2, field
                ' "A" and the rest "B".
                StrIdx = InStr(StrTemp, ",")
                StrResult(linecount, 1) = StrTemp.Substring(0, StrIdx - 1)
                ' A line feed left at the start from the previous record is dropped from the first
                ' field.
                If StrTemp.Substring(0, 1) = vbLf Then
                    StrResult(linecount, 1) = StrTemp.Substring(1, StrIdx - 2)
                End If
                StrTemp = StrTemp.Substring(StrIdx)

                StrIdx = InStr(StrTemp, ",")

                StrResult(linecount, 2) = StrTemp.Substring(0, StrIdx - 1)
                StrTemp = StrTemp.Substring(StrIdx)
                StrIdx = InStr(StrTemp, ",")

                StrResult(linecount, 3) = StrTemp.Substring(0, StrIdx - 1)
                StrTemp = StrTemp.Substring(StrIdx)

                StrIdx = InStr(StrTemp, ",")

                StrResult(linecount, 4) = StrTemp.Substring(0, StrIdx - 1)
                StrTemp = StrTemp.Substring(StrIdx)

                StrIdx = InStr(StrTemp, ",")
                ' StrIdx ends at 2 whenever it was 0 or above 2, so field 5 is one character. When
                ' the comma is first, StrIdx is 1 and field 5 is empty.
                If StrIdx = 0 Then
                    StrIdx = StrIdx + 2
                End If
                If StrIdx > 2 Then
                    StrIdx = 2
                End If
                StrResult(linecount, 5) = StrTemp.Substring(0, StrIdx - 1)
                StrResult(linecount, 5) = StrResult(linecount, 5).Replace(vbCrLf, "")
                StrTemp = StrTemp.Substring(StrIdx)

                ' Field 6 runs up to the carriage return, and StrIdx + 1 skips both the CR and the
                ' LF after it.
                StrIdx = InStr(StrTemp, vbCr)
                StrResult(linecount, 6) = StrTemp.Substring(0, StrIdx - 1)
                StrTemp = StrTemp.Substring(StrIdx + 1)


                StrIdx = InStr(StrTemp, ",")
                If StrIdx <> 0 Then
                    ' Field 8 is the single character just after the next comma, and is left unset
                    ' when no comma follows.
                    StrResult(linecount, 8) = StrTemp.Substring(StrIdx, 1)
                End If
                Dim rw As Integer
                ' rw is read before Add, so it points at the added row only while the grid keeps
                ' its new-row placeholder last. Grid column 6 shows field 8 and column 7 shows
                ' field 6.
                rw = DataGridView2.Rows.Count - 1

                DataGridView2.Rows.Add()
                DataGridView2(0, rw).Value = StrResult(linecount, 0) + 1
                DataGridView2(1, rw).Value = StrResult(linecount, 1)
                DataGridView2(2, rw).Value = StrResult(linecount, 2)
                DataGridView2(3, rw).Value = StrResult(linecount, 3)
                DataGridView2(4, rw).Value = StrResult(linecount, 4)
                DataGridView2(5, rw).Value = StrResult(linecount, 5)
                DataGridView2(6, rw).Value = StrResult(linecount, 8)
                DataGridView2(7, rw).Value = StrResult(linecount, 6)


                StrTemp = ""
            End If

        Catch
            StrTemp = ""
            MainMessageBox.Text = "Download Error"
            Exit Sub
        End Try

        ' "Ready" is also set after a partial chunk with no "?" yet, so during a download it can
        ' show before the record is complete.
        MainMessageBox.Text = "Ready"
    End Sub

    Private Sub recprintheader()

        ' Each chunk is appended, so the header text builds up over several OnData events until
        ' the state changes.
        readheader.Text = readheader.Text + TextBox40.Text
    End Sub

    Private Sub recprintadd()

        readaddr.Text = readaddr.Text + TextBox40.Text
    End Sub

    Private Sub clrstatus2()
        MainMessageBox.Text = "Ready"
        alcounter10.Text = ""
        alcounter11.Text = ""
    End Sub


    Private Sub clrstatus()
        MainMessageBox.Text = "Ready"
    End Sub
    Private Sub battpowera()
        ' Only "1" and "0" are recognised; any other chunk leaves the previous battery text in
        ' place.
        If TextBox40.Text = "1" Then
            TextBoxBatPower.Text = "Ok"
        End If
        If TextBox40.Text = "0" Then
            TextBoxBatPower.Text = "Low"
        End If
    End Sub

    Private Sub readnamea()

        ' Appends each chunk and copies the running text into Nametxt, which disconnect clears.
        TextBoxReadInstName.Text = TextBoxReadInstName.Text & TextBox40.Text
        Nametxt.Text = TextBoxReadInstName.Text

    End Sub

    Private Sub autoswitcha()
        TextBoxAutoSw.Text = TextBox40.Text
    End Sub
    Private Sub txtdataa()
        Cursor.Current = Cursors.WaitCursor

        ' While firstresult is set, the buffer holds the four-character log count; later chunks
        ' only build up in StrTemp.
        StrTemp = StrTemp + Str1
        If firstresult Then

            Logcounter.Text = StrTemp
            ' "0000" would also fail the range test below, so testing it first shows the message
            ' instead of asking again. firstresult stays set.
            If Logcounter.Text = "0000" Then
                MsgBox("No Data Available")
                Exit Sub
            End If

            ' A count shorter than four characters means the rest is still coming, so the method
            ' waits for the next chunk.
            If Len(Logcounter.Text) < 4 Then
                Exit Sub
            End If

            ' Val reads the leading digits, so "0150" gives 150 and passes. A count outside 1 to
            ' 2000 clears the buffers and sends ":L" again, and because recdat stays 6 the reply
            ' returns here.
            If Val(Logcounter.Text) < 1 Or Val(Logcounter.Text) > 2000 Then

                TextBox4.Text = ""
                StrTemp = ""
                Str1 = ""
                str = ":L"
                send1()
                Exit Sub
            End If


            Logcounter.Refresh()
            ' Clearing firstresult and linecount, and emptying every buffer, prepares the record
            ' download so leftover count digits cannot mix into the first record.
            firstresult = False
            linecount = 0

            MainMessageBox.Text = "Downloading data- Please Wait"
            newdownload = False

            TextBox4.Text = ""
            TextBox40.Text = ""

            StrTemp = ""
            strbuff = ""
            Str1 = ""

            str = ":J"
            Str2 = ""
            send1()
            recdat = 22
            colonj = True

        End If

    End Sub
End Class
