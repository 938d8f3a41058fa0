' Stand-in for the two-wire temperature transmitter (a device, not rebuilt). It answers, on its
' standard input and output, the frames that Main.vb and ParamForm.vb send: address 1, function
' &H3 (read) or &H6 (write), command high and low byte, payload, then the 16-bit sum of all the
' bytes before it, low byte first. A reply echoes the first 4 bytes, then its payload and the sum.
' A pause on the line ends a frame; a frame for another address, with a wrong sum or an unknown
' command gets no reply.
'
' Usage: Transmitter <signal file> <log file>
' The signal file holds the raw counts on the two inputs and a jitter in counts, one "name=value"
' a line (ch0: sensor input, ch1: compensation input, jitter); it is read at each sample, so it can
' be changed while the program stays connected. Each frame, its reply and the output current are
' appended to the log file.
'
' Plain rules of this stand-in:
'   main sample             = ch0 - zero
'   main value (mV or Ω)    = main sample × scale
'   main temperature        Pt100 (R - 100) / 0.385, Cu50 (R - 50) / 0.214, R4500 R itself,
'                           thermocouples mV / Seebeck coefficient + compensation temperature
'   compensation temperature = factor × ch1 + offset
'   output current (mA)     = OutputGain × (65535 - output register)
Imports System.Collections.Concurrent
Imports System.Globalization
Imports System.IO

