Imports 服务器文件夹监控器

Public Class RecordTests
    Inherits ProgramTest

    ''' <summary>
    ''' The operation must be the whole first column, since "|" follows it; an empty operation
    ''' therefore matches only rows whose operation column is empty, which is how a changed file is
    ''' expected to appear.
    ''' </summary>
    Private Shared Function Count(ByVal form As Form1, ByVal operation As String, ByVal ending As String) As Integer
        Return Rows(form.ListView1).Where(Function(r) r.StartsWith(operation & "|") AndAlso r.EndsWith(ending)).Count()
    End Function

    <Fact>
    Public Sub EachEventIsOneRow()
        Dim watched As String = NewFolder()
        Dim form As Form1 = StartWatching(watched)
        form.Button开始监控.PerformClick()
        Dim page As String = Path.Combine(watched, "a.aspx")
        File.WriteAllText(page, "page")
        ' The new file must show as one 新增 row before it is changed.
        Assert.True(Until(Function() Count(form, "新增", "a.aspx") > 0))
        File.AppendAllText(page, "more")
        Assert.True(Until(Function() Count(form, "", "a.aspx") > 0))
        ' A rename as mv makes it: Mono's File.Move links and unlinks, which its watcher reports as a new and a deleted file.
        Dim renamed As String = Path.Combine(watched, "b.aspx")
        Process.Start("mv", page & " " & renamed).WaitForExit()
        ' The rename row's path holds the old name, an arrow and the new full path joined with a
        ' forward slash, as paths are written on Linux.
        Assert.True(Until(Function() Count(form, "更名", "a.aspx → " & watched & "/b.aspx") > 0))
        File.Delete(renamed)
        Assert.True(Until(Function() Count(form, "删除", "b.aspx") > 0))
        ' A one-second wait on a condition that never holds lets late events arrive, so the counts
        ' that follow show that no event was recorded twice.
        Until(Function() False, 1)
        Assert.Equal(1, Count(form, "新增", "a.aspx"))
        Assert.Equal(1, Count(form, "更名", "a.aspx → " & watched & "/b.aspx"))
        Assert.Equal(1, Count(form, "删除", "b.aspx"))
        ' The third column holds the name of the user running the test.
        Assert.Equal(Environment.UserName, form.ListView1.Items(0).SubItems(2).Text)
    End Sub

    <Fact>
    Public Sub SubfoldersAreRecordedOnlyWithTheOptionAndExclusionsAreDropped()
        Dim watched As String = NewFolder()
        Dim inner As String = Directory.CreateDirectory(Path.Combine(watched, "inner")).FullName
        Dim form As Form1 = StartWatching(watched)
        ClickOn(form.CheckBox包含子目录)
        ' Subfolders are on by default (zml=True), so one click turns them off and the setting is
        ' saved at once.
        Assert.Contains("zml=False", File.ReadAllText(IniPath))
        ' An exclusion entry "skip" is saved under Server/noLB and read back on the restart; the
        ' file holding it must never appear as a row.
        form.WriteINI("Server", "noLB", "skip", IniPath)
        form = Restart()
        Assert.False(form.CheckBox包含子目录.Checked)
        form.Button开始监控.PerformClick()
        File.WriteAllText(Path.Combine(inner, "deep.asp"), "page")
        File.WriteAllText(Path.Combine(watched, "skip.asp"), "page")
        File.WriteAllText(Path.Combine(watched, "top.asp"), "page")
        ' top.asp is written last and awaited, so by then the events for deep.asp and skip.asp
        ' have had their chance to be recorded.
        Assert.True(Until(Function() Rows(form.ListView1).Any(Function(r) r.EndsWith("top.asp"))))
        ' The option is changed while monitoring runs, then monitoring is stopped and started
        ' again so the new watchers take subfolders in.
        ClickOn(form.CheckBox包含子目录)
        form.Button停止监控.PerformClick()
        form.Button开始监控.PerformClick()
        File.WriteAllText(Path.Combine(inner, "deeper.asp"), "page")
        Assert.True(Until(Function() Rows(form.ListView1).Any(Function(r) r.EndsWith("deeper.asp"))))
        ' deep.asp was written while subfolders were off and must not show up later either.
        Assert.DoesNotContain(Rows(form.ListView1), Function(r) r.EndsWith("deep.asp") OrElse r.Contains("skip.asp"))
    End Sub

    <Fact>
    Public Sub RowsAreDeletedAndCleared()
        Dim watched As String = NewFolder()
        Dim form As Form1 = StartWatching(watched)
        form.Button开始监控.PerformClick()
        File.WriteAllText(Path.Combine(watched, "one.asp"), "page")
        File.WriteAllText(Path.Combine(watched, "two.asp"), "page")
        Assert.True(Until(Function() Rows(form.ListView1).Any(Function(r) r.EndsWith("two.asp"))))
        ' The first row is selected and removed through the context menu; at least one row must
        ' remain so that clearing has something to remove.
        Dim chosen As ListViewItem = form.ListView1.Items(0)
        chosen.Selected = True
        form.删除选中ToolStripMenuItem.PerformClick()
        Assert.DoesNotContain(chosen, form.ListView1.Items.Cast(Of ListViewItem)())
        Dim listed As List(Of ListViewItem) = form.ListView1.Items.Cast(Of ListViewItem).ToList()
        Assert.NotEmpty(listed)
        ' Clearing is judged against the rows present beforehand, not against an empty list.
        form.Button清空记录.PerformClick()
        ' A watcher thread may still add a late row of the two files.
        Assert.DoesNotContain(listed, Function(r) form.ListView1.Items.Contains(r))
    End Sub
End Class
