<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Script_Update
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel_Edit = New System.Windows.Forms.TableLayoutPanel()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.GroupBox_Edit = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBox_notbeen_require = New System.Windows.Forms.CheckBox()
        Me.Button_OutPut = New System.Windows.Forms.Button()
        Me.Label_SctiptSize = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label_ScriptData = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox_Offline_Auth_Time = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBox_Offline_Auth = New System.Windows.Forms.CheckBox()
        Me.CheckBox_ForcedUpgrade = New System.Windows.Forms.CheckBox()
        Me.TextBox_Version = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_VersionLog = New System.Windows.Forms.TextBox()
        Me.TextBox_ScriptKey = New System.Windows.Forms.TextBox()
        Me.TextBox_ScriptName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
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
        Me.TableLayoutPanel_Edit.Controls.Add(Me.GroupBox_Edit, 0, 0)
        Me.TableLayoutPanel_Edit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Edit.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Edit.Name = "TableLayoutPanel_Edit"
        Me.TableLayoutPanel_Edit.RowCount = 2
        Me.TableLayoutPanel_Edit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Edit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel_Edit.Size = New System.Drawing.Size(455, 588)
        Me.TableLayoutPanel_Edit.TabIndex = 10
        '
        'Button_OK
        '
        Me.TableLayoutPanel_Edit.SetColumnSpan(Me.Button_OK, 2)
        Me.Button_OK.Location = New System.Drawing.Point(318, 556)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(134, 23)
        Me.Button_OK.TabIndex = 1
        Me.Button_OK.Text = "关闭"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'GroupBox_Edit
        '
        Me.TableLayoutPanel_Edit.SetColumnSpan(Me.GroupBox_Edit, 3)
        Me.GroupBox_Edit.Controls.Add(Me.Label6)
        Me.GroupBox_Edit.Controls.Add(Me.CheckBox_notbeen_require)
        Me.GroupBox_Edit.Controls.Add(Me.Button_OutPut)
        Me.GroupBox_Edit.Controls.Add(Me.Label_SctiptSize)
        Me.GroupBox_Edit.Controls.Add(Me.Label9)
        Me.GroupBox_Edit.Controls.Add(Me.Label_ScriptData)
        Me.GroupBox_Edit.Controls.Add(Me.Label8)
        Me.GroupBox_Edit.Controls.Add(Me.ComboBox_Offline_Auth_Time)
        Me.GroupBox_Edit.Controls.Add(Me.Label7)
        Me.GroupBox_Edit.Controls.Add(Me.Label5)
        Me.GroupBox_Edit.Controls.Add(Me.CheckBox_Offline_Auth)
        Me.GroupBox_Edit.Controls.Add(Me.CheckBox_ForcedUpgrade)
        Me.GroupBox_Edit.Controls.Add(Me.TextBox_Version)
        Me.GroupBox_Edit.Controls.Add(Me.Label4)
        Me.GroupBox_Edit.Controls.Add(Me.Label3)
        Me.GroupBox_Edit.Controls.Add(Me.TextBox_VersionLog)
        Me.GroupBox_Edit.Controls.Add(Me.TextBox_ScriptKey)
        Me.GroupBox_Edit.Controls.Add(Me.TextBox_ScriptName)
        Me.GroupBox_Edit.Controls.Add(Me.Label2)
        Me.GroupBox_Edit.Controls.Add(Me.Label1)
        Me.GroupBox_Edit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox_Edit.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox_Edit.Name = "GroupBox_Edit"
        Me.GroupBox_Edit.Size = New System.Drawing.Size(449, 547)
        Me.GroupBox_Edit.TabIndex = 3
        Me.GroupBox_Edit.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(31, 272)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "备注可选"
        '
        'CheckBox_notbeen_require
        '
        Me.CheckBox_notbeen_require.AutoSize = True
        Me.CheckBox_notbeen_require.Checked = True
        Me.CheckBox_notbeen_require.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_notbeen_require.Location = New System.Drawing.Point(155, 271)
        Me.CheckBox_notbeen_require.Name = "CheckBox_notbeen_require"
        Me.CheckBox_notbeen_require.Size = New System.Drawing.Size(162, 16)
        Me.CheckBox_notbeen_require.TabIndex = 26
        Me.CheckBox_notbeen_require.Text = "不允许未授权状态下使用"
        Me.CheckBox_notbeen_require.UseVisualStyleBackColor = True
        '
        'Button_OutPut
        '
        Me.Button_OutPut.Location = New System.Drawing.Point(252, 352)
        Me.Button_OutPut.Name = "Button_OutPut"
        Me.Button_OutPut.Size = New System.Drawing.Size(87, 21)
        Me.Button_OutPut.TabIndex = 25
        Me.Button_OutPut.Text = "导出数据"
        Me.Button_OutPut.UseVisualStyleBackColor = True
        '
        'Label_SctiptSize
        '
        Me.Label_SctiptSize.AutoSize = True
        Me.Label_SctiptSize.Location = New System.Drawing.Point(153, 356)
        Me.Label_SctiptSize.Name = "Label_SctiptSize"
        Me.Label_SctiptSize.Size = New System.Drawing.Size(41, 12)
        Me.Label_SctiptSize.TabIndex = 24
        Me.Label_SctiptSize.Text = "Label7"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(31, 356)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "脚本数据量"
        '
        'Label_ScriptData
        '
        Me.Label_ScriptData.AllowDrop = True
        Me.Label_ScriptData.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label_ScriptData.Location = New System.Drawing.Point(31, 390)
        Me.Label_ScriptData.Name = "Label_ScriptData"
        Me.Label_ScriptData.Size = New System.Drawing.Size(371, 103)
        Me.Label_ScriptData.TabIndex = 20
        Me.Label_ScriptData.Text = "双击选择 或者拖入区域"
        Me.Label_ScriptData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(322, 329)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "天"
        '
        'ComboBox_Offline_Auth_Time
        '
        Me.ComboBox_Offline_Auth_Time.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Offline_Auth_Time.FormattingEnabled = True
        Me.ComboBox_Offline_Auth_Time.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "10", "30", "60", "180", "365"})
        Me.ComboBox_Offline_Auth_Time.Location = New System.Drawing.Point(252, 326)
        Me.ComboBox_Offline_Auth_Time.Name = "ComboBox_Offline_Auth_Time"
        Me.ComboBox_Offline_Auth_Time.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox_Offline_Auth_Time.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(31, 329)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "授权持续时间"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 301)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "离线授权开启"
        '
        'CheckBox_Offline_Auth
        '
        Me.CheckBox_Offline_Auth.AutoSize = True
        Me.CheckBox_Offline_Auth.Location = New System.Drawing.Point(155, 328)
        Me.CheckBox_Offline_Auth.Name = "CheckBox_Offline_Auth"
        Me.CheckBox_Offline_Auth.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox_Offline_Auth.TabIndex = 14
        Me.CheckBox_Offline_Auth.Text = "允许授权"
        Me.CheckBox_Offline_Auth.UseVisualStyleBackColor = True
        '
        'CheckBox_ForcedUpgrade
        '
        Me.CheckBox_ForcedUpgrade.AutoSize = True
        Me.CheckBox_ForcedUpgrade.Checked = True
        Me.CheckBox_ForcedUpgrade.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_ForcedUpgrade.Location = New System.Drawing.Point(155, 300)
        Me.CheckBox_ForcedUpgrade.Name = "CheckBox_ForcedUpgrade"
        Me.CheckBox_ForcedUpgrade.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox_ForcedUpgrade.TabIndex = 10
        Me.CheckBox_ForcedUpgrade.Text = "强制升级"
        Me.CheckBox_ForcedUpgrade.UseVisualStyleBackColor = True
        '
        'TextBox_Version
        '
        Me.TextBox_Version.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TextBox_Version.Location = New System.Drawing.Point(155, 97)
        Me.TextBox_Version.Name = "TextBox_Version"
        Me.TextBox_Version.ReadOnly = True
        Me.TextBox_Version.Size = New System.Drawing.Size(123, 21)
        Me.TextBox_Version.TabIndex = 9
        Me.TextBox_Version.Text = "1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "更新后版本"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 127)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "版本改动日志"
        '
        'TextBox_VersionLog
        '
        Me.TextBox_VersionLog.Location = New System.Drawing.Point(155, 124)
        Me.TextBox_VersionLog.Multiline = True
        Me.TextBox_VersionLog.Name = "TextBox_VersionLog"
        Me.TextBox_VersionLog.Size = New System.Drawing.Size(247, 138)
        Me.TextBox_VersionLog.TabIndex = 6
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
        Me.TextBox_ScriptName.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TextBox_ScriptName.Location = New System.Drawing.Point(155, 70)
        Me.TextBox_ScriptName.Name = "TextBox_ScriptName"
        Me.TextBox_ScriptName.ReadOnly = True
        Me.TextBox_ScriptName.Size = New System.Drawing.Size(123, 21)
        Me.TextBox_ScriptName.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "游戏Bundle"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "游戏名称"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'Form_Script_Update
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(455, 588)
        Me.Controls.Add(Me.TableLayoutPanel_Edit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Script_Update"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "添加新脚本"
        Me.TableLayoutPanel_Edit.ResumeLayout(False)
        Me.GroupBox_Edit.ResumeLayout(False)
        Me.GroupBox_Edit.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel_Edit As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox_Edit As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_ScriptKey As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_ScriptName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_VersionLog As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Version As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_ForcedUpgrade As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Offline_Auth As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Offline_Auth_Time As System.Windows.Forms.ComboBox
    Friend WithEvents Label_ScriptData As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label_SctiptSize As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button_OutPut As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_notbeen_require As System.Windows.Forms.CheckBox
End Class
