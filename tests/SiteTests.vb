Imports System.Drawing
Imports System.Net.NetworkInformation
Imports 服务器文件夹监控器

Public Class SiteTests
    Inherits ProgramTest

    <Fact>
    Public Sub TheMachineIdIsTheAdaptersMac()
        Dim form As Form1 = StartForm1()
        Dim macs = NetworkInterface.GetAllNetworkInterfaces().Select(Function(n) n.GetPhysicalAddress().ToString())
        Dim shown As String = form.ToolStripStatusLabel硬盘号.Text
        Assert.StartsWith("  硬盘号:", shown)
        Assert.Contains(shown.Substring("  硬盘号:".Length), macs)
    End Sub

    <Fact>
    Public Sub TheVersionCheckLoadsTheSitesListsAndStaysTheFreeEdition()
        Dim form As Form1 = StartForm1()
        Dim site As Dictionary(Of String, String) = File.ReadAllLines(Path.Combine(Folder, "site.dat")).Where(Function(l) l.Contains("=")).ToDictionary(Function(l) l.Split("="c)(0), Function(l) l.Substring(l.IndexOf("="c) + 1))
        Assert.EndsWith("免费版本", form.Text)
        Assert.Equal("no", form.注册)
        Assert.Equal(site("gg"), form.gg.Text)
        Assert.Equal(site("signatures"), form.特征码)
        Assert.Equal(site("tezhengmajiankonghouzhui"), form.木马监控后缀)
        Assert.Equal(site("stmp"), form.smtpurl)
    End Sub

    <Fact>
    Public Sub AFileWithASignatureIsARedSuspiciousRow()
        Dim watched As String = NewFolder()
        Dim form As Form1 = StartWatching(watched)
        form.Button开始监控.PerformClick()
        File.WriteAllText(Path.Combine(watched, "shell.php"), "<?php eval(request('x')); ?>")
        Assert.True(Until(Function() Rows(form.ListView1).Any(Function(r) r.Contains("［发现可疑文件］"))))
        Dim row As ListViewItem = form.ListView1.Items.Cast(Of ListViewItem).First(Function(r) r.SubItems(1).Text.Contains("［发现可疑文件］"))
        Assert.EndsWith("shell.php", row.SubItems(1).Text)
        Assert.Equal(Color.Red, row.BackColor)
    End Sub
End Class
