Imports 服务器文件夹监控器

Public Class WindowTests
    Inherits ProgramTest

    <Fact>
    Public Sub FeedbackTakesDigitsNeedsQQAndTextAndThanksTheUser()
        Dim form As Form1 = StartForm1()
        ' The key-up handler keeps only digits: 12 survives a key up, while 12x goes back to 12.
        form.QQ.Text = "12"
        Raise(form.QQ, "OnKeyUp", New KeyEventArgs(Keys.D2))
        form.QQ.Text = "12x"
        Raise(form.QQ, "OnKeyUp", New KeyEventArgs(Keys.X))
        Assert.Equal("12", form.QQ.Text)
        form.QQ.Text = ""
        ' Three clicks go through the checks in order: an empty QQ box, then empty feedback text,
        ' then a sent message that clears the text.
        ClickOn(form.Button1)
        Assert.True(Dialogs.Saw("请输入你的qq联系,谢谢!"))
        form.QQ.Text = "12"
        ClickOn(form.Button1)
        Assert.True(Dialogs.Saw("请输入你要反馈的内容,谢谢!"))
        form.TextBox反馈内容.Text = "works well"
        ClickOn(form.Button1)
        Assert.True(Dialogs.Saw("反馈成功.谢谢你的支持."))
        Assert.Equal("", form.TextBox反馈内容.Text)
    End Sub

    <Fact>
    Public Sub AClickOnTheMachineIdCopiesIt()
        Dim form As Form1 = StartForm1()
        ' The click copies the label's whole text, prefix included, to the clipboard and reports
        ' this in a message box.
        form.ToolStripStatusLabel硬盘号.PerformClick()
        Assert.True(Dialogs.Saw("硬盘号复制成功!"))
        Assert.Equal(form.ToolStripStatusLabel硬盘号.Text, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub ClosingHidesToTheTrayWhoseMenuShowsTheWindowAndItsParts()
        Dim form As Form1 = StartForm1()
        ' Closing only hides the form; a double click on the tray icon, or its 显示窗口 item, shows it
        ' again.
        form.Close()
        Assert.False(form.Visible)
        Raise(form.NotifyIcon1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Assert.True(form.Visible)
        form.Close()
        form.显示窗口ToolStripMenuItem.PerformClick()
        Assert.True(form.Visible)
        form.日志中心ToolStripMenuItem.PerformClick()
        Assert.Same(form.TabPage2, form.TabControl1.SelectedTab)
        ' The settings item opens Form2, which is closed at once.
        form.监控设置ToolStripMenuItem.PerformClick()
        OpenForm(Of Form2)().Close()
        ' The folder dialog is answered with Cancel and is the only window this test opens, so
        ' Texts ends with one entry.
        Dialogs.Answer = DialogResult.Cancel
        form.添加目录ToolStripMenuItem.PerformClick()
        Assert.True(Until(Function() Dialogs.Texts.Count = 1))
    End Sub
End Class
