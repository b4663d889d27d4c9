' Lists every row of the DWL table in the Access (Jet) database at Module1.DB_Path in a grid, and
' lets the user empty that table or save the grid's data as a CSV file. DGV_Show opens its own
' connection, fills a DataTable and binds it to DataGridView1. It runs when the form loads and
' again after a delete, so the grid matches the table. The export reads the bound DataTable back
' from DataSource, so it depends on DGV_Show having run and also writes the hidden columns.
Imports System.Data.OleDb
Public Class F_Data

    Public Sub DGV_Show()
        Using cn As New OleDbConnection, cm As OleDbCommand = cn.CreateCommand
            Using da As New OleDbDataAdapter(cm)
                Using dt As New DataTable
                    cn.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & Module1.DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                    cm.CommandText = "SELECT * FROM DWL"

                    ' No cn.Open is needed because Fill opens a closed connection itself and
                    ' closes it again.
                    da.Fill(dt)
                    Me.DataGridView1.DataSource = dt

                    ' These names must exist as DWL fields, or the lookup fails.
                    Me.DataGridView1.Columns("ID").Visible = False
                    Me.DataGridView1.Columns("G_Time").Visible = False
                    Me.DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                    Me.DataGridView1.AllowUserToAddRows = False

                End Using
            End Using
        End Using
    End Sub
    Private Sub F_Data_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call DGV_Show()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MainMenu.Show()
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' Button2 (No) is the default button, so pressing Enter does not delete anything.
        Dim res As DialogResult = MessageBox.Show( _
"全データを削除します", _
"", _
MessageBoxButtons.YesNo, _
MessageBoxIcon.Information, _
MessageBoxDefaultButton.Button2 _
)


        If res = DialogResult.Yes Then
            Using cn As New OleDbConnection, cm As OleDbCommand = cn.CreateCommand
                cn.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & Module1.DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                ' Jet SQL accepts DELETE * and, with no WHERE, removes every row.
                cm.CommandText = "DELETE * FROM DWL"

                cn.Open()
                cm.ExecuteNonQuery()
            End Using

            ' Reloads the grid so it shows the now-empty table.
            Call DGV_Show()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' SaveFileDialogクラスのインスタンスを作成
        Dim sfd As New SaveFileDialog()

        'はじめに表示されるフォルダを指定する
        sfd.Title = "CSV_Export"
        sfd.InitialDirectory = Application.StartupPath

        'はじめのファイル名を指定する
        sfd.FileName = "水位" & Now.ToString("dd") & ".csv"
        sfd.Filter = "テキスト ファイル|*.txt;*.log|すべてのファイル|*.*"
        ' FilterIndex is 1-based, so 2 picks the all-files entry, which keeps the .csv name
        ' visible.
        sfd.FilterIndex = 2
        sfd.RestoreDirectory = True

        If sfd.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき
            'CSVに書き出しする処理
            '出力の実行
            Dim myData As DataTable = DataGridView1.DataSource
            Dim SaveFile As String = sfd.FileName '保存するファイル名

            ' False overwrites any existing file, and Shift_JIS keeps the Japanese text readable
            ' in that code page.
            Dim writer As New System.IO.StreamWriter _
                (SaveFile, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            Dim columnCount As Integer = myData.Columns.Count
            Dim lastColumnIndex As Integer = columnCount - 1
            Dim c As Integer

            'カラム名の書き出し
            For c = 0 To myData.Columns.Count - 1
                ' Caption falls back to ColumnName when no caption is set.
                Dim field As String = myData.Columns(c).Caption

                '文字列のエスケープ処理
                If field.IndexOf(""""c) > -1 OrElse _
                   field.IndexOf(","c) > -1 OrElse _
                   field.IndexOf(ControlChars.Cr) > -1 OrElse _
                   field.IndexOf(ControlChars.Lf) > -1 OrElse _
                   field.StartsWith(" ") OrElse _
                   field.StartsWith(ControlChars.Tab) OrElse _
                   field.EndsWith(" ") OrElse _
                   field.EndsWith(ControlChars.Tab) Then
                    ' Inner quotes are doubled before wrapping: a"b becomes "a""b".
                    If field.IndexOf(""""c) > -1 Then
                        field = field.Replace("""", """""")
                    End If
                    field = """" + field + """"
                End If
                writer.Write(field)
                ' Commas go only between fields, never after the last one.
                If lastColumnIndex > c Then
                    writer.Write(","c)
                End If
            Next
            writer.Write(ControlChars.CrLf)

            'レコードの書き出し
            For Each row As DataRow In myData.Rows
                Dim i As Integer

                For i = 0 To columnCount - 1
                    ' DBNull values become an empty string here.
                    Dim field As String = row(i).ToString()
                    '文字列のエスケープ処理
                    'CRやLF、カンマ等の文字が入力されている場合、
                    '"で囲む
                    If field.IndexOf(""""c) > -1 OrElse _
                       field.IndexOf(","c) > -1 OrElse _
                       field.IndexOf(ControlChars.Cr) > -1 OrElse _
                       field.IndexOf(ControlChars.Lf) > -1 OrElse _
                       field.StartsWith(" ") OrElse _
                       field.StartsWith(ControlChars.Tab) OrElse _
                       field.EndsWith(" ") OrElse _
                       field.EndsWith(ControlChars.Tab) Then

                        If field.IndexOf(""""c) > -1 Then
                            field = field.Replace("""", """""")
                        End If
                        field = """" + field + """"
                    End If

                    writer.Write(field)
                    If lastColumnIndex > i Then
                        writer.Write(","c)
                    End If
                Next
                writer.Write(ControlChars.CrLf)
            Next
            writer.Close()

            MsgBox("Export is complete")
        End If

        'リソースを解放する
        sfd.Dispose()
    End Sub
End Class
