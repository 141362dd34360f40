''' <summary>
''' Modal status dialog driven by the shared g_ui_state_index. On load it shows str_state text for
''' that index and picks which of the progress bar, OK and Cancel to display. show_text redoes this
''' while the dialog is open, but only for states 0, 1 and 7. In state 7, Cancel also ends the learn
''' dialog and sends a command.
''' </summary>
Public Class fo_state
    ''' <summary>
    ''' Set to 0 on load and to 1 when closing, and read nowhere in this class.
    ''' </summary>
    Private close_state As Integer
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' fo_learn sets state 7 before opening this dialog, and cancelling here closes that form
        ' and transmits A6019C through fo_evc.f_send.
        If (g_ui_state_index = 7) Then
            fo_learn.Close()
            data_tx = "A6019C"
            fo_evc.f_send()
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub fo_state_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        close_state = 1
        ' Stops the timer so that no tick runs after closing.
        Timer1.Enabled = False
    End Sub

    Private Sub fo_state_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.CenterToScreen()
        close_state = 0
        lb_state.Text = str_state(g_ui_state_index)
        ' States 0 and 1 show only the progress bar, so the dialog has no buttons and closes only
        ' from code, while state 4 shows OK alone.
        If (g_ui_state_index = 0 Or g_ui_state_index = 1) Then
            progress_bar_state.Visible = True
            OK_Button.Visible = False
            Cancel_Button.Visible = False
            Timer1.Enabled = True
            progress_bar_state.Value = 0
        ElseIf g_ui_state_index = 7 Then
            progress_bar_state.Visible = False
            OK_Button.Visible = False
            Cancel_Button.Visible = True
        ElseIf (g_ui_state_index = 4) Then
            progress_bar_state.Visible = False
            OK_Button.Visible = True
            Cancel_Button.Visible = False
        Else
            progress_bar_state.Visible = False
            OK_Button.Visible = True
            Cancel_Button.Visible = True
        End If
    End Sub

    Public Sub show_text()

        lb_state.Text = str_state(g_ui_state_index)
        If (g_ui_state_index = 0 Or g_ui_state_index = 1) Then
            progress_bar_state.Visible = True
            OK_Button.Visible = False
            Cancel_Button.Visible = False

        ElseIf g_ui_state_index = 7 Then
            progress_bar_state.Visible = False
            OK_Button.Visible = False
            Cancel_Button.Visible = True
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        ' Turns the timer off on its first tick, so it fires only once per load.
        Timer1.Enabled = False
    End Sub

End Class
