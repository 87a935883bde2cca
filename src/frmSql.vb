''' <summary>
''' Hosts a text editor for a SQL statement that may contain {name} placeholders. It offers new,
''' open and save in code page 932, registration of those placeholders as parameters, conversion of
''' the text into VB string-building code, and export of the query result to a new Excel workbook.
''' m_strFileName and m_blnEdit hold the document state, and each change to them is followed by
''' gsub_setTitle so the caption matches. The new, re-logon and quit actions first go through
''' mfnc_blnEditClear so unsaved edits are confirmed. mfnc_blnGetProperty parses the placeholders
''' into the shared arrays g_strFieldName, g_strValue and g_strEdit before frmProperty or
''' frmPropertySelect is shown, and on export mfnc_sqlGetTable substitutes g_strValue entries back
''' into the text before msub_putExcel passes it to clsGetDataExcel.
''' </summary>
Public Class frmSql
    'プログラム名
    Const mcst_strProgramName As String = "Excel to Excel"

    'フォームタイトル
    Dim m_strTitle As String

    'ファイル名
    Dim m_strFileName As String

    '編集フラグ
    Dim m_blnEdit As Boolean

    '構文解析　一時格納領域
    Dim m_strBUFF() As String

    '１行をマージ
    Dim m_strMarge() As String

#Region "編集領域のクリア処理"
    ''' <summary>
    ''' 編集領域のクリア処理
    ''' </summary>
    ''' <param name="strAction">アクション</param>
    ''' <returns>処理結果</returns>
    ''' <remarks></remarks>
    Private Function mfnc_blnEditClear(ByVal strAction As String) As Boolean
        'クリア処理　戻り値用変数
        Dim blnReturn As Boolean = False

        ' When the text has unsaved edits the user is asked, with strAction worked into the
        ' question; answering No leaves m_blnEdit set and returns False so the caller abandons its
        ' action.
        If m_blnEdit = True Then
            'クリア処理　Messageボックス用　文字列
            Dim strMsg As String = "データは編集されています。" & vbCrLf & strAction & "してよろしいですか？"

            'クリア処理　Messageボックス用　文字列
            If MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, mcst_strProgramName) = MsgBoxResult.Yes Then
                '編集フラグ
                m_blnEdit = False

                'タイトル設定
                gsub_setTitle(Me, mcst_strProgramName, m_strFileName, m_blnEdit, g_strViewCON)

                ' True tells the caller to go ahead; by this point the flag is already cleared and
                ' the caption redrawn without the edited mark.
                blnReturn = True
            End If
        Else
            '編集フラグ
            m_blnEdit = False

            'タイトル設定
            gsub_setTitle(Me, mcst_strProgramName, m_strFileName, m_blnEdit, g_strViewCON)

            ' Without unsaved edits no question is asked and the result is True.
            blnReturn = True
        End If

        Return blnReturn
    End Function
#End Region

#Region "フォーム初期化処理"
    ''' <summary>
    ''' フォーム初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub msub_setFormInit()
        ' txtSQL and the two labels are given the same face at g_intFontSize; rerunning this
        ' method after the option dialog applies a changed size.
        txtSQL.Font = New System.Drawing.Font("ＭＳ ゴシック", g_intFontSize, Drawing.FontStyle.Regular)

        lblGauge.Font = New System.Drawing.Font("ＭＳ ゴシック", g_intFontSize, Drawing.FontStyle.Regular)

        lblFigure.Font = New System.Drawing.Font("ＭＳ ゴシック", g_intFontSize, Drawing.FontStyle.Regular)

        ' The top offset comes from the non-client sizes: the height difference, minus one side
        ' border (half the width difference), plus 2. With an 800x600 window and a 784x561 client
        ' area it is 39 - 8 + 2 = 33.
        lblFigure.Top = Me.Height - Me.ClientSize.Height - (Me.Width - Me.ClientSize.Width) / 2 + 2
        ' lblGauge and txtSQL are stacked directly below lblFigure, so each Top depends on the
        ' line before and the order of these assignments matters.
        lblGauge.Top = lblFigure.Top + lblFigure.Height
        txtSQL.Top = lblGauge.Top + lblGauge.Height

        txtSQL.Width = ClientSize.Width
        ' The text box fills the client width and whatever height the two labels leave, less a
        ' fixed 27 pixels; this runs on load, activation, resize and after the option dialog.
        txtSQL.Height = ClientSize.Height - lblFigure.Height - lblGauge.Height - 27

        ' lblCover shares lblFigure's top and is pinned to the right edge of the client area.
        lblCover.Top = lblFigure.Top
        lblCover.Left = ClientSize.Width - lblCover.Width
    End Sub
#End Region

#Region "Excelへ出力"
    ''' <summary>
    ''' Excelへ出力
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub msub_putExcel()
        '------------------------------------------------------------
        '  変数定義
        '------------------------------------------------------------
        Dim blnSuccessflg As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim RecCount As Integer

        '------------------------------------------------------------
        '  データ取得
        '------------------------------------------------------------
        Dim clsGetData As New clsGetDataExcel
        Dim dataset As DataSet

        Try
            ' The SQL is rebuilt with its placeholders substituted; any exception from the data
            ' class is shown and the export ends before Excel is started.
            dataset = clsGetData.gfnc_odsGetData(mfnc_sqlGetTable(), blnSuccessflg)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try

        ' A False flag after the call also ends the export, with no message from this method.
        If blnSuccessflg = False Then
            Exit Sub
        End If

        '------------------------------------------------------------
        '  行数・列数の取得
        '------------------------------------------------------------
        RecCount = dataset.Tables(0).Rows.Count

        '------------------------------------------------------------
        '  データ未取得チェック
        '------------------------------------------------------------
        If RecCount = 0 Then
            ' An empty result stops here, so Excel is never started for zero rows and the RecCount
            ' - 1 bound used for the array below cannot be -1.
            Dim strMessage As String
            strMessage = "対象データがありませんでした。"
            MsgBox(strMessage, MsgBoxStyle.Information, mcst_strProgramName)
            Exit Sub
        End If

        '------------------------------------------------------------
        '  Excelオブジェクトの定義
        '------------------------------------------------------------
        Dim objApp As Excel.Application = Nothing
        Dim objBooks As Excel.Workbooks = Nothing
        Dim objBook As Excel.Workbook = Nothing
        Dim objSheets As Excel.Sheets = Nothing
        Dim objSheet As Excel.Worksheet = Nothing

        '------------------------------------------------------------
        '  行数・列数の取得
        '------------------------------------------------------------
        RecCount = dataset.Tables(0).Rows.Count
        j = 0

        '------------------------------------------------------------
        '  処理中表示
        '------------------------------------------------------------
        lblMessage.Text = "出力中"
        pnlProgress.Refresh()


        Try
            '------------------------------------------------------------
            '  Excelオブジェクトへの参照設定
            '------------------------------------------------------------
            objApp = New Excel.Application
            ' Each intermediate COM object (Workbooks, Workbook, Sheets, Worksheet) is kept in its
            ' own variable so the Finally block can release each one explicitly.
            objBooks = objApp.Workbooks

            '------------------------------------------------------------
            '  ワークブックの追加
            '------------------------------------------------------------
            objBook = objBooks.Add
            objSheets = objBook.Worksheets
            ' Sheets collections are 1-based, so index 1 is the first sheet of the new workbook,
            ' which receives the output.
            objSheet = DirectCast(objSheets(1), Excel.Worksheet)

            '------------------------------------------------------------
            '  行数・列数の取得
            '------------------------------------------------------------
            RecCount = dataset.Tables(0).Rows.Count
            k = dataset.Tables(0).Columns.Count
            i = 1

            ' Row 1 holds the column names in bold; Excel cell indexes start at 1, so sheet column
            ' j takes DataTable column j - 1.
            For j = 1 To k
                objSheet.Cells(i, j).value = dataset.Tables(0).Columns(j - 1).ColumnName.Trim
                objSheet.Cells(i, j).Font.Bold = True
            Next

            '------------------------------------------------------------
            '  文字の確定
            '------------------------------------------------------------
            Dim strArray(,) As Object
            ' One two-dimensional array is filled and then assigned to the range starting at A2 in
            ' a single call instead of cell by cell. Each value goes through ToString and Trim, so
            ' the cells receive text.
            ReDim strArray(RecCount - 1, k - 1)

            '------------------------------------------------------------
            '  行ループ
            '------------------------------------------------------------
            For i = 0 To RecCount - 1
                '------------------------------------------------------------
                '  列ループ
                '------------------------------------------------------------
                For j = 0 To k - 1
                    strArray(i, j) = dataset.Tables(0).Rows(i)(j).ToString.Trim
                Next j

                '------------------------------------------------------------
                '  項目行の制限
                '------------------------------------------------------------
                If i >= g_intRowMax - 1 Then
                    ' Filling stops once row index g_intRowMax - 1 is done. With g_intRowMax = 3
                    ' and 10 rows, rows 0 to 2 are filled and the other seven stay Nothing;
                    ' because the target range still spans RecCount rows, they are written as
                    ' empty cells.
                    Exit For
                End If
            Next i

            '------------------------------------------------------------
            '  ワークシートへの設定
            '------------------------------------------------------------
            objSheet.Range("A2").Resize(RecCount, k).Value = strArray

            '------------------------------------------------------------
            '  Excelを表示
            '------------------------------------------------------------
            objApp.Application.Visible = True
        Catch ex As Exception
            ' Errors from Excel are reported and the method returns, but the Finally block below
            ' still runs.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        Finally
            ' References are released in the reverse of the order they were taken, sheet first and
            ' application last. Releasing them does not quit Excel, so the workbook stays open in
            ' the application made visible above.
            msub_setReleaseComObject(objSheet)
            msub_setReleaseComObject(objSheets)
            msub_setReleaseComObject(objBook)
            msub_setReleaseComObject(objBooks)
            msub_setReleaseComObject(objApp)
        End Try
    End Sub
#End Region

#Region "SQL文の取得"
    ''' <summary>
    ''' SQL文の取得
    ''' </summary>
    ''' <returns>SQL文</returns>
    ''' <remarks></remarks>
    Private Function mfnc_sqlGetTable() As String
        Dim intForeach As Int32
        Dim strSql As String
        Dim strChar As String

        ' Placeholders are replaced after the trim, so a substituted value can itself end up at
        ' the end of the statement and is then subject to the trailing clean-up below.
        strSql = txtSQL.Text.Trim

        ' When g_strFieldName is Nothing the text is used as typed, and any {name} in it is left
        ' as it is.
        If g_strFieldName Is Nothing Then
        Else
            For intForeach = 0 To UBound(g_strFieldName)
                If g_strFieldName(intForeach) <> "" Then
                    ' The non-empty name at index n is replaced by g_strValue(n), so both arrays
                    ' must be the same length and in the same order. Names {"id","name"} with
                    ' values {"5","'x'"} turn "a={id} AND b={name}" into "a=5 AND b='x'", and
                    ' every occurrence of a placeholder is replaced.
                    strSql = strSql.Replace("{" & g_strFieldName(intForeach) & "}", g_strValue(intForeach))
                End If
            Next
        End If

        ' Walks back from the end, dropping trailing spaces, semicolons, CR and LF one at a time.
        ' The string shrinks by one as the index steps down by one, so each pass looks at the new
        ' last character: "SELECT 1 ; ;" becomes "SELECT 1". Any other character ends the loop,
        ' and an empty string skips it.
        For intForeach = strSql.Length To 1 Step -1
            strChar = Mid(strSql, intForeach, 1)
            If strChar = " " Then
                strSql = Mid(strSql, 1, strSql.Length - 1)
            ElseIf strChar = ";" Then
                strSql = Mid(strSql, 1, strSql.Length - 1)
            ElseIf strChar = vbCr Then
                strSql = Mid(strSql, 1, strSql.Length - 1)
            ElseIf strChar = vbLf Then
                strSql = Mid(strSql, 1, strSql.Length - 1)
            Else
                Exit For
            End If
        Next

        Return strSql

    End Function
