' Stand-in for the maker's site www.foldermonitor.example, which can't be had here. It listens on
' 127.0.0.1 and is reached through the http_proxy setting. It answers index.asp with the version
' page that 版本检测 parses, built per request from site.dat, and serves the signature list
' DES-encrypted as DecryptDES reads it. As a licence server it always refuses registration.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text

Module Site
    Private ReadOnly IV() As Byte = {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8}
    Private ReadOnly PageFields() As String = {"Version", "Imprint", "Version Download", "Downloadurn", "gg", "stmp", "stmpPort", "mailuser", "mailpass"}
    Private ReadOnly ListFields() As String = {"decryptKey", "tezhengmadizhi", "tezhengmajiankonghouzhui"}

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8089)
        Dim dataFile As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "site.dat"))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("site listening on 127.0.0.1:" & port)
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Answer(client.GetStream(), ReadData(dataFile))
                Catch ex As IOException
                End Try
            End Using
        Loop
    End Sub

    Private Function ReadData(ByVal dataFile As String) As Dictionary(Of String, String)
        Dim data As New Dictionary(Of String, String)
        For Each line As String In File.ReadAllLines(dataFile)
            If line.StartsWith("#") OrElse Not line.Contains("=") Then Continue For
            data(line.Substring(0, line.IndexOf("="c))) = line.Substring(line.IndexOf("="c) + 1)
        Next
        Return data
    End Function

    Private Sub Answer(ByVal connection As Stream, ByVal data As Dictionary(Of String, String))
        Dim reader As New StreamReader(connection, Encoding.ASCII)
        Dim requestLine As String = reader.ReadLine()
        Do While reader.ReadLine() <> ""
        Loop
        Dim target As String = requestLine.Split(" "c)(1)
        Dim requested As String = Uri.UnescapeDataString(New Uri(New Uri("http://www.foldermonitor.example"), target).AbsolutePath)
        Dim signatureList As String = Uri.UnescapeDataString(New Uri(data("tezhengmadizhi")).AbsolutePath)
        Dim status As String = "200 OK", body As String
        If requested.EndsWith("/index.asp") Then
            body = VersionPage(data)
        ElseIf requested = signatureList Then
            body = Encrypt(data("signatures"), data("decryptKey"))
        Else
            status = "404 Not Found"
            body = "not found"
        End If
        Dim bytes() As Byte = Encoding.GetEncoding("gb2312").GetBytes(body)
        Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/html; charset=gb2312" & vbCrLf & "Content-Length: " & bytes.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        connection.Write(head, 0, head.Length)
        connection.Write(bytes, 0, bytes.Length)
    End Sub

    ''' <summary>
    ''' Each field is "name:value" ended by "_" (the list fields by "telvetra"); the fields it leaves
    ''' out (reggg, the registry checks) read as empty. Registration is always refused: reg is "no".
    ''' </summary>
    Private Function VersionPage(ByVal data As Dictionary(Of String, String)) As String
        Dim page As New StringBuilder("<html><body>")
        For Each field As String In PageFields
            page.Append("<br>" & field & ":" & data(field) & "_")
        Next
        page.Append("<br>reg:no_")
        For Each field As String In ListFields
            page.Append("<br>" & field & ":" & data(field) & "telvetra")
        Next
        page.Append("<br>tezhengmadaxiao:" & Encrypt(data("signatures"), data("decryptKey")).Length & "telvetra")
        Return page.Append("</body></html>").ToString()
    End Function

    Private Function Encrypt(ByVal text As String, ByVal key As String) As String
        Using des As New DESCryptoServiceProvider(), encrypted As New MemoryStream()
            Using crypto As New CryptoStream(encrypted, des.CreateEncryptor(Encoding.UTF8.GetBytes(key), IV), CryptoStreamMode.Write)
                Dim plain() As Byte = Encoding.UTF8.GetBytes(text)
                crypto.Write(plain, 0, plain.Length)
            End Using
            Return Convert.ToBase64String(encrypted.ToArray())
        End Using
    End Function
End Module
