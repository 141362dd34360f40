' Stand-in for the RS485 radio gateway, a device: it reads the program's commands on standard input
' and writes its telegrams on standard output; socat joins both to the pseudo-terminal that the
' program opens as COM1 (stubs/run). Written from what the program sends and reads, nothing more.
'   --address N   its bus address, the last byte of every command meant for it (default 0)
'   --id HEX8     the first of its 128 sender IDs, sent in the ID reply (default FF800000)
'   --ascii       every byte as two hex characters, both ways
'   --sensor O-HEX8  a sensor it hears: Org O, ID HEX8; each sends a telegram every 2 s
Imports System.Collections.Generic
Imports System.IO
Imports System.Threading

Module Gateway
    Private address As Integer = 0
    Private idBase As UInteger = &HFF800000UI
    Private ascii As Boolean
    Private ReadOnly sensors As New List(Of Integer())   ' Org, ID bytes 3..0
    Private ReadOnly slots(31)() As Integer             ' Org, ID bytes 3..0
    Private filterMode As Boolean
    Private repeater As Boolean
    Private learnSlot As Integer = -1
    Private learnOrg As Integer
    Private ReadOnly output As Stream = Console.OpenStandardOutput()
    Private ReadOnly gate As New Object

    Sub Main(args As String())
        For i = 0 To args.Length - 1
            Select Case args(i)
                Case "--address" : i += 1 : address = CInt(args(i))
                Case "--id" : i += 1 : idBase = Convert.ToUInt32(args(i), 16)
                Case "--ascii" : ascii = True
                Case "--sensor"
                    i += 1
                    Dim parts = args(i).Split("-"c)
                    Dim id = Convert.ToUInt32(parts(1), 16)
                    sensors.Add({CInt(parts(0)), CInt(id >> 24), CInt((id >> 16) And 255), CInt((id >> 8) And 255), CInt(id And 255)})
            End Select
        Next
        For s = 0 To 31
            slots(s) = {0, 0, 0, 0, 0}
        Next
        Dim radio As New Thread(AddressOf Hear) With {.IsBackground = True}
        radio.Start()
        Dim input = Console.OpenStandardInput()
        Dim line As New List(Of Integer)
        Do
            Dim b = ReadByte(input)
            If b < 0 Then Exit Do
            line.Add(b)
            ' Keep what can still become a command: A5 5A + 12 bytes + address, or A6 01 9C + address.
            If line(0) = &HA5 AndAlso (line.Count < 2 OrElse line(1) = &H5A) Then
                If line.Count = 15 Then
                    SyncLock gate
                        If line(14) = address Then Answer(line)
                    End SyncLock
                    line.Clear()
                End If
            ElseIf line(0) = &HA6 AndAlso (line.Count < 2 OrElse line(1) = 1) AndAlso (line.Count < 3 OrElse line(2) = &H9C) Then
                If line.Count = 4 Then
                    SyncLock gate
                        If line(3) = address Then learnSlot = -1
                    End SyncLock
                    line.Clear()
                End If
            Else
                line.Clear()
                If b = &HA5 OrElse b = &HA6 Then line.Add(b)
            End If
        Loop
    End Sub

    ' One byte of the line: raw, or in ASCII mode two hex characters.
    Private Function ReadByte(input As Stream) As Integer
        If Not ascii Then Return input.ReadByte()
        Dim high = input.ReadByte(), low = input.ReadByte()
        If high < 0 OrElse low < 0 Then Return -1
        Return Convert.ToInt32(ChrW(high) & ChrW(low), 16)
    End Function

    Private Sub Answer(c As List(Of Integer))
        Dim sum = 0
        For i = 2 To 12
            sum += c(i)
        Next
        Dim sound = sum Mod 256 = c(13)
        If c(2) = &H6B Then
            Dim id = (CUInt(c(8)) << 24) Or (CUInt(c(9)) << 16) Or (CUInt(c(10)) << 8) Or CUInt(c(11))
            Send({If(Not sound, 25, If(id >= idBase AndAlso id - idBase <= 127, 88, 9))})
        ElseIf Not sound Then
        ElseIf c(2) = &HAB AndAlso c(3) = &H58 Then
            Send({&H98, CInt(idBase >> 24), CInt((idBase >> 16) And 255), CInt((idBase >> 8) And 255), CInt(idBase And 255)})
        ElseIf c(2) = 255 Then
            Dim slot = c(4) And 31
            Select Case c(3)
                Case &HF8 : Send({255, 248, If(filterMode, 0, 255), If(repeater, 255, 0)})
                Case &HFF : filterMode = c(4) = 0 : repeater = c(5) = 255
                Case &HFA : Send({255, 250, slot, slots(slot)(0), slots(slot)(1), slots(slot)(2), slots(slot)(3), slots(slot)(4)})
                Case &HFE : slots(slot) = {c(5), c(6), c(7), c(8), c(9)}
                Case &HFD : learnSlot = slot : learnOrg = c(5)
                Case &HFC
                    slots(slot) = {0, 0, 0, 0, 0}
                    Send({255, 252, slot, 0, 0, 0, 0, 0})
            End Select
        End If
    End Sub

    ' The sensors' radio telegrams, every 2 s each; in filter mode only those held in a slot pass.
    Private Sub Hear()
        Dim count = 0
        Do
            Thread.Sleep(2000)
            count += 1
            SyncLock gate
                For Each s In sensors
                    If learnSlot >= 0 Then
                        slots(learnSlot) = {learnOrg, s(1), s(2), s(3), s(4)}
                        Send({255, 253, learnSlot, learnOrg, s(1), s(2), s(3), s(4)})
                        learnSlot = -1
                    End If
                    Dim held = Array.Exists(slots, Function(t) t(1) = s(1) AndAlso t(2) = s(2) AndAlso t(3) = s(3) AndAlso t(4) = s(4))
                    If Not filterMode OrElse held Then Send({s(0), count And 255, (count * 3) And 255, (count * 7) And 255, 8, s(1), s(2), s(3), s(4), 0})
                Next
            End SyncLock
        Loop
    End Sub

    ' A telegram: A5 5A, the address, bytes 3..12 (zero where not given), the sum of bytes 2..12.
    Private Sub Send(body As Integer())
        Dim t(13) As Integer
        t(0) = &HA5 : t(1) = &H5A : t(2) = address
        Array.Copy(body, 0, t, 3, body.Length)
        For i = 2 To 12
            t(13) += t(i)
        Next
        t(13) = t(13) Mod 256
        Dim bytes As New List(Of Byte)
        For Each b In t
            If ascii Then bytes.AddRange(Text.Encoding.ASCII.GetBytes(b.ToString("X2"))) Else bytes.Add(CByte(b))
        Next
        output.Write(bytes.ToArray(), 0, bytes.Count)
        output.Flush()
    End Sub
End Module
