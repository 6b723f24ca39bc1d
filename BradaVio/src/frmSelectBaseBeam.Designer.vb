<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectBaseBeam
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.cmbStirPitch = New System.Windows.Forms.ComboBox()
        Me.cmbBaseStir = New System.Windows.Forms.ComboBox()
        Me.cmbBaseStirMaterial = New System.Windows.Forms.ComboBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.cmbBaseMain = New System.Windows.Forms.ComboBox()
        Me.cmbBaseMainMaterial = New System.Windows.Forms.ComboBox()
        Me.cmbNumBaseMain = New System.Windows.Forms.ComboBox()
        Me.cmbBaseStirNum = New System.Windows.Forms.ComboBox()
        Me.cmdDefalt = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picBaseStirNum = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtInputValue = New System.Windows.Forms.TextBox()
        CType(Me.picBaseStirNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(164, 221)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 20)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(85, 221)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 20)
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'cmbStirPitch
        '
        Me.cmbStirPitch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStirPitch.FormattingEnabled = True
        Me.cmbStirPitch.Location = New System.Drawing.Point(134, 96)
        Me.cmbStirPitch.Name = "cmbStirPitch"
        Me.cmbStirPitch.Size = New System.Drawing.Size(72, 20)
        Me.cmbStirPitch.TabIndex = 149
        '
        'cmbBaseStir
        '
        Me.cmbBaseStir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaseStir.FormattingEnabled = True
        Me.cmbBaseStir.Location = New System.Drawing.Point(157, 44)
        Me.cmbBaseStir.Name = "cmbBaseStir"
        Me.cmbBaseStir.Size = New System.Drawing.Size(49, 20)
        Me.cmbBaseStir.TabIndex = 148
        '
        'cmbBaseStirMaterial
        '
        Me.cmbBaseStirMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaseStirMaterial.FormattingEnabled = True
        Me.cmbBaseStirMaterial.Location = New System.Drawing.Point(134, 70)
        Me.cmbBaseStirMaterial.Name = "cmbBaseStirMaterial"
        Me.cmbBaseStirMaterial.Size = New System.Drawing.Size(72, 20)
        Me.cmbBaseStirMaterial.TabIndex = 147
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(210, 99)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(23, 12)
        Me.Label79.TabIndex = 143
        Me.Label79.Text = "mm"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(68, 73)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(29, 12)
        Me.Label82.TabIndex = 140
        Me.Label82.Text = "材質"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(68, 47)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(29, 12)
        Me.Label84.TabIndex = 135
        Me.Label84.Text = "呼径"
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(3, 26)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(209, 15)
        Me.Label87.TabIndex = 136
        Me.Label87.Text = "基礎梁ｽﾀﾗｯﾌﾟ形状の補強筋"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(47, 160)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(17, 12)
        Me.Label78.TabIndex = 155
        Me.Label78.Text = "本"
        Me.Label78.Visible = False
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(12, 160)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(29, 12)
        Me.Label81.TabIndex = 153
        Me.Label81.Text = "本数"
        Me.Label81.Visible = False
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(68, 171)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(29, 12)
        Me.Label83.TabIndex = 154
        Me.Label83.Text = "材質"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(3, 126)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(65, 12)
        Me.Label85.TabIndex = 150
        Me.Label85.Text = "基礎梁主筋"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(68, 145)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(29, 12)
        Me.Label86.TabIndex = 151
        Me.Label86.Text = "呼径"
        '
        'cmbBaseMain
        '
        Me.cmbBaseMain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaseMain.FormattingEnabled = True
        Me.cmbBaseMain.Location = New System.Drawing.Point(134, 142)
        Me.cmbBaseMain.Name = "cmbBaseMain"
        Me.cmbBaseMain.Size = New System.Drawing.Size(72, 20)
        Me.cmbBaseMain.TabIndex = 158
        '
        'cmbBaseMainMaterial
        '
        Me.cmbBaseMainMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaseMainMaterial.FormattingEnabled = True
        Me.cmbBaseMainMaterial.Location = New System.Drawing.Point(134, 168)
        Me.cmbBaseMainMaterial.Name = "cmbBaseMainMaterial"
        Me.cmbBaseMainMaterial.Size = New System.Drawing.Size(72, 20)
        Me.cmbBaseMainMaterial.TabIndex = 159
        '
        'cmbNumBaseMain
        '
        Me.cmbNumBaseMain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumBaseMain.FormattingEnabled = True
        Me.cmbNumBaseMain.Location = New System.Drawing.Point(14, 175)
        Me.cmbNumBaseMain.Name = "cmbNumBaseMain"
        Me.cmbNumBaseMain.Size = New System.Drawing.Size(63, 20)
        Me.cmbNumBaseMain.TabIndex = 160
        Me.cmbNumBaseMain.Visible = False
        '
        'cmbBaseStirNum
        '
        Me.cmbBaseStirNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaseStirNum.FormattingEnabled = True
        Me.cmbBaseStirNum.Location = New System.Drawing.Point(98, 44)
        Me.cmbBaseStirNum.Name = "cmbBaseStirNum"
        Me.cmbBaseStirNum.Size = New System.Drawing.Size(32, 20)
        Me.cmbBaseStirNum.TabIndex = 161
        '
        'cmdDefalt
        '
        Me.cmdDefalt.Location = New System.Drawing.Point(5, 2)
        Me.cmdDefalt.Name = "cmdDefalt"
        Me.cmdDefalt.Size = New System.Drawing.Size(178, 20)
        Me.cmdDefalt.TabIndex = 162
        Me.cmdDefalt.Text = "仮定断面：設計ﾊﾝﾄﾞﾌﾞｯｸによる"
        Me.cmdDefalt.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(5, 200)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(79, 12)
        Me.Label37.TabIndex = 163
        Me.Label37.Text = "上記の表示は："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(68, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 12)
        Me.Label1.TabIndex = 140
        Me.Label1.Text = "ピッチ"
        '
        'picBaseStirNum
        '
        Me.picBaseStirNum.Location = New System.Drawing.Point(136, 47)
        Me.picBaseStirNum.Name = "picBaseStirNum"
        Me.picBaseStirNum.Size = New System.Drawing.Size(12, 12)
        Me.picBaseStirNum.TabIndex = 165
        Me.picBaseStirNum.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(148, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 12)
        Me.Label2.TabIndex = 140
        Me.Label2.Text = "-"
        '
        'txtInputValue
        '
        Me.txtInputValue.BackColor = System.Drawing.SystemColors.Control
        Me.txtInputValue.ForeColor = System.Drawing.Color.Red
        Me.txtInputValue.Location = New System.Drawing.Point(85, 196)
        Me.txtInputValue.Name = "txtInputValue"
        Me.txtInputValue.ReadOnly = True
        Me.txtInputValue.Size = New System.Drawing.Size(116, 19)
        Me.txtInputValue.TabIndex = 166
        Me.txtInputValue.Text = "test"
        '
        'frmSelectBaseBeam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(246, 246)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtInputValue)
        Me.Controls.Add(Me.picBaseStirNum)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.cmdDefalt)
        Me.Controls.Add(Me.cmbBaseStirNum)
        Me.Controls.Add(Me.cmbNumBaseMain)
        Me.Controls.Add(Me.cmbBaseMainMaterial)
        Me.Controls.Add(Me.cmbBaseMain)
        Me.Controls.Add(Me.Label78)
        Me.Controls.Add(Me.Label81)
        Me.Controls.Add(Me.Label83)
        Me.Controls.Add(Me.Label85)
        Me.Controls.Add(Me.Label86)
        Me.Controls.Add(Me.cmbStirPitch)
        Me.Controls.Add(Me.cmbBaseStir)
        Me.Controls.Add(Me.cmbBaseStirMaterial)
        Me.Controls.Add(Me.Label79)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label82)
        Me.Controls.Add(Me.Label84)
        Me.Controls.Add(Me.Label87)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSelectBaseBeam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "基礎梁配筋情報"
        CType(Me.picBaseStirNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmbStirPitch As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBaseStir As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBaseStirMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents cmbBaseMain As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBaseMainMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNumBaseMain As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBaseStirNum As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDefalt As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picBaseStirNum As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtInputValue As System.Windows.Forms.TextBox
End Class
