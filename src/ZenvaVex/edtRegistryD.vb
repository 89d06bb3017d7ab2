''' <summary>
''' Keeps each value in the Visual Basic SaveSetting/GetSetting store, under an application name,
''' the fixed section "Settings" and a key. A write reports success as a Boolean. A read turns an
''' empty or missing entry into Nothing, and the numeric read is built on the string read, so a
''' missing entry becomes 0. Exceptions are caught. A message box titled with mcst_strProgramName is
''' shown only when blnErrMsg is True.
''' </summary>
Public Class edtRegistryD

    '-------------------------------------------------
    '内部変数の宣言
    '-------------------------------------------------
    Private Const mcst_strSection As String = "Settings"
    Private Const mcst_strProgramName As String = "レジストリ"

    '使用方法
    '	objRegistry.gfnc_blnSetRegistry アプリケーション名, キー, "値"[,エラー表示]
    '機能
    '	アプリケーション名の下に値を記憶します。成功した場合はTrueを返します。
    'パラメータ
    '	blnErrMsg :失敗した時にメッセージを表示する場合はTrue（省略可)
    Public Function gfnc_blnSetRegistry(ByVal strAppName As String, _
                                        ByVal strKey As String, _
                                        ByVal strValue As String, _
                                        Optional ByVal blnErrMsg As Boolean = False) As Boolean
        Try
            ' Every key of one application goes into the single section mcst_strSection.
            SaveSetting(strAppName, mcst_strSection, strKey, strValue)
            Return True
        Catch er As Exception
            If blnErrMsg = True Then MsgBox(er.Message, MsgBoxStyle.Critical, mcst_strProgramName)
            Return False
        End Try
    End Function

    '機能
    '	記憶された値を返します。記憶されていない場合はNothingを返します。
    Public Function gfnc_strRegistry(ByVal strAppName As String, _
                                     ByVal strKey As String, _
                                     Optional ByVal blnErrMsg As Boolean = False) As String
        Try
            ' The default "" makes a missing key look the same as one stored empty, so the next
            ' line returns Nothing for both.
            Dim strValue As String = GetSetting(strAppName, mcst_strSection, strKey, "")
            If strValue.Length = 0 Then Return Nothing
            Return strValue
        Catch er As Exception
            If blnErrMsg = True Then MsgBox(er.Message, MsgBoxStyle.Critical, mcst_strProgramName)
            Return Nothing
        End Try
    End Function

    '機能
    '	記憶された数値を返します。記憶されていない場合は0を返します。
    Public Function gfnc_intRegistry(ByVal strAppName As String, _
                                     ByVal strKey As String, _
                                     Optional ByVal blnErrMsg As Boolean = False) As Integer
        ' Val gives 0 for Nothing and reads a leading number, so "42" gives 42 and a missing key
        ' gives 0. CInt then rounds, so "12.6" becomes 13.
        Return CInt(Val(gfnc_strRegistry(strAppName, strKey, blnErrMsg)))
    End Function

End Class
