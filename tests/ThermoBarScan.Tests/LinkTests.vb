Public Class LinkTests
    <Fact>
    Public Sub ChoosingADiscoveredInstrumentShowsItsSerialNumberAndName()
        Using rig As New Rig
            Dim thermoBar = rig.Add("ZENVAROBarCodeThermo", "--serial", "654321", "--name", "BAR1")
            Dim form = Ui.Open()
            Try
                Rig.Connect(form, "ThermoBar", thermoBar)
                Assert.Equal("Connected", form.ConnStatus.Text)
                Assert.Equal("654321", form.Serialnotxt.Text)
                Assert.Equal("BAR1      ", form.Nametxt.Text)
                Assert.Equal("654321", form.InstDiscGrid(1, 0).Value)
            Finally
                Ui.Close(form)
            End Try
        End Using
    End Sub
End Class
