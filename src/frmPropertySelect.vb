''' <summary>
''' Existing parameter choice: lists g_strFieldName. The chosen name is left in g_strProperty;
''' キャンセル leaves it empty.
''' </summary>
Public Class frmPropertySelect

#Region "フォームロード"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub frmPropertySelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_strProperty = ""

        lstProperty.Items.Clear()
        lstProperty.Items.AddRange(g_strFieldName)
    End Sub
#End Region

#Region "OK"
    ''' <summary>
    ''' OK・ダブルクリック
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lstProperty.DoubleClick
        If lstProperty.SelectedIndex >= 0 Then
            g_strProperty = lstProperty.SelectedItem.ToString
            Me.Close()
        End If
    End Sub
#End Region

End Class
