' Gathers helper routines for a desktop program: a character-shifting string transform, WMI memory
' queries, web downloads, case-insensitive keyword matching, file-lock and text-encoding checks,
' and folder access-control edits. The routines share no state; each opens its own connection,
' stream or security descriptor. Encoding detection reads the file and then passes the same open
' stream to the UTF-8 scan, which rewinds it before reading. The access-control routines keep one
' order: read the folder's list with GetAccessControl, change rules in memory, then write it back
' with SetAccessControl, without which nothing changes on disk.
Imports System.Text
Imports System.IO
Imports System.Net
Imports System.Security.AccessControl
Imports System.Security.Principal

Module 模块
    ''' <summary>
    ''' Walks the text from its last character to its first and appends each character's code plus
    ''' one, so the result is reversed and shifted: "ba" is read as "a","b" and gives "bc". Asc and
    ''' Chr work through the system ANSI code page, and empty input returns an empty string.
    ''' </summary>
    Public Function 解密(Text As String) As String
        Dim TempChar As Integer
        Dim Result As String = ""
        Dim TempIndex As Integer = Len(Text)
        Do While TempIndex >= 1
            TempChar = Asc(Mid(Text, TempIndex, 1))
            TempChar = TempChar + 1
            Result = Result + Chr(TempChar)
            TempIndex = TempIndex - 1
        Loop
        Return Result
    End Function

    '当前系统内存查看
    Public Function 可用内存() As Integer
        Try
            Dim objWMIService As Object
            Dim objItems As Object
            Dim objItem As Object
            Dim strComputer As String
            strComputer = "."
            ' Late-bound WMI connection to root\cimv2 on the local machine, with "." as the
            ' computer name and impersonation of the caller.
            objWMIService = GetObject("winmgmts:" & _
                            "{impersonationLevel=impersonate}!\\" & _
                            strComputer & "\root\cimv2")
            objItems = objWMIService.ExecQuery("Select * from Win32_OperatingSystem")
            For Each objItem In objItems
                ' FreePhysicalMemory is given in kilobytes, so one division by 1024 yields
                ' megabytes; only the first returned instance is read.
                Return objItem.FreePhysicalMemory / 1024
            Next
            Return ""
        Catch ex As Exception
        End Try
    End Function

    '内存总数查看
    Public Function 总内存数() As Integer
        Try
            Dim objWMIService As Object
            Dim objItems As Object
            Dim objItem As Object
            Dim strComputer As String
            strComputer = "."
            objWMIService = GetObject("winmgmts:" & _
                            "{impersonationLevel=impersonate}!\\" & _
                            strComputer & "\root\cimv2")
            objItems = objWMIService.ExecQuery("Select * from Win32_ComputerSystem")
            For Each objItem In objItems
                ' TotalPhysicalMemory is in bytes, so dividing twice by 1024 yields megabytes:
                ' 8589934592 bytes becomes 8192.
                Return objItem.TotalPhysicalMemory / 1024 / 1024
            Next
            Return ""
        Catch ex As Exception
        End Try
    End Function


    Public Function downurl(ByVal url As String) As String
        Dim wc As New System.Net.WebClient
        ' Any network or HTTP error from DownloadString is passed up to the caller unhandled.
        Dim s As String = wc.DownloadString(url)
        Return s
    End Function

    Public Function chkcontent(content As String, 特征码 As String) As Boolean
        Dim chk As Boolean = False
        ' Keywords arrive as one pipe-separated list; lowering both the list and the content makes
        ' the match ignore case, and the first keyword found ends the scan.
        Dim chklist() As String = 特征码.ToLower.Split("|"c)
        content = content.ToLower
        For Each i As String In chklist
            ' An empty keyword, from "a||b" or a trailing "|", is passed over.
            If i <> "" AndAlso content.IndexOf(i) > -1 Then
                chk = True
                Exit For
            End If
        Next
        Return chk
    End Function

    ''' <summary>
    ''' Matches like chkcontent but returns the first keyword found, lower-cased, or an empty string
    ''' when none occurs: keywords "Foo|bar" against "a BAR" give "bar".
    ''' </summary>
    Public Function chkcontent2(content As String, 特征码 As String) As String

        Dim chk As String = ""
        Dim chklist() As String = 特征码.ToLower.Split("|"c)
        content = content.ToLower
        For Each i As String In chklist
            If i <> "" AndAlso content.IndexOf(i) > -1 Then
                chk = i
                Exit For
            End If
        Next
        Return chk
    End Function

    Public Sub DownloadFile(ByVal URL As String, ByVal Filename As String, ByVal Prog As ToolStripProgressBar, ByVal kk As ToolStripLabel)
        ' The WebRequest is implicitly converted to HttpWebRequest, so the URL has to use an http
        ' or https scheme.
        Dim Response As System.Net.HttpWebResponse, Request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(URL)
        Dim total As Long
        Dim Stream As System.IO.Stream, File As System.IO.Stream
        Dim Buffer As Byte(), BytesRead As Integer, TotalBytesRead As Long
        Response = Request.GetResponse()
        total = Response.ContentLength
        ' A server that sends no length (a chunked answer) gives -1: the bar is then left as it is.
        If total > 0 Then Prog.Maximum = total
        kk.Text = "正在下载文件:" & CInt(total / 1024) & " KB"
        Stream = Response.GetResponseStream()
        File = New System.IO.FileStream(Filename, System.IO.FileMode.Create)
        TotalBytesRead = 0
        ' An upper bound of 1024 makes a 1025-byte buffer; each Read fills up to that many bytes
        ' and returns 0 once the response ends.
        ReDim Buffer(1024)

        BytesRead = Stream.Read(Buffer, 0, Buffer.Length)
        Do While (BytesRead > 0)
            ' Lets the form process pending messages between chunks so the progress bar and label
            ' repaint while the loop blocks the UI thread.
            Application.DoEvents()
            File.Write(Buffer, 0, BytesRead)
            TotalBytesRead = BytesRead + TotalBytesRead
            If total > 0 Then Prog.Value = TotalBytesRead
            ' Shows kilobytes received over the total: 51200 of 102400 bytes reads "50 KB/100 KB".
            kk.Text = "正在下载文件:" & CInt(TotalBytesRead / 1024) & " KB/" & CInt(total / 1024) & " KB"
            BytesRead = Stream.Read(Buffer, 0, Buffer.Length)
        Loop
        File.Close()
        Stream.Close()
    End Sub


    ''' <summary>
    ''' A file counts as in use when it exists but cannot be opened for reading with FileShare.None;
    ''' any exception keeps inUse True, and a missing file returns False.
    ''' </summary>
    Public Function IsFileInUse(ByVal fileName As String) As Boolean
        Dim inUse As Boolean = True
        If File.Exists(fileName) Then
            Dim fs As FileStream = Nothing
            Try
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.None)
                inUse = False
            Catch
            Finally
                If fs IsNot Nothing Then
                    fs.Close()
                End If
            End Try
            Return inUse
        Else
            Return False
        End If
    End Function

    Public Function GetEncodingOfFile(filename As String) As Encoding
        Dim ubuffer As Byte()
        Dim ubufsize As Integer
        Using fs As New FileStream(filename, FileMode.Open, FileAccess.Read)
            ' The buffer is sized to the whole file, so the entire content is held in memory for
            ' the byte-order-mark checks below.
            ReDim ubuffer(fs.Length - 1)
            ubufsize = fs.Read(ubuffer, 0, ubuffer.Length)
            ' The UTF-8 scan comes first, so valid multi-byte UTF-8 is reported as UTF8 even
            ' without a byte-order mark; the mark checks are reached only when the scan fails.
            If IsUTF8(fs) Then Return Encoding.UTF8
        End Using
        ' Byte-order marks: EF BB BF is UTF-8; FF FE followed by 00 00 is UTF-32 little-endian and
        ' otherwise UTF-16 little-endian, so the four-byte test must sit inside the FF FE branch;
        ' FE FF is UTF-16 big-endian; 00 00 FE FF is UTF-32 big-endian.
        If ubuffer.Length > 2 AndAlso ubuffer(0) = &HEF AndAlso ubuffer(1) = &HBB AndAlso ubuffer(2) = &HBF Then
            Return Encoding.UTF8
        ElseIf ubuffer.Length >= 2 AndAlso ubuffer(0) = &HFF AndAlso ubuffer(1) = &HFE Then
            If ubuffer.Length >= 4 AndAlso ubuffer(2) = 0 AndAlso ubuffer(3) = 0 Then
                Return Encoding.UTF32
            Else
                Return Encoding.Unicode
            End If
        ElseIf ubuffer.Length >= 2 AndAlso ubuffer(0) = &HFE AndAlso ubuffer(1) = &HFF Then
            Return Encoding.BigEndianUnicode
        ElseIf ubuffer.Length >= 4 AndAlso ubuffer(0) = 0 AndAlso ubuffer(1) = 0 AndAlso ubuffer(2) = &HFE AndAlso ubuffer(3) = &HFF Then
            Return Encoding.GetEncoding("UTF-32BE")
        End If
        ' With no recognised mark the system's default ANSI code page is assumed.
        Return Encoding.Default
    End Function

    ''' <summary>
    ''' Validates the whole stream as UTF-8 one byte at a time: a lead byte's run of leading 1 bits
    ''' sets how many continuation bytes follow, and each of those must match the 10xxxxxx pattern.
    ''' </summary>
    Public Function IsUTF8(sbInputStream As FileStream) As Boolean
        sbInputStream.Seek(0, SeekOrigin.Begin)
        Dim allAscii As Boolean = True
        Dim curByte As Byte
        Dim bytesRemaining As Byte = 0
        For index As Integer = 0 To sbInputStream.Length - 1
            curByte = CByte(sbInputStream.ReadByte())
            If (curByte And &H80) <> 0 Then allAscii = False
            If bytesRemaining = 0 Then
                If curByte >= &H80 Then
                    Do
                        ' Shifting left counts the leading 1 bits: lead byte &HE2 (11100010)
                        ' counts 3, and the decrement leaves 2 continuation bytes expected, while
                        ' a stray 10xxxxxx byte counts 1, drops to 0 and is rejected.
                        curByte = curByte << 1
                        bytesRemaining = bytesRemaining + 1
                    Loop While (curByte And &H80) <> 0
                    bytesRemaining = bytesRemaining - 1
                    If bytesRemaining = 0 Then Return False
                End If
            Else
                If (curByte And &HC0) <> &H80 Then Return False
                bytesRemaining = bytesRemaining - 1
            End If
        Next
        ' A sequence cut short at end of file fails, and pure ASCII also returns False so the
        ' caller falls through to the mark checks.
        If bytesRemaining > 0 Then Return False
        If allAscii Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Collects the account name of each access rule on the folder, explicit and inherited,
    ''' translated to NTAccount form, skipping SYSTEM and Administrators; an account with several
    ''' rules appears several times, and a missing folder gives an empty list.
    ''' </summary>
    Public Function GetDirectoryAccountSecurity(ByVal DirName As String) As List(Of String)
        Dim accounts As New List(Of String)
        Dim dirPath As New DirectoryInfo(DirName)
        If dirPath.Exists Then            '检测该路径是否存在
            Dim ds As DirectorySecurity = Directory.GetAccessControl(DirName, System.Security.AccessControl.AccessControlSections.All)
            For Each rule As System.Security.AccessControl.FileSystemAccessRule In ds.GetAccessRules(True, True, GetType(System.Security.Principal.NTAccount))
                If rule.IdentityReference.Value <> "NT AUTHORITY\SYSTEM" AndAlso rule.IdentityReference.Value <> "BUILTIN\Administrators" Then
                    accounts.Add(rule.IdentityReference.Value)
                End If
            Next
        End If
        Return accounts
    End Function

    Public Sub RemoveDirectoryAccountSecurity(ByVal DirName As String, ByVal Account As String)
        Dim dirPath As New DirectoryInfo(DirName)
        If dirPath.Exists Then            '检测该路径是否存在
            Dim NTAccount As NTAccount = New NTAccount(System.Environment.MachineName, Account)
            Dim dps As DirectorySecurity = dirPath.GetAccessControl()
            Dim allowRule As FileSystemAccessRule = New FileSystemAccessRule(Account, FileSystemRights.FullControl, AccessControlType.Allow)
            Dim denyRule As FileSystemAccessRule = New FileSystemAccessRule(Account, FileSystemRights.FullControl, AccessControlType.Deny)
            Dim iFlags As InheritanceFlags = InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit
            Dim pFlags As PropagationFlags = PropagationFlags.NoPropagateInherit Or PropagationFlags.InheritOnly
            dps.AccessRuleFactory(NTAccount, 983551, False, iFlags, pFlags, AccessControlType.Allow)
            ' RemoveAccessRuleAll matches on account and allow or deny type, not on rights, so
            ' these two calls strip every explicit allow and every explicit deny rule for the
            ' account whatever rights they hold.
            dps.RemoveAccessRuleAll(allowRule)
            dps.RemoveAccessRuleAll(denyRule)
            dirPath.SetAccessControl(dps)
        End If
    End Sub         '调用此函数移除该用户帐号在此目录上的权限

    ''' <summary>
    ''' FullControl adds an allow rule that only subfolders inherit, since InheritOnly keeps it off
    ''' the folder itself; ReadOnly, Write and Modify add allow rules on the folder alone; Delete
    ''' drops all explicit allow rules for the user; any other name writes the list back unchanged.
    ''' </summary>
    Public Sub addpathPower(ByVal pathname As String, ByVal username As String, ByVal power As String)
        Dim objfso As New DirectoryInfo(pathname) '//获取该文件夹属性
        If (objfso.Attributes & 1) <> 0 Then
            objfso.Attributes = FileAttributes.Normal
        End If

        Dim objACL As DirectorySecurity = objfso.GetAccessControl '//获取该文件夹的访问控制列表
        Select Case power

            Case "FullControl"
                objACL.AddAccessRule(New FileSystemAccessRule(username, FileSystemRights.FullControl, InheritanceFlags.ContainerInherit, PropagationFlags.InheritOnly, AccessControlType.Allow)) '添加权限指定用户完全控制
            Case "ReadOnly"
                objACL.AddAccessRule(New FileSystemAccessRule(username, FileSystemRights.Read, AccessControlType.Allow)) '//添加权限指定用户只读
            Case "Write"
                objACL.AddAccessRule(New FileSystemAccessRule(username, FileSystemRights.Write, AccessControlType.Allow)) '//添加权限指定用户写入
            Case "Modify"
                objACL.AddAccessRule(New FileSystemAccessRule(username, FileSystemRights.Modify, AccessControlType.Allow)) '//添加权限指定用户修改
            Case "Delete"
                objACL.RemoveAccessRuleAll(New FileSystemAccessRule(username, FileSystemRights.FullControl, AccessControlType.Allow)) '//删除指定用户权限
                objfso.SetAccessControl(objACL)
            Case Else

                objfso.SetAccessControl(objACL)

        End Select
        ' The rule added above takes effect only once the list is written back to the folder.
        objfso.SetAccessControl(objACL)

    End Sub 'addpathPower

    Public Sub addDirectorySecurity(ByVal FileName As String, ByVal Account As String, ByVal UserRights As String)
        Dim Rights As FileSystemRights
        ' Maps a one-letter code, ignoring case: R read, C change permissions, F full control, P
        ' delete; any other letter leaves Rights at zero.
        If UCase(UserRights) = "R" Then
            Rights = FileSystemRights.Read
        ElseIf UCase(UserRights) = "C" Then
            Rights = FileSystemRights.ChangePermissions
        ElseIf UCase(UserRights) = "F" Then
            Rights = FileSystemRights.FullControl
        ElseIf UCase(UserRights) = "P" Then
            Rights = FileSystemRights.Delete
        End If


        Dim FileAR As New FileSystemAccessRule(Account, Rights, InheritanceFlags.None, PropagationFlags.NoPropagateInherit, AccessControlType.Allow)
        Dim dir As New DirectoryInfo(FileName)                '创建一个目录对象
        Dim FileAC As DirectorySecurity = dir.GetAccessControl()      '获得目录的ACL
        ' Set replaces the account's existing allow rules with this one, which has no inheritance
        ' flags and so covers the folder itself only.
        FileAC.ModifyAccessRule(AccessControlModification.Set, FileAR, True)
        '设置访问规则, 并返回一个值, 表明修改是否成功.

        Dim EI As InheritanceFlags = New InheritanceFlags()      '设置继承标志
        EI = InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit
        '这个标志将设置该目录下面的文件夹继承父文件夹的权限

        Dim FAR As New FileSystemAccessRule(Account, Rights, EI, PropagationFlags.InheritOnly, AccessControlType.Allow)     '创建另一个访问控制规则
        ' Add merges a second rule with the same rights that only subfolders and files inherit, so
        ' the two rules together give the account those rights on the folder and everything
        ' beneath it.
        FileAC.ModifyAccessRule(AccessControlModification.Add, FAR, True)               '添加访问规则
        dir.SetAccessControl(FileAC)                                                  '将修改后的ACL设置到目录上
        ' Reached only after SetAccessControl returns without an exception, so the message follows
        ' a completed write.
        MessageBox.Show("设置好了!", "乐博网提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
    End Sub
End Module
