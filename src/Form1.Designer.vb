Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE:  The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.雷达效果 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel监控状态 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.邮箱方式 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.gg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel硬盘号 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.底部进度条信息 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.底部进度条 = New System.Windows.Forms.ToolStripProgressBar()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button直接关闭程序 = New System.Windows.Forms.Button()
        Me.CheckBox改名保护 = New System.Windows.Forms.CheckBox()
        Me.CheckBox木马特征 = New System.Windows.Forms.CheckBox()
        Me.WebBrowser2 = New System.Windows.Forms.WebBrowser()
        Me.雷达效果1 = New System.Windows.Forms.PictureBox()
        Me.Button发送Email设置 = New System.Windows.Forms.Button()
        Me.版本 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader("download"), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader("folderclose"), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader("49.bmp"), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader("refresh"), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.删除选中ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.打开目录ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.iml = New System.Windows.Forms.ImageList(Me.components)
        Me.Button监控后缀 = New System.Windows.Forms.Button()
        Me.Button清空记录 = New System.Windows.Forms.Button()
        Me.Button停止监控 = New System.Windows.Forms.Button()
        Me.Button开始监控 = New System.Windows.Forms.Button()
        Me.CheckBox开机运行 = New System.Windows.Forms.CheckBox()
        Me.CheckBox包含子目录 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button清空目录 = New System.Windows.Forms.Button()
        Me.Button删除选中 = New System.Windows.Forms.Button()
        Me.ListBox监控目录 = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip监控目录 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button添加目录 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox日志列表 = New System.Windows.Forms.TextBox()
        Me.ListView日志 = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader("download"), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader("folderclose"), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader("49.bmp"), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader("refresh"), System.Windows.Forms.ColumnHeader)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ListBox日志列表 = New System.Windows.Forms.ListBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.QQ = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox反馈内容 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBoxCPU管理 = New System.Windows.Forms.GroupBox()
        Me.LabelCPU管理 = New System.Windows.Forms.Label()
        Me.ProgressBarCPU管理 = New System.Windows.Forms.ProgressBar()
        Me.GroupBox内存管理 = New System.Windows.Forms.GroupBox()
        Me.Label内存管理 = New System.Windows.Forms.Label()
        Me.ProgressBar内存管理 = New System.Windows.Forms.ProgressBar()
        Me.GroupBoxIIS管理 = New System.Windows.Forms.GroupBox()
        Me.Button重启IIS = New System.Windows.Forms.Button()
        Me.Button启动IIS = New System.Windows.Forms.Button()
        Me.Button停止IIS = New System.Windows.Forms.Button()
        Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.显示窗口ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.添加目录ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.开始监控ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.停止监控ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.监控设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.日志中心ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.关闭程序ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer发送邮件 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer每天时间 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer定时检测版本 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer木马特征 = New System.Windows.Forms.Timer(Me.components)
        Me.SkinEngine1 = New Sunisoft.IrisSkin.SkinEngine(CType(Me, System.ComponentModel.Component))
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.雷达效果1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip监控目录.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBoxCPU管理.SuspendLayout()
        Me.GroupBox内存管理.SuspendLayout()
        Me.GroupBoxIIS管理.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.雷达效果, Me.ToolStripStatusLabel监控状态, Me.邮箱方式, Me.ToolStripStatusLabel1, Me.gg, Me.ToolStripStatusLabel硬盘号, Me.底部进度条信息, Me.底部进度条})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 498)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(901, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        '雷达效果
        '
        Me.雷达效果.Image = CType(resources.GetObject("雷达效果.Image"), System.Drawing.Image)
        Me.雷达效果.Name = "雷达效果"
        Me.雷达效果.Size = New System.Drawing.Size(16, 17)
        Me.雷达效果.Visible = False
        '
        'ToolStripStatusLabel监控状态
        '
        Me.ToolStripStatusLabel监控状态.Name = "ToolStripStatusLabel监控状态"
        Me.ToolStripStatusLabel监控状态.Size = New System.Drawing.Size(31, 17)
        Me.ToolStripStatusLabel监控状态.Text = "状态"
        '
        '邮箱方式
        '
        Me.邮箱方式.Name = "邮箱方式"
        Me.邮箱方式.Size = New System.Drawing.Size(55, 17)
        Me.邮箱方式.Text = "邮箱方式"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(169, 17)
        Me.ToolStripStatusLabel1.Text = "程序编写:阿峰    QQ:12345678"
        '
        'gg
        '
        Me.gg.Name = "gg"
        Me.gg.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel硬盘号
        '
        Me.ToolStripStatusLabel硬盘号.Name = "ToolStripStatusLabel硬盘号"
        Me.ToolStripStatusLabel硬盘号.Size = New System.Drawing.Size(47, 17)
        Me.ToolStripStatusLabel硬盘号.Text = "硬盘号:"
        Me.ToolStripStatusLabel硬盘号.ToolTipText = "点击复制硬盘号"
        '
        '底部进度条信息
        '
        Me.底部进度条信息.Name = "底部进度条信息"
        Me.底部进度条信息.Size = New System.Drawing.Size(0, 17)
        Me.底部进度条信息.Visible = False
        '
        '底部进度条
        '
        Me.底部进度条.Name = "底部进度条"
        Me.底部进度条.Size = New System.Drawing.Size(100, 16)
        Me.底部进度条.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.ItemSize = New System.Drawing.Size(80, 20)
        Me.TabControl1.Location = New System.Drawing.Point(0, 1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(901, 494)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(893, 466)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "监控中心"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Button直接关闭程序)
        Me.GroupBox2.Controls.Add(Me.CheckBox改名保护)
        Me.GroupBox2.Controls.Add(Me.CheckBox木马特征)
        Me.GroupBox2.Controls.Add(Me.WebBrowser2)
        Me.GroupBox2.Controls.Add(Me.雷达效果1)
        Me.GroupBox2.Controls.Add(Me.Button发送Email设置)
        Me.GroupBox2.Controls.Add(Me.版本)
        Me.GroupBox2.Controls.Add(Me.ListView1)
        Me.GroupBox2.Controls.Add(Me.Button监控后缀)
        Me.GroupBox2.Controls.Add(Me.Button清空记录)
        Me.GroupBox2.Controls.Add(Me.Button停止监控)
        Me.GroupBox2.Controls.Add(Me.Button开始监控)
        Me.GroupBox2.Controls.Add(Me.CheckBox开机运行)
        Me.GroupBox2.Controls.Add(Me.CheckBox包含子目录)
        Me.GroupBox2.Location = New System.Drawing.Point(236, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(651, 457)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "监控实时情况"
        '
        'Button直接关闭程序
        '
        Me.Button直接关闭程序.Location = New System.Drawing.Point(518, 16)
        Me.Button直接关闭程序.Name = "Button直接关闭程序"
        Me.Button直接关闭程序.Size = New System.Drawing.Size(125, 23)
        Me.Button直接关闭程序.TabIndex = 17
        Me.Button直接关闭程序.Text = "直接关闭程序"
        Me.Button直接关闭程序.UseVisualStyleBackColor = True
        '
        'CheckBox改名保护
        '
        Me.CheckBox改名保护.AutoSize = True
        Me.CheckBox改名保护.Location = New System.Drawing.Point(394, 45)
        Me.CheckBox改名保护.Name = "CheckBox改名保护"
        Me.CheckBox改名保护.Size = New System.Drawing.Size(144, 16)
        Me.CheckBox改名保护.TabIndex = 16
        Me.CheckBox改名保护.Text = "发现木马特征改名保护"
        Me.ToolTip1.SetToolTip(Me.CheckBox改名保护, "如果发现包含特征码.将会更改后缀名")
        Me.CheckBox改名保护.UseVisualStyleBackColor = True
        '
        'CheckBox木马特征
        '
        Me.CheckBox木马特征.AutoSize = True
        Me.CheckBox木马特征.Location = New System.Drawing.Point(236, 45)
        Me.CheckBox木马特征.Name = "CheckBox木马特征"
        Me.CheckBox木马特征.Size = New System.Drawing.Size(144, 16)
        Me.CheckBox木马特征.TabIndex = 15
        Me.CheckBox木马特征.Text = "发现木马特征发送邮件"
        Me.ToolTip1.SetToolTip(Me.CheckBox木马特征, "功能很简单.只要发现有木马特征的常用web文件.马上发送邮件通知我.")
        Me.CheckBox木马特征.UseVisualStyleBackColor = True
        '
        'WebBrowser2
        '
        Me.WebBrowser2.Location = New System.Drawing.Point(579, 409)
        Me.WebBrowser2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser2.Name = "WebBrowser2"
        Me.WebBrowser2.Size = New System.Drawing.Size(55, 40)
        Me.WebBrowser2.TabIndex = 14
        Me.WebBrowser2.Visible = False
        '
        '雷达效果1
        '
        Me.雷达效果1.Image = CType(resources.GetObject("雷达效果1.Image"), System.Drawing.Image)
        Me.雷达效果1.Location = New System.Drawing.Point(7, 16)
        Me.雷达效果1.Name = "雷达效果1"
        Me.雷达效果1.Size = New System.Drawing.Size(25, 25)
        Me.雷达效果1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.雷达效果1.TabIndex = 2
        Me.雷达效果1.TabStop = False
        Me.雷达效果1.Visible = False
        '
        'Button发送Email设置
        '
        Me.Button发送Email设置.Location = New System.Drawing.Point(391, 16)
        Me.Button发送Email设置.Name = "Button发送Email设置"
        Me.Button发送Email设置.Size = New System.Drawing.Size(119, 23)
        Me.Button发送Email设置.TabIndex = 13
        Me.Button发送Email设置.Text = "发送Email设置"
        Me.Button发送Email设置.UseVisualStyleBackColor = True
        '
        '版本
        '
        Me.版本.AutoSize = True
        Me.版本.Location = New System.Drawing.Point(198, 0)
        Me.版本.Name = "版本"
        Me.版本.Size = New System.Drawing.Size(23, 12)
        Me.版本.TabIndex = 12
        Me.版本.Text = "3.2"
        Me.版本.Visible = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(7, 67)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(638, 384)
        Me.ListView1.SmallImageList = Me.iml
        Me.ListView1.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.ListView1, "按右键可以删除选中记录")
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "操作"
        Me.ColumnHeader1.Width = 67
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "路径"
        Me.ColumnHeader2.Width = 345
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "操作用户"
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "时间"
        Me.ColumnHeader4.Width = 120
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.删除选中ToolStripMenuItem, Me.ToolStripMenuItem1, Me.打开目录ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(123, 54)
        '
        '删除选中ToolStripMenuItem
        '
        Me.删除选中ToolStripMenuItem.Name = "删除选中ToolStripMenuItem"
        Me.删除选中ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.删除选中ToolStripMenuItem.Text = "删除选中"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(119, 6)
        '
        '打开目录ToolStripMenuItem
        '
        Me.打开目录ToolStripMenuItem.Name = "打开目录ToolStripMenuItem"
        Me.打开目录ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.打开目录ToolStripMenuItem.Text = "打开目录"
        Me.打开目录ToolStripMenuItem.ToolTipText = "打开选中目录"
        '
        'iml
        '
        Me.iml.ImageStream = CType(resources.GetObject("iml.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iml.TransparentColor = System.Drawing.Color.Transparent
        Me.iml.Images.SetKeyName(0, "netcomputer1")
        Me.iml.Images.SetKeyName(1, "download")
        Me.iml.Images.SetKeyName(2, "refresh")
        Me.iml.Images.SetKeyName(3, "copy")
        Me.iml.Images.SetKeyName(4, "ie")
        Me.iml.Images.SetKeyName(5, "save")
        Me.iml.Images.SetKeyName(6, "screen")
        Me.iml.Images.SetKeyName(7, "plus")
        Me.iml.Images.SetKeyName(8, "light")
        Me.iml.Images.SetKeyName(9, "49.bmp")
        Me.iml.Images.SetKeyName(10, "edit")
        Me.iml.Images.SetKeyName(11, "folderclose")
        Me.iml.Images.SetKeyName(12, "foldergray")
        Me.iml.Images.SetKeyName(13, "folderopen")
        Me.iml.Images.SetKeyName(14, "folderupload")
        Me.iml.Images.SetKeyName(15, "efile")
        Me.iml.Images.SetKeyName(16, "cdrom")
        Me.iml.Images.SetKeyName(17, "netcomp")
        Me.iml.Images.SetKeyName(18, "drive")
        Me.iml.Images.SetKeyName(19, "RemDrive")
        Me.iml.Images.SetKeyName(20, "netfile")
        Me.iml.Images.SetKeyName(21, "28.ico")
        Me.iml.Images.SetKeyName(22, "netcomputer")
        Me.iml.Images.SetKeyName(23, "file1")
        Me.iml.Images.SetKeyName(24, "mycomputer")
        Me.iml.Images.SetKeyName(25, "U")
        Me.iml.Images.SetKeyName(26, "regstring")
        Me.iml.Images.SetKeyName(27, "regbinary")
        Me.iml.Images.SetKeyName(28, "process1")
        Me.iml.Images.SetKeyName(29, "Process")
        Me.iml.Images.SetKeyName(30, "Computer.ico")
        Me.iml.Images.SetKeyName(31, "Connected.bmp")
        Me.iml.Images.SetKeyName(32, "DisConnected1.bmp")
        Me.iml.Images.SetKeyName(33, "GRP.bmp")
        Me.iml.Images.SetKeyName(34, "ConnectedState.bmp")
        '
        'Button监控后缀
        '
        Me.Button监控后缀.Location = New System.Drawing.Point(302, 16)
        Me.Button监控后缀.Name = "Button监控后缀"
        Me.Button监控后缀.Size = New System.Drawing.Size(81, 23)
        Me.Button监控后缀.TabIndex = 5
        Me.Button监控后缀.Text = "监控设置"
        Me.Button监控后缀.UseVisualStyleBackColor = True
        '
        'Button清空记录
        '
        Me.Button清空记录.Location = New System.Drawing.Point(219, 16)
        Me.Button清空记录.Name = "Button清空记录"
        Me.Button清空记录.Size = New System.Drawing.Size(75, 23)
        Me.Button清空记录.TabIndex = 4
        Me.Button清空记录.Text = "清空记录"
        Me.Button清空记录.UseVisualStyleBackColor = True
        '
        'Button停止监控
        '
        Me.Button停止监控.Enabled = False
        Me.Button停止监控.Location = New System.Drawing.Point(136, 16)
        Me.Button停止监控.Name = "Button停止监控"
        Me.Button停止监控.Size = New System.Drawing.Size(75, 23)
        Me.Button停止监控.TabIndex = 3
        Me.Button停止监控.Text = "停止监控"
        Me.Button停止监控.UseVisualStyleBackColor = True
        '
        'Button开始监控
        '
        Me.Button开始监控.Location = New System.Drawing.Point(53, 16)
        Me.Button开始监控.Name = "Button开始监控"
        Me.Button开始监控.Size = New System.Drawing.Size(75, 23)
        Me.Button开始监控.TabIndex = 2
        Me.Button开始监控.Text = "开始监控"
        Me.Button开始监控.UseVisualStyleBackColor = True
        '
        'CheckBox开机运行
        '
        Me.CheckBox开机运行.AutoSize = True
        Me.CheckBox开机运行.Location = New System.Drawing.Point(150, 45)
        Me.CheckBox开机运行.Name = "CheckBox开机运行"
        Me.CheckBox开机运行.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox开机运行.TabIndex = 1
        Me.CheckBox开机运行.Text = "开机运行"
        Me.CheckBox开机运行.UseVisualStyleBackColor = True
        '
        'CheckBox包含子目录
        '
        Me.CheckBox包含子目录.AutoSize = True
        Me.CheckBox包含子目录.Location = New System.Drawing.Point(52, 45)
        Me.CheckBox包含子目录.Name = "CheckBox包含子目录"
        Me.CheckBox包含子目录.Size = New System.Drawing.Size(84, 16)
        Me.CheckBox包含子目录.TabIndex = 0
        Me.CheckBox包含子目录.Text = "包含子目录"
        Me.CheckBox包含子目录.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Button清空目录)
        Me.GroupBox1.Controls.Add(Me.Button删除选中)
        Me.GroupBox1.Controls.Add(Me.ListBox监控目录)
        Me.GroupBox1.Controls.Add(Me.Button添加目录)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(222, 457)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "监控目录"
        '
        'Button清空目录
        '
        Me.Button清空目录.Location = New System.Drawing.Point(148, 20)
        Me.Button清空目录.Name = "Button清空目录"
        Me.Button清空目录.Size = New System.Drawing.Size(68, 23)
        Me.Button清空目录.TabIndex = 3
        Me.Button清空目录.Text = "清空目录"
        Me.Button清空目录.UseVisualStyleBackColor = True
        '
        'Button删除选中
        '
        Me.Button删除选中.Location = New System.Drawing.Point(77, 20)
        Me.Button删除选中.Name = "Button删除选中"
        Me.Button删除选中.Size = New System.Drawing.Size(68, 23)
        Me.Button删除选中.TabIndex = 2
        Me.Button删除选中.Text = "删除选中"
        Me.Button删除选中.UseVisualStyleBackColor = True
        '
        'ListBox监控目录
        '
        Me.ListBox监控目录.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox监控目录.ContextMenuStrip = Me.ContextMenuStrip监控目录
        Me.ListBox监控目录.FormattingEnabled = True
        Me.ListBox监控目录.HorizontalScrollbar = True
        Me.ListBox监控目录.ItemHeight = 12
        Me.ListBox监控目录.Location = New System.Drawing.Point(6, 49)
        Me.ListBox监控目录.Name = "ListBox监控目录"
        Me.ListBox监控目录.ScrollAlwaysVisible = True
        Me.ListBox监控目录.Size = New System.Drawing.Size(210, 400)
        Me.ListBox监控目录.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ListBox监控目录, "双击添加目录")
        '
        'ContextMenuStrip监控目录
        '
        Me.ContextMenuStrip监控目录.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.ContextMenuStrip监控目录.Name = "ContextMenuStrip监控目录"
        Me.ContextMenuStrip监控目录.Size = New System.Drawing.Size(123, 48)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(122, 22)
        Me.ToolStripMenuItem4.Text = "删除选中"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(122, 22)
        Me.ToolStripMenuItem5.Text = "清空目录"
        '
        'Button添加目录
        '
        Me.Button添加目录.Location = New System.Drawing.Point(6, 20)
        Me.Button添加目录.Name = "Button添加目录"
        Me.Button添加目录.Size = New System.Drawing.Size(68, 23)
        Me.Button添加目录.TabIndex = 0
        Me.Button添加目录.Text = "添加目录"
        Me.Button添加目录.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(893, 466)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "日志中心"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.TextBox日志列表)
        Me.GroupBox4.Controls.Add(Me.ListView日志)
        Me.GroupBox4.Location = New System.Drawing.Point(236, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(653, 457)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "日志详细"
        '
        'TextBox日志列表
        '
        Me.TextBox日志列表.Location = New System.Drawing.Point(6, 43)
        Me.TextBox日志列表.Multiline = True
        Me.TextBox日志列表.Name = "TextBox日志列表"
        Me.TextBox日志列表.Size = New System.Drawing.Size(100, 21)
        Me.TextBox日志列表.TabIndex = 13
        Me.TextBox日志列表.Visible = False
        '
        'ListView日志
        '
        Me.ListView日志.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView日志.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.ListView日志.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView日志.FullRowSelect = True
        Me.ListView日志.GridLines = True
        Me.ListView日志.Location = New System.Drawing.Point(3, 17)
        Me.ListView日志.Name = "ListView日志"
        Me.ListView日志.Size = New System.Drawing.Size(647, 437)
        Me.ListView日志.SmallImageList = Me.iml
        Me.ListView日志.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ListView日志, "按右键可以删除选中记录")
        Me.ListView日志.UseCompatibleStateImageBehavior = False
        Me.ListView日志.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "操作"
        Me.ColumnHeader5.Width = 67
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "路径"
        Me.ColumnHeader6.Width = 325
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "操作用户"
        Me.ColumnHeader7.Width = 111
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "时间"
        Me.ColumnHeader8.Width = 130
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.ListBox日志列表)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(222, 457)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "日志列表"
        '
        'ListBox日志列表
        '
        Me.ListBox日志列表.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox日志列表.FormattingEnabled = True
        Me.ListBox日志列表.ItemHeight = 12
        Me.ListBox日志列表.Location = New System.Drawing.Point(6, 20)
        Me.ListBox日志列表.Name = "ListBox日志列表"
        Me.ListBox日志列表.Size = New System.Drawing.Size(210, 424)
        Me.ListBox日志列表.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.QQ)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.TextBox反馈内容)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.WebBrowser1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(893, 466)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "意见建议反馈"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(395, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(233, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "请留下你的QQ联系方式.方便作者与你沟通."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(246, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "QQ:"
        '
        'QQ
        '
        Me.QQ.Location = New System.Drawing.Point(275, 84)
        Me.QQ.MaxLength = 15
        Me.QQ.Name = "QQ"
        Me.QQ.Size = New System.Drawing.Size(114, 21)
        Me.QQ.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(181, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "联系方式:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(181, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "反馈内容:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(397, 356)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(150, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "==确定反馈=="
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox反馈内容
        '
        Me.TextBox反馈内容.Location = New System.Drawing.Point(248, 111)
        Me.TextBox反馈内容.MaxLength = 250
        Me.TextBox反馈内容.Multiline = True
        Me.TextBox反馈内容.Name = "TextBox反馈内容"
        Me.TextBox反馈内容.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox反馈内容.Size = New System.Drawing.Size(426, 230)
        Me.TextBox反馈内容.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.MaximumSize = New System.Drawing.Size(700, 150)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(50, 20, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(700, 150)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "说明: 软件可以帮助你实时了解服务器上的网站实时情况，比如哪个网站的源文件被修改，哪个网站的根目录被上传了木马，哪个网站被删除了文件等等，一目了然。是你管理web服务器的好帮手。要交流请联系QQ:1" & _
            "2345678 或有什么好建议或你需要什么功能，可以和作者沟通一下。谢谢！！！"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(751, 39)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(75, 66)
        Me.WebBrowser1.TabIndex = 0
        Me.WebBrowser1.Url = New System.Uri("", System.UriKind.Relative)
        Me.WebBrowser1.Visible = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Button2)
        Me.TabPage4.Controls.Add(Me.GroupBoxCPU管理)
        Me.TabPage4.Controls.Add(Me.GroupBox内存管理)
        Me.TabPage4.Controls.Add(Me.GroupBoxIIS管理)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(893, 466)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "其它常用工具"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(347, 9)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 64)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "点击获取" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "内存及CPU"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBoxCPU管理
        '
        Me.GroupBoxCPU管理.Controls.Add(Me.LabelCPU管理)
        Me.GroupBoxCPU管理.Controls.Add(Me.ProgressBarCPU管理)
        Me.GroupBoxCPU管理.Location = New System.Drawing.Point(660, 3)
        Me.GroupBoxCPU管理.Name = "GroupBoxCPU管理"
        Me.GroupBoxCPU管理.Size = New System.Drawing.Size(225, 70)
        Me.GroupBoxCPU管理.TabIndex = 5
        Me.GroupBoxCPU管理.TabStop = False
        Me.GroupBoxCPU管理.Text = "CPU管理"
        '
        'LabelCPU管理
        '
        Me.LabelCPU管理.AutoSize = True
        Me.LabelCPU管理.Location = New System.Drawing.Point(6, 49)
        Me.LabelCPU管理.Name = "LabelCPU管理"
        Me.LabelCPU管理.Size = New System.Drawing.Size(77, 12)
        Me.LabelCPU管理.TabIndex = 1
        Me.LabelCPU管理.Text = "当前CPU管理:"
        '
        'ProgressBarCPU管理
        '
        Me.ProgressBarCPU管理.Location = New System.Drawing.Point(6, 20)
        Me.ProgressBarCPU管理.Name = "ProgressBarCPU管理"
        Me.ProgressBarCPU管理.Size = New System.Drawing.Size(213, 23)
        Me.ProgressBarCPU管理.TabIndex = 0
        '
        'GroupBox内存管理
        '
        Me.GroupBox内存管理.Controls.Add(Me.Label内存管理)
        Me.GroupBox内存管理.Controls.Add(Me.ProgressBar内存管理)
        Me.GroupBox内存管理.Location = New System.Drawing.Point(425, 3)
        Me.GroupBox内存管理.Name = "GroupBox内存管理"
        Me.GroupBox内存管理.Size = New System.Drawing.Size(229, 70)
        Me.GroupBox内存管理.TabIndex = 4
        Me.GroupBox内存管理.TabStop = False
        Me.GroupBox内存管理.Text = "内存管理"
        '
        'Label内存管理
        '
        Me.Label内存管理.AutoSize = True
        Me.Label内存管理.Location = New System.Drawing.Point(6, 49)
        Me.Label内存管理.Name = "Label内存管理"
        Me.Label内存管理.Size = New System.Drawing.Size(59, 12)
        Me.Label内存管理.TabIndex = 1
        Me.Label内存管理.Text = "当前内存:"
        '
        'ProgressBar内存管理
        '
        Me.ProgressBar内存管理.Location = New System.Drawing.Point(6, 20)
        Me.ProgressBar内存管理.Name = "ProgressBar内存管理"
        Me.ProgressBar内存管理.Size = New System.Drawing.Size(212, 23)
        Me.ProgressBar内存管理.TabIndex = 0
        '
        'GroupBoxIIS管理
        '
        Me.GroupBoxIIS管理.Controls.Add(Me.Button重启IIS)
        Me.GroupBoxIIS管理.Controls.Add(Me.Button启动IIS)
        Me.GroupBoxIIS管理.Controls.Add(Me.Button停止IIS)
        Me.GroupBoxIIS管理.Location = New System.Drawing.Point(8, 3)
        Me.GroupBoxIIS管理.Name = "GroupBoxIIS管理"
        Me.GroupBoxIIS管理.Size = New System.Drawing.Size(333, 455)
        Me.GroupBoxIIS管理.TabIndex = 3
        Me.GroupBoxIIS管理.TabStop = False
        Me.GroupBoxIIS管理.Text = "IIS管理"
        '
        'Button重启IIS
        '
        Me.Button重启IIS.Location = New System.Drawing.Point(6, 20)
        Me.Button重启IIS.Name = "Button重启IIS"
        Me.Button重启IIS.Size = New System.Drawing.Size(90, 26)
        Me.Button重启IIS.TabIndex = 0
        Me.Button重启IIS.Text = "重启IIS"
        Me.Button重启IIS.UseVisualStyleBackColor = True
        '
        'Button启动IIS
        '
        Me.Button启动IIS.Location = New System.Drawing.Point(198, 20)
        Me.Button启动IIS.Name = "Button启动IIS"
        Me.Button启动IIS.Size = New System.Drawing.Size(78, 26)
        Me.Button启动IIS.TabIndex = 2
        Me.Button启动IIS.Text = "启动IIS"
        Me.Button启动IIS.UseVisualStyleBackColor = True
        '
        'Button停止IIS
        '
        Me.Button停止IIS.Location = New System.Drawing.Point(102, 20)
        Me.Button停止IIS.Name = "Button停止IIS"
        Me.Button停止IIS.Size = New System.Drawing.Size(90, 26)
        Me.Button停止IIS.TabIndex = 1
        Me.Button停止IIS.Text = "停止IIS"
        Me.Button停止IIS.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 1000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.UseAnimation = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "阿峰服务器监控器,请点击右键进行操作."
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.显示窗口ToolStripMenuItem, Me.添加目录ToolStripMenuItem, Me.开始监控ToolStripMenuItem, Me.停止监控ToolStripMenuItem, Me.ToolStripMenuItem3, Me.监控设置ToolStripMenuItem, Me.日志中心ToolStripMenuItem, Me.ToolStripMenuItem2, Me.关闭程序ToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(123, 170)
        '
        '显示窗口ToolStripMenuItem
        '
        Me.显示窗口ToolStripMenuItem.Image = CType(resources.GetObject("显示窗口ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.显示窗口ToolStripMenuItem.Name = "显示窗口ToolStripMenuItem"
        Me.显示窗口ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.显示窗口ToolStripMenuItem.Text = "显示窗口"
        '
        '添加目录ToolStripMenuItem
        '
        Me.添加目录ToolStripMenuItem.Image = CType(resources.GetObject("添加目录ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.添加目录ToolStripMenuItem.Name = "添加目录ToolStripMenuItem"
        Me.添加目录ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.添加目录ToolStripMenuItem.Text = "添加目录"
        Me.添加目录ToolStripMenuItem.ToolTipText = "添加你要监控的目录"
        '
        '开始监控ToolStripMenuItem
        '
        Me.开始监控ToolStripMenuItem.Image = CType(resources.GetObject("开始监控ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.开始监控ToolStripMenuItem.Name = "开始监控ToolStripMenuItem"
        Me.开始监控ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.开始监控ToolStripMenuItem.Text = "开始监控"
        '
        '停止监控ToolStripMenuItem
        '
        Me.停止监控ToolStripMenuItem.Enabled = False
        Me.停止监控ToolStripMenuItem.Image = CType(resources.GetObject("停止监控ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.停止监控ToolStripMenuItem.Name = "停止监控ToolStripMenuItem"
        Me.停止监控ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.停止监控ToolStripMenuItem.Text = "停止监控"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(119, 6)
        '
        '监控设置ToolStripMenuItem
        '
        Me.监控设置ToolStripMenuItem.Image = CType(resources.GetObject("监控设置ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.监控设置ToolStripMenuItem.Name = "监控设置ToolStripMenuItem"
        Me.监控设置ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.监控设置ToolStripMenuItem.Text = "监控设置"
        '
        '日志中心ToolStripMenuItem
        '
        Me.日志中心ToolStripMenuItem.Image = CType(resources.GetObject("日志中心ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.日志中心ToolStripMenuItem.Name = "日志中心ToolStripMenuItem"
        Me.日志中心ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.日志中心ToolStripMenuItem.Text = "日志中心"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(119, 6)
        '
        '关闭程序ToolStripMenuItem
        '
        Me.关闭程序ToolStripMenuItem.Image = CType(resources.GetObject("关闭程序ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.关闭程序ToolStripMenuItem.Name = "关闭程序ToolStripMenuItem"
        Me.关闭程序ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.关闭程序ToolStripMenuItem.Text = "关闭程序"
        '
        'Timer发送邮件
        '
        Me.Timer发送邮件.Interval = 1000
        '
        'Timer每天时间
        '
        Me.Timer每天时间.Interval = 6000
        '
        'Timer木马特征
        '
        Me.Timer木马特征.Interval = 600000
        '
        'SkinEngine1
        '
        Me.SkinEngine1.SerialNumber = ""
        Me.SkinEngine1.SkinFile = "F:\APTECH北大青鸟ASP.NET\ssk皮肤+制作工具\ssk皮肤+制作工具\ssk皮肤(90)\material\IrisSkin_Skins\Deep\DeepCyan.ssk"
        Me.SkinEngine1.SkinStreamMain = CType(resources.GetObject("SkinEngine1.SkinStreamMain"), System.IO.Stream)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(901, 520)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "阿峰服务器监控器 v3.2"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.雷达效果1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ContextMenuStrip监控目录.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBoxCPU管理.ResumeLayout(False)
        Me.GroupBoxCPU管理.PerformLayout()
        Me.GroupBox内存管理.ResumeLayout(False)
        Me.GroupBox内存管理.PerformLayout()
        Me.GroupBoxIIS管理.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
