''' <summary>
''' Wraps one Excel automation session and keeps its application, workbook and selected worksheet in
''' three shared fields. One constructor starts Excel with a new workbook, and the other two open an
''' existing file and select a sheet by number or by name. The writers put single cells or a whole
''' DataTable onto that sheet; the normal order is to write, then call gfnc_blnSave, then
''' gsub_setClose or gsub_ShowFile. On a failure the constructors and writers show a message box and
''' call gsub_setClose, which sets the fields to Nothing, so later writes on the same instance only
''' report errors.
''' </summary>
Public Class expExcelD

    '-------------------------------------------------
    '内部変数の宣言
    '-------------------------------------------------
    Private Const mcst_strProgramID As String = "expExcelD"
    ''' <summary>
    ''' Used as the title of every message box in this class.
    ''' </summary>
    Private Const mcst_strProgramName As String = "Excel出力"
    Private m_objExcel As Excel.Application
    Private m_objExcelBook As Excel.Workbook
    Private m_objExcelSheet As Excel.Worksheet
    ''' <summary>
    ''' Upper row bound that gsub_setDataTable checks against intRowTop to cut off oversized tables.
    ''' </summary>
    Private m_intRowMax As Integer = 65535

    '-------------------------------------------------
    'Excelの新規ファイル生成
    '-------------------------------------------------
    Public Sub New()

        Dim strErrMsg As String = ""

        Try
            '「Excel」のオブジェクト生成
            m_objExcel = New Excel.ApplicationClass()
            ' Workbooks.Add starts a fresh workbook, and sheet index 1 below is its first sheet
            ' because Excel sheet indexes are 1-based.
            m_objExcelBook = m_objExcel.Workbooks.Add
            m_objExcelSheet = m_objExcelBook.Worksheets(1)


        Catch er As Exception
            'エラーメッセージ
            strErrMsg = "新規ファイル生成に失敗しました。"
            MsgBox(strErrMsg, MsgBoxStyle.Critical, mcst_strProgramName)

            '終了
            gsub_setClose()
            ' The constructor still returns an object, but its fields are now Nothing.
            Exit Sub
        End Try

    End Sub

    '-------------------------------------------------
    'Excelファイルの読込
    '-------------------------------------------------
    Public Sub New(ByVal strReadFileName As String, ByVal intSheetNo As Integer)
        Dim strErrMsg As String = ""

        ' On a missing file no Excel instance is created and every field stays Nothing.
        If System.IO.File.Exists(strReadFileName) = False Then
            'エラーメッセージ
            strErrMsg = "指定されたファイル：" & _
                        strReadFileName & _
                        " がありません" & _
                        vbCrLf & _
                        "正しいファイル名を指定して下さい"
            MsgBox(strErrMsg, MsgBoxStyle.Critical, mcst_strProgramName)

            '終了
            Exit Sub
        End If

        ' Excel is started only after the file is known to exist, so the missing-file path has
        ' nothing to close.
        m_objExcel = New Excel.ApplicationClass()
        ' Failures while opening reach the caller, after the started Excel is closed.
        Try
            m_objExcelBook = m_objExcel.Workbooks.Open(strReadFileName)
        Catch
            gsub_setClose()
            ' Throw with no argument rethrows the original exception with its stack trace.
            Throw
        End Try

        Try
            ' Worksheets is 1-based, so 0 or a number above the sheet count fails and lands in the
            ' Catch.
            m_objExcelSheet = m_objExcelBook.Worksheets(intSheetNo)
        Catch er As Exception
            'エラーメッセージ
            strErrMsg = "指定されたシート番号：" & _
                        intSheetNo & _
                        " がありません" & _
                        vbCrLf & _
                        "正しいシート番号を指定して下さい"
            MsgBox(strErrMsg, MsgBoxStyle.Critical, mcst_strProgramName)

            '終了
            gsub_setClose()
            Exit Sub
        End Try

    End Sub

    '-------------------------------------------------
    'Excelファイルの読込
    '-------------------------------------------------
    Public Sub New(ByVal strReadFileName As String, ByVal strSheetName As String)
        Dim strErrMsg As String = ""

        ' Same flow as the sheet-number constructor, except that the sheet is looked up by its tab
        ' name.
        If System.IO.File.Exists(strReadFileName) = False Then
            'エラーメッセージ
            strErrMsg = "指定されたファイル：" & _
                        strReadFileName & _
                        " がありません" & _
                        vbCrLf & _
                        "正しいファイル名を指定して下さい"
            MsgBox(strErrMsg, MsgBoxStyle.Critical, mcst_strProgramName)

            '終了
            Exit Sub
        End If

        m_objExcel = New Excel.ApplicationClass()

        Try
            m_objExcelBook = m_objExcel.Workbooks.Open(strReadFileName)
        Catch
            gsub_setClose()
            Throw
        End Try

        Try
            m_objExcelSheet = m_objExcelBook.Worksheets(strSheetName)
        Catch er As Exception
            'エラーメッセージ
            strErrMsg = "指定されたシート名：" & _
                        strSheetName & _
                        " がありません" & _
                        vbCrLf & _
                        "正しいシート名を指定して下さい"
            MsgBox(strErrMsg, MsgBoxStyle.Critical, mcst_strProgramName)

            '終了
            gsub_setClose()
            Exit Sub
        End Try

    End Sub

    '使用方法
    '	objExcel.gsub_setValue 行数, 列数, "値"[,太字指定]
    '機能
    '	指定された行列に１つだけの値を設定します。
    'パラメータ
    '	intRow	 :行数
    '	intCol   :列数
    '	strValue :設定する値
    '	blnBold  :太字にする場合はTrue、しない場合はFalse（省略可)
    Public Sub gsub_setValue(ByVal intRow As Integer, _
                             ByVal intCol As Integer, _
                             ByVal strValue As String, _
                             Optional ByVal blnBold As Boolean = False)

        Dim strErrMsg As String = ""

        Try
            ' Cells takes a 1-based row and column, so (1, 1) is A1.
            m_objExcelSheet.Cells(intRow, intCol).value = strValue
            ' Bold is set on every call, so passing False also removes bold left from an earlier
            ' write.
            m_objExcelSheet.Cells(intRow, intCol).Font.Bold = blnBold
        Catch er As Exception

            'エラーメッセージ
            strErrMsg = "Cell(" & intRow & ", " & intCol & ") への " & _
                        strValue & " のセットに失敗しました。"
            MsgBox(strErrMsg, MsgBoxStyle.Critical, mcst_strProgramName)

            '終了
            gsub_setClose()
            Exit Sub

        End Try
    End Sub

    '使用方法
    '	objExcel.gsub_setDataTable  行位置, 列位置, objDataTable[, 見出しの有無]
    '機能
    '	指定されたデータテーブルをシート上に反映します。
    'パラメータ
    '	intRowTop	:開始行位置
    '	intColLeft  :開始列位置
    '	objDataTable:設定するデータテーブル（型:System.Data.DataTable）
    '	blnTitle  	:データテーブルのカラム名を一番上の行に設定する場合はTrue,しない場合はFalse（省略可)
    Public Sub gsub_setDataTable(ByVal intRowTop As Integer, _
                                 ByVal intColLeft As Integer, _
                                 ByVal objDataTable As System.Data.DataTable, _
                                 Optional ByVal blnTitle As Boolean = True)

        '変数定義
        Dim intRowCnt As Integer
        Dim intColCnt As Integer
        Dim intRow As Integer
        Dim intCol As Integer
        Dim intOffset As Integer = 0    'タイトル行が出力されるかどうかチェック用
        Dim objArrDA(,) As Object       'データ格納用配列
        Dim strMsg As String = ""

        Dim objRange1 As Excel.Range    'セル
        Dim objRange2 As Excel.Range    'セル
        Dim objRange As Excel.Range     '範囲

        intRowCnt = objDataTable.Rows.Count
        intColCnt = 0

        'レコードセットの行数分繰り返し
        Try

            ' Column names go to the first row only when blnTitle is set, and intRow is reused as
            ' the 0-based array index below.
            intRowCnt = objDataTable.Rows.Count
            intColCnt = objDataTable.Columns.Count
            intRow = 1

            If blnTitle = True Then

                ' The titles are written cell by cell in row intRowTop, starting at column
                ' intColLeft, trimmed and made bold.
                For intCol = 1 To intColCnt
                    '１行目にタイトル（列名）を表示
                    m_objExcelSheet.Cells(intRow + intRowTop - 1, intCol + intColLeft - 1).value = objDataTable.Columns(intCol - 1).ColumnName.Trim()
                    m_objExcelSheet.Cells(intRow + intRowTop - 1, intCol + intColLeft - 1).Font.Bold = True
                Next intCol
                ' Moves the data block down one row so it starts below the titles.
                intOffset = 1

            End If

            'データ格納用配列を宣言
            ReDim objArrDA(intRowCnt - 1, intColCnt - 1)

            'データ格納用配列にデータセット
            For intRow = 0 To intRowCnt - 1

                '各データセットのデータ出力
                For intCol = 0 To intColCnt - 1

                    '該当行列にデータセット
                    objArrDA(intRow, intCol) = objDataTable.Rows(intRow).Item(intCol).ToString.Trim()

                Next intCol

                ' intRow is the 0-based array index. With intRowTop 1 and m_intRowMax 65535, the
                ' loop warns and stops once index 65533 has been filled. intRowCnt becomes the
                ' number of rows filled, so the range below ends at the last of them.
                If intRow >= m_intRowMax - 1 - intRowTop Then

                    strMsg = "出力データ行数が Excel が扱える行数の上限を上回りましたので" & vbCrLf & _
                             "残りの行を切り捨てます。"

                    MsgBox(strMsg, MsgBoxStyle.Exclamation, mcst_strProgramName)

                    intRowCnt = intRow + 1
                    Exit For

                End If

            Next intRow

            ' Worked example: intRowTop 2, intColLeft 3, a title row, 10 rows and 4 columns gives
            ' a range from row 3 column 3 to row 2+10+1-1 = 12, column 3+4-1 = 6, which is C3:F12.
            objRange1 = m_objExcelSheet.Cells(intRowTop + intOffset, intColLeft)
            ' The range must match the filled part of objArrDA, which is why intRowCnt is cut down
            ' when rows are dropped.
            objRange2 = m_objExcelSheet.Cells(intRowCnt + intRowTop + intOffset - 1, intColCnt + intColLeft - 1)

            '範囲指定
            objRange = m_objExcelSheet.Range(objRange1, objRange2)

            'セル範囲に配列の値を設定
            objRange.Value = objArrDA

        Catch er As Exception

            'エラーメッセージ
            MsgBox(er.Message, MsgBoxStyle.Critical, mcst_strProgramName)

            '終了
            gsub_setClose()
            ' Rows written before the error are discarded, because gsub_setClose closes the
            ' workbook without saving.
            Exit Sub

        End Try
    End Sub

    Public Sub gsub_setDataTable(ByVal objDataTable As System.Data.DataTable)

        ' Writes the table at A1 with the title row on, because blnTitle defaults to True.
        gsub_setDataTable(1, 1, objDataTable)

    End Sub

    '使用方法
    '	objExcel.gfnc_blnSave ファイル名
    '機能
    '	ファイルを保存します。
    'パラメータ
    '	strFileName:ファイル名
    Public Function gfnc_blnSave(ByVal strFileName As String, _
                                 Optional ByVal blnConfirm As Boolean = False) As Boolean

        Dim blnRet As Boolean = False

        Try

            ' An empty name returns False without touching Excel.
            If strFileName.Length > 0 Then

                ' With alerts off, Excel uses its default answers, so an existing file is
                ' overwritten without a prompt unless blnConfirm is True.
                m_objExcel.DisplayAlerts = blnConfirm

                ' SaveAs is called on the worksheet, using the workbook's current file format.
                m_objExcelSheet.SaveAs(strFileName)

                ' Alerts are set back to True after a save, whatever they were before.
                m_objExcel.DisplayAlerts = True

                blnRet = True

            End If
        Catch er As Exception

        End Try

        ' False means either the name was empty or SaveAs threw; the exception itself is
        ' discarded.
        Return blnRet

    End Function

    '使用方法
    '	objExcel.gsub_ShowFile 
    '機能
    '	ファイルを画面上に表示します。
    '	<注意>
    ' 	これを呼び出すと後で保存する旨のダイアログがまず表示されます。
    '	プログラムの最後に呼び出してください。
    Public Sub gsub_ShowFile()
        ' Only makes the Excel window visible; the COM objects stay held by this instance.
        m_objExcel.Visible = True
    End Sub

    '使用方法
    '	objExcel.gsub_setClose 
    '機能
    '	開いたファイルをクローズします。
    '	<注意>
    ' 	これを呼び出す前にファイルは保存する必要があります。
    '	プログラムの最後に呼び出してください。
    Public Sub gsub_setClose()

        'オブジェクトの解放
        msub_setReleaseComObject(m_objExcelSheet)
        ' False discards unsaved changes, so gfnc_blnSave must be called first. The sheet is
        ' released before its workbook, and the workbook is released before Quit. What was
        ' never opened, or is already released, is passed over.
        If m_objExcelBook IsNot Nothing Then m_objExcelBook.Close(False)
        msub_setReleaseComObject(m_objExcelBook)

        If m_objExcel IsNot Nothing Then m_objExcel.Quit()
        msub_setReleaseComObject(m_objExcel)

    End Sub

    'オブジェクトの解放
    Private Sub msub_setReleaseComObject(ByRef target As Object)

        ' Any error from the release is ignored, and Finally clears the caller's variable through
        ' ByRef, so a second gsub_setClose finds every field Nothing.
        Try
            If target IsNot Nothing Then
                ' Releasing the worksheet and workbook wrappers lets the Excel process exit after
                ' Quit instead of staying in the background.
                Runtime.InteropServices.Marshal.ReleaseComObject(target)
            End If
        Catch er As Exception
        Finally
            'オブジェクトのクリア
            target = Nothing
        End Try

    End Sub

End Class
