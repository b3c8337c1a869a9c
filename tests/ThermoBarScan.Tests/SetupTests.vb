' The jobs of the Setup tab, each from the program's start against a connected instrument stand-in.
Public Class SetupTests
    ''' <summary>
    ''' Invariant culture makes "/" in the date formats a literal slash, matching the instrument's
    ''' replies whatever the machine's culture.
    ''' </summary>
    Private Shared ReadOnly inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    <Fact>
    Public Sub ReadTimeDateShowsTheInstrumentClockAndSetTimeDateSetsItToThePcs()
        Ui.Answer("No")     ' the start-up question about the instrument's clock, three days ahead
        ' The clock offset is in seconds: 259200 / 86400 = 3 days, so the first read shows today's
        ' date plus three.
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Click(form.ReadTimeDate)
                ' Length 17 marks a complete reply; the date is its last 8 characters, from index
                ' 9, as "dd/MM/yy".
                Assert.True(Ui.WaitFor(Function() form.Timedate.Text.Length = 17))
                Assert.Equal(Date.Now.AddDays(3).ToString("dd/MM/yy", inv), form.Timedate.Text.Substring(9))
                Ui.Click(form.SetTimeDate)
                Assert.True(Ui.WaitFor(Function() form.Timedate.Text.Length = 17))
                Assert.Equal(Date.Now.ToString("dd/MM/yy", inv), form.Timedate.Text.Substring(9))
                ' The set command carries the PC date with a four-digit year and a trailing space,
                ' while the display keeps two digits.
                Assert.True(thermoBar.Log.Any(Function(l) l.StartsWith("< :C" & Date.Now.ToString("dd/MM/yyyy ", inv))))
                ' Setting the time must not also send this command.
                Assert.False(Rig.Said(thermoBar, "^#^$^*"))
            End Sub, "--clock-offset", "259200")
    End Sub

    <Fact>
    Public Sub ReadTCtypeShowsTheSensorAndChoosingOneSetsIt()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Click(form.ReadTCtype)
                Assert.True(Ui.WaitFor(Function() form.tctype.Text = "K"))
                ' Index 8 of the sensor list shows "mV" and sends ":TM"; checking that ":SC" is
                ' absent here ties it to the later index-1 choice.
                form.SetSensorType.SelectedIndex = 8
                Assert.True(Ui.WaitFor(Function() form.tctype.Text = "mV"))
                Assert.True(Rig.Said(thermoBar, ":TM"))
                Assert.False(Rig.Said(thermoBar, ":SC"))
                form.SetSensorType.SelectedIndex = 1
                Assert.True(Ui.WaitFor(Function() form.tctype.Text = "T"))
                Assert.True(Rig.Said(thermoBar, ":SC"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadscaleShowsTheScaleAndChoosingOneSetsIt()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Click(form.Readscale)
                Assert.True(Ui.WaitFor(Function() form.scale1.Text = "C"))
                ' The temperature scale is picked from SetTCType, not SetSensorType; index 1
                ' switches Celsius to Fahrenheit with ":SF".
                form.SetTCType.SelectedIndex = 1
                Assert.True(Ui.WaitFor(Function() form.scale1.Text = "F"))
                Assert.True(Rig.Said(thermoBar, ":SF"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadinstnameShowsTheNameAndSetinstnameSetsItPadded()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Click(form.readinstname)
                ' Names are padded to 10 characters: "BAR1" plus six spaces.
                Assert.True(Ui.WaitFor(Function() form.TextBoxReadInstName.Text = "BAR1      "))
                form.TextBoxSetInstName.Text = "NEW"
                Ui.Click(form.setinstname)
                Assert.True(Ui.WaitFor(Function() form.TextBoxReadInstName.Text = "NEW       "))
                ' "NEW" is sent after ":Q" padded to 10, three letters and seven spaces.
                Assert.True(Rig.Said(thermoBar, ":QNEW       "))
            End Sub, "--name", "BAR1")
    End Sub

    <Fact>
    Public Sub AutoSwitchQueryAndToggleShowTheSwitch()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Click(form.autoswitchquery)
                Assert.True(Ui.WaitFor(Function() form.TextBoxAutoSw.Text = "1"))
                Ui.Click(form.toggleswitch)
                Assert.True(Ui.WaitFor(Function() form.TextBoxAutoSw.Text = "0"))
                Assert.True(Rig.Said(thermoBar, ":O"))
            End Sub)
    End Sub

    <Fact>
    Public Sub BattpowerShowsOk()
        ' The stand-in's battery is always good, so only "Ok" is reached.
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Click(form.Battpower)
                Assert.True(Ui.WaitFor(Function() form.TextBoxBatPower.Text = "Ok"))
            End Sub)
    End Sub

    <Fact>
    Public Sub PrintHeaderIsReadAndSetPadded()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Click(form.readprintheader)
                ' An unset header reads back as 24 spaces.
                Assert.True(Ui.WaitFor(Function() form.readheader.Text = New String(" "c, 24)))
                form.setheader.Text = "SHOP 7"
                Ui.Click(form.setprintheader)
                Assert.True(Ui.WaitFor(Function() form.readheader.Text = "SHOP 7".PadRight(24)))
                ' The header goes out after ":I" padded to exactly 24 characters.
                Assert.True(Rig.Said(thermoBar, ":I" & "SHOP 7".PadRight(24)))
            End Sub)
    End Sub

    <Fact>
    Public Sub ClearSetupEmptiesTheReadBoxes()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Click(form.Readscale)
                Assert.True(Ui.WaitFor(Function() form.scale1.Text = "C"))
                Ui.Click(form.Battpower)
                Assert.True(Ui.WaitFor(Function() form.TextBoxBatPower.Text = "Ok"))
                Ui.Click(form.clearSetup)
                ' Clearing empties all eight read boxes, including ones this test never filled.
                Assert.All({form.Timedate, form.tctype, form.scale1, form.TextBoxReadInstName, form.TextBoxAutoSw,
                            form.TextBoxBatPower, form.readsn1, form.readheader}, Sub(box) Assert.Equal("", box.Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub PasswordShowsCalibrationSerialNumberAndClearAllMemory()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                ' The password is typed and submitted before the calibration and serial-number
                ' buttons are clicked, in a user's order.
                form.password1.Text = "1234"
                Ui.Click(form.password)
                Ui.Click(form.cal1)
                Ui.Click(form.cal2)
                form.TextBoxSetSerNo.Text = "654321"
                Ui.Click(form.setsn)
                Ui.Click(form.readsn)
                Assert.True(Ui.WaitFor(Function() form.readsn1.Text = "654321"))
                ' Only that ":M" and ":N" were received is checked, not their order.
                Assert.True(Rig.Said(thermoBar, ":M") AndAlso Rig.Said(thermoBar, ":N"))
                ' The answer is queued before the click so the dialog timer presses Yes on the
                ' confirmation, which lets ":1" through.
                Ui.Answer("Yes")
                Ui.Click(form.ClearAllMem)
                Assert.True(Ui.WaitFor(Function() Rig.Said(thermoBar, ":1")))
                Assert.Contains("Do you want to clear memory ?", Ui.Shown)
            End Sub)
    End Sub

    <Fact>
    Public Sub SetupRefusesLongNamesAndHeadersAWrongSerialNumberAndANoToClearing()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                ' "ELEVEN CHAR" has 11 characters, one over the limit, so the read-back keeps the
                ' start-up name.
                form.TextBoxSetInstName.Text = "ELEVEN CHAR"
                Ui.Click(form.setinstname)
                Assert.True(Ui.WaitFor(Function() form.TextBoxReadInstName.Text = "BAR1      "))
                ' 25 characters, one over the header limit of 24.
                form.setheader.Text = New String("H"c, 25)
                Ui.Click(form.setprintheader)
                form.password1.Text = "1234"
                Ui.Click(form.password)
                ' Five digits where six are required.
                form.TextBoxSetSerNo.Text = "12345"
                Ui.Click(form.setsn)
                Ui.Answer("No")
                Ui.Click(form.ClearAllMem)
                Ui.Pump()
                ' The messages must appear in the order of the clicks, with the program's own
                ' spelling.
                Assert.Equal({"Maximum 10 Characters Accepted", "Maximum 24 Characters Accepted", "Only 6 Digits Accepeted",
                              "Do you want to clear memory ?"}, Ui.Shown)
                Assert.False(thermoBar.Log.Any(Function(l) l.StartsWith("< :Q") OrElse l.StartsWith("< :I") OrElse l.StartsWith("< :E") OrElse l = "< :1"))
            End Sub, "--name", "BAR1")
    End Sub
End Class
