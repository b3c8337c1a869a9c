Public Class PrintBarcodeTests
    ''' <summary>Loads the API and picks the radio on the Select Bluetooth tab, then discovers from the Print Barcodes tab.</summary>
    Private Shared Sub DiscoverPrinter(ByVal form As Form1)
        Rig.LoadRadio(form)
        Ui.Click(form.discover2)
        Assert.True(Ui.WaitFor(Function() form.Lbprinter2.Items.Count > 0))
    End Sub

    ''' <summary>Discovers, chooses the first printer in Lbprinter2 and connects to it.</summary>
    Private Shared Sub ConnectPrinter(ByVal form As Form1, ByVal printer As instrument.StandIn)
        DiscoverPrinter(form)
        form.Lbprinter2.SelectedIndex = 0
        Ui.Click(form.connprint)
        ' Waits on both sides, the form's status and the printer's own log, so that a test never
        ' prints before the link is up.
        Assert.True(Ui.WaitFor(Function() form.ConnStatus.Text = "Connected" AndAlso printer.Log.Contains("client connected")))
    End Sub

    Private Shared Function Printed(ByVal printer As instrument.StandIn) As String()
        ' Each line beginning "print " is one barcode the printer produced, so the count of these
        ' lines is the number printed.
        Return printer.Log.Where(Function(l) l.StartsWith("print ")).ToArray()
    End Function

    <Fact>
    Public Sub DiscoverListsOnlyThePrinterInLbprinter2()
        Using rig As New Rig
            ' The thermometer is added alongside so that discovery has a non-printer to leave out
            ' of Lbprinter2.
            rig.Add("ZENVAROBarCodeThermo")
            rig.Add("ASLPRINTER", "--printer")
            Dim form = Ui.Open()
            Try
                DiscoverPrinter(form)
                Assert.StartsWith("Discovery Complete", form.MainMessageBox.Text)
                Assert.Equal({"(00:80:25:00:00:02)"}, form.Lbprinter2.Items.Cast(Of String)())
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ConnectLinksToTheChosenPrinterAndDisconnectDropsIt()
        Using rig As New Rig
            Dim printer = rig.Add("ASLPRINTER", "--printer")
            Dim form = Ui.Open()
            Try
                ' Connecting before a printer is chosen only shows a message.
                Ui.Click(form.connprint)
                Assert.Equal({"First choose printer"}, Ui.Shown)
                ConnectPrinter(form, printer)
                ' A second connect is refused with a message and, as the count below shows, opens
                ' no second link.
                Ui.Click(form.connprint)
                Assert.True(Ui.WaitFor(Function() Ui.Shown.Contains("Already connected")))
                Ui.Click(form.disprint)
                Assert.True(Ui.WaitFor(Function() form.ConnStatus.Text = " Not Connected" AndAlso printer.Log.Contains("client disconnected")))
                Assert.Equal(1, printer.Log.Count(Function(l) l = "client connected"))
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PrintSendsTheBarcodeInCapitalsAndRefusesMoreThan12Characters()
        Using rig As New Rig
            Dim printer = rig.Add("ASLPRINTER", "--printer")
            Dim form = Ui.Open()
            Try
                ConnectPrinter(form, printer)
                ' Lower-case letters are sent, and kept in the box, as capitals; the printer
                ' receives the text after a GS k 4 command.
                form.TextBoxBarCodeTxt.Text = "abc-123"
                Ui.Click(form.printbarcode)
                Assert.True(Ui.WaitFor(Function() Printed(printer).Length = 1))
                Assert.Equal("print ABC-123", Printed(printer)(0))
                Assert.Contains("< GS k 4 ABC-123", printer.Log)
                Assert.Equal("ABC-123", form.TextBoxBarCodeTxt.Text)

                ' Thirteen characters are one over the limit, so nothing is printed and the box is
                ' emptied.
                form.TextBoxBarCodeTxt.Text = "ABCDEFGHIJKLM"
                Ui.Click(form.printbarcode)
                Assert.True(Ui.WaitFor(Function() Ui.Shown.Contains("Maximum 12 Characters accepted")))
                ' Pumping lets a print that should not happen reach the log before the count is
                ' checked.
                Ui.Pump()
                Assert.Equal(1, Printed(printer).Length)
                Assert.Equal("", form.TextBoxBarCodeTxt.Text)
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BarcodeListOpensSavesPrintsAndClears()
        Dim list = Path.GetTempFileName() & ".txt", saved = Path.GetTempFileName() & ".txt"
        File.WriteAllLines(list, {"ab1", "cd2"})
        Using rig As New Rig
            Dim printer = rig.Add("ASLPRINTER", "--printer")
            Dim form = Ui.Open()
            Try
                ConnectPrinter(form, printer)
                ' Opening a list adds its lines after the text already in the box, each line
                ' ending in a line break.
                form.TextBoxBarCodes.Text = "ABCDEFGHIJKLM" & vbCrLf
                Ui.Answer(list)
                Ui.Click(form.openbarcodefile)
                Assert.Equal("ABCDEFGHIJKLM" & vbCrLf & "ab1" & vbCrLf & "cd2" & vbCrLf, form.TextBoxBarCodes.Text)

                Ui.Answer(saved)
                Ui.Click(form.savebarcodefile)
                Assert.Equal({"ABCDEFGHIJKLM", "ab1", "cd2", ""}, File.ReadAllLines(saved))

                ' The 13-character line is left out, so only two barcodes print, both in capitals.
                Ui.Click(form.printbarcodelist)
                Assert.True(Ui.WaitFor(Function() Printed(printer).Length = 2))
                Ui.Pump()
                Assert.Equal({"print AB1", "print CD2"}, Printed(printer))

                ' A save or an open cancelled after earlier ones neither writes nor reads a file.
                form.TextBoxBarCodes.Text = "ef3" & vbCrLf & vbCrLf & "gh4"
                ' Both answers are queued, so the save dialog and then the open dialog are
                ' cancelled.
                Ui.Answer("Cancel", "Cancel")
                Ui.Click(form.savebarcodefile)
                Ui.Click(form.openbarcodefile)
                Assert.Equal({"ABCDEFGHIJKLM", "ab1", "cd2", ""}, File.ReadAllLines(saved))
                Assert.Equal("ef3" & vbCrLf & vbCrLf & "gh4", form.TextBoxBarCodes.Text)
                ' An empty line is passed over and a last line without a line end is printed.
                Ui.Click(form.printbarcodelist)
                Assert.True(Ui.WaitFor(Function() Printed(printer).Length = 4))
                Ui.Pump()
                Assert.Equal({"print AB1", "print CD2", "print EF3", "print GH4"}, Printed(printer))

                Ui.Click(form.clearprintbarcode)
                Assert.Equal("", form.TextBoxBarCodes.Text)
            Finally
                Ui.Close(form)
                File.Delete(list)
                File.Delete(saved)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Without masteralarm the codes use H, L and D; with it they use A, B and E, and the
    ''' legal-alarm code keeps its LEG ending. Limits are written as tenths, so 25.5 becomes 0255
    ''' and -5 becomes -050.
    ''' </summary>
    <Fact>
    Public Sub AlarmBarcodesTurnLimitsAndChoicesIntoBarcodeText()
        Dim form = Ui.Open()
        Try
            Ui.Click(form.AlarmBarcodes)
            Assert.True(form.highlimit.Visible AndAlso form.lowlimit.Visible AndAlso form.prtalm.Visible AndAlso form.prtdelal.Visible AndAlso form.PRTLEGALARM.Visible)
            Ui.Click(form.alarm1)
            Assert.True(form.masteralarm.Visible)

            form.highlimit.Text = "25.5"
            form.lowlimit.Text = "-5"
            Ui.Click(form.prtalm)
            Assert.Equal("--H0255L-050", form.TextBoxBarCodeTxt.Text)
            Ui.Click(form.prtdelal)
            Assert.Equal("--D", form.TextBoxBarCodeTxt.Text)
            Ui.Click(form.PRTLEGALARM)
            Assert.Equal("--HLEG", form.TextBoxBarCodeTxt.Text)

            form.masteralarm.Checked = True
            form.highlimit.Text = "999.9"
            form.lowlimit.Text = "-50"
            Ui.Click(form.prtalm)
            Assert.Equal("--A9999B-500", form.TextBoxBarCodeTxt.Text)
            Ui.Click(form.prtdelal)
            Assert.Equal("--E", form.TextBoxBarCodeTxt.Text)
            Ui.Click(form.PRTLEGALARM)
            Assert.Equal("--ALEG", form.TextBoxBarCodeTxt.Text)

            ' Each pair breaks one rule: low above high, high above 999.9, or low below -50.0. The
            ' form shows one message, empties both limits and leaves the last barcode text,
            ' --ALEG, as it was.
            For Each limits In {({"20", "30"}), ({"1000", "0"}), ({"10", "-50.1"})}
                form.highlimit.Text = limits(0)
                form.lowlimit.Text = limits(1)
                Ui.Click(form.prtalm)
                Assert.True(Ui.WaitFor(Function() Ui.Shown.Count > 0))
                Assert.Equal(If(limits(0) = "20", "Low value is higher than high", "Limits must be between 999.9 and -50.0 deg C"), Ui.Shown.Single())
                Assert.Equal("", form.highlimit.Text & form.lowlimit.Text)
                Assert.Equal("--ALEG", form.TextBoxBarCodeTxt.Text)
                Ui.Shown.Clear()
            Next
        Finally
            Ui.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub AlarmLimitsArePaddedToFourCharacters()
        Dim form = Ui.Open()
        Try
            Ui.Click(form.alarm1)
            ' Each limit is multiplied by ten, keeps its sign and is zero-padded to four
            ' characters, counting the sign. So -1.5 gives -15, padded to -015, and 100 gives 1000
            ' with no padding.
            For Each c In {({"0.5", "-0.5", "--H0005L-005"}), ({"5", "-5", "--H0050L-050"}), ({"25.5", "-12.3", "--H0255L-123"}),
                           ({"100", "0", "--H1000L0000"}), ({"-1.5", "-10", "--H-015L-100"}), ({"-0.1", "-49.9", "--H-001L-499"})}
                form.highlimit.Text = c(0)
                form.lowlimit.Text = c(1)
                Ui.Click(form.prtalm)
                Assert.Equal(c(2), form.TextBoxBarCodeTxt.Text)
            Next
            ' None of these limits is out of range, so no message is shown.
            Assert.Empty(Ui.Shown)
        Finally
            Ui.Close(form)
        End Try
    End Sub
End Class
