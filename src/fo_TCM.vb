''' <summary>
''' Builds a hex telegram from the form's fields and calls fo_evc.f_send once data_tx holds it. On
''' OK, each typed field is padded to two hex digits, ID_Addierer adds the decimal offset from
''' txt_id to the four ID bytes IDB3 to IDB0 and formats them into ID_NEU, and Checksumme sums the
''' same bytes into one checksum byte. These methods pass their results through the public fields,
''' so ID_Addierer must run before Checksumme. KeyPress handlers let only hex digits into the byte
''' fields and only decimal digits into txt_id, and LostFocus handlers turn an empty field into 0.
''' </summary>
Public Class fo_TCM
    Public Telegramm_TCM As String
    Public Tel_ORG As String
    Public Tel_DB3 As String
    Public Tel_DB2 As String
    Public Tel_DB1 As String
    Public Tel_DB0 As String
    Public Tel_Sta As String
    Public IDB0_Eingabe As String
    Public ID_Ausgelesen As String
    Public ID_NEU As String
    Public IDB3_neu As String
    Public IDB2_neu As String
    Public IDB1_neu As String
    Public IDB0_neu As String
    ''' <summary>
    ''' Integer ID byte values after the offset is applied; ID_Addierer sets them and Checksumme
    ''' reads them.
    ''' </summary>
    Public IDB3_int As Integer
    Public IDB2_int As Integer
    Public IDB1_int As Integer
    Public IDB0_int As Integer
    ''' <summary>
    ''' Hex text of the checksum's low byte, appended last to the telegram.
    ''' </summary>
    Public Str_Checksumme_Erg As String
    Public Tel_DB1_ctr As Integer
   
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        lbl_send.Text = ""

        ' A one-character entry gets a leading zero so the field adds two hex digits to the
        ' telegram, e.g. "A" becomes "0A"; longer text is used as typed. The same rule applies to
        ' each field below.
        If Len(txt_org.Text) = 1 Then
            Tel_ORG = "0" + txt_org.Text
        Else
            Tel_ORG = txt_org.Text
        End If

        If Len(txt_db3.Text) = 1 Then
            Tel_DB3 = "0" + txt_db3.Text
        Else
            Tel_DB3 = txt_db3.Text
        End If

        If Len(txt_db2.Text) = 1 Then
            Tel_DB2 = "0" + txt_db2.Text
        Else
            Tel_DB2 = txt_db2.Text
        End If

        If Len(txt_db1.Text) = 1 Then
            Tel_DB1 = "0" + txt_db1.Text
        Else
            Tel_DB1 = txt_db1.Text
        End If

        If Len(txt_DB0.Text) = 1 Then
            Tel_DB0 = "0" + txt_DB0.Text
        Else
            Tel_DB0 = txt_DB0.Text
        End If

        If Len(txt_sta.Text) = 1 Then
            Tel_Sta = "0" + txt_sta.Text
        Else
            Tel_Sta = txt_sta.Text
        End If

        ' txt_id holds a decimal offset, so the leading zero leaves the value Val reads in
        ' ID_Addierer unchanged, e.g. "7" becomes "07", still 7.
        If Len(txt_id.Text) = 1 Then
            IDB0_Eingabe = "0" + txt_id.Text
        Else
            IDB0_Eingabe = txt_id.Text
        End If

        ' The order matters: Checksumme reads IDB3_int to IDB0_int, which ID_Addierer fills with
        ' the offset already added.
        ID_Addierer()
        Checksumme()
       
        ' The fixed prefix A55A6B is followed by ORG, DB3 to DB0, the four ID bytes, STA and the
        ' checksum; data_tx is set before fo_evc.f_send is called.
        data_tx = "A55A6B" + Tel_ORG + Tel_DB3 + Tel_DB2 + Tel_DB1 + Tel_DB0 + ID_NEU + Tel_Sta + Str_Checksumme_Erg
        fo_evc.f_send()
    End Sub


    ''' <summary>
    ''' Adds 107, which is hex 6B as in the telegram prefix, to the values of STA, ORG, DB3 to DB0
    ''' and the four offset ID bytes, then keeps only the low byte as hex text.
    ''' </summary>
    Public Sub Checksumme()
        Dim Checksumme As Integer

        Checksumme = 107 + Val("&H" + Tel_Sta) + Val("&H" + Tel_ORG) + Val("&H" + Tel_DB3) + Val("&H" + Tel_DB2) + Val("&H" + Tel_DB1) + Val("&H" + Tel_DB0) + IDB3_int + IDB2_int + IDB1_int + IDB0_int

        ' Right keeps the last two hex digits, which is the sum modulo 256; e.g. a sum of 675 is
        ' hex 2A3 and yields "A3". A sum below 16 yields a single digit.
        Str_Checksumme_Erg = Microsoft.VisualBasic.Right(Hex(Checksumme), 2)

        If Val("&H" + Str_Checksumme_Erg) < 16.0 Then

        End If
        
    End Sub

    ''' <summary>
    ''' Reads the hex ID bytes IDB3 to IDB0 as integers, adds the decimal offset in IDB0_Eingabe
    ''' starting at the low byte, and writes the results back as two-digit hex text joined in
    ''' ID_NEU.
    ''' </summary>
    Public Sub ID_Addierer()

        IDB3_int = Val("&H" + IDB3)
        IDB2_int = Val("&H" + IDB2)
        IDB1_int = Val("&H" + IDB1)
        IDB0_int = Val("&H" + IDB0)

        ' The offset is decimal, as txt_id takes it and caps it at 127. If the low ID byte plus
        ' the offset exceeds 255, the low byte is held at FF and the excess over 255 moves to the
        ' next byte. This repeats up the bytes, and if DB3 also overflows, all four bytes become
        ' FF. Example: IDB0 F0 (240) plus offset 32 gives 272, so IDB0 becomes FF and IDB1
        ' increases by 17.
        If IDB0_int + Val(IDB0_Eingabe) > 255.0 Then
            Dim Ueberlauf As Integer

            Ueberlauf = IDB0_int + Val(IDB0_Eingabe) - 255

            IDB0_int = &HFF

            If Ueberlauf + IDB1_int > 255 Then
                Ueberlauf = Ueberlauf + IDB1_int - 255
                IDB1_int = &HFF
                If Ueberlauf + IDB2_int > 255 Then
                    Ueberlauf = Ueberlauf + IDB2_int - 255
                    IDB2_int = &HFF
                    If Ueberlauf + IDB3_int > 255 Then
                        IDB0_int = &HFF
                        IDB1_int = &HFF
                        IDB2_int = &HFF
                        IDB3_int = &HFF
                    Else
                        IDB0_int = &HFF
                        IDB1_int = &HFF
                        IDB2_int = &HFF
                        IDB3_int = IDB3_int + Ueberlauf
                    End If
                Else
                    IDB0_int = &HFF
                    IDB1_int = &HFF
                    IDB2_int = IDB2_int + Ueberlauf
                End If
            Else
                IDB0_int = &HFF
                IDB1_int = IDB1_int + Ueberlauf
            End If
        Else
            ' Without overflow the offset goes straight onto the low byte, e.g. IDB0 10 (16) plus
            ' 5 gives 21, written as "15".
            IDB0_int = IDB0_int + Val(IDB0_Eingabe)
        End If

        ' Values below 16 get a leading zero so every byte gives two hex digits, e.g. 10 becomes
        ' "0A".
        If IDB3_int < 16 Then
            IDB3_neu = "0" + Hex(IDB3_int)
        Else : IDB3_neu = Hex(IDB3_int)
        End If

        If IDB2_int < 16 Then
            IDB2_neu = "0" + Hex(IDB2_int)
        Else : IDB2_neu = Hex(IDB2_int)
        End If

        If IDB1_int < 16 Then
            IDB1_neu = "0" + Hex(IDB1_int)
        Else : IDB1_neu = Hex(IDB1_int)
        End If

        If IDB0_int < 16 Then
            IDB0_neu = "0" + Hex(IDB0_int)
        Else : IDB0_neu = Hex(IDB0_int)
        End If

        ' IDB3 comes first because the overflow above carries from IDB0 up to IDB3, which makes
        ' IDB3 the highest byte.
        ID_NEU = IDB3_neu + IDB2_neu + IDB1_neu + IDB0_neu
    End Sub

    Private Sub txt_org_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_org.KeyPress


        ' Only uppercase A to F (65 to 70), digits (48 to 57), backspace (8) and Enter (13) get
        ' through; setting e.Handled drops every other key, so lowercase hex letters are rejected.
        Select Case Asc(e.KeyChar)
            Case 65 To 70 '-- Gross Crtl + a bis f
                ' Ok
            Case 48 To 57 '-- Ziffer
                ' Ok
            Case 8, 13
                ' weitere Tasten, alle unter Keys.xxx
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub txt_db0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DB0.KeyPress


        ' Same hex-only filter as txt_org, here for the DB0 field.
        Select Case Asc(e.KeyChar)
            Case 65 To 70 '-- Gross Crtl + a bis f
                ' Ok
            Case 48 To 57 '-- Ziffer
                ' Ok
            Case 8, 13
                ' weitere Tasten, alle unter Keys.xxx
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub txt_db1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_db1.KeyPress


        ' Same hex-only filter, for the DB1 field.
        Select Case Asc(e.KeyChar)
            Case 65 To 70 '-- Gross Crtl + a bis f
                ' Ok
            Case 48 To 57 '-- Ziffer
                ' Ok
            Case 8, 13
                ' weitere Tasten, alle unter Keys.xxx
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub txt_db2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_db2.KeyPress


        ' Same hex-only filter, for the DB2 field.
        Select Case Asc(e.KeyChar)
            Case 65 To 70 '-- Gross Crtl + a bis f
                ' Ok
            Case 48 To 57 '-- Ziffer
                ' Ok
            Case 8, 13
                ' weitere Tasten, alle unter Keys.xxx
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub txt_db3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_db3.KeyPress


        ' Same hex-only filter, for the DB3 field.
        Select Case Asc(e.KeyChar)
            Case 65 To 70 '-- Gross Crtl + a bis f
                ' Ok
            Case 48 To 57 '-- Ziffer
                ' Ok
            Case 8, 13
                ' weitere Tasten, alle unter Keys.xxx
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub txt_sta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_sta.KeyPress


        ' Same hex-only filter, for the STA field.
        Select Case Asc(e.KeyChar)
            Case 65 To 70 '-- Gross Crtl + a bis f
                ' Ok
            Case 48 To 57 '-- Ziffer
                ' Ok
            Case 8, 13
                ' weitere Tasten, alle unter Keys.xxx
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub txt_id_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_id.KeyPress


        ' Letters are refused here because txt_id takes a decimal offset, which ID_Addierer reads
        ' with Val without a hex prefix.
        Select Case Asc(e.KeyChar)

            Case 48 To 57 '-- Ziffer
                ' Ok
            Case 8, 13
                ' weitere Tasten, alle unter Keys.xxx
            Case Else
                e.Handled = True
        End Select
    End Sub

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Auf dem Computer positionieren.
        Me.CenterToScreen()

    End Sub

    Private Sub txt_org_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_org.LostFocus
        ' An empty field becomes 0, so OK_Button_Click pads it to "00" instead of adding nothing
        ' to the telegram. The other byte fields below follow the same rule.
        If txt_org.Text = "" Then
            txt_org.Text = "0"
        End If
    End Sub
    Private Sub txt_sta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sta.LostFocus
        If txt_sta.Text = "" Then
            txt_sta.Text = "0"
        End If
    End Sub
    Private Sub txt_id_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_id.LostFocus
        ' The typed number is capped at 127 and empty text becomes 0, so the offset in ID_Addierer
        ' stays between 0 and 127; e.g. 300 becomes 127.
        If Val(txt_id.Text) > 127 Then
            txt_id.Text = "127"
        ElseIf txt_id.Text = "" Then
            txt_id.Text = "0"
        End If
    End Sub
    Private Sub txt_db3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_db3.LostFocus
        If txt_db3.Text = "" Then
            txt_db3.Text = "0"
        End If
    End Sub
    Private Sub txt_db2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_db2.LostFocus
        If txt_db2.Text = "" Then
            txt_db2.Text = "0"
        End If
    End Sub
    Private Sub txt_db1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_db1.LostFocus
        If txt_db1.Text = "" Then
            txt_db1.Text = "0"
        End If
    End Sub
    Private Sub txt_DB0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DB0.LostFocus
        If txt_DB0.Text = "" Then
            txt_DB0.Text = "0"
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Reports Cancel to the caller and closes without building or sending a telegram.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        Me.Dispose()
        Me.Finalize()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub
End Class
