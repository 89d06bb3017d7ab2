''' <summary>
''' Checks expExcelD against real .xlsx files made with ClosedXML. It covers opening an existing
''' book by sheet name or number, writing cells and a DataTable, saving, reporting a missing file or
''' sheet, and the row cut-off. xUnit creates a new instance for each test, so each test gets its
''' own temporary folder and two-sheet book. Dispose deletes that folder afterwards.
''' </summary>
Public Class ExcelTests
    Implements IDisposable

    ''' <summary>
    ''' The random folder name keeps runs apart. The field initialiser creates the folder before the
    ''' constructor saves the book into it.
    ''' </summary>
    Private ReadOnly m_strDir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    Private ReadOnly m_strBook As String = IO.Path.Combine(m_strDir, "book.xlsx")

    Public Sub New()
        Using book As New XLWorkbook
            ' Two sheets let a lookup by name ("明細") be told apart from a lookup by number 2. They
            ' also let a test check that the other sheet stays empty.
            book.AddWorksheet("一覧")
            book.AddWorksheet("明細")
            book.SaveAs(m_strBook)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(m_strDir, True)
    End Sub

    <Fact>
    Public Sub OpenBySheetNameOrNumber_SetValuesAndTable_Save()
        Dim table As New DataTable
        table.Columns.Add("code") : table.Columns.Add("qty")
        table.Rows.Add(" A1 ", 3) : table.Rows.Add("B2", 4)
        Dim strOut1 = IO.Path.Combine(m_strDir, "out1.xlsx")
        Dim strOut2 = IO.Path.Combine(m_strDir, "out2.xlsx")

        Dim pexpExcel As New expExcelD(m_strBook, "明細")
        pexpExcel.gsub_setValue(1, 1, "title", True)
        pexpExcel.gsub_setValue(1, 2, "plain")
        ' The table starts at row 3, column 2, with False. The asserts expect no header row, row 2
        ' left empty, and " A1 " written trimmed as "A1".
        pexpExcel.gsub_setDataTable(3, 2, table, False)
        Assert.True(pexpExcel.gfnc_blnSave(strOut1))
        pexpExcel.gsub_setClose()

        ' Sheet number 2 is "明細" because it was added second.
        pexpExcel = New expExcelD(strOut1, 2)
        pexpExcel.gsub_setValue(1, 1, "again")
        Assert.True(pexpExcel.gfnc_blnSave(strOut2))
        pexpExcel.gsub_setClose()

        Using book As New XLWorkbook(strOut1)
            Dim sheet = book.Worksheet("明細")
            Assert.True(sheet.Cell(1, 1).Style.Font.Bold)
            Assert.False(sheet.Cell(1, 2).Style.Font.Bold)
            Assert.Equal({"A1", "3", "B2", "4"}, {sheet.Cell(3, 2).GetString(), sheet.Cell(3, 3).GetString(), sheet.Cell(4, 2).GetString(), sheet.Cell(4, 3).GetString()})
            Assert.True(sheet.Cell(2, 2).IsEmpty())
            Assert.True(book.Worksheet("一覧").IsEmpty())
        End Using
        Using book As New XLWorkbook(strOut2)
            Assert.Equal("again", book.Worksheet("明細").Cell(1, 1).GetString())
            ' The cell was bold in out1, so this shows that a write without the bold flag turns
            ' bold off.
            Assert.False(book.Worksheet("明細").Cell(1, 1).Style.Font.Bold)
        End Using
    End Sub

    <Fact>
    Public Sub MissingFileOrSheet_GivesMessage_CloseStillWorks()
        Dim strMissing = IO.Path.Combine(m_strDir, "missing.xlsx")

        Assert.Equal({"Excel出力", "Excel出力", "Excel出力", "Excel出力"}, MsgBoxCaptions(
            Sub()
                ' There are four cases: a missing file by number, a missing file by name, sheet 3
                ' of a two-sheet book, and an absent sheet name. Each must give one "Excel出力"
                ' message, and closing must still work.
                For Each pexpExcel In {New expExcelD(strMissing, 1), New expExcelD(strMissing, "一覧"),
                                       New expExcelD(m_strBook, 3), New expExcelD(m_strBook, "なし")}
                    pexpExcel.gsub_setClose()
                Next
            End Sub))
    End Sub

    ' Rows past the cut-off are dropped with a warning; the rows kept are still written and saved.
    <Fact>
    Public Sub DataTable_PastRowCutOff_WritesTheRowsKept()
        Dim table As New DataTable
        table.Columns.Add("v")
        For intRow = 1 To 10 : table.Rows.Add(intRow) : Next
        Dim strOut = IO.Path.Combine(m_strDir, "cut.xlsx")
        Dim blnSaved As Boolean

        Assert.Equal({"Excel出力"}, MsgBoxCaptions(
            Sub()
                Dim pexpExcel As New expExcelD
                ' Rows 1048570 to 1048576, the last xlsx row, hold only 7 of the 10 values. Three
                ' are dropped, and one warning is expected.
                pexpExcel.gsub_setDataTable(1048570, 1, table, False)
                blnSaved = pexpExcel.gfnc_blnSave(strOut)
                pexpExcel.gsub_setClose()
            End Sub))
        Assert.True(blnSaved)
        Using book As New XLWorkbook(strOut)
            Assert.Equal("1", book.Worksheet(1).Cell(1048570, 1).GetString())
        End Using
    End Sub

End Class
