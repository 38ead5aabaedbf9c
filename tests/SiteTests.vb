Imports System.Drawing
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports 服务器文件夹监控器

Public Class SiteTests
    Inherits ProgramTest

    <Fact>
    Public Sub TheMachineIdIsTheAdaptersMac()
        Dim form As Form1 = StartForm1()
        ' PhysicalAddress.ToString gives the hex digits with no separators, the form the label is
        ' expected to show.
        Dim macs = NetworkInterface.GetAllNetworkInterfaces().Select(Function(n) n.GetPhysicalAddress().ToString())
        Dim shown As String = form.ToolStripStatusLabel硬盘号.Text
        ' The label is two spaces and 硬盘号: followed by the id, which must equal one of the
        ' adapters' addresses.
        Assert.StartsWith("  硬盘号:", shown)
        Assert.Contains(shown.Substring("  硬盘号:".Length), macs)
    End Sub

    <Fact>
    Public Sub TheVersionCheckLoadsTheSitesListsAndStaysTheFreeEdition()
        Dim form As Form1 = StartForm1()
        ' site.dat is read as key=value lines split at the first = only, so a value may itself
        ' hold =.
        Dim site As Dictionary(Of String, String) = File.ReadAllLines(Path.Combine(Folder, "site.dat")).Where(Function(l) l.Contains("=")).ToDictionary(Function(l) l.Split("="c)(0), Function(l) l.Substring(l.IndexOf("="c) + 1))
        ' The check leaves the free edition in place, and the form's fields match the file's gg,
        ' signatures, tezhengmajiankonghouzhui and stmp entries.
        Assert.EndsWith("免费版本", form.Text)
        Assert.Equal("no", form.注册)
        Assert.Equal(site("gg"), form.gg.Text)
        Assert.Equal(site("signatures"), form.特征码)
        Assert.Equal(site("tezhengmajiankonghouzhui"), form.木马监控后缀)
        Assert.Equal(site("stmp"), form.smtpurl)
    End Sub

    ''' <summary>A site on 127.0.0.1 that answers every request with the same page and counts the requests.</summary>
    Private Class Page
        ''' <summary>
        ''' Incremented with Interlocked on the serving thread and read by the test after the check
        ''' has ended.
        ''' </summary>
        Public Requests As Integer
        Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)

        ''' <summary>
        ''' Binding port 0 picks a free port; the default web proxy is then pointed at it, so every
        ''' WebRequest comes here until the proxy is set back.
        ''' </summary>
        Public Sub New(ByVal body As String)
            listener.Start()
            Dim serving As New Threading.Thread(
                Sub()
                    Do
                        ' Connections are served one after another: the request's header lines are
                        ' read up to the blank line, and any body is ignored.
                        Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                            Dim reader As New StreamReader(stream)
                            ' ReadLine gives Nothing at end of stream, and in VB Nothing <> "" is
                            ' False, so a closed connection also ends the loop.
                            Do While reader.ReadLine() <> ""
                            Loop
                            Threading.Interlocked.Increment(Requests)
                            ' Content-Length uses the string's length, which equals the byte count
                            ' only for ASCII bodies; Connection: close tells the client that the
                            ' server ends the connection.
                            Dim answer() As Byte = System.Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & body)
                            stream.Write(answer, 0, answer.Length)
                        End Using
                    Loop
                End Sub) With {.IsBackground = True}
            serving.Start()
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port)
        End Sub
    End Class

    ''' <summary>Runs the version check against this page and says how often it was asked for.</summary>
    Private Shared Function Check(ByVal form As Form1, ByVal body As String) As Integer
        Dim site As New Page(body)
        ' 版本检测 runs on its own background thread with a 10-second join, so a hang fails the test
        ' instead of blocking it.
        Dim checking As New Threading.Thread(AddressOf form.版本检测) With {.IsBackground = True}
        checking.Start()
        Assert.True(checking.Join(10000), "the version check did not end")
        Return site.Requests
    End Function

    <Fact>
    Public Sub TheVersionCheckReadsAPageThatOpensWithItsMarkerAndGivesUpOnOneWithout()
        Dim form As Form1 = StartForm1()
        ' The mail fields are blanked first so the test can see whether this page sets them.
        form.smtpurl = "" : form.smtpPort = "" : form.mailuser = ""
        Try
            ' A page that opens with Version: is fetched once: gg is taken, the cut-short entry
            ' leaves smtpurl empty, no dialog opens and the edition stays free.
            Assert.Equal(1, Check(form, "Version:3.2_<br>gg:hello_<br>tezhengmadizhi:cut short"))
            Assert.Equal("hello", form.gg.Text)
            Assert.Equal("", form.smtpurl)
            Assert.Equal("no", form.注册)
            Assert.Empty(Dialogs.Texts)
            ' A page without the marker is fetched three times before the check gives up.
            Assert.Equal(3, Check(form, "<html>busy</html>"))
        Finally
            ' Points the proxy back at the program's site so that later tests reach it.
            WebRequest.DefaultWebProxy = New WebProxy(Proxy)
        End Try
    End Sub

    <Fact>
    Public Sub AFileWithASignatureIsARedSuspiciousRow()
        Dim watched As String = NewFolder()
        Dim form As Form1 = StartWatching(watched)
        ' An empty entry, from a doubled or leading "|" in the site's list, matches nothing.
        form.特征码 = "|" & form.特征码
        form.Button开始监控.PerformClick()
        File.WriteAllText(Path.Combine(watched, "shell.php"), "<?php eval(request('x')); ?>")
        Assert.True(Until(Function() Rows(form.ListView1).Any(Function(r) r.Contains("［发现可疑文件］"))))
        ' The row is found by its path column, which carries the ［发现可疑文件］ mark, and must then end
        ' with the file name and be painted red.
        Dim row As ListViewItem = form.ListView1.Items.Cast(Of ListViewItem).First(Function(r) r.SubItems(1).Text.Contains("［发现可疑文件］"))
        Assert.EndsWith("shell.php", row.SubItems(1).Text)
        Assert.Equal(Color.Red, row.BackColor)
    End Sub
End Class
