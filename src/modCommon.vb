''' <summary>
''' Shared values and routines of the forms. frmLogon keeps the connection settings here, and
''' clsGetDataExcel opens its connections with them.
''' </summary>
Module modCommon
    '接続表示文字列（ユーザー@サーバー/データベース）
    Public g_strViewCON As String = ""

    '接続文字列
    Public g_strConnectionString As String = ""

    'フォントサイズ
    Public g_intFontSize As Integer = 9

    ' Excel出力の最大行数: a worksheet has 1048576 rows, and row 1 holds the column names.
    Public g_intRowMax As Integer = 1048575

    'ファイルダイヤログの初期フォルダー
    Public g_strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

    'パラメータ項目名・値・編集
    Public g_strFieldName() As String
    Public g_strValue() As String
    Public g_strEdit() As String

    '再ログインフラグ
    Public g_blnReLogon As Boolean

    'オープンフラグ
    Public g_blnOpen As Boolean

    'VBソース
    Public g_strVbSource As String = ""

    '選択されたパラメータ項目名
    Public g_strProperty As String = ""

#Region "タイトル設定"
    ''' <summary>
    ''' タイトル設定
    ''' </summary>
    ''' <param name="frmTarget">フォーム</param>
    ''' <param name="strProgramName">プログラム名</param>
    ''' <param name="strFileName">ファイル名</param>
    ''' <param name="blnEdit">編集フラグ</param>
    ''' <param name="strConnection">接続表示文字列</param>
    ''' <remarks></remarks>
    Public Sub gsub_setTitle(ByVal frmTarget As Form, ByVal strProgramName As String, ByVal strFileName As String, ByVal blnEdit As Boolean, ByVal strConnection As String)
        Dim strTitle As String = strProgramName

        ' A new text has no file name. "*" marks an edited text.
        If strFileName <> "" Then
            strTitle = strTitle & " - " & strFileName
        End If

        If blnEdit = True Then
            strTitle = strTitle & " *"
        End If

        If strConnection <> "" Then
            strTitle = strTitle & " [" & strConnection & "]"
        End If

        frmTarget.Text = strTitle
    End Sub
#End Region
End Module
