' Shows CPU and memory load, saves the session log and quits, opens a found folder from the tray
' balloon, and relays timer and resize events. Button2 starts 内存管理a on a new thread, and that
' method marshals itself back to the UI thread before touching controls. Each run reads one CPU
' core's load through WMI and advances the shared core index 多核, then refills MemInfo through
' GlobalMemoryStatus. The exit button writes every ListView1 row to a per-day file before killing
' the process.
Imports System
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Threading
Imports System.IO
Imports System.IO.FileStream
Imports System.IO.MemoryStream
Imports System.Management
Imports System.Windows.Forms


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " 内存管理 "
    Structure SYSTEMTIME_INFO
        Dim wYear As UInt16
        Dim wMonth As UInt16
        Dim wDayOfWeek As UInt16
        Dim wDay As UInt16
        Dim wHour As UInt16
        Dim wMinute As UInt16
        Dim wSecond As UInt16
        Dim wMilliseconds As UInt16
    End Structure
    Structure CPU_INFO
        Dim dwOemId As UInt32
        Dim dwPageSize As UInt32
        Dim lpMinimumApplicationAddress As UInt32
        Dim lpMaximumApplicationAddress As UInt32
        Dim dwActiveProcessorMask As UInt32
        Dim dwNumberOfProcessors As UInt32
        Dim dwProcessorType As UInt32
        Dim dwAllocationGranularity As UInt32
        Dim dwProcessorLevel As UInt32
        Dim dwProcessorRevision As UInt32
    End Structure
    ''' <summary>
    ''' The field order matches the Win32 MEMORYSTATUS layout that GlobalMemoryStatus fills, so it
    ''' must not be reordered. All sizes are 32-bit byte counts.
    ''' </summary>
    Structure MEMORY_INFO
        Dim dwLength As UInt32
        Dim dwMemoryLoad As UInt32
        Dim dwTotalPhys As UInt32
        Dim dwAvailPhys As UInt32
        Dim dwTotalPageFile As UInt32
        Dim dwAvailPageFile As UInt32
        Dim dwTotalVirtual As UInt32
        Dim dwAvailVirtual As UInt32
    End Structure
    '内存管理界面
    Public Sub 内存管理a()
        ' Started on its own thread by Button2; the readings are shown from the UI thread.
        If Me.InvokeRequired Then Me.Invoke(New MethodInvoker(AddressOf 内存管理a)) : Exit Sub
        Try
            Dim utl As Integer = 0, num As Integer = 0
            Dim id As String = "Win32_Processor"
            Dim d_id As String = "CPU" & 多核    '第0核 CPU
            ' The instance is looked up by its object path, e.g. Win32_Processor.DeviceID="CPU1"
            ' when 多核 is 1. LoadPercentage is 0–100.
            utl = objWMI.InstancesOf(id)(id & ".DeviceID=""" & d_id & """").LoadPercentage()
            ' A reading of 0 leaves the bar at its previous value, though the label still shows 0.
            If utl > 0 Then ProgressBarCPU管理.Maximum = 100 : ProgressBarCPU管理.Value = utl
            LabelCPU管理.Text = "第" & 多核 + 1 & "核CPU" & "使用率：" & utl & " %"
            多核 = 多核 + 1
            ' Each call reads the next core and wraps at counters.Length. With 4 entries,
            ' successive calls show cores 1, 2, 3, 4, 1 and so on.
            If 多核 >= counters.Length Then 多核 = 0
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try
        Try
            MemInfo = Nothing
            GlobalMemoryStatus(MemInfo)
            Label内存管理.Text = MemInfo.dwMemoryLoad.ToString & "%的内存正在使用"
            ' Bytes are turned into MB and rounded by CInt. For example, 4294967295 bytes becomes
            ' 4095.999… and shows as 4096MB.
            Label内存管理.Text &= " 可用：" & CInt((MemInfo.dwAvailPhys / 1024 / 1024)) & "MB 总内存：" & CInt((MemInfo.dwTotalPhys / 1024 / 1024)) & "MB"
            ProgressBar内存管理.Maximum = 100
            ProgressBar内存管理.Value = CInt(MemInfo.dwMemoryLoad)

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        内存 = New System.Threading.Thread(AddressOf 内存管理a)
        内存.Start()
    End Sub
    ''' <summary>
    ''' The lists are cleared, today's log file gets the ListView1 rows, and the process is then
    ''' killed, so normal form-closing handlers never run.
    ''' </summary>
    Private Sub Button直接关闭程序_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button直接关闭程序.Click
        '•日志信息写入txt文件
        ListBox日志列表.Items.Clear()
        ListView日志.Items.Clear()
        Thread.Sleep(200)
        Dim myFile As FileInfo, sw As StreamWriter, i As Integer
        Dim isExists As Boolean, reader As String, write As StreamWriter
        ' There is one file per calendar day under the log folder, and that folder must already
        ' exist for CreateText to succeed.
        Dim file1 As String = Application.StartupPath & "\log\" & Format(Now, "yyyy-MM-dd") & ".txt"
        isExists = My.Computer.FileSystem.FileExists(file1)
        If Not isExists Then
            myFile = New FileInfo(file1)
            sw = myFile.CreateText()
            ' The header is written only when the day's file is new.
            sw.WriteLine("操作" & vbTab & "路径" & vbTab & "操作用户" & vbTab & "时间")
            For i = 0 To ListView1.Items.Count - 1
                ' Each row is "op◆<tab>path◆<tab>user◆<tab>time", the layout ListBox日志列表_Click reads; every item needs at
                ' least four columns.
                sw.WriteLine(String.Format("{0}{1}" & vbTab & "{2}{3}" & vbTab & "{4}{5}" & vbTab & "{6}", ListView1.Items(i).Text, "◆", ListView1.Items(i).SubItems(1).Text, "◆", ListView1.Items(i).SubItems(2).Text, "◆", ListView1.Items(i).SubItems(3).Text))
            Next
            sw.Close()
        Else
            ' Appending works by reading the old text and recreating the file with it first.
            ' WriteLine adds one more line break after the old text.
            reader = My.Computer.FileSystem.ReadAllText(file1)
            myFile = New FileInfo(file1)
            write = myFile.CreateText()
            write.WriteLine(reader)
            For i = 0 To ListView1.Items.Count - 1
                write.WriteLine(String.Format("{0}{1}" & vbTab & "{2}{3}" & vbTab & "{4}{5}" & vbTab & "{6}", ListView1.Items(i).Text, "◆", ListView1.Items(i).SubItems(1).Text, "◆", ListView1.Items(i).SubItems(2).Text, "◆", ListView1.Items(i).SubItems(3).Text))
            Next
            write.Close()
        End If
        ' Both writers are closed before this line so their buffered rows reach the disk before
        ' the process ends.
        Process.GetCurrentProcess.Kill()
    End Sub
    Private Sub NotifyIcon1_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.BalloonTipClicked
        '•通知气球栏被单击时打开查找到的路径
        Try
            ' 路径 is cleared after opening, so later clicks do nothing until a new path is set. A
            ' path with no slash gives an empty string, and the resulting error is swallowed.
            If 路径 <> "" And 双击标识 = "" Then
                ' Cut the path just after its last backslash or slash to get the folder, e.g. "D:\a\b.exe"
                ' gives "D:\a\".
                System.Diagnostics.Process.Start(Mid(路径, 1, Math.Max(InStrRev(路径, "\"), InStrRev(路径, "/"))))
                路径 = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
    Private Sub Timer定时检测版本_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer定时检测版本.Tick
        ' Each tick starts a separate thread, so 版本检测 never blocks the UI thread.
        Dim th2 As New System.Threading.Thread(AddressOf 版本检测)
        th2.Start()
    End Sub

    Private Sub Timer木马特征_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer木马特征.Tick
        ' The timer switches itself off on its first tick, so it fires once each time it is
        ' enabled.
        Timer木马特征.Enabled = False
    End Sub
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        窗口改变()
    End Sub

End Class