#End Region

#Region "COMオブジェクトの解放"
    ''' <summary>
    ''' COMオブジェクトの解放
    ''' </summary>
    ''' <param name="target">オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub msub_setReleaseComObject(ByVal target As Object)
        Try
            ' A reference that was never acquired, such as objSheet when Workbooks.Add threw, is
            ' still Nothing and is skipped. Exceptions are swallowed so the remaining releases in
            ' the caller's Finally block still run.
            If Not target Is Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(target)
            End If
        Catch ex As Exception
        Finally
            target = Nothing
        End Try
    End Sub
#End Region

    'プロパティの取得
    Private Function mfnc_blnGetProperty() As Boolean
        '展開用バッファー
        Dim strBuff As String

        '添字
        Dim intForeach As Int32
        Dim intForeach2 As Int32
        Dim intForeach3 As Int32
        Dim intCount As Int32
        Dim strText As String

        Dim blnLoop1 As Boolean
        Dim blnLoop3 As Boolean
        Dim strParam As String

        'バッファーと　SQL文の取得
        strText = txtSQL.Text.Trim

        '初期設定
        strParam = ""       'パラメータ　取り出し用バッファー
        intCount = 0        '添字
        blnLoop3 = False    '「{」，「}」フラグ
        blnLoop1 = True     '初回フラグ

        ' m_strBUFF starts with one slot, and each "{" after the first adds another; the
        ' characters up to the next "}" are stored in the current slot. "a={x} b={y} c={x}" gives
        ' {"x","y","x"}. Text with no braces leaves one slot holding Nothing, and so does an
        ' unclosed "{".
        ReDim m_strBUFF(intCount)

        '構文の解析
        For intForeach = 1 To strText.Length
            ' A "{" always restarts collection. With "{a{b}" the second brace opens slot 1, which
            ' receives "b", while slot 0 stays Nothing.
            If Mid(strText, intForeach, 1) = "{" Then
                'パラメータ項目開始

                blnLoop3 = True 'フラグON

                '初回フラグ
                If blnLoop1 = True Then
                    blnLoop1 = False
                Else
                    '2回目以降

                    '添字を進めます
                    intCount = intCount + 1

                    '領域を広げます
                    ReDim Preserve m_strBUFF(intCount)
                End If

                'パラメータ取り出し用バッファーを初期化
                strParam = ""
            ElseIf Mid(strText, intForeach, 1) = "}" Then
                'パラメータ項目終了

                'パラメータ取得
                m_strBUFF(intCount) = strParam

                blnLoop3 = False 'フラグOFF
            Else
                If blnLoop3 = True Then
                    '繰り返しフラグ

                    'パラメータ取り出し用バッファーにパラメータ送り
                    strParam = strParam + Mid(strText, intForeach, 1)
                End If

            End If

        Next

        'ここからプロパティ項目の取得

        '初期設定
        intCount = 0        '添字
        blnLoop1 = True     '初回フラグ

        'プロパティ領域を初期化
        ReDim g_strFieldName(intCount)
        ' The three shared arrays are reset with plain ReDim, not Preserve, so values entered
        ' earlier in g_strValue and g_strEdit are discarded by every parse.
        ReDim g_strValue(intCount)
        ReDim g_strEdit(intCount)

        '参照済みプロパティ項目の探索
        For intForeach = 0 To UBound(m_strBUFF)
            ' The first parsed name seeds g_strFieldName, and each later one is inserted into the
            ' sorted list, so the result is in ascending VB string order with duplicates dropped:
            ' {"x","y","x"} becomes {"x","y"}. Nothing compares like an empty string here.
            If blnLoop1 = True Then
                '初回フラグ

                'プロパティ項目名をセット
                g_strFieldName(intCount) = m_strBUFF(intForeach)

                blnLoop1 = False
            Else
                '２回目以降

                For intForeach2 = UBound(g_strFieldName) To 0 Step -1
                    'プロパティ項目の探索
                    strBuff = m_strBUFF(intForeach)
                    ' The scan runs from the highest index down. While the new name is smaller it
                    ' keeps moving down, and only at index 0 does it grow the array, shift every
                    ' element one place right and put the name first.
                    If strBuff < g_strFieldName(intForeach2) Then
                        '最後に

                        If intForeach2 = 0 Then
                            '領域を広げます
                            ReDim Preserve g_strFieldName(UBound(g_strFieldName) + 1)

                            '配列の数チェック
                            For intForeach3 = UBound(g_strFieldName) To 1 Step -1
                                If g_strFieldName(intForeach3 - 1) <= m_strBUFF(intForeach) Then
                                    Exit For
                                End If

                                g_strFieldName(intForeach3) = g_strFieldName(intForeach3 - 1)

                            Next

                            g_strFieldName(0) = m_strBUFF(intForeach)
                        End If

                    ElseIf strBuff = g_strFieldName(intForeach2) Then
                        'すでに配列の中にある

                        Exit For
                    ElseIf strBuff > g_strFieldName(intForeach2) Then

                        ' A name greater than the element at intForeach2 belongs directly after
                        ' it, so the array first grows by one slot.
                        ReDim Preserve g_strFieldName(UBound(g_strFieldName) + 1)

                        ' When the name is also greater than the former last element it is simply
                        ' appended: adding "z" to {"a","m"} gives {"a","m","z"}.
                        If g_strFieldName(UBound(g_strFieldName) - 1) < m_strBUFF(intForeach) Then
                            g_strFieldName(UBound(g_strFieldName)) = m_strBUFF(intForeach)
                            Exit For
                        End If

                        'Ｃ．配列を広げて代入
                        For intForeach3 = UBound(g_strFieldName) To intForeach2 + 1 Step -1
                            ' Otherwise the elements above intForeach2 move up one place until the
                            ' gap reaches intForeach2 + 1. Adding "f" to {"a","m"} passes "m",
                            ' meets "a", shifts "m" up and writes "f", giving {"a","f","m"}.
                            If g_strFieldName(intForeach3 - 1) <= m_strBUFF(intForeach) Then
                                Exit For
                            End If

                            g_strFieldName(intForeach3) = g_strFieldName(intForeach3 - 1)
                        Next

                        g_strFieldName(intForeach3) = m_strBUFF(intForeach)

                        Exit For
                    End If
                Next intForeach2

            End If

        Next

        ' g_strValue and g_strEdit are grown to the final length of g_strFieldName so index n of
        ' each array refers to the same name; their new entries start as Nothing.
        For intForeach = 0 To UBound(g_strFieldName)
            ReDim Preserve g_strValue(intForeach)
            ReDim Preserve g_strEdit(intForeach)
        Next

        '登録されていないならダイヤログを表示しない
        If g_strFieldName(0) = Nothing Then
        Else
            If blnLoop1 = True Then
                Return False
            End If

            ' True needs a non-empty first name. Because the list is sorted, an empty "{}" or a
            ' Nothing slot left by an unclosed brace lands at index 0, and the function then falls
            ' through to the default False even when other names exist.
            Return True
        End If
    End Function

