' Replacement for jmail's Message, a COM mail component that can't be had here.
' It sends the message through System.Net.Mail to the server named in Send: "host" or "host:port".
Imports System.Net
Imports System.Net.Mail

Namespace Global.jmail
    Public Class Message
        Public Property Logging As Boolean
        Public Property Silent As Boolean
        Public Property ContentType As String = "text/plain"
        Public Property From As String
        Public Property FromName As String
        Public Property ReplyTo As String
        Public Property Subject As String
        Public Property Body As String
        Public Property MailServerUserName As String
        Public Property MailServerPassWord As String
        Private ReadOnly recipients As New List(Of MailAddress)

        Public Sub AddRecipient(ByVal address As String, ByVal name As String, ByVal pgpKey As String)
            recipients.Add(New MailAddress(address, name))
        End Sub

        ''' <summary>Sends the message; with Silent set, a failure returns False instead of throwing.</summary>
        Public Function Send(ByVal server As String, ByVal enque As Boolean) As Boolean
            Try
                Dim hostAndPort() As String = server.Split(":"c)
                Dim port As Integer = If(hostAndPort.Length > 1, CInt(hostAndPort(1)), 25)
                Using mail As New MailMessage(), client As New SmtpClient(hostAndPort(0), port)
                    mail.From = New MailAddress(From, FromName)
                    For Each recipient As MailAddress In recipients
                        mail.To.Add(recipient)
                    Next
                    If Not String.IsNullOrEmpty(ReplyTo) Then mail.ReplyToList.Add(ReplyTo)
                    mail.Subject = Subject
                    mail.Body = Body
                    mail.IsBodyHtml = ContentType = "text/html"
                    mail.BodyEncoding = System.Text.Encoding.UTF8
                    If Not String.IsNullOrEmpty(MailServerUserName) Then
                        client.Credentials = New NetworkCredential(MailServerUserName, MailServerPassWord)
                    End If
                    client.Send(mail)
                End Using
                Return True
            Catch When Silent
                Return False
            End Try
        End Function
    End Class
End Namespace
