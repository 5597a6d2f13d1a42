' Stand-in for the outside Modbus RTU component SMRN.SMRNControl: a Control that opens
' "COM" & CommPort with System.IO.Ports.SerialPort and acts as Modbus RTU master
' (functions 3, 4, 6 and 16). Written from what the SWIFT PC callers use, nothing more.
Imports System.IO.Ports

Public Class SMRNControl
    Inherits Control

    ''' <summary>
    ''' Result of a Modbus call. Every success name is 0. A slave exception reply gives:
    ''' code 6 (slave busy) SMRN_ERROR_CAL_MODE = MB_CONVERT_EXC, the caller keeps polling;
    ''' any other code to a write (6, 16) MB_PDU_ERROR, the write was refused;
    ''' codes 1, 2, 3 to a read MBSTAT_EXCEPT_FUNCTION, _ADDRESS, _DATA, other codes MB_PDU_ERROR.
    ''' </summary>
    Public Enum MB_STATUS
        OK = 0
        SUCCESS = 0
        NO_ERROR = 0
        MBSTAT_OK = 0
        MBS_NORMAL = 0
        SMRN_SUCCESS = 0
        MB_SUCCESS = 0
        MBSTAT_EXCEPT_FUNCTION = 1
        MBSTAT_EXCEPT_ADDRESS = 2
        MBSTAT_EXCEPT_DATA = 3
        MB_PDU_ERROR = 4
        SMRN_ERROR_CAL_MODE = 6
        MB_CONVERT_EXC = 6
        ' No reply byte within RcvTimeout, or the frame could not be sent within XmtTimeout.
        RESPONSE_TIMEOUT = 100
        MBSTAT_TIMEOUT = 100
        MB_TIMEOUT = 100
        ' Complete reply with bad CRC, wrong slave, wrong function or wrong byte count.
        MBSTAT_EXCEPT_CRC = 101
        ' Reply started but was not complete within RcvTimeout.
        MBSTAT_EXCEPT_CHARTIMEOUT = 102
        ' ASCII and TCP framing are not done here; these are never returned.
        MBSTAT_EXCEPT_LRC = 103
        MBSTAT_EXCEPT_MBTCP = 104
        ' The request cannot be built: slave not 1..247, count out of range, array too short.
        ST_CONFIG_ERROR = 110
        ' Port not open, or the port failed while sending or receiving.
        ERR_READING_FROM_PORT = 111
    End Enum

    ' DTR and RTS are left low in every setting.
    Public Enum DTR_CTRL
        DTR_LOW
        CTRL_DISABLE
    End Enum

    Public Enum RTS_CTRL
        RTS_LOW
        CTRL_DISABLE
    End Enum

    ' Both settings put the high word first (lower register address) in RegsToFloat.
    Public Enum FLFMT
        FLFMT_MSB_FIRST
        FMT_TRIM
    End Enum

    Private m_Port As SerialPort
    Private m_ErrNum As Integer
    Private m_ErrStr As String = ""

    Public Property CommPort As UShort = 1
    ''' <summary>"baud,parity,databits,stopbits", parity N, E or O. Applied when the port opens.</summary>
    Public Property Settings As String = "38400,N,8,1"
    ''' <summary>Milliseconds to wait for the whole reply.</summary>
    Public Property RcvTimeout As UShort = 1500
    ''' <summary>Milliseconds allowed for sending a frame (0 = no limit).</summary>
    Public Property XmtTimeout As UShort = 500
    ''' <summary>Milliseconds to wait before sending each frame.</summary>
    Public Property XmtDelay As UShort
    Public Property DTRControl As DTR_CTRL
    Public Property RTSControl As RTS_CTRL
    Public Property FloatingPointFormat As FLFMT
    Public Property LEDEnable As Boolean
    Public Property ToolTipsActive As Boolean

    ''' <summary>
    ''' True opens "COM" &amp; CommPort with Settings; False closes it. A failed open leaves the
    ''' port closed with LastErrorNumber non-zero; a successful one sets it to 0.
    ''' </summary>
    Public Property PortOpen As Boolean
        Get
            Return m_Port IsNot Nothing AndAlso m_Port.IsOpen
        End Get
        Set(value As Boolean)
            If value = PortOpen Then Return
            If Not value Then
                m_Port.Close()
                m_Port = Nothing
                Return
            End If
            Dim p As SerialPort = Nothing
            Try
                Dim s() As String = Settings.Split(","c)
                p = New SerialPort("COM" & CommPort, CInt(s(0)))
                Select Case s(1).Trim().ToUpper()
                    Case "N" : p.Parity = Parity.None
                    Case "E" : p.Parity = Parity.Even
                    Case "O" : p.Parity = Parity.Odd
                    Case Else : Throw New ArgumentException("Settings: " & Settings)
                End Select
                p.DataBits = CInt(s(2))
                p.StopBits = If(s(3).Trim() = "2", StopBits.Two, StopBits.One)
                If XmtTimeout > 0 Then p.WriteTimeout = XmtTimeout
                p.Open()
                m_Port = p
                m_ErrNum = 0
                m_ErrStr = ""
            Catch ex As Exception
                If p IsNot Nothing Then p.Dispose()
                m_ErrNum = 1
                m_ErrStr = ex.Message
            End Try
        End Set
    End Property

    Public Function LastErrorNumber() As Integer
        Return m_ErrNum
    End Function

    Public Function LastErrorString() As String
        Return m_ErrStr
    End Function

    ''' <summary>Function 3. regs is enlarged when Nothing or shorter than count.</summary>
    Public Function MbReadHoldingRegs(slave As UShort, start As UShort, count As UShort, ByRef regs() As UShort) As MB_STATUS
        Return ReadRegs(3, slave, start, count, regs)
    End Function

    ''' <summary>Function 4. regs is enlarged when Nothing or shorter than count.</summary>
    Public Function MbReadInputRegs(slave As UShort, start As UShort, count As UShort, ByRef regs() As UShort) As MB_STATUS
        Return ReadRegs(4, slave, start, count, regs)
    End Function

    ''' <summary>Function 6.</summary>
    Public Function MbPresetSingleReg(slave As UShort, reg As UShort, value As UShort) As MB_STATUS
        Dim reply() As Byte = Nothing
        Return Transact(slave, New Byte() {6, CByte(reg >> 8), CByte(reg And &HFF), CByte(value >> 8), CByte(value And &HFF)}, 8, reply)
    End Function

    ''' <summary>Function 16: regs(0) .. regs(count - 1) from start.</summary>
    Public Function MbPresetMultipleRegs(slave As UShort, start As UShort, count As UShort, regs() As UShort) As MB_STATUS
        If count < 1 OrElse count > 123 OrElse regs Is Nothing OrElse regs.Length < count Then Return MB_STATUS.ST_CONFIG_ERROR
        Dim pdu(5 + 2 * count) As Byte
        pdu(0) = 16
        pdu(1) = CByte(start >> 8)
        pdu(2) = CByte(start And &HFF)
        pdu(3) = 0
        pdu(4) = CByte(count)
        pdu(5) = CByte(2 * count)
        For i As Integer = 0 To count - 1
            pdu(6 + 2 * i) = CByte(regs(i) >> 8)
            pdu(7 + 2 * i) = CByte(regs(i) And &HFF)
        Next
        Dim reply() As Byte = Nothing
        Return Transact(slave, pdu, 8, reply)
    End Function

    ''' <summary>
    ''' Turns n register pairs (high word first) into Singles in floats, which is enlarged when
    ''' Nothing or too short. Returns how many were converted (fewer if regs is shorter).
    ''' </summary>
    Public Function RegsToFloat(n As Integer, regs() As UShort, ByRef floats() As Single) As Integer
        If regs Is Nothing OrElse n < 0 Then Return 0
        n = Math.Min(n, regs.Length \ 2)
        If n = 0 Then Return 0
        If floats Is Nothing OrElse floats.Length < n Then ReDim Preserve floats(n - 1)
        For i As Integer = 0 To n - 1
            Dim bits As UInteger = (CUInt(regs(2 * i)) << 16) Or regs(2 * i + 1)
            floats(i) = BitConverter.ToSingle(BitConverter.GetBytes(bits), 0)
        Next
        Return n
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then PortOpen = False
        MyBase.Dispose(disposing)
    End Sub

    Private Function ReadRegs(fn As Byte, slave As UShort, start As UShort, count As UShort, ByRef regs() As UShort) As MB_STATUS
        If count < 1 OrElse count > 125 Then Return MB_STATUS.ST_CONFIG_ERROR
        Dim reply() As Byte = Nothing
        Dim st As MB_STATUS = Transact(slave, New Byte() {fn, CByte(start >> 8), CByte(start And &HFF), 0, CByte(count)}, 5 + 2 * count, reply)
        If st <> MB_STATUS.OK Then Return st
        If reply(2) <> 2 * count Then Return MB_STATUS.MBSTAT_EXCEPT_CRC
        If regs Is Nothing OrElse regs.Length < count Then ReDim Preserve regs(count - 1)
        For i As Integer = 0 To count - 1
            regs(i) = (CUShort(reply(3 + 2 * i)) << 8) Or reply(4 + 2 * i)
        Next
        Return MB_STATUS.OK
    End Function

    ''' <summary>
    ''' Sends slave + pdu + CRC and waits up to RcvTimeout ms for a reply of replyLen bytes
    ''' (5 when the slave answers with an exception). On OK, reply holds the checked frame.
    ''' </summary>
    Private Function Transact(slave As UShort, pdu() As Byte, replyLen As Integer, ByRef reply() As Byte) As MB_STATUS
        If Not PortOpen Then Return MB_STATUS.ERR_READING_FROM_PORT
        If slave < 1 OrElse slave > 247 Then Return MB_STATUS.ST_CONFIG_ERROR
        Dim frame(pdu.Length + 2) As Byte
        frame(0) = CByte(slave)
        Array.Copy(pdu, 0, frame, 1, pdu.Length)
        Dim crc As Integer = Crc16(frame, pdu.Length + 1)
        frame(pdu.Length + 1) = CByte(crc And &HFF)
        frame(pdu.Length + 2) = CByte(crc >> 8)

        Dim buf(replyLen - 1) As Byte
        Dim n As Integer = 0
        Dim want As Integer = replyLen
        Try
            m_Port.DiscardInBuffer()
            If XmtDelay > 0 Then Threading.Thread.Sleep(XmtDelay)
            m_Port.Write(frame, 0, frame.Length)
            ' Blocking reads with a shrinking ReadTimeout (DataReceived is not raised under Mono).
            Dim sw As Stopwatch = Stopwatch.StartNew()
            Do While n < want
                Dim left As Long = RcvTimeout - sw.ElapsedMilliseconds
                If left <= 0 Then Exit Do
                m_Port.ReadTimeout = CInt(left)
                Try
                    n += m_Port.Read(buf, n, want - n)
                Catch ex As TimeoutException
                    Exit Do
                End Try
                If n >= 2 AndAlso (buf(1) And &H80) <> 0 Then want = 5
            Loop
        Catch ex As TimeoutException
            Return MB_STATUS.MBSTAT_TIMEOUT
        Catch ex As Exception
            Return MB_STATUS.ERR_READING_FROM_PORT
        End Try

        If n = 0 Then Return MB_STATUS.MBSTAT_TIMEOUT
        If n < want Then Return MB_STATUS.MBSTAT_EXCEPT_CHARTIMEOUT
        crc = Crc16(buf, want - 2)
        If buf(want - 2) <> (crc And &HFF) OrElse buf(want - 1) <> (crc >> 8) OrElse
           buf(0) <> slave OrElse (buf(1) And &H7F) <> pdu(0) Then Return MB_STATUS.MBSTAT_EXCEPT_CRC
        If (buf(1) And &H80) <> 0 Then
            If buf(2) = 6 Then Return MB_STATUS.SMRN_ERROR_CAL_MODE
            If pdu(0) = 6 OrElse pdu(0) = 16 Then Return MB_STATUS.MB_PDU_ERROR
            Select Case buf(2)
                Case 1 : Return MB_STATUS.MBSTAT_EXCEPT_FUNCTION
                Case 2 : Return MB_STATUS.MBSTAT_EXCEPT_ADDRESS
                Case 3 : Return MB_STATUS.MBSTAT_EXCEPT_DATA
                Case Else : Return MB_STATUS.MB_PDU_ERROR
            End Select
        End If
        reply = buf
        Return MB_STATUS.OK
    End Function

    ''' <summary>Modbus CRC-16 (polynomial A001, start FFFF); sent low byte first.</summary>
    Private Shared Function Crc16(b() As Byte, len As Integer) As Integer
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To len - 1
            crc = crc Xor b(i)
            For j As Integer = 1 To 8
                If (crc And 1) <> 0 Then crc = (crc >> 1) Xor &HA001 Else crc >>= 1
            Next
        Next
        Return crc
    End Function

End Class
