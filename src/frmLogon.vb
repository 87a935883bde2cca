''' <summary>
''' Logon form, the program's start. It checks the settings by opening a connection, keeps them
''' for clsGetDataExcel and opens the query editor.
''' </summary>
Public Class frmLogon

#Region "ログオン"
    ''' <summary>
    ''' ログオン
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogon.Click
        '接続文字列の作成
        Dim builder As New MySqlConnectionStringBuilder
        builder.Server = txtServer.Text.Trim
        builder.UserID = txtUser.Text.Trim
        builder.Password = txtPassword.Text
        builder.Database = txtDatabase.Text.Trim

        '接続確認
        Try
            Using con As New MySqlConnection(builder.ConnectionString)
                con.Open()
            End Using
        Catch ex As Exception
            ' The server's message is shown and the form stays open for another try.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try

        '接続情報の保持
        g_strConnectionString = builder.ConnectionString
        g_strViewCON = builder.UserID & "@" & builder.Server & "/" & builder.Database

        ' The editor opens before this form closes, so the program always has a form open.
        frmSql.Show()
        Me.Close()
    End Sub
#End Region

#Region "キャンセル"
    ''' <summary>
    ''' キャンセル
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

End Class
