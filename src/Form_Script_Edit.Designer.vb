<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Script_Edit
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請勿使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel_Edit = New System.Windows.Forms.TableLayoutPanel()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox_Edit = New System.Windows.Forms.GroupBox()
        Me.CheckBox_FreeTrial = New System.Windows.Forms.CheckBox()
        Me.TextBox_FreeTime = New System.Windows.Forms.TextBox()
        Me.TextBox_ScriptKey = New System.Windows.Forms.TextBox()
        Me.TextBox_ScriptName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Edit.SuspendLayout()
        Me.GroupBox_Edit.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel_Edit
        '
        Me.TableLayoutPanel_Edit.ColumnCount = 3
        Me.TableLayoutPanel_Edit.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Edit.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel_Edit.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.TableLayoutPanel_Edit.Controls.Add(Me.Button_OK, 1, 1)
        Me.TableLayoutPanel_Edit.Controls.Add(Me.Button_Cancel, 2, 1)
        Me.TableLayoutPanel_Edit.Controls.Add(Me.GroupBox_Edit, 0, 0)
        Me.TableLayoutPanel_Edit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Edit.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Edit.Name = "TableLayoutPanel_Edit"
        Me.TableLayoutPanel_Edit.RowCount = 2
        Me.TableLayoutPanel_Edit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Edit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel_Edit.Size = New System.Drawing.Size(442, 226)
        Me.TableLayoutPanel_Edit.TabIndex = 8
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(305, 194)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(63, 23)
        Me.Button_OK.TabIndex = 1
        Me.Button_OK.Text = "修改"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(374, 194)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Button_Cancel.TabIndex = 2
        Me.Button_Cancel.Text = "放弃"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox_Edit
        '
        Me.TableLayoutPanel_Edit.SetColumnSpan(Me.GroupBox_Edit, 3)
        Me.GroupBox_Edit.Controls.Add(Me.CheckBox_FreeTrial)
        Me.GroupBox_Edit.Controls.Add(Me.TextBox_FreeTime)
        Me.GroupBox_Edit.Controls.Add(Me.TextBox_ScriptKey)
        Me.GroupBox_Edit.Controls.Add(Me.TextBox_ScriptName)
        Me.GroupBox_Edit.Controls.Add(Me.Label4)
        Me.GroupBox_Edit.Controls.Add(Me.Label3)
        Me.GroupBox_Edit.Controls.Add(Me.Label2)
        Me.GroupBox_Edit.Controls.Add(Me.Label1)
        Me.GroupBox_Edit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox_Edit.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox_Edit.Name = "GroupBox_Edit"
        Me.GroupBox_Edit.Size = New System.Drawing.Size(436, 185)
        Me.GroupBox_Edit.TabIndex = 3
        Me.GroupBox_Edit.TabStop = False
        '
        'CheckBox_FreeTrial
        '
        Me.CheckBox_FreeTrial.AutoSize = True
        Me.CheckBox_FreeTrial.Location = New System.Drawing.Point(155, 99)
        Me.CheckBox_FreeTrial.Name = "CheckBox_FreeTrial"
        Me.CheckBox_FreeTrial.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox_FreeTrial.TabIndex = 8
        Me.CheckBox_FreeTrial.Text = "启用"
        Me.CheckBox_FreeTrial.UseVisualStyleBackColor = True
        '
        'TextBox_FreeTime
        '
        Me.TextBox_FreeTime.Location = New System.Drawing.Point(155, 124)
        Me.TextBox_FreeTime.Name = "TextBox_FreeTime"
        Me.TextBox_FreeTime.Size = New System.Drawing.Size(123, 21)
        Me.TextBox_FreeTime.TabIndex = 7
        '
        'TextBox_ScriptKey
        '
        Me.TextBox_ScriptKey.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TextBox_ScriptKey.Location = New System.Drawing.Point(155, 43)
        Me.TextBox_ScriptKey.Name = "TextBox_ScriptKey"
        Me.TextBox_ScriptKey.ReadOnly = True
        Me.TextBox_ScriptKey.Size = New System.Drawing.Size(247, 21)
        Me.TextBox_ScriptKey.TabIndex = 5
        '
        'TextBox_ScriptName
        '
        Me.TextBox_ScriptName.Location = New System.Drawing.Point(155, 70)
        Me.TextBox_ScriptName.Name = "TextBox_ScriptName"
        Me.TextBox_ScriptName.Size = New System.Drawing.Size(123, 21)
        Me.TextBox_ScriptName.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "试用限定(分钟)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "试用授权"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "脚本密钥"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "脚本名称"
        '
        'Form_Script_Edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 226)
        Me.Controls.Add(Me.TableLayoutPanel_Edit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Script_Edit"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "修改脚本"
        Me.TableLayoutPanel_Edit.ResumeLayout(False)
        Me.GroupBox_Edit.ResumeLayout(False)
        Me.GroupBox_Edit.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel_Edit As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox_Edit As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_FreeTime As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_ScriptKey As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_ScriptName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_FreeTrial As System.Windows.Forms.CheckBox
End Class