Module Transmitter
    Const Address As Byte = 1
    Const OutputGain As Double = 0.00032
    ' mV per ℃ of the types 3 to 10: B, E, J, K, N, R, S, T
    ReadOnly Seebeck As Double() = {0.006, 0.068, 0.055, 0.041, 0.027, 0.01, 0.01, 0.043}

    Dim SensorType As Byte = 0
    Dim RangeLow As Single = -200, RangeHigh As Single = 850
    Dim Scale As Single = 0.00025F, Zero As Integer = 0
    Dim BcFactor As Single = 0.025F, BcOffset As Single = 0
    Dim PwmD4 As UShort = 53000, PwmD20 As UShort = 3500, PwmX As UShort = 53000
    Dim CalibrationPoint As Integer = -1 ' -1 none, 0 the 4 mA point, 1 the 20 mA point
    Dim SignalFile, LogFile As String
    ReadOnly Jitter As New Random()

    Sub Main(ByVal args As String())
        SignalFile = args(0) : LogFile = args(1)
        If Not File.Exists(SignalFile) Then File.WriteAllText(SignalFile, "ch0=440000" & vbLf & "ch1=1000" & vbLf & "jitter=0" & vbLf)
        Dim input As Stream = Console.OpenStandardInput()
        Dim output As Stream = Console.OpenStandardOutput()
        Dim line As New BlockingCollection(Of Integer)
        Dim reader As New Threading.Thread(Sub()
                                               Dim b As Integer
                                               Do
                                                   b = input.ReadByte()
                                                   line.Add(b)
                                               Loop While b >= 0
                                           End Sub)
        reader.IsBackground = True
        reader.Start()

        Dim ended As Boolean = False
        Do Until ended
            Dim frame As New List(Of Byte)
            Dim b As Integer = line.Take()
            Do
                If b < 0 Then ended = True : Exit Do
                frame.Add(CByte(b))
            Loop While line.TryTake(b, 20) ' 20 ms of silence ends the frame
            If frame.Count = 0 Then Continue Do

            Dim reply As Byte() = Answer(frame.ToArray())
            Log("> " & BitConverter.ToString(frame.ToArray()))
            If reply Is Nothing Then
                Log("< (no reply)")
            Else
                Log("< " & BitConverter.ToString(reply))
                output.Write(reply, 0, reply.Length)
                output.Flush()
            End If
            Log("I = " & (OutputGain * (65535 - PwmX)).ToString("f4", CultureInfo.InvariantCulture) & " mA")
        Loop
    End Sub

    Function Answer(ByVal req As Byte()) As Byte()
        Dim n As Integer = req.Length
        If n < 8 OrElse req(0) <> Address Then Return Nothing
        If Sum(req, n - 2) <> BitConverter.ToUInt16(req, n - 2) Then Return Nothing
        Dim cmd As Integer = req(2) * 256 + req(3)
        Dim data As Byte() = Nothing
        If req(1) = &H3 Then
            data = Read(cmd, req(4))
        ElseIf req(1) = &H6 Then
            data = Write(cmd, req)
        End If
        If data Is Nothing Then Return Nothing

        Dim reply(4 + data.Length + 1) As Byte
        Array.Copy(req, reply, 4)
        data.CopyTo(reply, 4)
        BitConverter.GetBytes(Sum(reply, reply.Length - 2)).CopyTo(reply, reply.Length - 2)
        Return reply
    End Function

    Function Sum(ByVal buf As Byte(), ByVal count As Integer) As UShort
        Dim total As Integer = 0
        For i As Integer = 0 To count - 1
            total += buf(i)
        Next
        Return CUShort(total And &HFFFF)
    End Function

    Function Read(ByVal cmd As Integer, ByVal selector As Byte) As Byte()
        Select Case cmd
            Case &H7 : Return New Byte() {SensorType, 0}
            Case &H8 : Return Join(BitConverter.GetBytes(RangeLow), BitConverter.GetBytes(RangeHigh))
            Case &H102 : Return BitConverter.GetBytes(MainValue())
            Case &H103 : Return BitConverter.GetBytes(MainTemperature())
            Case &H6 : Return BitConverter.GetBytes(CompensationTemperature())
            Case &H5 : Return Counts(Sample(selector))
            Case &H101 : Return Counts(Sample(0) - Zero)
            Case &H500 : Return Join(New Byte() {selector}, If(selector = 1, BitConverter.GetBytes(Zero), BitConverter.GetBytes(Scale)))
            Case &H501 : Return Join(BitConverter.GetBytes(BcFactor), BitConverter.GetBytes(BcOffset))
            Case &H1 : Return BitConverter.GetBytes(PwmD4)
            Case &H2 : Return BitConverter.GetBytes(PwmD20)
            Case &H3 : Return BitConverter.GetBytes(PwmX)
        End Select
        Return Nothing
    End Function

    ' A write is answered with the first two bytes of its payload, so &H7 echoes the type it stored.
    Function Write(ByVal cmd As Integer, ByVal req As Byte()) As Byte()
        Select Case cmd
            Case &H7
                SensorType = req(4)
            Case &H8
                RangeLow = BitConverter.ToSingle(req, 4) : RangeHigh = BitConverter.ToSingle(req, 8)
            Case &H500
                If req(4) = &HA0 Then Zero = BitConverter.ToInt32(req, 5) Else Scale = BitConverter.ToSingle(req, 5)
            Case &H501
                BcFactor = BitConverter.ToSingle(req, 4) : BcOffset = BitConverter.ToSingle(req, 8)
            Case &H400
                If req(4) = 5 Then
                    CalibrationPoint = If(req(5) = &HB0, 1, 0)
                    PwmX = If(CalibrationPoint = 1, PwmD20, PwmD4)
                ElseIf req(4) = &H50 Then
                    CalibrationPoint = -1
                End If
            Case &H1
                Dim point As Integer = If(req(6) = &HA1, 1, 0)
                If point = 1 Then PwmD20 = BitConverter.ToUInt16(req, 4) Else PwmD4 = BitConverter.ToUInt16(req, 4)
                If point = CalibrationPoint Then PwmX = BitConverter.ToUInt16(req, 4)
            Case &HA01
                Dim share As Single = BitConverter.ToSingle(req, 4)
                PwmX = CUShort(Math.Max(0, Math.Min(65535, PwmD4 + share * (CInt(PwmD20) - PwmD4))))
            Case Else
                Return Nothing
        End Select
        Return New Byte() {req(4), req(5)}
    End Function

    Function Sample(ByVal channel As Integer) As Integer
        Dim signal As New Dictionary(Of String, Integer)
        For Each text As String In File.ReadAllLines(SignalFile)
            Dim pair As String() = text.Split("="c)
            If pair.Length = 2 Then signal(pair(0).Trim()) = CInt(pair(1))
        Next
        Return signal("ch" & channel) + Jitter.Next(-signal("jitter"), signal("jitter") + 1)
    End Function

    ' A sample goes out as 3 bytes, low first, a 20-bit signed count.
    Function Counts(ByVal value As Integer) As Byte()
        value = Math.Max(-524287, Math.Min(524287, value))
        Return New Byte() {CByte(value And &HFF), CByte((value >> 8) And &HFF), CByte((value >> 16) And &HF)}
    End Function

    Function MainValue() As Single
        Return (Sample(0) - Zero) * Scale
    End Function

    Function MainTemperature() As Single
        Dim value As Single = MainValue()
        Select Case SensorType
            Case 0 : Return CSng((value - 100) / 0.385)
            Case 1 : Return CSng((value - 50) / 0.214)
            Case 2 : Return value
        End Select
        Return CSng(value / Seebeck(SensorType - 3) + CompensationTemperature())
    End Function

    Function CompensationTemperature() As Single
        Return BcFactor * Sample(1) + BcOffset
    End Function

    Function Join(ByVal first As Byte(), ByVal second As Byte()) As Byte()
        Return first.Concat(second).ToArray()
    End Function

    Sub Log(ByVal text As String)
        File.AppendAllText(LogFile, text & Environment.NewLine)
    End Sub
End Module
