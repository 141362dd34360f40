Imports System.IO
Imports System.Text

''' <summary>
''' Each test plays the gateway over a Gateway pair and checks the opening handshake, timeouts,
''' receiving, ASCII mode, the settings command and a port that fails to open.
''' </summary>
Public Class SerialLinkTests
    ''' <summary>
    ''' A5 5A, AB 58, zeros, checksum 03 (AB + 58 = 103), then the address byte 00.
    ''' </summary>
    Private Const IdRequest = "A5 5A AB 58 00 00 00 00 00 00 00 00 00 03 00"
    ''' <summary>
    ''' Checksum F7 is the low byte of FF + F8 = 1F7.
    ''' </summary>
    Private Const SettingsRequest = "A5 5A FF F8 00 00 00 00 00 00 00 00 00 F7 00"

    <Fact>
    Public Sub OpenReadsIdThenSettingsAndCloseLocksAgain()
        Ui.Run(Sub()
                   Using gw As New Gateway()
                       Dim evc = Opened()
                       Assert.Equal(IdRequest, gw.TakeSpaced(15))
                       ' The settings request goes out only after this ID reply, whose four ID
                       ' bytes the label shows.
                       gw.Send(Gateway.Telegram(0, &H98, &H1, &HA2, &H3, &H4, 0, 0, 0, 0, 0))
                       Assert.Equal(SettingsRequest, gw.TakeSpaced(15))
                       Assert.Equal("01A20304", evc.lbl_ID.Text)
                       Assert.True(evc.bt_send_tcm.Enabled)
                       ' Byte 4 = 255 means gateway mode rather than filter mode; byte 5 = 255
                       ' turns the repeater on.
                       gw.Send(Gateway.Telegram(0, 255, 248, 255, 255, 0, 0, 0, 0, 0, 0))
                       Assert.True(Ui.WaitFor(Function() evc.cb_repeat.Checked))
                       Assert.True(evc.rb_Gateway.Checked)
                       evc.bt_read.PerformClick()
                       Assert.Equal(SettingsRequest, gw.TakeSpaced(15))
                       gw.Send(Gateway.Telegram(0, 255, 248, 255, 0, 0, 0, 0, 0, 0, 0))
                       Assert.True(Ui.WaitFor(Function() Not evc.cb_repeat.Checked))
                       ' Index 1 is Close: the port shuts and the port controls are editable
                       ' again.
                       evc.cmb_sp_open.SelectedIndex = 1
                       Assert.False(evc.SerialPort1.IsOpen)
                       Assert.False(evc.bt_send_set.Enabled Or evc.bt_read.Enabled)
                       Assert.True(evc.cmb_sp_com.Enabled And evc.cmb_sp_baud.Enabled)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub WithoutRepliesTheIdClearsAndTheModeFallsBackToGateway()
        Ui.Run(Sub()
                   Using gw As New Gateway()
                       Dim evc = Opened()
                       ' Seeds a stale ID and filter mode so both can be seen undone when no reply
                       ' comes.
                       evc.lbl_ID.Text = "01020304"
                       evc.rb_Filter.Checked = True
                       Assert.Equal(IdRequest, gw.TakeSpaced(15))
                       ' The settings request still follows once the unanswered ID request times
                       ' out, within 4 s.
                       Assert.Equal(SettingsRequest, gw.TakeSpaced(15, 4000))
                       Assert.Equal("", evc.lbl_ID.Text)
                       Assert.False(evc.bt_send_tcm.Enabled)
                       Assert.True(Ui.WaitFor(Function() Not evc.bt_send_set.Enabled, 4000))
                       Assert.True(evc.rb_Gateway.Checked)
                       Assert.False(evc.rb_Filter.Enabled)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub ReceiveListShowsEachValidTelegramOnceAndLogsIt()
        Ui.Run(Sub()
                   Using gw As New Gateway()
                       Dim evc = Opened("5")
                       gw.Take(15)
                       evc.lb_receive.Items.Clear()
                       ' Byte 2 is the address, 5, matching the window's address; a telegram for
                       ' address 6 is sent below.
                       Dim good = Gateway.Telegram(5, 7, 1, 2, 3, 4, &H11, &H22, &H33, &H44, 0)
                       Dim bad = CType(good.Clone(), Byte())
                       ' Flipping the checksum's low bit makes the copy invalid; neither it nor
                       ' the address-6 telegram may appear.
                       bad(13) = CByte(bad(13) Xor 1)
                       Dim logged = If(File.Exists("EVC_LOG.txt"), File.ReadAllLines("EVC_LOG.txt").Length, 0)
                       gw.Send(good)
                       gw.Send(good)
                       gw.Send(bad)
                       gw.Send(Gateway.Telegram(6, 7, 1, 2, 3, 4, &H11, &H22, &H33, &H44, 0))
                       Ui.WaitFor(Function() False, 800)
                       ' The two identical good telegrams show as one list row, but both are
                       ' written to the log.
                       Assert.Equal(1, evc.lb_receive.Items.Count)
                       Assert.StartsWith(Gateway.Spaced(good) & "   ", evc.lb_receive.Items(0).ToString())
                       Dim log = File.ReadAllLines("EVC_LOG.txt").Skip(logged).ToArray()
                       Assert.Equal(2, log.Length)
                       Assert.All(log, Sub(line) Assert.StartsWith(Gateway.Spaced(good), line))
                       ' Past the receive buffer's 49 rows, no telegram is lost where it wraps.
                       For batch = 0 To 5
                           For n = 0 To 9
                               ' Sixty telegrams with distinct bytes 3 and 4, in six batches of
                               ' ten with pauses, so the log must grow by these 60 plus the 2
                               ' earlier lines.
                               gw.Send(Gateway.Telegram(5, batch, n, 0, 0, 0, 0, 0, 0, 0, 0))
                           Next
                           Ui.WaitFor(Function() False, 700)
                       Next
                       Assert.Equal(logged + 62, File.ReadAllLines("EVC_LOG.txt").Length)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub AsciiModeSendsAndReadsHexCharacters()
        Ui.Run(Sub()
                   Using gw As New Gateway()
                       Dim evc = Opened(ascii:=1)
                       ' In ASCII mode each byte is two hex characters, so a 15-byte command is 30
                       ' characters.
                       Assert.Equal("A55AAB580000000000000000000300", Encoding.ASCII.GetString(gw.Take(30)))
                       ' The ID reply goes back as hex text with no separators.
                       gw.Send(Encoding.ASCII.GetBytes(Gateway.Spaced(Gateway.Telegram(0, &H98, &HB1, 2, 3, 4, 0, 0, 0, 0, 0)).Replace(" ", "")))
                       Assert.Equal("A55AFFF8000000000000000000F700", Encoding.ASCII.GetString(gw.Take(30)))
                       Assert.Equal("B1020304", evc.lbl_ID.Text)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub SendSettingsBuildsTheModeAndRepeaterCommand()
        Ui.Run(Sub()
                   Using gw As New Gateway()
                       ' Address 3 becomes the trailing byte of each command.
                       Dim evc = Opened("3")
                       gw.Take(15)
                       evc.rb_Gateway.Checked = True
                       evc.cb_repeat.Checked = True
                       evc.bt_send_set.PerformClick()
                       ' FF FF means gateway mode with the repeater on; checksum FF+FF+FF+FF =
                       ' 3FC, low byte FC. Filter mode without repeater sends 00 00, sum 1FE, low
                       ' byte FE.
                       Assert.Equal("A5 5A FF FF FF FF 00 00 00 00 00 00 00 FC 03", gw.TakeSpaced(15))
                       evc.rb_Filter.Checked = True
                       evc.cb_repeat.Checked = False
                       evc.bt_send_set.PerformClick()
                       Assert.Equal("A5 5A FF FF 00 00 00 00 00 00 00 00 00 FE 03", gw.TakeSpaced(15))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub PortThatCannotOpenShowsTheErrorAndGoesBackToClose()
        Ui.Run(Sub()
                   Dim evc = Closed()
                   ' Index 29 is the last of the 30 port names, which the test expects to fail to
                   ' open.
                   evc.cmb_sp_com.SelectedIndex = 29
                   Dim message As String = Nothing
                   ' The failed open shows a modal message box, so a forms timer polls every 100
                   ' ms for it, reads its text from the private msgbox_text field and closes it.
                   Dim closer As New Timer With {.Interval = 100}
                   AddHandler closer.Tick, Sub()
                                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name.Contains("MessageBox"))
                                               If box Is Nothing Then Return
                                               message = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                               box.Close()
                                           End Sub
                   closer.Start()
                   evc.cmb_sp_open.SelectedIndex = 0
                   closer.Stop()
                   Assert.StartsWith("Error: ", message)
                   Assert.Equal(1, evc.cmb_sp_open.SelectedIndex)
                   Assert.True(evc.cmb_sp_com.Enabled)
               End Sub)
    End Sub
End Class
