' Stands in, on machines that have no such device, for the Bluetooth barcode printer that
' ThermoBarScan's printbarcode sends ESC/POS to (GS H 1, GS w 2, GS k 4 <text> NUL, each followed
' by CR LF). It never answers; it logs each command it takes and "print <text>" per barcode.

Friend Class Printer

    Private Const GS As Byte = &H1D
    Private ReadOnly note As Action(Of String)
    Private ReadOnly pending As New List(Of Byte)()

    Public Sub New(note As Action(Of String))
        Me.note = note
    End Sub

    Private Shared Function Text(bytes As List(Of Byte), start As Integer, count As Integer) As String
        Return Encoding.GetEncoding(28591).GetString(bytes.ToArray(), start, count)
    End Function

    ''' <summary>Takes the next bytes from the link and logs every whole command among them.</summary>
    Public Sub Feed(buffer As Byte(), count As Integer)
        For i As Integer = 0 To count - 1
            pending.Add(buffer(i))
        Next
        Do
            Dim used As Integer = TakeOne()
            If used = 0 Then Exit Do
            pending.RemoveRange(0, used)
        Loop
    End Sub

    ''' <summary>
    ''' Logs the command at the front of the buffer and returns how many bytes it used, or 0 when it
    ''' is not complete yet. Bytes outside a GS command are plain text lines, logged as received.
    ''' </summary>
    Private Function TakeOne() As Integer
        If pending.Count = 0 Then Return 0
        If pending(0) <> GS Then
            Dim gsAt As Integer = pending.IndexOf(GS)
            Dim lfAt As Integer = pending.IndexOf(10)
            Dim ends As Integer = If(gsAt < 0, lfAt + 1, If(lfAt < 0, gsAt, Math.Min(lfAt + 1, gsAt)))
            If ends <= 0 Then Return 0
            Dim line As String = Text(pending, 0, ends).Trim(ChrW(13), ChrW(10))
            If line <> "" Then note("< " & StandIn.Shown(line))
            Return ends
        End If

        If pending.Count < 3 Then Return 0
        Dim kind As Char = ChrW(pending(1))
        Select Case kind
            Case "H"c, "w"c, "h"c, "f"c
                ' One-byte settings: text position, module width, height, font.
                note(String.Format("< GS {0} {1}", kind, pending(2)))
                Return 3
            Case "k"c
                Dim m As Integer = pending(2)
                If m <= 6 Then
                    ' Data ended by NUL.
                    Dim nul As Integer = pending.IndexOf(0, 3)
                    If nul < 0 Then Return 0
                    Printed(m, Text(pending, 3, nul - 3))
                    Return nul + 1
                End If
                ' Data preceded by its length.
                If pending.Count < 4 Then Return 0
                Dim n As Integer = pending(3)
                If pending.Count < 4 + n Then Return 0
                Printed(m, Text(pending, 4, n))
                Return 4 + n
            Case Else
                note(String.Format("! unknown GS \x{0:X2}", pending(1)))
                Return 2
        End Select
    End Function

    Private Sub Printed(m As Integer, barcode As String)
        note(String.Format("< GS k {0} {1}", m, StandIn.Shown(barcode)))
        note("print " & StandIn.Shown(barcode))
    End Sub

End Class
