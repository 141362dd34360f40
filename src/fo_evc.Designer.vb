<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fo_evc
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fo_evc))
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.gb_settings = New System.Windows.Forms.GroupBox()
        Me.cmb_sp_ascii = New System.Windows.Forms.ComboBox()
        Me.bt_read = New System.Windows.Forms.Button()
        Me.lbl_address = New System.Windows.Forms.Label()
        Me.txt_address = New System.Windows.Forms.TextBox()
        Me.cmb_sp_open = New System.Windows.Forms.ComboBox()
        Me.cmb_sp_com = New System.Windows.Forms.ComboBox()
        Me.cmb_sp_parity = New System.Windows.Forms.ComboBox()
        Me.cmb_sp_baud = New System.Windows.Forms.ComboBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.gb_config = New System.Windows.Forms.GroupBox()
        Me.cb_repeat = New System.Windows.Forms.CheckBox()
        Me.bt_send_set = New System.Windows.Forms.Button()
        Me.rb_Filter = New System.Windows.Forms.RadioButton()
        Me.rb_Gateway = New System.Windows.Forms.RadioButton()
        Me.gp_filter = New System.Windows.Forms.GroupBox()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.gp_stc = New System.Windows.Forms.GroupBox()
        Me.bt_send_tcm = New System.Windows.Forms.Button()
        Me.lbl_ID = New System.Windows.Forms.Label()
        Me.lb_id = New System.Windows.Forms.Label()
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.lb_receive = New System.Windows.Forms.ListBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÜberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gb_settings.SuspendLayout
        Me.gb_config.SuspendLayout
        Me.gp_stc.SuspendLayout
        Me.MenuStrip1.SuspendLayout
        Me.SuspendLayout
        '
        'SerialPort1
        '
        Me.SerialPort1.DtrEnable = true
        Me.SerialPort1.RtsEnable = true
        '
        'gb_settings
        '
        Me.gb_settings.Controls.Add(Me.cmb_sp_ascii)
        Me.gb_settings.Controls.Add(Me.bt_read)
        Me.gb_settings.Controls.Add(Me.lbl_address)
        Me.gb_settings.Controls.Add(Me.txt_address)
        Me.gb_settings.Controls.Add(Me.cmb_sp_open)
        Me.gb_settings.Controls.Add(Me.cmb_sp_com)
        Me.gb_settings.Controls.Add(Me.cmb_sp_parity)
        Me.gb_settings.Controls.Add(Me.cmb_sp_baud)
        resources.ApplyResources(Me.gb_settings, "gb_settings")
        Me.gb_settings.Name = "gb_settings"
        Me.gb_settings.TabStop = false
        '
        'cmb_sp_ascii
        '
        Me.cmb_sp_ascii.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_sp_ascii.FormattingEnabled = true
        Me.cmb_sp_ascii.Items.AddRange(New Object() {resources.GetString("cmb_sp_ascii.Items"), resources.GetString("cmb_sp_ascii.Items1")})
        resources.ApplyResources(Me.cmb_sp_ascii, "cmb_sp_ascii")
        Me.cmb_sp_ascii.Name = "cmb_sp_ascii"
        '
        'bt_read
        '
        resources.ApplyResources(Me.bt_read, "bt_read")
        Me.bt_read.Name = "bt_read"
        Me.bt_read.UseVisualStyleBackColor = true
        '
        'lbl_address
        '
        resources.ApplyResources(Me.lbl_address, "lbl_address")
        Me.lbl_address.Name = "lbl_address"
        '
        'txt_address
        '
        resources.ApplyResources(Me.txt_address, "txt_address")
        Me.txt_address.Name = "txt_address"
        '
        'cmb_sp_open
        '
        Me.cmb_sp_open.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_sp_open.FormattingEnabled = true
        Me.cmb_sp_open.Items.AddRange(New Object() {resources.GetString("cmb_sp_open.Items"), resources.GetString("cmb_sp_open.Items1")})
        resources.ApplyResources(Me.cmb_sp_open, "cmb_sp_open")
        Me.cmb_sp_open.Name = "cmb_sp_open"
        '
        'cmb_sp_com
        '
        Me.cmb_sp_com.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_sp_com.FormattingEnabled = true
        Me.cmb_sp_com.Items.AddRange(New Object() {resources.GetString("cmb_sp_com.Items"), resources.GetString("cmb_sp_com.Items1"), resources.GetString("cmb_sp_com.Items2"), resources.GetString("cmb_sp_com.Items3"), resources.GetString("cmb_sp_com.Items4"), resources.GetString("cmb_sp_com.Items5"), resources.GetString("cmb_sp_com.Items6"), resources.GetString("cmb_sp_com.Items7"), resources.GetString("cmb_sp_com.Items8"), resources.GetString("cmb_sp_com.Items9"), resources.GetString("cmb_sp_com.Items10"), resources.GetString("cmb_sp_com.Items11"), resources.GetString("cmb_sp_com.Items12"), resources.GetString("cmb_sp_com.Items13"), resources.GetString("cmb_sp_com.Items14"), resources.GetString("cmb_sp_com.Items15"), resources.GetString("cmb_sp_com.Items16"), resources.GetString("cmb_sp_com.Items17"), resources.GetString("cmb_sp_com.Items18"), resources.GetString("cmb_sp_com.Items19"), resources.GetString("cmb_sp_com.Items20"), resources.GetString("cmb_sp_com.Items21"), resources.GetString("cmb_sp_com.Items22"), resources.GetString("cmb_sp_com.Items23"), resources.GetString("cmb_sp_com.Items24"), resources.GetString("cmb_sp_com.Items25"), resources.GetString("cmb_sp_com.Items26"), resources.GetString("cmb_sp_com.Items27"), resources.GetString("cmb_sp_com.Items28"), resources.GetString("cmb_sp_com.Items29")})
        resources.ApplyResources(Me.cmb_sp_com, "cmb_sp_com")
        Me.cmb_sp_com.Name = "cmb_sp_com"
        '
        'cmb_sp_parity
        '
        Me.cmb_sp_parity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_sp_parity.FormattingEnabled = true
        Me.cmb_sp_parity.Items.AddRange(New Object() {resources.GetString("cmb_sp_parity.Items"), resources.GetString("cmb_sp_parity.Items1"), resources.GetString("cmb_sp_parity.Items2")})
        resources.ApplyResources(Me.cmb_sp_parity, "cmb_sp_parity")
        Me.cmb_sp_parity.Name = "cmb_sp_parity"
        '
        'cmb_sp_baud
        '
        Me.cmb_sp_baud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_sp_baud.FormattingEnabled = true
        Me.cmb_sp_baud.Items.AddRange(New Object() {resources.GetString("cmb_sp_baud.Items"), resources.GetString("cmb_sp_baud.Items1"), resources.GetString("cmb_sp_baud.Items2"), resources.GetString("cmb_sp_baud.Items3"), resources.GetString("cmb_sp_baud.Items4")})
        resources.ApplyResources(Me.cmb_sp_baud, "cmb_sp_baud")
        Me.cmb_sp_baud.Name = "cmb_sp_baud"
        '
        'Timer1
        '
        Me.Timer1.Enabled = true
        Me.Timer1.Interval = 50
        '
        'TextBox2
        '
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.Name = "TextBox2"
        '
        'Timer2
        '
        Me.Timer2.Interval = 10
        '
        'gb_config
        '
        Me.gb_config.Controls.Add(Me.cb_repeat)
        Me.gb_config.Controls.Add(Me.bt_send_set)
        Me.gb_config.Controls.Add(Me.rb_Filter)
        Me.gb_config.Controls.Add(Me.rb_Gateway)
        resources.ApplyResources(Me.gb_config, "gb_config")
        Me.gb_config.Name = "gb_config"
        Me.gb_config.TabStop = false
        '
        'cb_repeat
        '
        resources.ApplyResources(Me.cb_repeat, "cb_repeat")
        Me.cb_repeat.Name = "cb_repeat"
        Me.cb_repeat.UseVisualStyleBackColor = true
        '
        'bt_send_set
        '
        resources.ApplyResources(Me.bt_send_set, "bt_send_set")
        Me.bt_send_set.Name = "bt_send_set"
        Me.bt_send_set.UseVisualStyleBackColor = true
        '
        'rb_Filter
        '
        resources.ApplyResources(Me.rb_Filter, "rb_Filter")
        Me.rb_Filter.Name = "rb_Filter"
        Me.rb_Filter.TabStop = true
        Me.rb_Filter.UseVisualStyleBackColor = true
        '
        'rb_Gateway
        '
        resources.ApplyResources(Me.rb_Gateway, "rb_Gateway")
        Me.rb_Gateway.Name = "rb_Gateway"
        Me.rb_Gateway.TabStop = true
        Me.rb_Gateway.UseVisualStyleBackColor = true
        '
        'gp_filter
        '
        resources.ApplyResources(Me.gp_filter, "gp_filter")
        Me.gp_filter.Name = "gp_filter"
        Me.gp_filter.TabStop = false
        '
        'Timer3
        '
        Me.Timer3.Interval = 500
        '
        'Timer4
        '
        Me.Timer4.Interval = 2000
        '
        'gp_stc
        '
        Me.gp_stc.Controls.Add(Me.bt_send_tcm)
        Me.gp_stc.Controls.Add(Me.lbl_ID)
        Me.gp_stc.Controls.Add(Me.lb_id)
        resources.ApplyResources(Me.gp_stc, "gp_stc")
        Me.gp_stc.Name = "gp_stc"
        Me.gp_stc.TabStop = false
        '
        'bt_send_tcm
        '
        resources.ApplyResources(Me.bt_send_tcm, "bt_send_tcm")
        Me.bt_send_tcm.Name = "bt_send_tcm"
        Me.bt_send_tcm.UseVisualStyleBackColor = true
        '
        'lbl_ID
        '
        resources.ApplyResources(Me.lbl_ID, "lbl_ID")
        Me.lbl_ID.Name = "lbl_ID"
        '
        'lb_id
        '
        resources.ApplyResources(Me.lb_id, "lb_id")
        Me.lb_id.Name = "lb_id"
        '
        'Timer5
        '
        Me.Timer5.Interval = 2000
        '
        'lb_receive
        '
        Me.lb_receive.FormattingEnabled = true
        resources.ApplyResources(Me.lb_receive, "lb_receive")
        Me.lb_receive.Name = "lb_receive"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÜberToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        resources.ApplyResources(Me.HilfeToolStripMenuItem, "HilfeToolStripMenuItem")
        '
        'ÜberToolStripMenuItem
        '
        Me.ÜberToolStripMenuItem.Name = "ÜberToolStripMenuItem"
        resources.ApplyResources(Me.ÜberToolStripMenuItem, "ÜberToolStripMenuItem")
        '
        'fo_evc
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lb_receive)
        Me.Controls.Add(Me.gp_stc)
        Me.Controls.Add(Me.gp_filter)
        Me.Controls.Add(Me.gb_config)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.gb_settings)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.Name = "fo_evc"
        Me.gb_settings.ResumeLayout(false)
        Me.gb_settings.PerformLayout
        Me.gb_config.ResumeLayout(false)
        Me.gb_config.PerformLayout
        Me.gp_stc.ResumeLayout(false)
        Me.gp_stc.PerformLayout
        Me.MenuStrip1.ResumeLayout(false)
        Me.MenuStrip1.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents gb_settings As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_sp_open As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_sp_com As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_sp_parity As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_sp_baud As System.Windows.Forms.ComboBox
    Private WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents gb_config As System.Windows.Forms.GroupBox
    Friend WithEvents rb_Filter As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Gateway As System.Windows.Forms.RadioButton
    Friend WithEvents gp_filter As System.Windows.Forms.GroupBox
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents lbl_address As System.Windows.Forms.Label
    Friend WithEvents txt_address As System.Windows.Forms.TextBox
    Friend WithEvents bt_send_set As System.Windows.Forms.Button
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents bt_read As System.Windows.Forms.Button
    Friend WithEvents cmb_sp_ascii As System.Windows.Forms.ComboBox
    Friend WithEvents gp_stc As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_ID As System.Windows.Forms.Label
    Friend WithEvents lb_id As System.Windows.Forms.Label
    Friend WithEvents bt_send_tcm As System.Windows.Forms.Button
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents cb_repeat As System.Windows.Forms.CheckBox
    Friend WithEvents lb_receive As System.Windows.Forms.ListBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÜberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
