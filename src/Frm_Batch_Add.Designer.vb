<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Batch_Add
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Batch_Add))
        Me.Label_Time = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox_ScriptName = New System.Windows.Forms.ComboBox()
        Me.TextBox_DeviceID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button_Auth = New System.Windows.Forms.Button()
        Me.TextBox_h = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_Time
        '
        Me.Label_Time.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label_Time.Location = New System.Drawing.Point(3, 290)
        Me.Label_Time.Name = "Label_Time"
        Me.Label_Time.Size = New System.Drawing.Size(170, 26)
        Me.Label_Time.TabIndex = 3
        Me.Label_Time.Text = "我拥有此卡多少小时"
        Me.Label_Time.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel_Main
        '
        Me.TableLayoutPanel_Main.ColumnCount = 2
        Me.TableLayoutPanel_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Main.Controls.Add(Me.ComboBox_ScriptName, 1, 2)
        Me.TableLayoutPanel_Main.Controls.Add(Me.Label_Time, 0, 1)
        Me.TableLayoutPanel_Main.Controls.Add(Me.TextBox_DeviceID, 0, 0)
        Me.TableLayoutPanel_Main.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel_Main.Controls.Add(Me.Button_Auth, 0, 3)
        Me.TableLayoutPanel_Main.Controls.Add(Me.TextBox_h, 1, 1)
        Me.TableLayoutPanel_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Main.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Main.Name = "TableLayoutPanel_Main"
        Me.TableLayoutPanel_Main.RowCount = 4
        Me.TableLayoutPanel_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel_Main.Size = New System.Drawing.Size(353, 382)
        Me.TableLayoutPanel_Main.TabIndex = 1
        '
        'ComboBox_ScriptName
        '
        Me.ComboBox_ScriptName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox_ScriptName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ScriptName.FormattingEnabled = True
        Me.ComboBox_ScriptName.Location = New System.Drawing.Point(179, 319)
        Me.ComboBox_ScriptName.Name = "ComboBox_ScriptName"
        Me.ComboBox_ScriptName.Size = New System.Drawing.Size(171, 20)
        Me.ComboBox_ScriptName.TabIndex = 2
        '
        'TextBox_DeviceID
        '
        Me.TableLayoutPanel_Main.SetColumnSpan(Me.TextBox_DeviceID, 2)
        Me.TextBox_DeviceID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_DeviceID.Location = New System.Drawing.Point(3, 3)
        Me.TextBox_DeviceID.Multiline = True
        Me.TextBox_DeviceID.Name = "TextBox_DeviceID"
        Me.TextBox_DeviceID.Size = New System.Drawing.Size(347, 284)
        Me.TextBox_DeviceID.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 316)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 26)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "请指定脚本"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button_Auth
        '
        Me.TableLayoutPanel_Main.SetColumnSpan(Me.Button_Auth, 2)
        Me.Button_Auth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_Auth.Location = New System.Drawing.Point(3, 345)
        Me.Button_Auth.Name = "Button_Auth"
        Me.Button_Auth.Size = New System.Drawing.Size(347, 34)
        Me.Button_Auth.TabIndex = 0
        Me.Button_Auth.Text = "开通授权"
        Me.Button_Auth.UseVisualStyleBackColor = True
        '
        'TextBox_h
        '
        Me.TextBox_h.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_h.Location = New System.Drawing.Point(179, 293)
        Me.TextBox_h.Name = "TextBox_h"
        Me.TextBox_h.Size = New System.Drawing.Size(171, 21)
        Me.TextBox_h.TabIndex = 6
        Me.TextBox_h.Text = "1"
        '
        'Frm_Batch_Add
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(353, 382)
        Me.Controls.Add(Me.TableLayoutPanel_Main)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Batch_Add"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量开通授权"
        Me.TableLayoutPanel_Main.ResumeLayout(False)
        Me.TableLayoutPanel_Main.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Time As Label
    Friend WithEvents TableLayoutPanel_Main As TableLayoutPanel
    Friend WithEvents ComboBox_ScriptName As ComboBox
    Friend WithEvents TextBox_DeviceID As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Button_Auth As Button
    Friend WithEvents TextBox_h As TextBox
End Class
