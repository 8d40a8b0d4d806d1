' Stand-in for the RF wattmeter that PowerMaster drives; these machines have none. It sits on its
' end of a virtual null-modem cable (a socat pseudo-terminal pair), reads the framed commands that
' PowerMaster's SendtoPM writes, keeps every setting the program can send and answers as the
' program's Receiver and ParseResponse read. It measures nothing: the forward and reflected watts
' come from the command line and from lines "FWD REF" on its standard input.
'
' Usage: mono WattMeter.exe DEVICE [FORWARD_WATTS REFLECTED_WATTS]
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Threading

Module WattMeter
    Const STX As Byte = 2
    Const ETX As Byte = 3
    Const CR As Byte = 13

    ' Alarm levels behind the meter's menu indexes, as PowerMaster's menus list them; index 0 is Off.
    ReadOnly LowPowerLevels() As Single = {0, 5, 50, 100, 250, 500, 1000, 2000}
    ReadOnly HighPowerLevels() As Single = {0, 175, 225, 700, 1100, 1600, 2600, 3000}
    ReadOnly VswrThresholds() As Single = {0, 1.5, 2.0, 2.5, 3.0}
    ReadOnly DisplayPeriods() As Integer = {0, 35, 70, 140, 280}

    ' The version text: four fields, the firmware digit at position 23.
    Const VersionText As String = "Stand-in wattmeter,1.0,1,2026"

    ' One digit each, with the highest digit the meter takes.
    ReadOnly Digits As New Dictionary(Of Char, Integer) From {
        {"b"c, 1}, {"l"c, 0}, {"P"c, 1}, {"V"c, 0}, {"a"c, 0}, {"d"c, 0}, {"M"c, 0}, {"S"c, 1}}
    ReadOnly MaxDigit As New Dictionary(Of Char, Integer) From {
        {"b"c, 3}, {"l"c, 7}, {"P"c, 1}, {"V"c, 4}, {"a"c, 3}, {"d"c, 1}, {"M"c, 4}, {"S"c, 1}}
    Dim highIndex As Integer
    Dim highRelay As Integer
    Dim callsign As String = "N0CALL"
    Dim forwardTrim As Integer
    Dim reflectedTrim As Integer
    Dim displayRate As Integer
    Dim forwardWatts As Single
    Dim reflectedWatts As Single

    Dim port As FileStream
    Dim portOut As FileStream
    ReadOnly portLock As New Object

    Sub Main(ByVal args() As String)
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        If args.Length >= 3 Then
            forwardWatts = Single.Parse(args(1), CultureInfo.InvariantCulture)
            reflectedWatts = Single.Parse(args(2), CultureInfo.InvariantCulture)
        End If
        port = New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        portOut = New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim commands As New Thread(AddressOf ReadCommands) With {.IsBackground = True}
        commands.Start()
        Dim stream As New Thread(AddressOf StreamReadings) With {.IsBackground = True}
        stream.Start()
        Do
            Dim line As String = Console.ReadLine()
            If line Is Nothing Then
                Thread.Sleep(Timeout.Infinite)
            End If
            Dim watts() As String = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If watts.Length = 2 Then
                SyncLock portLock
                    forwardWatts = Single.Parse(watts(0), CultureInfo.InvariantCulture)
                    reflectedWatts = Single.Parse(watts(1), CultureInfo.InvariantCulture)
                End SyncLock
            End If
        Loop
    End Sub

    ' Collects STX text ETX h h CR frames; bytes outside a frame are dropped.
    Sub ReadCommands()
        Dim frame As New List(Of Byte)
        Do
            Dim b As Integer = port.ReadByte()
            If b < 0 Then Thread.Sleep(50) : Continue Do
            If b = STX Then frame.Clear()
            frame.Add(CByte(b))
            If b = CR AndAlso frame(0) = STX Then
                HandleFrame(frame.ToArray())
                frame.Clear()
            End If
        Loop
    End Sub

    Sub HandleFrame(ByVal frame() As Byte)
        Dim ending As Integer = Array.IndexOf(frame, ETX)
        Dim text As String = Encoding.ASCII.GetString(frame, 1, If(ending > 0, ending, frame.Length - 1) - 1)
        If ending < 0 OrElse frame.Length <> ending + 4 OrElse Encoding.ASCII.GetString(frame, ending + 1, 2) <> Checksum(text) Then
            Reply("!" & text)
        Else
            Reply(Answer(text))
        End If
    End Sub

    ' The reply to one command: the setting's current value after a query or a change.
    Function Answer(ByVal command As String) As String
        If command = "" Then Return "!"
        Dim letter As Char = command(0)
        Dim value As String = command.Substring(1)
        Dim number As Integer
        SyncLock portLock
            Select Case letter
                Case "v"c
                    If value = "?" Then Return "v" & VersionText
                Case "C"c
                    If value <> "?" Then callsign = value
                    Return "C" & callsign
                Case "h"c
                    If value <> "?" Then
                        If value.Length <> 2 OrElse Not InRange(value.Substring(0, 1), 7, highIndex) OrElse Not InRange(value.Substring(1), 1, highRelay) Then Exit Select
                        highIndex = CInt(value.Substring(0, 1))
                        highRelay = CInt(value.Substring(1))
                    End If
                    Return "h" & highIndex & highRelay
                Case "T"c, "t"c
                    If value <> "?" Then
                        If Not Integer.TryParse(value, number) OrElse number < -15 OrElse number > 15 Then Exit Select
                        If letter = "T"c Then forwardTrim = number Else reflectedTrim = number
                    End If
                    Return letter & String.Format("{0,3}", If(letter = "T"c, forwardTrim, reflectedTrim))
                Case "D"c
                    If InRange(value, 4, number) Then
                        displayRate = number
                        Return Nothing
                    End If
                Case Else
                    If Digits.ContainsKey(letter) Then
                        If value = "?" Then Return letter & Digits(letter)
                        If InRange(value, MaxDigit(letter), number) Then
                            Digits(letter) = number
                            Return letter & number
                        End If
                    End If
            End Select
        End SyncLock
        Return "!" & command
    End Function

    Function InRange(ByVal digit As String, ByVal max As Integer, ByRef number As Integer) As Boolean
        If digit.Length <> 1 OrElse Not Char.IsDigit(digit(0)) OrElse CInt(digit) > max Then Return False
        number = CInt(digit)
        Return True
    End Function

    ' At display rates 1 to 4, a D line every 35, 70, 140 or 280 ms; none at 0.
    Sub StreamReadings()
        Do
            Dim rate As Integer = displayRate
            If rate = 0 Then
                Thread.Sleep(35)
            Else
                Thread.Sleep(DisplayPeriods(rate))
                Reply(Reading())
            End If
        Loop
    End Sub

    Function Reading() As String
        SyncLock portLock
            Dim swr As Single = 0
            If forwardWatts > 0 Then
                Dim r As Double = Math.Sqrt(reflectedWatts / forwardWatts)
                swr = If(r >= 1, 99.99F, CSng((1 + r) / (1 - r)))
            End If
            Dim vswrAlarm As Boolean = Digits("V"c) > 0 AndAlso swr >= VswrThresholds(Digits("V"c))
            Dim highAlarm As Boolean = highIndex > 0 AndAlso forwardWatts > HighPowerLevels(highIndex)
            Dim lowAlarm As Boolean = Digits("l"c) > 0 AndAlso forwardWatts > 0 AndAlso forwardWatts < LowPowerLevels(Digits("l"c))
            Return String.Format("D,{0,7:0.0},{1,7:0.0},{2,5:0.00},{3},{4},{5},0,0", forwardWatts, reflectedWatts, swr, Bit(vswrAlarm), Bit(lowAlarm), Bit(highAlarm))
        End SyncLock
    End Function

    Function Bit(ByVal alarm As Boolean) As Integer
        Return If(alarm, 1, 0)
    End Function

    ' STX payload ETX, the checksum's two hex digits, CR LF.
    Sub Reply(ByVal payload As String)
        If payload Is Nothing Then Exit Sub
        Dim line As String = ChrW(STX) & payload & ChrW(ETX) & Checksum(payload) & vbCr & vbLf
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(line)
        SyncLock portOut
            portOut.Write(bytes, 0, bytes.Length)
            portOut.Flush()
        End SyncLock
    End Sub

    ' CRC-8 of polynomial &HB1, most significant bit first, started at 0 and inverted at the end.
    Function Checksum(ByVal text As String) As String
        Dim crc As Integer = 0
        For Each b As Byte In Encoding.ASCII.GetBytes(text)
            crc = crc Xor b
            For bit As Integer = 1 To 8
                crc = If((crc And &H80) <> 0, ((crc << 1) Xor &HB1) And &HFF, (crc << 1) And &HFF)
            Next
        Next
        Return ((Not crc) And &HFF).ToString("X2")
    End Function
End Module
