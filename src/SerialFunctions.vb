''' <summary>
''' Talks to a serial-attached dispensing unit by framing commands as short ASCII-led byte arrays,
''' sending them on the shared TF.SerialPort1, and parsing fixed-length replies. Most multi-byte
''' uploads carry a trailing XOR checksum and wait for an ACK byte through TransmitByteArrayW_CHK.
''' Most record downloads read a checksummed reply through Ser_WaitForBytesW_CHK. Every operation
''' first calls ReadySerialPort, which opens or switches the port, clears stale input and resets
''' TF.SerialError. The DCUPLOAD_ routines chain an upload, a download and a comparison, and throw
''' when TF.SerialError is set, so callers must handle exceptions and read TF.SerialError for the
''' cause.
''' </summary>
Module SerialFunctions
    Const NameAddress = 10
    Const SerialAddress = 0
    Const MAX16 As Integer = 65535
    ''' <summary>
    ''' Width of the unit-name and cocktail-name fields; DOWNLOAD_LiquidItem declares its own local
    ''' NameLength of 24, which hides this one inside that method.
    ''' </summary>
    Const NameLength = 25
    ''' <summary>
    ''' Data bytes in a liquid record, not counting the checksum byte that follows it on the wire.
    ''' </summary>
    Const EXTM_LIQUID_ITEMS_Length = 60
    Const EXTM_COCKTAIL_ITEMS_Length = 150
    ''' <summary>
    ''' 3 header bytes plus a 24-character liquid name, so the first price/size field of an uploaded
    ''' liquid sits at index 27.
    ''' </summary>
    Const EXTM_ITEMS_PSstart = 27
    Const EXTM_ITEMS_PSlength = 8
    ''' <summary>
    ''' 16 rows times 8 columns, one byte per button.
    ''' </summary>
    Const INTM_BUTTONTABLE_Length = 128
    ''' <summary>
    ''' Number of attempts used by every retry loop here, including the verify loops in the
    ''' DCUPLOAD_ routines.
    ''' </summary>
    Const RetryMax = 3

    ''' <summary>
    ''' XORs every byte from start through the last element, so leading header bytes can be left out
    ''' of the sum. For example, bytes 01, 02, 04 give 07. An all-zero or empty range gives 0.
    ''' </summary>
    Friend Function CreateXORCheckSum(ByVal bytearr() As Byte, Optional ByVal start As Integer = 0) As Byte
        Dim CheckSum As Byte = 0
        For i = start To UBound(bytearr)
            CheckSum = CheckSum Xor bytearr(i)
        Next

        Return CheckSum
    End Function

    ''' <summary>
    ''' Treats the last element as the checksum and XORs only the bytes before it, from start. For
    ''' example, 01 02 04 07 passes. A one-byte array passes only when that byte is 0, and an empty
    ''' array throws on the index.
    ''' </summary>
    Friend Function CheckXORCheckSum(ByVal bytearrwsum() As Byte, Optional ByVal start As Integer = 0) As Boolean
        Dim CheckSum As Byte = 0
        For i = start To UBound(bytearrwsum) - 1
            CheckSum = CheckSum Xor bytearrwsum(i)
        Next
        Return CheckSum = bytearrwsum(UBound(bytearrwsum))
    End Function

    ''' <summary>
    ''' Returns a new array one byte longer, with the XOR of bytes start..end appended. The return
    ''' type is Object, so callers pass it straight to TransmitByteArrayW_CHK.
    ''' </summary>
    Friend Function AddXORCheckSumtoByteArray(ByVal bytearr() As Byte, Optional ByVal start As Integer = 0)
        Dim CheckSum As Byte = 0
        For i = start To UBound(bytearr)
            CheckSum = CheckSum Xor bytearr(i)
        Next
        ' ReDim on the ByVal parameter rebinds only the local variable, so the caller's array
        ' keeps its original length.
        ReDim Preserve bytearr(UBound(bytearr) + 1)
        bytearr(UBound(bytearr)) = CheckSum

        Return bytearr 'return array containing xorsum at the end
    End Function

    ''' <summary>
    ''' Clears the shared error state and then makes TF.SerialPort1 open on the requested port,
    ''' falling back to TF.COMport. Any exception from closing, renaming, opening or reading is
    ''' turned into a False return with ErrorType set. Nothing is thrown to the caller.
    ''' </summary>
    Friend Function ReadySerialPort(Optional ByVal COMport As String = Nothing) As Boolean
        TF.SerialError.SerError = False
        TF.SerialError.ErrorSource = ""
        TF.SerialError.ErrorType = ""

        If COMport Is Nothing Then
            COMport = TF.COMport
        End If

        With TF.SerialPort1
            'try to close the serial port if it is a different port
            Try
                ' SerialPort refuses a PortName change while open, so the port is closed first and
                ' only when the name actually differs. Calling again on the same port keeps the
                ' existing connection.
                If .PortName <> COMport Then
                    If .IsOpen Then .Close()
                    .PortName = COMport
                End If
                If Not .IsOpen Then .Open()

                'to clear any incorrect characters sitting in the buffer
                If .BytesToRead > 0 Then
                    ' Discards leftover bytes and then waits TF.SerDelay so that any reply still
                    ' arriving does not get read as the answer to the next command.
                    .ReadExisting()
                    Threading.Thread.Sleep(TF.SerDelay)
                End If
            Catch
                TF.SerialError.SerError = True
                TF.SerialError.ErrorType = "Cannot Open " & COMport
                Return False
            End Try
        End With
        Return True
    End Function

    ''' <summary>
    ''' Only checks the count of bytes waiting and never reads them. It returns as soon as the count
    ''' is reached, so a short timeout can still succeed on the first poll.
    ''' </summary>
    Friend Function Ser_WaitForBytes(ByVal bytes As Integer, ByVal ms_timeout As Integer) As Boolean
        ' Polling sleeps 10 ms and runs ms_timeout/10 + 1 times. For example, 350 gives 36
        ' polls, about 360 ms.
        Dim retry As Integer = ms_timeout / 10
        For i = 0 To retry
            Threading.Thread.Sleep(10)
            If TF.SerialPort1.BytesToRead >= bytes Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Waits for exactly `bytes` bytes, where the last one is an XOR checksum over the others. On a
    ''' match, it returns the data without that checksum. For example, asking for 11 bytes yields
    ''' 10.
    ''' </summary>
    Friend Function Ser_WaitForBytesW_CHK(ByVal bytes As Integer, ByVal ms_timeout As Integer) As Byte()
        Dim retry As Integer = ms_timeout / 10
        For i = 0 To retry
            Threading.Thread.Sleep(10) 'wait at least 10 ms between retries
            If TF.SerialPort1.BytesToRead >= bytes Then
                Dim bytarr(bytes - 1) As Byte
                TF.SerialPort1.Read(bytarr, 0, bytes)
                ' A failed checksum does not end the wait: those bytes are already consumed, so a
                ' later poll needs another full `bytes` to arrive before it can succeed.
                If CheckXORCheckSum(bytarr) Then
                    ReDim Preserve bytarr(UBound(bytarr) - 1) ' take off the end xorsum 
                    Return bytarr
                End If
            End If
        Next

        ' The timeout is reported only by this exception. Every caller wraps the call in Try and
        ' treats the exception as one failed attempt.
        Throw New Exception
    End Function


    Friend Function SerialCheckSuccess(Optional ByVal WaitinMS As Integer = 350)
        'returns 6 if ACK, 21 if NAK, or false if No Response
        If Ser_WaitForBytes(1, WaitinMS) Then
            Dim response As Integer = TF.SerialPort1.ReadByte 'returns NAK or ACK
            ' Only a NAK sets SerError. An unexpected byte is returned as is with SerError False,
            ' and callers comparing against 6 count it as a failure.
            Select Case response
                Case 6 'ACK
                    TF.SerialError.SerError = False
                Case 21 ' NAK
                    TF.SerialError.SerError = True
                Case Else
                    TF.SerialError.SerError = False
            End Select
            ' Any bytes after the acknowledgement are dropped, with a 100 ms pause, so they cannot
            ' be mistaken for the next reply.
            If TF.SerialPort1.BytesToRead > 0 Then
                TF.SerialPort1.ReadExisting() 'clear serial buffer after ack
                Threading.Thread.Sleep(100)
            End If
            Return response
        Else
            ' No reply is reported through ErrorType and a False return, but SerError stays False.
            ' The caller's own error handling decides whether this is fatal.
            TF.SerialError.SerError = False
            TF.SerialError.ErrorType = "No Response"
            Threading.Thread.Sleep(50)
            Return False
        End If
    End Function


    Friend Sub WriteByteArraytoSerialPort(ByVal ByteArray() As Byte)
        ' The bytes go to the port as they are, whatever its text encoding.
        TF.SerialPort1.DiscardOutBuffer() 'clear the output buffer so this device doesnt take XON signal and send all data instantaneously

        TF.SerialPort1.Write(ByteArray, 0, ByteArray.Length)
    End Sub

    'writes byte array then returns true if we get ack within waittimems milliseconds. retries 3 times 
    Friend Function TransmitByteArrayW_CHK(ByVal bytearray() As Byte, Optional ByVal WaitTimeMS As Integer = 0) As Boolean
        Dim response As Integer
        For i = 1 To RetryMax ' retry 3 times
            TF.SerialPort1.ReadExisting() 'try to clear serial port buffer. (sserialcheck success also does this after ack
            WriteByteArraytoSerialPort(bytearray)
            ' With the default WaitTimeMS of 0, Ser_WaitForBytes makes a single poll after about
            ' 10 ms. Callers that expect a slow acknowledgement pass 1000.
            If SerialCheckSuccess(WaitTimeMS) = 6 Then Return True
            Threading.Thread.Sleep(250)
        Next
        Return False
    End Function

    ''' <summary>
    ''' Probes either the given port or every port the system lists. On each port it sends "&gt;V"
    ''' up to three times and accepts a reply whose first seven characters match the expected
    ''' identifier, ignoring case. It returns the matching port name, or Nothing if no port answers.
    ''' TF.SerialPort1 is left on the last port tried.
    ''' </summary>
    Friend Function FindUnit(Optional ByVal COMport As String = Nothing) As String
        Dim ArrayOfPorts() As String

        If COMport Is Nothing Then 'if passed port wasnt set then search through every port
            ArrayOfPorts = IO.Ports.SerialPort.GetPortNames()
        Else
            ReDim ArrayOfPorts(0)
            ArrayOfPorts(0) = COMport
        End If

        Dim response As String

        For Each port In ArrayOfPorts
            For i = 1 To RetryMax
                If ReadySerialPort(port) Then
                    TF.SerialPort1.Write(">V")
                    ' Waiting for 13 bytes guarantees that the seven-character prefix and the
                    ' version text after it are present before Substring runs.
                    If Ser_WaitForBytes(13, 350) Then
                        response = TF.SerialPort1.ReadExisting()
                        If response.Substring(0, 7).ToUpper = "MINIBAR" Then
                            ' The text from index 9 onward is parsed as the hardware version. The
                            ' two characters between the prefix and the version are skipped.
                            TF.HardWareVersion = CDec(response.Substring(9))
                            Return port
                        End If
                    End If
                End If
            Next
        Next

        Return Nothing
    End Function

   ''' <summary>
   ''' Sends "&gt;s" and expects 10 data bytes plus a checksum. The bytes are returned as uppercase
   ''' hex without separators, so the result is 20 characters. On every failure, including a port
   ''' that will not open, it returns "**ERROR**" with SerError and ErrorSource set.
   ''' </summary>
   Friend Function DOWNLOAD_SerialNumber(Optional ByVal COMport As String = Nothing) As String
        Dim sp As IO.Ports.SerialPort = TF.SerialPort1
        Dim response As String
        Dim serialbytes(10) As Byte
        If ReadySerialPort(COMport) Then
            For i = 1 To RetryMax
                sp.ReadExisting()
                Threading.Thread.Sleep(TF.SerDelay)
                sp.Write(">s")
                Try
                    Dim bytearray() As Byte = Ser_WaitForBytesW_CHK(11, 250)
                    ' BitConverter.ToString gives "0A-FF"-style text. Removing the dashes turns
                    ' bytes 0A, FF into "0AFF".
                    response = BitConverter.ToString(bytearray).Replace("-", "")
                    Return response
                Catch
                End Try
            Next i
        End If
        TF.SerialError.SerError = True
        TF.SerialError.ErrorSource = "DOWNLOAD_SerialNumber"
        response = "**ERROR**"
        Return response
    End Function

    ''' <summary>
    ''' Sends "&gt;S" with three fixed bytes and the local clock, then reads the serial number back
    ''' from the unit through DOWNLOAD_SerialNumber. It returns "**NONE**" when the port will not
    ''' open or the frame is not acknowledged.
    ''' </summary>
    Friend Function UPLOAD_SerialNumber(Optional ByVal COMport As String = Nothing) As String
        If Not ReadySerialPort(COMport) Then Return "**NONE**"
        Dim timenow As Date = Date.Now
        Dim bytearr(11) As Byte
        bytearr(0) = Asc(">"c)
        bytearr(1) = Asc("S"c)
        bytearr(2) = 4
        bytearr(3) = 0
        bytearr(4) = 0
        ' Year minus 2000 must fit a Byte, which holds for years 2000 through 2255. DayOfWeek
        ' counts Sunday as 0.
        bytearr(5) = timenow.Year - 2000
        bytearr(6) = timenow.Month
        bytearr(7) = timenow.Day
        bytearr(8) = timenow.DayOfWeek
        bytearr(9) = timenow.Hour
        bytearr(10) = timenow.Minute
        bytearr(11) = timenow.Second

        ' The checksum starts at index 2, so the ">S" prefix is not included, and the ACK wait
        ' uses the short default.
        If TransmitByteArrayW_CHK(AddXORCheckSumtoByteArray(bytearr, 2)) Then
            Return DOWNLOAD_SerialNumber(COMport)
        Else
            MessageBox.Show("Serial Write Error. Check Cable.")
            TF.SerialError.SerError = True
            Return "**NONE**"
        End If
    End Function

    Friend Function UPLOAD_POS(ByVal POSstring As String, Optional ByVal COMport As String = Nothing)
        Dim flow_control As Boolean = False

        Dim posarray(5) As Byte
        ReadySerialPort(COMport)
        Dim POSparts() As String = POSstring.Split(" "c)

        ' Code 3 has no name here. An unlisted name leaves the code at 0 but still goes on to read
        ' the remaining fields.
        Select Case POSparts(0)
            Case "**NONE**"
                posarray(0) = 0
            Case "SAMSUNG-US"
                posarray(0) = 1
            Case "INFOGENESIS"
                posarray(0) = 2
            Case "SOFTTOUCH"
                posarray(0) = 4
            Case "MICROS"
                posarray(0) = 5
            Case "ALOHA"
                posarray(0) = 6
            Case "FOCUS"
                posarray(0) = 7
        End Select


        ' The name "**NONE**" skips the remaining fields, so a bare "**NONE**" string does not
        ' fail on the missing indexes.
        If POSparts(0) <> "**NONE**" Then
            Select Case POSparts(1)
                Case "2400"
                    posarray(1) = 0
                Case "4800"
                    posarray(1) = 1
                Case "9600"
                    posarray(1) = 2
                Case "14400"
                    posarray(1) = 3
                Case "19200"
                    posarray(1) = 4
                Case "28800"
                    posarray(1) = 5
                Case "38400"
                    posarray(1) = 6
                Case "57600"
                    posarray(1) = 7
                Case "76800"
                    posarray(1) = 8
                Case "115200"
                    posarray(1) = 9
            End Select
            ' Data bits go out as the character code of the field's first character, for example
            ' "8" becomes 56. Parity and stop bits are converted from their text straight to byte
            ' values.
            posarray(2) = Asc(POSparts(2))
            posarray(3) = POSparts(3)
            posarray(4) = POSparts(4)
        End If

        Dim bytearray(6) As Byte
        bytearray(0) = Asc("@")
        bytearray(1) = Asc("P")
        bytearray(2) = posarray(0)
        bytearray(3) = posarray(1)
        bytearray(4) = posarray(2)
        bytearray(5) = posarray(3)
        bytearray(6) = posarray(4)

        ' The checksum covers only the five setting bytes after "@P", and the unit gets 1000 ms to
        ' acknowledge.
        If TransmitByteArrayW_CHK(AddXORCheckSumtoByteArray(bytearray, 2), 1000) Then
            Return True
        Else
            TF.SerialError.SerError = True
            TF.SerialError.ErrorSource = "UPLOAD_POS"
            Return False
        End If
    End Function

    Friend Function DOWNLOAD_POS(Optional ByVal COMport As String = Nothing) As String
        Dim PortReady As Boolean = ReadySerialPort(COMport)
        Dim posarray(4) As Byte
        Dim POSstring As String = "FAIL"
        Dim baud_rate As String = Nothing
        Dim data_bits As String = Nothing
        Dim parity As String = Nothing
        Dim stop_bits As String = Nothing

        Dim Gotdata As Boolean = False
        Dim i As Integer = 0

        With TF.SerialPort1
            ' The loop ends on the first reply with known system and baud codes, or after three
            ' tries, whichever comes first.
            While PortReady AndAlso Not (Gotdata Or i = 3)
                .Write("@p")
                If Ser_WaitForBytes(5, 350) Then
                    .Read(posarray, 0, 5)
                    Gotdata = True
                    Select Case posarray(0)
                        Case 0
                            POSstring = "**NONE**"
                        Case 1
                            POSstring = "SAMSUNG-US"
                        Case 2
                            POSstring = "INFOGENESIS"
                        Case 4
                            POSstring = "SOFTTOUCH"
                        Case 5
                            POSstring = "MICROS"
                        Case 6
                            POSstring = "ALOHA"
                        Case 7
                            POSstring = "FOCUS"
                        Case Else
                            ' An unknown code clears Gotdata, so the loop sends "@p" again instead
                            ' of accepting a partial decode.
                            Gotdata = False
                    End Select

                    Select Case posarray(1)
                        Case 0
                            baud_rate = "2400"
                        Case 1
                            baud_rate = "4800"
                        Case 2
                            baud_rate = "9600"
                        Case 3
                            baud_rate = "14400"
                        Case 4
                            baud_rate = "19200"
                        Case 5
                            baud_rate = "28800"
                        Case 6
                            baud_rate = "38400"
                        Case 7
                            baud_rate = "57600"
                        Case 8
                            baud_rate = "76800"
                        Case 9
                            baud_rate = "115200"
                        Case Else
                            Gotdata = False
                    End Select


                    ' Chr reverses the character-code encoding used on upload. Parity and stop
                    ' bits come back as their numeric text.
                    data_bits = Chr(posarray(2))
                    parity = posarray(3)
                    stop_bits = posarray(4)
                End If
                i += 1
            End While
        End With
        If Not Gotdata Then
            MessageBox.Show("Serial Read Error. Check Cable")
            TF.SerialError.SerError = True
        End If
        ' "**NONE**" is returned bare, matching the short form UPLOAD_POS accepts, so a round trip
        ' compares equal.
        If POSstring = "**NONE**" Then
            Return POSstring
        Else
            Return POSstring & " " & baud_rate & " " & data_bits & " " & parity & " " & stop_bits
        End If

    End Function
    Friend Function DOWNLOAD_BasePourTimesOnPS1(Optional COMport As String = Nothing) As Boolean
        If Not ReadySerialPort(COMport) Then Return Nothing

        Const AddressOfBase As Integer = &H69

        Dim sp As IO.Ports.SerialPort = TF.SerialPort1
        If ReadySerialPort(COMport) Then
            For i As Integer = 1 To RetryMax
                sp.ReadExisting()
                Threading.Thread.Sleep(TF.SerDelay)
                sp.Write("@z")
                Try
                    If Ser_WaitForBytes(1, 250) Then
                        TF.SerialError.SerError = False
                        Return CBool(TF.SerialPort1.ReadByte)
                    End If
                Catch

                End Try
            Next
        End If
        TF.SerialError.SerError = True
        Return Nothing
    End Function

    Friend Function UPLOAD_BasePourTimesOnPS1(ByVal base As Boolean, Optional COMport As String = Nothing) As Boolean
        If Not ReadySerialPort(COMport) Then Return Nothing

        Dim dataarr(2) As Byte
        dataarr(0) = Asc("@")
        dataarr(1) = Asc("Z")
        If base Then
            dataarr(2) = 1 'base
        Else
            dataarr(2) = 0 'rocks
        End If

        If TransmitByteArrayW_CHK(dataarr) Then
            Return True
        Else
            TF.SerialError.SerError = True
            TF.SerialError.ErrorSource = "UPLOAD_BasePourTimesOnPS1"
            Return False
        End If

    End Function

    Friend Function ClearMemory(Optional ByVal COMport As String = Nothing) As Boolean
        If ReadySerialPort(COMport) Then
            For i As Integer = 1 To RetryMax
                TF.SerialPort1.Write("@T")
                If SerialCheckSuccess(500) = 6 Then Return True
            Next
        End If
        Return False
    End Function

    Friend Function DOWNLOAD_UnitName(Optional ByVal COMport As String = Nothing) As String
        Dim sp As IO.Ports.SerialPort = TF.SerialPort1

        ReadySerialPort(COMport)
        For i As Integer = 1 To RetryMax
            sp.ReadExisting()
            Threading.Thread.Sleep(TF.SerDelay)
            sp.Write("@n")
            ' Each request gets up to four waits of about 360 ms before it is sent again.
            For x As Integer = 1 To 4
                If Ser_WaitForBytes(NameLength + 1, 350) Then
                    ' ReadExisting takes everything buffered, so the 26th byte and anything after
                    ' it are discarded along with the name.
                    Return Trim(FileFunctions.RemoveNonStringChars(sp.ReadExisting.Substring(0, NameLength)))
                End If
            Next

        Next
        TF.SerialError.SerError = True
        Return "**NONE**"
    End Function
    Friend Function UPLOAD_UnitName(ByVal name As String, Optional ByVal COMport As String = Nothing)
        Dim sp As IO.Ports.SerialPort = TF.SerialPort1

        Dim bytesent As Integer
        Dim UnitnameArray(NameLength + 2) As Byte
        UnitnameArray(0) = Asc("@")
        UnitnameArray(1) = Asc("N")

        Dim leng As Integer

        Dim gotack As Boolean = False
        If ReadySerialPort(COMport) Then
            For i = 0 To (name.Length - 1) 'assign letters to name array by ascii code
                UnitnameArray(i + 2) = Asc(name.Substring(i, 1))
            Next

            ' The XOR includes the last slot while it is still 0, which does not change the
            ' result, so the checksum covers exactly the name bytes.
            UnitnameArray(UBound(UnitnameArray)) = CreateXORCheckSum(UnitnameArray, 2)

            If TransmitByteArrayW_CHK(UnitnameArray) Then
                Return True
            Else
                TF.SerialError.SerError = True
                TF.SerialError.ErrorSource = "UPLOAD_UnitName"
                Return False
            End If
        Else
            Return False
        End If
    End Function


    Friend Function DOWNLOAD_LiquidItem(ByVal num As Integer, Optional ByVal COMport As String = Nothing) As objLiquid
        ' In the liquid reply, the name field is 24 bytes. This hides the module's 25.
        Const NameLength = 24
        Dim LIQ As New objLiquid

        Dim res As String = ""
        Dim success As Boolean = False
        If ReadySerialPort(COMport) Then
            For i = 1 To RetryMax
                TF.SerialPort1.ReadExisting()
                Threading.Thread.Sleep(TF.SerDelay)
                ' The liquid number is sent as a single character after the command letters.
                TF.SerialPort1.Write("@l" & Chr(num))
                Try
                    Dim bytarr() As Byte = Ser_WaitForBytesW_CHK(EXTM_LIQUID_ITEMS_Length + 1, 250)
                    With LIQ
                        If bytarr(0) = 255 Then
                            LIQ.Initialize(num)
                            Return LIQ
                        End If
                        .Used = True
                        .Number = num

                        ' The whole buffer is decoded as ASCII and only the first 24 characters
                        ' are kept as the name.
                        .Name = FileFunctions.RemoveNonStringChars(System.Text.Encoding.ASCII.GetString(bytarr).Substring(0, NameLength).Trim)

                        Dim pcount As Integer = NameLength
                        ' Two bytes, low byte first, in hundredths. For example, C4 09 gives 196 +
                        ' 9 × 256 = 2500, so 25.00 per litre. CInt keeps the sum in Integer
                        ' arithmetic.
                        .CostPerL = (CInt(bytarr(pcount)) + 256 * bytarr(pcount + 1)) / 100 'if changed cost per L must also change it h_class
                        pcount += 2
                        .PourDevice = bytarr(pcount)
                        pcount += 1
                        ' Each of the four pour sizes takes 8 bytes: PLU, price in hundredths,
                        ' amount in TF.OunceCal units, and pour time. With the 27 bytes before
                        ' them, this uses 59 of the 60 bytes.
                        For i2 As Integer = 1 To 4
                            .PLU(i2) = CInt(bytarr(pcount)) + 256 * bytarr(pcount + 1)
                            pcount += 2
                            LIQ(i2) = (CInt(bytarr(pcount)) + 256 * bytarr(pcount + 1)) / 100
                            pcount += 2
                            .PourAmount(i2) = (CInt(bytarr(pcount)) + 256 * bytarr(pcount + 1)) / TF.OunceCal
                            pcount += 2
                            .PourTime(i2) = CInt(bytarr(pcount)) + 256 * bytarr(pcount + 1)
                            pcount += 2
                        Next
                    End With
                    Return LIQ
                Catch
                End Try
            Next
        End If

        TF.SerialError.SerError = True
        Return Nothing
    End Function

    '****************Upload an liquid
    Friend Function UPLOAD_LiquidItem(ByVal LIQ As objLiquid, Optional ByVal COMport As String = Nothing)
        ' Builds a 63-byte "@L" frame: the liquid number at index 2, the name from index 3, and
        ' the fields from index 27, each written low byte first. An unused liquid is sent as all
        ' 0xFF after the number, which DOWNLOAD_LiquidItem reads as an empty slot. Every scaled
        ' value must stay below 65536 to fit two bytes.
        Dim posarr(EXTM_LIQUID_ITEMS_Length + 2) As Byte
        If ReadySerialPort(COMport) Then
            posarr(0) = Asc("@")
            posarr(1) = Asc("L")

            posarr(2) = LIQ.Number
            If LIQ.Used Then
                Dim pcount As Integer
                For i As Integer = 1 To LIQ.Name.Length
                    posarr(2 + i) = Asc(LIQ.Name.Substring(i - 1, 1))
                Next

                pcount = EXTM_ITEMS_PSstart
                ' Scaled values are Doubles: Mod and \ produce the two bytes. For example, 25.00
                ' becomes 2500, which is sent as 196 then 9.
                posarr(pcount) = (LIQ.CostPerL * 100) Mod 256 ' scaled by 100
                posarr(pcount + 1) = (LIQ.CostPerL * 100) \ 256
                pcount += 2
                posarr(pcount) = LIQ.PourDevice
                pcount += 1
                For i As Integer = 1 To 4
                    posarr(pcount) = LIQ.PLU(i) Mod 256
                    posarr(pcount + 1) = LIQ.PLU(i) \ 256
                    pcount += 2
                    posarr(pcount) = (LIQ(i) * 100) Mod 256
                    posarr(pcount + 1) = (LIQ(i) * 100) \ 256
                    pcount += 2
                    posarr(pcount) = (LIQ.PourAmount(i) * TF.OunceCal) Mod 256
                    posarr(pcount + 1) = (LIQ.PourAmount(i) * TF.OunceCal) \ 256
                    pcount += 2
                    posarr(pcount) = LIQ.PourTime(i) Mod 256
                    posarr(pcount + 1) = LIQ.PourTime(i) \ 256
                    pcount += 2
                Next i
            Else
                For i As Integer = 3 To UBound(posarr)
                    posarr(i) = &HFF
                Next
            End If

            ' The checksum starts at index 3, so both the command letters and the liquid number
            ' are left out of it.
            If TransmitByteArrayW_CHK(AddXORCheckSumtoByteArray(posarr, 3), 1000) Then
                Return True
            End If
        End If
        TF.SerialError.SerError = True
        TF.SerialError.ErrorSource = "UPLOAD_LiquidItem(" & LIQ.Number & ")"
        Return False

    End Function

    '******************Dowload a cocktail********************************************
    Friend Function DOWNLOAD_CocktailItem(ByVal num As Integer, Optional ByVal COMport As String = Nothing)
        ' Requests cocktail num with "@k" and reads 150 data bytes plus a checksum. The reply
        ' holds a 25-byte name, the liquid number of each ingredient, and then for each of four
        ' pour sizes a PLU, a price, and each ingredient's amount and time. It returns Nothing
        ' with SerError set when all three attempts fail.
        Dim COCK As New objCocktail

        Dim res As String = ""
        Dim success As Boolean = False
        If ReadySerialPort(COMport) Then
            For i = 1 To RetryMax
                TF.SerialPort1.ReadExisting()
                Threading.Thread.Sleep(TF.SerDelay)
                TF.SerialPort1.Write("@k" & Chr(num))
                Try
                    Dim bytarr() As Byte = Ser_WaitForBytesW_CHK(EXTM_COCKTAIL_ITEMS_Length + 1, 250)
                    With COCK
                        .Number = num
                        ' An unused slot still reports the requested number.
                        If bytarr(0) = 255 Then
                            COCK.Initialize(num)
                            Return COCK
                        End If
                        .Used = True
                        ' The cocktail name field uses the module's 25-byte width, unlike the 24
                        ' bytes used for liquids.
                        .Name = FileFunctions.RemoveNonStringChars(System.Text.Encoding.ASCII.GetString(bytarr).Substring(0, NameLength).Trim)


                        Dim pcount As Integer = NameLength

                        For i2 As Integer = 1 To TF.MAX_INGREDIENTS 'get the liquid number of the ingredients
                            ' A liquid number above TF.MAX_LIQUIDS is replaced with 0 before it is
                            ' stored, so later lookups by liquid number stay within range.
                            If bytarr(pcount) > TF.MAX_LIQUIDS Then bytarr(pcount) = 0
                            .Ingredient(i2).LiquidNumber = bytarr(pcount)
                            pcount += 1
                        Next
                        For i3 As Integer = 1 To 4
                            .PLU(i3) = CInt(bytarr(pcount)) + 256 * bytarr(pcount + 1)
                            pcount += 2
                            COCK(i3) = (CInt(bytarr(pcount)) + 256 * bytarr(pcount + 1)) / 100
                            pcount += 2
                            ' Ingredient amounts and times are nested inside each pour size, so
                            ' the reply is ordered by pour size first and then by ingredient.
                            For i4 As Integer = 1 To TF.MAX_INGREDIENTS  ' then get the amound of each for each pstime
                                .Ingredient(i4).PourAmount(i3) = (CInt(bytarr(pcount)) + 256 * bytarr(pcount + 1)) / TF.OunceCal
                                pcount += 2
                                .Ingredient(i4).PourTime(i3) = CInt(bytarr(pcount)) + 256 * bytarr(pcount + 1)
                                pcount += 2
                            Next
                        Next
                    End With
                    Return COCK
                Catch

                End Try
            Next
        End If

        TF.SerialError.SerError = True
        Return Nothing
    End Function

    '*****************Uploads Cocktail
    Friend Function UPLOAD_CocktailItem(ByVal COCK As objCocktail, Optional ByVal COMport As String = Nothing)
        ' Builds a 153-byte "@K" frame that mirrors DOWNLOAD_CocktailItem's layout after a 3-byte
        ' header, or all 0xFF after the number for an unused cocktail. It returns True on an ACK
        ' within 1000 ms. Otherwise it sets SerError and ErrorSource.
        Dim posarr(EXTM_COCKTAIL_ITEMS_Length + 2) As Byte
        With COCK
            If ReadySerialPort(COMport) Then
                For i As Integer = 0 To UBound(posarr)
                    posarr(i) = 0
                Next
                posarr(0) = Asc("@")
                posarr(1) = Asc("K")

                posarr(2) = COCK.Number
                If .Used Then
                    Dim pcount As Integer
                    For i As Integer = 1 To .Name.Length
                        posarr(2 + i) = Asc(COCK.Name.Substring(i - 1, 1))
                    Next

                    ' The fields start after the 3-byte header and the 25-byte name, at index 28.
                    pcount = 3 + NameLength
                    For i As Integer = 1 To TF.MAX_INGREDIENTS
                        posarr(pcount) = .Ingredient(i).LiquidNumber
                        pcount += 1
                    Next
                    For i3 As Integer = 1 To 4
                        posarr(pcount) = .PLU(i3) Mod 256
                        posarr(pcount + 1) = .PLU(i3) \ 256
                        pcount += 2
                        posarr(pcount) = ((COCK(i3) * 100) Mod 256)
                        posarr(pcount + 1) = (COCK(i3) * 100) \ 256
                        pcount += 2
                        For i4 As Integer = 1 To TF.MAX_INGREDIENTS
                            posarr(pcount) = (.Ingredient(i4).PourAmount(i3) * TF.OunceCal) Mod 256
                            posarr(pcount + 1) = (.Ingredient(i4).PourAmount(i3) * TF.OunceCal) \ 256
                            pcount += 2
                            posarr(pcount) = .Ingredient(i4).PourTime(i3) Mod 256
                            posarr(pcount + 1) = .Ingredient(i4).PourTime(i3) \ 256
                            pcount += 2
                        Next
                    Next
                Else
                    For i As Integer = 3 To UBound(posarr)
                        posarr(i) = &HFF
                    Next
                End If

                ' As with liquids, the checksum covers everything from index 3 on, leaving out the
                ' header and the cocktail number.
                If TransmitByteArrayW_CHK(AddXORCheckSumtoByteArray(posarr, 3), 1000) Then
                    Return True
                End If
            End If
        End With
        TF.SerialError.SerError = True
        TF.SerialError.ErrorSource = "UPLOAD_CocktailItem(" & COCK.Number & ")"
        Return False

    End Function

    ''' <summary>
    ''' Sends a 131-byte frame: a 3-byte header, then 128 button bytes in row order (16 rows of 8
    ''' columns) taken from either the forced-pour-size table or the regular table. It returns True
    ''' on an ACK within 1000 ms.
    ''' </summary>
    Friend Function UPLOAD_ButtonTable(ByVal BT As objButtonTable, ByVal rolled As Boolean, ByVal forcedpoursize As Boolean, Optional ByVal COMport As String = Nothing) As Boolean
        If ReadySerialPort(COMport) Then
            Dim bytarr(2 + INTM_BUTTONTABLE_Length) As Byte ' is based length 8*16 plus 2
            Dim arrindex As Integer = 3
            bytarr(0) = &H40
            bytarr(1) = &H42
            ' The third header byte selects one of four tables from the two flags. It matches the
            ' final letter DOWNLOAD_ButtonTable sends for the same flags.
            Select Case forcedpoursize
                Case False
                    If rolled Then
                        bytarr(2) = &H52
                    Else
                        bytarr(2) = &H4E
                    End If
                Case True
                    If rolled Then
                        bytarr(2) = &H66
                    Else
                        bytarr(2) = &H46
                    End If
            End Select
            ' Bytes are written row by row, so row r, column c lands at 3 + (r - 1) × 8 + (c - 1).
            ' For example, row 2, column 3 is at index 13.
            If forcedpoursize Then
                For r As Integer = 1 To 16
                    For c As Integer = 1 To 8
                        bytarr(arrindex) = BT.ForcedPS(c, r, rolled)
                        arrindex += 1
                    Next
                Next
            Else
                For r As Integer = 1 To 16
                    For c As Integer = 1 To 8
                        bytarr(arrindex) = BT(c, r, rolled)
                        arrindex += 1
                    Next
                Next
            End If

            ' The checksum starts at index 3, so only the 128 table bytes are covered.
            If TransmitByteArrayW_CHK(AddXORCheckSumtoByteArray(bytarr, 3), 1000) Then
                Return True
            End If
        End If

        TF.SerialError.SerError = True
        TF.SerialError.ErrorSource = "UPLOAD_ButtonTable(" & rolled & "," & forcedpoursize & ")"
        Return False
    End Function

    ''' <summary>
    ''' Requests one of the four button tables and fills a new objButtonTable from the 128-byte
    ''' reply, using the same row order as the upload. It returns Nothing only when the port cannot
    ''' be readied.
    ''' </summary>
    Friend Function DOWNLOAD_ButtonTable(ByVal rolled As Boolean, ByVal forcedpoursize As Boolean, Optional ByVal COMport As String = Nothing) As objButtonTable
        If ReadySerialPort(COMport) Then
            Dim BT As New objButtonTable
            Dim sp As IO.Ports.SerialPort = TF.SerialPort1
            Dim bytarr(INTM_BUTTONTABLE_Length - 1) As Byte
            If rolled Then
                If forcedpoursize Then
                    sp.Write("@bf")
                Else
                    sp.Write("@bR")
                End If
            Else
                If forcedpoursize Then
                    sp.Write("@bF")
                Else
                    sp.Write("@bN")
                End If
            End If

            ' Pauses for TF.SerSendPause before polling, so the unit has time to start sending the
            ' long reply.
            Threading.Thread.Sleep(TF.SerSendPause)

            ' This reply has no checksum. If 128 bytes do not arrive within the wait, BT is
            ' returned unfilled and SerError is set.
            If Ser_WaitForBytes(INTM_BUTTONTABLE_Length, 1000) Then
                TF.SerialPort1.Read(bytarr, 0, INTM_BUTTONTABLE_Length)
                If forcedpoursize Then
                    For r As Integer = 1 To 16
                        For c As Integer = 1 To 8
                            ' The reverse of the upload mapping: row 2, column 3 comes from offset
                            ' 10 of the reply.
                            BT.ForcedPS(c, r, rolled) = bytarr((r - 1) * 8 + (c - 1))
                        Next
                    Next
                Else
                    For r As Integer = 1 To 16
                        For c As Integer = 1 To 8
                            BT(c, r, rolled) = bytarr((r - 1) * 8 + (c - 1))
                        Next
                    Next
                End If
            Else
                TF.SerialError.SerError = True
            End If

            Return BT
        Else
            TF.SerialError.SerError = True
            TF.SerialError.ErrorSource = "DOWNLOAD_ButtonTable(" & rolled & "," & forcedpoursize & ")"

            Return Nothing
        End If
    End Function

    Friend Function DOWNLOAD_PourList(ByRef pr As objPourReport, Optional ByVal COMport As String = Nothing) As Boolean

        If ReadySerialPort(COMport) Then

            For i As Integer = 1 To RetryMax
                TF.SerialPort1.Write("@t")
                Try
                    Dim arr() As Byte = Ser_WaitForBytesW_CHK(513, 350)
                    Dim bytecount As Integer = 0

                    For i2 As Integer = 1 To TF.MAX_LIQUIDS
                        Dim PC As New objPourCount
                        PC.Number = i2
                        PC.Type = TF.TYPE_LIQUID
                        PC.Name = TF.Liquid(i2).Name
                        Dim NonZeroCount As Boolean = False
                        For i3 As Integer = 1 To 4
                            ' Liquid totals multiply each count by the stored per-size values. For
                            ' example, 3 pours at 1.5 oz add 4.5 to Amount_Actual.
                            PC(i3) = CInt(arr(bytecount)) + 256 * arr(bytecount + 1)
                            PC.Amount_Actual += PC(i3) * TF.Liquid(i2).PourAmount(i3)
                            PC.TotalRetail += PC(i3) * TF.Liquid(i2)(i3)
                            PC.TotalCost += PC(i3) * TF.Liquid(i2).PourAmount(i3) * TF.Liquid(i2).CostPerOz
                            If PC(i3) > 0 Then NonZeroCount = True
                            bytecount += 2
                        Next

                        ' Items with no pours are left out, so the report lists only items that
                        ' were used.
                        If NonZeroCount Then pr.Shots.Add(PC)
                    Next

                    For i2 As Integer = 1 To TF.MAX_COCKTAILS
                        Dim PC As New objPourCount
                        PC.Number = i2
                        PC.Type = TF.TYPE_COCKTAIL
                        PC.Name = TF.Cocktail(i2).Name
                        Dim NonZeroCount As Boolean = False
                        For i3 As Integer = 1 To 4
                            PC(i3) = CInt(arr(bytecount)) + 256 * arr(bytecount + 1)
                            If PC(i3) > 0 Then
                                NonZeroCount = True
                                ' Cocktail cost and retail value are added only for nonzero
                                ' counts, which gives the same totals because a zero count adds
                                ' nothing.
                                PC.TotalCost += TF.Cocktail(i2).Cost(i3) * PC(i3)
                                PC.TotalRetail += TF.Cocktail(i2)(i3) * PC(i3)
                            End If
                            bytecount += 2
                        Next

                        If NonZeroCount Then pr.Cocktails.Add(PC)
                    Next
                    Return True
                Catch
                End Try
            Next
        End If
        TF.SerialError.SerError = True
        Return Nothing
    End Function

    'For Calibration

    Friend Function SERIAL_SendCalRequest(ByVal Direction As Boolean) As Boolean
        ' Sends a three-byte frame on TF.COMport whose last byte is 1 or 0 depending on Direction,
        ' with no checksum. It returns True only when the ACK arrives within the short default
        ' wait, and False otherwise.
        If Not ReadySerialPort() Then Return False

        Dim NewByteAdd(2) As Byte
        NewByteAdd(0) = 64
        NewByteAdd(1) = 67
        If Direction Then
            NewByteAdd(2) = 1
        Else
            NewByteAdd(2) = 0
        End If

        If TransmitByteArrayW_CHK(NewByteAdd) Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Sends a five-byte frame on TF.COMport: two command bytes, the liquid number, then pourms
    ''' with the high byte first. That order is the reverse of the low-byte-first fields elsewhere
    ''' in this module.
    ''' </summary>
    Friend Function SERIAL_PourLiquid(ByVal liq As Integer, ByVal pourms As Integer) As Boolean
        If Not ReadySerialPort() Then Return False

        Dim NewByteAdd(4) As Byte
        NewByteAdd(0) = 64
        NewByteAdd(1) = 88
        NewByteAdd(2) = liq
        ' For example, 1500 ms is sent as 5 then 220, because 5 × 256 + 220 = 1500. pourms must be
        ' below 65536.
        NewByteAdd(3) = pourms \ 256
        NewByteAdd(4) = pourms Mod 256

        If TransmitByteArrayW_CHK(NewByteAdd) Then
            Return True
        End If
    End Function

    'upload/download check and only allow to upload until arrays match times

    Friend Sub DCUPLOAD_BasePourTimesOnPS1(ByVal base As Boolean, Optional ByVal COMport As String = Nothing)
        ' An error left over from an earlier call stops the sequence before anything is sent, so a
        ' batch of DCUPLOAD_ calls halts at its first failure.
        If TF.SerialError.SerError Then Throw New Exception
        For x = 1 To RetryMax
            UPLOAD_BasePourTimesOnPS1(base, COMport)
            If TF.SerialError.SerError Then Throw New Exception
            Dim retval As Boolean = DOWNLOAD_BasePourTimesOnPS1(COMport)
            If TF.SerialError.SerError Then Throw New Exception
            ' Each round uploads and reads the value back. It succeeds only when the stored value
            ' equals the requested one. After three mismatches it throws with ErrorType describing
            ' the mismatch.
            If retval = base Then Exit Sub
        Next x
        TF.SerialError.SerError = True
        TF.SerialError.ErrorType = "Upload Value does not equal stored value"
        Throw New Exception
    End Sub

    Friend Sub DCUPLOAD_ButtonTable(ByVal BT As objButtonTable, ByVal rolled As Boolean, ByVal forcedpoursize As Boolean, Optional ByVal COMport As String = Nothing)

        If TF.SerialError.SerError Then Throw New Exception
        For x = 1 To RetryMax
            UPLOAD_ButtonTable(BT, rolled, forcedpoursize, COMport)
            If TF.SerialError.SerError Then Throw New Exception
            Dim retval As objButtonTable = DOWNLOAD_ButtonTable(rolled, forcedpoursize, COMport)
            If TF.SerialError.SerError Then Throw New Exception
            ' The comparison covers only the one table selected by rolled and forcedpoursize,
            ' which is the table that was sent.
            If retval.IsEqualTo(BT, rolled, forcedpoursize) Then Exit Sub
        Next x
        TF.SerialError.SerError = True
        TF.SerialError.ErrorType = "Upload Value does not equal stored value"
        Throw New Exception
    End Sub

    Friend Sub DCUPLOAD_CocktailItem(ByVal COCK As objCocktail, Optional ByVal COMport As String = Nothing)
        If TF.SerialError.SerError Then Throw New Exception
        For x = 1 To RetryMax
            UPLOAD_CocktailItem(COCK, COMport)
            If TF.SerialError.SerError Then Throw New Exception
            Dim retval As objCocktail = DOWNLOAD_CocktailItem(COCK.Number, COMport)
            If TF.SerialError.SerError Then Throw New Exception
            ' The download for this check is made by the same cocktail number as the upload, so a
            ' slot written under a different number would not be compared.
            If retval.IsEqualTo(COCK) Then Exit Sub
        Next x
        TF.SerialError.SerError = True
        TF.SerialError.ErrorType = "Upload Value does not equal stored value"
        Throw New Exception
    End Sub

    Friend Sub DCUPLOAD_POS(ByVal POSstring As String, Optional ByVal COMport As String = Nothing)
        If TF.SerialError.SerError Then Throw New Exception
        For x = 1 To RetryMax
            UPLOAD_POS(POSstring, COMport)
            If TF.SerialError.SerError Then Throw New Exception
            Dim retval As String = DOWNLOAD_POS(COMport)
            If TF.SerialError.SerError Then Throw New Exception
            ' The strings must match exactly, so POSstring has to be in the single-space form
            ' DOWNLOAD_POS builds, for example "MICROS 9600 8 0 1".
            If retval = POSstring Then Exit Sub
        Next x
        TF.SerialError.SerError = True
        TF.SerialError.ErrorType = "Upload Value does not equal stored value"
        Throw New Exception
    End Sub

    Friend Sub DCUPLOAD_LiquidItem(ByVal LIQ As objLiquid, Optional ByVal COMport As String = Nothing)
        If TF.SerialError.SerError Then Throw New Exception
        For x = 1 To RetryMax
            UPLOAD_LiquidItem(LIQ, COMport)
            If TF.SerialError.SerError Then Throw New Exception
            Dim retval As objLiquid = DOWNLOAD_LiquidItem(LIQ.Number, COMport)
            If TF.SerialError.SerError Then Throw New Exception
            ' Relies on objLiquid.IsEqualTo to judge the round trip, including values that were
            ' scaled and rounded to whole bytes on upload.
            If retval.IsEqualTo(LIQ) Then Exit Sub
        Next x
        TF.SerialError.SerError = True
        TF.SerialError.ErrorType = "Upload Value does not equal stored value"
        Throw New Exception
    End Sub

    Friend Sub DCUPLOAD_UnitName(ByVal name As String, Optional ByVal COMport As String = Nothing)
        If TF.SerialError.SerError Then Throw New Exception
        For x = 1 To RetryMax
            UPLOAD_UnitName(name, COMport)
            If TF.SerialError.SerError Then Throw New Exception
            Dim retval As String = DOWNLOAD_UnitName(COMport)
            If TF.SerialError.SerError Then Throw New Exception
            ' DOWNLOAD_UnitName trims and filters the text, so a name with leading or trailing
            ' spaces never compares equal and the routine ends by throwing.
            If retval = name Then Exit Sub
        Next x
        TF.SerialError.SerError = True
        TF.SerialError.ErrorType = "Upload Value does not equal stored value"
        Throw New Exception
    End Sub

End Module
