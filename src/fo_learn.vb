''' <summary>
''' Dialog that turns the user's choices into one hex command string in the shared data_tx and sends
''' it with fo_evc.f_send. Manual mode encodes a typed sensor ID. Learn mode pads with zeros
''' instead, then opens fo_state in state 7 to wait. The ID box's key and focus handlers keep the ID
''' as uppercase hex of eight digits.
''' </summary>
Public Class fo_learn
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Dim checksum As Integer, temp_i As Integer
        If (rb_manual.Checked) Then
            ' Index_count goes in as one byte of two hex digits, so values below 16 get a leading
            ' zero; for example, 10 gives "0A".
            If (Index_count < 16) Then
                data_tx = "A55AFFFE0" + Hex$(Index_count)
            Else
                data_tx = "A55AFFFE" + Hex$(Index_count)
            End If
            If rb_ORG5.Checked = True Then
                data_tx = data_tx + "05"
            ElseIf rb_ORG6.Checked = True Then
                data_tx = data_tx + "06"
            ElseIf rb_ORG7.Checked = True Then
                data_tx = data_tx + "07"
            End If
            ' Left-pads the ID to eight hex digits (four bytes), so "1A2B" gets four zeros; with
            ' the trailing zeros both modes come to 13 bytes.
            For temp_i = 1 To 8 - Len(txt_sensorID.Text) Step 1
                data_tx = data_tx + "0"
            Next temp_i
            data_tx = data_tx + txt_sensorID.Text + "000000"
        ElseIf (rb_learnbt.Checked) Then
            If (Index_count < 16) Then
                data_tx = "A55AFFFD0" + Hex$(Index_count)
            Else
                data_tx = "A55AFFFD" + Hex$(Index_count)
            End If
            If rb_ORG5.Checked = True Then
                data_tx = data_tx + "0500000000000000"
            ElseIf rb_ORG6.Checked = True Then
                data_tx = data_tx + "0600000000000000"
            ElseIf rb_ORG7.Checked = True Then
                data_tx = data_tx + "0700000000000000"
            End If
        End If
        ' Sums every byte after A5 5A modulo 256. Example: index 3, learn, option 6 adds
        ' FF+FD+03+06 = 517, folded at each step to 5, so "05" is appended.
        For temp_i = 3 To (Len(data_tx) / 2)
            checksum = checksum + HexStrToDez(Mid(data_tx, temp_i * 2 - 1, 2))
            If (checksum > 255) Then
                checksum = checksum - 256
            End If
        Next temp_i
        If (checksum < 16) Then
            data_tx = data_tx + "0" + Hex$(checksum)
        Else
            data_tx = data_tx + Hex$(checksum)
        End If

        fo_evc.f_send()
        ' Learn mode waits in fo_state, whose Cancel in state 7 closes this form and sends a
        ' further command.
        If (rb_learnbt.Checked) Then
            g_ui_state_index = 7
            fo_state.ShowDialog()
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
        Me.Finalize()
    End Sub

    Private Sub txt_sensorID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_sensorID.KeyPress
        ' Backspace (code 8), digits and A-F pass unchanged, lowercase a-f is raised by 32 to
        ' uppercase, and any other key is swallowed.
        If Asc(e.KeyChar) = 8 Or (Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9")) Or (Asc(e.KeyChar) >= Asc("A") And Asc(e.KeyChar) <= Asc("F")) Then

        ElseIf (Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("f")) Then
            e.KeyChar = ChrW(Asc(e.KeyChar) - 32)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txt_sensorID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sensorID.LostFocus
        Dim temp_i As Integer
        temp_i = 0
        ' Each of eight passes adds at most one leading zero, so shorter text, even empty, ends at
        ' eight digits.
        Do
            If Len(txt_sensorID.Text) < 8 Then
                txt_sensorID.Text = "0" + txt_sensorID.Text
            End If
            temp_i += 1
        Loop While temp_i < 8
    End Sub

    Private Sub fo_learn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
        ' Learn mode is the default, and its handler disables the ID box.
        rb_learnbt.Checked = True
    End Sub

    Private Sub rb_learnbt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_learnbt.CheckedChanged
        txt_sensorID.Enabled = False
    End Sub

    Private Sub rb_manual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_manual.CheckedChanged
        txt_sensorID.Enabled = True
    End Sub
End Class
