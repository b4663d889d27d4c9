Imports System.IO

''' <summary>
''' Serves stubs/www (the time service and station page stand-ins) on 127.0.0.1:8080 for the tests,
''' unless a server is already there.
''' </summary>
Public Class StandIns
    ''' <summary>
    ''' Set only by the first Web read that finds no listener on 8080; while it is set, later reads
    ''' skip starting a server.
    ''' </summary>
    Private Shared Server As Process

    Public Shared ReadOnly Property Web As String
        Get
            If Server Is Nothing AndAlso Not Listening(8080) Then
                Dim dir = AppDomain.CurrentDomain.BaseDirectory
                Do Until Directory.Exists(Path.Combine(dir, "stubs", "www"))
                    ' TrimEnd drops a trailing slash so that GetDirectoryName moves up one folder
                    ' rather than just removing the slash.
                    dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
                Loop
                Server = Process.Start(New ProcessStartInfo("python3", "-m http.server --cgi --bind 127.0.0.1 --directory """ & Path.Combine(dir, "stubs", "www") & """ 8080") With {.UseShellExecute = False, .RedirectStandardError = True})
                ' Kills the python server when the test domain unloads.
                AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Server.Kill()
                ' Polls every 100 ms until connections succeed, so the URL answers once returned.
                Do Until Listening(8080)
                    Threading.Thread.Sleep(100)
                Loop
            End If
            Return "http://127.0.0.1:8080/"
        End Get
    End Property

    ''' <summary>
    ''' A completed TCP connect means something listens; a refused connect throws SocketException
    ''' and yields False.
    ''' </summary>
    Private Shared Function Listening(ByVal port As Integer) As Boolean
        Try
            Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function
End Class
