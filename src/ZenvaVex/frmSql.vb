''' <summary>
''' Runs whatever SQL is typed against the SQLite file chosen at logon and binds the result to the
''' grid. The row count is capped and the font size is taken from the shared globals. The grid's
''' DataSource also serves as the check that a result exists before the table is handed to
''' expExcelD. Re-logon sets g_blnReLogon before showing the logon screen, so that screen skips
''' reloading the settings and the command line.
''' </summary>
Public Class frmSql

    Private Const mcst_strProgramName As String = "SQL実行"

    Private Sub frmSql_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = mcst_strProgramName & " - " & g_strDBN
        msub_setFont()
    End Sub

    ' SQLのボックスと結果の一覧を g_intFontSize ポイントにする
    Private Sub msub_setFont()
        txtSql.Font = New Font(txtSql.Font.FontFamily, g_intFontSize)
        dgvResult.DefaultCellStyle.Font = txtSql.Font
        ' Rows are 8 pixels taller than the font, so a larger size set in the options does not
        ' clip the cell text.
        dgvResult.RowTemplate.Height = txtSql.Font.Height + 8
    End Sub

    ''' <summary>
    ''' Runs the typed SQL as it is on the SQLite file g_strViewCON and shows at most g_intRowMax rows.
    ''' </summary>
    Private Sub cmdExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExec.Click
        Dim pdtResult As New DataTable

        Try
            Using pcnSql As New SqliteConnection("Data Source=" & g_strViewCON)
                Using padSql As New SqliteDataAdapter(txtSql.Text, pcnSql)
                    ' Filling starts at record 0 and stops after g_intRowMax rows. With a cap of 2
                    ' and five rows in the table, only the first two come back.
                    padSql.Fill(0, g_intRowMax, pdtResult)
                End Using
            End Using
            ' The result is bound only after Fill succeeds, so a failed query leaves whatever was
            ' shown before.
            dgvResult.DataSource = pdtResult
        Catch er As Exception
            MsgBox(er.Message, MsgBoxStyle.Critical, mcst_strProgramName)
        End Try
    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        If dgvResult.DataSource Is Nothing Then
            MsgBox("出力する結果がありません" & ControlChars.CrLf & _
                   "先にSQLを実行して下さい", MsgBoxStyle.Exclamation, mcst_strProgramName)
            Exit Sub
        End If

        SaveFileDialog1.InitialDirectory = g_strPath
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            gsub_expExcel(SaveFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Writes the shown result through expExcelD to a new workbook saved as strFileName.
    ''' </summary>
    Friend Sub gsub_expExcel(ByVal strFileName As String)
        Dim pexpExcel As New expExcelD

        ' DataSource can only have been set by cmdExec_Click, so it is always a DataTable here.
        pexpExcel.gsub_setDataTable(CType(dgvResult.DataSource, DataTable))
        If pexpExcel.gfnc_blnSave(strFileName) = False Then
            MsgBox("ファイル：" & strFileName & " の保存に失敗しました。", MsgBoxStyle.Critical, mcst_strProgramName)
        End If
        ' The export is closed whether or not the save succeeded.
        pexpExcel.gsub_setClose()
    End Sub

    Private Sub cmdOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOption.Click
        frmOption.ShowDialog()
        ' ShowDialog blocks until the options close, so any new g_intFontSize is applied here.
        msub_setFont()
    End Sub

    Private Sub cmdReLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReLogon.Click
        ' The flag is set before Show because the logon screen's Load reads it.
        g_blnReLogon = True
        frmLogon.Show()
        Me.Close()
    End Sub

End Class
