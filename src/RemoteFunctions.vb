Module RemoteFunctions

    ''' <summary>
    ''' Writes the low 16 bits of Val as four characters, high nibble first, each nibble plus
    ''' &amp;H30. Example: &amp;H12AB gives &amp;H31 &amp;H32 &amp;H3A &amp;H3B. Higher bits are
    ''' dropped, and BufDest needs at least four bytes.
    ''' </summary>
    Public Sub ShortToStringBuffer(ByVal Val As Long, ByRef BufDest() As Byte)
        Dim l As Long
        Dim t1 As Byte, t2 As Byte
        l = Int(Val \ 256)
        t1 = l And &HF
        t2 = (l And &HF0) \ 16
        BufDest(0) = t2 + &H30
        BufDest(1) = t1 + &H30

        l = Int(Val)
        t1 = l And &HF
        t2 = (l And &HF0) \ 16

        BufDest(2) = t2 + &H30
        BufDest(3) = t1 + &H30

    End Sub

    Public Sub SendKey(ByRef PuertoSerie As System.IO.Ports.SerialPort, ByVal command As Byte, ByVal PIN As Long, ByVal BusAdr As Integer, ByVal BaudRate As Integer, Optional Paritat As VariantType = VariantType.Empty)
        Dim Check As Long
        Dim i As Integer
        Dim BufLF(16) As Byte
        Dim BufMSG(20) As Byte

        Try
            If PuertoSerie.IsOpen Then
                PuertoSerie.Close()
            End If

            PuertoSerie.BaudRate = BaudRate
            ' The VariantType value is cast to Parity by its number: Empty (0) gives None, Null
            ' (1) gives Odd and Short (2) gives Even.
            PuertoSerie.Parity = CType(Paritat, System.IO.Ports.Parity)
            PuertoSerie.DataBits = 8
            PuertoSerie.StopBits = IO.Ports.StopBits.One
            PuertoSerie.WriteBufferSize = 2048  'Default = 512
            PuertoSerie.Encoding = System.Text.Encoding.GetEncoding(1252)
            PuertoSerie.DtrEnable = False
            PuertoSerie.RtsEnable = False
            PuertoSerie.Handshake = System.IO.Ports.Handshake.None
            PuertoSerie.Open()

            PuertoSerie.Write("a" & Chr(&HD))
            PuertoSerie.Write("a" & Chr(&HD))

            BufLF(0) = &H71
            BufLF(1) = &HF0
            BufLF(2) = &H2A
            BufLF(3) = &H2A
            BufLF(4) = &HA0
            BufLF(5) = &HD7
            BufLF(6) = &H77
            BufLF(7) = &H5D
            BufLF(8) = &H81
            BufLF(9) = &HF
            BufLF(10) = &H25
            BufLF(11) = &H3A
            BufLF(12) = &H27
            BufLF(13) = &H10
            BufLF(14) = &H64

            'Send the F1...F7 key or Normal Digit key
            ShortToStringBuffer(PIN, BufMSG)
            ' ShortToStringBuffer fills bytes 0 to 3 with the PIN's low 16 bits, so the command
            ' byte has to start at index 4.
            BufMSG(4) = command
            BufMSG(5) = &H41        '"A"

            ' A BusAdr above 127 overflows the Byte and throws. The Catch below ignores that like
            ' any other error, so the caller gets no failure.
            BufMSG(6) = BusAdr + &H80

            For i = 0 To 6
                BufMSG(7 + i) = &H30    '"0"
            Next i

            'Write CheckSum
            Check = 14
            ' The checksum is the low byte of 14 (the number of bytes summed) plus bytes 0 to 13.
            ' It is sent as one raw byte, unlike the two-character checksum in the Adr and SNR
            ' frames.
            For i = 0 To 13
                Check = Check + BufMSG(i)
            Next i

            Check = Check And &HFF
            BufMSG(14) = Check

            ' BufLF and the message go out back to back in the same port session, 15 bytes each.
            PuertoSerie.Write(BufLF, 0, 15)
            PuertoSerie.Write(BufMSG, 0, 15)
            PuertoSerie.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends command &amp;H44 at six baud rates under each of the three parities, 18 sends in all,
    ''' so a device on any of these settings receives it. The flags are set first and stay True even
    ''' if every send fails, because SendKey reports no errors.
    ''' </summary>
    Public Sub PonerEquiposEnPCControlMode(ByRef PuertoSerie As System.IO.Ports.SerialPort)
        bEquiposEnModoPCControl = True
        bResetearEquiposAlSalir = True
        SendKey(PuertoSerie, &H44, 0, 0, 4800)
        SendKey(PuertoSerie, &H44, 0, 0, 9600)
        SendKey(PuertoSerie, &H44, 0, 0, 19200)
        SendKey(PuertoSerie, &H44, 0, 0, 38400)
        SendKey(PuertoSerie, &H44, 0, 0, 57600)
        SendKey(PuertoSerie, &H44, 0, 0, 115200)
        SendKey(PuertoSerie, &H44, 0, 0, 4800, VariantType.Short)
        SendKey(PuertoSerie, &H44, 0, 0, 9600, VariantType.Short)
        SendKey(PuertoSerie, &H44, 0, 0, 19200, VariantType.Short)
        SendKey(PuertoSerie, &H44, 0, 0, 38400, VariantType.Short)
        SendKey(PuertoSerie, &H44, 0, 0, 57600, VariantType.Short)
        SendKey(PuertoSerie, &H44, 0, 0, 115200, VariantType.Short)
        SendKey(PuertoSerie, &H44, 0, 0, 4800, VariantType.Null)
        SendKey(PuertoSerie, &H44, 0, 0, 9600, VariantType.Null)
        SendKey(PuertoSerie, &H44, 0, 0, 19200, VariantType.Null)
        SendKey(PuertoSerie, &H44, 0, 0, 38400, VariantType.Null)
        SendKey(PuertoSerie, &H44, 0, 0, 57600, VariantType.Null)
        SendKey(PuertoSerie, &H44, 0, 0, 115200, VariantType.Null)
    End Sub

    Public Sub ResetearTodosLosEquipos(ByVal PuertoSerie As System.IO.Ports.SerialPort)
        ' The same &H58 command is sent twice at 38400 with no parity. SendKey ignores any
        ' failure.
        SendKey(PuertoSerie, &H58, 0, 0, 38400)
        SendKey(PuertoSerie, &H58, 0, 0, 38400)
    End Sub

    Public Function SendMsgCNTRLToSWIFT_Adr(ByRef PuertoSerie As System.IO.Ports.SerialPort, ByVal adr As Byte, ByVal OutMsg As String, ByRef BufRespuesta() As Byte, ByVal timeout As Integer, Optional InitSerial As Boolean = False) As Integer
        'Return:
        ' Error de COM: 1
        ' No hay error: 0
        ' Error en el chksum: 2

        Dim i2, i As Integer
        Dim j As Integer
        Dim h1, h2 As Byte 'nibble
        Dim t As Long
        Dim BufMSG(20) As Byte

        If InitSerial Then
            InicializaSeriePC_Control(PuertoSerie)
        End If

        ' Without InitSerial the port keeps whatever settings it already had.
        If PuertoSerie.IsOpen = False Then
            PuertoSerie.Open()
        End If


        If InitSerial Then
            'FF+FF 
            BufMSG(0) = &HF3 ' Start of line FF+FF
            BufMSG(1) = &HF3
            PuertoSerie.Write(BufMSG, 0, 2)
        End If

        PuertoSerie.DiscardInBuffer()  'Clear the Serialport buffer


        'Format del paquete: 
        ' (STX)+A+Bus_Adr+Command+CheckSum+ETX
        '  01  +41+ CheckSum
        ' Copiar los campos en el buffer de TX para mandar
        BufMSG(0) = &H1 'STX
        BufMSG(1) = &H41
        BufMSG(2) = 128 Or (adr And &H7F)

        i2 = Len(OutMsg)
        j = &H3
        ' BufMSG holds 21 bytes. With the 3-byte header and the 3 trailing bytes, OutMsg can have
        ' at most 15 characters; a longer one throws IndexOutOfRangeException.
        Do While i2 > 0
            BufMSG(j) = Asc(Mid(OutMsg, j - 2, 1))
            i2 = i2 - 1
            j = j + 1
        Loop

        i = j
        'Check sum, count from STX until last 
        'Character before check sum
        t = i
        ' The checksum rule is shared with the reply check: start from the byte count i, add bytes
        ' 0 to i-1 and keep the low byte. Example: adr 1 with "I" gives 01 41 81 49, so t = 4 +
        ' 268 = 272, low byte &H10, sent as &H31 &H30.
        For j = 0 To i - 1
            t = t + BufMSG(j)
        Next j

        t = t And &HFF

        h1 = t \ 16
        h2 = t And &HF

        'Add the checksum at the end of the message
        BufMSG(i) = &H30 + h1
        BufMSG(i + 1) = &H30 + h2

        BufMSG(i + 2) = &HF3    'FF
        'Add checksum and ETX to the message length
        i = i + 3

        Response = "W"
        PuertoSerie.DiscardInBuffer()  'Clear the Serial-Port buffer
        RxCounter = 0
        PuertoSerie.Write(BufMSG, 0, i)

        If timeout <> 0 Then
            t = Environment.TickCount
            ' Nothing in this loop changes Response. The wait ends only when other code replaces
            ' the "W" marker or when timeout milliseconds have passed. DoEvents keeps the UI
            ' responsive while it waits.
            Do While (Response = "W") And ((t + timeout) > Environment.TickCount)
                Application.DoEvents()
            Loop

            If Response = "W" Then
                SendMsgCNTRLToSWIFT_Adr = 1

            Else
                'Return the response if OK.
                'Return error code if errors happen
                'Check CheckSum first...
                'Ex. CheckSum
                '      <41><3?> 
                ' <x><A><1F><30>
                i = ResponseBytes - 3
                ' This assumes data in bytes 0 to i-1, checksum characters at i and i+1 (only
                ' their low nibbles count) and one trailing byte. A reply of fewer than 3 bytes
                ' fails the i >= 0 test and returns 2.
                t = i

                For j = 0 To i - 1
                    t = t + BufResponseRAW(j)
                Next j


                t = t And &HFF


                If i >= 0 AndAlso (((BufResponseRAW(i) * 16) And &HF0) + (BufResponseRAW(i + 1) And &HF)) = t Then
                    'Good news, Checksum is OK
                    'Return the response 
                    '   "x"  1F   A 

                    'Do not copy the 3 last bytes (1F + checksum1 + checksum2)
                    For j = 0 To Math.Min(i - 1 - 3, UBound(BufRespuesta))
                        ' Copies reply bytes 3 to i-1, clipped to the size of BufRespuesta. A
                        ' reply with no data bytes still returns 0 and leaves BufRespuesta
                        ' unchanged.
                        BufRespuesta(j) = BufResponseRAW(3 + j)
                        'Copy only the relevant data into the buffer, discard the first three bytes
                        ' a + adr + command
                    Next j

                    SendMsgCNTRLToSWIFT_Adr = 0
                Else
                    'Error in the checksum.
                    SendMsgCNTRLToSWIFT_Adr = 2
                End If
            End If
        Else
            ' With timeout 0 the frame is sent without waiting, and 0 is returned whatever the
            ' device does.
            SendMsgCNTRLToSWIFT_Adr = 0
        End If

    End Function

    Public Function SendMsgCNTRLToSWIFT_SNR(ByRef PuertoSerie As System.IO.Ports.SerialPort, ByVal SNR As Long, ByVal OutMsg As String, ByRef BufRespuesta() As Byte, ByVal timeout As Integer) As Integer
        'Return:
        ' Error de COM: 1
        ' No hay error: 0
        ' Error en el chksum: 2

        Dim i2, i As Integer
        Dim j As Integer
        Dim h1, h2 As Byte 'nibble
        Dim t As Long
        Dim BufMSG(50) As Byte
        Dim tmpstr As String


        ' Always closes the port and reopens it at 38400 8N1, whatever state it was in.
        If PuertoSerie.IsOpen Then
            PuertoSerie.Close()
        End If

        PuertoSerie.BaudRate = 38400
        PuertoSerie.Parity = IO.Ports.Parity.None
        PuertoSerie.DataBits = 8
        PuertoSerie.StopBits = IO.Ports.StopBits.One
        PuertoSerie.WriteBufferSize = 512  'Default = 512
        PuertoSerie.Encoding = System.Text.Encoding.GetEncoding(1252)

        PuertoSerie.Open()
        PuertoSerie.DiscardInBuffer()  'Clear the Serialport buffer

        'FF+FF
        BufMSG(0) = &HF3 ' Start of line 
        BufMSG(1) = &HF3
        PuertoSerie.Write(BufMSG, 0, 2)

        ' Set in advance so that byte 0 reads 0 when no valid reply arrives.
        BufRespuesta(0) = 0

        Dim SNRStr(4) As Byte
        ' Splits the low 32 bits of SNR big-endian into four bytes. Example: &H12345 gives 00 01
        ' 23 45, encoded as "00012345".
        For i = 0 To 3
            SNRStr(3 - i) = SNR And (&HFF)
            SNR = SNR \ 256
        Next i
        tmpstr = ConvertirAPseudobinario(SNRStr, 4)

        'Format del paquete: 
        ' (STX)(SC)+S+4bSNR+Bus_Adr+Modo+Comando+CheckSum+ETX
        ' 01  + 53+ 8bytesSNR+ 00    + 43 +   43 + CheckSum
        ' Copiar los campos en el buffer de TX para mandar
        BufMSG(0) = &H1 'STX
        BufMSG(1) = &H53

        'SNR
        i = 2
        ' The header is STX, &H53 and 8 SNR characters, 10 bytes in all. With 3 trailing bytes in
        ' the 51-byte buffer, OutMsg can have at most 38 characters.
        For j = 1 To 8
            BufMSG(i) = Asc(Mid(tmpstr, j, 1))
            i = i + 1
        Next j


        i2 = Len(OutMsg)
        j = 1
        Do While i2 > 0
            BufMSG(i) = Asc(Mid(OutMsg, j, 1))
            i2 = i2 - 1
            i = i + 1
            j = j + 1
        Loop

        'Check sum, count from STX until last 
        'Character before check sum
        t = i
        For j = 0 To i - 1
            t = t + BufMSG(j)
        Next j

        t = t And &HFF

        h1 = t \ 16
        h2 = t And &HF

        'Add the checksum at the end of the message
        BufMSG(i) = &H30 + h1
        BufMSG(i + 1) = &H30 + h2

        BufMSG(i + 2) = &HF3    'FF
        'Add checksum and ETX to the message length
        i = i + 3

        Response = "W"
        PuertoSerie.DiscardInBuffer()  'Clear the Serial-Port buffer
        RxCounter = 0
        PuertoSerie.Write(BufMSG, 0, i)


        If timeout <> 0 Then
            t = Environment.TickCount
            Do While (Response = "W") And ((t + timeout) > Environment.TickCount)
                Application.DoEvents()
            Loop

            If Response = "W" Then
                SendMsgCNTRLToSWIFT_SNR = 1

            Else
                'Return the response if OK.
                'Return error code if errors happen
                'Check CheckSum first...
                'Ex. CheckSum
                '      <41><3?> 
                ' <x><A><1F><30>
                i = ResponseBytes - 3
                t = i

                For j = 0 To i - 1
                    t = t + BufResponseRAW(j)
                Next j


                t = t And &HFF


                If i >= 0 AndAlso (((BufResponseRAW(i) * 16) And &HF0) + (BufResponseRAW(i + 1) And &HF)) = t Then
                    'Good news, Checksum is OK
                    'Return the response 
                    '   "x"  1F   A 

                    'Do not copy the 3 last bytes (1F + checksum1 + checksum2)
                    For j = 0 To Math.Min(i - 1 - 10, UBound(BufRespuesta))
                        ' Skips the first 10 reply bytes and copies bytes 10 to i-1.
                        BufRespuesta(j) = BufResponseRAW(10 + j)
                        'Copy only the relevant data into the buffer, discard the first ten bytes
                    Next j

                    SendMsgCNTRLToSWIFT_SNR = 0
                Else
                    'Error in the checksum.
                    SendMsgCNTRLToSWIFT_SNR = 2
                End If
            End If
        Else
            SendMsgCNTRLToSWIFT_SNR = 0
        End If

    End Function

    Public Function LeerInformacionEquipo(ByRef PuertoSerie As System.IO.Ports.SerialPort, ByVal SNR As Long, ByRef Adrbus As Integer, ByRef NPort As Integer, ByRef TEquip As Integer, ByRef CLSW_Mec As Integer, ByRef CLSW_SW As Integer, ByRef bProtected As Integer, ByRef bST_PIN As Integer, ByRef SW_Version As String) As Boolean
        Dim RepBuf(30) As Byte
        Dim i As Integer


        ' RepBuf starts zero-filled, so a short reply leaves zeros and SW_Version may contain
        ' Chr(0) characters. The address and port have bit 7 dropped.
        If SendMsgCNTRLToSWIFT_SNR(PuertoSerie, SNR, "I", RepBuf, 1000) = 0 Then
            Adrbus = RepBuf(0) And &H7F
            NPort = RepBuf(1) And &H7F
            TEquip = RepBuf(2)
            CLSW_Mec = RepBuf(3)
            CLSW_SW = RepBuf(4)
            bProtected = RepBuf(5)
            bST_PIN = RepBuf(6)
            SW_Version = ""
            For i = 0 To 7
                SW_Version = SW_Version + Chr(RepBuf(7 + i))
            Next
            LeerInformacionEquipo = True
        Else
            Adrbus = 0
            NPort = 0
            TEquip = 0
            CLSW_Mec = 0
            CLSW_SW = 0
            bProtected = 0
            bST_PIN = 0
            SW_Version = ""
            LeerInformacionEquipo = False
        End If
    End Function

    Public Function EntrarPIN_SNR(ByRef PuertoSerie As System.IO.Ports.SerialPort, ByVal SNR As Long, ByVal PIN As String, ByRef ST_PIN As Integer, ByRef ST_PROTECTED As Integer) As Boolean
        'Return: True/False , if the command was sent succesfully.
        'Rep_ST_PIN:
        '' &H01 = Error writting the PIN
        '' &H00 = The PIN code was written accepted SW PIN.
        '' &H80 = No PIN check.
        'Rep_ST_PROTECTED:
        '' &H00 = The PIN code was written. The accepted PIN is the SW one.
        '' &H01 = The PIN code was written. It could be a datel key accepted as the ST_PIN was &H00.
        '' &H80 = No PIN check.
        '' &HFF = The PIN code was written. It is a datel key accepted PIN.

        Dim RepBuf(30) As Byte


        If SendMsgCNTRLToSWIFT_SNR(PuertoSerie, SNR, "P" & PIN, RepBuf, 1000) = 0 Then
            ST_PIN = RepBuf(0)
            ST_PROTECTED = RepBuf(1)
            EntrarPIN_SNR = True
        Else
            ' &H81 is none of the status codes listed above, so callers can tell a failed exchange
            ' from a device status.
            ST_PIN = &H81
            ST_PROTECTED = &H81
            EntrarPIN_SNR = False
        End If

    End Function

    Public Function CambiarCalSwitchSoftware(ByRef PuertoSerie As System.IO.Ports.SerialPort, ByVal SNR As Long, ByVal PIN As String, ByVal ST_CALSW As Integer, ByRef ST_PIN As Integer, ByRef ST_PROTECTED As Integer) As Boolean
        'Return: True/False , if the command was sent succesfully.
        'Rep_ST_PIN:
        '' &H01 = Error writting the PIN
        '' &H00 = The PIN code was written accepted SW PIN.
        '' &H80 = No PIN check.
        'Rep_ST_PROTECTED:
        '' &H00 = The PIN code was written. The accepted PIN is the SW one.
        '' &H01 = The PIN code was written. It could be a datel key accepted as the ST_PIN was &H00.
        '' &H80 = No PIN check.
        '' &HFF = The PIN code was written. It is a datel key accepted PIN.

        Dim RepBuf(30) As Byte
        Dim Temp_Str As String
        ' The switch value goes out as one character right after the PIN with no separator, so its
        ' position depends on the PIN's length.
        Temp_Str = Chr(ST_CALSW)

        If SendMsgCNTRLToSWIFT_SNR(PuertoSerie, SNR, "X" & PIN & Temp_Str, RepBuf, 1000) = 0 Then
            ST_PIN = RepBuf(0)
            ST_PROTECTED = RepBuf(1)
            CambiarCalSwitchSoftware = True
        Else
            ST_PIN = &H81
            ST_PROTECTED = &H81
            CambiarCalSwitchSoftware = False
        End If

    End Function

    Private Function ConvertirAPseudobinario(ByVal buf() As Byte, ByVal longitud As Integer) As String
        Dim i As Integer
        Dim t1, t2 As Byte
        Dim b As Byte
        Dim str As String

        str = ""
        For i = 0 To longitud - 1
            b = buf(i)
            t1 = b \ 16
            t2 = b And &HF
            ' Or with &H30 equals adding it, since the low nibble of &H30 is 0. Each byte yields
            ' two characters; &H3C gives "3<".
            str = str + Chr(&H30 Or t1)
            str = str + Chr(&H30 Or t2)

        Next
        ConvertirAPseudobinario = str
    End Function

    Public Function lDecodificarNumeroPseudoBinario(ByVal buf As String, ByVal longitud As Integer) As Long
        Dim i As Integer
        Dim l As Long

        l = 0
        ' Reads longitud characters big-endian, using the low nibble of each. Example: "0012"
        ' gives 18. Up to 15 characters always fit in a Long. A string shorter than longitud makes
        ' Asc throw.
        For i = 1 To longitud
            l = l * 16
            l = l + (Asc(Mid(buf, i, 1)) And &HF)
        Next
        lDecodificarNumeroPseudoBinario = l
    End Function

    Public Function lDecodificarNumeroPseudoBinarioArray(ByVal buf() As Byte, ByVal longitud As Integer) As Long
        Dim i As Integer
        Dim l As Long

        l = 0
        For i = 1 To longitud
            l = l * 16
            ' buf needs at least longitud elements.
            l = l + (buf(i - 1) And &HF)
        Next
        lDecodificarNumeroPseudoBinarioArray = l
    End Function


    Public Sub InicializaSeriePC_Control(ByRef PuertoSerie As System.IO.Ports.SerialPort)
        If PuertoSerie.IsOpen Then
            PuertoSerie.Close()
        End If

        ' Leaves the port closed; callers open it afterwards.
        PuertoSerie.BaudRate = 38400
        PuertoSerie.Parity = System.IO.Ports.Parity.None
        PuertoSerie.DataBits = 8
        PuertoSerie.StopBits = System.IO.Ports.StopBits.One
        PuertoSerie.WriteBufferSize = 512  'Default = 512
        PuertoSerie.Encoding = System.Text.Encoding.GetEncoding(1252)

    End Sub

    Public Function BuscarEquipoPorSNR(ByVal SNR_search As Long, ByVal PIN_search As String) As Boolean

        Dim RepBuf(60) As Byte
        Dim ReturnValue As Integer

        ByteFinalDeMensaje = &HF3
        System.Threading.Thread.Sleep(50)

        PonerEquiposEnPCControlMode(FormAccesoManual.SerialPort1)
        ReturnValue = SendMsgCNTRLToSWIFT_SNR(FormAccesoManual.SerialPort1, SNR_search, "S", RepBuf, 1000)

        ' Any nonzero code, whether timeout (1) or bad checksum (2), triggers exactly one retry.
        If ReturnValue Then     'If errors happended we try twice
            ReturnValue = SendMsgCNTRLToSWIFT_SNR(FormAccesoManual.SerialPort1, SNR_search, "S", RepBuf, 1000)
        End If

        If ReturnValue = 0 Then
            'El equipo respondió. Preparamos el paso siguente.
            'Ponemos ponemos el equipo en Remote para poder hacer PC-CNTRL
            If bPonerEquipoEnRemoto(SNR_search, PIN_search) = False Then
                'Error trying to put the equipment in REMOTE
                ReturnValue = 1
            End If
        End If

        'Close the serial port
        If GlobalSerialPort.IsOpen Then
            GlobalSerialPort.Close()
        End If

        If ReturnValue = 0 Then
            BuscarEquipoPorSNR = True
        Else
            BuscarEquipoPorSNR = False
        End If
    End Function

    Public Function bPonerEquipoEnRemoto(ByVal SNR_search As Long, ByVal PIN_search As String) As Boolean
        Dim ReturnValue As Integer
        Dim RepBuf(30) As Byte

        ReturnValue = SendMsgCNTRLToSWIFT_SNR(GlobalSerialPort, SNR_search, "C" & PIN_search, RepBuf, 1000)
        ' Success means only that a reply with a valid checksum arrived; the contents of RepBuf
        ' are not checked.
        If ReturnValue = 0 Then
            bPonerEquipoEnRemoto = True
        Else
            bPonerEquipoEnRemoto = False
        End If
    End Function
End Module
