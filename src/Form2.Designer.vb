<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox后缀 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox排除 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CheckBox新建 = New System.Windows.Forms.CheckBox
        Me.CheckBox编辑 = New System.Windows.Forms.CheckBox
        Me.CheckBox重命名 = New System.Windows.Forms.CheckBox
        Me.CheckBox删除 = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextBox后缀)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBox排除)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.CheckBox新建)
        Me.GroupBox1.Controls.Add(Me.CheckBox编辑)
        Me.GroupBox1.Controls.Add(Me.CheckBox重命名)
        Me.GroupBox1.Controls.Add(Me.CheckBox删除)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(422, 220)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "监控设置"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "监控的后缀(用|分隔,为空则监控全部):"
        '
        'TextBox后缀
        '
        Me.TextBox后缀.Location = New System.Drawing.Point(16, 42)
        Me.TextBox后缀.Name = "TextBox后缀"
        Me.TextBox后缀.Size = New System.Drawing.Size(390, 21)
        Me.TextBox后缀.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(221, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "不监控的路径(用|分隔):"
        '
        'TextBox排除
        '
        Me.TextBox排除.Location = New System.Drawing.Point(16, 92)
        Me.TextBox排除.Name = "TextBox排除"
        Me.TextBox排除.Size = New System.Drawing.Size(390, 21)
        Me.TextBox排除.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "监控类型:"
        '
        'CheckBox新建
        '
        Me.CheckBox新建.AutoSize = True
        Me.CheckBox新建.Location = New System.Drawing.Point(79, 127)
        Me.CheckBox新建.Name = "CheckBox新建"
        Me.CheckBox新建.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox新建.TabIndex = 5
        Me.CheckBox新建.Text = "新建"
        '
        'CheckBox编辑
        '
        Me.CheckBox编辑.AutoSize = True
        Me.CheckBox编辑.Location = New System.Drawing.Point(149, 127)
        Me.CheckBox编辑.Name = "CheckBox编辑"
        Me.CheckBox编辑.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox编辑.TabIndex = 6
        Me.CheckBox编辑.Text = "修改"
        '
        'CheckBox重命名
        '
        Me.CheckBox重命名.AutoSize = True
        Me.CheckBox重命名.Location = New System.Drawing.Point(219, 127)
        Me.CheckBox重命名.Name = "CheckBox重命名"
        Me.CheckBox重命名.Size = New System.Drawing.Size(60, 16)
        Me.CheckBox重命名.TabIndex = 7
        Me.CheckBox重命名.Text = "重命名"
        '
        'CheckBox删除
        '
        Me.CheckBox删除.AutoSize = True
        Me.CheckBox删除.Location = New System.Drawing.Point(301, 127)
        Me.CheckBox删除.Name = "CheckBox删除"
        Me.CheckBox删除.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox删除.TabIndex = 8
        Me.CheckBox删除.Text = "删除"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(137, 164)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(146, 40)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "==保存返回=="
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(445, 244)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "剑儿服务器监控器-监控设置"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox后缀 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox排除 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox新建 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox编辑 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox重命名 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox删除 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
