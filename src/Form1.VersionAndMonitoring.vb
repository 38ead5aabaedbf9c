Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '改名
    Private Sub CheckBox改名保护_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox改名保护.Click
        ' Same registration gate as CheckBox木马特征_Click; Exit Sub keeps the setting from being
        ' saved.
        If 注册 = "no" Then
            MsgBox("对不起.免费版本不能使用该功能 ")
            Me.CheckBox改名保护.Checked = False
            Exit Sub
        End If
        If Me.CheckBox改名保护.Checked = True Then
            WriteINI("Subdirectory", "gainame", "True", path)
        Else
            WriteINI("Subdirectory", "gainame", "False", path)
        End If

    End Sub
    '检查版本
    Public Sub 版本检测()
        ' Runs on a worker thread started by each Timer定时检测版本 tick. It fetches a status page and
        ' parses "Key:value_" fields with strCut. From them it updates the title, the notice
        ' label, mail settings and the feature-code values. A server version that differs from
        ' 版本.Text forces an update or exits the process.
        Try
            ''################################### 版本检测
            httpurl = "www.foldermonitor.example"
            Dim ss As String
            Dim 请求次数 As Integer = 0
            ' Up to three requests are made. A page without "Version:" counts as a failure, and
            ' after the third one the method returns with nothing changed. An exception from
            ' getpage skips the retries and goes to the Catch.
            Do While True
                ss = getpage("http://" & httpurl & "/My Software/文件夹监视器/index.asp?id=" & 网卡号)
                If ss.LastIndexOf("Version:") >= 0 Then
                    Exit Do
                End If
                请求次数 = 请求次数 + 1
                If 请求次数 >= 3 Then Exit Sub
            Loop

            If 网卡号 <> "" Then WebBrowser1.Navigate("http://" & httpurl & "/My Software/文件夹监视器/add.asp?yingpanhao=" & 网卡号) '添加用户IP
            Dim ver, imprint, gg, reggg As String
            ' With CutType 2, strCut returns the text after the key up to the next "_". For
            ' example, "Version:2.1_Imprint:..." gives "2.1". A missing key gives "".
            ver = strCut(ss, "Version:", "_", 2)
            ' An empty version field ends the process immediately.
            If ver.ToString = "" Then MsgBox("软件出错误.请联系作者剑儿 QQ:12345678") : System.Diagnostics.Process.GetCurrentProcess().Kill() : Me.Close()
            imprint = strCut(ss, "Imprint:", "_", 2)
            Dim vers = strCut(ss, "Version Download:", "_", 2)
            gg = strCut(ss, "gg:", "_", 2)
            reggg = strCut(ss, "reggg:", "_", 2)
            Dim downurn = strCut(ss, "Downloadurn:", "_", 2)
            If gg <> "" Then Me.gg.ForeColor = Color.Red : Me.gg.Text = gg
            Dim reg = strCut(ss, "reg:", "_", 2)
            If reg.ToString <> "" Then 注册 = reg
            ' The bare title is captured once, so repeated checks do not stack the edition suffix.
            If 软件标题.ToString = "" Then 软件标题 = Me.Text
            If 注册 = "yes" Then
                Me.Text = 软件标题 & "  注册版本"
            Else
                Me.Text = 软件标题 & "  免费版本"
            End If

            ' When both notices are present, reggg replaces gg in the label.
            If reggg <> "" Then Me.gg.ForeColor = Color.Red : Me.gg.Text = reggg


            ' Server mail settings are used only when smtpurl, smtpPort and mailuser are all
            ' empty. mailpass is taken only in that case too.
            If smtpurl.ToString = "" And smtpPort.ToString = "" And mailuser.ToString = "" Then
                smtpurl = strCut(ss, "stmp:", "_", 2)
                smtpPort = strCut(ss, "stmpPort:", "_", 2)
                mailuser = strCut(ss, "mailuser:", "_", 2)
                mailpass = strCut(ss, "mailpass:", "_", 2)
            End If

            密key = strCut(ss, "decryptKey:", "telvetra", 2)
            ' Subkey paths for five registry hives. Each non-empty one is checked below.
            Dim myUserName = strCut(ss, "myregLocalMachine:", "_", 2)
            Dim myUserNam8 = strCut(ss, "myregCurrentConfig:", "_", 2)
            Dim myUserNam7 = strCut(ss, "myregCurrentUser:", "_", 2)
            Dim myUserNam6 = strCut(ss, "myregClassesRoot:", "_", 2)
            Dim myUserNam5 = strCut(ss, "myregUsers:", "_", 2)
            Dim reggg_down = strCut(ss, "reggg:", "_", 2)
            Dim regDownload = strCut(ss, "regDownload:", "_", 2)
            特征码大小 = strCut(ss, "tezhengmadaxiao:", "telvetra", 2)
            特征码地址 = strCut(ss, "tezhengmadizhi:", "telvetra", 2)
            木马监控后缀 = strCut(ss, "tezhengmajiankonghouzhui:", "telvetra", 2)
            If ver <> "" Then
                ' Any mismatch triggers the prompt, whether the server version is higher or lower.
                If ver <> 版本.Text Then
                    ' The literal text "vbCrLf" in the notice is turned into real line breaks. No
                    ' ends the process.
                    If MsgBox(imprint.Replace("vbCrLf", vbCrLf), vbYesNo, "请为软件升级!") = vbNo Then
                        System.Diagnostics.Process.GetCurrentProcess().Kill()
                        Me.Close()
                    Else
                        Dim 资源 As System.Resources.ResourceManager = My.Resources.ResourceManager
                        ' Extracts the embedded "update" resource and overwrites update.exe in the
                        ' startup folder with it.
                        Dim 数据 As Byte() = CType(资源.GetObject("update"), Byte())
                        Dim 文件流 As New System.IO.FileStream(System.Windows.Forms.Application.StartupPath + "\update.exe", System.IO.FileMode.Create)
                        Dim 写入器 As New System.IO.BinaryWriter(文件流)
                        写入器.Write(数据)
                        文件流.Close()
                        Dim 更新文件 As Object = System.Windows.Forms.Application.StartupPath + "\update.exe"
                        Dim 文件信息 As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(更新文件)
                        ' The updater is launched only when the written file exists and has
                        ' exactly the expected length. Before it starts, its notice, the download
                        ' version and the address go into update.ini under section update.
                        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath + "\update.exe") And 文件信息.Length = 86016 Then
                            Try
                                Dim 配置文件 As String = System.Windows.Forms.Application.StartupPath + "\update.ini"
                                WriteINI("update", "GG", imprint, 配置文件)
                                WriteINI("update", "port", vers, 配置文件)
                                WriteINI("update", "urn", downurn, 配置文件)
                                System.Diagnostics.Process.Start(System.Windows.Forms.Application.StartupPath + "\update.exe")
                                System.Diagnostics.Process.GetCurrentProcess().Kill()
                                Me.Close()
                            Catch ex As Exception
                            End Try
                        Else
                            ' If the length check fails, a message is shown and the form closes.
                            MsgBox("本软件已被破坏或修改,为了你电脑的健康,请重新到大型下载网站重新下载本软件.谢谢!!!")
                            Me.Close()
                        End If
                        ' Both paths reach this point, including a launch that threw into the
                        ' empty Catch, and it ends the process.
                        Me.Text = "请为软件升级!"
                        System.Diagnostics.Process.GetCurrentProcess().Kill()
                        Me.Close()
                    End If
                End If

                ' For each hive, a missing subkey calls 下载, which ends the process unless the user
                ' answers Yes. The Finally block closes the hive root even if OpenSubKey throws.
                If myUserName <> "" Then
                    Try
                        If My.Computer.Registry.LocalMachine.OpenSubKey(myUserName) Is Nothing Then
                            下载(reggg_down, regDownload)
                        End If
                    Finally
                        My.Computer.Registry.LocalMachine.Close()
                    End Try
                End If

                If myUserNam8 <> "" Then
                    Try
                        If My.Computer.Registry.CurrentConfig.OpenSubKey(myUserNam8) Is Nothing Then
                            下载(reggg_down, regDownload)
                        End If
                    Finally
                        My.Computer.Registry.CurrentConfig.Close()
                    End Try
                End If

                If myUserNam7 <> "" Then
                    Try
                        If My.Computer.Registry.CurrentUser.OpenSubKey(myUserNam7) Is Nothing Then
                            下载(reggg_down, regDownload)

                        End If
                    Finally
                        My.Computer.Registry.CurrentUser.Close()
                    End Try
                End If

                If myUserNam6 <> "" Then
                    Try
                        If My.Computer.Registry.ClassesRoot.OpenSubKey(myUserNam6) Is Nothing Then
                            下载(reggg_down, regDownload)
                        End If
                    Finally
                        My.Computer.Registry.ClassesRoot.Close()
                    End Try
                End If

                If myUserNam5 <> "" Then
                    Try
                        If My.Computer.Registry.Users.OpenSubKey(myUserNam5) Is Nothing Then
                            下载(reggg_down, regDownload)
                        End If
                    Finally
                        My.Computer.Registry.Users.Close()
                    End Try
                End If
            End If
            ' Both browsers load the counting page whether or not an update check took place.
            WebBrowser1.Navigate("http://" & httpurl & "/My Software/文件夹监视器/tj.asp")
            WebBrowser2.Navigate("http://" & httpurl & "/My Software/文件夹监视器/tj.asp")
            '######################
            If 特征码地址.ToString <> "" Then If 密key.ToString <> "" Then 特征码 = DecryptDES(downurl(特征码地址), 密key)
            '######################
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the notice. Yes returns so the caller continues, and No ends the process. 地址 does not
    ''' affect the result.
    ''' </summary>
    Sub 下载(ByVal 注册表公告 As String, ByVal 地址 As String)
        If MsgBox(注册表公告, MsgBoxStyle.YesNo, "信息") = vbNo Then
            System.Diagnostics.Process.GetCurrentProcess().Kill()
        End If
    End Sub
    '获取网页内容
    Function getpage(ByVal url)
        ' Late-bound synchronous GET through MSXML. False makes send block until the response
        ' arrives, and the raw body is decoded by bytestobstr.
        Dim xmlhttp = CreateObject("msxml2.xmlhttp")
        With xmlhttp
            .open("get", url, False)
            .send()
            getpage = bytestobstr(.responsebody)
        End With
    End Function
    ''' <summary>
    ''' Loads the bytes into a binary ADODB.Stream (Type 1) and rewinds it. Type can only be
    ''' switched to text (2) at Position 0. The stream is then read as GB2312 text.
    ''' </summary>
    Function bytestobstr(ByVal body)
        Dim objstream = CreateObject("adodb.stream")
        With objstream
            .Type = 1
            .Mode = 3
            .Open()
            .Write(body)
            .Position = 0
            .Type = 2
            .Charset = "gb2312"
            bytestobstr = .ReadText
            .Close()
        End With
    End Function
    ''' <summary>
    ''' For "xVersion:2.1_y" with "Version:" and "_", type 2 finds StartD=2+8=10 and EndD=13, giving
    ''' Mid(s,10,3)="2.1". Type 1 keeps both markers: StartD=2, EndD=14, giving "Version:2.1_".
    ''' </summary>
    Function strCut(ByVal strContent, ByVal StartStr, ByVal EndStr, ByVal CutType) As String
        '****************************************
        '* 名称：截取indexOf之间的字符串  
        ' * 参数：
        ' *      $strContent:字符串
        ' *      $StartStr:开始字符
        ' *      $EndStr:关闭字符
        ' *      $CutType:截取方式 1以第一个$startstr开始  2为第一个$startstr之后开始
        '****************************************
        Dim strResult
        Dim StartD
        Dim EndD
        strResult = ""
        StartD = ""
        EndD = ""
        strResult = strContent
        strCut = ""
        ' Any error, such as a missing end marker that makes the length negative, leaves the
        ' result at "".
        On Error Resume Next
        Select Case CutType
            Case 1
                StartD = InStr(CStr(strResult), CStr(StartStr))
                EndD = InStr(StartD, strResult, EndStr) + Len(EndStr)
            Case 2
                StartD = InStr(strResult, StartStr) + Len(StartStr)
                EndD = InStr(StartD, strResult, EndStr)
                ' A missing start marker makes both indices equal, so the result is a zero-length
                ' string.
                If InStr(strResult, StartStr) = 0 Then EndD = StartD
        End Select
        strCut = Mid(strResult, CInt(StartD), CInt(EndD - StartD))
    End Function
    '窗体关闭
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A user close hides the form to the tray and sets 最小化, so 添加 shows balloons from then on.
        ' Other close reasons, such as shutdown, close normally.
        Try
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                Me.Hide()
                最小化 = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    '选择监控格式
    Private Sub Button监控后缀_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button监控后缀.Click
        ' Opens the suffix form without blocking this one.
        Dim form As New Form2
        form.Show()
    End Sub

    '清空历史记录
    Private Sub Button清空记录_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button清空记录.Click
        Try
            ' Cleared rows are not written to the daily log at exit.
            ListView1.Items.Clear()
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    '停止监控
    Private Sub Button停止监控_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button停止监控.Click
        Try
            Button开始监控.Enabled = True
            开始监控ToolStripMenuItem.Enabled = True
            停止监控ToolStripMenuItem.Enabled = False
            Button停止监控.Enabled = False
            监控状态 = "停止监控"
            停止监控()
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    '开启防止刷新定时
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs once per enable: it resets 标识 to 0 and then stops itself.
        Try
            标识 = 0
            Timer1.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    '开始监控
    Private Sub Button开始监控_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button开始监控.Click
        ' Counts non-empty entries. With none, it prompts and opens the add-folder dialog instead.
        ' Each existing folder gets a watcher, and missing folders get a message and are skipped.
        Try
            Dim 目录数 As Integer
            目录数 = 0
            Dim j As Integer
            For j = 0 To ListBox监控目录.Items.Count - 1
                If ListBox监控目录.Items(j).ToString = "" Then

                Else
                    目录数 = 目录数 + 1
                End If
            Next
            If 目录数 = 0 Then MsgBox("请先添加要监控的目录.谢谢!") : Button添加目录_Click(Nothing, Nothing) : Exit Sub
            '设置按钮
            Button停止监控.Enabled = True
            Button开始监控.Enabled = False
            停止监控ToolStripMenuItem.Enabled = True
            开始监控ToolStripMenuItem.Enabled = False
            监控状态 = "开始监控"

            Dim i As Integer
            For i = 0 To ListBox监控目录.Items.Count - 1
                If Not ListBox监控目录.Items(i).ToString = "" Then
                    If System.IO.Directory.Exists(ListBox监控目录.Items(i).ToString) = False Then
                        MessageBox.Show("选择的不是一个文件夹", "信息提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        监控(ListBox监控目录.Items(i).ToString)
                    End If
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Disposes each watcher through late binding, then resets the count and list and hides the
    ''' radar. The loop relies on 监控数组数量 matching 监控数组, which 监控 keeps true by counting each Add.
    ''' </summary>
    Sub 停止监控()
        Dim i As Integer
        For i = 0 To 监控数组数量 - 1
            Dim 监控变量 As Object
            监控变量 = 监控数组(i)
            监控变量.dispose()
        Next
        ToolStripStatusLabel监控状态.Text = "状态:停止监控. 目录数量:" & ListBox监控目录.Items.Count & " 个"
        监控数组数量 = 0
        监控数组.Clear()
        雷达效果1.Visible = False
        雷达效果.Visible = False
    End Sub

    '监控函数
    Sub 监控(ByVal path As String)
        ' Creates a FileSystemWatcher for path and records it in 监控数组. Handlers are attached only
        ' for the event kinds whose flag (新建, 重命名, 编辑, 删除) is True when the watcher is created. A
        ' nonexistent path makes the Path assignment throw before the watcher is recorded. With no
        ' SynchronizingObject set, the handlers run on thread-pool threads.
        Try
            ''''''' 注意:注意 文件夹监控不能监控长文件名!
            Dim fsw As New System.IO.FileSystemWatcher
            fsw.Path = path
            监控数组.Add(fsw)
            监控数组数量 = 监控数组数量 + 1
            ' Shows the number of running watchers, not the number of listed folders.
            ToolStripStatusLabel监控状态.Text = "状态:监控中. 目录数量:" & 监控数组数量 & " 个"

            If CheckBox包含子目录.Checked = True Then
                fsw.IncludeSubdirectories = True
            Else
                fsw.IncludeSubdirectories = False
            End If

            If 新建 = True Then

                AddHandler fsw.Created, AddressOf 新建文件
            End If

            If 重命名 = True Then
                AddHandler fsw.Renamed, AddressOf 更名文件

            End If
            '当数据修改时发生
            If 编辑 = True Then
                AddHandler fsw.Changed, AddressOf 修改文件
            End If

            '当数据删除时发生
            If 删除 = True Then
                AddHandler fsw.Deleted, AddressOf 删除文件
            End If
            雷达效果1.Visible = True
            雷达效果.Visible = True
            '设定事件状态
            fsw.EnableRaisingEvents = True
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub
End Class
