Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Public Class Get_WL
    ''' <summary>
    ''' CDO configuration field names, as Est uses them. These URIs are keys and are never fetched.
    ''' </summary>
    Const cdoSendUsing As String = "http://schemas.microsoft.com/cdo/configuration/sendusing"
    Const cdoSmtpServer As String = "http://schemas.microsoft.com/cdo/configuration/smtpserver"
    Const cdoSmtpServerPort As String = "http://schemas.microsoft.com/cdo/configuration/smtpserverport"

    '観測場所のURLと設定水位（Decimal: 小数点以下2位の水位をそのまま比べる）
    Dim Station_URL As String
    Dim H_WL As Decimal

    ''' <summary>
    ''' Loads the station name, page URL and alert level from row 1 of their tables before the first
    ''' reading, because GetWL uses Station_URL and H_WL, and Send_Mail uses H_WL and Label2.Text.
    ''' </summary>
    Private Sub Get_WL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Using con As New OleDbConnection, cmd1 As OleDbCommand = con.CreateCommand, cmd2 As OleDbCommand = con.CreateCommand, cmd3 As OleDbCommand = con.CreateCommand
            con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            cmd1.CommandText = "SELECT 観測場所 FROM WebURL WHERE ID=1"
            cmd2.CommandText = "SELECT URL FROM WebURL WHERE ID=1"
            cmd3.CommandText = "SELECT H_WL FROM SWL WHERE ID=1"
            con.Open()
            ' Label2 holds the only copy of the station name, and Send_Mail reads it back for each
            ' mail body.
            Label2.Text = cmd1.ExecuteScalar
            Station_URL = cmd2.ExecuteScalar
            H_WL = cmd3.ExecuteScalar
        End Using
        Label4.Text = H_WL & "m"

        ' 今すぐ読み、以降は10分ごと（観測所のページは10分間隔）
        GetWL()
        ' The timer starts only after the first read returns, so a first read that throws leaves
        ' the timer stopped.
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        GetWL()
    End Sub

    '水位取得
    Public Sub GetWL()
        ' The station page is Shift_JIS, as Est reads it.
        Dim req As Net.HttpWebRequest = CType(Net.WebRequest.Create(Station_URL), Net.HttpWebRequest)
        ' GetResponse throws for a failed request or an error status, and the exception leaves
        ' GetWL before anything is stored or shown.
        Dim res As Net.HttpWebResponse = CType(req.GetResponse(), Net.HttpWebResponse)
        Dim html As String
        Using sr As New IO.StreamReader(res.GetResponseStream(), System.Text.Encoding.GetEncoding("Shift_JIS"))
            html = sr.ReadToEnd()
        End Using

        ' Each reading is "YYYY/MM/DD HH:MM" then the level in metres; the newest is the last.
        Dim mc As MatchCollection = Regex.Matches(html, "(\d{4}/\d{2}/\d{2} \d{2}:\d{2})\s+(-?\d+\.\d+)")
        ' When the page has no reading, nothing is stored, the labels keep their last values and
        ' the timer carries on.
        If mc.Count = 0 Then
            Exit Sub
        End If
        Dim O_Time As String = mc(mc.Count - 1).Groups(1).Value
        Dim WL As Decimal = mc(mc.Count - 1).Groups(2).Value

        Using con As New OleDbConnection, cmd As OleDbCommand = con.CreateCommand
            con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            ' The three "?" markers bind by position, so the parameters must be added in the
            ' column order and their names do not matter.
            cmd.CommandText = "INSERT INTO DWL(G_Time, 観測時刻, 水位) VALUES (?, ?, ?)"
            cmd.Parameters.AddWithValue("@G_Time", Now)
            cmd.Parameters.AddWithValue("@O_Time", O_Time)
            cmd.Parameters.AddWithValue("@WL", WL)
            con.Open()
            cmd.ExecuteNonQuery()
        End Using
        ' The labels change only after the row is stored, so an insert that throws leaves the
        ' previous reading on screen.
        Label6.Text = O_Time
        Label8.Text = WL & "m"

        '設定水位を超えたらメールする
        If WL > H_WL Then
            Send_Mail(O_Time, WL)
        End If
    End Sub

    ''' <summary>
    ''' Sends one separate mail to each active recipient through a single message object, whose To
    ''' is overwritten on each pass.
    ''' </summary>
    Private Sub Send_Mail(ByVal O_Time As String, ByVal WL As Decimal)
        Using con As New OleDbConnection, cmd1 As OleDbCommand = con.CreateCommand, cmd2 As OleDbCommand = con.CreateCommand, cmd3 As OleDbCommand = con.CreateCommand
            con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            cmd1.CommandText = "SELECT URL FROM WebURL WHERE ID=2"
            cmd2.CommandText = "SELECT URL FROM WebURL WHERE ID=3"
            cmd3.CommandText = "SELECT Mail_Address FROM MailA WHERE Effect=True"
            con.Open()

            ' CDO is late-bound and set up as Est's test mail is: SMTP server on port 25.
            Dim iMsg = CreateObject("CDO.Message")
            With iMsg
                ' The fields must be committed by Update before any Send. The server comes from
                ' WebURL row 3 and the port is fixed at 25.
                .Configuration.Fields.Item(cdoSendUsing) = 2
                .Configuration.Fields.Item(cdoSmtpServer) = cmd2.ExecuteScalar
                .Configuration.Fields.Item(cdoSmtpServerPort) = 25
                .Configuration.Fields.Update()
            End With

            Dim From_ADDRESS As String = cmd1.ExecuteScalar
            Using reader As OleDbDataReader = cmd3.ExecuteReader()
                While reader.Read()
                    iMsg.From = From_ADDRESS
                    iMsg.To = reader("Mail_Address").ToString
                    iMsg.Subject = "WaterLevelInformation"
                    iMsg.TextBody = "観測場所 " & Label2.Text & vbCrLf & "観測時刻 " & O_Time & vbCrLf & _
                        "水位 " & WL & "m" & vbCrLf & "設定水位 " & H_WL & "m"
                    ' A Send that throws stops the remaining recipients and propagates out of
                    ' GetWL, after the reading has already been stored.
                    iMsg.Send()
                End While
            End Using
        End Using
    End Sub

    '終了ボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Stopping the timer first keeps a tick from firing on a form that is closing.
        Timer1.Stop()
        MainMenu.Show()
        Me.Close()
    End Sub
End Class
