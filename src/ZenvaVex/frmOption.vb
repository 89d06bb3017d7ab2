''' <summary>
''' Options dialog for the three settings frmLogon loads: the output row limit, the default font
''' size and the default folder. Load shows the current globals. The Validating handlers keep the
''' row limit within 1 to 65,535 and the font size within 8 to 16 before focus can leave the box.
''' The set button copies the text back into the globals and writes each value under "putL2E" before
''' closing, while the cancel button closes without saving.
''' </summary>
Public Class frmOption

    Private Sub frmOption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 出力制限
        txtRowMax.Text = Format(g_intRowMax, "#,##0")

        ' デフォルトフォントサイズ
        txtFontSize.Text = Format(g_intFontSize, "#,##0")

        ' デフォルトパス
        txtPath.Text = g_strPath
    End Sub

    Private Sub txtRowMax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRowMax.LostFocus
        ' Adds group separators, so 1234 shows as 1,234. CInt rounds fractions, so 12.6 shows as
        ' 13.
        If IsNumeric(txtRowMax.Text) = True Then txtRowMax.Text = Format(CInt(txtRowMax.Text), "#,##0")
    End Sub

    Private Sub txtRowMax_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRowMax.Validating
        Dim strErr As String

        strErr = "入力された値が不正です。" & ControlChars.CrLf & _
                   "1 ～ 65,535 の数値を入力してください"

        If IsNumeric(txtRowMax.Text) = True Then
            ' CInt rounds first, so 0.4 becomes 0 and is rejected. The upper test uses CDbl, so
            ' 65535.2 is caught even though it would round to 65535.
            If CInt(txtRowMax.Text) <= 0 Then
                MsgBox(strErr, MsgBoxStyle.Critical)
                e.Cancel = True
            ElseIf CDbl(txtRowMax.Text) > 65535 Then
                MsgBox(strErr, MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        Else
            MsgBox(strErr, MsgBoxStyle.Critical)
            e.Cancel = True
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' 設定ボタン

        Dim pedtRegistry As New edtRegistryD

        ' 出力制限
        g_intRowMax = CInt(txtRowMax.Text)
        ' 出力制限は65,535行迄
        If g_intRowMax > 65535 Then g_intRowMax = 65535
        ' Values are stored as text and read back by frmLogon on its next load, where a stored 0
        ' would be replaced by the default.
        pedtRegistry.gfnc_blnSetRegistry("putL2E", "intRowMax", CStr(g_intRowMax), False)

        ' デフォルトフォントサイズ
        g_intFontSize = CInt(txtFontSize.Text)
        pedtRegistry.gfnc_blnSetRegistry("putL2E", "intFontSize", CStr(g_intFontSize), False)

        ' デフォルトパス
        g_strPath = txtPath.Text.Trim
        ' An empty path is stored as-is, and on the next load frmLogon treats it as missing and
        ' falls back to the executable folder.
        pedtRegistry.gfnc_blnSetRegistry("putL2E", "strPath", g_strPath, False)

        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' キャンセルボタン
        Me.Close()
    End Sub

    Private Sub txtFontSize_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFontSize.Validating
        Dim strErr As String

        strErr = "入力された値が不正です。" & ControlChars.CrLf & _
                   "8 ～ 16 の数値を入力してください"

        If IsNumeric(txtFontSize.Text) = True Then
            ' Under CInt, 7.6 rounds to 8 and is accepted, but 16.2 fails the CDbl test.
            If CInt(txtFontSize.Text) < 8 Then
                MsgBox(strErr, MsgBoxStyle.Critical)
                e.Cancel = True
            ElseIf CDbl(txtFontSize.Text) > 16 Then
                MsgBox(strErr, MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        Else
            MsgBox(strErr, MsgBoxStyle.Critical)
            e.Cancel = True
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            ' The chosen folder reaches the globals and the registry only when the set button is
            ' pressed.
            txtPath.Text = FolderBrowserDialog1.SelectedPath.Trim
        End If
    End Sub
End Class
