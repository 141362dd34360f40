''' <summary>
''' Confirms a delete and, on OK, builds a hex command frame from Index_count with a one-byte
''' checksum in the shared data_tx before calling fo_evc.f_send.
''' </summary>
Public Class fo_delete
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles OK_Button.Click
        On Error Resume Next
        Dim CKS As Integer
        If Index_count < 16 Then
            ' Pads indexes below 16 to two hex digits so the index fills one byte.
            data_tx = "A55AFFFC0" & Hex(Index_count)
        Else
            data_tx = "A55AFFFC" & Hex(Index_count)
        End If
        data_tx = data_tx & "0000000000000000"
        Dim c1 As Integer
        ' Sums bytes from the third on, past the A5 5A header, wrapping at 256: Index_count 5
        ' gives FF+FC+05, which wraps to 00.
        For c1 = 3 To (Len(data_tx) / 2)
            CKS = CKS + HexStrToDez((Mid(data_tx, (c1 * 2) - 1, 2)))
            If CKS > 255 Then CKS = CKS - 256
        Next c1
        If CKS < 16 Then
            data_tx = data_tx & "0" & Hex(CKS)
        Else
            data_tx = data_tx & Hex(CKS)
        End If
        fo_evc.f_send()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        Me.Finalize()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
        Me.Finalize()
    End Sub

    Private Sub fo_delete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Me.Load
        CenterToScreen()
    End Sub
End Class
