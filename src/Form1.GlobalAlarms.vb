' Exchanges alarm settings with a connected instrument through send1, fills the form from its text
' replies, and saves and loads the instrument discovery list as CSV. For the per-line alarm
' download, downloadal_Click clears all state and asks for a count. downloadal2 then gathers the
' four-character count in alcounter10, and downloadal3 parses one reply line per call into alval
' and the grid, requesting the next line until a reply contains "?". Global alarms go out through
' uloadm_Click or uplegal_Click and are read back by mdownload2 or mdownload3, while upload7 and
' upload8 send the two 16-character messages. The methods share the form fields str (outgoing
' text), Str1 (text each parser appends), StrTemp (the accumulated reply), linecount and recdat,
' and most senders also set recdat. A type of "MM7100" or a checked ModelCodecb adds message
' fields to both the upload and the download formats.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub downloadal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles downloadal.Click
        Try
            ' When the grid has no rows, reading Item(0, 0) throws and the empty catch goes
            ' straight on to the full clear below.
            If AlarmDataGridView.Item(0, 0).Value = "" Then
            Else
                For i = 1 To AlarmDataGridView.Rows.Count - 1 Step 1
                    AlarmDataGridView.Item(0, i).Value = ""
                    AlarmDataGridView.Item(1, i).Value = ""
                    AlarmDataGridView.Item(2, i).Value = ""
                    AlarmDataGridView.Item(3, i).Value = ""
                    AlarmDataGridView.Item(4, i).Value = ""
                    AlarmDataGridView.Item(5, i).Value = ""
                Next
            End If
        Catch ex As Exception

        End Try


        ' Rows.Clear runs whatever the try did, so every download starts from an empty grid.
        ' downloadal3 adds rows at index linecount - 1, which lines up only because the grid
        ' starts empty and linecount starts at 0.
        AlarmDataGridView.Rows.Clear()
        ' downloadal2 appends to alcounter10 and tests its length, so the box must start empty or
        ' an old count would pass for a complete reply.
        alcounter10.Text = ""
        alcounter11.Text = ""
        linecount = 0
        ' Blanks alval rows 1 to 1000, columns 0 to 6. downloadal3 writes column 4 only on "G"
        ' lines, so this reset is what leaves it blank on all other lines.
        For i = 1 To 1000
            For k = 0 To 6
                alval(i, k) = ""
            Next
        Next

        ' Same three-character command that dloadm_Click sends. The two flows differ only in the
        ' recdat value left behind, 36 here and 31 there.
        str = Chr(&H3A) + Chr(&H37) + Chr(&H33)
        send1()
        recdat = 36
        StrTemp = ""
    End Sub

    ''' <summary>
    ''' Gathers the count reply. A complete "0000" means no alarms, and fewer than four characters
    ''' returns to wait for more. Any other reply of four or more characters starts the line-by-line
    ''' download.
    ''' </summary>
    Private Sub downloadal2()

        alcounter10.Text = alcounter10.Text + Str1

        If alcounter10.Text = "0000" Then
            MsgBox("No alarms in instrument")
        ElseIf Len(alcounter10.Text) < 4 Then
            Exit Sub
        Else
            MainMessageBox.Text = "Downloading Alarms- Please wait"

            ' alarmmiss is cleared here and set by downloadal3 on each "X" line, so the re-upload
            ' prompt at the end covers only this download.
            alarmmiss = False

            ' Str1, StrTemp and linecount are reset so that downloadal3 starts at the first line
            ' with an empty buffer.
            Str1 = ""
            StrTemp = ""
            linecount = 0

            str = Chr(&H3A) + Chr(&H37) + Chr(&H31)
            send1()   'REQEUST ALARM LINEUP
            recdat = 27
        End If
    End Sub

    ''' <summary>
    ''' Handles one reply per call. It appends Str1 to StrTemp, and once the buffer holds more than
    ''' six characters and a ";", it parses the line into alval(linecount, 1 to 6) and a grid row,
    ''' then requests the next line. A "?" anywhere in the buffer ends the download.
    ''' </summary>
    Private Sub downloadal3()
        Dim a As Integer, r As MsgBoxResult

        StrTemp = StrTemp + Str1

        If StrTemp.Contains("?") Then  ' This means the EMMA has reponded with a ? as a line is beyond the number jof lines avaliable on the instrument
            MainMessageBox.Text = "Ready"
            StrTemp = ""
            If alarmmiss = True Then
                ' Asked only when at least one "X" line was skipped. Yes sends a further command
                ' and sets recdat 32, while No sends nothing.
                r = MsgBox("Alarm/s have been deleted. Do you want to re upload?", MsgBoxStyle.YesNo)
                If r = MsgBoxResult.Yes Then
                    str = Chr(&H3A) + Chr(&H35) + Chr(&H31)
                    send1()
                    MainMessageBox.Text = "Clearing Alarms- Please wait"
                    recdat = 32
                End If
            End If
            Exit Sub
        End If

        If StrTemp.Length > 6 And StrTemp.Contains(";") Then
            Try

                ' linecount is the 1-based alval row, and linecount - 1 is the grid row for this
                ' line.
                linecount = linecount + 1
                alcounter11.Text = linecount
                alcounter11.Refresh()


                ' InStr is 1-based, so Substring(0, a - 1) takes everything before the CR.
                ' Substring(a + 2) then drops the CR and the two characters after it.
                a = InStr(StrTemp, ControlChars.Cr)
                alval(linecount, 1) = StrTemp.Substring(0, a - 1)
                StrTemp = StrTemp.Substring(a + 2)
                a = InStr(StrTemp, ",")

                ' Drops the first comma-separated field and its comma. The next field, up to a
                ' comma, becomes column 2.
                StrTemp = StrTemp.Substring(a)
                a = InStr(StrTemp, ",")
                alval(linecount, 2) = StrTemp.Substring(0, a - 1)

                ' A leading "G" marks a Legionella alarm in column 4. A bare "G" carries no
                ' temperatures, so the conversion is skipped and both values are left blank. Its
                ' empty low field is stepped over as below, so a points past it at 500 too.
                If alval(linecount, 2).Substring(0, 1) = "G" Then
                    alval(linecount, 4) = "G"
                    alval(linecount, 2) = alval(linecount, 2).Substring(1)


                    If alval(linecount, 2) = "" Then
                        alval(linecount, 3) = ""
                        StrTemp = StrTemp.Substring(a)
                        a = InStr(StrTemp, ",")
                        GoTo 500
                    End If

                End If

                ' An "X" field means the line holds no alarm. linecount is wound back so the next
                ' line reuses this row, alarmmiss is set for the final prompt, and the next line
                ' is requested at once with no grid row added.
                If alval(linecount, 2) = "X" Then
                    linecount = linecount - 1
                    alcounter11.Text = linecount
                    alcounter11.Refresh()
                    alarmmiss = True
                    Str1 = ""
                    StrTemp = ""

                    recdat = 27
                    str = Chr(&H3A) + Chr(&H37) + Chr(&H32)
                    send1()
                    Exit Sub
                End If

                ' Moves past the comma after column 2. Afterwards a points at the comma that ends
                ' column 3, which the MM7100 branch after label 500 relies on.
                StrTemp = StrTemp.Substring(a)
                a = InStr(StrTemp, ",")

                alval(linecount, 3) = StrTemp.Substring(0, a - 1)

                ' Fields arrive in tenths: "255" becomes 25.5, "-50" becomes -5, and 0 stays 0. A
                ' field that is not a number throws here and goes to the catch with no grid row
                ' added.
                Dim myval As Double = CDbl(alval(linecount, 2))
                If myval <> 0 Then
                    myval = myval / 10.0
                End If
                Dim myvalstr As String = CStr(myval)
                alval(linecount, 2) = myvalstr
                If myvalstr = "" Then alval(linecount, 2) = "0"

                myval = CDbl(alval(linecount, 3))
                If myval <> 0 Then
                    myval = myval / 10.0
                End If
                myvalstr = CStr(myval)
                alval(linecount, 3) = myvalstr
                If myvalstr = "" Then alval(linecount, 3) = "0"


