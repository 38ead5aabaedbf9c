Imports 服务器文件夹监控器

Public Class MailTests
    Inherits ProgramTest

    Private Function OpenSettings(ByVal form As Form1) As Emai
        form.Button发送Email设置.PerformClick()
        Return OpenForm(Of Emai)()
    End Function

    <Fact>
    Public Sub TheFreeEditionSavesNothing()
        Dim form As Form1 = StartForm1()
        Dim settings As Emai = OpenSettings(form)
        settings.TextBoxmail.Text = "boss@example.com"
        settings.Button1.PerformClick()
        Assert.True(Dialogs.Saw("对不起.免费版本不能使用该功能"))
        Assert.DoesNotContain("boss@example.com", File.ReadAllText(IniPath))
        Assert.Equal("", form.收件人)
    End Sub

    <Fact>
    Public Sub EachCheckStopsTheSaveAndGoodValuesSetTheSchedule()
        Dim form As Form1 = StartForm1()
        form.注册 = "yes"
        Dim settings As Emai = OpenSettings(form)
        settings.TextBox每隔.Text = "45"
        Raise(settings.TextBox每隔, "OnKeyUp", New KeyEventArgs(Keys.Left))
        Assert.Equal("45", settings.TextBox每隔.Text)
        Raise(settings.TextBox每隔, "OnKeyUp", New KeyEventArgs(Keys.X))
        Assert.Equal("", settings.TextBox每隔.Text)
        Dim checks = {({"", "30", "8", "0"}, "请输入你的收件地址"), ({"boss", "30", "8", "0"}, "你输入的邮箱地址错误"),
                      ({"boss@example.com", "29", "8", "0"}, "间隔时间不能小于30分钟"), ({"boss@example.com", "30", "24", "0"}, "每天的时间时不能大于24小时"),
                      ({"boss@example.com", "30", "8", "60"}, "每天的时间分不能大于60分.")}
        For Each check In checks
            settings.TextBoxmail.Text = check.Item1(0)
            settings.TextBox每隔.Text = check.Item1(1)
            settings.TextBox每天时.Text = check.Item1(2)
            settings.TextBox每天分.Text = check.Item1(3)
            settings.Button1.PerformClick()
            Assert.True(Dialogs.Saw(check.Item2))
        Next
        Assert.DoesNotContain("boss@example.com", File.ReadAllText(IniPath))

        settings.TextBox每天分.Text = "30"
        settings.ComboBox状态.SelectedIndex = 1
        settings.RadioButton每隔.Checked = True
        settings.TextBoxstmp.Text = "127.0.0.1"
        settings.TextBox端口.Text = "2525"
        settings.Button1.PerformClick()
        Assert.True(Dialogs.Saw("邮件发送设置成功"))
        Dim ini As String = File.ReadAllText(IniPath)
        For Each saved As String In {"Emaiurl=boss@example.com", "Emaiurn=1", "time=30", "fs=1", "stmp=127.0.0.1", "stmpPort=2525"}
            Assert.Contains(saved, ini)
        Next
        Assert.Equal("2525", form.smtpPort)
        Assert.True(form.Timer发送邮件.Enabled)
        Assert.Equal(30 * 60 * 1000, form.Timer发送邮件.Interval)

        settings = OpenSettings(form)
        Assert.Equal("boss@example.com", settings.TextBoxmail.Text)
        settings.RadioButton每天.Checked = True
        settings.Button1.PerformClick()
        Assert.Contains("fs=2", File.ReadAllText(IniPath))
        Assert.True(form.Timer每天时间.Enabled)
        Assert.Equal("每天:8:30", form.邮箱方式.Text)
    End Sub

    Private Shared Function Reporting(ByVal smtp As Smtp, ByVal watched As String) As Form1
        Dim form As Form1 = StartWatching(watched)
        form.注册 = "yes"
        form.smtpurl = "127.0.0.1"
        form.smtpPort = CStr(smtp.Port)
        form.mailuser = "monitor@localhost"
        form.mailpass = "secret"
        form.收件人 = "boss@example.com"
        form.Button开始监控.PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub AReportOfTheRecordsIsSentWhenTheyChangedAndDailyAtItsTime()
        Dim smtp As New Smtp(), watched As String = NewFolder()
        Dim form As Form1 = Reporting(smtp, watched)
        File.WriteAllText(Path.Combine(watched, "report.asp"), "page")
        Assert.True(Until(Function() form.ListView1.Items.Count > 0))
        form.发送邮件2()
        Assert.True(Until(Function() smtp.Count() = 1))
        Assert.Contains("RCPT TO:<boss@example.com>", smtp.Messages(0))
        Assert.Contains("<td align=""left"" bgcolor=""#FFFFFF"">" & Path.Combine(watched, "report.asp") & "</td>", smtp.Messages(0))
        form.发送邮件2()
        Until(Function() False, 1)
        Assert.Equal(1, smtp.Count())

        form.添加("新增", Path.Combine(watched, "daily.asp"), "")
        form.Timer每天时间.Enabled = True
        form.邮件时 = CStr((Now.Hour + 1) Mod 24)
        form.邮件分 = CStr(Now.Minute)
        form.每天发邮件()
        form.邮件时 = CStr(Now.Hour)
        form.每天发邮件()
        Assert.True(Until(Function() smtp.Count() = 2))
        Assert.Contains("daily.asp", smtp.Messages(1))
        Assert.True(form.Timer每天时间.Enabled)
    End Sub

    <Fact>
    Public Sub AFlaggedFileSendsAReport()
        Dim smtp As New Smtp(), watched As String = NewFolder()
        Dim form As Form1 = Reporting(smtp, watched)
        ClickOn(form.CheckBox木马特征)
        Assert.Contains("tezhengma=True", File.ReadAllText(IniPath))
        File.WriteAllText(Path.Combine(watched, "shell.php"), "<?php eval(request('x')); ?>")
        Assert.True(Until(Function() smtp.Count() = 1))
        Assert.Contains("［发现可疑文件］" & Path.Combine(watched, "shell.php"), smtp.Messages(0))
    End Sub
End Class
