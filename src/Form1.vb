' Declares the main window's state: string-valued settings such as the SMTP fields, a
' per-processor array of performance counters, a late-bound WMI connection, kernel32 entry points
' that fill caller-supplied buffers and structures, and the designer's WithEvents controls. Field
' initializers, including the WMI binding, run before the constructor calls InitializeComponent,
' so they exist before any control does. Dispose releases the designer's component container.
Imports System.IO.FileSystemWatcher
Imports System.IO
Imports Microsoft.Win32
Imports System
Imports System.Text
Imports System.Management
Imports JMAIL
Imports System.Diagnostics
Imports Sunisoft.IrisSkin
Imports System.ComponentModel
Imports System.Threading
Imports System.ServiceProcess
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public 过虑列表 As String
    Public 过虑列表no As String
    Dim 标识 As Integer = 0
    Dim path As String
    Dim 监控目录列表 As String = ""
    Public 新建 As Boolean
    Public 编辑 As Boolean
    Public 删除 As Boolean
    Public 重命名 As Boolean
    Private 网卡号 As String = ""
    Private 最小化 As Boolean
    Private 路径 As String = ""
    ''' <summary>
    ''' Untyped list paired with a separate counter; nothing here ties 监控数组数量 to 监控数组.Count, so code
    ''' that adds or removes items has to update both.
    ''' </summary>
    Private 监控数组 As New ArrayList()
    Private 监控数组数量 As Integer = 0
    Public smtpurl As String = ""
    ''' <summary>
    ''' Kept as a string, so it must be parsed before use as a port number; 25 is the standard SMTP
    ''' port.
    ''' </summary>
    Public smtpPort As String = "25"
    Public mailuser As String = ""
    Public mailpass As String = ""
    Public 收件人 As String = ""
    Public 邮件状态 As String = ""
    Public 邮件每隔 As String = ""
    Public 邮件时 As String = ""
    Public 邮件分 As String = ""
    Public 邮件方式 As String = ""

    Private 监控状态 As String = ""
    ''' <summary>
    ''' A string flag compared by text rather than a Boolean, starting at "no".
    ''' </summary>
    Public 注册 As String = "no"
    Public 特征码 As String = ""
    Public 特征码大小 As String = ""
    Public 特征码地址 As String = ""
    Public 木马监控后缀 As String = ""
    Public 密key As String = ""

    Private 软件标题 As String = ""

    Private httpurl As String = "www.site.example"
    Private 次数 As Integer = 0
    Private QQ号码 As String = ""
    Private 双击标识 As String = ""
    Private 监控数量 As Integer = 0
    ''' <summary>
    ''' The upper bound is ProcessorCount - 1, so there is one slot per logical processor: with 4
    ''' processors the indices run 0 to 3. Every slot starts as Nothing until a counter is assigned.
    ''' </summary>
    Private counters(System.Environment.ProcessorCount - 1) As System.Diagnostics.PerformanceCounter

    ''' <summary>
    ''' Bound during field initialization, ahead of the constructor body, so a failure to reach WMI
    ''' throws while the form is being constructed. Calls on it are late-bound and checked only at
    ''' run time.
    ''' </summary>
    Private objWMI As Object = GetObject("winmgmts:")
    Private 多核 As Integer = 0


    ''' <summary>
    ''' The native function writes at most count characters into the builder, so the builder's
    ''' capacity must be at least count. Declaring it as a Sub discards the returned length.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetWindowsDirectory")> _
    Public Shared Sub GetWindowsDirectory(ByVal WinDir As System.Text.StringBuilder, ByVal count As Integer)
    End Sub
    <DllImport("kernel32", EntryPoint:="GetSystemDirectory")> _
    Public Shared Sub GetSystemDirectory(ByVal SysDir As System.Text.StringBuilder, ByVal count As Integer)
    End Sub
    ''' <summary>
    ''' The structure is passed by reference and filled in place, so its layout must match the
    ''' native one for the fields read back to be correct.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetSystemInfo")> _
    Public Shared Sub GetSystemInfo(ByRef cpuinfo As CPU_INFO)
    End Sub
    <DllImport("kernel32", EntryPoint:="GlobalMemoryStatus")> _
    Public Shared Sub GlobalMemoryStatus(ByRef meminfo As MEMORY_INFO)
    End Sub
    ''' <summary>
    ''' GetSystemTime reports UTC, not local time.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetSystemTime")> _
    Public Shared Sub GetSystemTime(ByRef stinfo As SYSTEMTIME_INFO)
    End Sub
    Private MemInfo As MEMORY_INFO
    Private 内存 As System.Threading.Thread

    ''' <summary>
    ''' InitializeComponent creates the controls, so no control field can be used before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from a finalizer, so managed components are released only
        ' on an explicit Dispose, while the base class is always disposed.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these fields; assigning a new instance moves the
    ''' handlers to it.
    ''' </summary>
    Friend WithEvents 添加目录ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 开始监控ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 停止监控ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 监控设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 日志中心ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripStatusLabel监控状态 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so handlers may touch controls directly
    ''' but block the window while they run.
    ''' </summary>
    Friend WithEvents Timer发送邮件 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip监控目录 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer每天时间 As System.Windows.Forms.Timer
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents 雷达效果1 As System.Windows.Forms.PictureBox
    Friend WithEvents 雷达效果 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents 邮箱方式 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents WebBrowser2 As System.Windows.Forms.WebBrowser
    Friend WithEvents Button重启IIS As System.Windows.Forms.Button
    Friend WithEvents Button启动IIS As System.Windows.Forms.Button
    Friend WithEvents Button停止IIS As System.Windows.Forms.Button
    Friend WithEvents GroupBoxIIS管理 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox内存管理 As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar内存管理 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label内存管理 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxCPU管理 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelCPU管理 As System.Windows.Forms.Label
    Friend WithEvents ProgressBarCPU管理 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents 底部进度条 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents 底部进度条信息 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CheckBox木马特征 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox改名保护 As System.Windows.Forms.CheckBox
    Friend WithEvents Button直接关闭程序 As System.Windows.Forms.Button
    Friend WithEvents Timer定时检测版本 As System.Windows.Forms.Timer
    Friend WithEvents Timer木马特征 As System.Windows.Forms.Timer
    Friend WithEvents SkinEngine1 As Sunisoft.IrisSkin.SkinEngine
End Class
