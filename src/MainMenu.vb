' Checks on load whether the monitoring settings stored in an Access database are complete, and
' shows each result on a label: blue when set, red when not. Each check opens its own Jet OLE DB
' connection to the path chosen in the Load handler and reads one scalar value. The Load handler
' then fetches the current date over HTTP into the form title and compares it with a fixed usage
' limit. It enables the monitoring button only when all four labels are blue. The other buttons
' open other forms and close this one.
Imports System.Data.OleDb

Imports System.Net

Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class MainMenu
    'NTP取得先（国立情報通信研究所）
    ReadOnly NTPserverURL As String = My.Settings.NTPserverURL

    'ネット時刻取得
    Public Sub GetNTP()
        ' The whole response is read before parsing. A failed request throws out of GetNTP, and so
        ' out of the Load handler.
        Dim _wreq As HttpWebRequest = WebRequest.Create(NTPserverURL)
        Dim _wres As HttpWebResponse = _wreq.GetResponse()
        Dim _sr As StreamReader
        Dim _resstr As String
        Dim _enc As Encoding = Encoding.GetEncoding("Shift_JIS")
        Dim _stmRes As Stream = _wres.GetResponseStream()
        Dim _regex As Regex
        Dim _match As Match

        _sr = New StreamReader(_stmRes, _enc)
        _resstr = _sr.ReadToEnd()
        _sr.Close()
        _wres.Close()

        ' Takes the first run of digits containing a decimal point, such as "3600.5"; any later
        ' matches are ignored.
        _regex = New Regex("\d+\.\d+", RegexOptions.IgnoreCase)

        _match = _regex.Match(_resstr)
        If _match.Success Then
            ' The number is read as seconds and divided by 86400 to give days. It is then shifted
            ' by 2 days plus 0.375 day (9 hours) to form an OLE Automation date, so 86400 becomes
            ' 1 + 2.375 = 3.375. Only month/day/year is kept, written into the form title where
            ' the Load handler reads it. If nothing matches, the title stays unchanged.
            Me.Text = DateTime.FromOADate(_match.Value / (24 * 60 * 60) + 2 + 0.375).ToString("MM/dd/yyyy")
        End If
    End Sub

    '設定水位の表示 
    Public Sub SWL_Show()

        '設定されている場合は水位を表示、未設定の場合は赤字で表示
        Using DB_CS As New OleDbConnection()
            Using _cmd As OleDbCommand = DB_CS.CreateCommand()
                DB_CS.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" + DB_Path + ";User Id=Admin;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                _cmd.CommandText = "SELECT H_WL FROM SWL WHERE ID=1"
                DB_CS.Open()
                ' A DBNull height counts as not set. Otherwise the query runs a second time to get
                ' the value for display.
                If IsDBNull(_cmd.ExecuteScalar()) Then
                    Label13.Text = "設定されていません"
                    Label13.ForeColor = Color.Red
                Else
                    ' Appends the metre unit to the stored height.
                    Label13.Text = _cmd.ExecuteScalar() & "m"
                    Label13.ForeColor = Color.Blue
                End If
            End Using
        End Using

    End Sub


    ' 送信元データの確認 
    Public Sub S_MailA()

        '設定されている場合はOK、未設定の場合は赤字で表示
        Using DB_CS As New OleDbConnection()
            Using _cmd As OleDbCommand = DB_CS.CreateCommand()
                DB_CS.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" + DB_Path + ";User Id=Admin;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                _cmd.CommandText = "SELECT URL FROM WebURL WHERE ID=2"
                DB_CS.Open()
                If IsDBNull(_cmd.ExecuteScalar()) Then
                    Label10.Text = "設定されていません"
                    Label10.ForeColor = Color.Red
                Else
                    ' Only whether the address exists is shown, not the address itself.
                    Label10.Text = "OK"
                    Label10.ForeColor = Color.Blue
                End If
            End Using
        End Using

    End Sub

    '送信先データの確認 
    Public Sub MailA_T()

        '設定されている場合はOK、未設定の場合は赤字で表示
        Using DB_CS As New OleDbConnection()
            Using _cmd As OleDbCommand = DB_CS.CreateCommand()
                DB_CS.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" + DB_Path + ";User Id=Admin;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                _cmd.CommandText = "SELECT COUNT(Effect) FROM MailA WHERE Effect = TRUE"
                DB_CS.Open()
                ' COUNT gives the number of recipients whose Effect flag is true. Zero means no
                ' active recipient, so the label turns red.
                If _cmd.ExecuteScalar() = 0 Then
                    Label11.Text = "設定されていません"
                    Label11.ForeColor = Color.Red
                Else
                    Label11.Text = "OK"
                    Label11.ForeColor = Color.Blue
                End If
            End Using
        End Using

    End Sub


    '監視場所設定状況を確認
    Public Sub WebURL_T()

        '設定されている場合は場所を表示、未設定の場合は赤字で表示
        Using DB_CS As New OleDbConnection()
            Using _cmd As OleDbCommand = DB_CS.CreateCommand()
                DB_CS.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" + DB_Path + ";User Id=Admin;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                _cmd.CommandText = "SELECT 観測場所 FROM WebURL WHERE ID=1"
                DB_CS.Open()
                If IsDBNull(_cmd.ExecuteScalar()) Then
                    Label6.Text = "設定されていません"
                    Label6.ForeColor = Color.Red
                Else
                    ' Shows the stored location name itself rather than "OK".
                    Label6.Text = _cmd.ExecuteScalar
                    Label6.ForeColor = Color.Blue
                End If
            End Using
        End Using


    End Sub

    '監視画面に移る
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Opens the monitoring form, then closes the menu.
        Get_WL.Show()
        Me.Close()
    End Sub

    Private Sub MainMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must be set first, because every check below builds its connection string from DB_Path.
        DB_Path = Application.StartupPath + "\WLIdb.mdb"

        ' Stays disabled unless the checks below find every setting present.
        Button2.Enabled = False

        WebURL_T()          '観測場所
        MailA_T()           '送信先データ
        S_MailA()           '送信元データ
        SWL_Show()           '設定水位

        ' Must run before the limit check, which reads the date this puts into the title.
        GetNTP()            'ネット時刻取得

        '使用期限からリミットが切れていないか確認するプログラム
        If TimeLimit < Me.Text Then
            MsgBox("アプリの使用期限が過ぎています")
            Button3.Enabled = False
            Button4.Enabled = False
        End If

        '全ての設定確認後監視ボタンを押せるようにする
        If Label6.ForeColor = Color.Blue And Label10.ForeColor = Color.Blue And Label11.ForeColor = Color.Blue And Label13.ForeColor = Color.Blue Then
            Button2.Enabled = True
        End If
    End Sub

    '使用期限
    Private Const TimeLimit As Date = #12/31/2015#

    '終了ボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        End
    End Sub

    '設定ボタン
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Opens the settings form and closes the menu; the data button below works the same way.
        Est.Show()
        Me.Close()
    End Sub

    'データボタン
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        F_Data.Show()
        Me.Close()
    End Sub

End Class
