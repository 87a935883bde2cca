''' <summary>
''' Fetches the rows that Excel出力 writes, from the database that frmLogon logged on to.
''' </summary>
Public Class clsGetDataExcel

#Region "データ取得"
    ''' <summary>
    ''' データ取得
    ''' </summary>
    ''' <param name="strSql">SQL文</param>
    ''' <param name="blnSuccess">成功フラグ</param>
    ''' <returns>結果のデータセット（Tables(0)）</returns>
    ''' <remarks>The SQL is the user's and runs as written. An error from the server is thrown to the caller.</remarks>
    Public Function gfnc_odsGetData(ByVal strSql As String, ByRef blnSuccess As Boolean) As DataSet
        Dim dataset As New DataSet

        blnSuccess = False

        Using con As New MySqlConnection(g_strConnectionString)
            Dim adapter As New MySqlDataAdapter(strSql, con)
            adapter.Fill(dataset)
        End Using

        ' A statement that returns no result set gives no table to write.
        blnSuccess = dataset.Tables.Count > 0

        Return dataset
    End Function
#End Region

End Class
