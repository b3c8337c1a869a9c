' Receives logger replies in chunks, cuts them into records, stores the fields in StrResult by row
' number and shows each record as a row of DataGridView2. Every command goes out through send1,
' which adds CRLF to the shared str, writes it as ASCII and clears TextBox40; callers set recdat
' next to each send. In textdata4, a reply that starts with the ":J" echo switches to a
' one-record-per-request mode: a good record is answered with ":2", a broken one with ":3", and
' the third failure in a row gives a "Bad Data" row. Without the echo, textdata4 and textdata2
' parse whole buffers in bulk. Both paths end at a short reply holding "?", where download1 checks
' the record count and either builds CSV text in StrTemp or offers a restart through
' downloaderror. StrTemp, Str1, Str2, linecount, errcount and the colon flags carry state from one
' call to the next.
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

#Region "Data Capture"

    ''' <summary>
    ''' Called once per received chunk (Str1). StrTemp keeps its value between calls, so a record
    ''' split across chunks is joined here before any check runs.
    ''' </summary>
    Private Sub textdata4()
        StrTemp = StrTemp + Str1

        ' A short reply holding both "?" and ";" is taken as the end of the download. It resets
        ' the retry state and goes to download1 without parsing anything.
        If StrTemp.Contains("?") And StrTemp.Contains(";") And StrTemp.Length < 20 Then
            StrTemp = ""
            recdat = 30
            bufflag = False
            errcount = 0
            download1()
            Exit Sub

        End If
        ' colonj is only set by downloaderror before it sends ":J". The first two characters of
        ' the reply (the echo) are cut off, and the record-by-record mode below is switched on.
        If colonj = True And StrTemp.Contains(":J") Then
            StrTemp = StrTemp.Substring(2)
            colonj = False
            newdownload = True

        End If
        ' Once more than 5 characters are buffered, colonj is cleared. A ":J" that arrives later
        ' in the data is therefore never stripped.
        If StrTemp.Length > 5 Then
            colonj = False
        End If
        ' Record-by-record mode. Every branch inside it ends in Exit Sub, so the bulk parser
        ' further down only runs while newdownload is False.
        If newdownload = True Then
            ' colon3 is set when ":3" is sent. When a reply holding ":3" comes back, its contents
            ' are thrown away and ":2" is sent instead.
            If colon3 = True And StrTemp.Contains(":3") Then
                colon3 = False
                colon2 = True
                str = ":2"
                recdat = 22
                StrTemp = ""
                send1()
                Exit Sub

            End If
            ' After a ":2" request, the first two characters of the reply are removed before the
            ' record is checked.
            If colon2 = True And StrTemp.Contains(":2") Then
                StrTemp = StrTemp.Substring(2)
                colon2 = False
            End If

            ' The record is only handled once a ";" has arrived. Until then the method exits and
            ' waits for more chunks.
            If StrTemp.Contains(";") Then
                ' A complete record must be 37 to 80 characters long. Anything shorter or longer
                ' counts as broken, whatever its contents.
                If StrTemp.Length < 37 Or StrTemp.Length > 80 Then

                    ' errcount above 1 means two ":3" retries have already failed. The slot gets a
                    ' "Bad Data" row and ":2" moves on to the next record.
                    If errcount > 1 Then                         'New improved error correction
                        linecount = linecount + 1
                        LogCounter2.Text = linecount
                        LogCounter2.Refresh()
                        StrResult(linecount, 0) = linecount.ToString
                        StrResult(linecount, 1) = "Bad Data"
                        DataGridView2.Rows.Add()
                        DataGridView2.Item(0, linecount - 1).Value = linecount
                        DataGridView2.Item(1, linecount - 1).Value = "Bad Data"
                        StrTemp = ""
                        errcount = 0
                        str = ":2"
                        colon2 = True
                        send1()
                        Exit Sub

                    Else
                        ' errcount2 toggles on every broken record. Each broken reply sends ":3"
                        ' and raises errcount, so after two ":3" requests the third broken reply
                        ' gives up with "Bad Data".
                        If errcount2 = False Then
                            StrTemp = ""

                            errcount2 = True
                        Else
                            errcount2 = False
                        End If
                        errcount = errcount + 1         ' This means that the apps is trying to correct the problem twice befor moving on
                        str = ":3"
                        colon3 = True
                        send1()

                        StrTemp = ""
                        Exit Sub
                    End If

                End If

                ' InStr is 1-based, so comma - 1 is the length of the field and Substring(comma)
                ' starts just past the comma. For "AB,CD", InStr gives 3, the field is "AB" and
                ' the rest is "CD". With no comma, InStr gives 0 and Substring(0, -1) throws
                ' ArgumentOutOfRangeException, which the catch below handles.
                Try                 'This uses the strResult to confirm parsing was a success.
                    linecount = linecount + 1
                    LogCounter2.Text = linecount
                    StrResult(linecount, 0) = linecount.ToString
                    Dim comma As Integer
                    Dim field As String
                    Dim baddata As Boolean = False

                    comma = InStr(StrTemp, ",")

                    StrResult(linecount, 1) = StrTemp.Substring(0, comma - 1)
                    ' A record that begins with a line feed has it skipped. For "\n123456,..."
                    ' comma is 8, so Substring(1, 6) gives "123456".
                    If StrTemp.Substring(0, 1) = ControlChars.Lf Then
                        StrResult(linecount, 1) = StrTemp.Substring(1, comma - 2)
                    End If
                    StrTemp = StrTemp.Substring(comma)
                    comma = InStr(StrTemp, ",")
                    StrResult(linecount, 2) = StrTemp.Substring(0, comma - 1) ' Time
                    StrTemp = StrTemp.Substring(comma)
                    ' The checks read the fields padded with spaces, so a short field is bad data
                    ' too instead of making Substring throw.
                    field = StrResult(linecount, 2).PadRight(8)
                    ' The time needs ":" at offsets 2 and 5, as in "12:34:56".
                    If field.Substring(2, 1) <> ":" Or field.Substring(5, 1) <> ":" Then
                        baddata = True
                    End If

                    comma = InStr(StrTemp, ",")
                    StrResult(linecount, 3) = StrTemp.Substring(0, comma - 1) ' Date
                    StrTemp = StrTemp.Substring(comma)
                    field = StrResult(linecount, 3).PadRight(8)
                    ' The date needs "/" at offsets 2 and 5, as in "01/02/03".
                    If field.Substring(2, 1) <> "/" Or field.Substring(5, 1) <> "/" Then
                        baddata = True
                    End If

                    comma = InStr(StrTemp, ",")
                    StrResult(linecount, 4) = StrTemp.Substring(0, comma - 1) ' Temperature
                    StrTemp = StrTemp.Substring(comma)
                    field = StrResult(linecount, 4).PadRight(5)
                    ' Each of the first five temperature characters must be a digit or one of the
                    ' listed signs. For example, "-12.5" and " 23.4" pass, but "1A.5" and "1.5"
                    ' set baddata.
                    If Not (field.Substring(0, 1) = " " Or field.Substring(0, 1) = "0" Or field.Substring(0, 1) = "-" Or Val(field.Substring(0, 1)) > 0 And Val(field.Substring(0, 1)) < 10) _
                        Or Not (field.Substring(1, 1) = " " Or field.Substring(1, 1) = "-" Or field.Substring(1, 1) = "0" Or Val(field.Substring(1, 1)) > 0 And Val(field.Substring(1, 1)) < 10) _
                        Or Not (field.Substring(2, 1) = "0" Or field.Substring(2, 1) = " " Or field.Substring(2, 1) = "-" Or field.Substring(2, 1) = "." Or Val(field.Substring(2, 1)) > 0 And Val(field.Substring(2, 1)) < 10) _
                        Or Not (field.Substring(3, 1) = "-" Or field.Substring(3, 1) = "0" Or field.Substring(3, 1) = "." Or Val(field.Substring(3, 1)) > 0 And Val(field.Substring(3, 1)) < 10) _
                        Or Not (field.Substring(4, 1) = "-" Or field.Substring(4, 1) = "." Or field.Substring(4, 1) = "0" Or Val(field.Substring(4, 1)) > 0 And Val(field.Substring(4, 1)) < 10) Then
                        baddata = True
                    End If
                    ' A sixth character is checked only when the temperature is longer than 5,
                    ' because padding only reaches 5. It must be a digit or "-".
                    If field.Length > 5 Then
                        If Not (Val(field.Substring(5, 1)) > 0 And Val(field.Substring(5, 1)) < 10 Or field.Substring(5, 1) = "0" Or field.Substring(5, 1) = "-") Then
                            baddata = True
                        End If
                    End If

                    ' With errcount above 1, the already incremented linecount keeps the "Bad
                    ' Data" row. Otherwise linecount is stepped back so the retried record fills
                    ' the same slot, and ":3" is sent.
                    If baddata Then
                        If errcount > 1 Then
                            LogCounter2.Text = linecount
                            LogCounter2.Refresh()
                            StrResult(linecount, 0) = linecount.ToString
                            StrResult(linecount, 1) = "Bad Data"
                            DataGridView2.Rows.Add()
                            DataGridView2.Item(0, linecount - 1).Value = linecount
                            DataGridView2.Item(1, linecount - 1).Value = "Bad Data"
                            StrTemp = ""
                            errcount = 0
                            str = ":2"
                            bufflag = False
                            colon2 = True
                            send1()
                            Exit Sub
                        End If
                        linecount = linecount - 1
                        errcount = errcount + 1
                        str = ":3"
                        colon3 = True
                        send1()
                        StrTemp = ""
                        Exit Sub
                    End If

                    ' The scale position is held to 1 or 2. A missing comma becomes 2, and any
                    ' later comma is cut back to 2. So the scale is one character, or empty when
                    ' the comma comes first.
                    comma = InStr(StrTemp, ",")
                    If comma = 0 Then
                        comma = comma + 2
                    End If
                    If comma > 2 Then
                        ' For old PL 1600 05.10.12
                        comma = 2
                    End If
                    StrResult(linecount, 5) = StrTemp.Substring(0, comma - 1)
                    StrResult(linecount, 5) = StrResult(linecount, 5).Replace(vbCrLf, "")
                    StrTemp = StrTemp.Substring(comma)

                    ' Without a carriage return, StrResult indices 6 and 8 keep whatever they held
                    ' before for this row.
                    comma = InStr(StrTemp, ControlChars.Cr)
                    If comma = 0 Then
                    Else
                        StrResult(linecount, 6) = StrTemp.Substring(0, comma - 1) ' This is the serial number
                        ' Skipping comma + 1 characters passes the carriage return and the
                        ' character after it.
                        StrTemp = StrTemp.Substring(comma + 1)

                        comma = InStr(StrTemp, ",")
                        If comma <> 0 Then
                            ' Because InStr is 1-based, Substring(comma, 1) is the single
                            ' character right after the first comma.
                            StrResult(linecount, 8) = StrTemp.Substring(comma, 1)  ' This is the alarms entry
                        End If

                        ' Known alarm letters become display labels. Any other letter is shown as
                        ' it is.
                        If StrResult(linecount, 8) = "H" Then
                            StrResult(linecount, 8) = "H AL"
                        End If
                        If StrResult(linecount, 8) = "L" Then
                            StrResult(linecount, 8) = "L AL"
                        End If
                        If StrResult(linecount, 8) = "O" Then
                            StrResult(linecount, 8) = "OK"
                        End If
                        If StrResult(linecount, 8) = "N" Then
                            StrResult(linecount, 8) = "NO A"
                        End If
                        If StrResult(linecount, 8) = "Z" Then
                            StrResult(linecount, 8) = "NO I"
                        End If
                        If StrResult(linecount, 8) = "G" Then
                            StrResult(linecount, 8) = "LEG"
                        End If

                    End If

                    ' In this mode grid column 6 shows the alarm (index 8) and column 7 the serial
                    ' field (index 6).
                    DataGridView2.Rows.Add()
                    DataGridView2.Item(0, linecount - 1).Value = StrResult(linecount, 0)
                    DataGridView2.Item(1, linecount - 1).Value = StrResult(linecount, 1)
                    DataGridView2.Item(2, linecount - 1).Value = StrResult(linecount, 2)
                    DataGridView2.Item(3, linecount - 1).Value = StrResult(linecount, 3)
                    DataGridView2.Item(4, linecount - 1).Value = StrResult(linecount, 4)
                    DataGridView2.Item(5, linecount - 1).Value = StrResult(linecount, 5)
                    DataGridView2.Item(6, linecount - 1).Value = StrResult(linecount, 8)
                    DataGridView2.Item(7, linecount - 1).Value = StrResult(linecount, 6)

                Catch ex As ArgumentOutOfRangeException
                Catch ex As IndexOutOfRangeException
                    TextBox4.Text = ""
                    StrTemp = ""
                End Try
                ' This runs after a parsed record and after either catch, including an empty one.
                ' In each case ":2" asks for the next record.
                StrTemp = ""
                str = ":2"
                recdat = 22
                colon2 = True
                send1()
            End If
            ' Leaves before the bulk parser and the trailing recdat = 22, so this mode sets recdat
            ' only inside its own branches.
            Exit Sub
        End If

        ' Bulk mode: one buffer may hold many records. Each is cut by commas with no field checks.
        ' Only records ended by a line feed are parsed, while more than 20 characters remain; the
        ' rest stays in StrTemp for the next chunk.
        If Not (StrTemp.Length < 10 And StrTemp.Contains("?")) Then    ' Everything but the end marker is data
            If StrTemp.Contains(ControlChars.Lf) Then
                ' Parses while more than 20 characters and a line feed remain. A shorter tail
                ' waits for the next chunk.
                While StrTemp.Length > 20 And StrTemp.Contains(ControlChars.Lf)
                    Try                 'This uses the strResult to confirm parsing was a success.
                        linecount = linecount + 1
                        LogCounter2.Text = linecount
                        StrResult(linecount, 0) = linecount.ToString
                        Dim comma As Integer

                        comma = InStr(StrTemp, ",")

                        StrResult(linecount, 1) = StrTemp.Substring(0, comma - 1)
                        If StrTemp.Substring(0, 1) = ControlChars.Lf Then
                            StrResult(linecount, 1) = StrTemp.Substring(1, comma - 2)
                        End If
                        StrTemp = StrTemp.Substring(comma)
                        comma = InStr(StrTemp, ",")
                        StrResult(linecount, 2) = StrTemp.Substring(0, comma - 1) ' Time
                        StrTemp = StrTemp.Substring(comma)

                        comma = InStr(StrTemp, ",")
                        StrResult(linecount, 3) = StrTemp.Substring(0, comma - 1)
                        StrTemp = StrTemp.Substring(comma)

                        comma = InStr(StrTemp, ",")
                        StrResult(linecount, 4) = StrTemp.Substring(0, comma - 1)
                        StrTemp = StrTemp.Substring(comma)

                        comma = InStr(StrTemp, ",")
                        If comma = 0 Then
                            comma = comma + 2
                        End If
                        If comma > 2 Then
                            ' For old PL 1600 05.10.12
                            comma = 2
                        End If
                        StrResult(linecount, 5) = StrTemp.Substring(0, comma - 1)
                        StrResult(linecount, 5) = StrResult(linecount, 5).Replace(vbCrLf, "")
                        StrTemp = StrTemp.Substring(comma)
                        ' Non-ThermoLog records end at a line feed, and StrTemp moves past it.
                        ' ThermoLog over USB reads the last field up to the carriage return.
                        If type <> "ThermoLog" Then
                            comma = InStr(StrTemp, ControlChars.Lf)
                            StrResult(linecount, 6) = StrTemp.Substring(0, comma - 1)

                            If StrTemp.Substring(0, 1) = ControlChars.Lf Then
                                StrTemp = StrTemp.Substring(comma + 1)
                            Else
                                StrTemp = StrTemp.Substring(comma)
                            End If
                        Else
                            If usb.Checked = True Then
                                comma = InStr(StrTemp, ControlChars.Cr)
                                StrResult(linecount, 6) = StrTemp.Substring(0, comma - 1)
                            End If
                        End If

                        DataGridView2.Rows.Add()
                        DataGridView2.Item(0, linecount - 1).Value = StrResult(linecount, 0)
                        DataGridView2.Item(1, linecount - 1).Value = StrResult(linecount, 1)
                        DataGridView2.Item(2, linecount - 1).Value = StrResult(linecount, 2)
                        DataGridView2.Item(3, linecount - 1).Value = StrResult(linecount, 3)
                        DataGridView2.Item(4, linecount - 1).Value = StrResult(linecount, 4)
                        DataGridView2.Item(5, linecount - 1).Value = StrResult(linecount, 5)
                        DataGridView2.Item(6, linecount - 1).Value = StrResult(linecount, 6)
                    Catch ex As ArgumentOutOfRangeException
                        ' A record that does not parse gets no row and is dropped up to its line feed.
                        linecount = linecount - 1
                        ' If the line feed was already used up, IndexOf returns -1 and the + 1
                        ' makes it 0, so StrTemp stays as it is. The loop condition then ends the
                        ' loop once no line feed is left.
                        StrTemp = StrTemp.Substring(StrTemp.IndexOf(ControlChars.Lf) + 1)
                    Catch ex As IndexOutOfRangeException
                        linecount = linecount - 1
                        StrTemp = StrTemp.Substring(StrTemp.IndexOf(ControlChars.Lf) + 1)
                    End Try
                End While
                ' TextBox4 is emptied, but the unparsed tail stays in StrTemp, which the next call
                ' appends to.
                Str1 = ""
                TextBox4.Text = ""
            End If
        End If

        ' In bulk mode, only a buffer under 10 characters that holds "?" ends the download.
        If StrTemp.Length < 10 And StrTemp.Contains("?") Then
            download1()
        End If
        recdat = 22
    End Sub


    ''' <summary>
    ''' Works like the bulk part of textdata4. It has no ":J" mode and no short ";" end check.
    ''' </summary>
    Private Sub textdata2()
        ' TextBox4 doubles as the receive buffer; after a bulk parse it keeps the unparsed rest.
        TextBox4.Text = TextBox4.Text & Str1
        ' StrTemp is rebuilt from TextBox4 on every call, so whatever StrTemp held before is
        ' replaced.
        StrTemp = TextBox4.Text

        '''''''''''''''''''''''''''''Downloading Data ''''''''''''''''''''''''''''''''''''''''''''

        If Not (StrTemp.Length < 10 And StrTemp.Contains("?")) Then    ' Everything but the end marker is data
            If StrTemp.Contains(ControlChars.Lf) Then
                While StrTemp.Length > 20 And StrTemp.Contains(ControlChars.Lf)
                    Try                 'This uses the strResult to confirm parsing was a success.
                        linecount = linecount + 1
                        LogCounter2.Text = linecount
                        StrResult(linecount, 0) = linecount.ToString
                        Dim comma As Integer

                        comma = InStr(StrTemp, ",")

                        StrResult(linecount, 1) = StrTemp.Substring(0, comma - 1)
                        If StrTemp.Substring(0, 1) = ControlChars.Lf Then
                            StrResult(linecount, 1) = StrTemp.Substring(1, comma - 2)
                        End If
                        StrTemp = StrTemp.Substring(comma)
                        comma = InStr(StrTemp, ",")
                        StrResult(linecount, 2) = StrTemp.Substring(0, comma - 1) ' Time
                        StrTemp = StrTemp.Substring(comma)

                        comma = InStr(StrTemp, ",")
                        StrResult(linecount, 3) = StrTemp.Substring(0, comma - 1)
                        StrTemp = StrTemp.Substring(comma)

                        comma = InStr(StrTemp, ",")
                        StrResult(linecount, 4) = StrTemp.Substring(0, comma - 1)
                        StrTemp = StrTemp.Substring(comma)

                        comma = InStr(StrTemp, ",")
                        If comma = 0 Then
                            comma = comma + 2
                        End If
                        If comma > 2 Then
                            ' For old PL 1600 05.10.12
                            comma = 2
                        End If
                        StrResult(linecount, 5) = StrTemp.Substring(0, comma - 1)
                        StrResult(linecount, 5) = StrResult(linecount, 5).Replace(vbCrLf, "")
                        StrTemp = StrTemp.Substring(comma)
                        If type <> "ThermoLog" Then
                            comma = InStr(StrTemp, ControlChars.Lf)
                            StrResult(linecount, 6) = StrTemp.Substring(0, comma - 1)

                            If StrTemp.Substring(0, 1) = ControlChars.Lf Then
                                StrTemp = StrTemp.Substring(comma + 1)
                            Else
                                StrTemp = StrTemp.Substring(comma)
                            End If
                        Else
                            If usb.Checked = True Then
                                comma = InStr(StrTemp, ControlChars.Cr)
                                StrResult(linecount, 6) = StrTemp.Substring(0, comma - 1)
                            End If
                        End If

                        DataGridView2.Rows.Add()
                        DataGridView2.Item(0, linecount - 1).Value = StrResult(linecount, 0)
                        DataGridView2.Item(1, linecount - 1).Value = StrResult(linecount, 1)
                        DataGridView2.Item(2, linecount - 1).Value = StrResult(linecount, 2)
                        DataGridView2.Item(3, linecount - 1).Value = StrResult(linecount, 3)
                        DataGridView2.Item(4, linecount - 1).Value = StrResult(linecount, 4)
                        DataGridView2.Item(5, linecount - 1).Value = StrResult(linecount, 5)
                        DataGridView2.Item(6, linecount - 1).Value = StrResult(linecount, 6)
                    Catch ex As ArgumentOutOfRangeException
                        ' A record that does not parse gets no row and is dropped up to its line feed.
                        linecount = linecount - 1
                        StrTemp = StrTemp.Substring(StrTemp.IndexOf(ControlChars.Lf) + 1)
                    Catch ex As IndexOutOfRangeException
                        linecount = linecount - 1
                        StrTemp = StrTemp.Substring(StrTemp.IndexOf(ControlChars.Lf) + 1)
                    End Try
                End While
                Str1 = ""
                ' The unparsed tail goes back into TextBox4, which the next call starts from.
                TextBox4.Text = StrTemp
            End If
        End If

        If StrTemp.Length < 10 And StrTemp.Contains("?") Then
            download1()
        End If

    End Sub

    ''' <summary>
    ''' Logcounter is filled by Logcountera, which appends TextBox40. If its text is not an integer,
    ''' Convert.ToInt32 throws.
    ''' </summary>
    Private Sub download1()
        Cursor.Current = Cursors.Default
        If Convert.ToInt32(Logcounter.Text) = linecount Then


            ' When barcode translation is on, newparse runs and StrResult index 7 of each row is
            ' copied into grid column 8.
            If CheckBoxTransBarcode.Checked = True And type <> "ThermoLog" Then    'Added Thermolog support on the 05.10.12
                newparse()

                For i = 1 To linecount
                    DataGridView2.Item(8, i - 1).Value = StrResult(i, 7)
                Next
            End If

            StrTemp = ""
            ' The CSV text is built in StrTemp: a header, then one line per row from 1 to
            ' linecount, because StrResult rows start at 1. With linecount 2 it holds three lines.
            StrTemp = "Count,Serial No,Time,Date,Temperature,Temp Scale,Product Code" + vbCrLf
            For i = 1 To linecount
                StrTemp = StrTemp + StrResult(i, 0) + "," + StrResult(i, 1) + "," + StrResult(i, 2) + "," + StrResult(i, 3) + "," + StrResult(i, 4) + "," + StrResult(i, 5) + "," + StrResult(i, 6) + vbCrLf
            Next

            MainMessageBox.Text = "Ready"
        Else
            ' A count that differs from linecount is treated as a failed download.
            downloaderror()
        End If
    End Sub

    Private Sub downloaderror()        'Error reports on the size of the data downloaded

        Dim result As MsgBoxResult
        ' Yes resets the counters, the grid and the buffers, sets colonj and sends ":J". textdata4
        ' then strips that echo and starts record-by-record mode again.
        result = MsgBox("Download Error" + vbCrLf + " Do you want to try again ?", MsgBoxStyle.YesNo)
        ' Sets to re-download data
        If result = MsgBoxResult.Yes Then
            ' Set to repeat download
            errcount2 = False
            errcount = 0
            DataGridView2.Rows.Clear()
            ' linecount also serves as the StrResult row number and the grid row number, so both
            ' restart at 1.
            linecount = 0             ' This needs to be set to zero

            MainMessageBox.Text = "Downloading data- Please Wait"
            TextBox40.Text = ""
            StrTemp = ""
            TextBox4.Text = ""
            Str1 = ""
            colonj = True
            newdownload = False
            str = ":J"
            Str2 = ""
            send1()
            recdat = 22
        Else
            StrTemp = ""
            MainMessageBox.Text = "Ready"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds Str2 as fixed-width lines. For "123456,12:00:00,01/02/03,-12.5,C\r\n" it takes
    ''' offsets 0-5, 7-14, 16-23, 25-29 and 31, joins them with six spaces, ends the line with CRLF,
    ''' and then removes through the carriage return and the character after it.
    ''' </summary>
    Private Sub tab2()
        Dim Str2temp As String
        Str2temp = Str2
        Str2 = ""

        Try
            Dim index As Short
            While Str2temp.Length > 5
                ' If there is no carriage return, IndexOf gives -1 and Remove(0, 1) drops only one
                ' character.
                index = Str2temp.IndexOf(ControlChars.Cr)
                Str2 = Str2 + (Str2temp.Substring(0, 6) & "      " & Str2temp.Substring(7, 8) & "      " & Str2temp.Substring(16, 8) & "      " & Str2temp.Substring(25, 5) & "      " & Str2temp.Substring(31, 1) + vbCrLf)
                Str2temp = Str2temp.Remove(0, index + 2) ' remove previous id
            End While
        Catch ex As ArgumentOutOfRangeException

        End Try
    End Sub

    Private Sub Logcountera()
        ' Appends rather than assigns, so the count is built up across chunks of TextBox40.
        Logcounter.Text = Logcounter.Text & TextBox40.Text

    End Sub
    Private Sub alarmcounter()
    End Sub
    Private Sub timedatea()
        ' Appends the chunk. ReadTimeDate_Click and SetTimeDate_Click clear Timedate before
        ' sending ":D".
        Timedate.Text = Timedate.Text & TextBox40.Text

    End Sub

    Private Sub tctypea()
        ' A bare "v" reply is shown as "mV".
        If Str1 = "v" Then Str1 = "mV"
        tctype.Text = Str1

    End Sub
    Private Sub scale1a()
        scale1.Text = TextBox40.Text
    End Sub
    Private Sub readsn1a()
        readsn1.Text = readsn1.Text & TextBox40.Text
    End Sub
    ''' <summary>
    ''' Collects chunks until more than 5 characters arrive. It then shows the serial, and in
    ''' Bluetooth mode also in InstDiscGrid row AddIndex. Finally it chains the next query by
    ''' sending ":U" with recdat 11, the same pair IPs_Click uses.
    ''' </summary>
    Private Sub sn2()
        Str2 = Str2 & Str1
        If Str2.Length > 5 Then
            If usb.Checked = False Then
                InstDiscGrid.Item(1, AddIndex).Value = Str2
            End If
            Serialnotxt.Text = Str2
            Str2 = ""
            Str1 = ""
            recdat = 11
            str = ":U"
            send1()
        End If
        ModelCodecb.Checked = False


    End Sub
    Private Sub typeid()
        Dim iend As Integer
        Dim istart As Integer
        While istart < (iend - 1)
            Dim letter As String = " "

        End While
    End Sub
    Private Sub readinstnameb()
        Str2 = Str2 & Str1
        ' More than 9 characters count as a complete name. The name is shown, then ":D" is sent
        ' with recdat 40.
        If Str2.Length > 9 Then
            If usb.Checked = False Then
                InstDiscGrid.Item(2, AddIndex).Value = Str2

            End If
            Nametxt.Text = Str2

            Str2 = ""
            Str1 = ""
            recdat = 40
            str = ":D"
            send1()
        End If


    End Sub
    ''' <summary>
    ''' Handles the client's OnDisconnect event. It clears conn and copies the status text into
    ''' ConnStatus and connstat4.
    ''' </summary>
    Private Sub WclClient_OnDisconnect(ByVal sender As Object, ByVal e As System.EventArgs) Handles WclClient1.OnDisconnect
        conn = False
        MainMessageBox.Text = " Not Connected"
        ConnStatus.Text = MainMessageBox.Text
        connstat4.Text = ConnStatus.Text
    End Sub
    Private Sub wclClient_Disconnect(ByVal sender As Object, ByVal e As System.EventArgs)
        conn = False
        MainMessageBox.Text = " Not Connected"
        ConnStatus.Text = MainMessageBox.Text
    End Sub

    Private Sub btSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        send1()
    End Sub

    ''' <summary>
    ''' str is changed in place, so after the call it still holds the command plus CRLF. ASCII uses
    ''' one byte per character, so str.Length equals the number of bytes written. Characters outside
    ''' ASCII are encoded as "?".
    ''' </summary>
    Private Sub send1()
        TextBox40.Text = ""
        str = str & vbCrLf
        Dim ASCII As Encoding = System.Text.Encoding.ASCII
        Dim sendbytes As Byte() = ASCII.GetBytes(str)
        Dim R As Integer = WclClient1.Write(sendbytes, CUInt(str.Length))
        ' Any result other than WCL_E_SUCCESS is only reported in a message box. Callers go on and
        ' set recdat anyway.
        If (R <> wcl.wclErrors.WCL_E_SUCCESS) Then
            MessageBox.Show("Unable write: " + R.ToString())
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Empties the discovery list and grid and hides the device-specific panels and buttons until a
    ''' device is found again.
    ''' </summary>
    Private Sub Clrall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clrall.Click
        InstDiscGrid.Rows.Clear()
        LbSprinter.Items.Clear()
        BTPass.Hide()
        ThermoBar.Hide()
        ThermoLog.Hide()
        MM7100.Hide()
        BaudRate.Hide()
        RemComm.Hide()
        discoverbtconfig.Hide()
        ButtonConnBT.Hide()
        readaddr.Text = ""
    End Sub

    Private Sub sns1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        recdat = 1
        str = ":F"
        send1()
    End Sub

    Private Sub IPs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        recdat = 11
        str = ":U"
        send1()

    End Sub

    Private Sub clientconnect3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If usb.Checked = True Then
            usbConnect()
        Else
            Connect()

        End If
    End Sub

    Private Sub btdisconnect3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        disconnect()
    End Sub


    Private Sub clientconnect2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If usb.Checked = True Then
            usbConnect()
        Else
            Connect()

        End If
    End Sub

    Private Sub bt2disconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        disconnect()
    End Sub

    Private Sub ReadTimeDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadTimeDate.Click
        Timedate.Text = ""
        str = ":D"
        send1()
        recdat = 2
    End Sub

    Private Sub ReadTCtype_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadTCtype.Click
        str = ":A"
        send1()
        recdat = 3
    End Sub

    Private Sub Readscale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Readscale.Click

        str = ":B"
        send1()
        recdat = 4
    End Sub

    Private Sub readsn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles readsn.Click
        str = ":F"
        send1()
        recdat = 5

    End Sub

    Private Sub setsn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setsn.Click
        ' Only the length is checked, so any six characters are sent after ":E".
        If TextBoxSetSerNo.Text.Length = 6 Then
            str = ":E" & TextBoxSetSerNo.Text
            send1()
            MainMessageBox.Text = "Ready"
        Else
            MainMessageBox.Text = ""
            MsgBox("Only 6 Digits Accepeted")
        End If
    End Sub

    Private Sub SetTimeDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTimeDate.Click
        Dim tod As String
        Dim dat As String
        Dim datetime As String
        Dim cmd As String
        tod = TimeString
        dat = DateString
        ' DateString comes as MM-dd-yyyy. The substrings reorder it to dd/MM/yyyy before ":C" is
        ' sent with the time.
        dat = dat.Substring(3, 2) & "/" & dat.Substring(0, 2) & "/" & dat.Substring(6, 4)
        datetime = dat & " " & tod
        cmd = ":C" & datetime
        str = cmd
        send1()
        Dim start As Object = My.Computer.Clock.TickCount
        ' Busy-waits 1700 ms on the UI thread after the set command, then reads the clock back
        ' with ":D".
        Do While My.Computer.Clock.TickCount - start < 1700
        Loop
        Timedate.Text = ""
        str = ":D"
        send1()
        recdat = 2
    End Sub
End Class
