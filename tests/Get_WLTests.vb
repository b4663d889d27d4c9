Imports Xunit

Public Class Get_WLTests
    <Fact>
    Public Sub AReadingNotAboveTheAlertLevel_IsStoredAndShown_MailsNoOne_AndIsReadAgainEvery10Minutes()
        Using smtp As New SmtpSink()
            UI.Run(
                Sub()
                    Db.Fresh()
                    ' The alert level equals the page's newest reading of 1.41, so the strict
                    ' comparison sends no mail.
                    Db.Seed(1.41)
                    Dim monitor As New Get_WL()
                    monitor.Show()
                    ' The labels show the station, the level, and the reading's time and value,
                    ' all filled while the form loads.
                    Assert.Equal({"サンプル観測所", "1.41m", "2026/12/15 09:50", "1.41m"}, {monitor.Label2.Text, monitor.Label4.Text, monitor.Label6.Text, monitor.Label8.Text})
                    Assert.Equal(1L, Db.Query("SELECT COUNT(*) FROM DWL"))
                    Assert.Equal("2026/12/15 09:50", Db.Query("SELECT 観測時刻 FROM DWL"))
                    Assert.Equal("1.41", Db.Query("SELECT 水位 FROM DWL").ToString())
                    Assert.IsType(Of Date)(Db.Query("SELECT G_Time FROM DWL"))
                    Assert.True(monitor.Timer1.Enabled)
                    ' The interval of 600000 milliseconds is ten minutes.
                    Assert.Equal(600000, monitor.Timer1.Interval)
                    monitor.Button1.PerformClick()
                    Assert.False(monitor.Timer1.Enabled)
                    Assert.Single(Application.OpenForms.OfType(Of MainMenu)())
                End Sub)
            ' The mails are checked after UI.Run returns, once nothing more can be sent.
            Assert.Empty(smtp.Mails)
        End Using
    End Sub

    <Fact>
    Public Sub AReadingAboveTheAlertLevel_IsStored_AndMailsEachActiveRecipientOnce()
        Using smtp As New SmtpSink()
            UI.Run(
                Sub()
                    Db.Fresh()
                    ' A level of 1.4 lies below the reading of 1.41, so each of the two active
                    ' recipients gets one mail.
                    Db.Seed(1.4)
                    Dim monitor As New Get_WL()
                    monitor.Show()
                    Assert.Equal(1L, Db.Query("SELECT COUNT(*) FROM DWL"))
                End Sub)
            Assert.Equal({"yamada@example.com", "suzuki@example.com"}, smtp.Mails.SelectMany(Function(m) m.To))
            For Each mail In smtp.Mails
                Assert.Equal({"sender@example.com", "WaterLevelInformation"}, {mail.From, mail.Subject})
                ' The body arrives as base64 of its UTF-8 bytes, and SmtpSink joins its lines, so
                ' it decodes in one piece.
                Dim body = Text.Encoding.UTF8.GetString(Convert.FromBase64String(mail.Body))
                Assert.Equal("観測場所 サンプル観測所" & vbCrLf & "観測時刻 2026/12/15 09:50" & vbCrLf & "水位 1.41m" & vbCrLf & "設定水位 1.4m", body)
            Next
        End Using
    End Sub
End Class
