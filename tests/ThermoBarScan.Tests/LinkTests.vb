''' <summary>
''' With an instrument started as serial 654321 named BAR1, checks the form's status, serial,
''' space-padded name and discovery-grid serial after connecting.
''' </summary>
Public Class LinkTests
    <Fact>
    Public Sub ChoosingADiscoveredInstrumentShowsItsSerialNumberAndName()
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Assert.Equal("Connected", form.ConnStatus.Text)
                Assert.Equal("654321", form.Serialnotxt.Text)
                Assert.Equal("BAR1      ", form.Nametxt.Text)
                Assert.Equal("654321", form.InstDiscGrid(1, 0).Value)
            End Sub, "--serial", "654321", "--name", "BAR1")
    End Sub
End Class
