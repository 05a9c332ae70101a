' Stand-in for the programmable DC power supply, for tests and tries.
' Data kept by the simulated device: numeric settings with MIN/MAX, stored programs and
' their rows (8-byte records plus a 4-byte checksum, as the control program builds them).

''' <summary>
''' One numeric item: a setpoint, limit, protection, mode or function setting. Its MIN/MAX
''' are the base values times Factor (0.5 in the Low voltage/current range, else 1).
''' </summary>
Public Class Setting
    Public ReadOnly Name As String
    ''' <summary>Digits after the point in replies; 0 = integer item (no decimal point).</summary>
    Public ReadOnly Decimals As Integer
    ''' <summary>"V"c or "I"c: MIN/MAX follow VOLT:RANG or CURR:RANG; " "c: fixed.</summary>
    Public ReadOnly RangeKind As Char
    Public BaseMin As Double
    Public BaseMax As Double
    Public Factor As Double = 1.0
    Public Value As Double

    Public Sub New(name As String, min As Double, max As Double, value As Double, decimals As Integer, rangeKind As Char)
        Me.Name = name
        BaseMin = min
        BaseMax = max
        Me.Value = value
        Me.Decimals = decimals
        Me.RangeKind = rangeKind
    End Sub

    Public ReadOnly Property Min As Double
        Get
            Return BaseMin * Factor
        End Get
    End Property

    Public ReadOnly Property Max As Double
        Get
            Return BaseMax * Factor
        End Get
    End Property

    ''' <summary>Stores v clamped into [Min, Max].</summary>
    Public Sub Assign(v As Double)
        Value = Math.Min(Max, Math.Max(Min, v))
    End Sub

    ''' <summary>Invariant text with this item's digits, never "-0.000".</summary>
    Public Function Format(v As Double) As String
        Dim r As Double = Math.Round(v, Decimals)
        If r = 0 Then r = 0.0
        Return r.ToString("F" & Decimals.ToString(CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
    End Function
End Class

''' <summary>One decoded program row.</summary>
Public Structure ProgramRow
    Public Const KindStep As Integer = 1
    Public Const KindSweep As Integer = 2
    Public Const KindOutOff As Integer = 3

    ''' <summary>Preset in device units (V, A, W or ohm).</summary>
    Public Preset As Double
    Public Seconds As Double
    ''' <summary>1 STEP, 2 SWEEP, 3 OUT OFF.</summary>
    Public Kind As Integer

    Public Sub New(preset As Double, seconds As Double, kind As Integer)
        Me.Preset = preset
        Me.Seconds = seconds
        Me.Kind = kind
    End Sub
End Structure

''' <summary>
''' A program in one slot: header fields and the body exactly as uploaded (N rows of 8 bytes,
''' then the checksum). Row: bytes 0-3 Int32 LE preset x scale, bytes 4-6 time x (100 or 1000)
''' as 24-bit LE, byte 7 the row kind.
''' </summary>
Public Class StoredProgram
    Public Mode As String = "CV"
    Public Cycle As Integer
    Public Name As String = ""
    Public Body As Byte() = New Byte() {}

    ''' <summary>"n,MM,cycle,name,size" as the download reply starts (name unquoted).</summary>
    Public Function Header(slot As Integer) As String
        Return String.Join(",", slot.ToString(CultureInfo.InvariantCulture), Mode,
                           Cycle.ToString(CultureInfo.InvariantCulture), Name,
                           Body.Length.ToString(CultureInfo.InvariantCulture))
    End Function

    Public ReadOnly Property RowCount As Integer
        Get
            Return If(Body.Length < 4, 0, (Body.Length - 4) \ 8)
        End Get
    End Property

    ''' <summary>Rows in device units: preset = raw / presetScale, seconds = raw / timeScale.</summary>
    Public Function Decode(presetScale As Double, timeScale As Double) As List(Of ProgramRow)
        Dim rows As New List(Of ProgramRow)
        For k As Integer = 0 To RowCount - 1
            Dim o As Integer = k * 8
            Dim rawTime As Integer = Body(o + 4) Or (CInt(Body(o + 5)) << 8) Or (CInt(Body(o + 6)) << 16)
            rows.Add(New ProgramRow(BitConverter.ToInt32(Body, o) / presetScale, rawTime / timeScale, Body(o + 7)))
        Next
        Return rows
    End Function

    ''' <summary>Sum mod 2^32 of the little-endian UInt32 words in data(0 .. count-1).</summary>
    Public Shared Function Checksum(data As Byte(), count As Integer) As UInteger
        Dim sum As ULong = 0
        For o As Integer = 0 To count - 4 Step 4
            sum = (sum + BitConverter.ToUInt32(data, o)) And &HFFFFFFFFUL
        Next
        Return CUInt(sum)
    End Function

    ''' <summary>True when the last 4 bytes equal the checksum of the words before them.</summary>
    Public Shared Function ChecksumOk(body As Byte()) As Boolean
        If body.Length < 4 OrElse body.Length Mod 4 <> 0 Then Return False
        Return Checksum(body, body.Length - 4) = BitConverter.ToUInt32(body, body.Length - 4)
    End Function

    ''' <summary>Builds a body with checksum, the way the control program does (for tests).</summary>
    Public Shared Function Encode(rows As IEnumerable(Of ProgramRow), presetScale As Double, timeScale As Double) As Byte()
        Dim list = rows.ToList()
        Dim body(list.Count * 8 + 3) As Byte
        For k As Integer = 0 To list.Count - 1
            BitConverter.GetBytes(CInt(Math.Round(list(k).Preset * presetScale))).CopyTo(body, k * 8)
            Dim t As Integer = CInt(Math.Round(list(k).Seconds * timeScale))
            body(k * 8 + 4) = CByte(t And &HFF)
            body(k * 8 + 5) = CByte((t >> 8) And &HFF)
            body(k * 8 + 6) = CByte((t >> 16) And &HFF)
            body(k * 8 + 7) = CByte(list(k).Kind)
        Next
        BitConverter.GetBytes(Checksum(body, list.Count * 8)).CopyTo(body, list.Count * 8)
        Return body
    End Function
End Class
