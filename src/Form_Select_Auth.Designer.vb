<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Select_Auth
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
        Me.TextBox_Code = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_AuthCode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.GroupBox_Edit = New System.Windows.Forms.GroupBox()
        Me.ComboBox_ScriptName = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel_Edit = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox_Edit.SuspendLayout()
        Me.TableLayoutPanel_Edit.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox_Code
        '
        Me.TextBox_Code.Location = New System.Drawing.Point(323, 75)
        Me.TextBox_Code.Multiline = True
        Me.TextBox_Code.Name = "TextBox_Code"
        Me.TextBox_Code.Size = New System.Drawing.Size(218, 333)
        Me.TextBox_Code.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(321, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 12)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = " 已授权设备码(原授权码)"
        '
        'TextBox_AuthCode
        '
        Me.TextBox_AuthCode.Location = New System.Drawing.Point(33, 75)
        Me.TextBox_AuthCode.Multiline = True
        Me.TextBox_AuthCode.Name = "TextBox_AuthCode"
        Me.TextBox_AuthCode.Size = New System.Drawing.Size(218, 333)
        Me.TextBox_AuthCode.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "待授权设备码："
        '
        'Button_OK
        '
        Me.TableLayoutPanel_Edit.SetColumnSpan(Me.Button_OK, 2)
        Me.Button_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_OK.Location = New System.Drawing.Point(431, 451)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(134, 29)
        Me.Button_OK.TabIndex = 1
        Me.Button_OK.Text = "确定"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'GroupBox_Edit
        '
        Me.TableLayoutPanel_Edit.SetColumnSpan(Me.GroupBox_Edit, 3)
        Me.GroupBox_Edit.Controls.Add(Me.ComboBox_ScriptName)
        Me.GroupBox_Edit.Controls.Add(Me.Label1)
        Me.GroupBox_Edit.Controls.Add(Me.Button1)
        Me.GroupBox_Edit.Controls.Add(Me.TextBox_Code)
        Me.GroupBox_Edit.Controls.Add(Me.Label6)
        Me.GroupBox_Edit.Controls.Add(Me.Label2)
        Me.GroupBox_Edit.Controls.Add(Me.TextBox_AuthCode)
        Me.GroupBox_Edit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox_Edit.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox_Edit.Name = "GroupBox_Edit"
        Me.GroupBox_Edit.Size = New System.Drawing.Size(562, 442)
        Me.GroupBox_Edit.TabIndex = 3
        Me.GroupBox_Edit.TabStop = False
        '
        'ComboBox_ScriptName
        '
        Me.ComboBox_ScriptName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ScriptName.FormattingEnabled = True
        Me.ComboBox_ScriptName.Location = New System.Drawing.Point(130, 14)
        Me.ComboBox_ScriptName.Name = "ComboBox_ScriptName"
        Me.ComboBox_ScriptName.Size = New System.Drawing.Size(181, 20)
        Me.ComboBox_ScriptName.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 12)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "所属脚本/动作："
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(270, 181)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(31, 101)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = ">>"
        Me.Button1.UseVisualStyleBackColor = True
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
        Me.TableLayoutPanel_Edit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Edit.Size = New System.Drawing.Size(568, 483)
        Me.TableLayoutPanel_Edit.TabIndex = 10
        '
        'Form_Select_Auth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(568, 483)
        Me.Controls.Add(Me.TableLayoutPanel_Edit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Select_Auth"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "生成授权码"
        Me.GroupBox_Edit.ResumeLayout(False)
        Me.GroupBox_Edit.PerformLayout()
        Me.TableLayoutPanel_Edit.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBox_Code As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox_AuthCode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox_Edit As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel_Edit As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_ScriptName As System.Windows.Forms.ComboBox
End Class
