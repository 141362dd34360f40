<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fo_learn
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 設計工具所需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fo_learn))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txt_sensorID = New System.Windows.Forms.TextBox
        Me.rb_learnbt = New System.Windows.Forms.RadioButton
        Me.rb_manual = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rb_ORG7 = New System.Windows.Forms.RadioButton
        Me.rb_ORG6 = New System.Windows.Forms.RadioButton
        Me.rb_ORG5 = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.txt_sensorID)
        Me.GroupBox1.Controls.Add(Me.rb_learnbt)
        Me.GroupBox1.Controls.Add(Me.rb_manual)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txt_sensorID
        '
        Me.txt_sensorID.AccessibleDescription = Nothing
        Me.txt_sensorID.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_sensorID, "txt_sensorID")
        Me.txt_sensorID.BackgroundImage = Nothing
        Me.txt_sensorID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_sensorID.Font = Nothing
        Me.txt_sensorID.Name = "txt_sensorID"
        '
        'rb_learnbt
        '
        Me.rb_learnbt.AccessibleDescription = Nothing
        Me.rb_learnbt.AccessibleName = Nothing
        resources.ApplyResources(Me.rb_learnbt, "rb_learnbt")
        Me.rb_learnbt.BackgroundImage = Nothing
        Me.rb_learnbt.Checked = True
        Me.rb_learnbt.Font = Nothing
        Me.rb_learnbt.Name = "rb_learnbt"
        Me.rb_learnbt.TabStop = True
        Me.rb_learnbt.UseVisualStyleBackColor = True
        '
        'rb_manual
        '
        Me.rb_manual.AccessibleDescription = Nothing
        Me.rb_manual.AccessibleName = Nothing
        resources.ApplyResources(Me.rb_manual, "rb_manual")
        Me.rb_manual.BackgroundImage = Nothing
        Me.rb_manual.Font = Nothing
        Me.rb_manual.Name = "rb_manual"
        Me.rb_manual.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = Nothing
        Me.GroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackgroundImage = Nothing
        Me.GroupBox2.Controls.Add(Me.rb_ORG7)
        Me.GroupBox2.Controls.Add(Me.rb_ORG6)
        Me.GroupBox2.Controls.Add(Me.rb_ORG5)
        Me.GroupBox2.Font = Nothing
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'rb_ORG7
        '
        Me.rb_ORG7.AccessibleDescription = Nothing
        Me.rb_ORG7.AccessibleName = Nothing
        resources.ApplyResources(Me.rb_ORG7, "rb_ORG7")
        Me.rb_ORG7.BackgroundImage = Nothing
        Me.rb_ORG7.Checked = True
        Me.rb_ORG7.Font = Nothing
        Me.rb_ORG7.Name = "rb_ORG7"
        Me.rb_ORG7.TabStop = True
        Me.rb_ORG7.UseVisualStyleBackColor = True
        '
        'rb_ORG6
        '
        Me.rb_ORG6.AccessibleDescription = Nothing
        Me.rb_ORG6.AccessibleName = Nothing
        resources.ApplyResources(Me.rb_ORG6, "rb_ORG6")
        Me.rb_ORG6.BackgroundImage = Nothing
        Me.rb_ORG6.Font = Nothing
        Me.rb_ORG6.Name = "rb_ORG6"
        Me.rb_ORG6.TabStop = True
        Me.rb_ORG6.UseVisualStyleBackColor = True
        '
        'rb_ORG5
        '
        Me.rb_ORG5.AccessibleDescription = Nothing
        Me.rb_ORG5.AccessibleName = Nothing
        resources.ApplyResources(Me.rb_ORG5, "rb_ORG5")
        Me.rb_ORG5.BackgroundImage = Nothing
        Me.rb_ORG5.Font = Nothing
        Me.rb_ORG5.Name = "rb_ORG5"
        Me.rb_ORG5.TabStop = True
        Me.rb_ORG5.UseVisualStyleBackColor = True
        '
        'fo_learn
        '
        Me.AcceptButton = Me.OK_Button
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fo_learn"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_sensorID As System.Windows.Forms.TextBox
    Friend WithEvents rb_learnbt As System.Windows.Forms.RadioButton
    Friend WithEvents rb_manual As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_ORG5 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_ORG7 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_ORG6 As System.Windows.Forms.RadioButton

End Class
