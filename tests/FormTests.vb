''' <summary>
''' One test a job, each through frmLogon and frmSql's menus as the program joins them, then the
''' rules that the jobs rest on.
''' </summary>
Public Module FormTests
    ''' <summary>
    ''' The title that gsub_setTitle gives an unedited new text: the program name, then frmLogon's
    ''' user@server/database in brackets. Other tests build edited and saved titles by inserting
    ''' before " [", since the file name and the edit mark come ahead of the connection.
    ''' </summary>
    Private Const cst_strTitle As String = "Excel to Excel [zenvavex@localhost/zenvavex]"

    Public Sub TestStartLogonRelogonAndExit()
        ' The program's own start: My.Application shows frmLogon and runs while any form is open.
        ' Each step runs from its own tick, so a loop that ended early leaves it undone.
        Dim strSteps As String = ""
        WhenOpen(Function(f) TypeOf f Is frmLogon,
                 Sub(f)
                     ' A wrong password shows the server's message and opens nothing.
                     Dim logon = CType(f, frmLogon)
                     Dim strMessage As String = Nothing
                     ' Registered before the click because MsgBox blocks inside btnLogon_Click;
                     ' the timer keeps ticking in the message box's own loop and answers it there.
                     OnDialog(Sub(d) strMessage = Answer(d, DialogResult.OK))
                     FillAndLogon(logon, "wrong")
                     ' MariaDB's message for a refused password; frmLogon's Exit Sub keeps the
                     ' form open and leaves the editor unshown.
                     Check(True, strMessage.Contains("Access denied"), "message: " & strMessage)
                     Check(False, Application.OpenForms.OfType(Of frmSql)().Any(), "editor opened")
                     FillAndLogon(logon, cst_strPassword)
                     ' Only the second attempt, with the right password, reaches Me.Close, which
                     ' disposes the shown form.
                     Check(True, logon.IsDisposed, "logon closed")
                     strSteps &= "logon,"
                     ' Registered from inside this action, so its timer starts only after the
                     ' logon has opened the editor; each later step nests the same way.
                     WhenOpen(Function(e) TypeOf e Is frmSql,
                              Sub(e)
                                  Check(cst_strTitle, e.Text, "title")
                                  CType(e, frmSql).再ログインRToolStripMenuItem.PerformClick()
                                  Check(True, e.IsDisposed, "editor closed")
                                  strSteps &= "relogon,"
                                  WhenOpen(Function(g) TypeOf g Is frmLogon,
                                           Sub(g)
                                               FillAndLogon(CType(g, frmLogon), cst_strPassword)
                                               strSteps &= "logon,"
                                               WhenOpen(Function(h) TypeOf h Is frmSql,
                                                        Sub(h)
                                                            ' frmLogon shows frmSql through its default
                                                            ' instance; once the old one is disposed, VB makes a
                                                            ' new one on next use, so h must not be e.
                                                            Check(False, h Is e, "a new editor")
                                                            ' Closing the last open form ends the message loop,
                                                            ' so Run returns and the checks below execute.
                                                            CType(h, frmSql).終了QToolStripMenuItem.PerformClick()
                                                            strSteps &= "exit"
                                                        End Sub)
                                           End Sub)
                              End Sub)
                 End Sub)
        ' Blocks until every form is closed; each WhenOpen action runs from a timer tick inside
        ' this loop.
        Global.ZenvaVex.My.MyProject.Application.Run(New String() {})
        Check("logon,relogon,logon,exit", strSteps, "steps")
        Check(0, Application.OpenForms.Count, "open forms")
    End Sub

    Public Sub TestNewAsksBeforeDiscardingEdits()
        Dim frm = OpenEditor()
        frm.txtSQL.Text = "SELECT 1"
        ' Typing marks the text edited: gsub_setTitle puts " *" after any file name and before the
        ' bracketed connection.
        Check(cst_strTitle.Replace(" [", " * ["), frm.Text, "edited title")
        Dim strMessage As String = Nothing
        OnDialog(Sub(d) strMessage = Answer(d, DialogResult.No))
        frm.新規作成NToolStripMenuItem.PerformClick()
        Check(True, strMessage.Contains("新規作成"), "message: " & strMessage)
        Check("SELECT 1", frm.txtSQL.Text, "text after No")

        OnDialog(Sub(d) Answer(d, DialogResult.Yes))
        frm.新規作成NToolStripMenuItem.PerformClick()
        ' Yes empties the text and clears the edit mark, so the title returns to cst_strTitle.
        Check("", frm.txtSQL.Text, "text after Yes")
        Check(cst_strTitle, frm.Text, "title")
    End Sub

    Public Sub TestSaveAndOpenInShiftJis()
        Dim frm = OpenEditor()
        ' A fresh name under the temp folder, so a run never meets a file left by another.
        Dim strPath = IO.Path.Combine(IO.Path.GetTempPath(), "zenvavex_" & Guid.NewGuid().ToString("N") & ".e2e")
        Dim strText = "SELECT name AS 名前 FROM t WHERE name = '二'"
        Dim sjis = Text.Encoding.GetEncoding(932)
        frm.txtSQL.Text = strText
        ' The save dialog's ShowDialog blocks, so the path is typed in from a timer set up before
        ' the menu click.
        OnDialog(Sub(d) ChooseFile(frm.SaveFileDialog1, strPath))
        frm.名前を付けて保存AToolStripMenuItem.PerformClick()
        ' Compared byte for byte with code page 932 (Shift_JIS): the Japanese characters encode
        ' differently in UTF-8, so a file written in another encoding fails here.
        Check(True, IO.File.ReadAllBytes(strPath).SequenceEqual(sjis.GetBytes(strText)), "Shift_JIS bytes on disk")
        ' Saving puts " - " and the path in the title and clears the " *" mark.
        Dim strTitle = cst_strTitle.Replace(" [", " - " & strPath & " [")
        Check(strTitle, frm.Text, "title after saving")

        ' No OnDialog here: right after the save the text counts as unedited, so 新規作成 asks
        ' nothing.
        frm.新規作成NToolStripMenuItem.PerformClick()
        OnDialog(Sub(d) ChooseFile(frm.OpenFileDialog1, strPath))
        frm.開くOToolStripMenuItem.PerformClick()
        Check(strText, frm.txtSQL.Text, "text opened")
        Check(strTitle, frm.Text, "title after opening")

        frm.txtSQL.Text = strText & " ORDER BY id"
        ' 上書き保存 shows no dialog; it writes to the path that 開く left.
        frm.上書き保存SToolStripMenuItem.PerformClick()
        Check(strText & " ORDER BY id", IO.File.ReadAllText(strPath, sjis), "overwritten file")
        IO.File.Delete(strPath)
    End Sub

    Public Sub TestEditMenu()
        Dim frm = OpenEditor()
        frm.txtSQL.Text = "t SELECT * FROM "
        frm.txtSQL.Select(0, 2)
        ' Cuts the first two characters, "t ", to the clipboard.
        frm.切り取りTToolStripMenuItem.PerformClick()
        Check("SELECT * FROM ", frm.txtSQL.Text, "after cut")
        frm.元に戻すRToolStripMenuItem.PerformClick()
        Check("t SELECT * FROM ", frm.txtSQL.Text, "after undo")
        frm.txtSQL.Select(0, 2)
        frm.切り取りTToolStripMenuItem.PerformClick()
        frm.txtSQL.Select(frm.txtSQL.TextLength, 0)
        ' The caret sits at the end, so the cut "t " lands after "FROM ".
        frm.貼り付けVToolStripMenuItem.PerformClick()
        Check("SELECT * FROM t ", frm.txtSQL.Text, "after paste")

        frm.全選択AToolStripMenuItem.PerformClick()
        Check(frm.txtSQL.TextLength, frm.txtSQL.SelectionLength, "selected")
        frm.txtSQL.Select(0, 6)
        frm.コピーCToolStripMenuItem.PerformClick()
        ' コピー takes only the six selected characters.
        Check("SELECT", Clipboard.GetText(), "copied selection")
    End Sub

    Public Sub TestParametersGivenAndSubstituted()
        Dim frm = OpenEditor()
        frm.txtSQL.Text = "SELECT * FROM t WHERE id >= {lo} AND id <= {hi} ;" & vbCrLf
        Dim strNames As String = Nothing
        OnDialog(Sub(d)
                     Dim dlg = CType(d, frmProperty)
                     strNames = String.Join(",", dlg.dgvProperty.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
                     ' Names come sorted, so row 0 is hi and row 1 is lo: the query becomes id >=
                     ' 1 AND id <= 2.
                     dlg.dgvProperty.Rows(0).Cells(1).Value = "2"
                     dlg.dgvProperty.Rows(1).Cells(1).Value = "1"
                     dlg.btnOK.PerformClick()
                 End Sub)
        frm.登録AToolStripMenuItem.PerformClick()
        Check("hi,lo", strNames, "names offered")
        ' Excel出力 runs the substituted query: rows 1 and 2 under a header of column names, one
        ' tab-separated line each.
        Check("id" & vbTab & "name" & vbLf & "1" & vbTab & "一" & vbLf & "2" & vbTab & "二" & vbLf, ExportToExcel(frm), "rows")

        ' 編集 shows the values again, and キャンセル keeps them.
        Dim strValues As String = Nothing
        OnDialog(Sub(d)
                     Dim dlg = CType(d, frmProperty)
                     strValues = String.Join(",", dlg.dgvProperty.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
                     dlg.dgvProperty.Rows(0).Cells(1).Value = "3"
                     ' Row 0 is changed and then abandoned; only btnOK copies the grid back into
                     ' g_strValue.
                     dlg.btnCancel.PerformClick()
                 End Sub)
        frm.編集EToolStripMenuItem1.PerformClick()
        Check("2,1", strValues, "values shown by 編集")
        Check("2,1", String.Join(",", g_strValue), "values after キャンセル")
    End Sub

    Public Sub TestParameterNamesSortedAndMerged()
        Dim frm = OpenEditor()
        ' Nothing stands for "パラメータの設定がありません".
        Dim cases(,) As String = {{"{b}{a}{b}{c}", "a,b,c"}, {"{m}{a}{z}{k}", "a,k,m,z"}, {"SELECT 1", Nothing}, {"{a}{}", Nothing}, {"{x}{y", Nothing}}
        ' Each pair is a text and its expected names: duplicates merge ({b} twice gives one b) and
        ' names sort, while a text with no braces, an empty {} or an unclosed { gives the message
        ' instead of a list.
        For i As Integer = 0 To cases.GetUpperBound(0)
            frm.txtSQL.Text = cases(i, 0)
            Dim strMessage As String = Nothing
            OnDialog(Sub(d)
                         ' frmProperty is closed without OK, so g_strValue stays; any other modal
                         ' dialog here is the message box, whose text is kept.
                         If TypeOf d Is frmProperty Then d.Close() Else strMessage = Answer(d, DialogResult.OK)
                     End Sub)
            frm.登録AToolStripMenuItem.PerformClick()
            If cases(i, 1) Is Nothing Then
                Check("パラメータの設定がありません", strMessage, cases(i, 0))
            Else
                Check(cases(i, 1), String.Join(",", g_strFieldName), cases(i, 0))
            End If
        Next
    End Sub

    Public Sub TestInsertParameters()
        Dim frm = OpenEditor()
        frm.txtSQL.Text = "SELECT * FROM t WHERE id = "
        frm.txtSQL.Select(frm.txtSQL.TextLength, 0)
        OnDialog(Sub(d)
                     ' The insert dialog is found by its single TextBox and answered through its
                     ' AcceptButton.
                     d.Controls.OfType(Of TextBox)().Single().Text = "id"
                     d.AcceptButton.PerformClick()
                 End Sub)
        frm.パラメータ挿入AToolStripMenuItem.PerformClick()
        ' The name is wrapped in braces and put in at the caret, here the end of the text.
        Check("SELECT * FROM t WHERE id = {id}", frm.txtSQL.Text, "after パラメータ挿入")

        frm.txtSQL.Text = "SELECT * FROM t WHERE id >= {lo} AND id <= {hi} OR id = "
        frm.txtSQL.Select(frm.txtSQL.TextLength, 0)
        Dim strNames As String = Nothing
        OnDialog(Sub(d)
                     Dim dlg = CType(d, frmPropertySelect)
                     strNames = String.Join(",", dlg.lstProperty.Items.Cast(Of String)())
                     dlg.lstProperty.SelectedItem = "lo"
                     dlg.btnOK.PerformClick()
                 End Sub)
        frm.既存項目挿入ToolStripMenuItem.PerformClick()
        ' The list holds the names written in the editor's text, sorted: hi before lo.
        Check("hi,lo", strNames, "names offered")
        ' The chosen name goes in at the caret in braces, as with パラメータ挿入.
        Check("SELECT * FROM t WHERE id >= {lo} AND id <= {hi} OR id = {lo}", frm.txtSQL.Text, "after 既存項目挿入")
    End Sub

    Public Sub TestExcelOutput()
        Dim frm = OpenEditor()
        frm.txtSQL.Text = "SELECT id, name FROM t ORDER BY id"
        ' ExportToExcel returns the sheet as tab-separated lines: column names first, then each
        ' row in id order.
        Check("id" & vbTab & "name" & vbLf & "1" & vbTab & "一" & vbLf & "2" & vbTab & "二" & vbLf & "3" & vbTab & "三" & vbLf, ExportToExcel(frm), "sheet")

        ' Rows past g_intRowMax are left empty.
        Dim intRowMax = g_intRowMax
        g_intRowMax = 2
        Try
            ' With 3 result rows and a limit of 2, Excel出力 still writes a block reaching row 4, so
            ' that row prints as two empty cells, a lone tab.
            Check("id" & vbTab & "name" & vbLf & "1" & vbTab & "一" & vbLf & "2" & vbTab & "二" & vbLf & vbTab & vbLf, ExportToExcel(frm), "limited sheet")
        Finally
            ' Restored in Finally because g_intRowMax is shared with every later test.
            g_intRowMax = intRowMax
        End Try

        Dim strMessage As String = Nothing
        frm.txtSQL.Text = "SELECT id FROM t WHERE id < 0"
        OnDialog(Sub(d) strMessage = Answer(d, DialogResult.OK))
        ' A query with no rows prints nothing, since no sheet is shown, and a message box reports
        ' it.
        Check("", ExportToExcel(frm), "sheet of no rows")
        Check("対象データがありませんでした。", strMessage, "no rows")

        frm.txtSQL.Text = "SELECT FROM t"
        OnDialog(Sub(d) strMessage = Answer(d, DialogResult.OK))
        Check("", ExportToExcel(frm), "sheet of a failing query")
        ' The server's syntax error is shown in a message box, and again nothing is printed.
        Check(True, strMessage.Contains("SQL syntax"), "message: " & strMessage)
    End Sub

    Public Sub TestVbSource()
        Dim frm = OpenEditor()
        frm.txtSQL.Text = "SELECT *" & vbCrLf & vbCrLf & "FROM t WHERE s = ""一"";" & vbCrLf
        Dim strSource As String = Nothing
        OnDialog(Sub(d)
                     strSource = CType(d, frmVbSource).txtSource.Text
                     d.Close()
                 End Sub)
        frm.VBソース変換VToolStripMenuItem.PerformClick()
        ' Worked through: each non-empty line becomes strSQL += "…", with each " doubled inside
        ' the literal; the blank line is dropped, the final ";" is cut, and only the last line
        ' lacks & vbCrLf.
        Check("Dim strSQL As String" & vbCrLf & "strSQL = """"" & vbCrLf & "strSQL += ""SELECT *"" & vbCrLf" & vbCrLf & "strSQL += ""FROM t WHERE s = """"一""""""" & vbCrLf & "Return strSQL", strSource, "source")
    End Sub

    Public Sub TestOptions()
        Dim frm = OpenEditor()
        Dim intRowMax = g_intRowMax
        OnDialog(Sub(d)
                     Dim dlg = CType(d, frmOption)
                     dlg.nudFontSize.Value = 12
                     dlg.nudRowMax.Value = 5
                     dlg.btnOK.PerformClick()
                 End Sub)
        frm.オプション設定OToolStripMenuItem.PerformClick()
        Try
            ' The size reaches both the editor and the ruler label, and the editor is moved so its
            ' top meets the bottom of lblGauge.
            Check(12.0F, frm.txtSQL.Font.Size, "editor font")
            Check(12.0F, frm.lblFigure.Font.Size, "ruler font")
            Check(frm.lblGauge.Bottom, frm.txtSQL.Top, "editor under the ruler")
            Check(5, g_intRowMax, "row limit")

            OnDialog(Sub(d)
                         Dim dlg = CType(d, frmOption)
                         dlg.nudFontSize.Value = 20
                         dlg.btnCancel.PerformClick()
                     End Sub)
            frm.オプション設定OToolStripMenuItem.PerformClick()
            ' キャンセル leaves 20 unstored, so the font stays 12.
            Check(12.0F, frm.txtSQL.Font.Size, "font after キャンセル")
        Finally
            ' 9 is modCommon's starting font size; both globals are put back for the tests that
            ' follow.
            g_intFontSize = 9
            g_intRowMax = intRowMax
        End Try
    End Sub

    Public Sub TestAbout()
        Dim frm = OpenEditor()
        Dim strName As String = Nothing
        Dim strVersion As String = Nothing
        OnDialog(Sub(d)
                     Dim dlg = CType(d, frmAbout)
                     strName = dlg.lblProductName.Text
                     strVersion = dlg.lblVersion.Text
                     dlg.btnOK.PerformClick()
                 End Sub)
        frm.バージョン情報ToolStripMenuItem.PerformClick()
        ' frmAbout reads these from the assembly, so they follow the project's settings; the
        ' version label also carries the "バージョン " prefix.
        Check(True, strName.StartsWith("ZenvaVex"), "name: " & strName)
        Check(True, strVersion.Contains("1.0.0.0"), "version: " & strVersion)
    End Sub
End Module
