Imports System.IO
Imports Xunit

Public Class F_DataTests
    Private Shared Function Shown() As F_Data
        Db.Fresh()
        ' The second reading's time holds a comma and double quotes, which the CSV export must
        ' quote.
        Db.Query("INSERT INTO DWL(G_Time, 観測時刻, 水位) VALUES (?, ?, ?), (?, ?, ?)",
                 Now, "2026/12/15 09:40", 1.35, Now, "09:50, ""速報""", 1.41)
        Dim data As New F_Data()
        data.Show()
        Return data
    End Function

    <Fact>
    Public Sub Grid_ShowsTheReadings_WithIDAndG_TimeHidden()
        UI.Run(
            Sub()
                Dim data = Shown()
                Assert.Equal(2, data.DataGridView1.Rows.Count)
                ' Rows come back in insertion order, so row 0 is the first reading.
                Assert.Equal("2026/12/15 09:40", data.DataGridView1.Rows(0).Cells("観測時刻").Value)
                Assert.False(data.DataGridView1.Columns("ID").Visible)
                Assert.False(data.DataGridView1.Columns("G_Time").Visible)
                Assert.True(data.DataGridView1.Columns("水位").Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAll_KeepsTheReadingsAfterNo_AndEmptiesDWLAfterYes()
        UI.Run(
            Sub()
                Dim data = Shown()
                UI.Press("No")
                data.Button3.PerformClick()
                Assert.Equal(2L, Db.Query("SELECT COUNT(*) FROM DWL"))
                UI.Press("Yes")
                data.Button3.PerformClick()
                ' Both presses ask the same question, and only the Yes answer empties DWL and the
                ' grid.
                Assert.Equal({"全データを削除します", "全データを削除します"}, UI.Messages)
                Assert.Equal(0L, Db.Query("SELECT COUNT(*) FROM DWL"))
                Assert.Equal(0, data.DataGridView1.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub CsvExport_WritesHeaderAndRowsInShiftJIS_QuotingCommasAndQuotes()
        Dim csv = Path.Combine(Path.GetTempPath(), "wli-export.csv")
        ' The old file is removed so that the assertions read only this export.
        File.Delete(csv)
        UI.Run(
            Sub()
                Dim data = Shown()
                UI.Answers.Enqueue(
                    Sub(dialog)
                        ' The action writes the target path into the dialog's file-name box, found
                        ' by its ".csv" text, and presses Save.
                        dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text.EndsWith(".csv")).Text = csv
                        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                    End Sub)
                data.Button2.PerformClick()
                Assert.Equal("Export is complete", UI.Messages.Last())
            End Sub)
        Dim lines = File.ReadAllLines(csv, Text.Encoding.GetEncoding("Shift_JIS"))
        Assert.Equal(3, lines.Length)
        ' The header lists every column, including ID and G_Time, although the grid hides them.
        Assert.Equal("ID,G_Time,観測時刻,水位", lines(0))
        ' ID leads each row, and G_Time is not checked because it holds the time of the test run.
        Assert.StartsWith("1,", lines(1))
        Assert.EndsWith(",2026/12/15 09:40,1.35", lines(1))
        ' The field 09:50, "速報" is written as "09:50, ""速報""": it is wrapped in quotes and each
        ' inner quote is doubled.
        Assert.EndsWith(",""09:50, """"速報"""""",1.41", lines(2))
    End Sub
End Class