#Region "フォームアクティベイト"
    ''' <summary>
    ''' フォームアクティベイト
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub frmSql_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        'フォームの初期設定

        'フォームの初期設定
        msub_setFormInit()

        'タイトル設定
        gsub_setTitle(Me, mcst_strProgramName, m_strFileName, m_blnEdit, g_strViewCON)
    End Sub
#End Region

#Region "フォームディアクティベイト"
    ''' <summary>
    ''' フォームディアクティベイト
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub frmSql_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        'パスなしファイル名解析のための中継バッファ
        Dim strTranslate() As String

        'パスなしファイル名解析のための中継バッファにファイルパスを連絡
        strTranslate = m_strFileName.Split("\")

        'タイトル設定
        gsub_setTitle(Me, mcst_strProgramName, strTranslate(UBound(strTranslate)), m_blnEdit, g_strViewCON)
    End Sub
#End Region

#Region "フォームロード"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub frmSql_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期設定
        'ファイル名
        m_strFileName = ""

        '編集フラグ
        m_blnEdit = False

        'オープンフラグ
        g_blnOpen = False

        ' Mono's TextBox shows a built-in menu over ContextMenuStrip1 (パラメータ挿入, 既存項目挿入)
        ' until ContextMenu is cleared. On .NET it is Nothing already.
        txtSQL.ContextMenu = Nothing

        'フォーム初期設定
        msub_setFormInit()

        'タイトル設定
        gsub_setTitle(Me, mcst_strProgramName, m_strFileName, m_blnEdit, g_strViewCON)
    End Sub
#End Region

#Region "フォームサイズ変更"
    ''' <summary>
    ''' フォームサイズ変更
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub frmSql_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        'フォームの初期設定

        'フォームの初期設定
        msub_setFormInit()
    End Sub
#End Region

#Region "文字列変更"
    ''' <summary>
    ''' 文字列変更
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub txtSql_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSQL.TextChanged
        '文字列変更
        m_blnEdit = True

        'タイトル表示更新
        gsub_setTitle(Me, mcst_strProgramName, m_strFileName, m_blnEdit, g_strViewCON)
    End Sub
#End Region

#Region "新規作成"
    ''' <summary>
    ''' 新規作成
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 新規作成NToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新規作成NToolStripMenuItem.Click
        '新規作成
        If mfnc_blnEditClear("新規作成") = False Then
            ' Declining the confirmation leaves the text, the file name and the flag untouched.
            Exit Sub
        End If

        '初期設定
        'テキストボックス初期化
        txtSQL.Text = ""

        'ファイル名
        m_strFileName = ""

        '編集フラグ
        m_blnEdit = False

        'タイトル設定
        gsub_setTitle(Me, mcst_strProgramName, m_strFileName, m_blnEdit, g_strViewCON)
    End Sub
#End Region

#Region "開く"
    ''' <summary>
    ''' 開く
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 開くOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 開くOToolStripMenuItem.Click
        'ダイヤログで初期フォルダーを指定
        OpenFileDialog1.InitialDirectory = g_strPath

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim fs As System.IO.Stream = OpenFileDialog1.OpenFile()

            If Not fs Is Nothing Then

                ' The whole file is read as code page 932, the same code page both save handlers
                ' write with, and the text is trimmed.
                Dim sr As New System.IO.StreamReader(fs, System.Text.Encoding.GetEncoding(932))

                txtSQL.Text = sr.ReadToEnd()
                txtSQL.Text = txtSQL.Text.Trim
                txtSQL.Select()
                txtSQL.Select()

                sr.Close()

                fs.Close()

                ' The caption shows this full path; the Deactivate handler shows only the part
                ' after the last backslash.
                m_strFileName = OpenFileDialog1.FileName
                ' Assigning txtSQL.Text above raises TextChanged, which sets the flag, so it is
                ' reset here for a freshly opened file to count as unmodified.
                m_blnEdit = False

                'タイトル設定
                gsub_setTitle(Me, mcst_strProgramName, m_strFileName, m_blnEdit, g_strViewCON)
            End If
        End If

    End Sub
#End Region

#Region "上書き保存"
    ''' <summary>
    ''' 上書き保存
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 上書き保存SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上書き保存SToolStripMenuItem.Click
        'ファイル名
        Dim strFileName As String = ""

        'ファイル名を取得
        If m_strFileName.Trim = "" Then
            'ダイヤログで初期フォルダーを指定
            SaveFileDialog1.InitialDirectory = g_strPath

            ' Cancelling the dialog returns before anything is written, and m_strFileName stays
            ' empty.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Else

                Exit Sub
            End If

            m_strFileName = SaveFileDialog1.FileName
        End If

        strFileName = m_strFileName.Trim

        ' False means an existing file is overwritten, not appended to; the code page matches the
        ' open handler.
        Dim sw As New System.IO.StreamWriter(strFileName, False, System.Text.Encoding.GetEncoding(932))

        sw.Write(txtSQL.Text)
        sw.Close()

        m_blnEdit = False

        'タイトル設定
        gsub_setTitle(Me, mcst_strProgramName, m_strFileName, m_blnEdit, g_strViewCON)
    End Sub
#End Region

#Region "名前を付けて保存"
    ''' <summary>
    ''' 名前を付けて保存
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 名前を付けて保存AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 名前を付けて保存AToolStripMenuItem.Click
        'ダイヤログで初期フォルダーを指定
        SaveFileDialog1.InitialDirectory = g_strPath

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' This always asks for a path and never reuses m_strFileName, unlike the overwrite
            ' handler.
            Dim sw As New System.IO.StreamWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.GetEncoding(932))

            '文字の保存
            sw.Write(txtSQL.Text)
            sw.Close()

            ' Once the write has completed the chosen path is adopted, so a later overwrite save
            ' goes to it without asking.
            m_strFileName = SaveFileDialog1.FileName
            m_blnEdit = False

            'タイトル設定
            gsub_setTitle(Me, mcst_strProgramName, m_strFileName, m_blnEdit, g_strViewCON)
        End If
    End Sub
