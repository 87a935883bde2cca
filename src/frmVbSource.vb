''' <summary>
''' Shows the VB source that VBソース変換 left in g_strVbSource, to select and copy.
''' </summary>
Public Class frmVbSource

#Region "フォームロード"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub frmVbSource_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSource.Text = g_strVbSource
    End Sub
#End Region

End Class
