''' <summary>
''' Downloads two scans, exports them with the Excel button and reads the workbook back with
''' ClosedXML to check the header row, where each field lands and that nothing follows the last
''' record. It then puts a directory where the workbook should go, so the save fails and "Cannot
''' save file" must be the only message shown.
''' </summary>
Public Class ExcelTests
    <Fact>
    Public Sub ExcelButtonWritesTheDownloadedRecordsToAWorkbook()
        Dim scans = Path.GetTempFileName()
        File.WriteAllLines(scans, {"ABC123,23.4,C,01/02/26,10:11:12,H", "XYZ9,-5.5,C,02/02/26,11:12:13,O"})
        Rig.WithInstrument(
            Sub(form, thermoBar)
                Ui.Click(form.getdata)
                Assert.True(Ui.WaitFor(Function() form.MainMessageBox.Text = "Ready"))
                File.Delete("C:\thermobarexcel.xlsx")
                Ui.Click(form.Excel)
                Assert.Contains("You can find the file C:\thermobarexcel.xlsx", Ui.Shown)
                Using book As New ClosedXML.Excel.XLWorkbook("C:\thermobarexcel.xlsx")
                    Dim sheet = book.Worksheet("sheet1")
                    Assert.Equal(form.DataGridView2.Columns(0).HeaderText, sheet.Cell(1, 1).GetString())
                    Assert.Equal("ABC123", sheet.Cell(2, 8).GetString())
                    Assert.Equal(" 23.4", sheet.Cell(2, 5).GetString())
                    Assert.Equal("OK", sheet.Cell(3, 7).GetString())
                    ' Row 4 is empty because the two records fill rows 2 and 3 under the header
                    ' row.
                    Assert.True(sheet.Cell(4, 1).IsEmpty())
                End Using
                ' A workbook that cannot be saved there is reported, not announced as saved.
                File.Delete("C:\thermobarexcel.xlsx")
                ' A directory with the workbook's name makes the save fail.
                Directory.CreateDirectory("C:\thermobarexcel.xlsx")
                Ui.Shown.Clear()
                Try
                    Ui.Click(form.Excel)
                Finally
                    Directory.Delete("C:\thermobarexcel.xlsx")
                End Try
                Assert.Equal({"Cannot save file"}, Ui.Shown)
            End Sub, "--scans", scans)
        File.Delete(scans)
    End Sub
End Class
