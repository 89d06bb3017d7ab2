''' <summary>
''' Exercises the query screen against a fresh SQLite file with five rows in item, made for each
''' test in its own temporary folder. It covers the row cap, failure messages, Excel export of the
''' grid and re-logon. The globals are set before Show because Load reads the database name and the
''' font size. Dispose closes every form, then deletes the folder with the database and any export.
''' </summary>
Public Class QueryTests
    Implements IDisposable

    Private ReadOnly m_strDir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    Private ReadOnly m_frmSql As New frmSql

    Public Sub New()
        g_strViewCON = IO.Path.Combine(m_strDir, "test.db")
        Using cn As New SqliteConnection("Data Source=" & g_strViewCON)
            cn.Open()
            Using cmd As New SqliteCommand("CREATE TABLE item(id INTEGER, name TEXT);" &
                                           "INSERT INTO item VALUES (1,' apple '),(2,'banana'),(3,'c'),(4,'d'),(5,'e')", cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        g_intRowMax = 65535 : g_intFontSize = 9
        m_frmSql.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        IO.Directory.Delete(m_strDir, True)
    End Sub

    Private Function Run(ByVal strSql As String) As List(Of String)
        m_frmSql.txtSql.Text = strSql
        ' Returns the captions of any message boxes; the list is empty when the query succeeds.
        Return MsgBoxCaptions(Sub() m_frmSql.cmdExec.PerformClick())
    End Function

    <Fact>
    Public Sub Exec_ShowsAtMostRowMaxRows()
        g_intRowMax = 2
        Assert.Empty(Run("SELECT id, name FROM item ORDER BY id"))

        Dim table = CType(m_frmSql.dgvResult.DataSource, DataTable)
        Assert.Equal(2, table.Rows.Count)
        ' SQLite INTEGER values arrive as Long, hence 2L; index 1 is the second row.
        Assert.Equal({2L, "banana"}, table.Rows(1).ItemArray)
    End Sub

    <Fact>
    Public Sub Exec_BadSql_GivesMessage_ScreenGoesOn()
        Assert.Equal({"SQL実行"}, Run("SELECT * FROM missing"))
        ' The failed query never bound a result, so DataSource stays unset.
        Assert.Null(m_frmSql.dgvResult.DataSource)

        Assert.Empty(Run("SELECT name FROM item"))
        Assert.Equal(5, CType(m_frmSql.dgvResult.DataSource, DataTable).Rows.Count)
    End Sub

    <Fact>
    Public Sub ExcelOutput_NothingShown_GivesMessage()
        Assert.Equal({"SQL実行"}, MsgBoxCaptions(Sub() m_frmSql.cmdExcel.PerformClick()))
    End Sub

    <Fact>
    Public Sub ExcelOutput_WritesBoldHeaderThenValues()
        Dim strFile = IO.Path.Combine(m_strDir, "out.xlsx")
        Run("SELECT id, name FROM item ORDER BY id")

        ' Calling gsub_expExcel directly skips the save dialog.
        Assert.Empty(MsgBoxCaptions(Sub() m_frmSql.gsub_expExcel(strFile)))

        Using book As New XLWorkbook(strFile)
            Dim sheet = book.Worksheet(1)
            Assert.Equal({"id", "name"}, {sheet.Cell(1, 1).GetString(), sheet.Cell(1, 2).GetString()})
            Assert.True(sheet.Cell(1, 2).Style.Font.Bold)
            Assert.False(sheet.Cell(2, 2).Style.Font.Bold)
            ' The header is in row 1 and data starts at row 2, so the five rows end at row 6. '
            ' apple ' is written trimmed.
            Assert.Equal({"1", "apple", "5", "e"}, {sheet.Cell(2, 1).GetString(), sheet.Cell(2, 2).GetString(), sheet.Cell(6, 1).GetString(), sheet.Cell(6, 2).GetString()})
            Assert.True(sheet.Cell(7, 1).IsEmpty())
        End Using
    End Sub

    <Fact>
    Public Sub ExcelOutput_SaveFails_GivesMessage()
        Run("SELECT id FROM item")
        ' g_strViewCON is a file, so a path beneath it cannot be saved to, and one "SQL実行" message
        ' follows.
        Assert.Equal({"SQL実行"}, MsgBoxCaptions(Sub() m_frmSql.gsub_expExcel(IO.Path.Combine(g_strViewCON, "out.xlsx"))))
    End Sub

    <Fact>
    Public Sub ReLogon_ShowsLogonScreen_WithoutReloadingSettings()
        g_intRowMax = 7
        m_frmSql.cmdReLogon.PerformClick()

        Assert.True(g_blnReLogon)
        Assert.True(m_frmSql.IsDisposed)
        Assert.Single(OpenForms(Of frmLogon)())
        ' The limit stays 7 because the logon screen skips loading settings when g_blnReLogon is
        ' True.
        Assert.Equal(7, g_intRowMax)
        Assert.Empty(OpenForms(Of frmSql)())
    End Sub

End Class
