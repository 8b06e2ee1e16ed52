<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _Form_Main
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_Form_Main))
        Me.ToolStripContainer_Main = New System.Windows.Forms.ToolStripContainer()
        Me.StatusStrip_Main = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel_SeverIP = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel_QQGroup = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel_OfficialWeb = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox_Script = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel_Script = New System.Windows.Forms.TableLayoutPanel()
        Me.ListBox_Script = New System.Windows.Forms.ListBox()
        Me.Button_Script_New = New System.Windows.Forms.Button()
        Me.Button_Script_Edit = New System.Windows.Forms.Button()
        Me.Button_Script_Del = New System.Windows.Forms.Button()
        Me.Button_Script_Update = New System.Windows.Forms.Button()
        Me.Button_Script_NewAuth = New System.Windows.Forms.Button()
        Me.Button_Script_QD = New System.Windows.Forms.Button()
        Me.GroupBox_Select = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel_Select = New System.Windows.Forms.TableLayoutPanel()
        Me.Button_Save = New System.Windows.Forms.Button()
        Me.ComboBox_Select_Tables = New System.Windows.Forms.ComboBox()
        Me.DataGridView_Select = New System.Windows.Forms.DataGridView()
        Me.ComboBox_Select_Col = New System.Windows.Forms.ComboBox()
        Me.TextBox_Select = New System.Windows.Forms.TextBox()
        Me.Button_Select = New System.Windows.Forms.Button()
        Me.Label_Select_DisplayLog = New System.Windows.Forms.Label()
        Me.GroupBox_Log = New System.Windows.Forms.GroupBox()
        Me.RichTextBox_Log = New System.Windows.Forms.RichTextBox()
        Me.MenuStrip_Main = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem_软件 = New System.Windows.Forms.ToolStripMenuItem()
        Me.配置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.退出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.批量授权ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.批量追加授权ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.批量清理授权码ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.使用介绍ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon_Main = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip_NotifyIcon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_Show_Hide = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer_Main.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer_Main.ContentPanel.SuspendLayout()
        Me.ToolStripContainer_Main.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer_Main.SuspendLayout()
        Me.StatusStrip_Main.SuspendLayout()
        Me.TableLayoutPanel_Main.SuspendLayout()
        Me.GroupBox_Script.SuspendLayout()
        Me.TableLayoutPanel_Script.SuspendLayout()
        Me.GroupBox_Select.SuspendLayout()
        Me.TableLayoutPanel_Select.SuspendLayout()
        CType(Me.DataGridView_Select, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Log.SuspendLayout()
        Me.MenuStrip_Main.SuspendLayout()
        Me.ContextMenuStrip_NotifyIcon.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer_Main
        '
        '
        'ToolStripContainer_Main.BottomToolStripPanel
        '
        Me.ToolStripContainer_Main.BottomToolStripPanel.Controls.Add(Me.StatusStrip_Main)
        '
        'ToolStripContainer_Main.ContentPanel
        '
        Me.ToolStripContainer_Main.ContentPanel.Controls.Add(Me.TableLayoutPanel_Main)
        Me.ToolStripContainer_Main.ContentPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.ToolStripContainer_Main.ContentPanel.Size = New System.Drawing.Size(979, 641)
        Me.ToolStripContainer_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer_Main.LeftToolStripPanelVisible = False
        Me.ToolStripContainer_Main.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer_Main.Name = "ToolStripContainer_Main"
        Me.ToolStripContainer_Main.RightToolStripPanelVisible = False
        Me.ToolStripContainer_Main.Size = New System.Drawing.Size(979, 688)
        Me.ToolStripContainer_Main.TabIndex = 1
        Me.ToolStripContainer_Main.Text = "ToolStripContainer1"
        '
        'ToolStripContainer_Main.TopToolStripPanel
        '
        Me.ToolStripContainer_Main.TopToolStripPanel.Controls.Add(Me.MenuStrip_Main)
        '
        'StatusStrip_Main
        '
        Me.StatusStrip_Main.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel_SeverIP, Me.ToolStripStatusLabel_QQGroup, Me.ToolStripStatusLabel_OfficialWeb})
        Me.StatusStrip_Main.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip_Main.Name = "StatusStrip_Main"
        Me.StatusStrip_Main.Size = New System.Drawing.Size(979, 22)
        Me.StatusStrip_Main.TabIndex = 2
        Me.StatusStrip_Main.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel_SeverIP
        '
        Me.ToolStripStatusLabel_SeverIP.Name = "ToolStripStatusLabel_SeverIP"
        Me.ToolStripStatusLabel_SeverIP.Size = New System.Drawing.Size(151, 17)
        Me.ToolStripStatusLabel_SeverIP.Text = "ToolStripStatusLabel_SeverIP"
        '
        'ToolStripStatusLabel_QQGroup
        '
        Me.ToolStripStatusLabel_QQGroup.Name = "ToolStripStatusLabel_QQGroup"
        Me.ToolStripStatusLabel_QQGroup.Size = New System.Drawing.Size(154, 17)
        Me.ToolStripStatusLabel_QQGroup.Text = "ToolStripStatusLabel_QQGroup"
        '
        'ToolStripStatusLabel_OfficialWeb
        '
        Me.ToolStripStatusLabel_OfficialWeb.Name = "ToolStripStatusLabel_OfficialWeb"
        Me.ToolStripStatusLabel_OfficialWeb.Size = New System.Drawing.Size(197, 17)
        Me.ToolStripStatusLabel_OfficialWeb.Text = "ToolStripStatusLabel_OfficialWeb"
        '
        'TableLayoutPanel_Main
        '
        Me.TableLayoutPanel_Main.ColumnCount = 2
        Me.TableLayoutPanel_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 330.0!))
        Me.TableLayoutPanel_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Main.Controls.Add(Me.GroupBox_Script, 0, 0)
        Me.TableLayoutPanel_Main.Controls.Add(Me.GroupBox_Select, 1, 0)
        Me.TableLayoutPanel_Main.Controls.Add(Me.GroupBox_Log, 0, 1)
        Me.TableLayoutPanel_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Main.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel_Main.Name = "TableLayoutPanel_Main"
        Me.TableLayoutPanel_Main.RowCount = 2
        Me.TableLayoutPanel_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 403.0!))
        Me.TableLayoutPanel_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Main.Size = New System.Drawing.Size(959, 621)
        Me.TableLayoutPanel_Main.TabIndex = 0
        '
        'GroupBox_Script
        '
        Me.GroupBox_Script.Controls.Add(Me.TableLayoutPanel_Script)
        Me.GroupBox_Script.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox_Script.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox_Script.Name = "GroupBox_Script"
        Me.GroupBox_Script.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox_Script.Size = New System.Drawing.Size(324, 397)
        Me.GroupBox_Script.TabIndex = 0
        Me.GroupBox_Script.TabStop = False
        Me.GroupBox_Script.Text = "应用"
        '
        'TableLayoutPanel_Script
        '
        Me.TableLayoutPanel_Script.ColumnCount = 4
        Me.TableLayoutPanel_Script.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Script.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel_Script.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel_Script.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel_Script.Controls.Add(Me.ListBox_Script, 0, 0)
        Me.TableLayoutPanel_Script.Controls.Add(Me.Button_Script_New, 1, 1)
        Me.TableLayoutPanel_Script.Controls.Add(Me.Button_Script_Edit, 2, 1)
        Me.TableLayoutPanel_Script.Controls.Add(Me.Button_Script_Del, 3, 1)
        Me.TableLayoutPanel_Script.Controls.Add(Me.Button_Script_Update, 1, 2)
        Me.TableLayoutPanel_Script.Controls.Add(Me.Button_Script_NewAuth, 2, 2)
        Me.TableLayoutPanel_Script.Controls.Add(Me.Button_Script_QD, 0, 1)
        Me.TableLayoutPanel_Script.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Script.Location = New System.Drawing.Point(10, 24)
        Me.TableLayoutPanel_Script.Name = "TableLayoutPanel_Script"
        Me.TableLayoutPanel_Script.RowCount = 3
        Me.TableLayoutPanel_Script.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Script.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel_Script.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel_Script.Size = New System.Drawing.Size(304, 363)
        Me.TableLayoutPanel_Script.TabIndex = 0
        '
        'ListBox_Script
        '
        Me.TableLayoutPanel_Script.SetColumnSpan(Me.ListBox_Script, 4)
        Me.ListBox_Script.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox_Script.FormattingEnabled = True
        Me.ListBox_Script.ItemHeight = 12
        Me.ListBox_Script.Location = New System.Drawing.Point(3, 3)
        Me.ListBox_Script.Name = "ListBox_Script"
        Me.ListBox_Script.Size = New System.Drawing.Size(298, 277)
        Me.ListBox_Script.TabIndex = 1
        '
        'Button_Script_New
        '
        Me.Button_Script_New.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_Script_New.Location = New System.Drawing.Point(97, 286)
        Me.Button_Script_New.Name = "Button_Script_New"
        Me.Button_Script_New.Size = New System.Drawing.Size(64, 34)
        Me.Button_Script_New.TabIndex = 2
        Me.Button_Script_New.Text = "新增应用"
        Me.Button_Script_New.UseVisualStyleBackColor = True
        '
        'Button_Script_Edit
        '
        Me.Button_Script_Edit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_Script_Edit.Location = New System.Drawing.Point(167, 286)
        Me.Button_Script_Edit.Name = "Button_Script_Edit"
        Me.Button_Script_Edit.Size = New System.Drawing.Size(64, 34)
        Me.Button_Script_Edit.TabIndex = 3
        Me.Button_Script_Edit.Text = "编辑应用"
        Me.Button_Script_Edit.UseVisualStyleBackColor = True
        '
        'Button_Script_Del
        '
        Me.Button_Script_Del.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_Script_Del.Location = New System.Drawing.Point(237, 286)
        Me.Button_Script_Del.Name = "Button_Script_Del"
        Me.Button_Script_Del.Size = New System.Drawing.Size(64, 34)
        Me.Button_Script_Del.TabIndex = 4
        Me.Button_Script_Del.Text = "删除应用"
        Me.Button_Script_Del.UseVisualStyleBackColor = True
        '
        'Button_Script_Update
        '
        Me.Button_Script_Update.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_Script_Update.Location = New System.Drawing.Point(97, 326)
        Me.Button_Script_Update.Name = "Button_Script_Update"
        Me.Button_Script_Update.Size = New System.Drawing.Size(64, 34)
        Me.Button_Script_Update.TabIndex = 5
        Me.Button_Script_Update.Text = "更新应用"
        Me.Button_Script_Update.UseVisualStyleBackColor = True
        '
        'Button_Script_NewAuth
        '
        Me.TableLayoutPanel_Script.SetColumnSpan(Me.Button_Script_NewAuth, 2)
        Me.Button_Script_NewAuth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_Script_NewAuth.Location = New System.Drawing.Point(167, 326)
        Me.Button_Script_NewAuth.Name = "Button_Script_NewAuth"
        Me.Button_Script_NewAuth.Size = New System.Drawing.Size(134, 34)
        Me.Button_Script_NewAuth.TabIndex = 6
        Me.Button_Script_NewAuth.Text = "前往授权"
        Me.Button_Script_NewAuth.UseVisualStyleBackColor = True
        '
        'Button_Script_QD
        '
        Me.Button_Script_QD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_Script_QD.Location = New System.Drawing.Point(3, 286)
        Me.Button_Script_QD.Name = "Button_Script_QD"
        Me.TableLayoutPanel_Script.SetRowSpan(Me.Button_Script_QD, 2)
        Me.Button_Script_QD.Size = New System.Drawing.Size(88, 74)
        Me.Button_Script_QD.TabIndex = 7
        Me.Button_Script_QD.Text = "一键授权"
        Me.Button_Script_QD.UseVisualStyleBackColor = True
        '
        'GroupBox_Select
        '
        Me.GroupBox_Select.Controls.Add(Me.TableLayoutPanel_Select)
        Me.GroupBox_Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox_Select.Location = New System.Drawing.Point(333, 3)
        Me.GroupBox_Select.Name = "GroupBox_Select"
        Me.GroupBox_Select.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox_Select.Size = New System.Drawing.Size(623, 397)
        Me.GroupBox_Select.TabIndex = 1
        Me.GroupBox_Select.TabStop = False
        Me.GroupBox_Select.Text = "账号"
        '
        'TableLayoutPanel_Select
        '
        Me.TableLayoutPanel_Select.ColumnCount = 5
        Me.TableLayoutPanel_Select.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel_Select.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel_Select.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Select.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel_Select.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel_Select.Controls.Add(Me.Button_Save, 4, 0)
        Me.TableLayoutPanel_Select.Controls.Add(Me.ComboBox_Select_Tables, 0, 0)
        Me.TableLayoutPanel_Select.Controls.Add(Me.DataGridView_Select, 0, 1)
        Me.TableLayoutPanel_Select.Controls.Add(Me.ComboBox_Select_Col, 1, 0)
        Me.TableLayoutPanel_Select.Controls.Add(Me.TextBox_Select, 2, 0)
        Me.TableLayoutPanel_Select.Controls.Add(Me.Button_Select, 3, 0)
        Me.TableLayoutPanel_Select.Controls.Add(Me.Label_Select_DisplayLog, 0, 2)
        Me.TableLayoutPanel_Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Select.Location = New System.Drawing.Point(10, 24)
        Me.TableLayoutPanel_Select.Name = "TableLayoutPanel_Select"
        Me.TableLayoutPanel_Select.RowCount = 3
        Me.TableLayoutPanel_Select.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_Select.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Select.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel_Select.Size = New System.Drawing.Size(603, 363)
        Me.TableLayoutPanel_Select.TabIndex = 0
        '
        'Button_Save
        '
        Me.Button_Save.Location = New System.Drawing.Point(526, 3)
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.Size = New System.Drawing.Size(73, 22)
        Me.Button_Save.TabIndex = 12
        Me.Button_Save.Text = "保存数据"
        Me.Button_Save.UseVisualStyleBackColor = True
        '
        'ComboBox_Select_Tables
        '
        Me.ComboBox_Select_Tables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox_Select_Tables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Select_Tables.FormattingEnabled = True
        Me.ComboBox_Select_Tables.Items.AddRange(New Object() {"用户", "卡号", "限制", "操作"})
        Me.ComboBox_Select_Tables.Location = New System.Drawing.Point(3, 3)
        Me.ComboBox_Select_Tables.Name = "ComboBox_Select_Tables"
        Me.ComboBox_Select_Tables.Size = New System.Drawing.Size(94, 20)
        Me.ComboBox_Select_Tables.TabIndex = 0
        '
        'DataGridView_Select
        '
        Me.DataGridView_Select.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.DataGridView_Select.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel_Select.SetColumnSpan(Me.DataGridView_Select, 5)
        Me.DataGridView_Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_Select.Location = New System.Drawing.Point(3, 31)
        Me.DataGridView_Select.Name = "DataGridView_Select"
        Me.DataGridView_Select.RowTemplate.Height = 23
        Me.DataGridView_Select.Size = New System.Drawing.Size(597, 307)
        Me.DataGridView_Select.TabIndex = 7
        '
        'ComboBox_Select_Col
        '
        Me.ComboBox_Select_Col.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox_Select_Col.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Select_Col.FormattingEnabled = True
        Me.ComboBox_Select_Col.Location = New System.Drawing.Point(103, 3)
        Me.ComboBox_Select_Col.Name = "ComboBox_Select_Col"
        Me.ComboBox_Select_Col.Size = New System.Drawing.Size(124, 20)
        Me.ComboBox_Select_Col.TabIndex = 8
        '
        'TextBox_Select
        '
        Me.TextBox_Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_Select.Location = New System.Drawing.Point(233, 3)
        Me.TextBox_Select.Name = "TextBox_Select"
        Me.TextBox_Select.Size = New System.Drawing.Size(207, 21)
        Me.TextBox_Select.TabIndex = 9
        '
        'Button_Select
        '
        Me.Button_Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_Select.Location = New System.Drawing.Point(446, 3)
        Me.Button_Select.Name = "Button_Select"
        Me.Button_Select.Size = New System.Drawing.Size(74, 22)
        Me.Button_Select.TabIndex = 10
        Me.Button_Select.Text = "查询"
        Me.Button_Select.UseVisualStyleBackColor = True
        '
        'Label_Select_DisplayLog
        '
        Me.TableLayoutPanel_Select.SetColumnSpan(Me.Label_Select_DisplayLog, 5)
        Me.Label_Select_DisplayLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label_Select_DisplayLog.Location = New System.Drawing.Point(3, 341)
        Me.Label_Select_DisplayLog.Name = "Label_Select_DisplayLog"
        Me.Label_Select_DisplayLog.Size = New System.Drawing.Size(597, 22)
        Me.Label_Select_DisplayLog.TabIndex = 11
        Me.Label_Select_DisplayLog.Text = "销库查询"
        Me.Label_Select_DisplayLog.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox_Log
        '
        Me.TableLayoutPanel_Main.SetColumnSpan(Me.GroupBox_Log, 2)
        Me.GroupBox_Log.Controls.Add(Me.RichTextBox_Log)
        Me.GroupBox_Log.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox_Log.Location = New System.Drawing.Point(3, 406)
        Me.GroupBox_Log.Name = "GroupBox_Log"
        Me.GroupBox_Log.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox_Log.Size = New System.Drawing.Size(953, 212)
        Me.GroupBox_Log.TabIndex = 2
        Me.GroupBox_Log.TabStop = False
        Me.GroupBox_Log.Text = "操作"
        '
        'RichTextBox_Log
        '
        Me.RichTextBox_Log.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox_Log.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox_Log.Location = New System.Drawing.Point(10, 24)
        Me.RichTextBox_Log.Name = "RichTextBox_Log"
        Me.RichTextBox_Log.Size = New System.Drawing.Size(933, 178)
        Me.RichTextBox_Log.TabIndex = 1
        Me.RichTextBox_Log.Text = ""
        '
        'MenuStrip_Main
        '
        Me.MenuStrip_Main.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_软件, Me.ToolStripMenuItem2, Me.帮助ToolStripMenuItem})
        Me.MenuStrip_Main.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip_Main.Name = "MenuStrip_Main"
        Me.MenuStrip_Main.Size = New System.Drawing.Size(979, 25)
        Me.MenuStrip_Main.TabIndex = 0
        Me.MenuStrip_Main.Text = "MenuStrip1"
        '
        'ToolStripMenuItem_软件
        '
        Me.ToolStripMenuItem_软件.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.配置ToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripSeparator1, Me.退出ToolStripMenuItem})
        Me.ToolStripMenuItem_软件.Name = "ToolStripMenuItem_软件"
        Me.ToolStripMenuItem_软件.Size = New System.Drawing.Size(44, 21)
        Me.ToolStripMenuItem_软件.Text = "软件"
        '
        '配置ToolStripMenuItem
        '
        Me.配置ToolStripMenuItem.Name = "配置ToolStripMenuItem"
        Me.配置ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.配置ToolStripMenuItem.Text = "配置 (&E)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(124, 22)
        Me.ToolStripMenuItem1.Text = "查库"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(121, 6)
        '
        '退出ToolStripMenuItem
        '
        Me.退出ToolStripMenuItem.Name = "退出ToolStripMenuItem"
        Me.退出ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.退出ToolStripMenuItem.Text = "退出"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.批量授权ToolStripMenuItem, Me.批量追加授权ToolStripMenuItem, Me.批量清理授权码ToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(68, 21)
        Me.ToolStripMenuItem2.Text = "管理功能"
        '
        '批量授权ToolStripMenuItem
        '
        Me.批量授权ToolStripMenuItem.Name = "批量授权ToolStripMenuItem"
        Me.批量授权ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.批量授权ToolStripMenuItem.Text = "批量授权 (&B)"
        '
        '批量追加授权ToolStripMenuItem
        '
        Me.批量追加授权ToolStripMenuItem.Name = "批量追加授权ToolStripMenuItem"
        Me.批量追加授权ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.批量追加授权ToolStripMenuItem.Text = "批量追加授权 (&A)"
        '
        '批量清理授权码ToolStripMenuItem
        '
        Me.批量清理授权码ToolStripMenuItem.Name = "批量清理授权码ToolStripMenuItem"
        Me.批量清理授权码ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.批量清理授权码ToolStripMenuItem.Text = "批量清理授权码"
        '
        '帮助ToolStripMenuItem
        '
        Me.帮助ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.使用介绍ToolStripMenuItem, Me.关于ToolStripMenuItem})
        Me.帮助ToolStripMenuItem.Name = "帮助ToolStripMenuItem"
        Me.帮助ToolStripMenuItem.Size = New System.Drawing.Size(44, 21)
        Me.帮助ToolStripMenuItem.Text = "帮助"
        '
        '使用介绍ToolStripMenuItem
        '
        Me.使用介绍ToolStripMenuItem.Name = "使用介绍ToolStripMenuItem"
        Me.使用介绍ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.使用介绍ToolStripMenuItem.Text = "使用介绍"
        '
        '关于ToolStripMenuItem
        '
        Me.关于ToolStripMenuItem.Name = "关于ToolStripMenuItem"
        Me.关于ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.关于ToolStripMenuItem.Text = "关于"
        '
        'NotifyIcon_Main
        '
        Me.NotifyIcon_Main.BalloonTipText = "软件可最小化到托盘，双击可显示主界面"
        Me.NotifyIcon_Main.BalloonTipTitle = "软件运行中"
        Me.NotifyIcon_Main.ContextMenuStrip = Me.ContextMenuStrip_NotifyIcon
        Me.NotifyIcon_Main.Icon = CType(resources.GetObject("NotifyIcon_Main.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_Main.Text = "软件运行中"
        Me.NotifyIcon_Main.Visible = True
        '
        'ContextMenuStrip_NotifyIcon
        '
        Me.ContextMenuStrip_NotifyIcon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Show_Hide, Me.ToolStripSeparator10, Me.ToolStripMenuItem3})
        Me.ContextMenuStrip_NotifyIcon.Name = "ContextMenuStrip_NotifyIcon"
        Me.ContextMenuStrip_NotifyIcon.Size = New System.Drawing.Size(135, 54)
        '
        'ToolStripMenuItem_Show_Hide
        '
        Me.ToolStripMenuItem_Show_Hide.Name = "ToolStripMenuItem_Show_Hide"
        Me.ToolStripMenuItem_Show_Hide.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem_Show_Hide.Text = "显示/隐藏主窗口"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(131, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem3.Text = "退出"
        '
        '_Form_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(979, 688)
        Me.Controls.Add(Me.ToolStripContainer_Main)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip_Main
        Me.MinimumSize = New System.Drawing.Size(947, 663)
        Me.Name = "_Form_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PririRo原神脚本授权系统"
        Me.ToolStripContainer_Main.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer_Main.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer_Main.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer_Main.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer_Main.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer_Main.ResumeLayout(False)
        Me.ToolStripContainer_Main.PerformLayout()
        Me.StatusStrip_Main.ResumeLayout(False)
        Me.StatusStrip_Main.PerformLayout()
        Me.TableLayoutPanel_Main.ResumeLayout(False)
        Me.GroupBox_Script.ResumeLayout(False)
        Me.TableLayoutPanel_Script.ResumeLayout(False)
        Me.GroupBox_Select.ResumeLayout(False)
        Me.TableLayoutPanel_Select.ResumeLayout(False)
        Me.TableLayoutPanel_Select.PerformLayout()
        CType(Me.DataGridView_Select, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Log.ResumeLayout(False)
        Me.MenuStrip_Main.ResumeLayout(False)
        Me.MenuStrip_Main.PerformLayout()
        Me.ContextMenuStrip_NotifyIcon.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer_Main As System.Windows.Forms.ToolStripContainer
    Friend WithEvents TableLayoutPanel_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox_Script As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel_Script As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ListBox_Script As System.Windows.Forms.ListBox
    Friend WithEvents Button_Script_New As System.Windows.Forms.Button
    Friend WithEvents Button_Script_Edit As System.Windows.Forms.Button
    Friend WithEvents Button_Script_Del As System.Windows.Forms.Button
    Friend WithEvents Button_Script_Update As System.Windows.Forms.Button
    Friend WithEvents Button_Script_NewAuth As System.Windows.Forms.Button
    Friend WithEvents GroupBox_Select As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel_Select As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ComboBox_Select_Tables As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView_Select As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox_Select_Col As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_Select As System.Windows.Forms.TextBox
    Friend WithEvents Button_Select As System.Windows.Forms.Button
    Friend WithEvents GroupBox_Log As System.Windows.Forms.GroupBox
    Friend WithEvents StatusStrip_Main As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel_SeverIP As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel_QQGroup As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel_OfficialWeb As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip_Main As System.Windows.Forms.MenuStrip
    Friend WithEvents RichTextBox_Log As System.Windows.Forms.RichTextBox
    Friend WithEvents Button_Script_QD As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem_软件 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 配置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 帮助ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 使用介绍ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 关于ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button_Save As System.Windows.Forms.Button
    Friend WithEvents Label_Select_DisplayLog As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 批量授权ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 批量追加授权ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon_Main As System.Windows.Forms.NotifyIcon
    Friend WithEvents 批量清理授权码ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip_NotifyIcon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem_Show_Hide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem

End Class
