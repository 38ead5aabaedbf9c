Imports System.IO
Imports System.Management
Imports jmail
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a rename event. If the new name's extension matches the trojan-check list, the
    ''' content is scanned, and a hit produces an alarm row instead of the rename log. Otherwise the
    ''' rename is logged as "更名" with "old → new" when the path passes the exclusion and include
    ''' filters. Every logging path enables Timer1 and sets 标识 to 1, which 修改文件 reads to skip the
    ''' next change event.
    ''' </summary>
    Public Sub 更名文件(ByVal source As Object, ByVal e As System.IO.RenamedEventArgs)
        Try
            Dim 后缀数组(), 排除数组() As Object
            Dim 文件路径, 内容 As String
            Dim 排除标识 As Integer
            Dim a, b, c As Integer
            Dim 检查木马特征类型 As String
            排除标识 = 0
            文件路径 = e.FullPath.ToString
            内容 = ""
            Try
                Dim 获取后缀 As String = ""
                Dim 文件内容 As String = ""
                获取后缀 = System.IO.Path.GetExtension(文件路径)
                检查木马特征类型 = ""
                ' The test below passes when the extension contains an entry anywhere. With
                ' entries ".asp|.php", a file ending ".aspx" is scanned because ".aspx" contains
                ' ".asp". Empty entries, such as the one after a trailing "|", are skipped.
                Dim 木马监控后缀安分隔符分隔() As String = 木马监控后缀.Split("|")
                For a = 0 To 木马监控后缀安分隔符分隔.Length - 1
                    If 获取后缀.LastIndexOf(木马监控后缀安分隔符分隔(a).ToString) >= 0 And 木马监控后缀安分隔符分隔(a).ToString <> "" Then
                        检查木马特征类型 = "是"
                        Exit For
                    End If
                Next
                If 检查木马特征类型 = "是" Then
                    Dim 次数 As Integer = 0
                    ' Checks every 2 seconds while the file is held. After 61 waits (about 122
                    ' seconds) it stops waiting and reads anyway, so a file still locked makes the
                    ' read throw into the inner Catch.
                    While IsFileInUse(文件路径)
                        Threading.Thread.Sleep(2000)
                        次数 = 次数 + 1
                        If 次数 > 60 Then
                            Exit While
                        End If
                    End While
                    ' When no encoding is detected, the system default code page is used.
                    Dim enc As System.Text.Encoding = GetEncodingOfFile(文件路径)
                    If enc Is Nothing Then
                        enc = System.Text.Encoding.Default
                    End If
                    文件内容 = My.Computer.FileSystem.ReadAllText(文件路径, enc)
                    ' A non-empty result from chkcontent2 counts as a hit. The same call runs
                    ' again below to put the matched text into the balloon.
                    If Not chkcontent2(文件内容, 特征码).ToString = "" Then
                        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Error
                        NotifyIcon1.BalloonTipTitle = "剑儿服务器监控器提醒"
                        NotifyIcon1.BalloonTipText = "发现木马特征:  " & chkcontent2(文件内容, 特征码).ToString & vbCrLf & "路径: " & 文件路径
                        NotifyIcon1.ShowBalloonTip(2000)
                        内容 = "报警"
                        添加("", 文件路径, 内容)
                        ' The alarm row has an empty action and "报警" as its content.
                        Timer1.Enabled = True
                        标识 = 1
                        If CheckBox改名保护.Checked = True Then
                            ' The file is moved to its own name plus "保护改名", then year, hour,
                            ' minute, second and millisecond run together, then ".TXT". If the
                            ' move throws, the inner Catch shows it and the rename is then logged
                            ' as usual.
                            File.Move(文件路径, 文件路径 & "保护改名" & date.Now.Year & date.Now.Hour & date.Now.Minute & date.Now.Second & date.Now.Millisecond & ".TXT")
                            文件路径 = 文件路径 & "保护改名" & date.Now.Year & date.Now.Hour & date.Now.Minute & date.Now.Second & date.Now.Millisecond & ".TXT"
                        End If
                        ' A mail goes out only when signature mail is ticked, a recipient is set
                        ' and Timer木马特征 is off. Enabling the timer here means later hits send no
                        ' mail while it stays on. 发送邮件 runs on its own thread and mails the whole
                        ' ListView1 table.
                        If CheckBox木马特征.Checked = True And 收件人.ToString <> "" And Timer木马特征.Enabled = False Then
                            Dim a邮件 As New Thread(AddressOf 发送邮件)
                            a邮件.Start()
                            Timer木马特征.Enabled = True
                        End If
                        ' Leaving here skips the rename log, so a detected file yields only the
                        ' alarm row.
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                ' A scan error is shown but does not end the method; the filter steps below still
                ' run.
                MsgBox(ex.Message + vbCrLf + ex.StackTrace)
            End Try
            后缀数组 = 过虑列表.Split("|")
            排除数组 = 过虑列表no.Split("|")
            ' Exclusion runs first. An entry found in the full path after its first character ends
            ' the handler without logging; for example, noLB "\temp\" drops "D:\site\temp\a.asp".
            If 过虑列表no.ToString <> "" Then
                For c = 0 To 排除数组.Length - 1
                    If e.FullPath.ToString.LastIndexOf(排除数组(c).ToString) > 0 And 排除数组(c).ToString <> "" Then
                        排除标识 = 1
                        Exit Sub
                    End If
                Next
            End If
            If 排除标识 = 1 Then Exit Sub
            ' With an empty include list every remaining event is logged. Otherwise the path must
            ' contain an entry after its first character, and only the first match logs, so one
            ' event yields at most one row.
            If 过虑列表.ToString <> "" And 排除标识 = 0 Then
                For b = 0 To 后缀数组.Length - 1
                    If 后缀数组(b).ToString <> "" Then
                        If e.FullPath.ToString.LastIndexOf(后缀数组(b).ToString) > 0 Then

                            添加("更名", e.OldFullPath & " → " & e.FullPath.ToString, 内容)
                            Timer1.Enabled = True
                            标识 = 1
                            Exit For
                        End If
                    End If
                Next
            Else
                添加("更名", e.OldFullPath & " → " & e.FullPath.ToString, 内容)
                Timer1.Enabled = True
                标识 = 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a creation event with the same exclusion and include filters as a rename, but with
    ''' no content scan; the path is logged as "新增". The local 特征码 is empty, so the log call gets an
    ''' empty content field, not the form's signature list.
    ''' </summary>
    Public Sub 新建文件(ByVal source As Object, ByVal e As System.IO.FileSystemEventArgs)
        Try
            Dim 排除标识 As Integer = 0
            Dim 文件路径 As String = e.FullPath.ToString
            Dim 特征码 As String = ""
            Dim 后缀数组() As Object = 过虑列表.Split("|")
            Dim 排除数组() As Object = 过虑列表no.Split("|")
            Dim a, b As Integer
            If 过虑列表no.ToString <> "" Then
                For a = 0 To 排除数组.Length - 1
                    If e.FullPath.ToString.LastIndexOf(排除数组(a).ToString) > 0 And 排除数组(a).ToString <> "" Then
                        排除标识 = 1
                        Exit Sub
                    End If
                Next
            End If
            If 排除标识 = 1 Then Exit Sub
            If 过虑列表.ToString <> "" And 排除标识 = 0 Then
                For b = 0 To 后缀数组.Length - 1
                    If 后缀数组(b).ToString <> "" Then
                        If e.FullPath.ToString.LastIndexOf(后缀数组(b).ToString) > 0 Then
                            ' Paths under "\Recycled" or "\RECYCLER" are left out only in this
                            ' filtered branch. With an empty include list, the Else branch logs
                            ' them too.
                            If e.FullPath.ToString.LastIndexOf("\Recycled") > 0 Or e.FullPath.ToString.LastIndexOf("\RECYCLER") > 0 Then
                            Else
                                添加("新增", e.FullPath.ToString, 特征码)
                                Timer1.Enabled = True
                                标识 = 1
                                Exit For
                            End If
                        End If
                    End If
                Next
            Else
                添加("新增", e.FullPath.ToString, 特征码)
                Timer1.Enabled = True
                标识 = 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a change event. It runs the same scan and alarm as 更名文件, then logs the path with an
    ''' empty action when the filters pass. It proceeds only while 标识 is 0.
    ''' </summary>
    Public Sub 修改文件(ByVal source As Object, ByVal e As System.IO.FileSystemEventArgs)
        Dim 文件路径 As String = e.FullPath.ToString
        Dim 排除标识, a, b, c As Integer
        Try
            次数 = 次数 + 1
            If 次数 > 1 Then
                次数 = 0
                标识 = 0
            End If
            排除标识 = 0
            Dim 检查木马特征类型 As String
            If 标识 = 0 Then
                Dim 内容 As String = ""
                Try
                    Dim 获取后缀 As String = ""
                    Dim 文件内容 As String = ""
                    获取后缀 = System.IO.Path.GetExtension(文件路径)
                    检查木马特征类型 = ""
                    Dim 木马监控后缀安分隔符分隔() As String = 木马监控后缀.Split("|")
                    For a = 0 To 木马监控后缀安分隔符分隔.Length - 1
                        If 获取后缀.LastIndexOf(木马监控后缀安分隔符分隔(a).ToString) >= 0 And 木马监控后缀安分隔符分隔(a).ToString <> "" Then
                            检查木马特征类型 = "是"
                            Exit For
                        End If
                    Next
                    If 检查木马特征类型 = "是" Then
                        ' This local only counts lock waits and is separate from the form-level 次数
                        ' above.
                        Dim 次数 As Integer = 0
                        While IsFileInUse(文件路径)
                            Threading.Thread.Sleep(2000)
                            次数 = 次数 + 1
                            If 次数 > 60 Then
                                Exit While
                            End If
                        End While
                        Dim enc As System.Text.Encoding = GetEncodingOfFile(文件路径)
                        If enc Is Nothing Then
                            enc = System.Text.Encoding.Default
                        End If
                        文件内容 = My.Computer.FileSystem.ReadAllText(文件路径, enc)
                        If Not chkcontent2(文件内容, 特征码).ToString = "" Then
                            NotifyIcon1.BalloonTipIcon = ToolTipIcon.Error
                            NotifyIcon1.BalloonTipTitle = "剑儿服务器监控器提醒"
                            NotifyIcon1.BalloonTipText = "发现木马特征:  " & chkcontent2(文件内容, 特征码).ToString & vbCrLf & "路径: " & 文件路径
                            NotifyIcon1.ShowBalloonTip(2000)
                            内容 = "报警"
                            添加("", 文件路径, 内容)
                            Timer1.Enabled = True
                            标识 = 1
                            If CheckBox改名保护.Checked = True Then
                                File.Move(文件路径, 文件路径 & "保护改名" & date.Now.Year & date.Now.Hour & date.Now.Minute & date.Now.Second & date.Now.Millisecond & ".TXT")
                                文件路径 = 文件路径 & "保护改名" & date.Now.Year & date.Now.Hour & date.Now.Minute & date.Now.Second & date.Now.Millisecond & ".TXT"
                            End If
                            If CheckBox木马特征.Checked = True And 收件人.ToString <> "" And Timer木马特征.Enabled = False Then
                                Dim a邮件 As New Thread(AddressOf 发送邮件)
                                a邮件.Start()
                                Timer木马特征.Enabled = True
                            End If
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message + vbCrLf + ex.StackTrace)
                End Try
                Dim 后缀数组() As Object = 过虑列表.Split("|")
                Dim 排除数组() As Object = 过虑列表no.Split("|")
                If 过虑列表no.ToString <> "" Then
                    For b = 0 To 排除数组.Length - 1
                        If e.FullPath.ToString.LastIndexOf(排除数组(b).ToString) > 0 And 排除数组(b).ToString <> "" Then
                            排除标识 = 1
                            Exit Sub
                        End If
                    Next
                End If
                If 排除标识 = 1 Then Exit Sub
                If 过虑列表.ToString <> "" Then
                    For c = 0 To 后缀数组.Length - 1
                        If 后缀数组(c).ToString <> "" Then
                            If e.FullPath.ToString.LastIndexOf(后缀数组(c).ToString) > 0 Then

                                添加("", 文件路径, 内容)
                                Timer1.Enabled = True
                                标识 = 1
                                Exit Sub
                            End If
                        End If
                    Next
                Else
                    添加("", 文件路径, 内容)
                    Timer1.Enabled = True
                    标识 = 1
                End If
            Else
                ' Skipped events are neither scanned nor logged.
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Handles a deletion. The file is gone, so only the filters apply, and the path is logged as
    ''' "删除" with empty content.
    ''' </summary>
    Public Sub 删除文件(ByVal source As Object, ByVal e As System.IO.FileSystemEventArgs)
        Try
            Dim 后缀数组() As Object = 过虑列表.Split("|")
            Dim 排除数组() As Object = 过虑列表no.Split("|")
            Dim 排除标识, a, b As Integer
            排除标识 = 0
            If 过虑列表no.ToString <> "" Then
                For a = 0 To 排除数组.Length - 1
                    If e.FullPath.ToString.LastIndexOf(排除数组(a).ToString) > 0 And 排除数组(a).ToString <> "" Then
                        排除标识 = 1
                        Exit Sub
                    End If
                Next
            End If
            If 排除标识 = 1 Then Exit Sub
            If 过虑列表.ToString <> "" Then
                For b = 0 To 后缀数组.Length - 1
                    If 后缀数组(b).ToString <> "" Then
                        If e.FullPath.ToString.LastIndexOf(后缀数组(b).ToString) > 0 Then
                            Me.添加("删除", e.FullPath.ToString, "")
                            Timer1.Enabled = True
                            标识 = 1
                            Exit For
                        End If
                    End If
                Next
            Else
                Me.添加("删除", e.FullPath.ToString, "")
                Timer1.Enabled = True
                标识 = 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected directory. Matching watchers are disposed, the item is removed, and the
    ''' remaining items are written back to the ml key. With no selection, RemoveAt(-1) throws and
    ''' the Catch shows the message.
    ''' </summary>
    Private Sub Button删除选中_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button删除选中.Click
        Try
            Dim path1 As String = Me.ListBox监控目录.Text
            Dim a, b As Integer
            For a = 0 To 监控数组数量 - 1
                Dim c1 As Object = 监控数组(a)
                ' c1 is late-bound, so Path and dispose resolve at run time. Every entry up to
                ' 监控数组数量 is compared, so each watcher on that path is disposed.
                If c1.Path = path1 Then c1.dispose()
            Next
            Me.ListBox监控目录.Items.RemoveAt(Me.ListBox监控目录.SelectedIndex)
            监控目录列表 = ""
            ' Each item is followed by "|", so "C:\a" and "D:\b" give "C:\a|D:\b|". Form1_Load
            ' skips the blank entry after the last separator.
            For b = 0 To Me.ListBox监控目录.Items.Count - 1
                Dim str As String = Me.ListBox监控目录.Items(b).ToString
                监控目录列表 = 监控目录列表 & str & "|"
            Next
            WriteINI("Directory", "ml", "", path)
            WriteINI("Directory", "ml", 监控目录列表, path)
            ' An empty list leaves 开始监控 as the only enabled button of these four.
            If 监控目录列表 = "" Then
                Me.Button停止监控.Enabled = False
                Me.Button开始监控.Enabled = True
                Me.Button删除选中.Enabled = False
                Me.Button清空目录.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an ID for this machine. The MAC address, without colons, of each IP-enabled adapter
    ''' is stored in turn, so the last one wins. It then starts 版本检测 on its own thread and shows the
    ''' ID in the status bar.
    ''' </summary>
    Public Sub 读取网卡()
        Try
            Dim configName As String = "SELECT * FROM Win32_NetworkAdapterConfiguration"
            Dim MC As New ManagementObjectSearcher(configName)
            Dim MO As ManagementObject
            For Each MO In MC.Get
                If CBool(MO("IPEnabled")) Then
                    网卡号 = MO("MACAddress").ToString.Replace(":", "")
                End If
            Next
            ' Without an adapter address, the ID is read from sn.dat in the program folder. If
            ' that file is missing, the ID is made from "TELVETRA-" and the year, day, month,
            ' hour, minute and second run together without padding. It is then saved there so
            ' later starts reuse it.
            If 网卡号.ToString = "" Then
                Dim 路径 As String = Application.StartupPath & "\" & "sn.dat"
                If File.Exists(路径) = True Then
                    Dim f1 As StreamReader
                    f1 = File.OpenText(路径)
                    网卡号 = f1.ReadToEnd.ToString
                    f1.Close()
                Else
                    网卡号 = "TELVETRA-" & Year(Now()) & DateAndTime.Day(Now()) & Month(Now()) & Hour(Now()) & Minute(Now()) & Second(Now())
                    IO.File.WriteAllText(路径, 网卡号)
                End If
            End If
            Dim a1 As New Thread(AddressOf 版本检测)
            a1.Start()
            Me.ToolStripStatusLabel硬盘号.Text = "  硬盘号:" & 网卡号
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

End Class
