Public Class Form2

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim Inifile As String = Application.StartupPath & "\server.ini"
            TextBox后缀.Text = Form1.GetINI("Server", "LB", "", Inifile)
            TextBox排除.Text = Form1.GetINI("Server", "noLB", "", Inifile)
            CheckBox新建.Checked = Form1.GetINI("confignews", "news", "", Inifile)
            CheckBox编辑.Checked = Form1.GetINI("configedit", "edit", "", Inifile)
            CheckBox重命名.Checked = Form1.GetINI("configchong", "chong", "", Inifile)
            CheckBox删除.Checked = Form1.GetINI("configdel", "del", "", Inifile)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Inifile As String = Application.StartupPath & "\server.ini"
        Form1.WriteINI("Server", "LB", TextBox后缀.Text.Trim, Inifile)
        Form1.过虑列表 = TextBox后缀.Text.Trim
        Form1.WriteINI("Server", "noLB", TextBox排除.Text.Trim, Inifile)
        Form1.过虑列表no = TextBox排除.Text.Trim
        Form1.WriteINI("confignews", "news", CheckBox新建.Checked, Inifile)
        Form1.新建 = CheckBox新建.Checked
        Form1.WriteINI("configedit", "edit", CheckBox编辑.Checked, Inifile)
        Form1.编辑 = CheckBox编辑.Checked
        Form1.WriteINI("configchong", "chong", CheckBox重命名.Checked, Inifile)
        Form1.重命名 = CheckBox重命名.Checked
        Form1.WriteINI("configdel", "del", CheckBox删除.Checked, Inifile)
        Form1.删除 = CheckBox删除.Checked
        Me.Close()
    End Sub
End Class
