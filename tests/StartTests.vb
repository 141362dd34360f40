''' <summary>
''' Checks the state the program shows at start-up by running its real application entry point. With
''' the default instance cleared, an Application.Idle handler waits for the main window to be
''' visible, records its state once as a comma-joined string and closes it, which ends Run.
''' Expected: the default instance is that window, the port closed, both buttons off, 30 ports with
''' COM1, 5 baud and 3 parity choices, Close, and the receive list shown.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowStartsWithPortClosed()
        Ui.Run(Sub()
                   Global.SOLLAREN.My.MyProject.Forms.fo_evc = Nothing
                   Dim state As String = Nothing
                   Dim look As EventHandler = Sub()
                                                  Dim seen = Application.OpenForms.OfType(Of fo_evc).FirstOrDefault()
                                                  If state IsNot Nothing OrElse seen Is Nothing OrElse Not seen.Visible Then Return
                                                  state = String.Join(",", seen Is Global.SOLLAREN.My.MyProject.Forms.fo_evc, seen.SerialPort1.IsOpen,
                                                                      seen.bt_send_set.Enabled, seen.bt_read.Enabled, seen.cmb_sp_com.Items.Count,
                                                                      seen.cmb_sp_com.Text, seen.cmb_sp_baud.Items.Count, seen.cmb_sp_parity.Items.Count,
                                                                      seen.cmb_sp_open.Text, seen.lb_receive.Visible)
                                                  seen.Close()
                                              End Sub
                   AddHandler Application.Idle, look
                   Global.SOLLAREN.My.MyProject.Application.Run(New String() {})
                   RemoveHandler Application.Idle, look
                   Assert.Equal("True,False,False,False,30,COM1,5,3,Close,True", state)
               End Sub)
    End Sub
End Class
