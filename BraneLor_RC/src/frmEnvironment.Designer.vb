<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnvironment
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtGammaX = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cmbFcValue = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtGammaY = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(137, 92)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 20)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(56, 92)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(77, 20)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtGammaX
        '
        Me.txtGammaX.Location = New System.Drawing.Point(64, 15)
        Me.txtGammaX.Name = "txtGammaX"
        Me.txtGammaX.Size = New System.Drawing.Size(46, 19)
        Me.txtGammaX.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 12)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "γ値  x:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(12, 67)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(121, 12)
        Me.Label42.TabIndex = 106
        Me.Label42.Text = "設計例は21N/mm2です"
        '
        'cmbFcValue
        '
        Me.cmbFcValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFcValue.FormattingEnabled = True
        Me.cmbFcValue.Location = New System.Drawing.Point(116, 44)
        Me.cmbFcValue.Name = "cmbFcValue"
        Me.cmbFcValue.Size = New System.Drawing.Size(46, 20)
        Me.cmbFcValue.TabIndex = 105
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(12, 47)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(98, 12)
        Me.Label38.TabIndex = 102
        Me.Label38.Text = "コンクリート強度Fc："
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(168, 47)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(43, 12)
        Me.Label34.TabIndex = 103
        Me.Label34.Text = "N/mm2"
        '
        'txtGammaY
        '
        Me.txtGammaY.Location = New System.Drawing.Point(137, 15)
        Me.txtGammaY.Name = "txtGammaY"
        Me.txtGammaY.Size = New System.Drawing.Size(46, 19)
        Me.txtGammaY.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(117, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 12)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "y:"
        '
        'frmEnvironment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(226, 123)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.cmbFcValue)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtGammaY)
        Me.Controls.Add(Me.txtGammaX)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnvironment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "共通"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtGammaX As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents cmbFcValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtGammaY As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