500:

                ' A row is added only after all earlier parsing succeeded. The index linecount - 1
                ' assumes exactly one grid row per counted line.
                AlarmDataGridView.Rows.Add()
                AlarmDataGridView.Item(0, linecount - 1).Value = linecount
                AlarmDataGridView.Item(1, linecount - 1).Value = alval(linecount, 1)
                AlarmDataGridView.Item(2, linecount - 1).Value = alval(linecount, 2)
                AlarmDataGridView.Item(3, linecount - 1).Value = alval(linecount, 3)
                AlarmDataGridView.Item(4, linecount - 1).Value = alval(linecount, 4)


                ' On these models a line has one more field after column 3, which is skipped, then
                ' two message fields, the second ending at ";". On both paths into label 500, a
                ' must already point at the comma after column 3.
                If type = "MM7100" Or ModelCodecb.Checked = True Then
                    StrTemp = StrTemp.Substring(a)
                    a = InStr(StrTemp, ",")
                    StrTemp = StrTemp.Substring(a)
                    a = InStr(StrTemp, ",")
                    alval(linecount, 5) = StrTemp.Substring(0, a - 1)
                    StrTemp = StrTemp.Substring(a)
                    a = InStr(StrTemp, ";")
                    alval(linecount, 6) = StrTemp.Substring(0, a - 1)

                    AlarmDataGridView.Item(5, linecount - 1).Value = alval(linecount, 5)
                    AlarmDataGridView.Item(6, linecount - 1).Value = alval(linecount, 6)

                End If

            Catch ex As Exception
                ' A line that failed before its grid row was added is not counted, so the rows
                ' after it stay in line.
                If AlarmDataGridView.Rows.Count - 1 < linecount Then linecount = linecount - 1
            End Try

            ' The buffer is cleared and the next line requested whether or not parsing succeeded,
            ' so one bad line does not stop the download.
            Str1 = ""
            StrTemp = ""


            recdat = 27
            str = Chr(&H3A) + Chr(&H37) + Chr(&H32)
            send1()   'REQEUST ALARM LINEUP


        End If

    End Sub

    ''' <summary>
    ''' Checks both entries, converts each to a four-character tenths string, and sends the upload
    ''' command followed by an optional "G", the high value, a comma and the low value.
    ''' </summary>
    Private Sub uloadm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uloadm.Click
        Dim mastvalh As Double, mastvall As Double
        Try
            ' A value that fails to convert stays 0, so a bad or empty box passes the order and
            ' range checks and is dealt with further down. If the high box fails, the low box is
            ' never read and also stays 0.
            mastvalh = CDbl(hmaster.Text)
            mastvall = CDbl(lmaster.Text)
        Catch ex As Exception

        End Try
        If mastvall > mastvalh Then
            MsgBox("Low alarm value is higher than high alarm value")

        Else
            Try
                mastvalh = CDbl(hmaster.Text)
                mastvall = CDbl(lmaster.Text)
            Catch ex As Exception

            End Try
            ' The range is -50.0 to 999.9, which after scaling by ten is -500 to 9999, so every
            ' formatted value below fits in four characters.
            If mastvall > 999.9 Or mastvall < -50.0 Or mastvalh > 999.9 Or mastvalh < -50.0 Then
                MsgBox("Alarm/s is/are higher than 999.9 deg C or less than -50.0 deg C")
            Else
                Dim a As Double, astring As String
                Dim b As String
                Dim str2 As String
                Dim Str7 As String = ""
                Dim Str8 As String = ""
                Try

                    ' An empty high box sends both fields empty, whatever the low box holds. The
                    ' message is then just the command, any "G" and a comma.
                    If hmaster.Text = "" Then
                        Str7 = ""
                        Str8 = ""
                        GoTo 1500

                    Else
                        ' The value is scaled by ten, floored with Int and padded to four
                        ' characters. For example, 25.5 gives "0255", 5 gives "0050", -5.0 gives
                        ' "-050", -0.5 gives "-005" and 0 gives "0000". Int rounds down, so 25.56
                        ' sends "0255" and -0.55 sends "-006".
                        a = CDbl(hmaster.Text)
                        a = a * 10.0
                        a = Int(a)
                        astring = CStr(a)
                        b = astring
                        If Len(astring) = 4 And astring.Substring(0, 1) = "-" Then _
                            b = "-" + astring.Substring(1)
                        If Len(astring) = 3 And astring.Substring(0, 1) = "-" Then _
                            b = "-0" + astring.Substring(1)
                        If Len(astring) = 3 And astring.Substring(0, 1) <> "-" Then _
                           b = "0" & astring
                        If Len(astring) = 2 And astring.Substring(0, 1) = "-" Then _
                            b = "-00" + astring.Substring(1)
                        If Len(astring) = 2 And astring.Substring(0, 1) <> "-" Then _
                            b = "00" & astring
                        If Len(astring) = 1 Then _
                            b = "000" & astring
                        Str7 = b
                        ' The low value goes through the same steps. A low box that is not a
                        ' number throws into the catch, and nothing is sent.
                        a = CDbl(lmaster.Text)
                        a = a * 10.0
                        a = Int(a)
                        astring = CStr(a)
                        b = astring
                        If Len(astring) = 4 And astring.Substring(0, 1) = "-" Then _
                            b = "-" + astring.Substring(1)
                        If Len(astring) = 3 And astring.Substring(0, 1) = "-" Then _
                            b = "-0" + astring.Substring(1)
                        If Len(astring) = 3 And astring.Substring(0, 1) <> "-" Then _
                            b = "0" & astring
                        If Len(astring) = 2 And astring.Substring(0, 1) = "-" Then _
                            b = "-00" + astring.Substring(1)
                        If Len(astring) = 2 And astring.Substring(0, 1) <> "-" Then _
                            b = "00" & astring
                        If Len(astring) = 1 Then _
                            b = "000" & astring
                        Str8 = b
                    End If
                Catch ex As Exception
                    ' A high value or a low value that is not a number is not sent.
                    MsgBox("Invalid Format")
                    Exit Sub
                End Try