#End Region

#Region "再ログイン"
    ''' <summary>
    ''' 再ログイン
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 再ログインRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 再ログインRToolStripMenuItem.Click
        '再ログイン
        If mfnc_blnEditClear("再ログイン") = False Then
            Exit Sub
        End If

        g_blnReLogon = True
        ' g_blnReLogon is set and frmLogon shown before this form closes.
        frmLogon.Show()
        Me.Close()
    End Sub
#End Region

#Region "終了"
    ''' <summary>
    ''' 終了
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 終了QToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了QToolStripMenuItem.Click
        '終了
        If mfnc_blnEditClear("終了") = False Then
            Exit Sub
        End If

        Me.Close()
    End Sub
#End Region

#Region "元に戻す"
    ''' <summary>
    ''' 元に戻す
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 元に戻すRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 元に戻すRToolStripMenuItem.Click
        '元に戻す
        If txtSQL.CanUndo Then
            ' The CanUndo check makes the command do nothing when there is no edit to undo.
            txtSQL.Undo()
        End If
    End Sub
#End Region

#Region "全て選択"
    ''' <summary>
    ''' 全て選択
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 全選択AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全選択AToolStripMenuItem.Click
        '全て選択
        txtSQL.SelectAll()
    End Sub
#End Region

#Region "切り取り"
    ''' <summary>
    ''' 切り取り
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 切り取りTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 切り取りTToolStripMenuItem.Click
        '切り取り
        If txtSQL.SelectionLength > 0 Then
            ' Without a selection the cut does nothing.
            txtSQL.Cut()
        End If
    End Sub
