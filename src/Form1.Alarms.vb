' Manages a table of alarm rows, held both in AlarmDataGridView and in the 1-based alval array.
' Each row has a barcode, a high limit and a low limit in degrees C, a column 4 that may be "G",
' and two text fields of up to 16 characters. openal2 parses the text in alstr into both, and
' saveasal_Click writes the grid back in the same six-field CSV form. Before a check or upload,
' openal3 copies the grid into alval and alerrcheck sets alchkswt on any problem. An upload
' converts the limits to tenths text and sends them row by row through send1; the reply in Str1,
' the finished-row count in alcounter11 and the value in recdat decide each next step, and
' convertfrombar restores degree text at the end.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.IO.Ports


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Normalises the grid and snapshots it into alval. Rows.Count - 1 is taken as the row count,
    ''' so the last grid row is left out, and grid row i - 1 becomes alval row i. A Nothing cell
    ''' makes the late-bound Length call throw, and the empty Catch then skips the rest of that
    ''' row's cleanup, including column 6.
    ''' </summary>
    Private Sub openal3()
        Dim str2 As String
        For i = 1 To AlarmDataGridView.Rows.Count - 1
            Try
                If AlarmDataGridView.Item(5, i - 1).Value.length > 16 Then
                    AlarmDataGridView.Item(5, i - 1).Value = AlarmDataGridView.Item(5, i - 1).Value.substring(0, 16)
                End If
                str2 = AlarmDataGridView.Item(5, i - 1).Value
                str2 = str2.Replace(";", " ")
                str2 = str2.Replace(",", " ")
                AlarmDataGridView.Item(5, i - 1).Value = str2
                If AlarmDataGridView.Item(6, i - 1).Value.length > 16 Then
                    AlarmDataGridView.Item(6, i - 1).Value = AlarmDataGridView.Item(6, i - 1).Value.substring(0, 16)
                End If
                str2 = AlarmDataGridView.Item(6, i - 1).Value
                str2 = str2.Replace(";", " ")
                str2 = str2.Replace(",", " ")
                AlarmDataGridView.Item(6, i - 1).Value = str2

            Catch ex As Exception

            End Try
        Next

        ' Column 0 is not copied, and alval rows beyond the grid keep whatever they held before.
        For i = 1 To AlarmDataGridView.Rows.Count - 1
            alval(i, 1) = AlarmDataGridView.Item(1, i - 1).Value
            alval(i, 2) = AlarmDataGridView.Item(2, i - 1).Value
            alval(i, 3) = AlarmDataGridView.Item(3, i - 1).Value
            alval(i, 4) = AlarmDataGridView.Item(4, i - 1).Value
            alval(i, 5) = AlarmDataGridView.Item(5, i - 1).Value
            alval(i, 6) = AlarmDataGridView.Item(6, i - 1).Value
        Next
        ' alval now holds the grid's values in degrees, not converted ones.
        convswitch = False
    End Sub
    ''' <summary>
    ''' Rebuilds the grid and alval from alstr, one row per CR LF-terminated line, and empties
    ''' alstr. At most 1000 lines are read. A remainder of three characters or fewer ends the loop,
    ''' so a trailing blank line is dropped. alcounter10 ends up holding the number of rows read,
    ''' the count the conversion routines loop over.
    ''' </summary>
    Private Sub openal2()
        Dim t As Integer
        Dim str2, remaining As String
        Dim stf As Short

        Try

            ' An empty grid makes Item(0, 0) throw; the Catch ignores that because Rows.Clear
            ' follows anyway.
            If Not AlarmDataGridView.Item(0, 0).Value = "" Then
                For i = 1 To AlarmDataGridView.Rows.Count - 1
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
        AlarmDataGridView.Rows.Clear()
        alcounter10.Text = ""
        ' Indexes 1 to 1000 cover every row the loop below can fill, and column 0 is cleared too.
        For i = 1 To 1000
            For t = 0 To 6
                alval(i, t) = ""
            Next
        Next

        remaining = alstr
        alstr = ""


        t = 1
        Do While remaining.Length > 3 And t < 1001
            ' A line with fewer than five commas gets the missing ones before its CR LF, so its
            ' last fields read as empty.
            stf = remaining.IndexOf(ControlChars.Cr)
            ' For example, "A1,25,5" followed by CR LF splits into 3 fields, so 3 commas are
            ' inserted to give "A1,25,5,,,". Lines that already have six or more fields get none.
            If stf > 0 Then remaining = remaining.Insert(stf, New String(","c, Math.Max(0, 6 - remaining.Substring(0, stf).Split(","c).Length)))
            stf = remaining.IndexOf(",")
            str2 = ""
            ' Column 0 and alval(t, 0) carry the 1-based row number, and grid row t - 1 matches
            ' alval row t.
            alval(t, 0) = t
            AlarmDataGridView.Rows.Add()
            AlarmDataGridView.Item(0, t - 1).Value = t
            If stf > 0 Then str2 = remaining.Substring(0, stf)
            If stf > 0 Then AlarmDataGridView.Item(1, t - 1).Value = str2
            If stf > 0 Then alval(t, 1) = str2
            If stf > 0 Then remaining = remaining.Remove(0, stf + 1)

            ' Columns 2 to 4 are read without a check; the commas added above keep a short line
            ' from making Substring throw.
            stf = remaining.IndexOf(",")
            str2 = ""
            str2 = remaining.Substring(0, stf)
            alval(t, 2) = str2
            AlarmDataGridView.Item(2, t - 1).Value = str2
            remaining = remaining.Remove(0, stf + 1)

            stf = remaining.IndexOf(",")
            str2 = remaining.Substring(0, stf)
            alval(t, 3) = str2
            AlarmDataGridView.Item(3, t - 1).Value = str2
            remaining = remaining.Remove(0, stf + 1)

            stf = remaining.IndexOf(",")
            str2 = remaining.Substring(0, stf)
            alval(t, 4) = str2
            AlarmDataGridView.Item(4, t - 1).Value = str2
            remaining = remaining.Remove(0, stf + 1)

            stf = remaining.IndexOf(",")
            If stf >= 0 Then str2 = remaining.Substring(0, stf)
            If stf >= 0 Then alval(t, 5) = str2
            If stf >= 0 Then AlarmDataGridView.Item(5, t - 1).Value = str2
            If stf >= 0 Then remaining = remaining.Remove(0, stf + 1)
            ' Field 6 runs up to the CR. Adding 2 to stf removes the CR and the LF after it, so
            ' the next line starts at the front of remaining.
            stf = remaining.IndexOf(ControlChars.Cr)
            If stf >= 0 Then str2 = remaining.Substring(0, stf)
            If stf >= 0 Then alval(t, 6) = str2
            If stf >= 0 Then AlarmDataGridView.Item(6, t - 1).Value = str2
            If stf >= 0 Then remaining = remaining.Remove(0, stf + 2)
            t = t + 1
        Loop
        ' t was incremented once past the last row read, hence t - 1.
        alcounter10.Text = t - 1
    End Sub


    ''' <summary>
    ''' Besides the grid, this resets alval, the counters and message labels, and convswitch, since
    ''' alval no longer holds tenths.
    ''' </summary>
    Private Sub clalm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clalm.Click
        'Clear alarms in the datagridview
        Dim r As Integer

        Try
            If Not AlarmDataGridView.Item(0, 0).Value = "" Then
                For i = 1 To AlarmDataGridView.Rows.Count - 1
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
        AlarmDataGridView.Rows.Clear()
        For i = 1 To 1000
            For r = 0 To 6
                alval(i, r) = ""
            Next
        Next
        alcounter10.Text = ""
        alcounter11.Text = ""
        hmaster.Text = ""
        lmaster.Text = ""
        mahmess.Text = ""
        malmess.Text = ""
        g.Text = ""
        convswitch = False

    End Sub

    ''' <summary>
    ''' Writes the grid in the format openal2 reads: six comma-separated fields per row, each row
    ''' ending in CR LF, with the row-number column left out. The text columns are trimmed and
    ''' stripped first, so that each row keeps exactly six fields.
    ''' </summary>
    Private Sub saveasal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveasal.Click
        SaveFileDialog3.Filter = "csv files (*.csv)|*.csv"
        If SaveFileDialog3.ShowDialog() <> DialogResult.OK Then Exit Sub
        'Open File Dialog and get filename
        If SaveFileDialog3.FileName <> "" Then

            ' alstr, the same buffer openal2 parses, is reused to build the file text and keeps it
            ' afterwards.
            alstr = ""
            For i = 1 To AlarmDataGridView.Rows.Count - 1
                Try

                    Dim cellText As String
                    cellText = AlarmDataGridView.Item(5, i - 1).Value
                    If cellText.Length > 16 Then

                        cellText = cellText.Substring(0, 16)
                    End If
                    cellText = cellText.Replace(",", " ")
                    cellText = cellText.Replace(";", " ")
                    AlarmDataGridView.Item(5, i - 1).Value = cellText

                Catch ex As Exception

                End Try
                Try

                    Dim cellText As String
                    cellText = AlarmDataGridView.Item(6, i - 1).Value
                    If cellText.Length > 16 Then

                        cellText = cellText.Substring(0, 16)
                    End If
                    cellText = cellText.Replace(",", " ")
                    cellText = cellText.Replace(";", " ")
                    AlarmDataGridView.Item(6, i - 1).Value = cellText


                Catch ex As Exception

                End Try
            Next

            For i = 1 To AlarmDataGridView.Rows.Count - 1
                alstr = alstr + AlarmDataGridView.Item(1, i - 1).Value + "," + AlarmDataGridView.Item(2, i - 1).Value + "," + AlarmDataGridView.Item(3, i - 1).Value + "," + AlarmDataGridView.Item(4, i - 1).Value + "," + AlarmDataGridView.Item(5, i - 1).Value + "," + AlarmDataGridView.Item(6, i - 1).Value + vbCrLf

            Next
            ' PrintLine adds its own line end after the text, which ends in vbCrLf already.
            ' openal2's length test stops on that two-character tail.
            FileOpen(1, SaveFileDialog3.FileName, OpenMode.Output)
            PrintLine(1, alstr)
            FileClose(1)
        End If
    End Sub
    ''' <summary>
    ''' Validates the alval snapshot that openal3 makes, so openal3 must run first. Each problem
    ''' gets its own message box and sets alchkswt, which callers read to abort.
    ''' </summary>
    Private Sub alerrcheck()
        Dim t As Integer
        Dim row As Integer
        Dim line1 As String, line2 As String
        Dim value1 As Double, value2 As Double

        alchkswt = False
        ' alcounter10 is rewritten from the grid because later upload and conversion steps read
        ' the row count from it.
        alcounter10.Text = AlarmDataGridView.Rows.Count - 1

        Dim noal As Integer = alcounter10.Text

        ' Every pair of rows is compared, so three rows with the same barcode give three messages,
        ' for rows 1-2, 1-3 and 2-3.
        For row = 1 To noal - 1
            Dim al As String
            al = alval(row, 1)
            For t = row + 1 To noal
                If al = alval(t, 1) Then
                    ' line1 and line2 are strings, so the row numbers can be joined into the
                    ' message with +.
                    line1 = row
                    line2 = t
                    MsgBox("Lines " + line1 + " and " + line2 + " have same barcode")
                    alchkswt = True
                End If
            Next
        Next
        For row = 1 To noal
            Try

                ' Column 2 is the high limit and column 3 the low; converting empty or non-numeric
                ' text to Double throws.
                value1 = alval(row, 2)
                value2 = alval(row, 3)
            Catch ex As Exception
                ' A limit that is not a number is a fault, unless both are empty, as in a bare
                ' Legionella row. Either way the row is checked below as 0 and 0, not with the
                ' previous row's values.
                value1 = 0
                value2 = 0
                ' & binds tighter than <>, so the joined text of both cells is tested, and only
                ' two empty cells pass silently.
                If alval(row, 2) & alval(row, 3) <> "" Then
                    line1 = row
                    MsgBox("In line " + line1 + " Invalid Format")
                    alchkswt = True
                End If
            End Try
            ' Equal limits pass. A high of 5 with a low of 8 is reported.
            If value2 > value1 Then
                line1 = row
                MsgBox("In line " + line1 + " Low alarm value is higher than high alarm value")
                alchkswt = True
            End If

        Next

        For row = 1 To noal
            Try
                value1 = alval(row, 2)
                value2 = alval(row, 3)
            Catch ex As Exception
                value1 = 0
                value2 = 0
            End Try
            ' Both limits must lie from -50 to 999.9, so 1000 or -50.1 is reported. These bounds
            ' keep the tenths form in converttobar to four characters, from "-500" up to "9999".
            If value2 > 999.9 Or value2 < -50 Or value1 > 999.9 Or value1 < -50 Then
                line1 = row
                MsgBox("Error/s in line " + line1 + ".  Alarm/s is/are higher than 999.9 deg C or less than -50.0 deg C")
                alchkswt = True
            End If

        Next

        For row = 1 To noal
            Try

            Catch ex As Exception

            End Try

        Next
    End Sub


    ''' <summary>
    ''' An empty first barcode cell is taken as no alarms; a Nothing cell also compares equal to ""
    ''' in Visual Basic.
    ''' </summary>
    Private Sub Check_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check.Click
        If AlarmDataGridView.Item(1, 0).Value = "" Then
            MsgBox("No alarms to check")
            Exit Sub
        End If
        openal3()
        alerrcheck()

    End Sub
    ''' <summary>
    ''' Rewrites each row's limits as tenths of a degree in fixed-width text: a non-negative value
    ''' becomes four digits, a negative one a minus and three digits. convswitch is set True first
    ''' to mark alval as holding tenths. Rows with an empty high limit are skipped, and any
    ''' exception ends the loop, leaving the later rows as they were. Int rounds toward minus
    ''' infinity, so -0.55 becomes -6 tenths, not -5.
    ''' </summary>
    Private Sub converttobar()
        convswitch = True
        Try

            ' alcounter10 must already hold the row count, as set by alerrcheck or openal2.
            Dim noal As Integer = alcounter10.Text

            For i = 1 To noal
                If alval(i, 2) = "" Then
                    Continue For
                End If
                Dim al1 As Double = alval(i, 2)
                al1 = al1 * 10
                al1 = Int(al1)
                Dim al2 As String = CStr(al1)
                Dim s As String = al2
                ' This local alstr hides the form's alstr, so the file-text buffer is not touched.
                Dim alstr As String

                ' Non-negative cases traced: 25.5 gives "255" and then "0255", 3 gives "30" and
                ' then "0030", 0 gives "0000", and 100 gives "1000" unchanged.
                If Len(al2) = 4 And al2.Substring(0, 1) = "-" Then
                    s = "-0" + al2.Substring(1)
                End If

                If Len(al2) = 3 And al2.Substring(0, 1) = "-" Then
                    s = "-" + al2.Substring(1)
                End If
                If Len(al2) = 3 And al2.Substring(0, 1) <> "-" Then
                    s = "0" + al2
                End If

                If Len(al2) = 2 And al2.Substring(0, 1) = "-" Then
                    s = "-0" + al2.Substring(1)
                End If
                If Len(al2) = 2 And al2.Substring(0, 1) <> "-" Then
                    alstr = "00" + al2
                    s = alstr
                End If
                If Len(al2) = 1 Then
                    alstr = "000" + al2
                    s = alstr
                End If
                ' -5 gives "-50", which is kept by the length-3 branch above and becomes "-050"
                ' here. -0.5 gives "-5", then "-05", then "-005".
                If Len(s) = 3 And s.Substring(0, 1) = "-" Then
                    s = "-0" + s.Substring(1, 2)
                End If
                ' -12.5 gives "-125", which the length-4 branch padded to "-0125"; here it is cut
                ' back to "-125".
                If Len(s) = 5 And s.Substring(0, 1) = "-" Then

                    s = s.Substring(0, 1) + s.Substring(2)

                End If
                alval(i, 2) = s
                ' alerrcheck has already rejected any row with only one limit filled, so on the
                ' upload path a non-empty high limit means a numeric low limit here.
                al1 = alval(i, 3)
                al1 = al1 * 10
                al1 = Int(al1)
                al2 = CStr(al1)
                s = al2

                If Len(al2) = 4 And al2.Substring(0, 1) = "-" Then
                    s = "-0" + al2.Substring(1)
                End If

                If Len(al2) = 3 And al2.Substring(0, 1) = "-" Then
                    s = "-" + al2.Substring(1)
                End If
                If Len(al2) = 3 And al2.Substring(0, 1) <> "-" Then
                    s = "0" + al2
                End If

                If Len(al2) = 2 And al2.Substring(0, 1) = "-" Then
                    s = "-0" + al2.Substring(1)
                End If
                If Len(al2) = 2 And al2.Substring(0, 1) <> "-" Then
                    alstr = "00" + al2
                    s = alstr
                End If

                If Len(al2) = 1 Then
                    alstr = "000" + al2
                    s = alstr
                End If

                If Len(s) = 3 And s.Substring(0, 1) = "-" Then
                    s = "-0" + s.Substring(1, 2)
                End If
                If Len(s) = 5 And s.Substring(0, 1) = "-" Then

                    s = s.Substring(0, 1) + s.Substring(2)

                End If

                alval(i, 3) = s
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Turns tenths text back into degree text by dividing by 10, so "0255" becomes "25.5" and
    ''' "-050" becomes "-5". The original spelling is not restored: "25.0" comes back as "25". This
    ''' routine clears convswitch and, like converttobar, stops at the first failure.
    ''' </summary>
    Private Sub convertfrombar()
        convswitch = False
        Try
            Dim noal As Integer = alcounter10.Text
            For i = 1 To noal
                If alval(i, 2) = "" Then
                    Continue For
                End If
                Dim al1 As Double = alval(i, 2)
                al1 = al1 / 10
                Dim al2 As String = CStr(al1)
                alval(i, 2) = al2
                al1 = alval(i, 3)
                al1 = al1 / 10
                al2 = CStr(al1)
                alval(i, 3) = al2
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Starts an upload with a fresh snapshot and check, converts the limits, and sends the first
    ''' barcode with command :61. alcounter11, the count of finished rows, starts at 0. Firstupal
    ''' makes uploadal2 send row 1's limits when reply "3" arrives.
    ''' </summary>
    Private Sub uploadal4()
        MainMessageBox.Text = "Ready"
        openal3()
        alerrcheck()
        If alchkswt = True Then
            MsgBox("Errors in list. Make corrections then try again")
            Exit Sub
        End If
        ' openal3 has just cleared convswitch, so this conversion always runs.
        If convswitch = False Then
            converttobar()
        End If
        Dim firstCode As String = alval(1, 1)

        str = ":61" + firstCode
        send1()
        recdat = 23
        Firstupal = True
        alcounter11.Text = 0

        MainMessageBox.Text = "Uploading alarm values"

    End Sub
    ''' <summary>
    ''' Only the first command goes out here. If the user answers Yes, :51 is sent and recdat is set
    ''' to 32; if No, clearbuff sends :65 and sets recdat to 28. No conversion happens yet;
    ''' uploadal4 takes its own snapshot and check when it runs.
    ''' </summary>
    Private Sub uploadal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uploadal.Click
        Dim r As MsgBoxResult
        If AlarmDataGridView.Item(1, 0).Value = "" Then
            MsgBox("No alarms to upload")
            Exit Sub
        End If

        openal3()
        alerrcheck()
        If alchkswt = True Then
            MsgBox(" Fix errors before attempting to upload alarms")
            Exit Sub
        End If

        r = MsgBox("Do you want to clear alarms in  memory before upload?", MsgBoxStyle.YesNo)
        If r = MsgBoxResult.Yes Then
            str = ":51"
            send1()

            MainMessageBox.Text = "Clearing Alarms- Please wait"
            recdat = 32
        Else
            clearbuff()
        End If

    End Sub
    ''' <summary>
    ''' Sends :65 and sets recdat to 28. clearbuff2 does exactly the same.
    ''' </summary>
    Private Sub clearbuff()
        str = ":65"
        send1()


        recdat = 28

    End Sub

    Private Sub clearbuff2()
        str = ":65"
        send1()

        recdat = 28

    End Sub

    ''' <summary>
    ''' Handles each reply in Str1 during the barcode and limits sequence. alcounter11 counts
    ''' finished rows and alcounter10 holds the total. Both are label texts that Visual Basic
    ''' converts implicitly, so "4" + 1 gives 5.
    ''' </summary>
    Private Sub uploadal2()
        alcounter10.Text = AlarmDataGridView.Rows.Count - 1

        Dim noal As Integer = alcounter10.Text


        ' Reply "1" ends the upload at the 300-alarm limit, with the values turned back to degrees.
        If Str1 = "1" Then
            If convswitch Then
                convertfrombar()
            End If
            MsgBox("The Alarms limit has been reached (300 Alarms)")
            MainMessageBox.Text = "Ready"
            Str1 = ""
            Exit Sub
        End If

        ' Command :63 carries an optional G, then the high and low tenths. For example, high 25.5
        ' and low 5 with G in column 4 give ":63G0255,0050". Later rows' limits are sent by
        ' uploadal3.
        If Firstupal And Str1 = "3" Then
            Str1 = ""
            Dim stralarm As String
            stralarm = alval(1, 2)


            If alval(1, 4) = "G" Then
                str = ":63" + "G"
            Else
                str = ":63"
            End If
            str = str + stralarm
            stralarm = alval(1, 3)
            str = str + "," + stralarm
            Firstupal = False
            send1()


            ' The MM7100 type, or a checked ModelCodecb, selects recdat 34 instead of 23.
            If type = "MM7100" Or ModelCodecb.Checked = True Then
                recdat = 34
            Else
                recdat = 23
            End If

        End If
        ' Each reply "2" raises the finished count. At the total, the limits go back to degrees
        ' and the sequence ends; otherwise the next row's barcode goes out with :62. With 3 rows,
        ' the first "2" makes the count 1 and sends row 2's barcode.
        If Str1 = "2" Then
            alcounter11.Text = alcounter11.Text + 1
            ' This compares label texts, such as "3" = "3"; alcounter10 was refreshed from the
            ' grid at the top.
            If alcounter10.Text = alcounter11.Text Then

                If convswitch Then
                    convertfrombar()
                End If
                MainMessageBox.Text = "Ready"
                Exit Sub
            End If

            If alcounter11.Text < noal Then
                i = alcounter11.Text
                Dim alstr As String
                alstr = alval(i + 1, 1)
                str = ":62" + alstr
                ' Str1 is emptied before the "5" test below, so one reply advances the count at
                ' most once.
                Str1 = ""
                recdat = 24
                send1()
            End If
        End If
        ' For the MM7100 type, reply "5" advances exactly like "2".
        If (Str1 = "5" And type = "MM7100") Then
            alcounter11.Text = alcounter11.Text + 1
            If alcounter10.Text = alcounter11.Text Then

                If convswitch Then
                    convertfrombar()
                End If
                MainMessageBox.Text = "Ready"
                Exit Sub
            End If

            If alcounter11.Text < noal Then
                i = alcounter11.Text
                Dim alstr As String
                alstr = alval(i + 1, 1)
                str = ":62" + alstr
                Str1 = ""
                recdat = 24
                send1()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the :63 limits for row alcounter11 + 1, the row after those finished, in the same form
    ''' uploadal2 uses for row 1.
    ''' </summary>
    Private Sub uploadal3()
        If Str1 = "3" Then
            i = alcounter11.Text
            Dim alstr As String

            alstr = alval(i + 1, 2)

            If alval(i + 1, 4) = "G" Then
                str = ":63" + "G"
            Else
                str = ":63"
            End If
            str = str + alstr
            alstr = alval(i + 1, 3)
            str = str + "," + alstr
            Str1 = ""
            If type = "MM7100" Or ModelCodecb.Checked = True Then
                recdat = 34
            Else
                recdat = 23
            End If

            send1()
        End If
    End Sub

    ''' <summary>
    ''' Sends the current row's column 5 text with :66 and sets recdat to 35.
    ''' </summary>
    Private Sub uploadal5()
        If Str1 = "2" Then
            i = alcounter11.Text
            Dim alstr As String

            alstr = alval(i + 1, 5)

            str = ":66" + alstr
            Str1 = ""


            recdat = 35

            send1()
        End If


    End Sub

    ''' <summary>
    ''' Sends the current row's column 6 text with :67 and sets recdat back to 23, the value also
    ''' set after the limits step on other models.
    ''' </summary>
    Private Sub uploadal6()
        Dim alstr As String
        If Str1 = "4" Then
            i = alcounter11.Text

            alstr = alval(i + 1, 6)

            str = ":67" + alstr
            Str1 = ""

            recdat = 23

            send1()
        End If

    End Sub


    ''' <summary>
    ''' After the user confirms, sends :52 and sets recdat to 29 while the alarm memory is cleared.
    ''' </summary>
    Private Sub clearalarms3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearalarms3.Click
        Dim r As MsgBoxResult
        r = MsgBox("Do you want to clear alarm memory?", MsgBoxStyle.YesNo)
        If r = MsgBoxResult.Yes Then
            MainMessageBox.Text = "Clearing Alarms- Please wait"
            str = ":52"
            send1()
            recdat = 29

        End If

    End Sub


    ''' <summary>
    ''' The usb check box chooses usbConnect; otherwise Connect is used.
    ''' </summary>
    Private Sub clientconnect4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If usb.Checked = True Then
            usbConnect()

        Else
            Connect()
        End If

    End Sub
    Private Sub clientdisconnect4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        disconnect()
    End Sub

End Class
