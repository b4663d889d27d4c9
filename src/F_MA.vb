' Saves a display name and an email address as a new row in the MailA table, then closes the form.
' The address has to pass a pattern check before any database work happens.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Public Class F_MA

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '終了
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' If either box is empty, the click is ignored with no message.
        If TextBox1.Text = "" Or TextBox2.Text = "" Then
            Exit Sub
        Else
            Dim reg As Regex = New Regex("^[A-Z0-9._%+-]+@[A-Z0-9.-]+\.[A-Z]{2,4}$", RegexOptions.IgnoreCase)
            Dim mc As Match = reg.Match(TextBox2.Text)
            If mc.Success = True Then
                '登録処理
                Using cn As New OleDbConnection, cm As OleDbCommand = cn.CreateCommand
                    cn.ConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & Module1.DB_Path & ";User Id=Admin;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                    ' OleDb uses positional ? placeholders, so the order of the Add calls matters
                    ' and the names are ignored.
                    cm.CommandText = "INSERT INTO MailA(S_Name, Mail_Address) VALUES (?, ?)"
                    cm.Parameters.AddWithValue("@S_Name", TextBox1.Text)
                    cm.Parameters.AddWithValue("@Mail_Address", TextBox2.Text)

                    cn.Open()
                    cm.ExecuteNonQuery()
                End Using
                Me.Close()
                Me.Dispose()
            Else
                MsgBox("正しいメールアドレスですか？")
            End If
        End If

    End Sub
End Class
