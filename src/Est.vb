' Keeps this program's settings in a password-protected Jet database and lets the user edit them.
' The settings are the MailA recipient list shown in a grid, the sender address and SMTP server in
' WebURL rows 2 and 3, the measuring point and its page URL in WebURL row 1, and the water-level
' threshold in SWL row 1. Each handler opens its own connection, runs its statements and releases
' it when its Using block ends. Load fills the grid, the sender panel and the threshold.
' CellValChange marks unsaved grid edits and is checked before leaving, before the reload after
' F_MA, and before a delete.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Net

Public Class Est
    Dim From_ADDRESS As String

    ''' <summary>
    ''' Keys into the Fields collection of a CDO.Message configuration; Button6_Click sets the send
    ''' method, server and port through three of them.
    ''' </summary>
    Const cdoSendUsing As String = "http://schemas.microsoft.com/cdo/configuration/sendusing"
    Const cdoSmtpServer As String = "http://schemas.microsoft.com/cdo/configuration/smtpserver"
    Const cdoSmtpServerPort As String = "http://schemas.microsoft.com/cdo/configuration/smtpserverport"
    Const cdoSMTPConnectionTimeout As String = "http://schemas.microsoft.com/cdo/configuration/smtpconnectiontimeout"
    Const cdoSMTPAuthenticate As String = "http://schemas.microsoft.com/cdo/configuration/smtpauthenticate"

    ''' <summary>
    ''' Shows the threshold from SWL row 1 in TextBox3. A DBNull value leaves the box untouched,
    ''' while a missing row makes ExecuteScalar return Nothing, which empties the box.
    ''' </summary>
    Public Sub SWL_Show()
        Using con As New OleDbConnection, cmd As OleDbCommand = con.CreateCommand
            con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=DB_PASSWORD"
            cmd.CommandText = "SELECT H_WL FROM SWL WHERE ID=1"
            con.Open()
            If IsDBNull(cmd.ExecuteScalar) Then
                Exit Sub
            Else
                ' The query runs a second time to fetch the value, and VB converts it to String
                ' implicitly.
                TextBox3.Text = cmd.ExecuteScalar
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Puts the sender panel into one of two modes, decided by WebURL row 2 alone. If that row is
    ''' null, the fields are editable, Button7 (save) is on and Button5 (edit) is off. Otherwise
    ''' rows 2 and 3 are shown read-only and only Button5 is on.
    ''' </summary>
    Public Sub Text2_show()
        Using con As New OleDbConnection, cmd1 As OleDbCommand = con.CreateCommand, cmd2 As OleDbCommand = con.CreateCommand
            con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=DB_PASSWORD"
            cmd1.CommandText = "SELECT URL FROM WebURL WHERE ID=2"
            cmd2.CommandText = "SELECT URL FROM WebURL WHERE ID=3"
            con.Open()
            If IsDBNull(cmd1.ExecuteScalar) Then
                TextBox2.Enabled = True
                TextBox4.Enabled = True
                Button5.Enabled = False
                Button7.Enabled = True
            Else
                TextBox2.Text = cmd1.ExecuteScalar
                TextBox4.Text = cmd2.ExecuteScalar
                TextBox2.Enabled = False
                TextBox4.Enabled = False
                Button5.Enabled = True
                Button7.Enabled = False
            End If
        End Using

    End Sub
    ''' <summary>
    ''' Writes grid edits back to MailA. The command builder derives INSERT, UPDATE and DELETE
    ''' statements from the SELECT, which needs the key column in the result. The adapter opens and
    ''' closes the connection itself, and only rows whose RowState is not Unchanged are sent.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Using con As New OleDbConnection, cmd As OleDbCommand = con.CreateCommand, da As New OleDbDataAdapter(cmd), cb As New OleDbCommandBuilder(da)

            con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=DB_PASSWORD"
            cmd.CommandText = "SELECT * FROM MailA"
            da.Update(DataGridView1.DataSource)

        End Using
        ' Cleared only after a save, so Button1, Button4 and the delete menu stop treating the
        ' grid as changed.
        CellValChange = False
    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        CellValChange = True
    End Sub
    ''' <summary>
    ''' Binds a fresh DataTable of every MailA row. Replacing DataSource drops any edited rows not
    ''' yet saved, which is why Button4 and the delete menu save before calling this.
    ''' </summary>
    Public Sub DGV_Show()

        Using con As New OleDbConnection, cmd As OleDbCommand = con.CreateCommand, da As New OleDbDataAdapter(cmd), dt As New DataTable

            con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=DB_PASSWORD"
            cmd.CommandText = "SELECT * FROM MailA"
            da.Fill(dt)
            DataGridView1.DataSource = dt
            ' ID stays in the table, hidden, so the command builder and the delete menu can still
            ' find rows. The line throws if MailA has no ID column.
            DataGridView1.Columns("ID").Visible = False
            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            DataGridView1.AllowUserToAddRows = False
        End Using

    End Sub
    ''' <summary>
    ''' True from the first cell edit until Button9_Click saves.
    ''' </summary>
    Dim CellValChange As Boolean
    ''' <summary>
    ''' Returns to the main menu. With unsaved grid edits it asks first, defaulting to No, and Yes
    ''' leaves while discarding them.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim lResalt As DialogResult
        If CellValChange = True Then

            lResalt = MessageBox.Show("送信先の変更が保存されていませんけど終了しますか？", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            If lResalt = Windows.Forms.DialogResult.Yes Then

                MainMenu.Show()
                Me.Close()
            End If

        Else
            MainMenu.Show()
            Me.Close()
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Opens the observation site's page in the default browser so the user can find a
        ' measuring point URL to paste into TextBox1.
        System.Diagnostics.Process.Start("http://www.river.go.jp/03/nrpc0301g.html")
    End Sub

    ''' <summary>
    ''' Stores the place name in Label1 and the URL in TextBox1 as WebURL row 1. Button3 is enabled
    ''' only after TextBox1_TextChanged has extracted a place name from that URL.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim lResalt As DialogResult
        lResalt = MessageBox.Show("この測定箇所で確定します", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If lResalt = Windows.Forms.DialogResult.Yes Then
            Using con As New OleDbConnection, cmd As OleDbCommand = con.CreateCommand
                con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=DB_PASSWORD"
                ' OLE DB parameters are positional: the names in AddWithValue are ignored, so the
                ' Add order must match the order of the ? marks.
                cmd.CommandText = "UPDATE WebURL SET " & "観測場所=? , URL=? " & "WHERE ID=1"
                cmd.Parameters.AddWithValue("@Place", Label1.Text)
                cmd.Parameters.AddWithValue("@URL", TextBox1.Text)
                con.Open()
                cmd.ExecuteNonQuery()
                MsgBox("更新しました")
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change to TextBox1. It checks the text against a URL pattern, downloads the
    ''' page synchronously, and pulls the place name out of it. Any mismatch disables Button3, so a
    ''' URL is saved only after this check passes.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' The pattern is not anchored at either end, so any text containing it matches. Any
        ' characters may sit between officeCode and &timeAxis=10.
        Dim str2 As String = "http://www\.river\.go\.jp/nrpc0305gDisp\.do\?mode=\&officeCode.*&timeAxis=10"
        Dim reg2 As New System.Text.RegularExpressions.Regex(str2, RegexOptions.IgnoreCase)
        Dim mc2 As System.Text.RegularExpressions.Match

        mc2 = reg2.Match(TextBox1.Text)
        If mc2.Success Then
            Dim req As Net.HttpWebRequest = CType(Net.WebRequest.Create(TextBox1.Text), Net.HttpWebRequest)
            Dim res As Net.HttpWebResponse = CType(req.GetResponse(), Net.HttpWebResponse)
            ' The page is decoded as Shift_JIS; another encoding would garble the Japanese text
            ' the next pattern searches for.
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
            Dim stream As System.IO.Stream = res.GetResponseStream()
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(stream, enc)
            Dim html As String = sr.ReadToEnd()
            ' Closing the reader closes the stream. The response is closed too, so its connection
            ' is free for the next edit of the URL.
            sr.Close()
            res.Close()
            ' The lookbehind and lookahead keep only the text between テレメータ水位( and ). Because .*
            ' is greedy and stops at a newline, テレメータ水位(A)x(B) on one line yields A)x(B.
            Dim str As String = "(?<=テレメータ水位\()(.*)(?=\))"
            Dim reg As New System.Text.RegularExpressions.Regex(str, RegexOptions.IgnoreCase)
            Dim mc As System.Text.RegularExpressions.Match
            mc = reg.Match(html)
            If mc.Success Then
                Label1.Text = mc.Value
                Button3.Enabled = True
            Else
                MsgBox("URLが適切ではありません")
                Button3.Enabled = False
                Label1.Text = ""
            End If
        Else
            ' Unlike the inner failure branch, Label1 keeps its old text here; Button3 is still
            ' disabled, so that text cannot be saved.
            MsgBox("URLが適切ではありません")

            Button3.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Button3 starts off until a URL checks out, and all four group boxes stay hidden until a
    ''' radio button picks one.
    ''' </summary>
    Private Sub Est_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Button3.Enabled = False
        DGV_Show()
        Text2_show()
        SWL_Show()
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
    End Sub

    ''' <summary>
    ''' Each radio handler shows one box and hides the rest: RadioButton1 shows GroupBox3,
    ''' RadioButton2 shows GroupBox2, RadioButton3 shows GroupBox1 and RadioButton4 shows GroupBox4.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox3.Visible = True
        GroupBox4.Visible = False
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        GroupBox1.Visible = False
        GroupBox2.Visible = True
        GroupBox3.Visible = False
        GroupBox4.Visible = False
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        GroupBox1.Visible = True
        GroupBox2.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
    End Sub
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = True
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' ShowDialog blocks, so the save and reload below run only after F_MA closes.
        F_MA.ShowDialog()
        ' The reload would discard unsaved grid edits, so they are saved first.
        If CellValChange Then Button9_Click(Nothing, Nothing)
        DGV_Show()
    End Sub

    ''' <summary>
    ''' Unlocks the sender fields for editing, and Button7 stores them.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        TextBox2.Enabled = True
        TextBox4.Enabled = True
        Button5.Enabled = False
        Button7.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves the sender address and SMTP server as WebURL rows 2 and 3. Either field empty returns
    ''' without a message. TextBox4 is only checked for being non-empty.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If TextBox2.Text = "" Or TextBox4.Text = "" Then
            Exit Sub
        End If
        Dim str2 As String = "^[A-Z0-9._%+-]+@[A-Z0-9.-]+\.[A-Z]{2,4}$"
        Dim reg2 As New System.Text.RegularExpressions.Regex(str2, RegexOptions.IgnoreCase)
        Dim mc2 As System.Text.RegularExpressions.Match

        mc2 = reg2.Match(TextBox2.Text)

        If mc2.Success Then
            Dim lResalt As DialogResult
            lResalt = MessageBox.Show("送信元情報を確定します", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            If lResalt = Windows.Forms.DialogResult.Yes Then

                Using con As New OleDbConnection, cmd1 As OleDbCommand = con.CreateCommand, cmd2 As OleDbCommand = con.CreateCommand

                    con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=DB_PASSWORD"
                    cmd1.CommandText = "UPDATE WebURL SET " & "URL=? " & "WHERE ID=2"
                    cmd1.Parameters.AddWithValue("@URL", TextBox2.Text)
                    cmd2.CommandText = "UPDATE WebURL SET " & "URL=? " & "WHERE ID=3"
                    cmd2.Parameters.AddWithValue("@URL", TextBox4.Text)

                    con.Open()
                    ' The two updates share one connection without a transaction, so if the second
                    ' throws, row 2 has already changed.
                    cmd1.ExecuteNonQuery()
                    cmd2.ExecuteNonQuery()
                    TextBox2.Enabled = False
                    TextBox4.Enabled = False
                    MsgBox("更新しました")
                    Button5.Enabled = True
                    Button7.Enabled = False
                End Using
            End If
        Else
            MsgBox("正しいメールアドレスですか？")
        End If

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' IsNumeric accepts input such as 1.5 or -2, and rejects empty or alphabetic text. The
        ' text itself is passed as the parameter, so the SWL column's type decides how it is
        ' stored.
        If TextBox3.Text = "" Or Not IsNumeric(TextBox3.Text) Then
            MsgBox("入力値が不適切です")
            Exit Sub
        End If
        Dim lResalt As DialogResult
        lResalt = MessageBox.Show("設定水位を確定します", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If lResalt = Windows.Forms.DialogResult.Yes Then

            Using con As New OleDbConnection, cmd1 As OleDbCommand = con.CreateCommand

                con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=DB_PASSWORD"
                cmd1.CommandText = "UPDATE SWL SET " & "H_WL=? " & "WHERE ID=1"
                cmd1.Parameters.AddWithValue("@H_WL", TextBox3.Text)

                con.Open()
                cmd1.ExecuteNonQuery()

                MsgBox("更新しました")

            End Using
        End If
    End Sub

    ''' <summary>
    ''' A new menu is built each time and handed to the grid, which shows it at the pointer. The
    ''' second item has no Click handler, so it only closes the menu.
    ''' </summary>
    Private Sub DataGridView1_CellContextMenuStripNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles DataGridView1.CellContextMenuStripNeeded

        ' A header cell has no row to delete.
        If e.RowIndex < 0 Then Exit Sub

        Dim conMenu As New ContextMenuStrip()
        Dim menuClose As New ToolStripMenuItem()
        Dim menuDelete As New ToolStripMenuItem()

        menuDelete.Text = "削除"
        menuClose.Text = "終了"

        conMenu.Items.Add(menuDelete)
        conMenu.Items.Add(menuClose)

        ' 削除 keeps the clicked row's ID. Cells(0) is the hidden ID column, so ID must stay the
        ' first column of MailA.
        menuDelete.Tag = DataGridView1.Rows(e.RowIndex).Cells(0).Value
        ' Each menu is new, so the handler is attached once per menu, and the Tag carries that
        ' row's ID to MenuDelete_Click.
        AddHandler menuDelete.Click, AddressOf MenuDelete_Click

        e.ContextMenuStrip = conMenu
    End Sub
    ''' <summary>
    ''' After confirmation, deletes the right-clicked MailA row, then reloads the grid so the row
    ''' disappears from view.
    ''' </summary>
    Private Sub MenuDelete_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim lResalt As DialogResult
        lResalt = MessageBox.Show("消します", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If lResalt = Windows.Forms.DialogResult.Yes Then
            ' The reload below would discard unsaved grid edits, so they are saved first, before
            ' their row can be gone.
            If CellValChange Then Button9_Click(Nothing, Nothing)
            Using con As New OleDbConnection, cmd As OleDbCommand = con.CreateCommand
                con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=DB_PASSWORD"
                cmd.CommandText = "DELETE FROM MailA WHERE ID =?"
                ' The ID of the right-clicked row, which a right-click does not make current.
                cmd.Parameters.AddWithValue("@ID", DirectCast(sender, ToolStripMenuItem).Tag)
                con.Open()
                cmd.ExecuteNonQuery()
                DGV_Show()
                MsgBox("更新しました")
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Sends a fixed test mail to each MailA row whose Effect is True, through the SMTP server in
    ''' TextBox4 on port 25. No authentication field is set.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        If TextBox2.Text = "" Then
            MsgBox("送信元アドレスが設定されていません")
            Exit Sub
        End If

        ' CreateObject binds to the CDO.Message COM object late, so its members are resolved only
        ' at run time.
        Dim iMsg = CreateObject("CDO.Message")
        With iMsg
            ' CDO の設定項目
            ' CDO送信する場合には、２を使用する（固定）
            .Configuration.Fields.Item(cdoSendUsing) = 2
            ' SMTPサーバー名(Configuration-smtpserver)
            .Configuration.Fields.Item(cdoSmtpServer) = TextBox4.Text
            ' SMTPサーバーポート(Configuration-smtpserverport)
            .Configuration.Fields.Item(cdoSmtpServerPort) = 25
            ' Commits the configuration fields set above to the message.
            .Configuration.Fields.Update()
        End With

        Using con As New OleDbConnection, cmd As OleDbCommand = con.CreateCommand

            con.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=DB_PASSWORD"
            cmd.CommandText = "SELECT Mail_Address FROM MailA WHERE Effect=True"

            con.Open()
            Using reader As OleDbDataReader = cmd.ExecuteReader()
                ' One message object is reused: each row overwrites To and sends again, so each
                ' recipient gets a separate message.
                While reader.Read()

                    ' メール送信（単文）
                    iMsg.from = TextBox2.Text                          ' Fromアドレス
                    ' ToString turns a DBNull address into an empty string.
                    iMsg.To = reader("Mail_Address").ToString          ' To アドレス
                    iMsg.Subject = "WaterLevelInformation(Test)"       ' 件名(subject)
                    iMsg.textbody = "This is Test_Mail"                ' 本文(body)
                    iMsg.send()                                        ' 送信処理
                End While
            End Using
        End Using

        ' Shown even when no row matched and nothing was sent.
        MsgBox("テスト送信しました")

    End Sub
End Class
