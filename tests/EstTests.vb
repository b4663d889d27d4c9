Imports Xunit

''' <summary>
''' Each test drives Est through its controls, then checks the messages it raised and the rows
''' Db.Query reads back from the database file.
''' </summary>
Public Class EstTests
    Private Const StationForm As String = "?http://www.river.go.jp/nrpc0305gDisp.do?mode=&officeCode=0001&timeAxis=10"

    ''' <summary>
    ''' Gives a freshly copied database, seeded with an alert level of 1.5 when asked, and checks
    ''' the radio button for the group of controls the test drives.
    ''' </summary>
    Private Shared Function Shown(ByVal seeded As Boolean, ByVal group As Func(Of Est, RadioButton)) As Est
        Db.Fresh()
        If seeded Then Db.Seed(1.5)
        Dim est As New Est()
        est.Show()
        group(est).Checked = True
        Return est
    End Function

    <Fact>
    Public Sub Station_FromTheStationPage_IsSavedToWebURLRow1()
        UI.Run(
            Sub()
                Dim est = Shown(False, Function(f) f.RadioButton1)
                ' Each edit of the URL reads the page again; a connection left open makes the third wait.
                For Each office In {"0003", "0002", "0001"}
                    ' The last edit uses office 0001, so TextBox1 ends on that URL and the saved
                    ' URL must match it.
                    est.TextBox1.Text = StandIns.Web & "nrpc0305gDisp.do" & StationForm.Replace("0001", office)
                Next
                ' Label1 takes the station name read from the page.
                Assert.Equal("サンプル観測所", est.Label1.Text)
                UI.Press("Yes")
                est.Button3.PerformClick()
                ' The confirmation message comes first, then the message after the update.
                Assert.Equal({"この測定箇所で確定します", "更新しました"}, UI.Messages)
                Assert.Equal("サンプル観測所", Db.Query("SELECT 観測場所 FROM WebURL WHERE ID=1"))
                ' Confirming writes both the name and the URL into WebURL row 1.
                Assert.Equal(est.TextBox1.Text, Db.Query("SELECT URL FROM WebURL WHERE ID=1"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Station_URLNotOfTheStationForm_OrPageWithoutAStation_GivesTheMessage_And確定StaysDisabled()
        UI.Run(
            Sub()
                Dim est = Shown(False, Function(f) f.RadioButton1)
                ' A URL without the query part of StationForm is rejected before any station is
                ' shown.
                est.TextBox1.Text = StandIns.Web & "nrpc0305gDisp.do"
                Assert.False(est.Button3.Enabled)
                ' A URL with the right query part but a page that has no station is rejected too,
                ' and Label1 stays empty.
                est.TextBox1.Text = StandIns.Web & "cgi-bin/ntp" & StationForm
                Assert.False(est.Button3.Enabled)
                Assert.Equal("", est.Label1.Text)
                ' Each rejected URL gives one message, so two are expected.
                Assert.Equal({"URLが適切ではありません", "URLが適切ではありません"}, UI.Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewRecipient_EnteredInF_MA_IsAddedActive_AndShownInTheGrid()
        UI.Run(
            Sub()
                Dim est = Shown(False, Function(f) f.RadioButton2)
                UI.Answers.Enqueue(
                    Sub(form)
                        ' The action casts the form it receives to F_MA, fills the name and
                        ' address and presses F_MA's Button1.
                        Dim ma = DirectCast(form, F_MA)
                        ma.TextBox1.Text = "田中"
                        ma.TextBox2.Text = "tanaka@example.com"
                        ma.Button1.PerformClick()
                    End Sub)
                est.Button4.PerformClick()
                ' Est must be enabled again once the new recipient is added.
                Assert.True(est.Enabled)
                ' The database is unseeded, so the new recipient is the grid's only row.
                Assert.Equal("tanaka@example.com", est.DataGridView1.Rows.Cast(Of DataGridViewRow)().Single().Cells("Mail_Address").Value)
                ' A recipient added this way starts with Effect true.
                Assert.Equal(True, Db.Query("SELECT Effect FROM MailA WHERE S_Name=?", "田中"))
            End Sub)
    End Sub

    <Fact>
    Public Sub F_MA_RejectsABadAddressWithTheMessage_AndAnEmptyFieldSilently()
        UI.Run(
            Sub()
                Db.Fresh()
                Dim ma As New F_MA()
                ma.Show()
                ma.TextBox1.Text = "田中"
                ' An address without a dot after "@" is refused with a message.
                ma.TextBox2.Text = "tanaka@example"
                ma.Button1.PerformClick()
                ' An empty name is refused with no message, so only one message is expected.
                ma.TextBox1.Text = ""
                ma.TextBox2.Text = "tanaka@example.com"
                ma.Button1.PerformClick()
                Assert.Equal({"正しいメールアドレスですか？"}, UI.Messages)
                ' Neither attempt adds a row, and F_MA stays open.
                Assert.Equal(0L, Db.Query("SELECT COUNT(*) FROM MailA"))
                Assert.False(ma.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub GridEdit_SavedWith編集保存_Persists()
        UI.Run(
            Sub()
                Dim est = Shown(True, Function(f) f.RadioButton2)
                Dim grid = est.DataGridView1
                ' The seed adds three recipients, and row 0 is the first one.
                grid.CurrentCell = grid.Rows(0).Cells("Effect")
                grid.CurrentCell.Value = False
                ' Leaving the row commits its edit to the table, as a user's next click in the grid does.
                grid.CurrentCell = grid.Rows(1).Cells("Effect")
                ' Button9 saves the grid's table, so the cleared Effect reaches the database.
                est.Button9.PerformClick()
                Assert.Equal(False, Db.Query("SELECT Effect FROM MailA WHERE Mail_Address=?", "yamada@example.com"))
            End Sub)
    End Sub

    <Fact>
    Public Sub RightClick削除_Yes_DeletesTheClickedRow_AndKeepsUnsavedEdits()
        UI.Run(
            Sub()
                Dim est = Shown(True, Function(f) f.RadioButton2)
                Dim grid = est.DataGridView1
                grid.CurrentCell = grid.Rows(0).Cells("Effect")
                grid.CurrentCell.Value = False
                ' Moving to row 2 commits row 0's edit to the table before the delete.
                grid.CurrentCell = grid.Rows(2).Cells("S_Name")
                ' The event a right-click on a cell of the second row raises; Mono's grid never raises it itself.
                Dim rightClick As New DataGridViewCellContextMenuStripNeededEventArgs(1, 1)
                GetType(DataGridView).GetMethod("OnCellContextMenuStripNeeded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                    .Invoke(grid, {rightClick})
                UI.Press("Yes")
                ' The menu strip is the one Est's handler attached to the event arguments.
                rightClick.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(item) item.Text = "削除").PerformClick()
                Assert.Equal({"消します", "更新しました"}, UI.Messages)
                Assert.Equal(2L, Db.Query("SELECT COUNT(*) FROM MailA"))
                Assert.Equal(0L, Db.Query("SELECT COUNT(*) FROM MailA WHERE Mail_Address=?", "suzuki@example.com"))
                ' The delete also saves row 0's unsaved Effect edit.
                Assert.Equal(False, Db.Query("SELECT Effect FROM MailA WHERE Mail_Address=?", "yamada@example.com"))
                Assert.Equal(2, grid.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub TestMail_NeedsASender_ThenGoesOnceToEachActiveRecipient()
        ' SmtpSink listens on the loopback address at port 25, which is where the seeded WebURL
        ' row 3 points the mail.
        Using smtp As New SmtpSink()
            UI.Run(
                Sub()
                    Dim est = Shown(True, Function(f) f.RadioButton2)
                    ' With the sender box empty, the first press sends nothing and raises the
                    ' missing-sender message.
                    est.TextBox2.Text = ""
                    est.Button6.PerformClick()
                    Assert.Empty(smtp.Mails)
                    est.TextBox2.Text = "sender@example.com"
                    est.Button6.PerformClick()
                    Assert.Equal({"送信元アドレスが設定されていません", "テスト送信しました"}, UI.Messages)
                End Sub)
            ' Only the two recipients seeded with Effect true are mailed, each once, and the third
            ' is skipped.
            Assert.Equal({"yamada@example.com", "suzuki@example.com"}, smtp.Mails.SelectMany(Function(m) m.To))
            Assert.All(smtp.Mails, Sub(m) Assert.Equal({"sender@example.com", "WaterLevelInformation(Test)"}, {m.From, m.Subject}))
        End Using
    End Sub

    <Fact>
    Public Sub Sender_BadAddressGivesTheMessage_AGoodOneIsSavedAndLocked_変更Unlocks()
        UI.Run(
            Sub()
                Dim est = Shown(False, Function(f) f.RadioButton3)
                est.TextBox2.Text = "sender@example"
                est.TextBox4.Text = "127.0.0.1"
                est.Button7.PerformClick()
                Assert.Equal({"正しいメールアドレスですか？"}, UI.Messages)
                ' A rejected sender leaves WebURL row 2 as it came in the shipped file.
                Assert.IsType(Of DBNull)(Db.Query("SELECT URL FROM WebURL WHERE ID=2"))
                est.TextBox2.Text = "sender@example.com"
                UI.Press("Yes")
                est.Button7.PerformClick()
                ' One press saves both the sender in row 2 and the server in row 3.
                Assert.Equal("sender@example.com", Db.Query("SELECT URL FROM WebURL WHERE ID=2"))
                Assert.Equal("127.0.0.1", Db.Query("SELECT URL FROM WebURL WHERE ID=3"))
                ' A saved sender locks both boxes and the save button until Button5 is pressed.
                Assert.False(est.TextBox2.Enabled Or est.TextBox4.Enabled Or est.Button7.Enabled)
                est.Button5.PerformClick()
                Assert.True(est.TextBox2.Enabled And est.TextBox4.Enabled And est.Button7.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub AlertLevel_EmptyOrNotNumericGivesTheMessage_ANumberIsSavedAndShownOnTheMenu()
        UI.Run(
            Sub()
                Dim est = Shown(False, Function(f) f.RadioButton4)
                ' Both an empty value and a number with a unit are refused, one message each.
                For Each value In {"", "1.2m"}
                    est.TextBox3.Text = value
                    est.Button8.PerformClick()
                Next
                Assert.Equal({"入力値が不適切です", "入力値が不適切です"}, UI.Messages)
                est.TextBox3.Text = "2.35"
                UI.Press("Yes")
                est.Button8.PerformClick()
                ' ToString compares the stored number as text, whatever numeric type the provider
                ' returns.
                Assert.Equal("2.35", Db.Query("SELECT H_WL FROM SWL WHERE ID=1").ToString())
                ' Button1 closes Est and opens MainMenu, which shows the new level in blue.
                est.Button1.PerformClick()
                Dim menu = Application.OpenForms.OfType(Of MainMenu)().Single()
                Assert.Equal("2.35m", menu.Label13.Text)
                Assert.Equal(Color.Blue, menu.Label13.ForeColor)
            End Sub)
    End Sub

    <Fact>
    Public Sub Close_WithUnsavedGridEdits_Asks_AndNoKeepsEstOpen()
        UI.Run(
            Sub()
                Dim est = Shown(True, Function(f) f.RadioButton2)
                ' The cell is set directly and the current cell never moves, so the edit is not
                ' yet committed.
                est.DataGridView1.Rows(0).Cells("Effect").Value = False
                UI.Press("No")
                est.Button1.PerformClick()
                Assert.Equal({"送信先の変更が保存されていませんけど終了しますか？"}, UI.Messages)
                ' Answering No keeps Est open, and no MainMenu appears.
                Assert.True(est.Visible)
                Assert.Empty(Application.OpenForms.OfType(Of MainMenu)())
            End Sub)
    End Sub
End Class
