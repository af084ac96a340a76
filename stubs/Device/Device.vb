' Stand-in for the device on the serial line, which can't be had here: a radio modem that answers
' text commands, with a GenPulse or ASCO 300 controller behind it that answers Modbus RTU as slave
' 100 and has a bootloader for firmware updates. It speaks on standard input and output; socat
' joins it to a pseudo-terminal (see stubs/start-devices.sh). Argument: genpulse (default) or asco.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Text
Imports System.Threading

Module Device
    Private ReadOnly input As New BlockingCollection(Of Integer)
    Private output As Stream
    Private ReadOnly regs(63) As Integer
    Private settings As Dictionary(Of String, String)
    Private kind As String

    Sub Main(args As String())
        kind = If(args.Length > 0, args(0), "genpulse")
        Dim seed As Integer(,) = If(kind = "asco", AscoSeed, GenPulseSeed)
        For i = 0 To seed.GetLength(0) - 1
            regs(seed(i, 0)) = seed(i, 1)
        Next
        settings = Factory()
        output = Console.OpenStandardOutput()
        Dim source As Stream = Console.OpenStandardInput()
        Dim reader As New Thread(Sub()
                                     Dim c As Integer = source.ReadByte()
                                     While c >= 0
                                         input.Add(c)
                                         c = source.ReadByte()
                                     End While
                                     input.CompleteAdding()
                                 End Sub) With {.IsBackground = True}
        reader.Start()
        Dim b As Integer
        While input.TryTake(b, -1)
            If b = 100 Then ModbusFrame() Else TextCommand(b)
        End While
    End Sub

    ' Register address, value: what the controller holds when it starts (see shared/design.md).
    Private ReadOnly GenPulseSeed As Integer(,) = {
        {2, &HAA00}, {3, 2400}, {4, 2400}, {5, 2400}, {6, 600}, {7, 2400}, {8, 2400}, {9, 2400}, {10, 600},
        {11, 125}, {12, 48}, {13, 132}, {14, 2400}, {15, 12}, {20, 12345}, {21, &H4011}, {22, &HB80},
        {23, 10}, {24, 7}, {25, 20}, {26, 250}, {27, 5}, {28, 150}, {29, 20}, {30, 150}, {31, 20},
        {32, 2640}, {33, 2160}, {34, 2640}, {35, 2160}, {36, 570}, {37, 630},
        {38, 100}, {39, 100}, {40, 0}, {41, 100}, {42, 0}, {43, 100}, {52, 1230}}
    Private ReadOnly AscoSeed As Integer(,) = {
        {2, &H1}, {3, 2080}, {4, 2080}, {5, 2080}, {6, 600}, {7, 2080}, {8, 2080}, {9, 2080}, {10, 600},
        {12, 132}, {13, 125}, {14, 300}, {18, 1}, {19, 1},
        {32, 1870}, {33, 1560}, {34, 1870}, {35, 1460}, {36, 450}, {37, 480}, {38, 100}, {39, 100},
        {40, 0}, {41, 0}, {42, 1}, {43, 7}, {44, 2079}, {45, 2081}, {46, 2080}, {47, 2078}, {48, 2082},
        {49, 2080}, {50, 512}, {51, 511}, {52, 520}}

    ' The modem's factory table. VCBC is left out: a blank modem has never had it set.
    Private Function Factory() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"VCNN", "M2M"}, {"VCNT", "1"}, {"VCNS", "0"}, {"VCOL", "Site 1"}, {"VCR1", "1"}, {"VCR2", "2"},
            {"VCR3", "3"}, {"VCDP", "502"}, {"VCDU", "user"}, {"VCDS", "server"}, {"VCMP", "503"},
            {"VCMU", "monitor"}, {"VCMN", "Unit 1"}, {"VCMB", "backup"}, {"VCMS", "server"},
            {"VCWP", "password"}, {"VCWA", "AP1"}, {"VCWI", "0.0.0.0"}, {"VCWM", "255.255.255.0"},
            {"VCWG", "0.0.0.0"}, {"VCWL", "A1"}, {"VCWX", "00:11:22:33:44:55"},
            {"VCEI", "127.0.0.2"}, {"VCEM", "255.0.0.0"}, {"VCEG", "127.0.0.1"}, {"VCEL", "161"},
            {"VCEX", "00:11:22:33:44:66"}, {"VCOI", ChrW(1)}, {"VCWS", "2"}, {"VCOZ", "0"},
            {"VCOD", If(kind = "asco", "2", "1")}, {"VCA1", "Analog Input 1"}, {"VCA2", "Analog Input 2"},
            {"VCA3", "Digital Input 1"}, {"VCA4", "Digital Input 2"}, {"VCA5", "Digital Input 3"},
            {"VCA6", "Digital Input 4"}, {"VCB1", "19200"}, {"VCB2", "19200"}, {"VCB3", "115200"},
            {"VCB4", "115200"}, {"VCCV", "2.1"}}
    End Function

    Private Function NextByte(ByRef c As Integer) As Boolean
        Return input.TryTake(c, 1000)
    End Function

    Private Sub Send(data As Byte())
        ' The device answers at once; only VCCS waits (see TextCommand).
        output.Write(data, 0, data.Length)
        output.Flush()
    End Sub

    ' A command ends in NUL or LF; the reply ends in the same. VCOI= carries one raw character.
    Private Sub TextCommand(first As Integer)
        If first = 0 OrElse first = 10 OrElse first = 13 Then Return
        Dim line As New StringBuilder(ChrW(first).ToString)
        Dim c As Integer
        Dim term As Integer
        Do
            If Not NextByte(c) Then Return
            If c = 13 AndAlso line.ToString <> "VCOI=" Then Continue Do
            If (c = 0 OrElse c = 10) AndAlso line.ToString <> "VCOI=" Then
                term = c
                Exit Do
            End If
            line.Append(ChrW(c))
        Loop
        Dim cmd As String = line.ToString
        Dim reply As String
        If cmd = "VCBC" Then
            Send({If(settings.ContainsKey("VCBC"), CByte(0), CByte(255))})
            Return
        ElseIf cmd.EndsWith("?") AndAlso Not cmd.Contains("=") Then
            If Not settings.TryGetValue(cmd.TrimEnd("?"c), reply) Then reply = "WHAT?"
        ElseIf cmd.Contains("=") Then
            settings(cmd.Substring(0, cmd.IndexOf("="c))) = cmd.Substring(cmd.IndexOf("="c) + 1)
            reply = "OK"
        ElseIf cmd = "VCCF" Then
            settings = Factory()
            reply = "OK"
        ElseIf cmd = "VCCS" OrElse cmd = "VCCE" Then
            reply = "OK"
        Else
            reply = "WHAT?"
        End If
        ' Saving to memory takes a while: the program empties its input buffer right after it
        ' sends VCCS, and only then reads the answer.
        If cmd = "VCCS" Then Thread.Sleep(20)
        Send(Encoding.GetEncoding(28591).GetBytes(reply & ChrW(term)))
    End Sub

    Private Function Crc(data As Byte(), count As Integer) As Integer
        Dim value As Integer = &HFFFF
        For i = 0 To count - 1
            value = value Xor data(i)
            For bit = 0 To 7
                value = If((value And 1) <> 0, (value >> 1) Xor &HA001, value >> 1)
            Next
        Next
        Return value
    End Function

    ' Reads the rest of a frame after the address, checks its CRC and answers it.
    Private Sub ModbusFrame()
        Dim frame As New List(Of Byte) From {100}
        Dim c As Integer
        If Not NextByte(c) Then Return
        frame.Add(CByte(c))
        Dim length As Integer = FrameLength(c)
        If length = 0 Then Return
        While frame.Count < length
            If Not NextByte(c) Then Return
            frame.Add(CByte(c))
            If frame(1) = 16 AndAlso frame.Count = 7 Then length = 9 + frame(6)
        End While
        Dim f As Byte() = frame.ToArray()
        Dim sum As Integer = Crc(f, f.Length - 2)
        If f(f.Length - 2) <> (sum And &HFF) OrElse f(f.Length - 1) <> (sum >> 8) Then Return
        Dim start As Integer = f(2) * 256 + f(3)
        Dim count As Integer = f(4) * 256 + f(5)
        Dim reply As New List(Of Byte) From {100, f(1)}
        Select Case f(1)
            Case 3
                If start + count > regs.Length Then
                    Answer(New List(Of Byte) From {100, &H83, 2})
                    Return
                End If
                reply.Add(CByte(count * 2))
                For r = start To start + count - 1
                    reply.Add(CByte(regs(r) >> 8))
                    reply.Add(CByte(regs(r) And &HFF))
                Next
            Case 6
                If start = 2 Then
                    regs(2) = (regs(2) And Not &HC0) Or (count And &HC0)
                Else
                    regs(start) = count
                End If
                reply.AddRange(f.Take(6).Skip(2))
            Case 16
                For r = 0 To count - 1
                    regs(start + r) = f(7 + 2 * r) * 256 + f(8 + 2 * r)
                Next
                reply.AddRange(f.Take(6).Skip(2))
            Case &H42
                Bootloader()
                Return
        End Select
        Answer(reply)
    End Sub

    ' The whole frame length for a function code, counting address and CRC; 16 is settled later.
    Private Function FrameLength(code As Integer) As Integer
        Select Case code
            Case 3, 6 : Return 8
            Case 16 : Return 9
            Case &H42 : Return 6
            Case Else : Return 0
        End Select
    End Function

    Private Sub Answer(reply As List(Of Byte))
        Dim sum As Integer = Crc(reply.ToArray(), reply.Count)
        reply.Add(CByte(sum And &HFF))
        reply.Add(CByte(sum >> 8))
        Send(reply.ToArray())
    End Sub

    ' Sends 'C' until it hears 'K', then 'S'; takes 68-byte blocks, answering 'K', and 'F' for the
    ' block whose first record is the data record at address 0, after which it leaves the bootloader.
    Private Sub Bootloader()
        Dim c As Integer
        Do
            output.WriteByte(AscW("C"c))
            output.Flush()
        Loop Until input.TryTake(c, 100) AndAlso c = AscW("K"c)
        Send({AscW("S"c)})
        Dim block(67) As Byte
        Do
            For i = 0 To 67
                If Not input.TryTake(c, 5000) Then Return
                block(i) = CByte(c)
            Next
            If block(1) = 0 AndAlso block(2) = 0 AndAlso block(3) = 0 Then
                Send({AscW("F"c)})
                Return
            End If
            Send({AscW("K"c)})
        Loop
    End Sub
End Module
