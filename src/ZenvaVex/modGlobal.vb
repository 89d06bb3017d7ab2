''' <summary>
''' Holds the state shared by the logon, options and query screens: the chosen database, the startup
''' argument, the row limit, font size and output folder, and the re-logon flag.
''' </summary>
Module modGlobal

    '-------------------------------------------------
    'グローバル変数の宣言
    '-------------------------------------------------
    Public g_strDBN As String           'データベース名
    Public g_strViewCON As String       '接続するデータベースファイル
    Public g_strCON As String           '起動パラメータ
    Public g_strPath As String          'デフォルトパス
    Public g_intRowMax As Integer       '出力制限行数
    Public g_intFontSize As Integer     'フォントサイズ
    Public g_blnReLogon As Boolean      '再ログオン中はTrue

End Module
