Imports System.IO
Imports System.IO.Ports

''' <summary>
''' The test's end of a socat pseudo-terminal pair whose other end is linked as COM1 in the working
''' folder, where the program opens it: the test plays the gateway through it.
''' </summary>
Public Class Gateway
    Implements IDisposable
    Private ReadOnly socat As Process
    Private ReadOnly port As SerialPort

    Public Sub New()
        File.Delete("COM1")
        File.Delete("GATEWAY")
        socat = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=COM1 pty,raw,echo=0,link=GATEWAY") With {.UseShellExecute = False})
        Ui.WaitFor(Function() File.Exists("COM1") AndAlso File.Exists("GATEWAY"))
        port = New SerialPort("GATEWAY")
        port.Open()
    End Sub

    ''' <summary>A telegram: A5 5A, the given bytes 2 to 12, and their sum mod 256.</summary>
    Public Shared Function Telegram(ParamArray body As Integer()) As Byte()
        Dim all = New Integer() {&HA5, &H5A}.Concat(body).ToList()
        all.Add(body.Sum() Mod 256)
        Return all.Select(Function(b) CByte(b)).ToArray()
    End Function

    Public Shared Function Spaced(bytes As Byte()) As String
        Return BitConverter.ToString(bytes).Replace("-", " ")
    End Function

    Public Sub Send(bytes As Byte())
        port.Write(bytes, 0, bytes.Length)
    End Sub

    ''' <summary>What the program sent, up to count bytes, pumping messages while it waits.</summary>
    Public Function Take(count As Integer, Optional ms As Integer = 3000) As Byte()
        Dim got As New List(Of Byte)
        Ui.WaitFor(Function()
                       While port.BytesToRead > 0 AndAlso got.Count < count
                           got.Add(CByte(port.ReadByte()))
                       End While
                       Return got.Count >= count
                   End Function, ms)
        Return got.ToArray()
    End Function

    Public Function TakeSpaced(count As Integer, Optional ms As Integer = 3000) As String
        Return Spaced(Take(count, ms))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Evc.SerialPort1.Close()
        port.Close()
        socat.Kill()
        socat.WaitForExit()
    End Sub
End Class
