''' <summary>
''' Runs every Test* method of FormTests on this thread, under Xvfb, against the MariaDB database
''' that the README sets up, and ends with the line "N passed, N failed".
''' </summary>
Module Program
    Friend Const cst_strUser As String = "zenvavex"
    Friend Const cst_strPassword As String = "zenvavex"
    Friend Const cst_strDatabase As String = "zenvavex"

    Private ReadOnly m_timers As New List(Of Timer)
    Private m_dialogError As Exception

    <STAThread()>
    Function Main() As Integer
        Using con As New MySqlConnection("Server=localhost;User ID=" & cst_strUser & ";Password=" & cst_strPassword & ";Database=" & cst_strDatabase)
            con.Open()
            Dim cmd As New MySqlCommand("DROP TABLE IF EXISTS t; CREATE TABLE t (id INT PRIMARY KEY, name VARCHAR(20)); INSERT INTO t VALUES (1, '一'), (2, '二'), (3, '三');", con)
            cmd.ExecuteNonQuery()
        End Using

        Dim intPassed As Integer = 0
        Dim intFailed As Integer = 0
        For Each method In GetType(FormTests).GetMethods().Where(Function(m) m.Name.StartsWith("Test"))
            m_dialogError = Nothing
            Try
                method.Invoke(Nothing, Nothing)
                If m_dialogError IsNot Nothing Then Throw m_dialogError
                intPassed += 1
                Console.WriteLine("PASS " & method.Name)
            Catch ex As Exception
                intFailed += 1
                Console.WriteLine("FAIL " & method.Name & ": " & If(ex.InnerException, ex).ToString)
            End Try
            For Each timer In m_timers
                timer.Dispose()
            Next
            m_timers.Clear()
            For Each form In Application.OpenForms.Cast(Of Form)().ToList()
                form.Close()
            Next
        Next

        Console.WriteLine(intPassed & " passed, " & intFailed & " failed")
        Return If(intFailed = 0, 0, 1)
    End Function

    ''' <summary>Acts on the next modal dialog, from a timer that ticks while the handler waits in it.</summary>
    Friend Sub OnDialog(ByVal action As Action(Of Form))
        WhenOpen(Function(f) f.Modal, action)
    End Sub

    ''' <summary>Acts on the first open form that matches, from a timer of the running message loop.</summary>
    Friend Sub WhenOpen(ByVal match As Func(Of Form, Boolean), ByVal action As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim form As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(match)
                If form Is Nothing Then Exit Sub
                timer.Stop()
                Try
                    action(form)
                Catch ex As Exception
                    m_dialogError = ex
                    For Each openForm In Application.OpenForms.Cast(Of Form)().ToList()
                        openForm.Close()
                    Next
                End Try
            End Sub
        m_timers.Add(timer)
        timer.Start()
    End Sub

    ''' <summary>Reads the text of a message box (MsgBox) under Mono, then answers it.</summary>
    Friend Function Answer(ByVal dialog As Form, ByVal result As DialogResult) As String
        Dim strText As String = CStr(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
        dialog.DialogResult = result
        Return strText
    End Function

    ''' <summary>Types a path into Mono's open or save dialog and accepts it.</summary>
    Friend Sub ChooseFile(ByVal fileDialog As FileDialog, ByVal strPath As String)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(fileDialog), ComboBox).Text = strPath
        CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(fileDialog), Button).PerformClick()
    End Sub

    ''' <summary>Logs on through frmLogon and returns the editor that it opens.</summary>
    Friend Function OpenEditor() As frmSql
        Dim logon As New frmLogon
        logon.Show()
        FillAndLogon(logon, cst_strPassword)
        Return Application.OpenForms.OfType(Of frmSql)().Single()
    End Function

    Friend Sub FillAndLogon(ByVal logon As frmLogon, ByVal strPassword As String)
        logon.txtUser.Text = cst_strUser
        logon.txtPassword.Text = strPassword
        logon.txtDatabase.Text = cst_strDatabase
        logon.btnLogon.PerformClick()
    End Sub

    ''' <summary>Runs Excel出力 and returns what the Excel stand-in wrote to standard output.</summary>
    Friend Function ExportToExcel(ByVal frm As frmSql) As String
        Dim original = Console.Out
        Dim writer As New IO.StringWriter
        Console.SetOut(writer)
        Try
            frm.Excel出力EToolStripMenuItem.PerformClick()
        Finally
            Console.SetOut(original)
        End Try
        Return writer.ToString.Replace(vbCrLf, vbLf)
    End Function

    Friend Sub Check(ByVal expected As Object, ByVal actual As Object, ByVal what As String)
        If Not Object.Equals(expected, actual) Then
            Throw New Exception(what & ": expected <" & CStr(expected) & "> but got <" & CStr(actual) & ">")
        End If
    End Sub
End Module