1500:
                str2 = Str7

                str = Chr(&H3A) + Chr(&H36) + Chr(&H34)


                ' When g reads "G", as a download of a Legionella alarm leaves it, the marker goes
                ' in front of the high value.
                If g.Text = "G" Then
                    str = str + "G"
                End If


                str = str + str2

                str2 = Str8
                str = str + "," + str2

                ' recdat is set to 37 only on these models. Other models leave recdat as it was.
                If type = "MM7100" Or ModelCodecb.Checked = True Then
                    recdat = 37
                End If
                send1()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cuts the high-message box to 16 characters and writes the cut text back to the box even when
    ''' nothing is sent. The message is sent only when Str1 is exactly "2", and Str1 is cleared and
    ''' recdat set to 38 first.
    ''' </summary>
    Private Sub upload7()
        If mahmess.Text.Length > 16 Then
            mahmess.Text = mahmess.Text.Substring(0, 16)
        End If
        If Str1 = "2" Then
            ' hi alarm message update

            Dim str9 As String = mahmess.Text
            str = Chr(&H3A) + Chr(&H36) + Chr(&H38)
            str = str + str9
            Str1 = ""
            recdat = 38

            send1()

        End If
    End Sub

    ''' <summary>
    ''' Works like upload7 for the low message, gated on Str1 being "4", but leaves recdat
    ''' unchanged.
    ''' </summary>
    Private Sub upload8()
        If malmess.Text.Length > 16 Then
            malmess.Text = malmess.Text.Substring(0, 16)
        End If
        If Str1 = "4" Then
            ' low alarm message update

            Dim str10 As String = malmess.Text
            str = Chr(&H3A) + Chr(&H36) + Chr(&H39)

            str = str + str10
            Str1 = ""
            send1()

        End If
    End Sub

    ''' <summary>
    ''' Sends the same request as downloadal_Click, then clears both temperature boxes and StrTemp
    ''' and sets recdat 31.
    ''' </summary>
    Private Sub dloadm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dloadm.Click

        str = Chr(&H3A) + Chr(&H37) + Chr(&H33)
        send1()  ' REQUEST DOWNLOAD GLOBAL ALRMS

        hmaster.Text = ""
        lmaster.Text = ""
        StrTemp = ""
        recdat = 31

    End Sub

    ''' <summary>
    ''' Waits until the buffer holds a ";". It then reads the high and low values in tenths into the
    ''' global boxes, so "255" shows as 25.5, and on these models also the two messages. A parse
    ''' failure is swallowed, leaving the boxes filled only as far as parsing got.
    ''' </summary>
    Private Sub mdownload2()

        StrTemp = StrTemp + Str1



        If StrTemp.Contains(";") Then
            ' A "?" together with the terminator means no global alarm, so the message boxes and g
            ' are cleared.
            If StrTemp.Contains("?") Then
                MsgBox("There are no master alarms to download")
                mahmess.Text = ""
                malmess.Text = ""
                g.Text = ""
                Exit Sub

            End If
            Try

                Dim b As Integer, c As String, d As String


                b = InStr(StrTemp, ",")

                c = StrTemp.Substring(0, b - 1)

                ' "G" marks a global Legionella alarm, and g is cleared for any other. A bare "G"
                ' clears both temperature boxes, after b is moved past its empty low field.
                g.Text = ""
                If c.Substring(0, 1) = "G" Then
                    g.Text = "G"
                    c = c.Substring(1)
                    If c = "" Then
                        StrTemp = StrTemp.Substring(b)
                        b = InStr(StrTemp, ",")
                        GoTo 1001
                    End If

                End If
                ' For a normal reply, moves past the comma after the high value and takes the low
                ' value up to the next comma. b is left on that comma for the message parsing
                ' after label 1002.
                StrTemp = StrTemp.Substring(b)
                b = InStr(StrTemp, ",")
                d = StrTemp.Substring(0, b - 1)
                hmaster.Text = CStr(CDbl(c) / 10.0)
                lmaster.Text = CStr(CDbl(d) / 10.0)
                GoTo 1002
