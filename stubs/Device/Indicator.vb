''' <summary>
''' Stand-in for one SWIFT weighing indicator, the device SWIFT PC talks to over its serial line.
''' It answers, on its end of a pseudo-terminal, what the program's callers send: Modbus RTU as
''' slave 113 (and 114 in the online view), the indicator's framed remote protocol (F3 ... F3,
''' RemoteFunctions.vb) and the bootloader protocol of FormBootLoader.vb, with a register store and
''' a flash image behind them. Requests are taken as bursts: bytes are gathered until 10 ms pass
''' without any, then every frame found in the burst is answered in order.
''' </summary>
Public Class Indicator

    ''' <summary>Modbus holding registers (parameters, commands 1000-1003, station name 8999..).</summary>
    Public Holding(9999) As UShort
    ''' <summary>Modbus input registers (weight 9/10, status 15, online view 22-28, versions...).</summary>
    Public Input(9999) As UShort
    ''' <summary>Flash image the bootloader writes (512 KB; GD addresses from &amp;H8000000).</summary>
    Public Flash(524287) As Byte
    ''' <summary>Hardware id the bootloader reports: "AV00" Kinetis (pseudo-binary frames only) or
    ''' "AV10" GigaDevice (plain frames only).</summary>
    Public Property Chip As String = "AV00"
    Public Pin As String = "1234"
    Public Snr As Integer = 12345678
    Public BusAddress As Integer = 1
    ''' <summary>ADC count of the load cell; the weight is (Raw - zero) * span / 10^7.</summary>
    Public Raw As Integer
    ''' <summary>Answers Modbus only while True; "C"+PIN sets it, a reset clears it.</summary>
    Public Remote As Boolean
    ''' <summary>Online view (slave 114): entered with 1001 = &amp;H5B5A and command 127.</summary>
    Public Online As Boolean
    ''' <summary>Bootloader mode: entered with "BL"CR, left with "S" or a reset.</summary>
    Public BootMode As Boolean
    ''' <summary>Bootloader installed ("I" reports it), set by "G".</summary>
    Public BootRunning As Boolean
    ''' <summary>Still at work: a command written to 1000 gets exception 6 (busy) and the
    ''' bootloader's "W" a NAK. Reset clears it.</summary>
    Public Busy As Boolean

    Private Const Version As String = "1.0070.0"
    Private PinOk As Boolean
    Private ZeroKey, Tare As Integer
    Private WriteAddr, LastAddr, SumStart As Long
    Private LastSeq As Integer
    Private Writing As Boolean
    Private Port, Entrada As FileStream
    Private ReadOnly Pending As New List(Of Byte)
    Private LastRx As Integer

    Public Sub New()
        Reset()
    End Sub

    ''' <summary>Restores the initial registers, flash (erased) and state.</summary>
    Public Sub Reset()
        SyncLock Me
            Array.Clear(Holding, 0, Holding.Length)
            Array.Clear(Input, 0, Input.Length)
            For i = 0 To Flash.Length - 1 : Flash(i) = &HFF : Next
            ' Parameters: the defaults in the controls' Tags (field 5), combos by index.
            Put(Holding, 1039, 1, 0, 5, 0, 4)          ' RS485
            Put(Holding, 1049, 3, 0, 2, 0, 4)          ' RS232
            Put32(Holding, 1064, 6000) : Put(Holding, 1066, 1099, 5461)   ' analog output
            Put32(Holding, 1199, 10000) : Put(Holding, 1201, 1, 1, 1)   ' capacity, division, DP, zero tracking
            Put(Holding, 1220, 1) : Put(Holding, 1225, 1, 1, 6)
            Put32(Holding, 1239, 100000) : Put32(Holding, 1241, 10000000)   ' zero and span
            Put32(Holding, 1243, 30000) : Put32(Holding, 1245, 30000)
            Put32(Holding, 1259, 10000) : Put(Holding, 1261, 1, 20000)   ' theoretical: capacity, cells, mV/V x 10^4
            Put32(Holding, 1405, 100) : Put32(Holding, 1407, 50)
            Put(Holding, 1423, 5) : Put(Holding, 1437, 5) : Put(Holding, 1440, 1) : Put(Holding, 1460, 5)
            Put(Holding, 1462, 20) : Put(Holding, 1478, 50, 100) : Put(Holding, 2999, 1)
            Dim name = "indicator-1"   ' PROFINET station name, 2 chars a register, low byte first
            For i = 0 To name.Length - 1
                Holding(8999 + i \ 2) = Holding(8999 + i \ 2) Or CUShort(Asc(name(i)) << (8 * (i Mod 2)))
            Next
            For i = 0 To 3
                Input(29 + i) = CUShort(Asc(Version(2 * i)) * 256 + Asc(Version(2 * i + 1)))
            Next
            Put32(Input, 33, Snr)
            Input(35) = 5                 ' calibration counter
            Input(999) = 11               ' protection: writable, CAL switch open, seal button allowed
            Put(Input, 1000, 264, &H108)  ' parameter version; hardware: PROFINET, fourth output
            Raw = 101234
            Remote = False : Online = False : BootMode = False : BootRunning = False : Busy = False
            PinOk = False : ZeroKey = 0 : Tare = 0 : Writing = False
        End SyncLock
    End Sub

    ''' <summary>Opens the pty path and serves it on background threads.</summary>
    Public Sub Start(ptyPath As String)
        ' One stream each way: a FileStream read on one thread while written on another can send a
        ' reply twice.
        Entrada = New FileStream(ptyPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        Port = New FileStream(ptyPath, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim reader As New Thread(AddressOf ReadLoop) With {.IsBackground = True}
        Dim worker As New Thread(AddressOf WorkLoop) With {.IsBackground = True}
        reader.Start()
        worker.Start()
    End Sub

    Private Sub ReadLoop()
        Dim buf(4095) As Byte
        Do
            Dim n As Integer
            Try
                n = Entrada.Read(buf, 0, buf.Length)
            Catch ex As IOException
                n = 0
            End Try
            If n <= 0 Then Thread.Sleep(10) : Continue Do
            SyncLock Pending
                Pending.AddRange(buf.Take(n))
                LastRx = Environment.TickCount
            End SyncLock
        Loop
    End Sub

    Private Sub WorkLoop()
        Do
            Thread.Sleep(2)
            Dim burst() As Byte = Nothing
            SyncLock Pending
                If Pending.Count > 0 AndAlso Environment.TickCount - LastRx >= 10 Then
                    burst = Pending.ToArray()
                    Pending.Clear()
                End If
            End SyncLock
            If burst IsNot Nothing Then Serve(burst)
        Loop
    End Sub

    ''' <summary>Answers every frame in the burst; bytes that start none are skipped.</summary>
    Private Sub Serve(b() As Byte)
        SyncLock Me
            Dim p = 0
            Do While p < b.Length
                Dim used = 1, r() As Byte = Nothing, q As Integer
                If At(b, p, &H71, &HF0, &H2A, &H2A) Then
                    ' SendKey: 15-byte preamble, then PIN (4 chars) and the command. No reply.
                    used = Math.Min(30, b.Length - p)
                    If used = 30 AndAlso b(p + 19) = &H58 Then Online = False : Remote = False : BootMode = False : PinOk = False
                ElseIf (b(p) = 113 Or b(p) = 114) AndAlso ModbusLength(b, p) > 0 Then
                    used = ModbusLength(b, p)
                    r = Modbus(Slice(b, p, used))
                ElseIf At(b, p, 1, &H53) Or At(b, p, 1, &H41) Then
                    q = Array.IndexOf(b, CByte(&HF3), p)
                    If q > 0 Then used = q - p + 1 : r = Framed(Slice(b, p, used))
                ElseIf b(p) = 2 AndAlso BootLength(b, p) > 0 Then
                    used = BootLength(b, p)
                    r = Boot(Slice(b, p, used), False)
                ElseIf b(p) = &H82 Then
                    q = Array.IndexOf(b, CByte(&H8D), p)
                    Dim f = If(q > 0, Decode(b, p, q), Nothing)
                    If f IsNot Nothing Then used = q - p + 1 : r = Boot(f, True)
                ElseIf At(b, p, Asc("B"), Asc("L"), 13) Then
                    BootMode = True : Writing = False : used = 3
                End If
                If r IsNot Nothing Then Port.Write(r, 0, r.Length) : Port.Flush()
                p += used
            Loop
        End SyncLock
    End Sub

#Region "Modbus RTU"
    Private Function ModbusLength(b() As Byte, p As Integer) As Integer
        Dim n = b.Length - p, l = 0
        If n < 8 Then Return 0
        Select Case b(p + 1)
            Case 3, 4, 6 : l = 8
            Case 16 : l = 9 + b(p + 6)
        End Select
        If l = 0 OrElse n < l OrElse Crc16(b, p, l - 2) <> b(p + l - 2) + 256 * b(p + l - 1) Then Return 0
        Return l
    End Function

    Private Function Modbus(f() As Byte) As Byte()
        Dim slave = f(0), fn = f(1)
        If Not Remote OrElse BootMode OrElse (slave = 114 AndAlso Not Online) Then Return Nothing
        Dim a = f(2) * 256 + f(3), n = f(4) * 256 + f(5)
        Dim r As New List(Of Byte) From {slave, fn}
        Try
            If fn = 6 Then n = 1
            If n < 1 OrElse n > 125 OrElse (fn = 16 AndAlso (n > 123 OrElse f(6) <> 2 * n)) Then Return WithCrc(New Byte() {slave, fn Or &H80, 3})
            If a + n > 10000 Then Return WithCrc(New Byte() {slave, fn Or &H80, 2})
            If Busy AndAlso fn <> 3 AndAlso fn <> 4 AndAlso a <= 1000 AndAlso a + n > 1000 Then Return WithCrc(New Byte() {slave, fn Or &H80, 6})
            ' Definition and calibration (1199-1263) are refused unless 999 says writable (bit 0
            ' set, bit 2 clear).
            If fn <> 3 AndAlso fn <> 4 AndAlso a <= 1263 AndAlso a + n > 1199 AndAlso (Input(999) And 5) <> 1 Then Return WithCrc(New Byte() {slave, fn Or &H80, 4})
            If fn = 3 Or fn = 4 Then
                UpdateReadings()
                Dim regs = If(fn = 3, Holding, Input)
                r.Add(2 * n)
                For i = a To a + n - 1
                    r.Add(regs(i) >> 8) : r.Add(regs(i) And 255)
                Next
            Else
                Dim v(n - 1) As Integer, d = If(fn = 6, 4, 7)
                For i = 0 To n - 1 : v(i) = f(d + 2 * i) * 256 + f(d + 2 * i + 1) : Next
                WriteRegs(a, v)
                r.AddRange(f.Skip(2).Take(4))
            End If
        Catch ex As Exception
            Return WithCrc(New Byte() {slave, fn Or &H80, 4})
        End Try
        Return WithCrc(r.ToArray())
    End Function

    Private Sub WriteRegs(a As Integer, v() As Integer)
        For i = 0 To v.Length - 1 : Holding(a + i) = CUShort(v(i)) : Next
        If a <= 18 AndAlso a + v.Length > 18 AndAlso Holding(18) = 18 Then Command(18)
        If a <= 1000 AndAlso a + v.Length > 1000 Then Command(Holding(1000))
    End Sub

    ''' <summary>Runs a command; 1003 gets the command in its high byte and 1 (done) or 2 (error).</summary>
    Private Sub Command(cmd As Integer)
        Dim ok = True
        Select Case cmd
            Case 16   ' zero calibration
                Put32(Holding, 1239, Raw) : ZeroKey = 0 : Tare = 0
            Case 17   ' span with the weight in 1001-1002
                Dim d = CLng(Raw) - Reg32(Holding, 1239)
                ok = d > 0
                If ok Then Put32(Holding, 1241, CInt(Reg32(Holding, 1001) * 10000000L \ d))
            Case 18   ' theoretical: 500000 counts per mV/V at the cells' capacity
                Dim fullScale = CLng(Holding(1262)) * 50
                ok = fullScale > 0 AndAlso Reg32(Holding, 1259) > 0
                If ok Then Put32(Holding, 1241, CInt(Reg32(Holding, 1259) * 10000000L \ fullScale))
            Case 20   ' software seal: PIN in 1001, new state in 1002; opening counts a calibration
                ok = Holding(1001) = Val(Pin)
                If ok Then
                    If Input(36) > 0 AndAlso Holding(1002) = 0 Then Input(35) += 1US
                    SetSeal(Holding(1002))
                End If
            Case 29   ' reset
                Online = False : Remote = False : ZeroKey = 0 : Tare = 0
            Case 127  ' online view
                ok = Holding(1001) = &H5B5A
                Online = ok
            Case 129  ' key pressed in the online view; EXIT, PRINT and F leave the weight display as it is
                Select Case Holding(1002)
                    Case 2 : ZeroKey += Weight(1) + Tare : Tare = 0
                    Case 3 : Tare += Weight(1)
                End Select
            Case 32, 101, 102, 128   ' save, station name read/write (8999..), apply DAC word
            Case Else
                ok = False
        End Select
        Holding(1003) = CUShort((cmd << 8) Or If(ok, 1, 2))
    End Sub

    Private Sub SetSeal(state As Integer)
        Input(36) = CUShort(state)
        Input(999) = CUShort((Input(999) And Not 4) Or If(state > 0, 4, 0))
    End Sub

    ''' <summary>Net weight in display units (DEF_DP decimals) times mult.</summary>
    Private Function Weight(mult As Integer) As Integer
        Return CInt((CLng(Raw) - Reg32(Holding, 1239)) * Reg32(Holding, 1241) * mult \ 10000000L) - (ZeroKey + Tare) * mult
    End Function

    Private Sub UpdateReadings()
        Dim w = Weight(1), dp = Holding(1202) Mod 5
        Put32(Input, 9, w)
        Input(15) = CUShort(1 Or If(w + Tare = 0, 2, 0) Or If(Tare <> 0, 4, 0) Or (dp << 8))
        Input(1002) = CUShort(dp + 1) : Put32(Input, 1003, Weight(10))
        ' Online view: the digits as the display shows them, rightmost in 22, bit 7 the point,
        ' bits 6..0 the segments a..g.
        Dim t = Math.Abs(w).ToString().PadLeft(dp + 1, "0"c)
        t = ("      " & If(w < 0, "-", "") & t)
        t = t.Substring(t.Length - 6)
        Dim segs() As Integer = {&H7E, &H30, &H6D, &H79, &H33, &H5B, &H5F, &H70, &H7F, &H7B}
        For i = 0 To 5
            Dim c = t(5 - i)
            Input(22 + i) = CUShort(If(Char.IsDigit(c), segs(Asc(c) - 48), If(c = "-"c, &H1, 0)) Or If(dp > 0 And i = dp, &H80, 0))
        Next
        Input(28) = CUShort(If(Tare <> 0, 2, 0) Or If(w + Tare = 0, 4, 0) Or 8)
    End Sub
#End Region

#Region "Framed remote protocol"
    ''' <summary>01 53 SNR(8) msg c1 c2 F3, or 01 41 (80|adr) msg c1 c2 F3; the reply keeps the header.</summary>
    Private Function Framed(f() As Byte) As Byte()
        Dim n = f.Length - 3, head = 3
        If n < 3 OrElse Sum8(f, n) <> ((f(n) And 15) * 16 + (f(n + 1) And 15)) Then Return Nothing
        If f(1) = &H53 Then
            Dim s As Long = 0
            For i = 2 To Math.Min(9, n - 1) : s = s * 16 + (f(i) And 15) : Next
            If n < 11 OrElse s <> Snr Then Return Nothing
            head = 10
        ElseIf (f(2) And &H7F) <> BusAddress AndAlso (f(2) And &H7F) <> 126 Then
            Return Nothing
        End If
        If BootMode OrElse n = head Then Return Nothing
        Dim arg = New String(f.Skip(head + 1).Take(n - head - 1).Select(Function(x) ChrW(x)).ToArray())
        ' The mechanical CAL switch reads closed when 999 says protected (bit 2) with no software
        ' seal in use.
        Dim mech = If((Input(999) And 4) <> 0 AndAlso Input(36) = 0, &H81, &H80), seal = If(Input(36) > 0, &H81, &H80)
        Dim prot = If(mech = &H81 Or seal = &H81, &H81, &H80)
        Dim d As New List(Of Byte)
        Select Case ChrW(f(head))
            Case "S"c
                d.AddRange(SnrBytes().SelectMany(Function(x) {CByte(&H30 Or x \ 16), CByte(&H30 Or (x And 15))}))
            Case "I"c
                d.AddRange({BusAddress Or &H80, &H81, 1, mech, seal, prot, If(PinOk, &H80, &H81)}.Select(Function(x) CByte(x)))
                d.AddRange(Version.Select(Function(c) CByte(Asc(c))))
            Case "P"c
                PinOk = arg = Pin
                d.AddRange({CByte(If(PinOk, &H80, &H81)), CByte(prot)})
            Case "X"c   ' PIN and the new software CAL switch: &H81 closes, others (&H80, &H85) open
                Dim ok = arg.Length > 0 AndAlso arg.Substring(0, arg.Length - 1) = Pin
                If ok Then SetSeal(If(AscW(arg(arg.Length - 1)) = &H81, 1, 0))
                d.AddRange({CByte(If(ok, &H80, &H81)), CByte(If(mech = &H81 Or Input(36) > 0, &H81, &H80))})
            Case "B"c, "C"c   ' boot mode / remote: "A" accepted; [1] "I" wrong PIN, [2] "I" protected
                Dim ok = arg = Pin AndAlso (f(head) = Asc("C") OrElse prot = &H80)
                If ok And f(head) = Asc("C") Then Remote = True : Online = False
                d.AddRange({CByte(Asc(If(ok, "A", "N"))), CByte(Asc(If(arg = Pin, "A", "I"))), CByte(Asc(If(prot = &H80, "A", "I")))})
            Case Else   ' "E" and the rest get no reply
                Return Nothing
        End Select
        d.InsertRange(0, f.Take(head))
        Dim t = Sum8(d.ToArray(), d.Count)
        d.AddRange({CByte(&H30 + t \ 16), CByte(&H30 + (t And 15)), CByte(&HF3)})
        Return d.ToArray()
    End Function

    Private Shared Function Sum8(f() As Byte, n As Integer) As Integer
        Dim t = n
        For i = 0 To n - 1 : t += f(i) : Next
        Return t And &HFF
    End Function

    Private Function SnrBytes() As Byte()
        Return {CByte((Snr >> 24) And 255), CByte((Snr >> 16) And 255), CByte((Snr >> 8) And 255), CByte(Snr And 255)}
    End Function
#End Region

#Region "Bootloader"
    Private Shared Function BootLength(b() As Byte, p As Integer) As Integer
        Dim n = b.Length - p
        If n >= 4 AndAlso b(p + 1) = &H41 Then
            Dim l = b(p + 2) * 256 + b(p + 3) + 8
            If n >= l AndAlso b(p + l - 1) = 13 Then Return l
        ElseIf n >= 15 AndAlso b(p + 14) = 13 Then
            Return 15
        End If
        Return 0
    End Function

    ''' <summary>82, each byte as C0|hi C0|lo, 8D: gives back the plain frame 02 .. 0D.</summary>
    Private Shared Function Decode(b() As Byte, p As Integer, q As Integer) As Byte()
        If (q - p - 1) Mod 2 <> 0 Then Return Nothing
        Dim f((q - p - 1) \ 2 + 1) As Byte
        f(0) = 2 : f(f.Length - 1) = 13
        For i = p + 1 To q - 1 Step 2
            If (b(i) And &HF0) <> &HC0 OrElse (b(i + 1) And &HF0) <> &HC0 Then Return Nothing
            f((i - p + 1) \ 2) = CByte((b(i) And 15) * 16 + (b(i + 1) And 15))
        Next
        Return f
    End Function

    ''' <summary>Command frame 02 cmd arg(8) lenH lenL c1 c2 0D, or data frame 02 "A" lenH lenL seq
    ''' data chkH chkL 0D. Replies 02 06 (or 15) data chkH chkL 0D, in the framing the request used.</summary>
    Private Function Boot(f() As Byte, pseudo As Boolean) As Byte()
        If Not BootMode OrElse pseudo <> (Chip = "AV00") Then Return Nothing
        Dim r(4) As Byte
        If f(1) = &H41 Then
            Dim n = f(2) * 256 + f(3), s = n + 5
            If f.Length <> n + 8 Then Return Nothing
            For i = 0 To n + 4 : s += f(i) : Next
            If (s And &HFFFF) <> f(n + 5) * 256 + f(n + 6) Then Return Finish(r, False, pseudo)
            If n = 0 Then Writing = False
            If Writing AndAlso n > 0 Then
                If f(4) = LastSeq Then WriteAddr = LastAddr   ' the same chunk again
                LastSeq = f(4) : LastAddr = WriteAddr
                For i = 0 To n - 1 : StoreFlash(WriteAddr + i, f(5 + i)) : Next
                WriteAddr += n
            End If
            Return Finish(r, True, pseudo)
        End If
        If f.Length <> 15 OrElse (Sum8(f, 12) <> (f(12) And 15) * 16 + (f(13) And 15)) Then Return Finish(r, False, pseudo)
        Dim arg As Long = 0
        For i = 2 To 9 : arg = arg * 16 + (f(i) And 15) : Next
        Dim count = f(10) * 256 + f(11)
        Select Case ChrW(f(1))
            Case "I"c
                r = New Byte(42) {}
                Dim info = "I0712" & "0200" & Version & Chip & "01" & "0000" & "00000000"
                For i = 0 To info.Length - 1 : r(2 + i) = CByte(Asc(info(i))) : Next
                If BootRunning Then r(37) = &HA
                r(38) = &H30 : r(39) = &H38   ' boot area: 8 blocks of 2 KB
            Case "G"c
                BootRunning = True
            Case "F"c   ' erase count sectors from sector (arg And &HFF)
                For i = SectorStart(CInt(arg And &HFF)) To Math.Min(SectorStart(CInt(arg And &HFF) + count), Flash.Length) - 1
                    Flash(CInt(i)) = &HFF
                Next
            Case "W"c
                If Busy Then Return Finish(r, False, pseudo)
                WriteAddr = arg : Writing = True : LastSeq = -1
            Case "C"c
                SumStart = arg
            Case "L"c   ' 16-bit sum of little-endian words from the "C" address to this one
                Dim sum = 0
                For a = SumStart To arg Step 2
                    sum = (sum + ReadFlash(a) + 256 * ReadFlash(a + 1)) And &HFFFF
                Next
                r = New Byte(8) {}
                For i = 0 To 3 : r(2 + i) = CByte(&H30 + ((sum >> (12 - 4 * i)) And 15)) : Next
            Case "D"c   ' bus address, then the serial number as BCD (12345678 -> 12 34 56 78)
                r = New Byte(9) {}
                r(2) = CByte(BusAddress)
                For i = 0 To 3 : r(3 + i) = CByte(Convert.ToInt32(Snr.ToString("D8").Substring(2 * i, 2), 16)) : Next
            Case "S"c
                BootMode = False
            Case "M"c   ' move count 2 KB blocks from sector (arg And &HFFFF) to the start of flash
                Dim src = SectorStart(CInt(arg And &HFFFF))
                Array.Copy(Flash, src, Flash, 0, Math.Min(count * 2048L, Flash.Length - src))
            Case Else
                Return Finish(r, False, pseudo)
        End Select
        Return Finish(r, True, pseudo)
    End Function

    Private Shared Function Finish(r() As Byte, ack As Boolean, pseudo As Boolean) As Byte()
        Dim n = r.Length, s = n - 3
        r(0) = 2 : r(1) = CByte(If(ack, 6, 21))
        For i = 0 To n - 4 : s += r(i) : Next
        r(n - 3) = CByte((s >> 8) And 255) : r(n - 2) = CByte(s And 255) : r(n - 1) = 13
        If Not pseudo Then Return r
        Dim e As New List(Of Byte) From {&H82}
        For i = 1 To n - 2 : e.Add(CByte(&HC0 Or r(i) \ 16)) : e.Add(CByte(&HC0 Or (r(i) And 15))) : Next
        e.Add(&H8D)
        Return e.ToArray()
    End Function

    Private Function SectorStart(s As Integer) As Long
        If Chip <> "AV10" Then Return s * 2048L
        Dim gd() As Long = {0, 16384, 32768, 49152, 65536, 131072, 262144, 393216, 524288}
        Return gd(Math.Min(s, 8))
    End Function

    Private Function FlashIndex(a As Long) As Long
        Return If(a >= &H8000000, a - &H8000000, a)
    End Function

    Private Sub StoreFlash(a As Long, v As Byte)
        Dim i = FlashIndex(a)
        If i >= 0 AndAlso i < Flash.Length Then Flash(CInt(i)) = Flash(CInt(i)) And v   ' flash only clears bits
    End Sub

    Private Function ReadFlash(a As Long) As Integer
        Dim i = FlashIndex(a)
        Return If(i >= 0 AndAlso i < Flash.Length, Flash(CInt(i)), &HFF)
    End Function
#End Region

#Region "Helpers"
    Private Shared Sub Put(regs() As UShort, a As Integer, ParamArray v() As Integer)
        For i = 0 To v.Length - 1 : regs(a + i) = CUShort(v(i)) : Next
    End Sub

    ''' <summary>32-bit value in two registers, high word first.</summary>
    Private Shared Sub Put32(regs() As UShort, a As Integer, v As Integer)
        regs(a) = CUShort((v >> 16) And &HFFFF) : regs(a + 1) = CUShort(v And &HFFFF)
    End Sub

    Private Shared Function Reg32(regs() As UShort, a As Integer) As Integer
        Return (CInt(regs(a)) << 16) Or CInt(regs(a + 1))
    End Function

    Private Shared Function At(b() As Byte, p As Integer, ParamArray pattern() As Integer) As Boolean
        If b.Length - p < pattern.Length Then Return False
        For i = 0 To pattern.Length - 1
            If b(p + i) <> pattern(i) Then Return False
        Next
        Return True
    End Function

    Private Shared Function Slice(b() As Byte, p As Integer, n As Integer) As Byte()
        Dim s(n - 1) As Byte
        Array.Copy(b, p, s, 0, n)
        Return s
    End Function

    ''' <summary>Modbus CRC-16 (polynomial A001, start FFFF).</summary>
    Private Shared Function Crc16(b() As Byte, p As Integer, n As Integer) As Integer
        Dim crc = &HFFFF
        For i = p To p + n - 1
            crc = crc Xor b(i)
            For k = 1 To 8
                crc = If((crc And 1) <> 0, (crc >> 1) Xor &HA001, crc >> 1)
            Next
        Next
        Return crc
    End Function

    Private Shared Function WithCrc(f() As Byte) As Byte()
        Dim crc = Crc16(f, 0, f.Length)
        Return f.Concat({CByte(crc And 255), CByte(crc >> 8)}).ToArray()
    End Function
#End Region

End Class
