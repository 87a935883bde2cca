''' <summary>
''' Options: the editor's and the ruler's font size (g_intFontSize) and the most rows that
''' Excel出力 fills (g_intRowMax). OK stores them; キャンセル does not.
''' </summary>
Public Class frmOption

#Region "フォームロード"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nudFontSize.Value = g_intFontSize
        nudRowMax.Value = g_intRowMax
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
        g_intFontSize = nudFontSize.Value
        g_intRowMax = nudRowMax.Value

        Me.Close()
    End Sub
#End Region

End Class
