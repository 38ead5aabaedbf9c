Imports Microsoft.Win32
Imports 服务器文件夹监控器

Public Class OptionTests
    Inherits ProgramTest

    ''' <summary>
    ''' The machine-wide Run key, read and written through Registry.GetValue with the full hive
    ''' path; the program's entry under it is named 监视文件夹.
    ''' </summary>
    Private Const RunKey As String = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Run"

    <Fact>
    Public Sub ThePaidBoxesAnswerTheFreeEditionAndRenameProtectionRenamesAFlaggedFile()
        Dim watched As String = NewFolder()
        Dim form As Form1 = StartWatching(watched)
        ClickOn(form.CheckBox改名保护)
        ClickOn(form.CheckBox木马特征)
        ' Each of the two clicks on a paid box is answered with the free-edition message, so
        ' exactly two such texts are expected and neither box may stay checked.
        Assert.Equal(2, Dialogs.Texts.Where(Function(t) t.Contains("免费版本不能使用该功能")).Count())
        Assert.False(form.CheckBox改名保护.Checked OrElse form.CheckBox木马特征.Checked)

        ' With 注册 set to "yes" the same click is accepted and saved at once as gainame=True in
        ' server.ini.
        form.注册 = "yes"
        ClickOn(form.CheckBox改名保护)
        Assert.Contains("gainame=True", File.ReadAllText(IniPath))
        form.Button开始监控.PerformClick()
        Dim shell As String = Path.Combine(watched, "shell.php")
        File.WriteAllText(shell, "<?php eval(request('x')); ?>")
        ' A flagged file is expected to be renamed to its own path followed by 保护改名 and ending in
        ' .TXT, so the original path no longer exists.
        Assert.True(Until(Function() Directory.GetFiles(watched).Any(Function(f) f.StartsWith(shell & "保护改名") AndAlso f.EndsWith(".TXT"))))
        Assert.False(File.Exists(shell))
    End Sub

    <Fact>
    Public Sub AutoStartIsSavedInTheRegistryAndStartsMonitoringAtTheNextStart()
        Dim watched As String = NewFolder()
        Dim form As Form1 = StartWatching(watched)
        ClickOn(form.CheckBox开机运行)
        Assert.Contains("auto=True", File.ReadAllText(IniPath))
        ' Turning auto start on writes the executable's path under the Run key.
        Assert.Equal(Application.ExecutablePath, Registry.GetValue(RunKey, "监视文件夹", Nothing))
        form = Restart()
        Assert.True(form.CheckBox开机运行.Checked)
        ' After the restart the saved auto flag makes the form start monitoring by itself, which
        ' the status label shows.
        Assert.StartsWith("状态:监控中", form.ToolStripStatusLabel监控状态.Text)
        ClickOn(form.CheckBox开机运行)
        Assert.Contains("auto=False", File.ReadAllText(IniPath))
        ' Turning it off leaves the value in place as an empty string rather than removing it.
        Assert.Equal("", Registry.GetValue(RunKey, "监视文件夹", Nothing))
    End Sub
End Class
