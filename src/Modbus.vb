Imports System.IO.Ports

''' <summary>
''' Modbus RTU master over GenPulse.f1.SP1. Every call blocks the calling thread while it sleeps or
''' polls the port. Results come back through GoodData, GoodData2, modread and the status box.
''' </summary>
Public Module Modbus


    '#####################################################################
    '#####################################################################
    'Modbus Data Variables and Constants
    '#####################################################################
    '#####################################################################

    Friend modwrite() As Integer = New Integer(0) {}
    Friend relaywrite() As Integer = New Integer(0) {}
    Friend GoodData As Boolean
    Friend GoodData2 As Boolean
    Friend counter As Integer
    Friend modread() As Integer
    Friend meterval() As Single


    ''' <summary>
    ''' Bit masks for the low byte of a 16-bit register. The Hbit masks cover the high byte.
    ''' </summary>
    Friend Const Lbit1 As Integer = &H1
    Friend Const Lbit2 As Integer = &H2
    Friend Const Lbit3 As Integer = &H4
    Friend Const Lbit4 As Integer = &H8
    Friend Const Lbit5 As Integer = &H10
    Friend Const Lbit6 As Integer = &H20
    Friend Const Lbit7 As Integer = &H40
    Friend Const Lbit8 As Integer = &H80

    ''' <summary>
    ''' Hbit1 is 256, so multiplying a byte by it moves that byte into the high half: bytes &amp;H01
    ''' and &amp;H2C give 300.
    ''' </summary>
    Friend Const Hbit1 As Integer = &H100
    Friend Const Hbit2 As Integer = &H200
    Friend Const Hbit3 As Integer = &H400
    Friend Const Hbit4 As Integer = &H800
    Friend Const Hbit5 As Integer = &H1000
    Friend Const Hbit6 As Integer = &H2000
    Friend Const Hbit7 As Integer = &H4000
    Friend Const Hbit8 As Integer = &H8000
    '#####################################################################
    '#####################################################################
    'ReadHoldingRegisters(Byte,UInt16,UInt16)
    'This code performs a Read Holding Registers function (function code 3).
    'Several registers are stored in modread(); a single register is returned as the function value.

    Public Function ReadHoldingRegisters(ByVal slaveaddress As Byte, ByVal startaddress As UInt16, ByVal numregisters As UInt16) As Integer
        'execution variable
        Dim j As Integer

        'The command to be sent is built in bytes
        Dim data(7) As Byte

        'Allow the slave device to process received commands
        Threading.Thread.Sleep(50)

        '0. Modbus Address
        data(0) = slaveaddress
        '1. Function Code
        data(1) = &H3
        '2. Data Start Address High Byte
        data(2) = CByte(startaddress \ 256)
        '3. Data Start Address Low Byte
        data(3) = CByte(startaddress Mod 256)
        '4. Number of Points High Byte
        data(4) = CByte(numregisters \ 256)
        '5. Number of Points Low Byte
        data(5) = CByte(numregisters Mod 256)
        'Calculate the CRC bytes and populate the command

        Dim bytCRC() As Byte = Modbus.CRC(data)
        '6. CRC LSB
        data(6) = bytCRC(0)
        '7. CRC MSB
        data(7) = bytCRC(1)

        'Clear the serial port buffer and send the modbus request
        GenPulse.f1.SP1.DiscardInBuffer()
        ' Stale bytes from an earlier reply would otherwise count toward BytesToRead below.
        GenPulse.f1.SP1.DiscardOutBuffer()
        GenPulse.f1.SP1.Write(data, 0, 8)

        'Wait for the response. This allows the slave device time to respond and transmit the message.
        '2 bytes per register, plus header and CRC bytes
        While GenPulse.f1.SP1.BytesToRead < (numregisters * 2) + 4 And j < 100000
            ' The wait is a count of 100000 passes, not a time span, so its length depends on CPU
            ' speed. For 2 registers the wait ends once 8 bytes are waiting.
            j = j + 1
            ' GoodData2 stays False from here unless a reply with function code 3 is parsed.
            GoodData2 = False
        End While

        'Read in data from the serial port if enough bytes have been collected
        If GenPulse.f1.SP1.BytesToRead > ((numregisters * 2) + 2) Then
            'Read in data from the serial port
            Dim data2(GenPulse.f1.SP1.BytesToRead) As Byte
            GenPulse.f1.SP1.Read(data2, 0, data2.Length)
            ' An exception reply carries function code 3 with the high bit set (&H83), so it fails
            ' this test and the function returns 0.
            If data2(1) <> 3 Then
                Modbus.GoodData = False
            Else
                Modbus.GoodData = True
                Modbus.GoodData2 = True
                j = 0
                'Copy data into a new data array
                Dim data3(numregisters * 2 - 1) As Byte
                ' Skip address, function code and byte count, since register data starts at byte
                ' 3; the CRC after the data is left out.
                Array.Copy(data2, 3, data3, 0, data3.Length)
                'Resize modread Then populate with received data
                If numregisters > 1 Then
                    ' With several registers the values go to modread and the function returns 0,
                    ' so callers must read modread instead of the return value.
                    Array.Resize(Modbus.modread, CInt(data3.Length / 2))
                    For m = 0 To (data3.Length / 2) - 1
                        Modbus.modread(m) = (data3((2 * m)) * Modbus.Hbit1) + data3((2 * m) + 1)
                    Next
                    ReadHoldingRegisters = 0
                Else

                    '16 bit register values
                    Dim singledata() As Integer
                    '5. Resize single data Then populate array with received data
                    Array.Resize(singledata, CInt(data3.Length / 2))

                    For m = 0 To (data3.Length / 2) - 1
                        singledata(m) = (data3((2 * m)) * Modbus.Hbit1) + data3((2 * m) + 1)
                    Next
                    ' With one register only the first value is returned, and modread is left
                    ' unchanged.
                    ReadHoldingRegisters = singledata(0)
                End If

            End If
        Else
            ' With too few bytes, GoodData keeps its previous value and the function returns 0.
            counter = 0
        End If

    End Function

    '#####################################################################
    '#####################################################################

    '#####################################################################
    '#####################################################################
    'WriteMultipleRegisters(Byte,UInt16,UInt16,Byte())
    'This code performs a Write Multiple Registers (function code 16) and writes an array of byte values
    Public Sub WriteMultipleRegisters(ByVal slaveaddress As Byte, ByVal startaddress As UInt16, ByVal numregisters As UInt16, ByVal values() As Byte)
        'Variables
        Dim registercount As UInt16
        ' The register count comes from the byte count: 6 value bytes give 3 registers. CByte on
        ' the byte count below throws OverflowException above 255 bytes.
        registercount = values.Length / 2
        'Length of message: header, data and CRC
        Dim data(8 + values.Count) As Byte
        '0. Modbus Address
        data(0) = slaveaddress
        '1. Function Code
        data(1) = &H10
        '2. Data Start Address High Byte
        data(2) = CByte(startaddress \ 256)
        '3. Data Start Address Low Byte
        data(3) = CByte(startaddress Mod 256)
        '4. Number of Points High Byte
        data(4) = CByte(registercount \ 256)
        '5. Number of Points Low Byte
        data(5) = CByte(registercount Mod 256)
        '6. Byte Count
        data(6) = CByte(values.Length)
        'Copy Data into Message 
        Array.Copy(values, 0, data, 7, values.Length)
        'Calculate the CRC bytes and populate the command
        Dim bytCRC() As Byte = Modbus.CRC(data)
        ' The frame is 9 + values.Length bytes: a 7-byte header, the values, then 2 CRC bytes. For
        ' example, 4 value bytes give 13. The CRC covers everything except these last two.
        data(data.Length - 2) = bytCRC(0)
        data(data.Length - 1) = bytCRC(1)

        'Send Data to Serial Port
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.DiscardOutBuffer()
        ' No reply is read here, so the controller's answer stays in the input buffer.
        GenPulse.f1.SP1.Write(data, 0, data.Length)

        'Allow Controller to process request
        Threading.Thread.Sleep(100)

    End Sub
    '#####################################################################
    '#####################################################################

    '#####################################################################
    '#####################################################################
    'WriteSingleRegister(Byte,UInt16,UInt16)
    'This code performs a Write Single Register (function code 6) and writes a single 16 bit value
    Public Sub WriteSingleRegister(ByVal slaveaddress As Byte, ByVal startaddress As UInt16, ByVal value As UInt16)
        'execution variable
        Dim j As Integer

        'Command to be sent must be built in bytes
        Dim data(7) As Byte
        '0. Modbus Address
        data(0) = slaveaddress
        '1. Function Code
        data(1) = &H6
        '2. Data Start Address High Byte
        data(2) = CByte(startaddress \ 256)
        '3. Data Start Address Low Byte
        data(3) = CByte(startaddress Mod 256)
        '4. Value High Byte
        data(4) = CByte(value \ 256)
        '5. Value Low Byte
        data(5) = CByte(value Mod 256)
        'Calculate the CRC bytes and populate the command
        Dim bytCRC() As Byte = Modbus.CRC(data)
        data(6) = bytCRC(0)
        data(7) = bytCRC(1)

        'Clear the serial port buffer and send the modbus request
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.DiscardOutBuffer()
        Form1.SP1.Write(data, 0, 8)

        'Wait for the response. This allows the slave device time to respond and transmit the message.

        While GenPulse.f1.SP1.BytesToRead < 4 And j < 100000
            ' The wait ends at 4 waiting bytes or after 100000 passes. The normal echo of a
            ' single-register write is 8 bytes.
            j = j + 1
        End While

        'Read in data from the serial port if enough bytes have been collected
        If GenPulse.f1.SP1.BytesToRead > 4 Then
            ' GoodData is left unchanged if 4 or fewer bytes arrived.
            Dim data2(GenPulse.f1.SP1.BytesToRead) As Byte
            GenPulse.f1.SP1.Read(data2, 0, data2.Length)
            ' A successful write is echoed with function code 6. An exception reply (&H86) sets
            ' GoodData False.
            If data2(1) <> 6 Then
                Modbus.GoodData = False
                Exit Sub
            Else
                Modbus.GoodData = True
                j = 0

            End If
        End If
    End Sub
    '#####################################################################
    '#####################################################################

    '#####################################################################
    '#####################################################################
    'CRC(Byte())
    'This code calculates the CRC over a series of bytes and returns the CRC bytes
    'Use this code for Read Coils, Read Discrete Inputs, Read Input Registers, Read Holding Registers,Force Single
    'Coil, Preset Single Register and Force Multiple Coils

    Public Function CRC(ByVal data() As Byte) As Byte()
        'This function calculates the CRC bytes of a modbus command 
        Dim crcFull As UInt16 = &HFFFF
        'CRCHigh stores the CRC MSB
        Dim CRCHigh As Byte
        'CRCLow stores the CRC LSB
        Dim CRCLow As Byte
        Dim LSB As Byte
        Dim scan As Integer

        'Calculate the full CRC before adding
        For scan = 0 To data.Length - 3
            ' The loop stops at Length - 3 so the two trailing CRC slots are excluded; callers
            ' pass the full frame with those slots not yet filled. This is the standard Modbus
            ' CRC-16, starting at &HFFFF with reflected polynomial &HA001.
            crcFull = crcFull Xor data(scan)
            For intTemp As Integer = 0 To 7
                LSB = crcFull And &H1
                If LSB <> 0 Then
                    crcFull = crcFull >> 1
                    crcFull = crcFull Xor &HA001
                Else
                    crcFull = crcFull >> 1
                End If
            Next
        Next

        'Generate the CRC bytes
        CRCHigh = (crcFull >> 8) And &HFF
        ' The low byte is returned first because Modbus RTU sends the CRC least significant byte
        ' first.
        CRCLow = crcFull And &HFF

        'Return the CRC Bytes in an array
        Return New Byte() {CRCLow, CRCHigh}
    End Function
    '#####################################################################
    '#####################################################################

    '#####################################################################
    '#####################################################################
    'IntByte(Int())
    'This code converts an integer array to a byte array
    Public Function IntByte(ByVal data() As Integer) As Byte()
        'Break each 16 bit value into bytes (high byte first)
        Dim singledata() As Byte
        '5. Resize single data Then populate array with received data
        Array.Resize(singledata, data.Length * 2)

        ' Each value becomes two bytes, high byte first: 300 gives &H01, &H2C. Bits above 16 are
        ' dropped.
        For m = 0 To data.Count - 1
            'MSB
            singledata(m * 2) = (data(m) And &HFF00) >> 8
            'LSB
            singledata(m * 2 + 1) = data(m) And &HFF
        Next
        Return singledata
    End Function
    '#####################################################################
    '#####################################################################


    '#####################################################################
    '#####################################################################
    'AwaitModbusResponse()
    'This code handles reception of a buffer.
    Public Sub AwaitModbusResponse()

        ' The reply may already have arrived while the caller slept, so the input buffer is kept.

        'execution variable
        Dim j As Integer

        'Read in buffer
        Dim buffer(7) As Byte

        'Wait for the response. This allows the slave device time to respond and transmit the message.
        While GenPulse.f1.SP1.BytesToRead < 8 And j < 100000
            j = j + 1
        End While

        'Read in data from the serial port if enough bytes have been collected
        If GenPulse.f1.SP1.BytesToRead > 4 Then
            ' A reply to function 6 or 16 is exactly 8 bytes: address, function code, two 16-bit
            ' words and the CRC. An exception reply is 5 bytes, so it is read once the wait ends.
            GenPulse.f1.SP1.Read(buffer, 0, 8)

            ' Exception replies set the high bit (&H90, &H86) and are reported as failures. If
            ' fewer than 5 bytes arrive, nothing is reported.
            If buffer(1) <> &H10 And buffer(1) <> &H6 Then
                GenPulse.f1.statusbx.Text = "Write Failed"
                GenPulse.f1.statusbx.ForeColor = Color.Red
                GenPulse.f1.LabelTimer.Start()
                ' DoEvents lets the status box repaint before the caller continues.
                Application.DoEvents()
                Exit Sub
            End If
        End If

    End Sub
    '#####################################################################
    '#####################################################################

End Module
