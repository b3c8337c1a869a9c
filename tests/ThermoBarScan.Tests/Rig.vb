' Test helper: device stand-ins started in this process and listed for the wcl stand-in, and the
' steps a user takes from the program's start to reach one of them.
Public Class Rig
    Implements IDisposable

    Private ReadOnly devices As New Dictionary(Of instrument.StandIn, Integer)
    Private ReadOnly lines As New List(Of String)
    Private ReadOnly listPath As String = Path.GetTempFileName()

    ''' <summary>Starts a stand-in (options as on its command line) under a Bluetooth name.</summary>
    Public Function Add(ByVal name As String, ByVal ParamArray options() As String) As instrument.StandIn
        Dim device As New instrument.StandIn(options)
        devices(device) = device.Start()
        List(String.Format("bluetooth,(00:80:25:00:00:{0:00}),{1}", devices.Count, name), device)
        Return device
    End Function

    ''' <summary>Lists a started stand-in on a COM port too.</summary>
    Public Sub AddSerial(ByVal comPort As Integer, ByVal name As String, ByVal device As instrument.StandIn)
        List("serial," & comPort & "," & name, device)
    End Sub

    Private Sub List(ByVal line As String, ByVal device As instrument.StandIn)
        lines.Add(line & ",127.0.0.1:" & devices(device))
        File.WriteAllLines(listPath, lines)
        Environment.SetEnvironmentVariable("WCL_DEVICES", listPath)
    End Sub

    ''' <summary>Loads the API and picks the radio on the Select Bluetooth tab.</summary>
    Public Shared Sub LoadRadio(ByVal form As Form1)
        Ui.Click(form.btAPILoad)
        CType(form.Controls.Find("lvRadios", True)(0), ListView).Items(0).Selected = True
    End Sub

    ''' <summary>Loads the API, picks the radio and runs a discovery from the Discovery tab.</summary>
    Public Shared Sub Discover(ByVal form As Form1)
        LoadRadio(form)
        Ui.Click(form.btDiscovery)
        Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text.StartsWith("Discovery Complete")))
    End Sub

    ''' <summary>Discovers, then chooses the instrument of that type in InstDiscGrid and waits for the start-up reads to end.</summary>
    Public Shared Sub Connect(ByVal form As Form1, ByVal type As String, ByVal device As instrument.StandIn)
        Discover(form)
        Dim row = form.InstDiscGrid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = type).Index
        Ui.ClickCell(form.InstDiscGrid, row)
        Assert.True(Ui.WaitFor(Function() Said(device, ":74")))
        Ui.Pump()
    End Sub

    ''' <summary>Runs a job on the program connected to a ThermoBar stand-in started with these options.</summary>
    Public Shared Sub WithInstrument(ByVal job As Action(Of Form1, instrument.StandIn), ByVal ParamArray options() As String)
        WithDevice("ZENVAROBarCodeThermo", "ThermoBar", job, options)
    End Sub

    ''' <summary>Runs a job on the program connected to an MM7100 stand-in (model code 1).</summary>
    Public Shared Sub WithMM7100(ByVal job As Action(Of Form1, instrument.StandIn), ByVal ParamArray options() As String)
        WithDevice("TMEMM7100", "MM7100", job, {"--model", "1"}.Concat(options).ToArray())
    End Sub

    ''' <summary>Runs a job on the program connected to the instrument of that Bluetooth name and grid type.</summary>
    Public Shared Sub WithDevice(ByVal name As String, ByVal type As String, ByVal job As Action(Of Form1, instrument.StandIn), ByVal options() As String)
        Using rig As New Rig
            Dim device = rig.Add(name, options)
            Dim form = Ui.Open()
            Try
                Connect(form, type, device)
                job(form, device)
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub

    ''' <summary>True when the stand-in has received the command.</summary>
    Public Shared Function Said(ByVal device As instrument.StandIn, ByVal command As String) As Boolean
        Return device.Log.Contains("< " & command)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each device In devices.Keys
            device.Stop()
        Next
        File.Delete(listPath)
    End Sub
End Class
