''' <summary>
''' Starts the program through its own Main and checks what the main window shows once its load has
''' run. A 100 ms timer, ticking inside Main's message loop, waits for a visible Form1, copies its
''' hint and version texts, then closes it.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub ProgramStartOpensMainWindowAndRunsItsLoad()
        Dim hint As String = Nothing, version As String = Nothing
        Dim watch As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler watch.Tick, Sub()
                                   Dim main = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
                                   If main Is Nothing OrElse Not main.Visible Then Return
                                   watch.Stop()
                                   hint = main.MainMessageBox.Text
                                   version = main.VersionTxtBox.Text
                                   main.Close()
                               End Sub
        ' Main blocks in its message loop until the timer closes the form.
        ThermoBarScancombined.My.MyApplication.Main({})
        watch.Dispose()
        Assert.Equal("To Get Started First Select System Bluetooth or USB", hint)
        Assert.Equal("Version " & GetType(Form1).Assembly.GetName().Version.ToString(), version)
    End Sub
End Class
