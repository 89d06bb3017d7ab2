Option Strict On
Option Explicit On

Namespace My

    'メモ: このファイルは My.Application の起動設定です (起動フォーム: frmLogon)。
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            ' frmLogon は frmSql を表示した後に自身を閉じるため、全フォームが閉じた時に終了する
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ZenvaVex.frmLogon
        End Sub
    End Class
End Namespace
