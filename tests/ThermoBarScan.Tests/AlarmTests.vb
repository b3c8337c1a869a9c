''' <summary>
''' Drives the alarm tab of Form1 through Rig and Ui, then checks the grid, the shown messages and
''' the alarm commands the instrument logged. Each test queues its dialog answers with Ui.Answer
''' before the click that needs them, and reads messages back in order from Ui.Shown. Limits travel
''' as tenths of a degree in four characters with a sign, so 25.5 and 10 go out as ":630255,0100".
''' Alarms already in an instrument come from a CSV file passed after "--alarms". TempCsv, Row and
''' Sent are the shared helpers that write the input, read one grid row and pick out the alarm
''' commands.
''' </summary>
Public Class AlarmTests
    <Fact>
    Public Sub OpenSaveCheckAndClearTheAlarmList()
        ' Fields are barcode, high limit, low limit, a flag column, high message and low message;
        ' only B2 carries G in the flag column.
        Dim lines = {"A1,25.5,10,,hot,cold", "B2,70,60,G,legh,legl"}
        Dim csv = TempCsv(lines), saved = Path.GetTempFileName() & ".csv"
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Answer(csv)
                Ui.Click(form.openal)
                Assert.Equal("2", form.alcounter10.Text)
                Assert.Equal({"A1", "25.5", "10", "", "hot", "cold"}, Row(form, 0))
                Assert.Equal({"B2", "70", "60", "G", "legh", "legl"}, Row(form, 1))
                Ui.Answer(saved)
                Ui.Click(form.saveasal)
                ' The saved file must start with exactly the lines that were opened, so a list
                ' survives an open-and-save round trip unchanged.
                Assert.Equal(lines, File.ReadAllLines(saved).Take(2))
                ' Grid column 3 holds the low limit, so B2 becomes high 70 and low 80, which the
                ' check must reject.
                form.AlarmDataGridView(3, 1).Value = "80"
                Ui.Click(form.Check)
                Assert.Equal({"In line 2 Low alarm value is higher than high alarm value"}, Ui.Shown.Skip(2))
                ' A save cancelled after that one leaves the file as it was.
                Ui.Answer("Cancel")
                Ui.Click(form.saveasal)
                Assert.Equal(lines, File.ReadAllLines(saved).Take(2))
                Ui.Click(form.clalm)
                ' Clearing leaves a single grid row and empties the loaded count.
                Assert.Equal(1, form.AlarmDataGridView.Rows.Count)
                Assert.Equal("", form.alcounter10.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub UploadSendsEachAlarmInTenthsWithItsMessages()
        Rig.WithMM7100(
            Sub(form, mm)
                ' The file answers the open dialog, and "Yes" answers the question about clearing
                ' the instrument's memory first.
                Ui.Answer(TempCsv("A1,25.5,10,,hot,cold", "B2,70,60,G,lh,ll"), "Yes")
                Ui.Click(form.openal)
                Ui.Click(form.uploadal)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready" AndAlso form.alcounter11.Text = "2"))
                ' The first alarm goes out as ":61" and later ones as ":62". B2's G flag is put
                ' ahead of its tenths as ":63G0700,0600", and each alarm's messages follow its
                ' limits as ":66" and ":67".
                Assert.Equal({":51", ":65", ":61A1", ":630255,0100", ":66hot", ":67cold", ":62B2", ":63G0700,0600", ":66lh", ":67ll"}, Sent(mm))
                ' The double space inside the expected prompt is part of the text the form shows.
                Assert.Equal({"Do you want to clear alarms in  memory before upload?"}, Ui.Shown.Skip(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadSkipsADeletedSlotAndOffersToUploadTheRestAgain()
        Rig.WithMM7100(
            Sub(form, mm)
                ' "OK" answers the note that there are no master alarms, and "Yes" answers the
                ' offer to upload again.
                Ui.Answer("OK", "Yes")
                Ui.Click(form.downloadal)
                Assert.True(Ui.WaitFor(Function() Rig.Said(mm, ":62B2") AndAlso form.MainMessageBox.Text = "Ready"))
                Assert.Equal({"There are no master alarms to download", "Alarm/s have been deleted. Do you want to re upload?"}, Ui.Shown)
                Assert.Equal({"A1", "25.5", "10", "", "hot", "cold"}, Row(form, 0))
                ' Tenths read back are turned into degrees: "-050" becomes -5 and "-125" becomes
                ' -12.5.
                Assert.Equal({"B2", "-5", "-12.5", "", "lh", "ll"}, Row(form, 1))
                ' D9, whose high field is X, does not reach the grid. The two kept alarms are then
                ' uploaded again in tenths after the reads.
                Assert.Equal({":73", ":42", ":71", ":72", ":72", ":72", ":51", ":65", ":61A1", ":630255,0100", ":66hot", ":67cold",
                              ":62B2", ":63-050,-125", ":66lh", ":67ll"}, Sent(mm))
            End Sub, "--alarms", TempCsv("A1,0255,0100,hot,cold", "D9,X,0000,,", "B2,-050,-125,lh,ll"))
    End Sub

    <Fact>
    Public Sub ClearInstrumentAlarmsOnlyAfterYes()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                ' With "No", the clear command ":52" must never be sent; Pump lets any queued work
                ' run before that is checked.
                Ui.Answer("No")
                Ui.Click(form.clearalarms3)
                Ui.Pump()
                Assert.False(Rig.Said(thermoBar, ":52"))
                Ui.Answer("Yes")
                Ui.Click(form.clearalarms3)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready"))
                Ui.Click(form.downloadal)
                Assert.True(Ui.WaitFor(Function() Ui.Shown.Contains("No alarms in instrument")))
                ' After the clear, the download sends only ":73" and ":42" and stops on the empty
                ' instrument.
                Assert.Equal({":52", ":73", ":42"}, Sent(thermoBar))
            End Sub, "--alarms", TempCsv("A1,0255,0100"))
    End Sub

    <Fact>
    Public Sub GlobalAlarmsUploadDownloadAndDelete()
        Rig.WithMM7100(
            Sub(form, mm)
                Ui.Click(form.GlobalAlarms)
                Assert.True(form.hmaster.Visible AndAlso form.uloadm.Visible AndAlso Not form.AlarmDataGridView.Visible)
                ' Three uploads with bad values come first: low 60 above high 50, high 1000 out of
                ' range, and an empty low.
                form.hmaster.Text = "50" : form.lmaster.Text = "60"
                Ui.Click(form.uloadm)
                form.hmaster.Text = "1000"
                Ui.Click(form.uloadm)
                form.hmaster.Text = "60" : form.lmaster.Text = ""
                Ui.Click(form.uloadm)
                ' Each bad upload shows one message and sends nothing, which the command list at
                ' the end of the test confirms.
                Assert.Equal({"Low alarm value is higher than high alarm value", "Alarm/s is/are higher than 999.9 deg C or less than -50.0 deg C", "Invalid Format"}, Ui.Shown)
                form.hmaster.Text = "60" : form.lmaster.Text = "-5" : form.mahmess.Text = "gh" : form.malmess.Text = "gl"
                Ui.Click(form.uloadm)
                Assert.True(Ui.WaitFor(Function() Rig.Said(mm, ":69gl")))
                ' G is typed into the flag box to show that a download overwrites it; the stored
                ' global alarm has no flag, so the box ends empty.
                form.hmaster.Text = "" : form.lmaster.Text = "" : form.mahmess.Text = "" : form.malmess.Text = "" : form.g.Text = "G"
                Ui.Click(form.dloadm)
                Assert.True(Ui.WaitFor(Function() form.malmess.Text = "gl"))
                Assert.Equal({"60", "-5", "gh", ""}, {form.hmaster.Text, form.lmaster.Text, form.mahmess.Text, form.g.Text})
                Ui.Click(form.Switchtoindivalarms)
                Assert.True(form.AlarmDataGridView.Visible AndAlso Not form.hmaster.Visible AndAlso Not form.dloadm.Visible)
                Ui.Click(form.downloadal)
                Assert.True(Ui.WaitFor(Function() Ui.Shown.Contains("No alarms in instrument")))
                ' Downloading the individual alarms also reports that a global alarm is set.
                Assert.Contains("Global Alarms set", Ui.Shown)
                Ui.Click(form.GlobalAlarms)
                Ui.Click(form.delGlobal)
                Ui.Click(form.dloadm)
                Assert.True(Ui.WaitFor(Function() Ui.Shown.Contains("There are no master alarms to download")))
                ' The global upload is ":64" with high 60 and low -5 in tenths, followed by its
                ' two messages. ":53" is the delete, after which the last ":73" finds no global
                ' alarm.
                Assert.Equal({":640600,-050", ":68gh", ":69gl", ":73", ":73", ":42", ":53", ":73"}, Sent(mm))
            End Sub)
    End Sub

    <Fact>
    Public Sub ConvertToAndFromTenths()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                ' Tenths traced: 0.3 gives 0003, 5 gives 0050, -0.5 gives -005, 999.9 gives 9999,
                ' -50 gives -500 and -0.3 gives -003. "No" declines clearing memory first.
                Ui.Answer(TempCsv("C1,25.5,0.3,,a,b", "C2,5,-5,,a,b", "C3,-0.5,-12.5,,a,b", "C4,999.9,-50,,a,b", "C5,0,-0.3,,a,b"), "No")
                Ui.Click(form.openal)
                Ui.Click(form.uploadal)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready" AndAlso form.alcounter11.Text = "5"))
                Dim tenths = {":630255,0003", ":630050,-050", ":63-005,-125", ":639999,-500", ":630000,-003"}
                Assert.Equal(tenths, Sent(thermoBar).Where(Function(c) c.StartsWith(":63")))
                ' With this instrument no message command is sent, although every row has both
                ' messages.
                Assert.DoesNotContain(Sent(thermoBar), Function(c) c.StartsWith(":66"))
                ' After the upload the grid shows degrees again, not the tenths that were sent.
                Assert.Equal({"C3", "-0.5", "-12.5", "", "a", "b"}, Row(form, 2))
                ' convertfrombar has turned the values back: a second upload sends the same tenths
                Ui.Answer("No")
                Ui.Click(form.uploadal)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready" AndAlso form.alcounter11.Text = "5"))
                Assert.Equal(tenths.Concat(tenths), Sent(thermoBar).Where(Function(c) c.StartsWith(":63")))
                Ui.Answer("OK")
                Ui.Click(form.downloadal)
                Assert.True(Ui.WaitFor(Function() form.alcounter11.Text = "5" AndAlso form.MainMessageBox.Text = "Ready"))
                ' The download gives back the same degrees, with 0000 read as "0" and -500 as
                ' "-50".
                Assert.Equal({"25.5", "0.3", "5", "-5", "-0.5", "-12.5", "999.9", "-50", "0", "-0.3"},
                             Enumerable.Range(0, 5).SelectMany(Function(r) Row(form, r).Skip(1).Take(2)))
            End Sub)
    End Sub

    <Fact>
    Public Sub AlarmChecksShowEachFaultAndStopTheUpload()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Click(form.Check)
                Ui.Click(form.uploadal)
                ' With an empty grid, both check and upload stop at once with their own message.
                Assert.Equal({"No alarms to check", "No alarms to upload"}, Ui.Shown)
                Ui.Shown.Clear()
                Ui.Answer(TempCsv("A1,30,20,,x,y", "A1,40,20,,x,y", "B1,10,20,,x,y", "C1,1000,20,,x,y", "A1,0,-60,,x,y", "D1,30,abc,,x,y", "E1,,,G,x,y"))
                Ui.Click(form.openal)
                Dim faults = {"Lines 1 and 2 have same barcode", "Lines 1 and 5 have same barcode", "Lines 2 and 5 have same barcode",
                              "In line 3 Low alarm value is higher than high alarm value", "In line 6 Invalid Format",
                              "Error/s in line 4.  Alarm/s is/are higher than 999.9 deg C or less than -50.0 deg C",
                              "Error/s in line 5.  Alarm/s is/are higher than 999.9 deg C or less than -50.0 deg C"}
                Assert.Equal(faults, Ui.Shown.Skip(1))
                Ui.Shown.Clear()
                Ui.Click(form.uploadal)
                ' The upload runs the same checks again and then adds its stop message, which
                ' starts with a space.
                Assert.Equal(faults.Concat({" Fix errors before attempting to upload alarms"}), Ui.Shown)
                ' A limit that is not a number is a fault of its own, so such a list is not uploaded.
                Ui.Shown.Clear()
                Ui.Answer(TempCsv("A1,30,abc,,x,y"))
                Ui.Click(form.openal)
                Ui.Click(form.uploadal)
                ' The same fault is shown twice before the stop message, and the upload sends no
                ' command at all.
                Assert.Equal({"In line 1 Invalid Format", "In line 1 Invalid Format", " Fix errors before attempting to upload alarms"}, Ui.Shown.Skip(1))
                Ui.Pump()
                Assert.Empty(Sent(thermoBar))
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenReadsEmptyFieldsAndStopsAtABlankLine()
        Dim form = Ui.Open()
        Try
            ' Empty trailing fields and the three-field P4 line become empty cells. The final
            ' blank line is not counted, so the count is 4.
            Ui.Answer(TempCsv("P1,25.5,10,,,", "P2,70,60,G,hi,", "P3,50,40,,,lo", "P4,30,20", ""))
            Ui.Click(form.openal)
            Assert.Equal("4", form.alcounter10.Text)
            Assert.Equal({"P1", "25.5", "10", "", "", ""}, Row(form, 0))
            Assert.Equal({"P2", "70", "60", "G", "hi", ""}, Row(form, 1))
            Assert.Equal({"P3", "50", "40", "", "", "lo"}, Row(form, 2))
            Assert.Equal({"P4", "30", "20", "", "", ""}, Row(form, 3))
        Finally
            Ui.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub UploadStopsWhenTheInstrumentHolds300AlarmsAndWorksAfterAClear()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                ' The instrument already holds 300 alarms, so N1 is refused after ":65" and
                ' ":61N1", without its limits.
                Ui.Answer(TempCsv("N1,30,20,,a,b"), "No")
                Ui.Click(form.openal)
                Ui.Click(form.uploadal)
                Assert.True(Ui.WaitFor(Function() Ui.Shown.Contains("The Alarms limit has been reached (300 Alarms)")))
                Assert.Equal("Ready", form.MainMessageBox.Text)
                ' "Yes" confirms the instrument clear, and "No" declines clearing memory on the
                ' next upload.
                Ui.Answer("Yes", "No")
                Ui.Click(form.clearalarms3)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready"))
                Ui.Click(form.uploadal)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready" AndAlso form.alcounter11.Text = "1"))
                ' After ":52" the same upload goes through, this time with N1's limits in tenths.
                Assert.Equal({":65", ":61N1", ":52", ":65", ":61N1", ":630300,0200"}, Sent(thermoBar))
            End Sub, "--alarms", TempCsv(Enumerable.Range(1, 300).Select(Function(n) "F" & n & ",0300,0200").ToArray()))
    End Sub

    <Fact>
    Public Sub UploadLeftUnansweredAtTheLimitSendsTenthsAgainAfterAClear()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                ' With 299 alarms preloaded, N1 fills the last slot and N2 hits the limit after
                ' ":62N2". The wait is on the instrument's log rather than on a shown message.
                Ui.Answer(TempCsv("N1,30,20,,a,b", "N2,40,30,,a,b"), "No")
                Ui.Click(form.openal)
                Ui.Click(form.uploadal)
                Assert.True(Ui.WaitFor(Function() thermoBar.Log.Contains("alarm list full (300)")))
                Ui.Answer("Yes", "No")
                Ui.Click(form.clearalarms3)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready"))
                Ui.Click(form.uploadal)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready" AndAlso form.alcounter11.Text = "2"))
                ' After the clear, N2 is sent as 0400,0300, so limits left from the stopped upload
                ' are converted from degrees again.
                Assert.Equal({":65", ":61N1", ":630300,0200", ":62N2", ":52", ":65", ":61N1", ":630300,0200", ":62N2", ":630400,0300"}, Sent(thermoBar))
            End Sub, "--alarms", TempCsv(Enumerable.Range(1, 299).Select(Function(n) "F" & n & ",0300,0200").ToArray()))
    End Sub

    <Fact>
    Public Sub DownloadReadsLegionellaLinesAndTheGlobalLegionellaAlarm()
        Rig.WithMM7100(
            Sub(form, mm)
                Ui.Click(form.GlobalAlarms)
                form.mahmess.Text = "gh" : form.malmess.Text = "gl"
                ' The global legionella upload sends ":64G," with empty limits, then the two
                ' messages.
                Ui.Click(form.uplegal)
                Assert.True(Ui.WaitFor(Function() Rig.Said(mm, ":69gl")))
                Ui.Click(form.Switchtoindivalarms)
                form.mahmess.Text = "" : form.malmess.Text = ""
                Ui.Click(form.downloadal)
                Assert.True(Ui.WaitFor(Function() form.alcounter11.Text = "2" AndAlso form.MainMessageBox.Text = "Ready"))
                Assert.Equal({"Global Legionella Alarm set"}, Ui.Shown)
                Assert.Equal({"G", "gh", "gl"}, {form.g.Text, form.mahmess.Text, form.malmess.Text})
                form.mahmess.Text = "" : form.malmess.Text = ""
                Ui.Click(form.GlobalAlarms)
                Ui.Click(form.dloadm)
                Assert.True(Ui.WaitFor(Function() form.malmess.Text <> ""))
                Assert.Equal({"gh", "gl"}, {form.mahmess.Text, form.malmess.Text})
                ' "L1,G,,lh,ll" is read as flag G with empty limits. In "L2,G0600,0500,," the G
                ' ahead of the high tenths is split off into the flag column.
                Assert.Equal({"L1", "", "", "G", "lh", "ll"}, Row(form, 0))
                Assert.Equal({"L2", "60", "50", "G", "", ""}, Row(form, 1))
                Assert.Equal({":64G,", ":68gh", ":69gl"}, Sent(mm).Take(3))
            End Sub, "--alarms", TempCsv("L1,G,,lh,ll", "L2,G0600,0500,,"))
    End Sub

    Private Shared Function TempCsv(ByVal ParamArray lines() As String) As String
        ' GetTempFileName creates the file, which WriteAllLines then overwrites; none of these
        ' files is deleted by the tests.
        Dim name = Path.GetTempFileName()
        File.WriteAllLines(name, lines)
        Return name
    End Function

    Private Shared Function Row(ByVal form As Form1, ByVal i As Integer) As String()
        ' Grid columns 1 to 6 are read, so column 0 is never compared.
        Return Enumerable.Range(1, 6).Select(Function(c) CStr(form.AlarmDataGridView(c, i).Value)).ToArray()
    End Function

    ''' <summary>The alarm commands the stand-in received (:4x to :7x, the start-up's :74 left out).</summary>
    Private Shared Function Sent(ByVal device As instrument.StandIn) As String()
        ' Only log lines of the form "< :" plus a digit from 4 to 7 are kept, and the "< " is cut
        ' off. For example, "< :630255,0100" becomes ":630255,0100".
        Return device.Log.Where(Function(l) l Like "< :[4567]*" AndAlso l <> "< :74").Select(Function(l) l.Substring(2)).ToArray()
    End Function
End Class
