Imports 服务器文件夹监控器

''' <summary>
''' Tests.exe run as a child process: starts the program's main form, records the rows given as
''' "operation|path|flag", then ends through the exit named first ("direct" or "tray").
''' </summary>
Module Child
    Sub Main(ByVal args() As String)
        Dim form As Form1 = Global.服务器文件夹监控器.My.MyProject.Forms.Form1
        form.Show()
        For Each row As String In args.Skip(1)
            Dim fields() As String = row.Split("|"c)
            form.添加(fields(0), fields(1), fields(2))
        Next
        Dim answers As New Dialogs()
        If args(0) = "direct" Then
            form.Button直接关闭程序.PerformClick()
        Else
            form.关闭程序ToolStripMenuItem.PerformClick()
        End If
    End Sub
End Module
