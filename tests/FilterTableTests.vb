''' <summary>
''' Plays the gateway while the main window opens the port in filter mode and reads all 32 filter
''' slots into its table. FilterTable is the shared setup: it answers the ID and settings requests,
''' then every slot request up to slot 31, and both tests start from the table it leaves. The tests
''' check the slot requests, live data routed by sensor ID, and the learn, stop-learning and delete
''' commands whose replies rewrite rows.
''' </summary>
Public Class FilterTableTests
    ''' <summary>
    ''' Opens the port with Even parity (Timer2 then polls every 200 ms), answers the ID request, a
    ''' settings reply in filter mode and each slot request with Org 5 and the slot as sensor ID.
    ''' A slot whose reply comes late is asked for again, so each request gets the slot it names.
    ''' </summary>
    Private Shared Function FilterTable(gw As Gateway, Optional requests As List(Of String) = Nothing) As fo_evc
        Dim evc = Closed()
        evc.cmb_sp_parity.SelectedIndex = 2
        evc.cmb_sp_open.SelectedIndex = 0
        gw.Take(15)
        gw.Send(Gateway.Telegram(0, &H98, 1, 2, 3, 4, 0, 0, 0, 0, 0))
        gw.Take(15)
        ' Byte 4 of the settings reply is 0, which selects filter mode; the repeater is off.
        gw.Send(Gateway.Telegram(0, 255, 248, 0, 0, 0, 0, 0, 0, 0, 0))
        ' slot starts at -1 so only the first request is checked against the wait dialog; the loop
        ' ends on the first request for slot 31.
        Dim slot = -1
        Do While slot < 31
            Dim request = gw.TakeSpaced(15)
            If slot = -1 Then Assert.Equal(str_state(0), Application.OpenForms.OfType(Of fo_state).Single().lb_state.Text)
            ' Characters 12 and 13 of the spaced text are byte 4, the slot number.
            slot = Convert.ToInt32(request.Substring(12, 2), 16)
            If requests IsNot Nothing AndAlso Not requests.Contains(request) Then requests.Add(request)
            ' Each reply carries Org 5 and sensor ID 000000 plus the slot, so row k later reads k
            ' as eight hex digits.
            gw.Send(Gateway.Telegram(0, 255, 250, slot, 5, 0, 0, 0, slot, 0, 0))
        Loop
        Ui.WaitFor(Function() Lb_sensorID(31).Text = "0000001F")
        Return evc
    End Function

    <Fact>
    Public Sub FilterModeReadsAllSlotsIntoTheTableAndShowsLiveData()
        Ui.Run(Sub()
                   Using gw As New Gateway()
                       Dim requests As New List(Of String)
                       Dim evc = FilterTable(gw, requests)
                       Assert.True(evc.gp_filter.Visible And Not evc.lb_receive.Visible)
                       ' Checksum example: FF + FA = 1F9, low byte F9; for slot 0A, 1F9 + 0A =
                       ' 203, low byte 03. The last 00 is the address byte.
                       Assert.Equal("A5 5A FF FA 00 00 00 00 00 00 00 00 00 F9 00", requests(0))
                       Assert.Equal("A5 5A FF FA 0A 00 00 00 00 00 00 00 00 03 00", requests(10))
                       ' FilterTable keeps only the first copy of a repeated request, so this
                       ' checks slots 0 to 31 in order.
                       Assert.Equal(Enumerable.Range(0, 32).Select(Function(k) Gateway.Spaced(Gateway.Telegram(255, 250, k, 0, 0, 0, 0, 0, 0, 0, 0)) & " 00"), requests)
                       Assert.Equal(Enumerable.Range(0, 32).Select(Function(k) k.ToString("X8") & " 5"),
                                    Enumerable.Range(0, 32).Select(Function(k) Lb_sensorID(k).Text & " " & Lb_Org(k).Text))
                       Assert.True(Ui.WaitFor(Function() Not Application.OpenForms.OfType(Of fo_state).Any()))
                       Dim row = Function(k As Integer) String.Join(",", Lb_Db4(k).Text, Lb_Db3(k).Text, Lb_Db2(k).Text, Lb_Db1(k).Text)
                       ' A telegram from sensor 00000005 with data 10 20 30 40 lands in row 5,
                       ' shown in decimal.
                       gw.Send(Gateway.Telegram(0, 7, &H10, &H20, &H30, &H40, 0, 0, 0, 5, 0))
                       Assert.True(Ui.WaitFor(Function() row(5) = "16,32,48,64"))
                       Dim before = Enumerable.Range(0, 32).Select(row).ToArray()
                       ' ID 00000055 is held in no slot, so after 300 ms of pumping no row may
                       ' change.
                       gw.Send(Gateway.Telegram(0, 7, 1, 2, 3, 4, 0, 0, 0, &H55, 0))
                       Ui.WaitFor(Function() False, 300)
                       Assert.Equal(before, Enumerable.Range(0, 32).Select(row))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub LearnAndDeleteSendTheirCommandsAndTheRepliesRewriteTheRows()
        Ui.Run(Sub()
                   Using gw As New Gateway()
                       Dim evc = FilterTable(gw)
                       ' Learn by ID: the ID box is for manual mode only.
                       Bt_learn_sensor(3).PerformClick()
                       Dim learn = Application.OpenForms.OfType(Of fo_learn).Single()
                       ' Learning starts in button mode, where the ID box is disabled; switching
                       ' the radio buttons toggles it.
                       Assert.False(learn.txt_sensorID.Enabled)
                       learn.rb_manual.PerformClick()
                       Assert.True(learn.txt_sensorID.Enabled)
                       learn.rb_learnbt.PerformClick()
                       Assert.False(learn.txt_sensorID.Enabled)
                       learn.rb_manual.PerformClick()
                       learn.txt_sensorID.Text = "1A2B"
                       learn.rb_ORG6.PerformClick()
                       learn.OK_Button.PerformClick()
                       ' FE writes slot 03 directly with Org 06 and ID 00001A2B; sum
                       ' FF+FE+03+06+1A+2B = 24B, low byte 4B.
                       Assert.Equal("A5 5A FF FE 03 06 00 00 1A 2B 00 00 00 4B 00", gw.TakeSpaced(15))

                       ' Learn by the sensor's button: the wait dialog until the 253 reply.
                       Dim waiting As String = Nothing
                       Ui.During(Sub()
                                  ' Button learning sends FD with slot 05 and Org 07 (sum 208, low
                                  ' byte 08); the 253 reply then names the learned ID.
                                  Assert.Equal("A5 5A FF FD 05 07 00 00 00 00 00 00 00 08 00", gw.TakeSpaced(15))
                                  waiting = Application.OpenForms.OfType(Of fo_state).Single().lb_state.Text
                                  gw.Send(Gateway.Telegram(0, 255, 253, 5, 7, &H11, &H22, &H33, &H44, 0, 0))
                              End Sub)
                       Bt_learn_sensor(5).PerformClick()
                       Application.OpenForms.OfType(Of fo_learn).Single().OK_Button.PerformClick()
                       Assert.Null(Ui.Failed)
                       Assert.Equal(str_state(7), waiting)
                       Assert.Equal("11223344 7", Lb_sensorID(5).Text & " " & Lb_Org(5).Text)
                       Assert.False(Application.OpenForms.OfType(Of fo_learn).Any() Or Application.OpenForms.OfType(Of fo_state).Any())

                       ' Cancel in the wait dialog stops the learning and closes both dialogs.
                       Ui.During(Sub()
                                  ' Takes the FD command first, so the next bytes read are the
                                  ' stop-learning command A6 01 9C with address 00.
                                  gw.Take(15)
                                  Application.OpenForms.OfType(Of fo_state).Single().Cancel_Button.PerformClick()
                              End Sub)
                       Bt_learn_sensor(6).PerformClick()
                       Application.OpenForms.OfType(Of fo_learn).Single().OK_Button.PerformClick()
                       Assert.Null(Ui.Failed)
                       Assert.Equal("A6 01 9C 00", gw.TakeSpaced(4))
                       Assert.False(Application.OpenForms.OfType(Of fo_learn).Any() Or Application.OpenForms.OfType(Of fo_state).Any())

                       ' Delete, confirmed: the 252 reply rewrites the row.
                       Bt_delete_sensor(2).PerformClick()
                       Application.OpenForms.OfType(Of fo_delete).Single().OK_Button.PerformClick()
                       ' FC clears slot 02; sum FF+FC+02 = 1FD, low byte FD.
                       Assert.Equal("A5 5A FF FC 02 00 00 00 00 00 00 00 00 FD 00", gw.TakeSpaced(15))
                       gw.Send(Gateway.Telegram(0, 255, 252, 2, 0, 0, 0, 0, 0, 0, 0))
                       Assert.True(Ui.WaitFor(Function() Lb_sensorID(2).Text = "00000000" And Lb_Org(2).Text = "0"))
                   End Using
               End Sub)
    End Sub
End Class
