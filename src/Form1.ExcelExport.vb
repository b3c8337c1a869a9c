' Holds event handlers for the main form: many are empty, a few open web pages or show fixed
' messages, and some set the values str, Str1 and recdat before calling send1 or send2. The Excel
' button runs ExportToExcel, which starts Excel through COM interop and copies DataGridView2 into
' a new workbook, with column headers in sheet row 1. It saves the workbook to a fixed path and
' then closes Excel and releases each COM object through releaseObject.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Math
Imports System.IO.Ports
Imports wclCommon
Imports wclBluetooth
Imports wclBluetoothRadio
Imports wclCommunication
Imports wclSearching
Imports wclBrowsing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "creates allarms"

    Private Sub clearalarms_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#End Region

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub alcounter10_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles alcounter10.TextChanged

    End Sub

    Private Sub TextBoxBatPower_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBatPower.TextChanged

    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub

    Private Sub Information_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Information.Click

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Process.Start with an address hands it to the shell, which opens it in the default
        ' handler, normally the web browser.
        System.Diagnostics.Process.Start("http://www.vendorgroup.example/")
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        System.Diagnostics.Process.Start("http://www.vendorgroup.example/")
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        LinkLabel5.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.probemaker.example/downloads/dl/file/id/217/mm7000_data_sheet.pdf")
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Casting sender marks whichever LinkLabel raised the event as visited, not one fixed
        ' control.
        CType(sender, LinkLabel).LinkVisited = True
        System.Diagnostics.Process.Start("http://www.probemaker.example/by-products/handheld-probes/thermocouple-probes.html")
    End Sub

    Private Sub lvdevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvdevices.SelectedIndexChanged
        ' A new selection in the device list always disconnects first and then connects again.
        Call disconnect()
        Call usbConnect()

    End Sub

    Private Sub remcomv4_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles remcomv4.Click
        str = "^#^$^*"
        Call send2()
        ' recdat is set after send2 returns here, while Button1_Click_1 sets recdat before calling
        ' send1.
        recdat = 19
    End Sub

    Private Sub TextBoxSetInstName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSetInstName.TextChanged

    End Sub

    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs)

        Str1 = ""

        recdat = 39
        str = ":74"
        Call send1()

    End Sub

    Private Sub Nametxt_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Nametxt.Click
        MsgBox("Please Use Setup To Change Name")
    End Sub

    Private Sub Serialnotxt_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Serialnotxt.Click
        MsgBox("Serial Number Cannot be Changed")
    End Sub

    Private Sub tctype_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tctype.TextChanged

    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    Private Sub Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Excel.Click
        ExportToExcel()
    End Sub

    Private Sub ExportToExcel()
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim misValue As Object = System.Reflection.Missing.Value
        ' Creating ApplicationClass starts an Excel process, which stays alive until Quit and the
        ' COM release in the Finally block.
        xlApp = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim i As Integer
        Dim j As Integer
        xlWorkBook = xlApp.Workbooks().Add(misValue)
        ' The sheet is looked up by the name "sheet1" in the new workbook.
        xlWorkSheet = xlWorkBook.Sheets("sheet1")

        ' The last index is RowCount - 2, so the final grid row is never written; with 5 rows,
        ' grid rows 0–3 go to sheet rows 2–5.
        For i = 0 To DataGridView2.RowCount - 2
            For j = 0 To DataGridView2.ColumnCount - 1
                For k As Integer = 1 To DataGridView2.Columns.Count
                    ' Header cells are rewritten on every (i, j) pass; row 1 ends up holding each
                    ' column's HeaderText, with k shifted by one because Excel cells start at 1.
                    xlWorkSheet.Cells(1, k) = DataGridView2.Columns(k - 1).HeaderText
                Next
                ' DataGridView2(j, i) is indexed column first, and the cell lands at sheet row i +
                ' 2 because sheet row 1 holds the headers.
                xlWorkSheet.Cells(i + 2, j + 1) = DataGridView2(j, i).Value
            Next
        Next

        Try
            xlWorkSheet.SaveAs("C:\thermobarexcel.xlsx")
        Catch ex As Exception
            MsgBox("Cannot save file")
            ' Finally still runs after this Exit Sub, so Excel is closed and released either way.
            Exit Sub
        Finally
            xlWorkBook.Close()
            xlApp.Quit()

            ' The application, the workbook and the sheet are each released one at a time after
            ' Close and Quit.
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        End Try

        MsgBox("You can find the file C:\thermobarexcel.xlsx")
    End Sub

    Private Sub releaseObject(ByVal obj As Object)
        Try
            Marshal.ReleaseComObject(obj)
            ' obj is passed ByVal, so setting it to Nothing clears only this local copy, not the
            ' caller's variable.
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' GC.Collect runs whether or not ReleaseComObject throws, so the release is still
            ' followed by a collection.
            GC.Collect()
        End Try
    End Sub

    Private Sub Timedate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timedate.TextChanged

    End Sub
End Class
