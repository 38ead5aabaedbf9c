Imports System.Drawing
Imports 服务器文件夹监控器

Public Class LogTests
    Inherits ProgramTest

    <Theory>
    <InlineData("direct", "tray")>
    <InlineData("tray", "direct")>
    Public Sub BothExitsWriteTheDaysRowsThatTheLogCenterShows(ByVal first As String, ByVal second As String)
        Dim day As String = Path.Combine(Folder, "log", Format(Now, "yyyy-MM-dd") & ".txt")
        File.Delete(day)
        RunChild(first, "新增|/srv/a.asp|", "|/srv/b.asp|报警")
        RunChild(second, "删除|/srv/c.asp|")
        Dim form As Form1 = StartForm1()
        form.TabControl1.SelectedIndex = 1
        Dim listed As Integer = form.ListBox日志列表.Items.Cast(Of String).ToList().FindIndex(Function(f) f.EndsWith(Path.GetFileName(day)))
        Assert.True(listed >= 0)
        form.ListBox日志列表.SelectedIndex = listed
        ClickOn(form.ListBox日志列表)
        Dim shown = form.ListView日志.Items.Cast(Of ListViewItem)()
        Assert.Equal({"新增|/srv/a.asp", "|［发现可疑文件］/srv/b.asp", "删除|/srv/c.asp"}, shown.Select(Function(r) r.Text & "|" & r.SubItems(1).Text))
        Assert.Equal({False, True, False}, shown.Select(Function(r) r.BackColor = Color.Red))
    End Sub
End Class