#End Region

#Region "コピー"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub コピーCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーCToolStripMenuItem.Click
        'コピー
        Clipboard.SetDataObject(txtSQL.SelectedText)
    End Sub
#End Region

#Region "貼り付け"
    ''' <summary>
    ''' 貼り付け
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 貼り付けVToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 貼り付けVToolStripMenuItem.Click
        '貼り付け
        txtSQL.SelectedText = Clipboard.GetText
    End Sub
#End Region

#Region "登録"
    ''' <summary>
    ''' 登録
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 登録AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 登録AToolStripMenuItem.Click
        ' Registration always re-parses the text, which also resets g_strValue and g_strEdit,
        ' before the modal frmProperty dialog opens.
        If mfnc_blnGetProperty() = False Then
            Dim strMessage As String
            strMessage = "パラメータの設定がありません"
            MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
            Exit Sub
        End If

        frmProperty.ShowDialog()
    End Sub
#End Region

#Region "編集"
    ''' <summary>
    ''' 編集
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub 編集EToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 編集EToolStripMenuItem1.Click
        ' Editing checks only that a list exists and opens the dialog on it without re-parsing, so
        ' values entered earlier are kept, but placeholders typed since the last parse are not in
        ' the list.
        If g_strFieldName Is Nothing Then
            Dim strMessage As String
            strMessage = "パラメータの設定がありません"
            MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
            Exit Sub
        End If

        '実行
        frmProperty.ShowDialog()
    End Sub
