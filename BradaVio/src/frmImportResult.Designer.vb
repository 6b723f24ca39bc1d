<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportResult
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtResult = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.fraOldNCMsg = New System.Windows.Forms.Panel
        Me.lblResult = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtResult
        '
        Me.txtResult.Location = New System.Drawing.Point(10, 24)
        Me.txtResult.Multiline = True
        Me.txtResult.Name = "txtResult"
        Me.txtResult.Size = New System.Drawing.Size(501, 317)
        Me.txtResult.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(426, 347)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 26)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'fraOldNCMsg
        '
        Me.fraOldNCMsg.Location = New System.Drawing.Point(17, 353)
        Me.fraOldNCMsg.Name = "fraOldNCMsg"
        Me.fraOldNCMsg.Size = New System.Drawing.Size(341, 20)
        Me.fraOldNCMsg.TabIndex = 2
        Me.fraOldNCMsg.Visible = False
        '
        'lblResult
        '
        Me.lblResult.AutoSize = True
        Me.lblResult.Location = New System.Drawing.Point(15, 7)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(38, 12)
        Me.lblResult.TabIndex = 3
        Me.lblResult.Text = "Label1"
        '
        'frmImportResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(525, 380)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.fraOldNCMsg)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtResult)
        Me.Name = "frmImportResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "インポート結果"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtResult As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents fraOldNCMsg As System.Windows.Forms.Panel
    Friend WithEvents lblResult As System.Windows.Forms.Label
End Class
