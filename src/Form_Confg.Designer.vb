<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Confg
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
        Me.GroupBox_Confg = New System.Windows.Forms.GroupBox()
        Me.CheckBox_OpenAPI = New System.Windows.Forms.CheckBox()
        Me.TextBox_OpenApiKey = New System.Windows.Forms.TextBox()
        Me.TextBox_SeverIP = New System.Windows.Forms.TextBox()
        Me.RadioButton_80 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_47955 = New System.Windows.Forms.RadioButton()
        Me.TextBox_SetKey = New System.Windows.Forms.TextBox()
        Me.TextBox_BuyLink = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox_Confg.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_Confg
        '
        Me.GroupBox_Confg.Controls.Add(Me.CheckBox_OpenAPI)
        Me.GroupBox_Confg.Controls.Add(Me.TextBox_OpenApiKey)
        Me.GroupBox_Confg.Controls.Add(Me.TextBox_SeverIP)
        Me.GroupBox_Confg.Controls.Add(Me.RadioButton_80)
        Me.GroupBox_Confg.Controls.Add(Me.RadioButton_47955)
        Me.GroupBox_Confg.Controls.Add(Me.TextBox_SetKey)
        Me.GroupBox_Confg.Controls.Add(Me.TextBox_BuyLink)
        Me.GroupBox_Confg.Controls.Add(Me.Label1)
        Me.GroupBox_Confg.Controls.Add(Me.Label2)
        Me.GroupBox_Confg.Controls.Add(Me.Label3)
        Me.GroupBox_Confg.Controls.Add(Me.Label4)
        Me.GroupBox_Confg.Controls.Add(Me.Label5)
        Me.GroupBox_Confg.Controls.Add(Me.Label6)
        Me.GroupBox_Confg.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox_Confg.Name = "GroupBox_Confg"
        Me.GroupBox_Confg.Size = New System.Drawing.Size(418, 208)
        Me.GroupBox_Confg.TabIndex = 0
        Me.GroupBox_Confg.TabStop = False
        '
        'CheckBox_OpenAPI
        '
        Me.CheckBox_OpenAPI.AutoSize = True
        Me.CheckBox_OpenAPI.Location = New System.Drawing.Point(130, 22)
        Me.CheckBox_OpenAPI.Name = "CheckBox_OpenAPI"
        Me.CheckBox_OpenAPI.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox_OpenAPI.TabIndex = 1
        Me.CheckBox_OpenAPI.Text = "启用"
        Me.CheckBox_OpenAPI.UseVisualStyleBackColor = True
        '
        'TextBox_OpenApiKey
        '
        Me.TextBox_OpenApiKey.Location = New System.Drawing.Point(130, 49)
        Me.TextBox_OpenApiKey.Name = "TextBox_OpenApiKey"
        Me.TextBox_OpenApiKey.Size = New System.Drawing.Size(260, 21)
        Me.TextBox_OpenApiKey.TabIndex = 2
        '
        'TextBox_SeverIP
        '
        Me.TextBox_SeverIP.Location = New System.Drawing.Point(130, 79)
        Me.TextBox_SeverIP.Name = "TextBox_SeverIP"
        Me.TextBox_SeverIP.Size = New System.Drawing.Size(260, 21)
        Me.TextBox_SeverIP.TabIndex = 3
        '
        'RadioButton_80
        '
        Me.RadioButton_80.AutoSize = True
        Me.RadioButton_80.Location = New System.Drawing.Point(130, 111)
        Me.RadioButton_80.Name = "RadioButton_80"
        Me.RadioButton_80.Size = New System.Drawing.Size(35, 16)
        Me.RadioButton_80.TabIndex = 4
        Me.RadioButton_80.Text = "80"
        Me.RadioButton_80.UseVisualStyleBackColor = True
        '
        'RadioButton_47955
        '
        Me.RadioButton_47955.AutoSize = True
        Me.RadioButton_47955.Location = New System.Drawing.Point(200, 111)
        Me.RadioButton_47955.Name = "RadioButton_47955"
        Me.RadioButton_47955.Size = New System.Drawing.Size(53, 16)
        Me.RadioButton_47955.TabIndex = 5
        Me.RadioButton_47955.Text = "47955"
        Me.RadioButton_47955.UseVisualStyleBackColor = True
        '
        'TextBox_SetKey
        '
        Me.TextBox_SetKey.Location = New System.Drawing.Point(130, 139)
        Me.TextBox_SetKey.Name = "TextBox_SetKey"
        Me.TextBox_SetKey.Size = New System.Drawing.Size(260, 21)
        Me.TextBox_SetKey.TabIndex = 6
        '
        'TextBox_BuyLink
        '
        Me.TextBox_BuyLink.Location = New System.Drawing.Point(130, 169)
        Me.TextBox_BuyLink.Name = "TextBox_BuyLink"
        Me.TextBox_BuyLink.Size = New System.Drawing.Size(260, 21)
        Me.TextBox_BuyLink.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "开放API"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "API密钥"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "服务器地址"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "服务器端口"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "登录KEY"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "购卡链接"
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(286, 222)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(68, 23)
        Me.Button_OK.TabIndex = 8
        Me.Button_OK.Text = "保存"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(362, 222)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(68, 23)
        Me.Button_Cancel.TabIndex = 9
        Me.Button_Cancel.Text = "放弃"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Form_Confg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 256)
        Me.Controls.Add(Me.GroupBox_Confg)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.Button_Cancel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Confg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "配置"
        Me.GroupBox_Confg.ResumeLayout(False)
        Me.GroupBox_Confg.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_Confg As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_OpenAPI As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_OpenApiKey As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_SeverIP As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton_80 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_47955 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_SetKey As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_BuyLink As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
