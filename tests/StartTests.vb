Imports 服务器文件夹监控器

Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub FirstStartWritesTheDefaultsAndTheNextShowsTheSavedFolder()
        ' The constructor deleted server.ini, so this start writes the defaults: the
        ' .asp|.html|.aspx filter, subfolders on and a log folder beside the program.
        Dim form As Form1 = StartForm1()
        Dim ini As String = File.ReadAllText(IniPath)
        Assert.Contains("LB=.asp|.html|.aspx", ini)
        Assert.Contains("zml=True", ini)
        Assert.True(Directory.Exists(Path.Combine(Folder, "log")))
        Dim watched As String = NewFolder()
        ' The folder list is saved with each entry followed by |, so one folder gives exactly one
        ' list item after the restart.
        form.WriteINI("Directory", "ml", watched & "|", IniPath)
        form = Restart()
        Assert.Equal({watched}, form.ListBox监控目录.Items.Cast(Of String)())
        Assert.True(form.CheckBox包含子目录.Checked)
    End Sub

    <Fact>
    Public Sub MonitorSettingsAreSavedHandedOnAndFilterTheRecords()
        Dim watched As String = NewFolder()
        Dim form As Form1 = StartWatching(watched)
        form.Button监控后缀.PerformClick()
        ' OpenForm waits for Form2 to appear after the click.
        Dim settings As Form2 = OpenForm(Of Form2)()
        Assert.Equal(".asp|.html|.aspx", settings.TextBox后缀.Text)
        Assert.True(settings.CheckBox删除.Checked)
        settings.TextBox后缀.Text = ".txt"
        settings.CheckBox删除.Checked = False
        ' Saving writes LB and del to server.ini and hands the values on to Form1's 过虑列表 and 删除.
        settings.Button1.PerformClick()
        Dim ini As String = File.ReadAllText(IniPath)
        Assert.Contains("LB=.txt", ini)
        Assert.Contains("del=False", ini)
        Assert.Equal(".txt", form.过虑列表)
        Assert.False(form.删除)

        form.Button开始监控.PerformClick()
        File.WriteAllText(Path.Combine(watched, "a.asp"), "page")
        File.WriteAllText(Path.Combine(watched, "b.txt"), "text")
        ' b.txt is written after a.asp and awaited; a.asp must then be absent, which shows the new
        ' filter replaced the old one.
        Assert.True(Until(Function() Rows(form.ListView1).Any(Function(r) r.EndsWith("b.txt"))))
        Assert.DoesNotContain(Rows(form.ListView1), Function(r) r.Contains("a.asp"))
    End Sub
End Class
