' Handles the form's instrument-command buttons and lists, result export and printing, barcode
' translation tables, and Bluetooth radio setup. Commands go out by storing a string in the shared
' str field and calling send1. Most senders then set recdat to a number that records which request
' went last, and several handlers spin for 500 ms between two commands. Readings are held in
' StrResult rows 1 to linecount, which saveas, the print handlers and newparse read. Barcode pairs
' pass from a CSV file through parsedata into DataGridView3 and then into parse1, which newparse
' uses to fill each reading's description column.
Imports System.IO
Imports System.Drawing.Printing
Imports wcl

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the sensor-type command for the chosen entry, waits 500 ms, then sends ":A" and sets
    ''' recdat to 3. Index 8 also sets mv, so a later change to another entry sends ":SC" after a
    ''' further 500 ms pause. For example, choosing 8 then 2 sends ":TM", ":A", then ":TJ", ":SC",
    ''' ":A".
    ''' </summary>
    Private Sub SetSensorType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSensorType.SelectedIndexChanged

        StrTemp = ""

        ' An index outside 0 to 8, such as -1 when the selection is cleared, matches no case, so
        ' str keeps the last command set and send1 sends that again.
        Select Case SetSensorType.SelectedIndex

            Case 0
                str = ":TK"

            Case 1
                str = ":TT"

            Case 2
                str = ":TJ"

            Case 3
                str = ":TR"

            Case 4
                str = ":TN"

            Case 5
                str = ":TE"

            Case 6
                str = ":TS"

            Case 7
                str = ":TI"

            Case 8
                str = ":TM"
                mv = True

        End Select


        send1()


        ' And evaluates both sides. The block runs only when leaving the index-8 entry, because mv
        ' stays True until this block clears it.
        If (SetSensorType.SelectedIndex <> 8) And (mv = True) Then
            ' Busy-waits until TickCount has moved on 500 ms; the form's thread does nothing else
            ' meanwhile, including painting.
            Dim i = My.Computer.Clock.TickCount

            Do
            Loop Until My.Computer.Clock.TickCount - i >= 500
            str = ":SC"
            send1()
            mv = False
        End If

        Dim k = My.Computer.Clock.TickCount
        Do
        Loop Until My.Computer.Clock.TickCount - k >= 500

        str = ":A"
        send1()
        recdat = 3

    End Sub


    ''' <summary>
    ''' Sends one of three scale commands, waits 500 ms, then sends ":B" and sets recdat to 4. ":SC"
    ''' here is the same command SetSensorType sends when leaving its index-8 entry.
    ''' </summary>
    Private Sub SetTCType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTCType.SelectedIndexChanged

        Select Case SetTCType.SelectedIndex
            Case 0
                str = ":SC"
            Case 1
                str = ":SF"
            Case 2
                str = ":SA"
        End Select

        send1()

        Dim k = My.Computer.Clock.TickCount

        Do
        Loop Until My.Computer.Clock.TickCount - k >= 500

        str = ":B"
        send1()
        recdat = 4


    End Sub

    ''' <summary>
    ''' Starts a full download by resetting the parse counters and error flags, emptying the grid,
    ''' text boxes and every StrResult cell, then sending ":L" with recdat 6. counter_Click sends
    ''' the same ":L" with recdat 7, so recdat is what tells the two requests apart.
    ''' </summary>
    Private Sub getdata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles getdata.Click

        StrTemp = ""
        pos = 0
        pos1 = 0
        errcount = 0
        errcount2 = False
        DataGridView2.Rows.Clear()

        ' Clears rows 0 through 1010 and columns 0 through 8, so StrResult must be at least 1011
        ' by 9.
        For i = 0 To 1010
            StrResult(i, 0) = ""
            StrResult(i, 1) = ""
            StrResult(i, 2) = ""
            StrResult(i, 3) = ""
            StrResult(i, 4) = ""
            StrResult(i, 5) = ""
            StrResult(i, 6) = ""
            StrResult(i, 7) = ""
            StrResult(i, 8) = ""
        Next

        TextBox4.Text = ""

        TextBox40.Text = ""

        StrTemp = ""
        Str1 = ""
        Str2 = ""
        str = ":L"
        send1()
        recdat = 6

        firstresult = True

    End Sub

    ''' <summary>
    ''' Only a Yes answer sends ":K", shows the wait message and sets recdat to 13.
    ''' </summary>
    Private Sub clearinst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearinst.Click

        Dim response As MsgBoxResult
        response = MsgBox("Do you want to clear instrument memory?", MsgBoxStyle.YesNo)

        If response = vbYes Then
            MainMessageBox.Text = "Clearing Instrument- Please wait"
            str = ":K"
            send1()
            recdat = 13
        End If

    End Sub

    Private Sub counter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles counter.Click

        Logcounter.Text = ""


        str = ":L"
        send1()
        recdat = 7

    End Sub

    ''' <summary>
    ''' Shares recdat 6 with getdata_Click but sends ":G" and clears only Str2, leaving StrResult
    ''' and the counters as they were.
    ''' </summary>
    Private Sub latestscan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        str = ":G"
        Str2 = ""
        send1()
        recdat = 6

    End Sub

    ''' <summary>
    ''' Clears only the on-screen counters, live text and grid. StrResult and linecount are kept, so
    ''' saveas and the print menus still output the last readings.
    ''' </summary>
    Private Sub clrData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clrData.Click

        Logcounter.Text = ""
        LogCounter2.Text = ""
        TextBoxLiveData.Text = ""
        DataGridView2.Rows.Clear()

    End Sub

    ''' <summary>
    ''' Writes rows 1 to linecount of StrResult as CSV through file number 1, which openbar and
    ''' saveasbar also use. The dialog is shown before the linecount check, so with no readings a
    ''' file is picked but nothing is written.
    ''' </summary>
    Private Sub saveas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveas.Click

        Dim Datastring As String

        SaveFileDialog2.Filter = "csv files (*.csv)|*.csv"
        If SaveFileDialog2.ShowDialog() <> DialogResult.OK Then Exit Sub 'open save as dialog box
        If SaveFileDialog2.FileName = "" Then Exit Sub

        If linecount = 0 Then Exit Sub


        ' Parses as (type = "ThermoLog") = False, meaning any other type. The two If blocks
        ' exclude each other, so exactly one runs.
        If type = "ThermoLog" = False Then

            ' Column 8 is written before column 6 to follow the header's Al Code, Product ID
            ' order; row 0 is never written.
            Datastring = "Count,S/No,Time,Date,Temp,Scale,Al Code,Product ID" & vbCrLf

            For i = 1 To linecount

                Datastring = Datastring & StrResult(i, 0) & "," & StrResult(i, 1) & "," & StrResult(i, 2) & "," & StrResult(i, 3) & "," & StrResult(i, 4) & "," & StrResult(i, 5) & "," & StrResult(i, 8) & "," & StrResult(i, 6) & vbCrLf
            Next

            FileOpen(1, SaveFileDialog2.FileName, OpenMode.Output)
            ' PrintLine adds its own line end after the final vbCrLf, so the file ends with an
            ' empty line.
            PrintLine(1, Datastring)
            FileClose(1)

        End If

        If type = "ThermoLog" = True Then

            ' This branch keeps only columns 0 through 5.
            Datastring = "Count,S/No,Time,Date,Temp,Scale" & vbCrLf

            For i = 1 To linecount

                Datastring = Datastring & StrResult(i, 0) & "," & StrResult(i, 1) & "," & StrResult(i, 2) & "," & StrResult(i, 3) & "," & StrResult(i, 4) & "," & StrResult(i, 5) & vbCrLf
            Next

            FileOpen(1, SaveFileDialog2.FileName, OpenMode.Output)
            PrintLine(1, Datastring)
            FileClose(1)

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the text in Str2 as columns joined by six spaces. Each record is cut at offsets
    ''' 0-5, 7-14, 16-23, 25-29, 31, and 33 up to its CR. For a record whose CR is at 40, the last
    ''' field is Substring(33, 7), and Remove(0, 42) drops the record, its CR and the character
    ''' after it.
    ''' </summary>
    Private Sub tab1()
        Dim text1 As String

        text1 = Str2
        Str2 = ""

        ' Any out-of-range cut ends the loop through the empty Catch. Str2 keeps the records
        ' rebuilt so far, and the rest of the text is discarded.
        Try

            ' A tail of five characters or fewer is dropped.
            Do While text1.Length > 5

                ' With no CR this is -1, and the Substring below throws.
                Dim poslf As Short = text1.IndexOf(ControlChars.Cr)

                Str2 = Str2 + text1.Substring(0, 6) + "      " + text1.Substring(7, 8) + "      " _
                + text1.Substring(16, 8) + "      " + text1.Substring(25, 5) + "      " + text1.Substring(31, 1) _
                + "      " + text1.Substring(33, (poslf - 33)) + vbCrLf

                text1 = text1.Remove(0, poslf + 2)
            Loop

        Catch ex As ArgumentOutOfRangeException

        End Try

    End Sub

    ''' <summary>
    ''' Fills each reading's column 7 from the barcode table. For rows 1 to linecount, column 6 is
    ''' compared with parse1 keys from index 1 until an empty key is reached. For example,
    ''' parse1(1,0)="A12" and parse1(1,1)="Milk" give every row whose column 6 is "A12" a column 7
    ''' of "Milk".
    ''' </summary>
    Private Sub newparse()


        Dim parse2 As String

        ' An empty first key means no table is loaded, so nothing changes.
        If parse1(1, 0) = "" Then Exit Sub


        For i = 1 To linecount

            Dim n As Integer = 1

            ' The scan stops at the first match, since column 7 is no longer empty; with duplicate
            ' keys the lowest index wins. A row whose column 7 already holds text is skipped. The
            ' scan relies on an empty key after the last entry to end.
            Do While (parse1(n, 0) <> "") And StrResult(i, 7) = ""

                parse2 = StrResult(i, 6)

                If parse2 = parse1(n, 0) Then

                    StrResult(i, 7) = parse1(n, 1)

                End If

                n = n + 1

            Loop


        Next i

    End Sub

    ''' <summary>
    ''' Builds the report, previews it, then builds it again. printswitch makes the first PrintPage
    ''' reload StringToPrint from txt. Because printing trims StringToPrint page by page, the
    ''' rebuild after ShowDialog leaves it holding the whole report for the next run. Any exception
    ''' is shown in a message box.
    ''' </summary>
    Private Sub MnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPreview.Click

        Dim objPpvw As New PrintPreviewDialog()

        Try
            pdoc.DefaultPageSettings = PrintPageSettings
            printswitch = True
            ' Columns 8, 6 and 7 follow column 5 to match the header's Al Code, Barcode, Product
            ' Desc order; single spaces separate fields, so columns do not line up.
            txt = "Count Serial No Time Date Temp C/F Al Code Barcode Product Desc" & vbNewLine
            For i = 1 To linecount
                txt = txt & StrResult(i, 0) & " " & StrResult(i, 1) & " " & StrResult(i, 2) & " " & StrResult(i, 3) & " " & StrResult(i, 4) & " " & StrResult(i, 5) & " " & StrResult(i, 8) & " " & StrResult(i, 6) & " " & StrResult(i, 7) & vbNewLine

            Next i
            StringToPrint = txt
            objPpvw.Document = pdoc
            txt = "Count Serial No Time Date Temp C/F Al Code Barcode Product Desc" & vbNewLine
            For i = 1 To linecount
                txt = txt & StrResult(i, 0) & " " & StrResult(i, 1) & " " & StrResult(i, 2) & " " & StrResult(i, 3) & " " & StrResult(i, 4) & " " & StrResult(i, 5) & " " & StrResult(i, 8) & " " & StrResult(i, 6) & " " & StrResult(i, 7) & vbNewLine

            Next i
            StringToPrint = txt
            objPpvw.ShowDialog()
            txt = "Count Serial No Time Date Temp C/F Al Code Barcode Product Desc" & vbNewLine
            For i = 1 To linecount
                txt = txt & StrResult(i, 0) & " " & StrResult(i, 1) & " " & StrResult(i, 2) & " " & StrResult(i, 3) & " " & StrResult(i, 4) & " " & StrResult(i, 5) & " " & StrResult(i, 8) & " " & StrResult(i, 6) & " " & StrResult(i, 7) & vbNewLine
            Next i
            StringToPrint = txt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Opens page setup on pdoc's current settings; only OK assigns the result to
    ''' pdoc.DefaultPageSettings.
    ''' </summary>
    Private Sub MnuPSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPSetup.Click

        Dim pgSetup As New PageSetupDialog()
        With pgSetup
            .Document = pdoc
            .PageSettings = pdoc.DefaultPageSettings
        End With
        If pgSetup.ShowDialog = DialogResult.OK Then
            pdoc.DefaultPageSettings = pgSetup.PageSettings
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the report into txt and StringToPrint before the print dialog, so each print starts
    ''' from the full text. A printer error is shown in a message box and not retried.
    ''' </summary>
    Private Sub MnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrint.Click

        txt = "Count Serial No Time Date Temp C/F Al Code Barcode Product Desc" & vbNewLine
        For i = 1 To linecount
            txt = txt & StrResult(i, 0) & " " & StrResult(i, 1) & " " & StrResult(i, 2) & " " & StrResult(i, 3) & " " & StrResult(i, 4) & " " & StrResult(i, 5) & " " & StrResult(i, 8) & " " & StrResult(i, 6) & " " & StrResult(i, 7) & vbNewLine

        Next i

        StringToPrint = txt
        Dim prtdlg As PrintDialog = New PrintDialog()
        prtdlg.Document = pdoc

        If prtdlg.ShowDialog() = DialogResult.OK Then
            Try
                pdoc.Print()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Prints one page per call. MeasureString finds how many characters fit, that many are drawn
    ''' and cut from the front of StringToPrint, and HasMorePages asks for another call while text
    ''' remains.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage

        ' printswitch marks the start of a print run, when StringToPrint is reset from txt; the
        ' last page sets it again so the next run also starts from the full text.
        If printswitch Then
            StringToPrint = txt
            printswitch = False
        End If


        Dim charFitted As Integer
        Dim linesFilled As Integer
        Dim stringForPage As String

        Dim strFormat As New StringFormat()


        Dim rectPrintingArea As New RectangleF(e.MarginBounds.Left, _
      e.MarginBounds.Top, e.MarginBounds.Width, _
      e.MarginBounds.Height)

        ' Measuring against an area one line shorter than the drawing rectangle limits charFitted
        ' to lines that fit wholly inside the rectangle DrawString uses.
        Dim SizeFA As New SizeF(e.MarginBounds.Width, _
          e.MarginBounds.Height - PrintFont.GetHeight(e.Graphics))


        strFormat.Trimming = StringTrimming.Word

        e.Graphics.MeasureString(StringToPrint, PrintFont, _
                SizeFA, strFormat, _
                charFitted, linesFilled)

        stringForPage = StringToPrint.Substring(0, _
                        charFitted)

        e.Graphics.DrawString(stringForPage, PrintFont, _
        System.Drawing.Brushes.Black, _
        rectPrintingArea, strFormat)


        '' If more text to print go to new page

        If charFitted < StringToPrint.Length Then
            ' For example, 5000 characters with 1800 fitted leaves 3200 for the next call.
            StringToPrint = StringToPrint.Substring(charFitted)
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            printswitch = True
        End If

    End Sub

    ''' <summary>
    ''' Reads the chosen CSV into parsedata, ending each line with CR LF, then parses it with
    ''' openbar2. openbar2 runs whether or not the read succeeded and uses whatever parsedata holds.
    ''' </summary>
    Private Sub openbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openbar.Click

        Dim line As String

        ' Open file     
        OpenFileDialog3.Filter = "csv Files (*.csv)|*.csv"
        If OpenFileDialog3.ShowDialog() <> DialogResult.OK Then Exit Sub


        If OpenFileDialog3.FileName = "" Then Exit Sub
        Try

            ' Cleared first, so a failed read leaves only the lines read before the error.
            parsedata = ""


            ' Receive the lines and process them     
            FileOpen(1, OpenFileDialog3.FileName, OpenMode.Input)
            Do While Not EOF(1)
                line = LineInput(1)

                parsedata = parsedata + line + vbCrLf
            Loop

        Catch
            MsgBox("Cannot open file")
        Finally
            FileClose(1)

        End Try

        openbar2()

    End Sub


    ''' <summary>
    ''' Writes each DataGridView3 row as key, comma, value and CR LF. The first-cell check runs
    ''' after the dialog, and the file is written only when a name was chosen.
    ''' </summary>
    Private Sub saveasbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveasbar.Click
        Dim Datastring As String


        SaveFileDialog3.Filter = "csv files (*.csv)|*.csv"
        If SaveFileDialog3.ShowDialog() <> DialogResult.OK Then Exit Sub 'open save as dialog box


        If DataGridView3(0, 0).Value = "" Then
            MsgBox("Nothing to save")
            Exit Sub
        End If


        Datastring = ""

        For i = 0 To DataGridView3.Rows.Count - 1

            Datastring = Datastring + DataGridView3(0, i).Value + "," + DataGridView3(1, i).Value + vbCrLf

        Next

        If SaveFileDialog3.FileName <> "" Then
            FileOpen(1, SaveFileDialog3.FileName, OpenMode.Output)
            PrintLine(1, Datastring)
            FileClose(1)
        End If


    End Sub

    ''' <summary>
    ''' Splits parsedata into pairs: the key runs to the first comma and the value to the next CR,
    ''' and then the CR and the character after it are removed. For "A1,Milk" CR LF "B2,Bread" CR
    ''' LF, the comma at 2 gives "A1" and Remove(0,3) follows. The CR at 4 then gives "Milk", and
    ''' Remove(0,6) moves on to "B2".
    ''' </summary>
    Private Sub openbar2()

        ' Any exception ends parsing quietly, and the rows added so far are kept.
        Try

            Dim i As Integer = 1

            ' Only the grid is cleared; parse1 entries beyond the new row count keep their old
            ' values.
            DataGridView3.Rows.Clear()


            ' Parsing stops once four or fewer characters remain, such as the blank line at the
            ' end of a saved table. A final entry such as "1,a" plus its CR LF is still loaded.
            Do While parsedata.Length > 4

                DataGridView3.Rows.Add()

                Dim poslf As Short = parsedata.IndexOf(",")

                ' This local Str2 hides the form's Str2 field, so the text tab1 works on is
                ' untouched. A line with no comma, or one starting with a comma, gives an empty
                ' key and leaves parsedata untrimmed.
                Dim Str2 As String = ""
                If poslf > 0 Then Str2 = parsedata.Substring(0, poslf)
                If poslf > 0 Then parse1(i, 0) = Str2

                DataGridView3(0, i - 1).Value = Str2

                If poslf > 0 Then parsedata = parsedata.Remove(0, poslf + 1)

                poslf = parsedata.IndexOf(ControlChars.Cr)


                If poslf > 0 Then Str2 = parsedata.Substring(0, poslf)
                If poslf > 0 Then parse1(i, 1) = Str2


                ' If no CR follows, Str2 still holds the key, so the value cell repeats it while
                ' parse1(i, 1) is unchanged; parsedata is then emptied, ending the loop.
                DataGridView3(1, i - 1).Value = Str2

                If poslf > 0 Then parsedata = parsedata.Remove(0, poslf + 2)

                If poslf < 1 Then parsedata = ""

                i = i + 1
            Loop

        Catch ex As Exception
        End Try

        ' Checks only the first key cell; an empty first key is reported as nothing to load even
        ' if later rows hold data.
        If DataGridView3(0, 0).Value = "" Then
            MsgBox("None to load")
            Exit Sub
        End If

        MainMessageBox.Text = " Loading barcodes into memory"

        MainMessageBox.Refresh()

        ' Copies the grid back into parse1 from index 1, filling any values the parse loop left
        ' out.
        For i = 1 To DataGridView3.Rows.Count
            parse1(i, 0) = DataGridView3(0, i - 1).Value
            parse1(i, 1) = DataGridView3(1, i - 1).Value

        Next i

        MainMessageBox.Text = " Barcodes Loaded"

    End Sub


    ''' <summary>
    ''' Copies DataGridView3, including cells edited by hand, into parse1 the same way openbar2
    ''' ends, without reading a file.
    ''' </summary>
    Private Sub loadbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadbar.Click

        If DataGridView3(0, 0).Value = "" Then
            MsgBox("None to load")
            Exit Sub
        End If

        MainMessageBox.Text = " Loading barcodes into memory"
        MainMessageBox.Refresh()

        For i = 1 To DataGridView3.Rows.Count
            parse1(i, 0) = DataGridView3(0, i - 1).Value
            parse1(i, 1) = DataGridView3(1, i - 1).Value
        Next

        MainMessageBox.Text = " Barcodes Loaded"

    End Sub

    Private Sub dummytime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        str = ":D"
        send1()
        recdat = 6

    End Sub

    ''' <summary>
    ''' Refuses to check the box while parse1 has no first key. Unchecking it from code raises this
    ''' handler again, which then does nothing because Checked is False.
    ''' </summary>
    Private Sub CheckBoxTransBarcode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxTransBarcode.CheckedChanged

        If (parse1(1, 0) = "") And CheckBoxTransBarcode.Checked = True Then

            CheckBoxTransBarcode.Checked = False

            MsgBox("Load Barcode Data in Translate Window")


        End If

    End Sub

    Private Sub tabs10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tab1()
    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Sends ":O", waits 500 ms, then sends ":W" with recdat 8, the same query autoswitchquery
    ''' sends alone, so both buttons end in the same state.
    ''' </summary>
    Private Sub toggleswitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toggleswitch.Click

        str = ":O"
        send1()
        Dim i = My.Computer.Clock.TickCount

        Do
        Loop Until My.Computer.Clock.TickCount - i >= 500

        str = ":W"
        send1()

        recdat = 8

    End Sub

    Private Sub autoswitchquery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoswitchquery.Click

        str = ":W"
        send1()
        recdat = 8

    End Sub

    ''' <summary>
    ''' Pads the name with spaces to exactly 10 characters, writes it back into the box and sends
    ''' ":Q" plus it; "Lab" becomes ":QLab" and seven spaces. A longer name clears the box and sends
    ''' no ":Q". Either way the handler then waits 500 ms and reads the name back with ":U" and
    ''' recdat 9.
    ''' </summary>
    Private Sub setinstname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setinstname.Click

        Dim l2 As Integer


        If TextBoxSetInstName.Text.Length > 10 Then

            TextBoxSetInstName.Text = ""
            MsgBox("Maximum 10 Characters Accepted")

        Else

            l2 = 10 - TextBoxSetInstName.Text.Length

            Do While l2 > 0

                TextBoxSetInstName.Text = TextBoxSetInstName.Text + " "

                l2 = l2 - 1

            Loop

            str = ":Q" + TextBoxSetInstName.Text
            send1()
            MainMessageBox.Text = "Ready"

        End If

        Dim k = My.Computer.Clock.TickCount
        Do
        Loop Until My.Computer.Clock.TickCount - k >= 500

        TextBoxReadInstName.Text = ""

        str = ":U"
        send1()
        recdat = 9


    End Sub

    Private Sub readinstname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles readinstname.Click

        TextBoxReadInstName.Text = ""
        str = ":U"
        send1()
        recdat = 9

    End Sub

    Private Sub cal1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cal1.Click


        ' cal1 and cal2 send without setting recdat, so it keeps the value from the previous
        ' request.
        str = ":M"
        send1()

    End Sub

    Private Sub cal2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cal2.Click


        str = ":N"
        send1()

    End Sub

    Private Sub Battpower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Battpower.Click

        str = ":V"
        send1()
        recdat = 10

    End Sub

    Private Sub pctime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Discovery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Discovery.Click

    End Sub

    ''' <summary>
    ''' Compares the entry with a fixed code. A match hides the entry controls and shows the
    ''' calibration, clear-memory and serial-number controls; a wrong entry does nothing.
    ''' </summary>
    Private Sub password_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles password.Click

        If password1.Text = "1234" Then

            password.Hide()
            password1.Hide()
            cal1.Show()
            cal2.Show()
            ClearAllMem.Show()
            setsn.Show()
            TextBoxSetSerNo.Show()
            readsn.Show()
            readsn1.Show()

        End If
    End Sub

    ''' <summary>
    ''' Loads the wcl API and lists each radio EnumRadios returns, giving it four empty subitems
    ''' that UpdateRadio fills, then shows the API check boxes and the radio list. An enumeration
    ''' error or zero radios exits before those controls appear, though APIStatus is already shown.
    ''' </summary>
    Private Sub btAPILoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAPILoad.Click

        WclAPI1.Load()
        UpdateAPIinfo()
        APIStatus.Show()

        lvRadios.Items.Clear()

        Dim Radios As New wclBluetoothRadios()
        Dim i, r As Integer
        Dim Item As ListViewItem

        r = WclBluetoothDiscovery1.EnumRadios(Radios)
        If r <> wclErrors.WCL_E_SUCCESS Then
            MessageBox.Show("Unable enum radios: " & r.ToString)
            Exit Sub
        End If
        If Radios.Count = 0 Then
            MessageBox.Show("Nothing found")
            Exit Sub
        End If

        For i = 0 To (Radios.Count - 1)
            With Radios.Item(i)
                Item = lvRadios.Items.Add(.API.ToString)
                For r = 0 To 3
                    Item.SubItems.Add("")
                Next
                UpdateRadio(Radios.Item(i), Item)
            End With
        Next

        APIStatus.Show()
        cbToshiba.Show()
        cbWidcomm.Show()
        cbMicrosoft.Show()
        cbBlueSoleil.Show()
        cbActive.Show()
        cbBluetooth.Show()
        APIStatus.Show()
        avaiablebluetooth.Show()
        SelBlue.Show()
        lvRadios.Show()
        Rad.Show()

        MainMessageBox.Text = "Please select System Bluetooth Device -- Then Move to Discovery Tab to Select Instrument"

    End Sub

    Private Sub btAPIUnload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAPIUnload.Click

        WclAPI1.Unload()
        cbBluetooth.Checked = False
        cbBlueSoleil.Checked = False
        cbMicrosoft.Checked = False
        cbToshiba.Checked = False
        cbWidcomm.Checked = False
        cbActive.Checked = False

    End Sub

    ''' <summary>
    ''' Fills subitems 1 to 4 with address, connectable, discoverable and name. A failing wcl call
    ''' puts "Error: " and its code in its own cell only. The item needs four subitems beyond the
    ''' first, as both listing loops add.
    ''' </summary>
    Private Sub UpdateRadio(ByVal Radio As wclBluetoothRadio, ByVal Item As ListViewItem)
        Dim radioText As String
        Dim rc As Integer
        Dim b As Boolean

        b = False
        radioText = ""
        rc = Radio.GetAddress(radioText)
        If rc <> wclErrors.WCL_E_SUCCESS Then
            radioText = "Error: " & rc.ToString
        End If
        Item.SubItems(1).Text = radioText

        rc = Radio.GetConnectable(b)
        If rc <> wclErrors.WCL_E_SUCCESS Then
            radioText = "Error: " & rc.ToString
        Else
            radioText = b.ToString
        End If
        Item.SubItems(2).Text = radioText

        rc = Radio.GetDiscoverable(b)
        If rc <> wclErrors.WCL_E_SUCCESS Then
            radioText = "Error: " & rc.ToString
        Else
            radioText = b.ToString
        End If
        Item.SubItems(3).Text = radioText

        rc = Radio.GetName(radioText)
        If rc <> wclErrors.WCL_E_SUCCESS Then
            radioText = "Error: " & rc.ToString
        End If
        Item.SubItems(4).Text = radioText

    End Sub

    ''' <summary>
    ''' Same listing as btAPILoad_Click, without loading the API or showing controls.
    ''' </summary>
    Private Sub btEnumRadios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        lvRadios.Items.Clear()

        Dim Radios As New wclBluetoothRadios()
        Dim i, r As Integer
        Dim Item As ListViewItem

        r = WclBluetoothDiscovery1.EnumRadios(Radios)
        If r <> wclErrors.WCL_E_SUCCESS Then
            MessageBox.Show("Unable enum radios: " & r.ToString)
            Exit Sub
        End If
        If Radios.Count = 0 Then
            MessageBox.Show("Nothing found")
            Exit Sub
        End If

        For i = 0 To (Radios.Count - 1)
            With Radios.Item(i)
                Item = lvRadios.Items.Add(.API.ToString)
                For r = 0 To 3
                    Item.SubItems.Add("")
                Next
                UpdateRadio(Radios.Item(i), Item)
            End With
        Next

    End Sub


    ''' <summary>
    ''' Returns a new radio whose API is set from the selected row's text, the API name the listing
    ''' loops wrote; text matching none of the three cases leaves API at its default. With no
    ''' selection it prompts and returns Nothing, so callers must check for Nothing.
    ''' </summary>
    Private Function GetSelectedRadio() As wclBluetoothRadio
        Dim Radio As New wclBluetoothRadio()

        If (lvRadios.SelectedItems.Count = 0) Then
            MessageBox.Show("Select radio")
            GetSelectedRadio = Nothing
            Exit Function
        End If

        Select Case lvRadios.SelectedItems(0).Text
            Case wclBluetoothAPI.Toshiba.ToString
                Radio.API = wclBluetoothAPI.Toshiba

            Case wclBluetoothAPI.Widcomm.ToString
                Radio.API = wclBluetoothAPI.Widcomm

            Case wclBluetoothAPI.Microsoft.ToString
                Radio.API = wclBluetoothAPI.Microsoft

        End Select

        GetSelectedRadio = Radio
    End Function

    Private Sub iname2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Spins on the worker thread for just over 500 ms; a cancel request sets e.Cancel, but the
    ''' loop still runs until the time is up.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim i As Integer = My.Computer.Clock.TickCount

        Do
            Dim Worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)

            If Worker.CancellationPending Then
                e.Cancel = True

            End If

        Loop Until My.Computer.Clock.TickCount - i > 500

    End Sub

    ''' <summary>
    ''' An error is shown and download1 is still called, since only the Cancelled branch exits; a
    ''' normal finish calls download1 after the delay.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        If Not (e.Error Is Nothing) Then

            MessageBox.Show(e.Error.Message)

        ElseIf e.Cancelled Then

            Exit Sub

        End If

        download1()

    End Sub

    ''' <summary>
    ''' Clears only the grid; parse1 keeps the loaded pairs, so newparse and the barcode check box
    ''' still see them.
    ''' </summary>
    Private Sub clearbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearbar.Click

        DataGridView3.Rows.Clear()

    End Sub


End Class
