<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_QD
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_QD))
        Me.PictureBox_QD = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox_QD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox_QD
        '
        Me.PictureBox_QD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox_QD.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox_QD.Name = "PictureBox_QD"
        Me.PictureBox_QD.Size = New System.Drawing.Size(439, 462)
        Me.PictureBox_QD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox_QD.TabIndex = 0
        Me.PictureBox_QD.TabStop = False
        '
        'Form_QD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 462)
        Me.Controls.Add(Me.PictureBox_QD)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_QD"
        Me.Text = "签到二维码"
        CType(Me.PictureBox_QD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox_QD As PictureBox
End Class
