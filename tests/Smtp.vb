Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>A small SMTP listener on 127.0.0.1 that keeps each message it is given, its body decoded.</summary>
Public Class Smtp
    ''' <summary>
    ''' Assigned when the listener binds port 0, and read by tests after construction.
    ''' </summary>
    Public ReadOnly Port As Integer
    ''' <summary>
    ''' Each entry is the commands sent before DATA, followed by the decoded message; the list is
    ''' locked because the accept thread adds entries while tests read them.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)

    Public Sub New()
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        Dim accepting As New Thread(AddressOf Accept) With {.IsBackground = True}
        accepting.Start()
    End Sub

    ''' <summary>
    ''' Serves clients one after another on a background thread; each command other than DATA and
    ''' QUIT is answered 250 ok and kept in the envelope.
    ''' </summary>
    Private Sub Accept()
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New IO.StreamReader(stream, Encoding.ASCII)
                Dim writer As New IO.StreamWriter(stream, Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
                writer.WriteLine("220 localhost ready")
                Dim envelope As New StringBuilder()
                Do
                    Dim command As String = reader.ReadLine()
                    ' A closed connection, where ReadLine gives Nothing, ends the session just as
                    ' QUIT does.
                    If command Is Nothing OrElse command.StartsWith("QUIT") Then Exit Do
                    If command.StartsWith("DATA") Then
                        writer.WriteLine("354 go on")
                        Dim data As New StringBuilder()
                        Dim line As String = reader.ReadLine()
                        ' The message ends at a line holding only a dot.
                        Do Until line = "."
                            data.Append(line & vbCrLf)
                            line = reader.ReadLine()
                        Loop
                        SyncLock Messages
                            ' The envelope is not emptied after DATA, so a second message on the
                            ' same connection carries the earlier commands too.
                            Messages.Add(envelope.ToString() & Decoded(data.ToString()))
                        End SyncLock
                    Else
                        envelope.Append(command & vbCrLf)
                    End If
                    writer.WriteLine("250 ok")
                Loop
                writer.WriteLine("221 bye")
            End Using
        Loop
    End Sub

    ''' <summary>The headers, then the body decoded from base64 where it is so sent.</summary>
    Private Shared Function Decoded(ByVal message As String) As String
        ' Headers and body are split at the first blank line; a message without one makes
        ' Substring throw.
        Dim split As Integer = message.IndexOf(vbCrLf & vbCrLf)
        Dim head As String = message.Substring(0, split), body As String = message.Substring(split + 4)
        If head.Contains("Content-Transfer-Encoding: base64") Then
            ' Line breaks are removed before decoding because base64 bodies are sent wrapped, and
            ' the bytes are read as UTF-8.
            body = Encoding.UTF8.GetString(Convert.FromBase64String(body.Replace(vbCrLf, "")))
        End If
        Return head & vbCrLf & vbCrLf & body
    End Function

    ''' <summary>
    ''' Takes the same lock the accept thread uses.
    ''' </summary>
    Public Function Count() As Integer
        SyncLock Messages
            Return Messages.Count
        End SyncLock
    End Function
End Class