1001:
                lmaster.Text = ""
                hmaster.Text = ""

1002:
                ' Unlike an alarm line in downloadal3, no extra field sits between the low value
                ' and the messages here. One skip reaches the high message, and the low message
                ' ends at ";".
                If type = "MM7100" Or ModelCodecb.Checked = True Then


                    StrTemp = StrTemp.Substring(b)
                    b = InStr(StrTemp, ",")
                    mahmess.Text = StrTemp.Substring(0, b - 1)
                    StrTemp = StrTemp.Substring(b)
                    b = InStr(StrTemp, ";")
                    malmess.Text = StrTemp.Substring(0, b - 1)

                End If


            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Parses like mdownload2 and then reports what was set. Once the buffer holds a ";", it always
    ''' clears StrTemp and sends a further command with recdat 26, whether the reply was "?", parsed
    ''' cleanly or failed.
    ''' </summary>
    Private Sub mdownload3()

        Dim a As Integer, b As String, Glval As Boolean

        StrTemp = StrTemp + Str1


        If StrTemp.Contains(";") Then
            If StrTemp.Contains("?") Then


                MsgBox("There are no master alarms to download")
                mahmess.Text = ""
                malmess.Text = ""
                g.Text = ""
                str = Chr(&H3A) + Chr(&H34) + Chr(&H32)
                recdat = 26
                StrTemp = ""
                send1()

            Else

                Try

                    a = InStr(StrTemp, ",")

                    b = StrTemp.Substring(0, a - 1)

                    ' As in mdownload2: g follows the reply, and a bare "G" has its empty low field
                    ' stepped over.
                    g.Text = ""
                    If b.Substring(0, 1) = "G" Then
                        g.Text = "G"
                        ' Glval is a local that starts False on each call, so the Legionella
                        ' message appears only when this reply starts with "G".
                        Glval = True

                        b = b.Substring(1)
                        If b = "" Then
                            StrTemp = StrTemp.Substring(a)
                            a = InStr(StrTemp, ",")
                            GoTo 1001
                        End If
                    End If

                    StrTemp = StrTemp.Substring(a)

                    a = InStr(StrTemp, ",")
                    Dim c As String = StrTemp.Substring(0, a - 1)
                    hmaster.Text = CStr(CDbl(b) / 10.0)
                    lmaster.Text = CStr(CDbl(c) / 10.0)
                    GoTo 1002
1001:
                    lmaster.Text = ""
                    hmaster.Text = ""

1002:
                    If type = "MM7100" Or ModelCodecb.Checked = True Then


                        StrTemp = StrTemp.Substring(a)
                        a = InStr(StrTemp, ",")
                        mahmess.Text = StrTemp.Substring(0, a - 1)

                        StrTemp = StrTemp.Substring(a)
                        a = InStr(StrTemp, ";")
                        malmess.Text = StrTemp.Substring(0, a - 1)

                    End If
                Catch ex As Exception

                End Try

                ' The report is shown even if parsing threw. In that case it reads "Global Alarms
                ' set" unless the "G" had already been seen.
                If Glval = True Then
                    MsgBox("Global Legionella Alarm set")
                Else
                    MsgBox("Global Alarms set")
                End If

                str = Chr(&H3A) + Chr(&H34) + Chr(&H32)
                recdat = 26
                StrTemp = ""
                send1()
            End If

        End If

    End Sub


    ''' <summary>
    ''' Sends its command without changing recdat or StrTemp.
    ''' </summary>
    Private Sub delGlobal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles delGlobal.Click
        str = Chr(&H3A) + Chr(&H35) + Chr(&H33)
        send1()
    End Sub

    ''' <summary>
    ''' Sends the upload command with "G" and empty temperature fields. This is the bare-"G" form
    ''' that the download parsers read back as empty temperature boxes.
    ''' </summary>
    Private Sub uplegal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uplegal.Click
        Dim Str8 As String = "G"

        str = Chr(&H3A) + Chr(&H36) + Chr(&H34)

        str = str + Str8

        Str8 = ""
        str = str + "," + Str8
        If type = "MM7100" Or ModelCodecb.Checked = True Then
            recdat = 37
        End If
        send1()

    End Sub

    ''' <summary>
    ''' Connects to the instrument in the clicked row, taking the row from CurrentCellAddress.Y.
    ''' type from column 0 is the value the alarm parsers compare with "MM7100". Column 3 becomes
    ''' the address of both new device objects.
    ''' </summary>
    Private Sub InstDiscGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles InstDiscGrid.CellContentClick

        Me.Cursor = Windows.Forms.Cursors.WaitCursor

        AddIndex = InstDiscGrid.CurrentCellAddress.Y

        type = InstDiscGrid.Item(0, AddIndex).Value()


        Device = New wcl.wclBluetoothDevice
        Device.Address = (InstDiscGrid.Item(3, AddIndex).Value())

        Device3 = New wcl.wclBluetoothDevice
        Device3.Address = (InstDiscGrid.Item(3, AddIndex).Value())

        ' The two flags are set before disconnect runs, and the new connection is made after it,
        ' over USB or the other path depending on the usb checkbox.
        sect12 = True
        sect10 = True
        ' call disconnect
        disconnect()

        If usb.Checked = True Then

            usbConnect()

        Else
            Connect()
        End If

    End Sub

    Private Sub save1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save1.Click
        Dim a As String = ""

        ' An empty column 3 in row 0 counts as an empty list.
        If InstDiscGrid.Item(3, 0).Value = "" Then
            MsgBox("Nothing to save")


        Else
            SaveFileDialog3.Filter = "csv files (*.csv)|*.csv"
            If SaveFileDialog3.ShowDialog() <> DialogResult.OK Then Exit Sub

            For i = 0 To InstDiscGrid.Rows.Count - 2 Step 1

                ' Column order is type, columns 1 and 2, then address. openconfig2 reads the
                ' fields back in this order. The last grid row, the empty new-row entry, is
                ' left out.
                a = a + InstDiscGrid.Item(0, i).Value + "," + InstDiscGrid.Item(1, i).Value + "," + InstDiscGrid.Item(2, i).Value + "," + InstDiscGrid.Item(3, i).Value + vbCrLf


            Next

            If SaveFileDialog3.FileName <> "" Then
                ' PrintLine adds its own line end after text that already ends in CR LF, so the
                ' file ends with an empty line. openconfig2 stops on such short leftovers.
                FileOpen(1, SaveFileDialog3.FileName, OpenMode.Output)
                PrintLine(1, a)
                FileClose(1)
            End If


        End If

    End Sub

    Private Sub open1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles open1.Click
        Dim a As String

        OpenFileDialog3.Filter = "csv Files (*.csv)|*.csv"
        If OpenFileDialog3.ShowDialog() <> DialogResult.OK Then Exit Sub


        If OpenFileDialog3.FileName <> "" Then
            Try

                ' parsedata is cleared before the open, so if the open fails, openconfig2 still
                ' runs on an empty string and leaves the grid cleared.
                parsedata = ""
                FileOpen(1, OpenFileDialog3.FileName, OpenMode.Input)

                Do Until EOF(1)
                    a = LineInput(1)
                    ' Each line is stored with CR LF, the line end that openconfig2 searches for
                    ' in the fourth field.
                    parsedata = parsedata + a + vbCrLf
                Loop


            Catch ex As Exception

                MsgBox("Cannot open file")
            Finally
                FileClose(1)
            End Try
            openconfig2()

        End If

    End Sub
    ''' <summary>
    ''' Rebuilds InstDiscGrid from parsedata, one row per line, consuming parsedata as it goes. Each
    ''' row takes three comma-ended fields and one field ending at CR. The loop stops once five or
    ''' fewer characters remain, such as a trailing CR LF.
    ''' </summary>
    Private Sub openconfig2()
        Try

            ' a is a Short, so a position beyond 32767 throws on assignment. The empty catch then
            ' stops with only the rows added so far.
            Dim a As Short
            Dim b As Integer
            Dim c As String

            b = 1
            InstDiscGrid.Rows.Clear()
            Do While parsedata.Length > 5

                InstDiscGrid.Rows.Add()
                ' IndexOf gives -1 when there is no comma, which leaves the field empty, and
                ' Remove(0, 0) then removes nothing. A leading comma gives 0, an empty field, and
                ' Remove(0, 1) drops that comma.
                a = parsedata.IndexOf(",")
                c = ""
                If a > 0 Then
                    c = parsedata.Substring(0, a)
                End If
                InstDiscGrid.Item(0, b - 1).Value = c
                parsedata = parsedata.Remove(0, a + 1)
                c = ""
                a = parsedata.IndexOf(",")
                If a > 0 Then
                    c = parsedata.Substring(0, a)
                End If
                InstDiscGrid.Item(1, b - 1).Value = c
                parsedata = parsedata.Remove(0, a + 1)
                c = ""
                a = parsedata.IndexOf(",")
                If a > 0 Then
                    c = parsedata.Substring(0, a)
                End If
                InstDiscGrid.Item(2, b - 1).Value = c
                parsedata = parsedata.Remove(0, a + 1)
                c = ""
                a = parsedata.IndexOf(ControlChars.Cr)
                If a > 0 Then
                    c = parsedata.Substring(0, a)
                End If
                InstDiscGrid.Item(3, b - 1).Value = c
                If a > 0 Then
                    ' a + 2 removes the CR and the LF that open1_Click added.
                    parsedata = parsedata.Remove(0, a + 2)
                End If
                ' With no CR, or a CR at the very start, column 3 stays empty and parsedata is
                ' emptied, which ends the loop.
                If a < 1 Then
                    parsedata = ""
                End If
                b = b + 1


            Loop

        Catch ex As Exception

        End Try

    End Sub

    Private Sub MM7100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MM7100.Click
        ' Sends a plain AT command text rather than the three-character form used elsewhere, and
        ' sets recdat 19 afterwards.
        str = "AT+ZV DefaultLocalName TMEMM7100"
        send1()
        recdat = 19
    End Sub

    Private Sub Label17_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click

    End Sub

    Private Sub APIStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles APIStatus.Click

    End Sub

    Private Sub cbActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbActive.CheckedChanged
    End Sub

    Private Sub cbBluetooth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBluetooth.CheckedChanged

    End Sub

    Private Sub avaiablebluetooth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles avaiablebluetooth.Click

    End Sub

    Private Sub MainMessageBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMessageBox.TextChanged

    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged

    End Sub

    Private Sub DiscovTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub isn4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lvRadios_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvRadios.SelectedIndexChanged

        MainMessageBox.Text = "Now Select Discovery Tab to Select Instrument"


    End Sub

    Private Sub DataGridView3_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick

    End Sub


    Private Sub Datestr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Datestr.Click

    End Sub

    Private Sub timestr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timestr.Click

    End Sub

    ''' <summary>
    ''' Only shows the seven barcode controls. Nothing in this file hides them again.
    ''' </summary>
    Private Sub AlarmBarcodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmBarcodes.Click
        Label32.Show()
        Label33.Show()
        highlimit.Show()
        lowlimit.Show()
        prtalm.Show()
        prtdelal.Show()
        PRTLEGALARM.Show()

    End Sub
    Private Sub AlarmDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles AlarmDataGridView.CellContentClick

    End Sub

    ''' <summary>
    ''' Swaps the grid for the global alarm controls. Switchtoindivalarms_Click hides the same
    ''' twelve controls and shows the grid again, so the two lists must stay matched.
    ''' </summary>
    Private Sub GlobalAlarms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GlobalAlarms.Click

        AlarmDataGridView.Hide()
        LowAlLbl.Show()
        HiAlLbl.Show()
        hmaster.Show()
        lmaster.Show()
        glallowmess.Show()
        GlAlHiMess.Show()
        malmess.Show()
        mahmess.Show()
        uloadm.Show()
        dloadm.Show()
        delGlobal.Show()
        Switchtoindivalarms.Show()
    End Sub

    Private Sub Switchtoindivalarms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Switchtoindivalarms.Click
        AlarmDataGridView.Show()
        LowAlLbl.Hide()
        HiAlLbl.Hide()
        hmaster.Hide()
        lmaster.Hide()
        glallowmess.Hide()
        GlAlHiMess.Hide()
        malmess.Hide()
        mahmess.Hide()
        uloadm.Hide()
        dloadm.Hide()
        delGlobal.Hide()
        Switchtoindivalarms.Hide()

    End Sub


End Class
