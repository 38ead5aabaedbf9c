Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports 服务器文件夹监控器

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs the program's main form as the program does, with the maker's-site stand-in on a free port.</summary>
Public Module Program
    Public ReadOnly Folder As String = Application.StartupPath
    Public ReadOnly IniPath As String = Path.Combine(Folder, "server.ini")
    Private site As Process
    Public Proxy As String
    Private sweeper As Dialogs

    Private Sub Prepare()
        If site IsNot Nothing Then Return
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        site = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Folder, "site.exe") & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        site.StandardOutput.ReadLine()
        Proxy = "http://127.0.0.1:" & port
        WebRequest.DefaultWebProxy = New WebProxy(Proxy)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() site.Kill()
        ' Message boxes that the program's watcher threads open after their test has ended are closed too.
        sweeper = New Dialogs() With {.Patience = TimeSpan.FromSeconds(2), .Answer = DialogResult.OK}
    End Sub

    ''' <summary>The program's Form1, shown, once its version check has loaded the signatures.</summary>
    Public Function StartForm1() As Form1
        Prepare()
        Dim form As Form1 = Global.服务器文件夹监控器.My.MyProject.Forms.Form1
        form.Show()
        Assert.True(Until(Function() form.特征码 <> ""), "the version check did not finish")
        Return form
    End Function

    ''' <summary>Form1 started again with these folders saved in its list.</summary>
    Public Function StartWatching(ByVal ParamArray folders() As String) As Form1
        StartForm1().WriteINI("Directory", "ml", String.Join("|", folders) & "|", IniPath)
        Return Restart()
    End Function

    ''' <summary>Runs Tests.exe as a child process: the program's code that ends its process runs there.</summary>
    Public Sub RunChild(ByVal ParamArray args() As String)
        Prepare()
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(Folder, "Tests.exe") & """ " & String.Join(" ", args.Select(Function(a) """" & a & """"))) With {.UseShellExecute = False}
        start.EnvironmentVariables("http_proxy") = Proxy
        ' A culture whose short date holds slashes, as most do.
        start.EnvironmentVariables("LANG") = "en_US.UTF-8"
        Using child As Process = Process.Start(start)
            Assert.True(child.WaitForExit(30000), "the child did not end")
        End Using
    End Sub

    ''' <summary>Ends the running Form1 and any window it opened, then starts it again.</summary>
    Public Function Restart() As Form1
        CloseAll()
        Return StartForm1()
    End Function

    Public Sub CloseAll()
        ' Under Mono the form's disposal leaves the tray icon to its finalizer, which fails once the display is gone.
        Global.服务器文件夹监控器.My.MyProject.Forms.Form1.NotifyIcon1.Dispose()
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If TypeOf open IsNot Form1 Then open.Dispose()
        Next
        Global.服务器文件夹监控器.My.MyProject.Forms.Form1.停止监控()
        Try
            Global.服务器文件夹监控器.My.MyProject.Forms.Form1 = Nothing
        Catch ex As NullReferenceException
            ' Mono's ListView, filled from the program's watcher threads at once, can fail to dispose; the next test starts a new form all the same.
            Global.服务器文件夹监控器.My.MyProject.Forms.m_Form1 = Nothing
        End Try
    End Sub

    ''' <summary>Waits until the condition holds or the time runs out. It pumps no messages: under Mono, painting here
    ''' while the program's watcher threads change the controls corrupts libgdiplus.</summary>
    Public Function Until(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until condition() OrElse Now > deadline
            Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ''' <summary>A click as the user makes it, for controls without PerformClick (a check box toggles first).</summary>
    Public Sub ClickOn(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>Raises an event through the control's own On… method, as its window does.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    Public Function OpenForm(Of T As Form)() As T
        Assert.True(Until(Function() Application.OpenForms.OfType(Of T).Any()), GetType(T).Name & " did not open")
        Return Application.OpenForms.OfType(Of T).First()
    End Function

    Public Function NewFolder() As String
        Dim made As String = Path.Combine(Path.GetTempPath(), "watched-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(made)
        Return made
    End Function

    ''' <summary>Operation and path of each row; a read that meets a row the program's watcher threads are adding is read again.</summary>
    Public Function Rows(ByVal list As ListView) As List(Of String)
        For attempt As Integer = 1 To 10
            Try
                Return list.Items.Cast(Of ListViewItem).Select(Function(r) r.Text & "|" & r.SubItems(1).Text).ToList()
            Catch ex As Exception When attempt < 10
                Thread.Sleep(20)
            End Try
        Next
        Return Nothing
    End Function
End Module

''' <summary>Answers the modal windows the program opens (message boxes, the folder dialog), keeping their texts.</summary>
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Private running As Boolean = True
    Private ReadOnly answeredAt As New Dictionary(Of Form, Date)
    Private ReadOnly firstSeen As New Dictionary(Of Form, Date)
    ''' <summary>How long a window stays open before it is answered.</summary>
    Public Patience As TimeSpan = TimeSpan.Zero

    Public Sub New()
        Dim watcher As New Thread(AddressOf Watch) With {.IsBackground = True}
        watcher.Start()
    End Sub

    Private Sub Watch()
        Do While running
            Try
                For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If Not (open.Modal AndAlso open.Visible) Then
                        firstSeen.Remove(open)
                    ElseIf WaitedOut(open) AndAlso Unanswered(open) Then
                        Dim text As FieldInfo = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        SyncLock Texts
                            Texts.Add(If(text Is Nothing, open.Text, CStr(text.GetValue(open))))
                        End SyncLock
                        Dim result As DialogResult = Answer
                        open.BeginInvoke(New MethodInvoker(Sub() open.DialogResult = result))
                    End If
                Next
            Catch ex As InvalidOperationException
            End Try
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>True once the window has been open for the patience.</summary>
    Private Function WaitedOut(ByVal window As Form) As Boolean
        If Not firstSeen.ContainsKey(window) Then firstSeen(window) = Now
        Return Now >= firstSeen(window).Add(Patience)
    End Function

    ''' <summary>True when the window was not answered in the last half second (Mono shows a folder dialog's window again).</summary>
    Private Function Unanswered(ByVal window As Form) As Boolean
        Dim answered As Date
        If answeredAt.TryGetValue(window, answered) AndAlso Now < answered.AddSeconds(0.5) Then Return False
        answeredAt(window) = Now
        Return True
    End Function

    ''' <summary>Waits for a window whose text holds the words, and says whether it came.</summary>
    Public Function Saw(ByVal words As String) As Boolean
        Return Until(Function()
                         SyncLock Texts
                             Return Texts.Any(Function(t) t.Contains(words))
                         End SyncLock
                     End Function)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        running = False
    End Sub
End Class

''' <summary>Each test starts from no server.ini and ends the program's windows.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable
    Protected ReadOnly Dialogs As New Dialogs()

    Protected Sub New()
        File.Delete(IniPath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        Dialogs.Dispose()
    End Sub
End Class
