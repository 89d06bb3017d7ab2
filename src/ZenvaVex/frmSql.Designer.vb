<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSql
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtSql = New System.Windows.Forms.TextBox
        Me.cmdExec = New System.Windows.Forms.Button
        Me.cmdExcel = New System.Windows.Forms.Button
        Me.cmdOption = New System.Windows.Forms.Button
        Me.cmdReLogon = New System.Windows.Forms.Button
        Me.dgvResult = New System.Windows.Forms.DataGridView
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSql
        '
        Me.txtSql.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSql.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSql.Location = New System.Drawing.Point(12, 12)
        Me.txtSql.Multiline = True
        Me.txtSql.Name = "txtSql"
        Me.txtSql.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSql.Size = New System.Drawing.Size(660, 120)
        Me.txtSql.TabIndex = 0
        '
        'cmdExec
        '
        Me.cmdExec.Location = New System.Drawing.Point(12, 140)
        Me.cmdExec.Name = "cmdExec"
        Me.cmdExec.Size = New System.Drawing.Size(90, 25)
        Me.cmdExec.TabIndex = 1
        Me.cmdExec.Text = "実行"
        Me.cmdExec.UseVisualStyleBackColor = True
        '
        'cmdExcel
        '
        Me.cmdExcel.Location = New System.Drawing.Point(108, 140)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.Size = New System.Drawing.Size(90, 25)
        Me.cmdExcel.TabIndex = 2
        Me.cmdExcel.Text = "Excel出力"
        Me.cmdExcel.UseVisualStyleBackColor = True
        '
        'cmdOption
        '
        Me.cmdOption.Location = New System.Drawing.Point(204, 140)
        Me.cmdOption.Name = "cmdOption"
        Me.cmdOption.Size = New System.Drawing.Size(90, 25)
        Me.cmdOption.TabIndex = 3
        Me.cmdOption.Text = "オプション"
        Me.cmdOption.UseVisualStyleBackColor = True
        '
        'cmdReLogon
        '
        Me.cmdReLogon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReLogon.Location = New System.Drawing.Point(582, 140)
        Me.cmdReLogon.Name = "cmdReLogon"
        Me.cmdReLogon.Size = New System.Drawing.Size(90, 25)
        Me.cmdReLogon.TabIndex = 4
        Me.cmdReLogon.Text = "再ログオン"
        Me.cmdReLogon.UseVisualStyleBackColor = True
        '
        'dgvResult
        '
        Me.dgvResult.AllowUserToAddRows = False
        Me.dgvResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvResult.Location = New System.Drawing.Point(12, 173)
        Me.dgvResult.Name = "dgvResult"
        Me.dgvResult.ReadOnly = True
        Me.dgvResult.Size = New System.Drawing.Size(660, 276)
        Me.dgvResult.TabIndex = 5
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Excelファイル(*.xlsx)|*.xlsx"
        '
        'frmSql
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 461)
        Me.Controls.Add(Me.dgvResult)
        Me.Controls.Add(Me.cmdReLogon)
        Me.Controls.Add(Me.cmdOption)
        Me.Controls.Add(Me.cmdExcel)
        Me.Controls.Add(Me.cmdExec)
        Me.Controls.Add(Me.txtSql)
        Me.Name = "frmSql"
        Me.Text = "SQL実行"
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSql As System.Windows.Forms.TextBox
    Friend WithEvents cmdExec As System.Windows.Forms.Button
    Friend WithEvents cmdExcel As System.Windows.Forms.Button
    Friend WithEvents cmdOption As System.Windows.Forms.Button
    Friend WithEvents cmdReLogon As System.Windows.Forms.Button
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

End Class
