Imports System.Reflection
Imports 服务器文件夹监控器

Public Class FolderTests
    Inherits ProgramTest

    Private Shared Sub ChooseInDialog(ByVal form As Form1, ByVal folder As String)
        Dim dialog = CType(GetType(Form1).GetProperty("folderBrowserDialog1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), FolderBrowserDialog)
        dialog.SelectedPath = folder
    End Sub

    <Fact>
    Public Sub AnAddedFolderIsSavedBesideTheSavedOnesOnceAndAListedOneIsRefused()
        Dim saved As String = NewFolder(), watched As String = NewFolder(), later As String = NewFolder()
        Dim form As Form1 = StartWatching(saved)
        Dialogs.Answer = DialogResult.OK
        ChooseInDialog(form, watched)
        form.Button添加目录.PerformClick()
        Assert.True(Until(Function() form.ListBox监控目录.Items.Contains(watched)))
        form.Button添加目录.PerformClick()
        Assert.True(Dialogs.Saw("你选择的目录以存在."))
        Assert.Equal(2, form.ListBox监控目录.Items.Count)
        form.Button停止监控.PerformClick()
        form.Button开始监控.PerformClick()
        ChooseInDialog(form, later)
        form.Button添加目录.PerformClick()
        Assert.True(Until(Function() form.ListBox监控目录.Items.Contains(later)))
        Assert.Contains("ml=" & saved & "|" & watched & "|" & later & "|" & vbLf, File.ReadAllText(IniPath).Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub DeletingTheSelectedFolderAndClearingAllAreSaved()
        Dim first As String = NewFolder(), second As String = NewFolder()
        Dim form As Form1 = StartWatching(first, second)
        form.ListBox监控目录.SelectedIndex = 0
        form.Button删除选中.PerformClick()
        Assert.Equal({second}, form.ListBox监控目录.Items.Cast(Of String)())
        Assert.Contains("ml=" & second & "|", File.ReadAllText(IniPath))
        form.Button清空目录.PerformClick()
        Assert.Empty(form.ListBox监控目录.Items)
        Assert.Contains("ml=" & vbLf, File.ReadAllText(IniPath).Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub StartingWithNoFolderAsksForOneAndAGoneFolderIsReported()
        Dim form As Form1 = StartForm1()
        Dialogs.Answer = DialogResult.Cancel
        form.Button开始监控.PerformClick()
        Assert.True(Dialogs.Saw("请先添加要监控的目录.谢谢!"))
        Assert.Equal(2, Dialogs.Texts.Count)
        Dim gone As String = NewFolder()
        Directory.Delete(gone)
        form = StartWatching(gone)
        form.Button开始监控.PerformClick()
        Assert.True(Dialogs.Saw("选择的不是一个文件夹"))
    End Sub

    <Fact>
    Public Sub MonitoringStartsAndStopsFromTheButtonsAndTheTray()
        Dim watched As String = NewFolder()
        Dim form As Form1 = StartWatching(watched)
        form.Button开始监控.PerformClick()
        Assert.StartsWith("状态:监控中", form.ToolStripStatusLabel监控状态.Text)
        form.Button停止监控.PerformClick()
        Assert.StartsWith("状态:停止监控", form.ToolStripStatusLabel监控状态.Text)
        File.WriteAllText(Path.Combine(watched, "unseen.asp"), "page")
        form.开始监控ToolStripMenuItem.PerformClick()
        Assert.False(form.开始监控ToolStripMenuItem.Enabled)
        File.WriteAllText(Path.Combine(watched, "seen.asp"), "page")
        Assert.True(Until(Function() Rows(form.ListView1).Any(Function(r) r.EndsWith("seen.asp"))))
        form.停止监控ToolStripMenuItem.PerformClick()
        Assert.StartsWith("状态:停止监控", form.ToolStripStatusLabel监控状态.Text)
        Assert.DoesNotContain(Rows(form.ListView1), Function(r) r.Contains("unseen.asp"))
    End Sub
End Class
