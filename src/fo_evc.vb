' Monitors and configures a serial gateway device that exchanges 14-byte telegrams starting with
' A5 5A and ending in a sum byte. SerialPort1_DataReceived turns incoming bytes, raw or as ASCII
' hex pairs, into rows of a 50-row ring buffer, and Timer1 takes one row per tick, checks it,
' lists and logs it, and acts on its command bytes. Outgoing commands are built as hex text in
' data_tx by the f_read_* functions or the send button, then f_send adds the address and writes
' them. Opening the port starts a chain: read the TCM ID, read the settings, and in filter mode
' let Timer2 ask for each of 32 sensor slots. Timer4 and Timer5 act as reply timeouts that reset
' the interface when no answer comes.
Imports System.IO

Public Class fo_evc
    ''' <summary>
    ''' Ring of telegrams: row index is the telegram slot (0 to 49), column index is the byte
    ''' position (0 to 13). A row whose byte 0 is 0 counts as empty, which is why Timer1 zeroes each
    ''' row after use.
    ''' </summary>
    Private buffer(50, 14) As Integer
    Private data_rx As String
    ''' <summary>
    ''' Next byte position inside the telegram being assembled; 0 or 1 while waiting for the header,
    ''' 2 to 13 while filling.
    ''' </summary>
    Private count_rcv As Integer
    ''' <summary>
    ''' Write index into buffer, advanced by DataReceived after the 14th byte of a telegram.
    ''' </summary>
    Private count_tel As Integer
    ''' <summary>
    ''' Read index into buffer, advanced by Timer1; rows between count_read and count_tel are
    ''' complete but not yet processed.
    ''' </summary>
    Private count_read As Integer
    Private count_wait As Integer
    ''' <summary>
    ''' First part of the last shown telegram, used to suppress repeats in lb_receive until Timer3
    ''' clears it.
    ''' </summary>
    Private rx_str_old As String
    ''' <summary>
    ''' Sensor slot that Timer2 asks for next; a 250 reply sets it to the answered slot plus one.
    ''' </summary>
    Private count_rx As Integer
    ''' <summary>
    ''' 0 for binary transfer, 1 for ASCII hex transfer, taken from cmb_sp_ascii when the port
    ''' selector changes.
    ''' </summary>
    Private mode_sp As Integer
    Dim sw As StreamWriter

    ''' <summary>
    ''' Applies the port settings every time, then opens the port only when it is closed and index 0
    ''' is chosen; every other case runs the close branch.
    ''' </summary>
    Private Sub cmb_sp_open_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_sp_open.SelectedIndexChanged
        SerialPort1.BaudRate = cmb_sp_baud.Text
        SerialPort1.Parity = cmb_sp_parity.SelectedIndex
        SerialPort1.Encoding = System.Text.Encoding.Default
        mode_sp = cmb_sp_ascii.SelectedIndex

        ' Sets Timer2's polling period from the transfer mode and parity choice; ASCII mode gets
        ' longer periods because each byte travels as two characters, for example ASCII with
        ' parity index 0 waits 1000 ms against 400 ms in binary.
        If mode_sp = 0 And cmb_sp_parity.SelectedIndex = 0 Then
            Timer2.Interval = 400
        ElseIf mode_sp = 0 And cmb_sp_parity.SelectedIndex = 1 Then
            Timer2.Interval = 350
        ElseIf mode_sp = 0 And cmb_sp_parity.SelectedIndex = 2 Then
            Timer2.Interval = 200
        ElseIf mode_sp = 0 And cmb_sp_parity.SelectedIndex = 3 Then
            Timer2.Interval = 100
        End If
        If mode_sp = 1 And cmb_sp_parity.SelectedIndex = 0 Then
            Timer2.Interval = 1000
        ElseIf mode_sp = 1 And cmb_sp_parity.SelectedIndex = 1 Then
            Timer2.Interval = 900
        ElseIf mode_sp = 1 And cmb_sp_parity.SelectedIndex = 2 Then
            Timer2.Interval = 500
        ElseIf mode_sp = 1 And cmb_sp_parity.SelectedIndex = 3 Then
            Timer2.Interval = 100
        End If

        If (SerialPort1.IsOpen = False And cmb_sp_open.SelectedIndex = 0) Then
            SerialPort1.PortName = cmb_sp_com.Text
            Try
                SerialPort1.Open()
                bt_send_set.Enabled = True
                bt_read.Enabled = True
                ' The TCM ID request goes out first; Timer5 is the fallback that moves on to the
                ' settings read if no 152 reply arrives before it fires.
                f_read_TCMID()
                Timer5.Enabled = True
                cmb_sp_baud.Enabled = False
                cmb_sp_parity.Enabled = False
                cmb_sp_com.Enabled = False
                cmb_sp_ascii.Enabled = False
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                ' Setting the selector back to 1 raises this handler again, which runs the close
                ' branch and re-enables the setting boxes.
                cmb_sp_open.SelectedIndex = 1
            End Try
        Else
            SerialPort1.Close()
            bt_send_set.Enabled = False
            bt_read.Enabled = False
            ' Stops sensor polling so no telegrams are written to a closed port.
            Timer2.Enabled = False
            cmb_sp_baud.Enabled = True
            cmb_sp_parity.Enabled = True
            cmb_sp_com.Enabled = True
            cmb_sp_ascii.Enabled = True
        End If
    End Sub

    Public Sub New()
        Dim language As Object
        Dim Key As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Dornevia Sensortechnik GmbH\TELBELOR-STC-RS485-EVC"
        ' The registry value selects the UI culture before InitializeComponent so the form loads
        ' its resources in that language; an absent or unknown value leaves the current culture in
        ' place.
        language = My.Computer.Registry.GetValue(Key, "language", Nothing)
        If (language = 1031) Then
            ' Sprache Deutsch
            My.Application.ChangeUICulture("de")
        ElseIf (language = 1033) Then
            ' Sprache Englisch / Global
            My.Application.ChangeUICulture("en")
        ElseIf (language = 1049) Then
            ' Sprache Russisch
            My.Application.ChangeUICulture("ru")
        ElseIf (language = 1036) Then
            ' Sprache Französich
            My.Application.ChangeUICulture("fr")
        End If

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        Call CenterToScreen()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        cmb_sp_baud.SelectedIndex = 0
        cmb_sp_parity.SelectedIndex = 0
        cmb_sp_com.SelectedIndex = 0
        cmb_sp_ascii.SelectedIndex = 0
        ' Index 1 is the closed state, so the form starts with the port closed and the setting
        ' boxes enabled.
        cmb_sp_open.SelectedIndex = 1
        Call f_language(0)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '###############################################################################################
        'Prüfsumme berechen und vergleichen
        '###############################################################################################

        Dim checksum As Integer
        Dim i As Integer
        Dim rx_str As String = ""
        Dim rx_hex As String = ""

        checksum = 0
        On Error Resume Next
        ' Mono never raises SerialPort.DataReceived, so there each tick reads the port itself.
        If SerialPort1.IsOpen And Type.GetType("Mono.Runtime") IsNot Nothing Then SerialPort1_DataReceived(SerialPort1, Nothing)
        ' One telegram per tick (50 ms). The read index trails the write index set in
        ' SerialPort1_DataReceived, and both wrap from row 49 to row 1.
        If count_read <> count_tel Then
            ' The sum of bytes 2 to 12, skipping the A5 5A header as in the sent commands, is kept
            ' in 0..255 and must equal byte 13. For example 0xFF + 0xF8 = 0x1F7, reduced to 0xF7.
            For i = 2 To 12
                checksum = checksum + buffer(count_read, i)
                If checksum > 255 Then
                    checksum = checksum - 256
                End If
            Next i

            ' A telegram is accepted only if its sum byte matches and its address byte equals the
            ' address box, or the box holds 0, which accepts every address.
            If (checksum = buffer(count_read, 13)) And (buffer(count_read, 2) = CDbl(txt_address.Text) Or CDbl(txt_address.Text) = 0) Then
                For i = 0 To 13
                    If buffer(count_read, i) < 16 Then
                        rx_str = rx_str & "0" & Hex(buffer(count_read, i)) & " "
                        rx_hex = rx_hex & "0" & Hex(buffer(count_read, i))
                    Else
                        rx_str = rx_str & Hex(buffer(count_read, i)) & " "
                        rx_hex = rx_hex & Hex(buffer(count_read, i))
                    End If
                Next

                ' Each byte takes three characters in rx_str, so 36 characters cover bytes 0 to
                ' 11; a telegram that differs from the last one only in bytes 12 or 13 is not
                ' listed again, though it is still logged.
                If (Microsoft.VisualBasic.Left(rx_str, 36) <> Microsoft.VisualBasic.Left(rx_str_old, 36)) Then
                    lb_receive.Items.Add(rx_str & "  " & DateTime.Now)
                    lb_receive.SelectedIndex = lb_receive.Items.Count - 1
                    Me.TextBox2.Text = count_tel.ToString
                    Timer3.Enabled = True
                End If

                ' Every accepted telegram goes to the log, including ones not shown in the list.
                Using sw As StreamWriter = File.AppendText("EVC_LOG.txt")
                    sw.WriteLine(rx_str & "  " & DateTime.Now)
                    sw.Close()
                End Using

                If buffer(count_read, 3) = 255 Then
                    ' 248 is the settings reply, the answer to f_read_setting; stopping Timer4
                    ' here keeps the timeout from forcing gateway mode.
                    If buffer(count_read, 4) = 248 Then
                        Timer4.Enabled = False
                        rb_Filter.Enabled = True
                        ' Byte 5 holds the mode: 0 is filter mode, which starts Timer2 at slot 0
                        ' to read all sensor slots, any other value is gateway mode.
                        If buffer(count_read, 5) = 0 Then
                            rb_Filter.Checked = True
                            Timer2.Enabled = True
                            fo_state.progress_bar_state.Value = 0
                            g_ui_state_index = 0
                            count_rx = 0
                            gp_filter.Visible = True
                            lb_receive.Visible = False
                            ' Rebuilds the sensor table so the 250 replies that follow have labels
                            ' to fill.
                            f_set_gateway()
                        Else
                            rb_Gateway.Checked = True
                            ' Removed controls keep their window handles until disposed.
                            For Each old As Control In New Collections.ArrayList(gp_filter.Controls)
                                old.Dispose()
                            Next
                            gp_filter.Controls.Clear()
                            gp_filter.Visible = False
                            lb_receive.Visible = True
                        End If
                        ' Byte 6 equal to 255 means the repeat option is on.
                        If buffer(count_read, 6) = 255 Then
                            cb_repeat.Checked = True
                        Else
                            cb_repeat.Checked = False
                        End If

                    ElseIf buffer(count_read, 4) = 250 Then
                        ' Byte 5 is the slot number, so slot 4 sets count_rx to 5 and the next
                        ' Timer2 tick asks for slot 5.
                        count_rx = buffer(count_read, 5) + 1
                        fo_state.progress_bar_state.Value = fo_state.progress_bar_state.Value + 1
                        ' Byte 6 is shown as unpadded hex, while the four ID bytes 7 to 10 are
                        ' padded to two digits each so the ID is always eight characters.
                        Lb_Org(buffer(count_read, 5)).Text = Hex(buffer(count_read, 6))
                        Lb_sensorID(buffer(count_read, 5)).Text = ""
                        For i = 0 To 3
                            If buffer(count_read, 7 + i) < 16 Then
                                Lb_sensorID(buffer(count_read, 5)).Text = Lb_sensorID(buffer(count_read, 5)).Text & "0" & Hex(buffer(count_read, 7 + i))
                            Else
                                Lb_sensorID(buffer(count_read, 5)).Text = Lb_sensorID(buffer(count_read, 5)).Text & Hex(buffer(count_read, 7 + i))
                            End If
                        Next
                    ElseIf buffer(count_read, 4) = 252 Then
                        Lb_Org(buffer(count_read, 5)).Text = Hex(buffer(count_read, 6))
                        Lb_sensorID(buffer(count_read, 5)).Text = ""
                        For i = 0 To 3
                            If buffer(count_read, 7 + i) < 16 Then
                                Lb_sensorID(buffer(count_read, 5)).Text = Lb_sensorID(buffer(count_read, 5)).Text & "0" & Hex(buffer(count_read, 7 + i))
                            Else
                                Lb_sensorID(buffer(count_read, 5)).Text = Lb_sensorID(buffer(count_read, 5)).Text & Hex(buffer(count_read, 7 + i))
                            End If
                        Next
                    ElseIf buffer(count_read, 4) = 253 Then
                        Lb_Org(buffer(count_read, 5)).Text = Hex(buffer(count_read, 6))
                        Lb_sensorID(buffer(count_read, 5)).Text = ""
                        For i = 0 To 3
                            If buffer(count_read, 7 + i) < 16 Then
                                Lb_sensorID(buffer(count_read, 5)).Text = Lb_sensorID(buffer(count_read, 5)).Text & "0" & Hex(buffer(count_read, 7 + i))
                            Else
                                Lb_sensorID(buffer(count_read, 5)).Text = Lb_sensorID(buffer(count_read, 5)).Text & Hex(buffer(count_read, 7 + i))
                            End If
                        Next
                        ' A 253 reply fills the slot like a 250 reply and then closes the progress
                        ' window.
                        fo_state.Close()
                    End If
                ElseIf buffer(count_read, 3) = 88 Then
                    ' Byte 3 values 88, 8 to 11 and 25 report the result of a TCM command on
                    ' fo_TCM.
                    fo_TCM.lbl_send.Text = "OK"
                ElseIf buffer(count_read, 3) = 11 Then
                    fo_TCM.lbl_send.Text = "Error"
                ElseIf buffer(count_read, 3) = 10 Then
                    fo_TCM.lbl_send.Text = "Error"
                ElseIf buffer(count_read, 3) = 9 Then
                    fo_TCM.lbl_send.Text = "Error"
                ElseIf buffer(count_read, 3) = 8 Then
                    fo_TCM.lbl_send.Text = "Error"
                ElseIf buffer(count_read, 3) = 25 Then
                    fo_TCM.lbl_send.Text = "Error"
                ElseIf buffer(count_read, 3) = 152 Then
                    ' 152 is the TCM ID reply; stopping Timer5 keeps its timeout from clearing the
                    ' ID just received.
                    bt_send_tcm.Enabled = True
                    Timer5.Enabled = False
                    lbl_ID.Text = ""
                    For i = 0 To 3
                        If buffer(count_read, 4 + i) < 16 Then
                            lbl_ID.Text = lbl_ID.Text & "0" & Hex(buffer(count_read, 4 + i))
                        Else
                            lbl_ID.Text = lbl_ID.Text & Hex(buffer(count_read, 4 + i))
                        End If
                    Next
                    fo_TCM.lbl_ID_tcm.Text = lbl_ID.Text
                    ' These keep single-digit hex without padding, for example 0x0A becomes "A".
                    IDB3 = Hex(buffer(count_read, 4))
                    IDB2 = Hex(buffer(count_read, 5))
                    IDB1 = Hex(buffer(count_read, 6))
                    IDB0 = Hex(buffer(count_read, 7))
                    ' The settings read follows the ID, with Timer4 armed as its timeout.
                    Timer4.Enabled = True
                    f_read_setting()
                End If
                ' Characters 17 to 24 of rx_hex are bytes 8 to 11. They are padded hex in the
                ' same form as Lb_sensorID, so a plain string match finds the learned sensor.
                ' Bytes 4 to 7 go to Db4 down to Db1.
                If buffer(count_read, 2) = CDbl(txt_address.Text) And Me.rb_Filter.Checked = True Then
                    For i = 0 To 31
                        If Mid(rx_hex, 17, 8) = Lb_sensorID(i).Text Then
                            Lb_Db4(i).Text = buffer(count_read, 4)
                            Lb_Db3(i).Text = buffer(count_read, 5)
                            Lb_Db2(i).Text = buffer(count_read, 6)
                            Lb_Db1(i).Text = buffer(count_read, 7)
                        End If
                    Next i
                End If
                rx_str_old = rx_str
            End If
            ' Clearing the row marks it empty for DataReceived, whose header check needs byte 0 to
            ' be 0 before it reuses the row.
            For i = 0 To 13
                buffer(count_read, i) = 0
            Next i
            count_read = count_read + 1
            If 50 = count_read Then count_read = 1
        End If
    End Sub

    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim i As Integer
        Dim rx_byte As Byte

        On Error Resume Next
        count_wait = 1

        If SerialPort1.BytesToRead > 0 Then
            ' In binary mode the loop takes every waiting byte; in ASCII mode 28 waiting
            ' characters give 14 passes.
            For i = 0 To SerialPort1.BytesToRead \ (mode_sp + 1) - 1
                data_rx = SerialPort1.ReadByte

                ' In ASCII mode every byte arrives as two hex characters and both are read in one
                ' step, so the loop consumes two bytes per pass and makes half as many passes.
                ' Only '0'-'9' and 'A'-'F' are mapped; for example "F7" gives 15 * 16 + 7 = 247.
                If mode_sp = 1 Then
                    If data_rx >= 65 And data_rx <= 70 Then
                        rx_byte = (data_rx - 55) * 16
                    ElseIf data_rx >= 48 And data_rx <= 57 Then
                        rx_byte = (data_rx - 48) * 16
                    End If
                    data_rx = SerialPort1.ReadByte
                    If data_rx >= 65 And data_rx <= 70 Then
                        rx_byte = rx_byte + (data_rx - 55)
                    ElseIf data_rx >= 48 And data_rx <= 57 Then
                        rx_byte = rx_byte + (data_rx - 48)
                    End If
                    data_rx = rx_byte
                End If

                ' The header is found one byte at a time: byte 0 waits for 165, then byte 1 waits
                ' for 90, and other bytes are dropped while either is missing.
                If buffer(count_tel, 0) = 0 Then
                    If data_rx = 165 Then
                        buffer(count_tel, 0) = data_rx
                        count_rcv = 1
                    End If
                ElseIf buffer(count_tel, 1) = 0 Then
                    If data_rx = 90 Then
                        buffer(count_tel, 1) = data_rx
                        count_rcv = 2
                    End If
                ElseIf 2 <= count_rcv Then
                    buffer(count_tel, count_rcv) = data_rx
                    count_rcv = count_rcv + 1
                    If 14 = count_rcv Then
                        count_tel = count_tel + 1
                        count_rcv = 0
                        ' On wrap the write index restarts at row 1, where Timer1's read index
                        ' follows it, and row 0 is used only on the first pass.
                        If 50 = count_tel Then
                            count_tel = 1
                        End If
                    End If
                Else
                    ' Both header bytes are set but count_rcv is below 2, so the row is left from
                    ' an earlier state and is cleared to restart the header search.
                    count_rcv = 0
                    buffer(count_tel, 0) = 0
                    buffer(count_tel, 1) = 0
                End If
            Next i
        End If

        count_wait = 0
    End Sub

    Private Sub txt_address_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_address.KeyPress
        Select Case Asc(e.KeyChar)
            Case Asc("0") To Asc("9"), 8, 13
                '0_9, Backspace, Enter zulassen
            Case Else
                'Ansonsten Taste ausblenden
                e.Handled = True
        End Select

        'Eingabe begrenzen auf 255
        If Val(txt_address.Text) > 255 Then
            txt_address.Text = "255"
        End If
    End Sub

    ''' <summary>
    ''' Clears the filter panel and fills it with the controls of all 32 sensor slots; each pass
    ''' adds slot i and slot i + 16, so 16 passes cover slots 0 to 31.
    ''' </summary>
    Function f_set_gateway() As Byte
        Dim i As Integer

        ' Disposing a control removes it from its parent's collection, so the loop walks a copy
        ' instead of the live collection.
        For Each old As Control In New Collections.ArrayList(gp_filter.Controls)
            old.Dispose()
        Next
        gp_filter.Controls.Clear()

        Call f_window_sensor_lbl(1)
        For i = 0 To 15
            Call f_window_sensor(i)
            gp_filter.Controls.Add(Lb_channel(i))
            gp_filter.Controls.Add(Lb_channel(i + 16))
            gp_filter.Controls.Add(Lb_sensorID(i))
            gp_filter.Controls.Add(Lb_sensorID(i + 16))
            gp_filter.Controls.Add(Lb_Org(i))
            gp_filter.Controls.Add(Lb_Org(i + 16))
            gp_filter.Controls.Add(Lb_Db1(i))
            gp_filter.Controls.Add(Lb_Db1(i + 16))
            gp_filter.Controls.Add(Lb_Db2(i))
            gp_filter.Controls.Add(Lb_Db2(i + 16))
            gp_filter.Controls.Add(Lb_Db3(i))
            gp_filter.Controls.Add(Lb_Db3(i + 16))
            gp_filter.Controls.Add(Lb_Db4(i))
            gp_filter.Controls.Add(Lb_Db4(i + 16))
            gp_filter.Controls.Add(Bt_delete_sensor(i))
            gp_filter.Controls.Add(Bt_delete_sensor(i + 16))
            gp_filter.Controls.Add(Bt_learn_sensor(i))
            gp_filter.Controls.Add(Bt_learn_sensor(i + 16))
        Next i

    End Function

    ''' <summary>
    ''' Builds the request for one sensor slot in data_tx but does not send it; Timer2 calls f_send
    ''' afterwards.
    ''' </summary>
    Function f_read_ID(ByVal index As String) As Byte
        If CDbl(index) < 16 Then
            ' The sum byte is the low byte of FF + FA + index, that is F9 + index; slot 3 gives
            ' FC.
            data_tx = "A55AFFFA0" & Hex(index) & "0000000000000000"
            If CDbl(index) < 7 Then
                data_tx = data_tx & Hex(249 + CDbl(index))
            ElseIf CDbl(index) - 7 < 16 Then
                data_tx = data_tx & "0" & Hex(CDbl(index) - 7)
            Else
                data_tx = data_tx & Hex(CDbl(index) - 7)
            End If
        Else
            ' Slots of 16 and above already have two hex digits, so the leading 0 is dropped.
            data_tx = "A55AFFFA" & Hex(index) & "0000000000000000"
            If CDbl(index) - 7 < 16 Then
                data_tx = data_tx & "0" & Hex(CDbl(index) - 7)
            Else
                data_tx = data_tx & Hex(CDbl(index) - 7)
            End If
        End If
    End Function

    Function f_read_TCMID() As Byte
        ' The last byte is the sum of AB and 58: 0x103, reduced to 03.
        data_tx = "A55AAB5800000000000000000003"
        Call f_send()
    End Function

    Function f_read_setting() As Byte
        Timer4.Enabled = True
        ' The periodic Timer4 timeout resets the form to gateway mode if no 248 reply stops it
        ' first.
        data_tx = "A55AFFF8000000000000000000F7"
        Call f_send()
    End Function

    ''' <summary>
    ''' Appends the address from the box as two hex digits after the sum byte (5 becomes "05") and
    ''' writes the telegram.
    ''' </summary>
    Function f_send() As Byte
        Dim i As Integer
        Dim tx_str As String
        Dim tx_anz As Double

        On Error Resume Next

        If CDbl(txt_address.Text) < 16 Then
            data_tx = data_tx & "0" & Hex(txt_address.Text)
        Else
            data_tx = data_tx & Hex(txt_address.Text)
        End If

        ' In binary mode each hex pair becomes one character through HexStrToDez; in ASCII mode
        ' the hex text is written unchanged.
        If cmb_sp_ascii.SelectedIndex = 0 Then
            tx_str = ""
            tx_anz = Len(data_tx) / 2
            For i = 1 To tx_anz
                tx_str = tx_str & Chr(HexStrToDez(Mid(data_tx, i * 2 - 1, 2)))
            Next
        Else
            tx_str = data_tx
        End If

        SerialPort1.Write(tx_str)

    End Function

    ''' <summary>
    ''' Sends the request for slot count_rx on every tick, so a slot that gets no 250 reply is asked
    ''' again on the next tick.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Call f_read_ID(count_rx)
        g_ui_state_index = 0
        fo_state.Show()

        ' data_tx for slot 31 is already built when count_rx is reset, so the f_send below still
        ' sends it as the last request.
        If count_rx = 31 Then
            count_rx = 0
            fo_state.progress_bar_state.Value = 0
            fo_state.Close()
            Timer2.Enabled = False
        End If

        Call f_send()
    End Sub

    ''' <summary>
    ''' Clears the repeat filter once after a new telegram is listed, so an identical telegram
    ''' arriving later is shown again.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        rx_str_old = ""
        Timer3.Enabled = False
    End Sub

    ''' <summary>
    ''' Byte 4 is FF for gateway mode and 00 for filter mode, and byte 5 is FF when repeat is on;
    ''' the last byte is the sum of the bytes after the header.
    ''' </summary>
    Private Sub bt_send_set_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_send_set.Click
        If cb_repeat.Checked = True Then
            If rb_Gateway.Checked = True Then
                ' FF + FF + FF + FF = 0x3FC, reduced to FC; the other variants follow the same
                ' rule, such as FF + FF = 0x1FE, giving FE.
                data_tx = "A55AFFFFFFFF00000000000000FC"
            ElseIf rb_Filter.Checked = True Then
                data_tx = "A55AFFFF00FF00000000000000FD"
            End If
        Else
            If rb_Gateway.Checked = True Then
                data_tx = "A55AFFFFFF0000000000000000FD"
            ElseIf rb_Filter.Checked = True Then
                data_tx = "A55AFFFF000000000000000000FE"
            End If
        End If
        Call f_send()
    End Sub

    ''' <summary>
    ''' Fires only when no settings reply arrived in time, and then locks the form into gateway
    ''' mode.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        rb_Gateway.Checked = True
        rb_Filter.Enabled = False
        bt_send_set.Enabled = False
        Timer4.Enabled = False
    End Sub

    ''' <summary>
    ''' Stops any running slot poll and restores the default period before the settings are read
    ''' again.
    ''' </summary>
    Private Sub bt_read_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_read.Click
        Timer2.Enabled = False
        Timer2.Interval = 400
        Timer4.Enabled = True
        f_read_setting()
    End Sub

    ''' <summary>
    ''' Fires only if no TCM ID reply arrived after opening the port; it clears the ID and still
    ''' reads the settings.
    ''' </summary>
    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        lbl_ID.Text = ""
        bt_send_tcm.Enabled = False
        Timer5.Enabled = False
        Timer4.Enabled = True
        f_read_setting()
    End Sub

    ''' <summary>
    ''' Passes the ID shown on this form to fo_TCM before it opens as a modal dialog.
    ''' </summary>
    Private Sub bt_send_tcm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_send_tcm.Click
        fo_TCM.lbl_ID_tcm.Text = lbl_ID.Text
        fo_TCM.ShowDialog()
    End Sub

    Private Sub HilfeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HilfeToolStripMenuItem.Click

    End Sub

    Private Sub DokumentationÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ÜberToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ÜberToolStripMenuItem.Click
        About.Show()
    End Sub

End Class
