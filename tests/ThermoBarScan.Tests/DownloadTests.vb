' Jobs of the Download Data and Translate Barcodes tabs, and the record, alarm, count and
' table rules they rest on.
Public Class DownloadTests
    ''' <summary>
    ''' Fields run barcode, temperature, scale, date, time and alarm code, as the expected grid rows
    ''' show; H appears as H AL and O as OK.
    ''' </summary>
    Private Shared ReadOnly Two As String() = {"ABC123,23.4,C,01/02/26,10:11:12,H", "XYZ9,-5.5,F,02/02/26,11:12:13,O"}

    ''' <summary>Runs body on a form connected, from the program's start, to an instrument holding these scans.</summary>
    Private Shared Sub WithInstrument(ByVal scans As String(), ByVal body As Action(Of Form1, instrument.StandIn),
                                      Optional ByVal name As String = "ZENVAROBarCodeThermo", Optional ByVal type As String = "ThermoBar")
        ' The scans file and a live reading of 23.5 become the device's start arguments; the file
        ' is deleted after the body runs.
        Dim scansFile = Path.GetTempFileName()
        File.WriteAllLines(scansFile, scans)
        Rig.WithDevice(name, type, body, {"--scans", scansFile, "--live", "23.5"})
        File.Delete(scansFile)
    End Sub

    ''' <summary>
    ''' Ready in the status box marks the end of a download, so callers can read the grid straight
    ''' after.
    ''' </summary>
    Private Shared Sub Download(ByVal form As Form1)
        Ui.Click(form.getdata)
        Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready"))
    End Sub

    ''' <summary>The cells of a DataGridView2 row joined with "|".</summary>
    Private Shared Function Row(ByVal form As Form1, ByVal index As Integer) As String
        ' CStr gives "" for an empty cell, so a row with no translated name in the last column
        ' ends in "|".
        Return String.Join("|", form.DataGridView2.Rows(index).Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))
    End Function

    Private Shared Function Records(ByVal form As Form1) As Integer
        ' Leaves out the grid's new-entry placeholder row.
        Return form.DataGridView2.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
    End Function

    ''' <summary>
    ''' Rows carry a running count, the S/No 123456 from the instrument, the temperature padded to
    ''' five characters with one decimal, and the alarm as text. The count shows as four digits, and
    ''' the instrument's last line, :2?;, ends the download without any message.
    ''' </summary>
    <Fact>
    Public Sub GetDataShowsEveryRecordAndChecksTheCount()
        WithInstrument(Two, Sub(form, device)
                                Download(form)
                                Assert.Equal(2, Records(form))
                                Assert.Equal("1|123456|10:11:12|01/02/26| 23.4|C|H AL|ABC123|", Row(form, 0))
                                Assert.Equal("2|123456|11:12:13|02/02/26| -5.5|F|OK|XYZ9|", Row(form, 1))
                                Assert.Equal("0002", form.Logcounter.Text)
                                Assert.Equal("> :2?;", device.Log.Last(Function(l) l.StartsWith(">")))
                                Assert.Empty(Ui.Shown)
                            End Sub)
    End Sub

    <Fact>
    Public Sub LogCounterShowsTheCount()
        WithInstrument(Two, Sub(form, device)
                                ' The counter request alone, without a download, fills Logcounter.
                                Ui.Click(form.counter)
                                Assert.True(Ui.WaitFor(Function() form.Logcounter.Text = "0002"))
                            End Sub)
    End Sub

    ''' <summary>
    ''' Only the newest scan, XYZ9, is added, as row 1, and its alarm column is not checked. Once
    ''' instrument memory is cleared, another request reports Download Error and keeps that row.
    ''' </summary>
    <Fact>
    Public Sub LatestScanAddsTheNewestRecordAsARow()
        WithInstrument(Two, Sub(form, device)
                                Ui.Click(form.latestscan)
                                Assert.True(Ui.WaitFor(Function() Records(form) = 1))
                                Assert.Equal({"1", "123456", "11:12:13", "02/02/26", " -5.5", "F", "XYZ9"},
                                             {0, 1, 2, 3, 4, 5, 7}.Select(Function(c) CStr(form.DataGridView2(c, 0).Value)))
                                Assert.Equal("Ready", form.MainMessageBox.Text)
                                ' With nothing logged the reply does not parse, and that is not shown as Ready.
                                Ui.Answer("Yes")
                                Ui.Click(form.clearinst)
                                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready"))
                                Ui.Click(form.latestscan)
                                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Download Error"))
                                Assert.Equal(1, Records(form))
                            End Sub)
    End Sub

    ''' <summary>
    ''' The 23.5 given at start comes back padded to five characters, with a tab where the
    ''' instrument's comma was.
    ''' </summary>
    <Fact>
    Public Sub LiveDataShowsTheReadingWithTabsForCommas()
        WithInstrument(Two, Sub(form, device)
                                Ui.Click(form.immediatedata)
                                Assert.True(Ui.WaitFor(Function() form.TextBoxLiveData.Text = " 23.5" & vbTab & "C"))
                            End Sub)
    End Sub

    ''' <summary>
    ''' clrData empties only the form's grid, counters and live text. clearinst sends nothing after
    ''' No and gets 1 back after Yes, and a download from the emptied memory then reports No Data
    ''' Available.
    ''' </summary>
    <Fact>
    Public Sub ClearDataEmptiesTheGridAndClearInstrumentEmptiesTheInstrumentAfterItsQuestion()
        WithInstrument(Two, Sub(form, device)
                                Download(form)
                                Ui.Click(form.immediatedata)
                                Assert.True(Ui.WaitFor(Function() form.TextBoxLiveData.Text <> ""))
                                Ui.Click(form.clrData)
                                Assert.Equal(0, Records(form))
                                Assert.Equal("", form.Logcounter.Text & form.LogCounter2.Text & form.TextBoxLiveData.Text)
                                Ui.Answer("No")
                                Ui.Click(form.clearinst)
                                ' Pumps pending window messages so that anything clearinst would
                                ' send is logged before the check that :K was not sent.
                                Ui.Pump()
                                Assert.False(Rig.Said(device, ":K"))
                                Ui.Answer("Yes")
                                Ui.Click(form.clearinst)
                                Assert.True(Ui.WaitFor(Function() device.Log.Contains("> 1")))
                                Ui.Click(form.getdata)
                                Assert.True(Ui.WaitFor(Function() Ui.Shown.Contains("No Data Available")))
                                Assert.Equal({"Do you want to clear instrument memory?", "Do you want to clear instrument memory?", "No Data Available"}, Ui.Shown)
                            End Sub)
    End Sub

    ''' <summary>
    ''' A ThermoLog save drops the Al Code and Product ID columns; both files end with an empty line
    ''' after the records.
    ''' </summary>
    <Fact>
    Public Sub SaveAsWritesTheRecordsWithAlarmAndBarcodeButNotForAThermoLog()
        Dim csv = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        For Each kind In {"ThermoBar", "ThermoLog"}
            ' Stops the previous pass's file from passing this pass's check.
            File.Delete(csv)
            WithInstrument(Two, Sub(form, device)
                                    Download(form)
                                    Ui.Answer(csv, "Cancel")
                                    Ui.Click(form.saveas)
                                    ' A save cancelled after that one writes nothing.
                                    File.Move(csv, csv & ".1")
                                    Ui.Pump()   ' the harness sees the dialog closed before it opens again
                                    Ui.Click(form.saveas)
                                    Assert.False(File.Exists(csv))
                                    File.Move(csv & ".1", csv)
                                End Sub, If(kind = "ThermoBar", "ZENVAROBarCodeThermo", "ZENVAROThermoLog"), kind)
            If kind = "ThermoBar" Then
                Assert.Equal({"Count,S/No,Time,Date,Temp,Scale,Al Code,Product ID", "1,123456,10:11:12,01/02/26, 23.4,C,H AL,ABC123",
                              "2,123456,11:12:13,02/02/26, -5.5,F,OK,XYZ9", ""}, File.ReadAllLines(csv))
            Else
                Assert.Equal({"Count,S/No,Time,Date,Temp,Scale", "1,123456,10:11:12,01/02/26, 23.4,C",
                              "2,123456,11:12:13,02/02/26, -5.5,F", ""}, File.ReadAllLines(csv))
            End If
        Next
        File.Delete(csv)
    End Sub

    ''' <summary>The ids of the jobs in the CUPS completed-jobs list.</summary>
    Private Shared Function CompletedJobs() As String()
        ' Each line of lpstat -W completed -o starts with the job id, which the split at the first
        ' space picks out. The output is read before WaitForExit so that a full pipe cannot stall
        ' the process.
        Dim lpstat = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("lpstat", "-W completed -o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text = lpstat.StandardOutput.ReadToEnd()
        lpstat.WaitForExit()
        Return text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split(" "c)(0)).ToArray()
    End Function

    <Fact>
    Public Sub ReportSetsUpThePagePrintsToTheCupsPrinterAndPreviews()
        WithInstrument(Two, Sub(form, device)
                                Download(form)
                                Dim before = CompletedJobs()
                                Ui.Click(form.MnuPSetup)
                                Ui.Click(form.MnuPrint)
                                Dim printed = False
                                ' Polls up to 60 times with 500 ms of pumping in between, which
                                ' gives the job about 30 seconds.
                                For n = 1 To 60
                                    printed = CompletedJobs().Except(before).Any()
                                    If printed Then Exit For
                                    Ui.Pump(500)
                                Next
                                Assert.True(printed, "no new job in the CUPS completed-jobs list")
                                ' Print goes first: Mono's preview leaves its own print controller on the document.
                                ' Its preview dialog has no title.
                                Ui.Click(form.MnuPreview)
                                ' Ui.Shown records dialog titles as well, in order; the empty
                                ' title is the preview's.
                                Assert.Equal({"Page Setup", "Print", ""}, Ui.Shown)
                            End Sub)
    End Sub

    ''' <summary>
    ''' Translation can only be switched on once a table is loaded; the download then puts each
    ''' barcode's name from the table into column 8.
    ''' </summary>
    <Fact>
    Public Sub BarcodeTableOpensSavesLoadsClearsAndTranslatesADownload()
        Dim table = Path.GetTempFileName(), saved = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        File.WriteAllLines(table, {"ABC123,Milk", "XYZ9,Eggs"})
        WithInstrument(Two, Sub(form, device)
                                form.CheckBoxTransBarcode.Checked = True
                                Assert.False(form.CheckBoxTransBarcode.Checked)
                                Assert.Equal({"Load Barcode Data in Translate Window"}, Ui.Shown)
                                Ui.Answer(table)
                                Ui.Click(form.openbar)
                                Assert.Equal({"ABC123", "Milk", "XYZ9", "Eggs"}, {form.DataGridView3(0, 0).Value, form.DataGridView3(1, 0).Value, form.DataGridView3(0, 1).Value, form.DataGridView3(1, 1).Value})
                                Assert.Equal(" Barcodes Loaded", form.MainMessageBox.Text)
                                ' This edit comes before loadbar and the save, so both the file
                                ' and the translation show Bacon.
                                form.DataGridView3(1, 1).Value = "Bacon"
                                Ui.Click(form.loadbar)
                                Ui.Answer(saved)
                                Ui.Click(form.saveasbar)
                                Assert.Equal({"ABC123,Milk", "XYZ9,Bacon"}, File.ReadAllLines(saved).Take(2))
                                ' This edit comes after them; the cancelled save leaves the file
                                ' unchanged, and the download still shows Milk.
                                form.DataGridView3(1, 0).Value = "Cream"
                                Ui.Answer("Cancel")
                                Ui.Pump()
                                Ui.Click(form.saveasbar)
                                Assert.Equal({"ABC123,Milk", "XYZ9,Bacon"}, File.ReadAllLines(saved).Take(2))
                                form.CheckBoxTransBarcode.Checked = True
                                Assert.True(form.CheckBoxTransBarcode.Checked)
                                Download(form)
                                Assert.Equal({"Milk", "Bacon"}, {form.DataGridView2(8, 0).Value, form.DataGridView2(8, 1).Value})
                                Ui.Click(form.clearbar)
                                Assert.Equal(0, form.DataGridView3.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                            End Sub)
        File.Delete(table)
        File.Delete(saved)
    End Sub

    ''' <summary>
    ''' Eight malformed scans each become Bad Data after the count: a dashed time, a dotted date, a
    ''' letter in the temperature, an overlong barcode, an empty barcode, a one-digit time, a
    ''' one-digit date and a temperature of x. The good records around them still come through.
    ''' </summary>
    <Fact>
    Public Sub BadRecordsAreAskedForTwiceAgainThenBecomeBadData()
        Dim good = "OK1,1,C,01/02/26,10:11:12,O"
        WithInstrument({good, "BADTIME,1,C,01/02/26,10-11-12,O", "BADDATE,1,C,01.02.26,10:11:12,O", "BADTEMP, 1A.5,C,01/02/26,10:11:12,O",
                        "TOOLONG" & New String("X"c, 40) & ",1,C,01/02/26,10:11:12,O", ",1,C,1/2/26,1:2:3,O",
                        "SHORTTIME0000000000,1,C,01/02/26,1:2:3,O", "SHORTDATE0000000000,1,C,1/2/26,10:11:12,O", "SHORTTEMP0000000000,x,C,01/02/26,10:11:12,O", good},
                       Sub(form, device)
                           Download(form)
                           Assert.Equal(10, Records(form))
                           For r = 1 To 8
                               Assert.Equal(r + 1 & "|Bad Data", String.Join("|", Row(form, r).Split("|"c).Take(2)))
                           Next
                           Assert.Equal("10|123456|10:11:12|01/02/26|  1.0|C|OK|OK1|", Row(form, 9))
                           ' :3 asks for a record again; two requests for each of the eight bad
                           ' records gives 16.
                           Assert.Equal(16, device.Log.Count(Function(l) l = "< :3"))
                           ' The overlong record, sent with S/No, time, date, temperature and
                           ' scale in front, goes out three times: once, then twice on request.
                           Assert.Equal(3, device.Log.Count(Function(l) l.StartsWith("> :2123456,10:11:12,01/02/26,  1.0,C,TOOLONG")))
                       End Sub)
    End Sub

    <Fact>
    Public Sub AlarmCodesAreShownAsTexts()
        Dim codes = {"H", "L", "O", "N", "Z", "G", "Q"}
        WithInstrument(codes.Select(Function(c) "CODE" & c & ",1,C,01/02/26,10:11:12," & c).ToArray(),
                       Sub(form, device)
                           Download(form)
                           Assert.Equal({"H AL", "L AL", "OK", "NO A", "NO I", "LEG", "Q"}, Enumerable.Range(0, 7).Select(Function(r) CStr(form.DataGridView2(6, r).Value)))
                       End Sub)
    End Sub

    ''' <summary>
    ''' The instrument holds two scans but only one record arrives, so the form offers another
    ''' download. Yes repeats it, with one :J per attempt, and No to the second offer stops. The
    ''' grid ends with one record, not one per attempt.
    ''' </summary>
    <Fact>
    Public Sub ACountMismatchOffersANewDownload()
        ' The second scan makes a record short enough, with "?" and ";", to read as the end of the download.
        WithInstrument({Two(0), ",,,,,?"}, Sub(form, device)
                                               Ui.Answer("Yes", "No")
                                               Download(form)
                                               Assert.Equal({"Download Error" & vbCrLf & " Do you want to try again ?", "Download Error" & vbCrLf & " Do you want to try again ?"}, Ui.Shown)
                                               Assert.Equal(2, device.Log.Count(Function(l) l = "< :J"))
                                               Assert.Equal(1, Records(form))
                                           End Sub)
    End Sub

    ''' <summary>
    ''' A line splits at its first comma only, so later commas and spaces stay in the name; parse1
    ''' takes a 1-based row and a column and returns the grid's text. A first line with no code
    ''' loads nothing and reports None to load after the Open dialog.
    ''' </summary>
    <Fact>
    Public Sub BarcodeTableParsing()
        ' Mono keeps one form per file dialog, which the harness answers once, so each table gets its own start.
        Dim table = Path.GetTempFileName()
        Dim open = Function(lines As String()) As Form1
                       File.WriteAllLines(table, lines)
                       Dim form = Ui.Open()
                       Ui.Answer(table)
                       Ui.Click(form.openbar)
                       Return form
                   End Function
        Dim first = open({"111111,Apple pie", "22,Two, with comma", "A B,C"})
        Try
            Assert.Equal(3, first.DataGridView3.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
            Dim expected = {"111111", "Apple pie", "22", "Two, with comma", "A B", "C"}
            ' n \ 2 is the row and n Mod 2 the column, so n = 3 reads row 1, column 1, which is
            ' "Two, with comma".
            Assert.Equal(expected, Enumerable.Range(0, 6).Select(Function(n) CStr(first.DataGridView3(n Mod 2, n \ 2).Value)))
            Assert.Equal(expected, Enumerable.Range(0, 6).Select(Function(n) first.parse1(n \ 2 + 1, n Mod 2)))
        Finally
            Ui.Close(first)
        End Try
        Dim second = open({",First has no code", "33,x"})
        Try
            Assert.Equal({"Open", "None to load"}, Ui.Shown)
        Finally
            Ui.Close(second)
            File.Delete(table)
        End Try
    End Sub
End Class
