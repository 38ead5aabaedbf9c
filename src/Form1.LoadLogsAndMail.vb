' Loads the monitor's settings at startup and handles the log viewer, tray menu, feedback form,
' shutdown and the scheduled mail report. Form1_Load writes a default server.ini when none exists,
' reads it into form fields (path, directory list, filters, mail settings) and enables either the
' interval mail timer or the daily one. Those timers start worker threads that mail ListView1's
' rows only when its row count has changed since the last send. On shutdown the rows are appended
' to a dated file in the log folder, one ◆-delimited line per row, and the log tab reads those
' files back into ListView日志. Form1_Load has to run first, because later handlers write to the
' path field it sets.
Imports System.Management
Imports System.IO
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '----------------发送邮件设置----------------------------
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' regsvr32 with /s registers the DLL without showing a dialog, so the COM type that
            ' 发送邮件 creates as jmail.Message can be instantiated later.
            Shell("regsvr32 """ & Application.StartupPath & "\jmail.dll"" /s", AppWinStyle.Hide)
            ToolTip1.SetToolTip(TextBox反馈内容, "在这里填写要反馈的内容.")
            Timer定时检测版本.Enabled = True
            ' The interval is in milliseconds, so 1800000 ms is 30 minutes.
            Timer定时检测版本.Interval = 1800000
            ' File.Delete does not throw when the file is absent, so these run safely on every
            ' start.
            File.Delete(Application.StartupPath & "\" & "update.exe")
            File.Delete(Application.StartupPath & "\" & "update.ini")
            ' Removing a page shifts the indexes of the pages after it, and
            ' TabControl1_SelectedIndexChanged compares SelectedIndex against fixed numbers.
            TabControl1.TabPages.Remove(TabPage4)
            ' The log folder must exist before SearchFiles lists it (Directory.GetFiles throws on
            ' a missing folder) and before the close handler creates a dated file in it.
            Dim logExists As Boolean = My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\log")
            If logExists = False Then
                My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\log")
            End If
            ' The mail worker threads read ListView1 and change ToolStripStatusLabel监控状态 from
            ' outside the UI thread; this switches off the exception the debugger would otherwise
            ' raise for those calls.
            CheckForIllegalCrossThreadCalls = False
            Dim iniExists As Boolean = My.Computer.FileSystem.FileExists(Application.StartupPath & "\server.ini")

            If iniExists = False Then
                ' The file was just found missing, so appending simply creates it with these
                ' defaults.
                My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\server.ini", " " & vbNewLine & _
                "[Server]" & vbNewLine & _
                "LB=.asp|.html|.aspx" & vbNewLine & _
                "noLB=" & vbNewLine & _
                "[Directory]" & vbNewLine & _
                "ml=" & vbNewLine & _
                "[Subdirectory]" & vbNewLine & _
                "zml=True" & vbNewLine & _
                "tezhengma=false" & vbNewLine & _
                "gainame=false" & vbNewLine & _
                "[Automatic]" & vbNewLine & _
                "auto=False" & vbNewLine & _
                "" & vbNewLine & _
                "[confignews]" & vbNewLine & _
                "news=true" & vbNewLine & _
                "[configedit]" & vbNewLine & _
                "edit=true" & vbNewLine & _
                "[configchong]" & vbNewLine & _
                "chong=true" & vbNewLine & _
                "[configdel]" & vbNewLine & _
                "del=true" & vbNewLine & _
                "[Email]" & vbNewLine & _
                "Emaiurl=" & vbNewLine & _
                "time=30" & vbNewLine & _
                "Emaiurn=0" & vbNewLine & _
                "h=23" & vbNewLine & _
                "f=00" & vbNewLine & _
                "fs=1" & vbNewLine & _
                "" & vbNewLine & _
                "stmp=" & vbNewLine & _
                "stmpPort=" & vbNewLine & _
                "stmpuser=" & vbNewLine & _
                "stmppass=" & vbNewLine & _
                "[tezhengma]" & vbNewLine & _
               "content=", True)

            End If

            ' path is a form field, and Button清空目录_Click later writes the directory list back
            ' through it.
            path = Application.StartupPath & "\server.ini"
            Dim bcml As String = GetINI("Directory", "ml", "", path)
            监控目录列表 = bcml
            Dim ary_str() As String
            ' The directory list is stored as one "|"-separated value; blank or whitespace-only
            ' pieces are skipped, so "C:\a||D:\b" adds two items.
            ary_str = bcml.Split(New Char() {"|"c})
            For i As Integer = 0 To ary_str.Length - 1
                If ary_str(i).ToString.Trim <> "" Then
                    ListBox监控目录.Items.Add(ary_str(i).ToString.Trim)
                End If
            Next
            邮箱方式.Text = ""
            特征码 = GetINI("tezhengma", "content", "", path)

            ' Checked is a Boolean, so the returned text is converted and must read True or False
            ' (any case) or be numeric; other text throws, and the Catch then shows the error and
            ' skips every remaining load step.
            CheckBox包含子目录.Checked = GetINI("Subdirectory", "zml", "", path)
            CheckBox木马特征.Checked = GetINI("Subdirectory", "tezhengma", "", path)
            CheckBox改名保护.Checked = GetINI("Subdirectory", "gainame", "", path)

            CheckBox开机运行.Checked = GetINI("Automatic", "auto", "", path)

            过虑列表 = GetINI("Server", "LB", "", path)
            过虑列表no = GetINI("Server", "noLB", "", path)
            新建 = GetINI("confignews", "news", "", path)
            编辑 = GetINI("configedit", "edit", "", path)
            重命名 = GetINI("configchong", "chong", "", path)
            删除 = GetINI("configdel", "del", "", path)
            收件人 = GetINI("Email", "Emaiurl", "", path)
            邮件状态 = GetINI("Email", "Emaiurn", "", path)
            邮件每隔 = GetINI("Email", "time", "", path)
            邮件时 = GetINI("Email", "h", "", path)
            邮件分 = GetINI("Email", "f", "", path)
            邮件方式 = GetINI("Email", "fs", "", path)

            ' These four values are needed together: 发送邮件2 and 每天发邮件 send nothing unless all of
            ' them are non-empty.
            smtpurl = GetINI("Email", "stmp", "", path)
            smtpPort = GetINI("Email", "stmpPort", "", path)
            mailuser = GetINI("Email", "stmpuser", "", path)
            mailpass = GetINI("Email", "stmppass", "", path)
            '----------定时发送邮件--------------

            If 邮件状态 = "1" And 收件人 <> "" Then

                ' fs=1 selects a fixed interval; any other value falls through to the daily timer,
                ' which fires the send only at hour h and minute f.
                If 邮件方式 = "1" And 邮件每隔 <> "" Then
                    Timer发送邮件.Enabled = True
                    ' The stored value is in minutes: time=30 gives 30 × 60 × 1000 = 1,800,000 ms.
                    ' Text that CInt cannot convert throws here and ends the load in the Catch.
                    Timer发送邮件.Interval = CInt(邮件每隔) * 60 * 1000
                    邮箱方式.Text = "每隔:" + CStr(CInt(邮件每隔)) + "分 发送邮件"
                Else
                    Timer每天时间.Enabled = True
                    邮箱方式.Text = "每天:" + 邮件时 & ":" + 邮件分 & " 发送邮件"
                End If
            End If


            If CheckBox开机运行.Checked = True Then
                ' The click handler is called directly with Nothing for both arguments, so it must
                ' not depend on sender or e.
                Call Button开始监控_Click(Nothing, Nothing)
                监控状态 = "开始监控"
            End If

            ' 读取网卡 runs on its own thread so the form finishes loading without waiting for it.
            Dim th2 As New System.Threading.Thread(AddressOf 读取网卡)
            th2.Start()


        Catch ex As Exception
            ' Any failure above skips the steps that follow it, including the mail timers,
            ' auto-start and the 读取网卡 thread.
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    Private Sub Button发送Email设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button发送Email设置.Click
        Dim ff2 As New Emai
        ff2.Show()
    End Sub

    Private Sub Button清空目录_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button清空目录.Click
        Try
            ' The buttons are set to the monitoring state before 停止监控 is called and put back to
            ' the idle state afterwards, with both the delete and the clear button disabled
            ' because the list is now empty.
            Me.ListBox监控目录.Items.Clear()
            Button开始监控.Enabled = False
            开始监控ToolStripMenuItem.Enabled = False
            Button停止监控.Enabled = True
            停止监控ToolStripMenuItem.Enabled = True
            停止监控()
            监控目录列表 = ""
            ' Saving the empty string means the next Form1_Load finds no directories to add.
            WriteINI("Directory", "ml", 监控目录列表, path)
            Button停止监控.Enabled = False
            Button开始监控.Enabled = True
            Button删除选中.Enabled = False
            Button清空目录.Enabled = False

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    Private Sub ListBox监控目录_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox监控目录.DoubleClick
        Call Button添加目录_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Returns a flat list of every file under pathml, including those in nested subfolders.
    ''' </summary>
    Private Function SearchFiles(ByVal pathml As String) As ArrayList
        Dim files As New ArrayList()
        SearchFiles(files, pathml)
        Return files
    End Function

    ''' <summary>
    ''' Depth-first: a folder's own files are added before the files of its subfolders. Results
    ''' build up in the list that is passed in, and any unreadable or missing folder throws and ends
    ''' the whole search.
    ''' </summary>
    Private Function SearchFiles(ByVal files As ArrayList, ByVal pathml As String) As Object
        Dim files_local() As String = System.IO.Directory.GetFiles(pathml)
        files.AddRange(files_local)

        Dim local_dirs() As String = System.IO.Directory.GetDirectories(pathml)
        For Each dir_local As String In local_dirs
            SearchFiles(files, dir_local)
        Next
    End Function


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            Dim i As Integer
            ' Both lists are cleared on every tab change, so the log views are rebuilt each time
            ' the log tab is selected.
            ListBox日志列表.Items.Clear()
            Me.ListView日志.Items.Clear()

            If TabControl1.SelectedIndex = 1 Then
                i = 0
                Dim myFilesList As New ArrayList

                Dim strPath As String
                strPath = Application.StartupPath & "\log\"
                If strPath = "" Then
                    MsgBox("Please Input File's Folder!")
                    Exit Sub
                End If
                ' The log folder and its subfolders are searched.
                myFilesList = SearchFiles(strPath)
                For i = 0 To myFilesList.Count - 1
                    ' LastIndexOf(".txt") > 0 keeps any path containing ".txt" after its first
                    ' character, not only names ending in it.
                    If myFilesList(i).ToString <> "" And myFilesList(i).ToString.LastIndexOf(".txt") > 0 Then
                        ' Names are shown relative to the log folder, e.g.
                        ' "<StartupPath>\log\x.txt" becomes "x.txt"; ListBox日志列表_Click joins them
                        ' back onto the same prefix.
                        ListBox日志列表.Items.Add(myFilesList(i).ToString.Replace(Application.StartupPath & "\log\", ""))
                    End If
                Next


                strPath = Nothing
                i = 0
                myFilesList = New ArrayList

            End If

            If TabControl1.SelectedIndex = 3 Then


            End If


        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    Private Sub ListBox日志列表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox日志列表.Click
        Try
            ListView日志.Items.Clear()
            Dim str As String = Application.StartupPath & "\log\" & ListBox日志列表.Text
            GroupBox4.Text = ListBox日志列表.Text & " 日志详细"
            ' The TextBox is used to split the file into Lines and is cleared once parsing is
            ' done.
            TextBox日志列表.Text = System.IO.File.ReadAllText(str)
            For I As Integer = 0 To TextBox日志列表.Lines.Length - 1
                Dim Line As String = TextBox日志列表.Lines(I).ToString.Trim
                If Line <> "" Then
                    ' The close handler writes each field followed by ◆ and a tab, so a stored
                    ' line splits into exactly four parts with leading tabs that Trim removes.
                    Dim parts() As String = Line.Split(New Char() {"◆"c})

                    ' Lines with any other number of parts, and the blank lines that appending on
                    ' close leaves behind, are skipped.
                    If parts.Length = 4 Then
                        Dim item As ListViewItem = Me.ListView日志.Items.Add(parts(0).Trim.Replace("◆", ""))
                        item.SubItems.Add(parts(1).Trim.Replace("◆", ""))
                        item.SubItems.Add(parts(2).Trim.Replace("◆", ""))
                        item.SubItems.Add(parts(3).Trim.Replace("◆", ""))
                        ' Rows whose second field contains 可疑文件 after its first character are
                        ' marked red.
                        If parts(1).Trim.LastIndexOf("可疑文件") > 0 Then
                            item.BackColor = Color.Red
                        End If
                    End If
                End If
            Next
            TextBox日志列表.Text = ""

        Catch ex As Exception
        End Try
    End Sub

    Private Sub QQ_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles QQ.KeyUp
        ' And binds tighter than Or, so this accepts key codes 48–57 (top-row digits), 96–105
        ' (keypad digits), 8 (Backspace), 45 (Insert) and 46 (Delete).
        If e.KeyValue > 47 And e.KeyValue < 58 Or e.KeyValue > 95 And e.KeyValue < 106 Or e.KeyValue = 8 Or e.KeyValue = 45 Or e.KeyValue = 46 Then
            ' QQ号码 is the form field that holds the last accepted text.
            QQ号码 = QQ.Text
        Else
            ' Any other key puts back the last accepted text.
            QQ.Text = QQ号码
            QQ.Focus()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If QQ.Text.Trim = "" Then
            MsgBox("请输入你的qq联系,谢谢!")
            Return
        End If


        If TextBox反馈内容.Text.Trim = "" Then
            MsgBox("请输入你要反馈的内容,谢谢!")
            Return
        End If

        ' Only the feedback text is URL-encoded, using GB2312 bytes; QQ.Text and 网卡号 go into the
        ' query string as they are.
        Dim feedbackUrl As String = "http://" & httpurl & "/My Software/文件夹监视器/addfk.asp?fk=" & System.Web.HttpUtility.UrlEncode(TextBox反馈内容.Text.Trim, System.Text.Encoding.GetEncoding("gb2312")) & "&QQ=" & QQ.Text.Trim & "&yingpanhao=" & 网卡号


        ' Navigate returns before the request finishes, and the short sleep does not wait for a
        ' reply, so the success message does not depend on the server's answer.
        Me.WebBrowser1.Navigate(feedbackUrl)
        Thread.Sleep(200)
        TextBox反馈内容.Text = ""
        MsgBox("反馈成功.谢谢你的支持.")

    End Sub

    Private Sub ToolStripStatusLabel硬盘号_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel硬盘号.Click
        Try
            ' If the clipboard cannot be set, the error is swallowed and no message appears.
            Clipboard.SetDataObject(ToolStripStatusLabel硬盘号.Text)
            MsgBox("硬盘号复制成功!")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Try
            双击标识 = "是"
            Me.ShowInTaskbar = True
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            最小化 = False
            双击标识 = ""
        Catch ex As Exception

        End Try
    End Sub

    Private Sub 显示窗口ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示窗口ToolStripMenuItem.Click
        Try
            Me.ShowInTaskbar = True
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            最小化 = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub 关闭程序ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭程序ToolStripMenuItem.Click

        Try
            Dim answer As Integer = MsgBox("确定要关闭本程序吗?", MsgBoxStyle.YesNo, "关闭程序")

            ' Saves ListView1's rows to today's log file, then ends the process.
            If answer = vbYes Then
                ListBox日志列表.Items.Clear()
                Me.ListView日志.Items.Clear()
                Thread.Sleep(200)
                Dim str As String
                ' The file name is the date as yyyy-MM-dd, whatever the machine's regional date format.
                str = Application.StartupPath & "\log\" & Format(Now, "yyyy-MM-dd") & ".txt"
                Dim logExists As Boolean = My.Computer.FileSystem.FileExists(str)
                If logExists = False Then
                    Dim fso As FileInfo = New FileInfo(str)
                    Dim sw As StreamWriter = fso.CreateText

                    For i As Integer = 0 To ListView1.Items.Count - 1
                        ' Each field except the last is followed by ◆ and a tab, which is the
                        ' format ListBox日志列表_Click splits on.
                        sw.WriteLine(String.Format("{0}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}", ListView1.Items(i).Text & "◆", ListView1.Items(i).SubItems(1).Text & "◆", ListView1.Items(i).SubItems(2).Text & "◆", ListView1.Items(i).SubItems(3).Text))    '实现输入的要求
                    Next
                    sw.Close()
                Else
                    ' CreateText truncates the file, so its old content is read first and written
                    ' back before the new rows, which in effect appends them; WriteLine adds one
                    ' extra line break after the old text.
                    Dim oldLog As String = My.Computer.FileSystem.ReadAllText(str)

                    Dim fso As FileInfo = New FileInfo(str)
                    Dim sw As StreamWriter = fso.CreateText

                    sw.WriteLine(oldLog)
                    For i As Integer = 0 To ListView1.Items.Count - 1
                        sw.WriteLine(String.Format("{0}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}", ListView1.Items(i).Text & "◆", ListView1.Items(i).SubItems(1).Text & "◆", ListView1.Items(i).SubItems(2).Text & "◆", ListView1.Items(i).SubItems(3).Text))    '实现输入的要求
                    Next

                    sw.Close()

                End If
                ' Kill ends the process at once, so FormClosing handlers do not run and any worker
                ' threads still running are stopped with it.
                System.Diagnostics.Process.GetCurrentProcess.Kill()
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    Private Sub 添加目录ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 添加目录ToolStripMenuItem.Click
        Me.ShowInTaskbar = True
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        ' Shows the window first so the add-directory step opens over a visible form.
        Call Button添加目录_Click(Nothing, Nothing)
    End Sub

    Private Sub 日志中心ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 日志中心ToolStripMenuItem.Click
        Me.ShowInTaskbar = True
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        ' Selecting the page raises TabControl1_SelectedIndexChanged, which fills the log list.
        Me.TabControl1.SelectedTab = TabPage2
    End Sub

    Private Sub 监控设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 监控设置ToolStripMenuItem.Click
        Me.ShowInTaskbar = True
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Dim ff2 As New Form2
        ff2.Show()

    End Sub

    Private Sub 开始监控ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 开始监控ToolStripMenuItem.Click
        Call Button开始监控_Click(Nothing, Nothing)
    End Sub


    Private Sub 停止监控ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 停止监控ToolStripMenuItem.Click
        Call Button停止监控_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Builds an HTML table with a header row plus one row for every ListView1 item and sends it
    ''' through the SMTP server given as smtpurl:port. Every exception is swallowed, so a failed
    ''' send looks the same to the caller as a successful one.
    ''' </summary>
    Public Sub 发送邮件()
        Try
            Dim jmail As New jmail.Message
            jmail.Logging = True
            jmail.Silent = True
            jmail.ContentType = "text/html"
            jmail.From = mailuser
            jmail.FromName = "服务器监控器"
            jmail.ReplyTo = "support@monitor.example"
            jmail.Subject = "监控状态" + CStr(Now())
            ' 收件人 is checked as non-empty in Form1_Load before either mail timer is enabled.
            jmail.AddRecipient(收件人, "", "")
            Dim rows As String = ""
            rows = rows + " <tr>" + _
          "    <td width=""60"" align=""center"" bgcolor=""#FFFFFF"">操作</td>" + _
          "    <td align=""center"" bgcolor=""#FFFFFF"">路径</td>" + _
          "    <td width=""80"" align=""center"" bgcolor=""#FFFFFF""> 操作用户 </td>" + _
          "    <td width=""150"" align=""center"" bgcolor=""#FFFFFF"">时间</td>" + _
          "  </tr>"
            For i As Integer = 0 To ListView1.Items.Count - 1
                ' Every row of ListView1 is included on each send, not just the rows added since
                ' the previous mail.
                rows = rows + " <tr  bgcolor=""" + ListView1.Items(i).BackColor.ToString + """>" + _
                "    <td align=""center"" bgcolor=""#FFFFFF"">" + ListView1.Items(i).Text + "</td>" + _
                "    <td align=""left"" bgcolor=""#FFFFFF"">" + ListView1.Items(i).SubItems(1).Text + "</td>" + _
                "    <td align=""center"" bgcolor=""#FFFFFF""> " + ListView1.Items(i).SubItems(2).Text + "</td>" + _
                "    <td align=""center"" bgcolor=""#FFFFFF""> " + ListView1.Items(i).SubItems(3).Text + "</td>" + _
                "  </tr>"
            Next
            jmail.Body = "<table width=""100%"" border=""0"" align=""center"" cellpadding=""5"" cellspacing=""1"" bgcolor=""#006699"">" + rows + "</table>"
            jmail.MailServerUserName = Me.mailuser '认证用户名
            jmail.MailServerPassWord = Me.mailpass   '认证用户密码
            ' The server is passed as "host:port", e.g. smtp=mail.host and stmpPort=25 give
            ' "mail.host:25".
            jmail.Send(smtpurl & ":" & smtpPort, False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Timer发送邮件_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer发送邮件.Tick
        Try
            ' Each tick starts a new thread, so the mail send never blocks the UI thread.
            Dim th2 As New System.Threading.Thread(AddressOf 发送邮件2)
            th2.Start()

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try

    End Sub
    Public Sub 发送邮件2()

        Dim rgstr As Boolean
        ' 监控数量 holds ListView1's row count at the last send; if the count is 5 then and still 5
        ' now, nothing is sent, and if it is 7, the full 7-row table is mailed.
        If 监控数量 <> Me.ListView1.Items.Count Then
            ' And evaluates every operand here; the send goes ahead only when all four SMTP
            ' settings are non-empty, monitoring is running and 注册 is not "no".
            rgstr = (smtpurl.ToString <> "") And (smtpPort.ToString <> "") And (mailuser.ToString <> "") And (mailpass.ToString <> "") And (监控状态 = "开始监控") And 注册 <> "no"
            If rgstr = True Then

                ' The status text is saved and put back after the send.
                Dim bcstr As String = ToolStripStatusLabel监控状态.Text
                Me.ToolStripStatusLabel监控状态.Text = "发送邮件"

                Call Me.发送邮件()
                监控数量 = Me.ListView1.Items.Count
                ToolStripStatusLabel监控状态.Text = bcstr
            End If

        End If
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Call Button删除选中_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Call Button清空目录_Click(Nothing, Nothing)
    End Sub


    Private Sub Timer每天时间_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer每天时间.Tick
        Try
            ' As with the interval timer, the check runs on a new thread for every tick.
            Dim th2 As New System.Threading.Thread(AddressOf 每天发邮件)
            th2.Start()

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub
    Public Sub 每天发邮件()
        Dim rgstr As Boolean
        If 监控数量 <> Me.ListView1.Items.Count Then
            rgstr = (smtpurl.ToString <> "") And (smtpPort.ToString <> "") And (mailuser.ToString <> "") And (mailpass.ToString <> "") And (监控状态 = "开始监控") And 注册 <> "no"
            If rgstr = True Then
                Dim currentTime As DateTime = Now
                Dim tmhou As Integer = currentTime.Hour
                Dim tmmini As Integer = currentTime.Minute
                ' With h=23 and f=00, CInt gives 23 and 0, so the mail goes at 23:00. Further
                ' ticks in the same minute do nothing, because 监控数量 now matches the row count.
                If tmhou = CInt(邮件时) And tmmini = CInt(邮件分) Then
                    Call 发送邮件()
                    监控数量 = Me.ListView1.Items.Count
                End If

            End If
        End If
    End Sub
    Private Sub Button重启iis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button重启IIS.Click
        Try
            ' iisreset runs on a separate thread so the button handler returns at once.
            Dim th2 As New System.Threading.Thread(AddressOf 重启iis2)
            th2.Start()

        Catch ex As Exception

        End Try
    End Sub
    Public Sub 重启iis2()
        Dim t As New System.Diagnostics.Process

        ' The executable is located in the Windows system folder returned by
        ' Environment.SpecialFolder.System.
        t.StartInfo.FileName = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\iisreset.exe"
        t.Start()

    End Sub

    Private Sub Button停止IIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button停止IIS.Click

    End Sub
End Class
