Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' An SMTP server on 127.0.0.1:25 for the tests: it takes every mail and keeps its sender,
''' recipients, subject and body.
''' </summary>
Public Class SmtpSink
    Implements IDisposable

    Public Class Mail
        Public From As String
        Public ReadOnly [To] As New List(Of String)
        Public Subject As String
        Public Body As String
    End Class

    ''' <summary>
    ''' The serving thread adds to this list under SyncLock, while the tests read it.
    ''' </summary>
    Public ReadOnly Mails As New List(Of Mail)
    Private ReadOnly Listener As New TcpListener(Net.IPAddress.Loopback, 25)

    Public Sub New()
        ' The listener starts in the constructor, so a client that connects right after
        ' construction is queued, not refused.
        Listener.Start()
        ' A background thread does not keep the test process alive.
        Dim thread As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        thread.Start()
    End Sub

    Private Sub Serve()
        ' Stop makes the blocked AcceptTcpClient throw, which ends the loop through the Catch.
        Try
            Do
                ' Clients are served one at a time, one command line at a time.
                Using client = Listener.AcceptTcpClient(), reader As New StreamReader(client.GetStream()), writer As New StreamWriter(client.GetStream())
                    writer.AutoFlush = True
                    writer.Write("220 localhost" & vbCrLf)
                    Dim mail As Mail = Nothing
                    Dim line = reader.ReadLine()
                    ' The session ends on QUIT or when the client closes the stream.
                    Do Until line Is Nothing OrElse line.ToUpperInvariant() = "QUIT"
                        If line.ToUpperInvariant().StartsWith("MAIL FROM:") Then
                            ' Each MAIL FROM starts a new Mail: "MAIL FROM:<x>" keeps just x.
                            mail = New Mail With {.From = line.Substring(10).Trim("<"c, ">"c, " "c)}
                        ElseIf line.ToUpperInvariant().StartsWith("RCPT TO:") Then
                            ' Each RCPT TO adds one recipient to the current Mail.
                            mail.To.Add(line.Substring(8).Trim("<"c, ">"c, " "c))
                        ElseIf line.ToUpperInvariant() = "DATA" Then
                            writer.Write("354 end with ." & vbCrLf)
                            Dim body As String = Nothing
                            line = reader.ReadLine()
                            ' Header lines are read up to the first empty line, keeping only the
                            ' Subject. After that, body lines are joined with no line breaks.
                            Do Until line = "."
                                If body IsNot Nothing Then
                                    body &= line
                                ElseIf line = "" Then
                                    body = ""
                                ElseIf line.StartsWith("Subject: ") Then
                                    mail.Subject = line.Substring(9)
                                End If
                                line = reader.ReadLine()
                            Loop
                            mail.Body = body
                            SyncLock Mails
                                Mails.Add(mail)
                            End SyncLock
                        End If
                        ' Every command, including the end of DATA, is answered "250 ok".
                        writer.Write("250 ok" & vbCrLf)
                        line = reader.ReadLine()
                    Loop
                    writer.Write("221 bye" & vbCrLf)
                End Using
            Loop
        Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is IOException
            ' Dispose stopped the listener.
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Stop()
    End Sub
End Class
