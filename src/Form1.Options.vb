Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports System.Management
Imports System.Threading
Imports Microsoft.Win32


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shared 8-byte array that DecryptDES uses as the DES initialization vector on every call.
    ''' </summary>
    Private Shared Keys() As Byte = {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8}
    ''' <summary>
    ''' Decodes the Base64 text, runs it through a DES decryptor keyed by the UTF-8 bytes of
    ''' decryptKey, and returns the plaintext as UTF-8. 版本检测 uses it for the downloaded feature
    ''' data. Any exception, such as bad Base64, a key whose UTF-8 form is not 8 bytes, or a padding
    ''' mismatch, makes it return the input string unchanged.
    ''' </summary>
    Public Function DecryptDES(ByVal decryptString As String, ByVal decryptKey As String) As String
        Try
            Dim rgbKey() As Byte = Encoding.UTF8.GetBytes(decryptKey)
            Dim rgbIV() As Byte = Keys
            Dim inputByteArray() As Byte = Convert.FromBase64String(decryptString)
            Dim dCSP As New DESCryptoServiceProvider()
            Dim mStream As New System.IO.MemoryStream()
            ' In Write mode the decryptor takes ciphertext through cStream and writes plaintext
            ' into mStream.
            Dim cStream As New CryptoStream(mStream, dCSP.CreateDecryptor(rgbKey, rgbIV), CryptoStreamMode.Write)
            cStream.Write(inputByteArray, 0, inputByteArray.Length)
            ' Processes the last block and strips its padding; until this runs, mStream lacks the
            ' final block of plaintext.
            cStream.FlushFinalBlock()
            Return Encoding.UTF8.GetString(mStream.ToArray())
        Catch
            Return decryptString
        End Try
    End Function
    ''' <summary>
    ''' Called from Form1_Resize. A form width of 908 or more gives both columns 500 pixels, and 907
    ''' or less gives 375.
    ''' </summary>
    Public Sub 窗口改变()
        If Me.Width > 907 Then
            Me.ColumnHeader6.Width = 500
            Me.ColumnHeader2.Width = 500
        Else
            Me.ColumnHeader6.Width = 375
            Me.ColumnHeader2.Width = 375
        End If
    End Sub
    ''' <summary>
    ''' Fills a 256-character buffer of spaces through GetPrivateProfileString. lpDefault comes back
    ''' when the key is absent.
    ''' </summary>
    Public Function GetINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As String  '返回值
        Dim sTmp As String = ""
        sTmp = LSet(sTmp, 256)   '先清空为空格
        GetPrivateProfileString(Section, AppName, lpDefault, sTmp, Len(sTmp), FileName)
        ' The API null-terminates what it copies, so cutting before the first Chr(0) drops the
        ' terminator and the leftover padding.
        Return Strings.Left(sTmp, InStr(sTmp, Chr(0)) - 1)
    End Function

    ''' <summary>
    ''' Here lpDefault is the value written to Section/AppName in FileName, not a fallback.
    ''' </summary>
    Public Function WriteINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Long
        Return WritePrivateProfileString(Section, AppName, lpDefault, FileName)
    End Function
    ''' <summary>
    ''' Appends a row to ListView1 with the columns operation, path, user and time, which is the
    ''' four-column layout the exit handler writes to the daily log. A non-empty 木马特征 prefixes the
    ''' path with a marker and paints the row red. 路径 keeps the path for a balloon click. The
    ''' balloon appears only while 最小化 is True, which Form1_FormClosing sets when it hides the form.
    ''' </summary>
    Sub 添加(ByVal a1 As String, ByVal a2 As String, ByVal 木马特征 As String)
        Try
            Dim lvwitem As ListViewItem
            lvwitem = New ListViewItem
            With lvwitem
                .Text = a1
                If 木马特征.ToString = "" Then
                    .SubItems.Add(a2)
                Else
                    .SubItems.Add("［发现可疑文件］" & a2)
                End If

                .SubItems.Add(Environment.UserName) '用户名新增
                .SubItems.Add(Now)
            End With
            If 木马特征.ToString <> "" Then
                lvwitem.BackColor = Color.Red
            End If

            ListView1.Items.Add(lvwitem)
            路径 = a2
            If 最小化 = True Then
                NotifyIcon1.BalloonTipTitle = "剑儿服务器监控器提醒"
                NotifyIcon1.BalloonTipText = "操作类型:  " & a1 & vbCrLf & "  路径: " & a2
                NotifyIcon1.ShowBalloonTip(1000)
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the picked folder unless it already matches a list entry exactly, then starts watching
    ''' it at once. The folder is appended to 监控目录列表 as a "|"-terminated list and saved under
    ''' Directory/ml. For example, "C:\x|" becomes "C:\x|D:\a|".
    ''' </summary>
    Private Sub Button添加目录_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button添加目录.Click
        Try
            Dim str3, retstr As String
            retstr = ""
            If folderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                If folderBrowserDialog1.SelectedPath.Trim = "" Then

                Else


                    For i = 0 To ListBox监控目录.Items.Count - 1
                        If ListBox监控目录.Items(i).ToString = folderBrowserDialog1.SelectedPath.Trim Then
                            retstr = "yes"
                            MsgBox("你选择的目录以存在.")
                        End If
                    Next
                    If retstr = "" Then
                        str3 = (folderBrowserDialog1.SelectedPath.Trim)
                        ListBox监控目录.Items.Add(str3)
                        监控(str3)
                        监控目录列表 = 监控目录列表 & str3 & "|"
                        WriteINI("Directory", "ml", 监控目录列表, path)
                        ' A watcher is already running at this point, so Start is disabled and
                        ' Stop enabled.
                        Me.Button开始监控.Enabled = False
                        Me.Button停止监控.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the Run value under HKEY_LOCAL_MACHINE to this executable, or to an empty string when
    ''' unchecked, and mirrors the choice to Automatic/auto. If the registry write throws, the
    ''' message box appears and the INI write is skipped.
    ''' </summary>
    Private Sub CheckBox开机运行_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox开机运行.Click
        Try
            If Me.CheckBox开机运行.Checked = True Then
                My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Run", "监视文件夹", Application.ExecutablePath)
                WriteINI("Automatic", "auto", "True", path)
            Else
                My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Run", "监视文件夹", "")
                WriteINI("Automatic", "auto", "False", path)
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Removed rows are gone from the daily log as well, because the exit handler builds that log
    ''' from ListView1.
    ''' </summary>
    Private Sub 删除选中ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除选中ToolStripMenuItem.Click
        Try

            For Each lv As ListViewItem In ListView1.SelectedItems
                ListView1.Items.Remove(lv)
            Next

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder holding the first selected row's path. Text before the first "→" is kept
    ''' and the suspicious-file marker is removed. For example, "［发现可疑文件］D:\a\b.txt→D:\a\c.txt"
    ''' gives "D:\a\".
    ''' </summary>
    Private Sub 打开目录ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打开目录ToolStripMenuItem.Click
        Try
            Dim aa As String
            Dim ss As String
            Dim sp() As String
            ss = ListView1.SelectedItems(0).SubItems(1).Text
            If ss.LastIndexOf("→") > 0 Then
                sp = ss.Split("→")
                ss = sp(0)
            End If
            aa = ss.Replace("［发现可疑文件］", "")
            Process.Start(Mid(aa, 1, Math.Max(InStrRev(aa, "\"), InStrRev(aa, "/"))))
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a web page with the system's default handler.
    ''' </summary>
    Private Sub ToolStripStatusLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.Click
        Process.Start("http://wpa.qq.com/msgrd?V=1&Uin=123456789")
    End Sub

    ''' <summary>
    ''' Only saves Subdirectory/zml. Running watchers keep their setting, because 监控 reads this
    ''' checkbox only when it creates a watcher.
    ''' </summary>
    Private Sub CheckBox包含子目录_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox包含子目录.Click
        If Me.CheckBox包含子目录.Checked = True Then
            WriteINI("Subdirectory", "zml", "True", path)
        Else
            WriteINI("Subdirectory", "zml", "False", path)
        End If

    End Sub
    ''' <summary>
    ''' 注册 "no" blocks the feature. 版本检测 can change it from the server's "reg:" field. Enabling it
    ''' needs a non-empty 收件人. Without one, Yes opens the Emai form and leaves the box checked but
    ''' unsaved, while No unchecks it and saves False.
    ''' </summary>
    Private Sub CheckBox木马特征_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox木马特征.Click
        If 注册 = "no" Then
            MsgBox("对不起.免费版本不能使用该功能 ")
            Me.CheckBox木马特征.Checked = False
        Else

            If Me.CheckBox木马特征.Checked = True Then

                If (收件人.ToString <> "") Then
                    WriteINI("Subdirectory", "tezhengma", "True", path)
                Else
                    If (MsgBox("你必需填写收件地址才可以正常发送.", MsgBoxStyle.YesNo, "请填写收件地址")) = MsgBoxResult.Yes Then
                        Dim em As New Emai
                        em.Show()
                    Else
                        Me.CheckBox木马特征.Checked = False
                        WriteINI("Subdirectory", "tezhengma", "False", path)
                    End If
                End If

            Else
                WriteINI("Subdirectory", "tezhengma", "False", path)
            End If

        End If
    End Sub


End Class
