Imports Microsoft.Win32

''' <summary>
''' Typing and clamping are separate steps: Ui.Type delivers each character as a WM_CHAR, so the
''' box's own key filtering runs, the x is dropped and 300 stands until Enter.
''' </summary>
Public Class DialogTests
    <Fact>
    Public Sub AddressBoxTakesDigitsOnlyAndCapsAt255()
        Ui.Run(Sub()
                   Dim evc = Closed("")
                   Ui.Type(evc.txt_address, "3x00")
                   Ui.WaitFor(Function() evc.txt_address.Text = "300")
                   Assert.Equal("300", evc.txt_address.Text)
                   ' Enter is where the value is checked: 300 is above the byte range, and the box
                   ' must then hold 255.
                   Ui.Type(evc.txt_address, vbCr)
                   Ui.WaitFor(Function() evc.txt_address.Text = "255")
                   Assert.Equal("255", evc.txt_address.Text)
               End Sub)
    End Sub
    <Fact>
    Public Sub TestTelegramSendsTheOffsetIdAndShowsTheReply()
        Ui.Run(Sub()
                   Using gw As New Gateway()
                       Dim evc = Opened()
                       ' The first 15 bytes are the ID request; the reply sets the base sender ID
                       ' to 010203F0, and the send button is enabled only once it has arrived.
                       gw.Take(15)
                       gw.Send(Gateway.Telegram(0, &H98, 1, 2, 3, &HF0, 0, 0, 0, 0, 0))
                       Assert.True(Ui.WaitFor(Function() evc.bt_send_tcm.Enabled))
                       ' Discards the settings request that follows the ID reply, so the next Take
                       ' reads only the dialog's telegrams.
                       gw.Take(15)
                       Dim sent As New List(Of String)
                       Dim shown As New List(Of String)
                       ' The dialog is modal, so these steps run from a timer inside its message
                       ' loop, opened by the click further down; exceptions land in Ui.Failed.
                       Ui.During(Sub()
                                     Dim tcm = Application.OpenForms.OfType(Of fo_TCM).Single()
                                     tcm.txt_org.Text = "7"
                                     tcm.txt_db3.Text = "1"
                                     tcm.txt_db1.Text = "3"
                                     tcm.txt_DB0.Text = "FF"
                                     tcm.txt_id.Text = "5"
                                     tcm.txt_db2.Focus()
                                     tcm.txt_db2.Text = ""
                                     tcm.txt_id.Focus()
                                     ' Each round clicks OK, takes the 14-byte telegram plus the
                                     ' trailing address byte, answers with a reply code and
                                     ' records the status label; 88, which the gateway stub gives
                                     ' for an ID in range, must read OK, and 25, its bad-checksum
                                     ' code, must read Error.
                                     For Each reply In {88, 25}
                                         tcm.OK_Button.PerformClick()
                                         sent.Add(gw.TakeSpaced(15))
                                         gw.Send(Gateway.Telegram(0, reply, 0, 0, 0, 0, 0, 0, 0, 0, 0))
                                         Ui.WaitFor(Function() tcm.lbl_send.Text <> "")
                                         shown.Add(tcm.lbl_send.Text)
                                         tcm.txt_id.Text = "200"
                                         tcm.txt_org.Focus()
                                     Next
                                     tcm.Cancel_Button.PerformClick()
                                 End Sub)
                       evc.bt_send_tcm.PerformClick()
                       Assert.Null(Ui.Failed)
                       ' First telegram: command 6B, Org 7, DB3 to DB0 as typed with the emptied
                       ' DB2 as 0, sender ID 010203F5 (base F0 plus offset 5), status 0. The
                       ' second used ID box 200.
                       Assert.Equal({Gateway.Spaced(Gateway.Telegram(&H6B, 7, 1, 0, 3, &HFF, 1, 2, 3, &HF5, 0)) & " 00",
                                     Gateway.Spaced(Gateway.Telegram(&H6B, 7, 1, 0, 3, &HFF, 1, 2, &H73, &HFF, 0)) & " 00"}, sent)
                       Assert.Equal({"OK", "Error"}, shown)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpAboutOpensTheAboutBox()
        Ui.Run(Sub()
                   Closed().ÜberToolStripMenuItem.PerformClick()
                   Dim box = Application.OpenForms.OfType(Of About).Single()
                   Assert.True(box.Visible)
                   box.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub LanguageComesFromTheRegistryElseFromTheSystemCulture()
        Ui.Run(Sub()
                   Const key = "SOFTWARE\Dornevia Sensortechnik GmbH\TELBELOR-STC-RS485-EVC"
                   Dim culture = Threading.Thread.CurrentThread.CurrentUICulture
                   Try
                       ' 1031 is the Windows locale ID for German; dropping the default instance
                       ' makes Closed build a new window that reads this value.
                       Registry.LocalMachine.CreateSubKey(key).SetValue("language", 1031)
                       Global.SOLLAREN.My.MyProject.Forms.fo_evc = Nothing
                       Closed()
                       Assert.Equal({"Bitte Lerntaste am Sensor drücken!", "Kanal"}, {str_state(7), str_sensor(0)})
                       Registry.LocalMachine.OpenSubKey(key, True).DeleteValue("language")
                       ' With the value deleted, the language follows the thread's UI culture.
                       Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("fr-FR")
                       Global.SOLLAREN.My.MyProject.Forms.fo_evc = Nothing
                       Closed()
                       Assert.Equal({"Appuyez sur le bouton d’apprentissage sur le capteur!", "Cannal"}, {str_state(7), str_sensor(0)})
                   Finally
                       ' Restores the culture and drops the instance, so later tests get a window
                       ' built afresh.
                       Threading.Thread.CurrentThread.CurrentUICulture = culture
                       Global.SOLLAREN.My.MyProject.Forms.fo_evc = Nothing
                   End Try
               End Sub)
    End Sub
End Class
