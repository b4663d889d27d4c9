Imports Xunit

Public Class MainMenuTests
    <Fact>
    Public Sub ShippedDatabase_ShowsEverySettingMissing_AndTheUseByDateHasPassed()
        UI.Run(
            Sub()
                Db.Fresh()
                Dim menu As New MainMenu()
                menu.Show()
                ' The title must equal today's date at UTC plus nine hours, in MM/dd/yyyy form.
                Assert.Equal(Date.UtcNow.AddHours(9).ToString("MM/dd/yyyy"), menu.Text)
                Assert.Equal({"アプリの使用期限が過ぎています"}, UI.Messages)
                ' The shipped file sets none of the four settings, so each label reads the same
                ' missing text in red.
                For Each label In {menu.Label6, menu.Label10, menu.Label11, menu.Label13}
                    Assert.Equal("設定されていません", label.Text)
                    Assert.Equal(Color.Red, label.ForeColor)
                Next
                Assert.False(menu.Button2.Enabled)
                Assert.False(menu.Button3.Enabled)
                Assert.False(menu.Button4.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub AllFourSettings_ShowInBlue_AndEnableTheMonitor()
        UI.Run(
            Sub()
                Db.Fresh()
                Db.Seed(1.5)
                Dim menu As New MainMenu()
                menu.Show()
                ' Seed fills all four settings, and a level of 1.5 shows as "1.5m".
                Assert.Equal({"サンプル観測所", "OK", "OK", "1.5m"}, {menu.Label6.Text, menu.Label10.Text, menu.Label11.Text, menu.Label13.Text})
                For Each label In {menu.Label6, menu.Label10, menu.Label11, menu.Label13}
                    Assert.Equal(Color.Blue, label.ForeColor)
                Next
                Assert.True(menu.Button2.Enabled)
            End Sub)
    End Sub
End Class
