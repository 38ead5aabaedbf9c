Public Class Emai

    '读INI函数
    Public Function GetINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As String
        Dim lpReturned As String = ""
        lpReturned = LSet(lpReturned, 256)
        GetPrivateProfileString(Section, AppName, lpDefault, lpReturned, Len(lpReturned), FileName)
        ' The buffer is 256 spaces and the API writes a null-terminated string into it, so only
        ' the text before the first Chr(0) is returned. Longer values come back cut to 255
        ' characters.
        Return (Strings.Left(lpReturned, InStr(lpReturned, Chr(0)) - 1))
    End Function
    '写INI函数
    Public Function WriteINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Long
        WriteINI = WritePrivateProfileString(Section, AppName, lpDefault, FileName)
    End Function


    Private Sub Emai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Any value that fails to convert, such as a missing key read back as an empty string,
            ' throws here. The empty Catch then leaves this and all later fields at their designer
            ' defaults.
            Dim Inifile As String = Application.StartupPath & "\server.ini"
            TextBoxmail.Text = GetINI("Email", "Emaiurl", "", Inifile)
            ComboBox状态.SelectedIndex = GetINI("Email", "Emaiurn", "", Inifile)
            TextBox每隔.Text = GetINI("Email", "time", "", Inifile)
            TextBox每天时.Text = GetINI("Email", "h", "", Inifile)
            TextBox每天分.Text = GetINI("Email", "f", "", Inifile)
            Dim Emaifs As Integer = GetINI("Email", "fs", "", Inifile)
            TextBoxstmp.Text = GetINI("Email", "stmp", "", Inifile)
            TextBox端口.Text = GetINI("Email", "stmpPort", "", Inifile)
            TextBox登录用户.Text = GetINI("Email", "stmpuser", "", Inifile)
            TextBox登录密码.Text = GetINI("Email", "stmppass", "", Inifile)
            ' 1 selects the interval mode and 2 the daily mode. Any other value leaves both radio
            ' buttons unchecked.
            If Emaifs = 1 Then
                RadioButton每隔.Checked = True
            Else
                RadioButton每隔.Checked = False
            End If
            If Emaifs = 2 Then
                RadioButton每天.Checked = True
            Else
                RadioButton每天.Checked = False
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The free edition stops here, before any validation or saving.
        If Form1.注册 = "no" Then
            MsgBox("对不起.免费版本不能使用该功能 ")
            Exit Sub
        End If
        Try
            If TextBoxmail.Text.Trim = "" Then
                MsgBox("请输入你的收件地址")
                TextBoxmail.Focus()
                Exit Sub
            End If
            If IsEmail(TextBoxmail.Text.Trim) = False Then
                MsgBox("你输入的邮箱地址错误")
                TextBoxmail.Focus()
                Exit Sub
            End If
            If TextBox每隔.Text.Trim = "" Then
                MsgBox("每隔时间不能为空")
                TextBox每隔.Focus()
                Exit Sub
            End If
            ' CInt throws on non-numeric text. The Catch below shows the message, and nothing
            ' after that point is saved.
            If CInt(TextBox每隔.Text.Trim) < 30 Then
                MsgBox("间隔时间不能小于30分钟")
                TextBox每隔.Focus()
                Exit Sub
            End If
            If TextBox每天时.Text.Trim = "" Then
                MsgBox("每天的时间时不能为空")
                TextBox每天时.Focus()
                Exit Sub
            End If
            If CInt(TextBox每天时.Text.Trim) >= 24 Then
                MsgBox("每天的时间时不能大于24小时")
                TextBox每天时.Focus()
                Exit Sub
            End If
            If TextBox每天分.Text.Trim = "" Then
                MsgBox("每天的时间分不能为空")
                TextBox每天分.Focus()
                Exit Sub
            End If
            If CInt(TextBox每天分.Text.Trim) >= 60 Then
                MsgBox("每天的时间分不能大于60分.")
                TextBox每天分.Focus()
                Exit Sub
            End If
            If RadioButton每天.Text.Trim = "" Then
                MsgBox("启动方式不能为空")
                RadioButton每天.Focus()
                Exit Sub
            End If
            '保存对邮箱的设置
            Dim Inifile As String = Application.StartupPath & "\server.ini"
            '保存收件人的邮箱地址
            WriteINI("Email", "Emaiurl", TextBoxmail.Text.Trim, Inifile)
            Form1.收件人 = TextBoxmail.Text.Trim
            '保存状态
            WriteINI("Email", "Emaiurn", ComboBox状态.SelectedIndex, Inifile)
            Form1.邮件状态 = ComboBox状态.SelectedIndex
            If ComboBox状态.SelectedIndex = 1 Then
                Form1.Timer发送邮件.Enabled = True
                ' Minutes become milliseconds, so 30 gives 30 * 60 * 1000 = 1,800,000. This is
                ' Integer arithmetic, so anything above 35791 minutes overflows. The INI keys
                ' already written above stay saved.
                Form1.Timer发送邮件.Interval = CInt(TextBox每隔.Text.Trim) * 60 * 1000
                Form1.邮箱方式.Text = "每隔:" & CInt(TextBox每隔.Text.Trim) & "分 发送邮件"
            Else
                Form1.Timer发送邮件.Enabled = False
            End If
            '保存邮件每隔时间
            WriteINI("Email", "time", TextBox每隔.Text.Trim, Inifile)
            Form1.邮件每隔 = TextBox每隔.Text.Trim
            '保存邮件每天时间.时
            WriteINI("Email", "h", TextBox每天时.Text.Trim, Inifile)
            Form1.邮件时 = TextBox每天时.Text.Trim
            '保存每天时间 分
            WriteINI("Email", "f", TextBox每天分.Text.Trim, Inifile)
            Form1.邮件分 = TextBox每天分.Text.Trim
            '保存发送方式
            If RadioButton每隔.Checked = True Then
                WriteINI("Email", "fs", "1", Inifile)
                Form1.邮件方式 = "1"
            Else
                WriteINI("Email", "fs", "2", Inifile)
                Form1.邮件方式 = "2"
                ' The daily timer is only switched on when the status is started.
                If ComboBox状态.SelectedIndex = 1 Then
                    Form1.Timer每天时间.Enabled = True
                    ' In daily mode this replaces the interval text set earlier on the same label.
                    Form1.邮箱方式.Text = "每天:" & TextBox每天时.Text.Trim & ":" & TextBox每天分.Text.Trim
                End If
            End If
            '保存STMP地址
            WriteINI("Email", "stmp", TextBoxstmp.Text.Trim, Inifile)
            Form1.smtpurl = TextBoxstmp.Text.Trim
            '保存端口
            WriteINI("Email", "stmpPort", TextBox端口.Text.Trim, Inifile)
            Form1.smtpPort = TextBox端口.Text.Trim
            '保存登录名
            WriteINI("Email", "stmpuser", TextBox登录用户.Text.Trim, Inifile)
            Form1.mailuser = TextBox登录用户.Text.Trim
            '保存登录密码
            WriteINI("Email", "stmppass", TextBox登录密码.Text.Trim, Inifile)
            Form1.mailpass = TextBox登录密码.Text.Trim

            '设置成功
            MsgBox("邮件发送设置成功")
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Public Function IsEmail(ByVal PString)
        Dim flag1 = False, flag2 = False
        For i As Integer = 2 To Len(PString) - 1
            If Mid(PString, i, 1) = "@" Then flag1 = True
            If (Mid(PString, i, 1) = ".") And (flag1 = True) Then flag2 = True
        Next
        If (flag1 = True) And (flag2 = True) Then
            IsEmail = True
        Else
            IsEmail = False
        End If
    End Function


    '保证每隔的输入格式是整数
    Private Sub TextBox每隔_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox每隔.KeyUp
        Dim Str1 As String = ""
        ' This handler runs after the key has already changed the text. Any key outside the listed
        ' codes (digit row, keypad digits, and the keys below the digits that type nothing: Backspace,
        ' Tab, Enter, Shift, the arrows, Home, End, Insert, Delete) clears the whole box rather
        ' than just removing the last character.
        If (e.KeyValue > &H2F And e.KeyValue < &H3A) Or _
        (e.KeyValue > &H5F And e.KeyValue < &H6A) Or _
        (e.KeyValue < &H30 And e.KeyValue <> &H20) Then
            Str1 = Me.TextBox每隔.Text
        Else
            Me.TextBox每隔.Text = ""
            Me.TextBox每隔.Focus()
        End If
    End Sub

    '保证.时的输入格式是整数
    Private Sub TextBox每天时_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox每天时.KeyUp
        Dim Str1 As String = ""
        ' This uses the same key rule as the interval box, and any other key empties the hour
        ' field.
        If (e.KeyValue > &H2F And e.KeyValue < &H3A) Or _
        (e.KeyValue > &H5F And e.KeyValue < &H6A) Or _
        (e.KeyValue < &H30 And e.KeyValue <> &H20) Then
            Str1 = Me.TextBox每天时.Text
        Else
            Me.TextBox每天时.Text = ""
            Me.TextBox每天时.Focus()
        End If
    End Sub

    '保证.分的输入格式是整数
    Private Sub TextBox每天分_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox每天分.KeyUp
        Dim Str1 As String = ""
        ' This uses the same key rule as the interval box, and any other key empties the minute
        ' field.
        If (e.KeyValue > &H2F And e.KeyValue < &H3A) Or _
        (e.KeyValue > &H5F And e.KeyValue < &H6A) Or _
        (e.KeyValue < &H30 And e.KeyValue <> &H20) Then
            Str1 = Me.TextBox每天分.Text
        Else
            Me.TextBox每天分.Text = ""
            Me.TextBox每天分.Focus()
        End If
    End Sub
End Class