#End Region

#Region "VBソース変換"
    ''' <summary>
    ''' VBソース変換
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub VBソース変換VToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VBソース変換VToolStripMenuItem.Click
        Dim intForeach As Int32
        Dim strText As String
        ' Every ";" is removed, including any inside literals, not just the trailing one. Each " is
        ' doubled so that it stays inside the VB string literals written below.
        Dim strSql As String = txtSQL.Text.Trim.Replace(";", "").Replace("""", """""")
        Dim strTranslate() As String

        strText = ""
        strText = strText & "Dim strSQL As String" & vbCrLf
        strText = strText & "strSQL = """ & """" & vbCrLf

        ' One Replace pass does not collapse runs of three or more line breaks: "a" plus three
        ' CRLFs plus "b" becomes "a" plus two CRLFs plus "b", so the loop repeats until no doubled
        ' pair remains.
        Do While InStr(strSql, vbCrLf & vbCrLf) <> 0
            strSql = strSql.Replace(vbCrLf & vbCrLf, vbCrLf)
        Loop

        ' CRLF is turned into CR first, then each lone LF, so the split on CR sees each line break
        ' once whatever line endings the text had.
        strSql = strSql.Replace(vbCrLf, vbCr)
        strSql = strSql.Replace(vbLf, vbCr)

        '末尾の改行を取り除く
        strTranslate = strSql.Split(vbCr)

        '末尾の改行を減らします
        For intForeach = UBound(strTranslate) To 0 Step -1
            ' Trailing blank lines are cut off by shrinking the array. When every line is blank,
            ' as with empty text, the array ends up empty and the generated code is only the
            ' declaration, the empty assignment and the Return.
            If strTranslate(intForeach).Trim <> "" Then
                Exit For
            Else
                ReDim Preserve strTranslate(intForeach - 1)
            End If

        Next

        For intForeach = 0 To UBound(strTranslate)
            ' Blank lines in the middle are skipped.
            If strTranslate(intForeach).Trim <> "" Then
                ' Every line but the last is joined with vbCrLf in the generated code. "SELECT a"
                ' and "FROM t;" produce strSQL += "SELECT a" & vbCrLf, then strSQL += "FROM t".
                If intForeach = UBound(strTranslate) Then
                    strText = strText & "strSQL += """ & strTranslate(intForeach) & """" & vbCrLf
                Else
                    strText = strText & "strSQL += """ & strTranslate(intForeach) & """ & vbCrLf" & vbCrLf
                End If

            End If
        Next

        strText = strText & "Return strSQL"

        'データ交換用メモリーにソース代入
        g_strVbSource = strText

        'vb.Netソースフォーム起動
        frmVbSource.ShowDialog()
    End Sub
#End Region

#Region "Excel出力"
    ''' <summary>
    ''' Excel出力
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Excel出力EToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Excel出力EToolStripMenuItem.Click
        'フォームリフレッシュ
        Me.Refresh()

        'ゲージのセンタリング
        pnlProgress.Left = (Me.Width - pnlProgress.Width) / 2
        ' The panel is centred across and placed at two fifths of the form height: a width of 800,
        ' a height of 600 and a 300x100 panel give Left 250 and Top 200.
        pnlProgress.Top = (Me.Height - pnlProgress.Height) / 5 * 2

        '処理中メッセージ設定
        lblMessage.Text = "値取得中"
        ' The form and the panel are refreshed before the export starts so the panel is drawn
        ' before the export runs; it is hidden again when msub_putExcel returns.
        pnlProgress.Visible = True

        'ゲージリフレッシュ
        pnlProgress.Refresh()

        'Excel出力
        msub_putExcel()

        'ゲージの不可視
        pnlProgress.Visible = False
    End Sub
#End Region

#Region "オプション設定"
    ''' <summary>
    ''' オプション設定
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub オプション設定OToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles オプション設定OToolStripMenuItem.Click
        'オブション設定
        frmOption.ShowDialog()

        'フォームの初期設定
        msub_setFormInit()
    End Sub
#End Region

#Region "ヘルプ"
    Private Sub 目次ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 目次ToolStripMenuItem.Click
        'ヘルプ
        System.Diagnostics.Process.Start("http://help.example/help/putE2E_1_0/help_frame.html")
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'ヘルプ
        System.Diagnostics.Process.Start("http://dev.mysql.com/doc/refman/4.1/ja/index.html")
    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'ヘルプ
        System.Diagnostics.Process.Start("http://dev.mysql.com/doc/refman/5.1/ja/index.html")
    End Sub

    Private Sub バージョン情報ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報ToolStripMenuItem.Click
        'バージョン情報
        frmAbout.ShowDialog()
    End Sub
#End Region

    '挿入
    Private Sub パラメータ挿入AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles パラメータ挿入AToolStripMenuItem.Click
        'プロパティ領域（新規作成）
        Dim strMessage As String
        strMessage = "パラメータの項目名を入力して下さい"

        Dim strProperty As String
        ' The name is trimmed because the parser keeps every character between the braces, so
        ' spaces would otherwise become part of the parameter name.
        strProperty = InputBox(strMessage, mcst_strProgramName).Trim

        ' With an empty or cancelled input no braces are added, and the assignment below then
        ' removes any selected text.
        If strProperty.Length > 0 Then
            strProperty = "{" & strProperty & "}"
        End If

        'カーソル位置に挿入
        txtSQL.SelectedText = strProperty
    End Sub

    '既存項目の挿入
    Private Sub 既存項目挿入ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 既存項目挿入ToolStripMenuItem.Click
        'パラメータが取得できるか？
        If mfnc_blnGetProperty() = False Then
            ' Reaching here means the parse found no usable first name; the parse has already
            ' reset g_strValue and g_strEdit either way.
            Dim strMessage As String
            strMessage = "パラメータの設定がありません"
            MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
            Exit Sub
        End If

        '項目選択
        frmPropertySelect.ShowDialog()

        'プロパティー選択されていれば
        If g_strProperty <> "" Then
            ' The chosen name is inserted at the cursor in braces, and g_strProperty is then
            ' cleared so that closing the select dialog later without a choice inserts nothing.
            txtSQL.SelectedText = "{" & g_strProperty & "}"
            g_strProperty = ""
        End If

    End Sub

End Class
