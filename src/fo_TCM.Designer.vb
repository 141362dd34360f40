<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fo_TCM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fo_TCM))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lbl_ID_tcm = New System.Windows.Forms.Label()
        Me.lb_id_tcm = New System.Windows.Forms.Label()
        Me.txt_org = New System.Windows.Forms.TextBox()
        Me.txt_DB0 = New System.Windows.Forms.TextBox()
        Me.txt_db1 = New System.Windows.Forms.TextBox()
        Me.txt_db2 = New System.Windows.Forms.TextBox()
        Me.txt_db3 = New System.Windows.Forms.TextBox()
        Me.txt_sta = New System.Windows.Forms.TextBox()
        Me.txt_id = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbl_send = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label999 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        Me.OK_Button.AccessibleDescription = Nothing
        Me.OK_Button.AccessibleName = Nothing
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackgroundImage = Nothing
        Me.OK_Button.Font = Nothing
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.AccessibleDescription = Nothing
        Me.Cancel_Button.AccessibleName = Nothing
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackgroundImage = Nothing
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = Nothing
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'lbl_ID_tcm
        '
        Me.lbl_ID_tcm.AccessibleDescription = Nothing
        Me.lbl_ID_tcm.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_ID_tcm, "lbl_ID_tcm")
        Me.lbl_ID_tcm.Font = Nothing
        Me.lbl_ID_tcm.Name = "lbl_ID_tcm"
        '
        'lb_id_tcm
        '
        Me.lb_id_tcm.AccessibleDescription = Nothing
        Me.lb_id_tcm.AccessibleName = Nothing
        resources.ApplyResources(Me.lb_id_tcm, "lb_id_tcm")
        Me.lb_id_tcm.Font = Nothing
        Me.lb_id_tcm.Name = "lb_id_tcm"
        '
        'txt_org
        '
        Me.txt_org.AccessibleDescription = Nothing
        Me.txt_org.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_org, "txt_org")
        Me.txt_org.BackgroundImage = Nothing
        Me.txt_org.Font = Nothing
        Me.txt_org.Name = "txt_org"
        '
        'txt_DB0
        '
        Me.txt_DB0.AccessibleDescription = Nothing
        Me.txt_DB0.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_DB0, "txt_DB0")
        Me.txt_DB0.BackgroundImage = Nothing
        Me.txt_DB0.Font = Nothing
        Me.txt_DB0.Name = "txt_DB0"
        '
        'txt_db1
        '
        Me.txt_db1.AccessibleDescription = Nothing
        Me.txt_db1.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_db1, "txt_db1")
        Me.txt_db1.BackgroundImage = Nothing
        Me.txt_db1.Font = Nothing
        Me.txt_db1.Name = "txt_db1"
        '
        'txt_db2
        '
        Me.txt_db2.AccessibleDescription = Nothing
        Me.txt_db2.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_db2, "txt_db2")
        Me.txt_db2.BackgroundImage = Nothing
        Me.txt_db2.Font = Nothing
        Me.txt_db2.Name = "txt_db2"
        '
        'txt_db3
        '
        Me.txt_db3.AccessibleDescription = Nothing
        Me.txt_db3.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_db3, "txt_db3")
        Me.txt_db3.BackgroundImage = Nothing
        Me.txt_db3.Font = Nothing
        Me.txt_db3.Name = "txt_db3"
        '
        'txt_sta
        '
        Me.txt_sta.AccessibleDescription = Nothing
        Me.txt_sta.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_sta, "txt_sta")
        Me.txt_sta.BackgroundImage = Nothing
        Me.txt_sta.Font = Nothing
        Me.txt_sta.Name = "txt_sta"
        '
        'txt_id
        '
        Me.txt_id.AccessibleDescription = Nothing
        Me.txt_id.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_id, "txt_id")
        Me.txt_id.BackgroundImage = Nothing
        Me.txt_id.Font = Nothing
        Me.txt_id.Name = "txt_id"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'lbl_send
        '
        Me.lbl_send.AccessibleDescription = Nothing
        Me.lbl_send.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_send, "lbl_send")
        Me.lbl_send.Font = Nothing
        Me.lbl_send.Name = "lbl_send"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 3000
        '
        'Label999
        '
        Me.Label999.AccessibleDescription = Nothing
        Me.Label999.AccessibleName = Nothing
        resources.ApplyResources(Me.Label999, "Label999")
        Me.Label999.Name = "Label999"
        '
        'fo_TCM
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Label999)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lbl_send)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_id)
        Me.Controls.Add(Me.txt_sta)
        Me.Controls.Add(Me.txt_db3)
        Me.Controls.Add(Me.txt_db2)
        Me.Controls.Add(Me.txt_db1)
        Me.Controls.Add(Me.txt_DB0)
        Me.Controls.Add(Me.txt_org)
        Me.Controls.Add(Me.lbl_ID_tcm)
        Me.Controls.Add(Me.lb_id_tcm)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "fo_TCM"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbl_ID_tcm As System.Windows.Forms.Label
    Friend WithEvents lb_id_tcm As System.Windows.Forms.Label
    Friend WithEvents txt_org As System.Windows.Forms.TextBox
    Friend WithEvents txt_DB0 As System.Windows.Forms.TextBox
    Friend WithEvents txt_db1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_db2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_db3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_sta As System.Windows.Forms.TextBox
    Friend WithEvents txt_id As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl_send As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label999 As System.Windows.Forms.Label

End Class
