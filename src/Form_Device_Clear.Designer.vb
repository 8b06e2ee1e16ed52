<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Device_Clear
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_DeviceID = New System.Windows.Forms.TextBox()
        Me.Button_Select = New System.Windows.Forms.Button()
        Me.Button_Clear = New System.Windows.Forms.Button()
        Me.DataGridView_Auth = New System.Windows.Forms.DataGridView()
        Me.Label_Count = New System.Windows.Forms.Label()
        CType(Me.DataGridView_Auth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "设备码："
        '
        'TextBox_DeviceID
        '
        Me.TextBox_DeviceID.Location = New System.Drawing.Point(70, 14)
        Me.TextBox_DeviceID.Name = "TextBox_DeviceID"
        Me.TextBox_DeviceID.Size = New System.Drawing.Size(300, 21)
        Me.TextBox_DeviceID.TabIndex = 0
        '
        'Button_Select
        '
        Me.Button_Select.Location = New System.Drawing.Point(380, 13)
        Me.Button_Select.Name = "Button_Select"
        Me.Button_Select.Size = New System.Drawing.Size(70, 23)
        Me.Button_Select.TabIndex = 1
        Me.Button_Select.Text = "查询"
        Me.Button_Select.UseVisualStyleBackColor = True
        '
        'Button_Clear
        '
        Me.Button_Clear.Location = New System.Drawing.Point(456, 13)
        Me.Button_Clear.Name = "Button_Clear"
        Me.Button_Clear.Size = New System.Drawing.Size(70, 23)
        Me.Button_Clear.TabIndex = 2
        Me.Button_Clear.Text = "清除授权"
        Me.Button_Clear.UseVisualStyleBackColor = True
        '
        'DataGridView_Auth
        '
        Me.DataGridView_Auth.AllowUserToAddRows = False
        Me.DataGridView_Auth.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView_Auth.Location = New System.Drawing.Point(12, 44)
        Me.DataGridView_Auth.Name = "DataGridView_Auth"
        Me.DataGridView_Auth.ReadOnly = True
        Me.DataGridView_Auth.Size = New System.Drawing.Size(514, 220)
        Me.DataGridView_Auth.TabIndex = 3
        '
        'Label_Count
        '
        Me.Label_Count.AutoSize = True
        Me.Label_Count.Location = New System.Drawing.Point(12, 272)
        Me.Label_Count.Name = "Label_Count"
        Me.Label_Count.Text = "授权条数：0"
        '
        'Form_Device_Clear
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(538, 294)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_DeviceID)
        Me.Controls.Add(Me.Button_Select)
        Me.Controls.Add(Me.Button_Clear)
        Me.Controls.Add(Me.DataGridView_Auth)
        Me.Controls.Add(Me.Label_Count)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Device_Clear"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "查库"
        CType(Me.DataGridView_Auth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_DeviceID As System.Windows.Forms.TextBox
    Friend WithEvents Button_Select As System.Windows.Forms.Button
    Friend WithEvents Button_Clear As System.Windows.Forms.Button
    Friend WithEvents DataGridView_Auth As System.Windows.Forms.DataGridView
    Friend WithEvents Label_Count As System.Windows.Forms.Label
End Class
