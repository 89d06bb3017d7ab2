''' <summary>
''' Logon form that takes a database name from the text box, a file dialog or the start parameter.
''' It stores the name in the shared globals and under the "putL2E" registry key, then opens frmSql
''' and closes itself. On load it restores the last name. Unless g_blnReLogon is set, it also loads
''' the row limit, font size and path settings, and tries an automatic logon when start arguments
''' are present.
''' </summary>
Public Class frmLogon

    ''' <summary>
    ''' Returns the folder of the running assembly, which becomes g_strPath when no path is stored.
    ''' </summary>
    Public Shared Function GetAppPath() As String
        Return System.IO.Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function
    Private Sub cmdLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogon.Click
        Dim pedtRegistry As New edtRegistryD

        ' Called with no argument, so only the text box is checked. A False result keeps the form
        ' open so the name can be corrected.
        If mfnc_blnChkConnectString() = True Then
            ' ログオン成功の場合、パスを記憶する
            pedtRegistry.gfnc_blnSetRegistry("putL2E", "strDBN", txtDBN.Text.Trim, False)
            frmSql.Show()
            Me.Close()
        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A start parameter, when given, is taken as the name. The only test is that the trimmed
    ''' name is not empty; on success it sets g_strDBN and g_strViewCON and stores the name.
    ''' </summary>
    Private Function mfnc_blnChkConnectString(Optional ByVal strParCON As String = "") As Boolean
        Dim pedtRegistry As New edtRegistryD

        If strParCON.Trim.Length > 0 Then txtDBN.Text = strParCON
        If txtDBN.Text.Trim.Length = 0 Then
            ' データベース名が入力されていない
            Dim strErr = "データベース名が入力されていません" & ControlChars.CrLf & _
                "正しい値を入力して下さい"
            MsgBox(strErr, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ログインエラー")
            ' Exit Function returns the Boolean default of False, which callers treat as a failed
            ' logon.
            Exit Function
        End If
        g_strDBN = txtDBN.Text.Trim
        Call pedtRegistry.gfnc_blnSetRegistry("putL2E", "strDBN", g_strDBN, False)
        ' g_strViewCON receives the same plain name; no other connection text is built from it.
        g_strViewCON = g_strDBN

        Return True

    End Function

    Private Sub frmLogon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim pedtRegistry As New edtRegistryD

        ' 前回のデータベース名
        If pedtRegistry.gfnc_strRegistry("putL2E", "strDBN", False) <> Nothing Then
            g_strDBN = pedtRegistry.gfnc_strRegistry("putL2E", "strDBN", False)
            txtDBN.Text = g_strDBN
        End If

        ' 再ログオン時はパスを変更した場合にのみチェック対象とする    2013/6/20
        If g_blnReLogon = False Then

            ' 出力制限
            If pedtRegistry.gfnc_intRegistry("putL2E", "intRowMax", False) = Nothing Then
                g_intRowMax = 65535     ' デフォルトは65535行
            Else
                g_intRowMax = pedtRegistry.gfnc_intRegistry("putL2E", "intRowMax", False)
            End If

            ' デフォルトフォントサイズ
            If pedtRegistry.gfnc_intRegistry("putL2E", "intFontSize", False) = Nothing Then
                g_intFontSize = 9       ' デフォルトは9ポイント
            Else
                g_intFontSize = pedtRegistry.gfnc_intRegistry("putL2E", "intFontSize", False)
            End If

            ' デフォルトパス
            If pedtRegistry.gfnc_strRegistry("putL2E", "strPath", False) = Nothing Then
                g_strPath = GetAppPath()       ' デフォルトは実行ファイルのあるフォルダ
            Else
                g_strPath = pedtRegistry.gfnc_strRegistry("putL2E", "strPath", False)
            End If

            ' アイコンから実行時の起動パラメータを得る
            g_strCON = Command()

            ' Command() holds the raw start arguments. If the check passes, the logon form is
            ' skipped entirely; if it fails, the form stays open showing the passed text.
            If g_strCON.Trim.Length > 0 Then       ' ショートカットからの起動で、パスが設定されているなら
                If mfnc_blnChkConnectString(g_strCON) = True Then     ' 接続
                    Me.Hide()    ' フォーム非表示
                    frmSql.Show()
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ' 追加 2012/09/04

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The chosen file's full path replaces the typed name; it is checked only when the logon
        ' button is pressed.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtDBN.Text = OpenFileDialog1.FileName
        End If
    End Sub

End Class
