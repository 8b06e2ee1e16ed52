<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_NewAuth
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_NewAuth))
        Me.TextBox_Code = New System.Windows.Forms.TextBox()
        Me.ComboBox_ScriptName = New System.Windows.Forms.ComboBox()
        Me.Label_ScriptName = New System.Windows.Forms.Label()
        Me.TextBox_Number = New System.Windows.Forms.TextBox()
        Me.Label_Number = New System.Windows.Forms.Label()
        Me.Button_Made = New System.Windows.Forms.Button()
        Me.TextBox_TimeOut = New System.Windows.Forms.TextBox()
        Me.Label_TimeOut = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox_QD = New System.Windows.Forms.CheckBox()
        Me.Label_Remarks = New System.Windows.Forms.Label()
        Me.TextBox_Remarks = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'TextBox_Code
        '
        Me.TextBox_Code.Location = New System.Drawing.Point(319, 22)
        Me.TextBox_Code.Multiline = True
        Me.TextBox_Code.Name = "TextBox_Code"
        Me.TextBox_Code.Size = New System.Drawing.Size(242, 574)
        Me.TextBox_Code.TabIndex = 0
        '
        'ComboBox_ScriptName
        '
        Me.ComboBox_ScriptName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ScriptName.FormattingEnabled = True
        Me.ComboBox_ScriptName.Location = New System.Drawing.Point(129, 32)
        Me.ComboBox_ScriptName.Name = "ComboBox_ScriptName"
        Me.ComboBox_ScriptName.Size = New System.Drawing.Size(170, 20)
        Me.ComboBox_ScriptName.TabIndex = 1
        '
        'Label_ScriptName
        '
        Me.Label_ScriptName.AutoSize = True
        Me.Label_ScriptName.Location = New System.Drawing.Point(28, 35)
        Me.Label_ScriptName.Name = "Label_ScriptName"
        Me.Label_ScriptName.Size = New System.Drawing.Size(53, 12)
        Me.Label_ScriptName.TabIndex = 2
        Me.Label_ScriptName.Text = "脚本类型"
        '
        'TextBox_Number
        '
        Me.TextBox_Number.Location = New System.Drawing.Point(129, 107)
        Me.TextBox_Number.Name = "TextBox_Number"
        Me.TextBox_Number.Size = New System.Drawing.Size(78, 21)
        Me.TextBox_Number.TabIndex = 8
        Me.TextBox_Number.Text = "1"
        '
        'Label_Number
        '
        Me.Label_Number.AutoSize = True
        Me.Label_Number.Location = New System.Drawing.Point(28, 110)
        Me.Label_Number.Name = "Label_Number"
        Me.Label_Number.Size = New System.Drawing.Size(41, 12)
        Me.Label_Number.TabIndex = 7
        Me.Label_Number.Text = "数量："
        '
        'Button_Made
        '
        Me.Button_Made.Location = New System.Drawing.Point(30, 532)
        Me.Button_Made.Name = "Button_Made"
        Me.Button_Made.Size = New System.Drawing.Size(269, 64)
        Me.Button_Made.TabIndex = 9
        Me.Button_Made.Text = "生成"
        Me.Button_Made.UseVisualStyleBackColor = True
        '
        'TextBox_TimeOut
        '
        Me.TextBox_TimeOut.Location = New System.Drawing.Point(129, 69)
        Me.TextBox_TimeOut.Name = "TextBox_TimeOut"
        Me.TextBox_TimeOut.Size = New System.Drawing.Size(78, 21)
        Me.TextBox_TimeOut.TabIndex = 11
        Me.TextBox_TimeOut.Text = "1"
        '
        'Label_TimeOut
        '
        Me.Label_TimeOut.AutoSize = True
        Me.Label_TimeOut.Location = New System.Drawing.Point(28, 72)
        Me.Label_TimeOut.Name = "Label_TimeOut"
        Me.Label_TimeOut.Size = New System.Drawing.Size(65, 12)
        Me.Label_TimeOut.TabIndex = 10
        Me.Label_TimeOut.Text = "激活时长："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "生成二维码："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(213, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "小时"
        '
        'CheckBox_QD
        '
        Me.CheckBox_QD.AutoSize = True
        Me.CheckBox_QD.Location = New System.Drawing.Point(129, 189)
        Me.CheckBox_QD.Name = "CheckBox_QD"
        Me.CheckBox_QD.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox_QD.TabIndex = 14
        Me.CheckBox_QD.Text = "生成"
        Me.CheckBox_QD.UseVisualStyleBackColor = True
        '
        'Label_Remarks
        '
        Me.Label_Remarks.AutoSize = True
        Me.Label_Remarks.Location = New System.Drawing.Point(28, 151)
        Me.Label_Remarks.Name = "Label_Remarks"
        Me.Label_Remarks.Size = New System.Drawing.Size(41, 12)
        Me.Label_Remarks.TabIndex = 7
        Me.Label_Remarks.Text = "备注："
        '
        'TextBox_Remarks
        '
        Me.TextBox_Remarks.Location = New System.Drawing.Point(129, 148)
        Me.TextBox_Remarks.Name = "TextBox_Remarks"
        Me.TextBox_Remarks.Size = New System.Drawing.Size(170, 21)
        Me.TextBox_Remarks.TabIndex = 15
        '
        'Frm_NewAuth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(586, 624)
        Me.Controls.Add(Me.TextBox_Remarks)
        Me.Controls.Add(Me.CheckBox_QD)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_TimeOut)
        Me.Controls.Add(Me.Label_TimeOut)
        Me.Controls.Add(Me.Button_Made)
        Me.Controls.Add(Me.Label_Remarks)
        Me.Controls.Add(Me.TextBox_Number)
        Me.Controls.Add(Me.Label_Number)
        Me.Controls.Add(Me.Label_ScriptName)
        Me.Controls.Add(Me.ComboBox_ScriptName)
        Me.Controls.Add(Me.TextBox_Code)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_NewAuth"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "添加授权"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_Code As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_ScriptName As System.Windows.Forms.ComboBox
    Friend WithEvents Label_ScriptName As System.Windows.Forms.Label
    Friend WithEvents TextBox_Number As System.Windows.Forms.TextBox
    Friend WithEvents Label_Number As System.Windows.Forms.Label
    Friend WithEvents Button_Made As System.Windows.Forms.Button
    Friend WithEvents TextBox_TimeOut As System.Windows.Forms.TextBox
    Friend WithEvents Label_TimeOut As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_QD As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Remarks As System.Windows.Forms.Label
    Friend WithEvents TextBox_Remarks As System.Windows.Forms.TextBox
End Class
