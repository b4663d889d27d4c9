Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>
''' A fresh copy of the shipped WLIdb.mdb where WLI looks for it, and plain SQL on it for the tests.
''' </summary>
Public Class Db
    Public Shared ReadOnly Property File As String = Path.Combine(Application.StartupPath, "WLIdb.mdb")

    Public Shared Sub Fresh()
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WLIdb.orig.mdb"), File, True)
        WLI.Module1.DB_Path = Application.StartupPath & "\WLIdb.mdb"
        WLI.My.MySettings.Default("NTPserverURL") = StandIns.Web & "cgi-bin/ntp"
    End Sub

    ''' <summary>
    ''' All four settings: the stand-in station, sender and SMTP server, the alert level, and two
    ''' active recipients and one inactive one.
    ''' </summary>
    Public Shared Sub Seed(ByVal level As Double)
        Query("UPDATE WebURL SET 観測場所=?, URL=? WHERE ID=1", "サンプル観測所", StandIns.Web & "nrpc0305gDisp.do?http://www.river.go.jp/nrpc0305gDisp.do?mode=&officeCode=0001&timeAxis=10")
        Query("UPDATE WebURL SET URL=? WHERE ID=2", "sender@example.com")
        Query("UPDATE WebURL SET URL=? WHERE ID=3", "127.0.0.1")
        Query("UPDATE SWL SET H_WL=? WHERE ID=1", level)
        Query("INSERT INTO MailA(S_Name, Mail_Address, Effect) VALUES (?, ?, 1), (?, ?, 1), (?, ?, 0)",
              "山田", "yamada@example.com", "鈴木", "suzuki@example.com", "佐藤", "sato@example.com")
    End Sub

    Public Shared Function Query(ByVal sql As String, ParamArray values() As Object) As Object
        Using con As New SqliteConnection("Data Source=" & File), cmd As SqliteCommand = con.CreateCommand()
            cmd.CommandText = sql
            For Each value In values
                cmd.Parameters.Add(New SqliteParameter() With {.Value = value})
            Next
            con.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Class
