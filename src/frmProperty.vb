''' <summary>
''' Parameter values: lists every name in g_strFieldName beside its value in g_strValue (same
''' index). OK stores the edited values back; キャンセル leaves them as they were.
''' </summary>
Public Class frmProperty

#Region "フォームロード"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub frmProperty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intForeach As Int32

        dgvProperty.Rows.Clear()

        For intForeach = 0 To UBound(g_strFieldName)
            dgvProperty.Rows.Add(g_strFieldName(intForeach), g_strValue(intForeach))
        Next
    End Sub
#End Region

#Region "OK"
    ''' <summary>
    ''' OK
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim intForeach As Int32

        ' A value still being typed is committed first.
        dgvProperty.EndEdit()

        For intForeach = 0 To UBound(g_strFieldName)
            g_strValue(intForeach) = CStr(dgvProperty.Rows(intForeach).Cells(1).Value)
        Next

        Me.Close()
    End Sub
#End Region

End Class
