<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFloorSlab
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblShortShear = New System.Windows.Forms.Label()
        Me.lblUltimateShear = New System.Windows.Forms.Label()
        Me.chkUseSlab = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbSteelType = New System.Windows.Forms.ComboBox()
        Me.chkValidSlab = New System.Windows.Forms.CheckBox()
        Me.grpSlabShear = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtL1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtL2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLL = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblShortJudge = New System.Windows.Forms.Label()
        Me.lblUltimateJudge = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpSlabShear.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(424, 28)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "せん断耐力が不足している場合【X方向L】"
        '
        'lblShortShear
        '
        Me.lblShortShear.AutoSize = True
        Me.lblShortShear.Location = New System.Drawing.Point(8, 40)
        Me.lblShortShear.Name = "lblShortShear"
        Me.lblShortShear.Size = New System.Drawing.Size(180, 12)
        Me.lblShortShear.TabIndex = 1
        Me.lblShortShear.Text = "短期耐力不足分(応力-耐力) = "
        '
        'lblUltimateShear
        '
        Me.lblUltimateShear.AutoSize = True
        Me.lblUltimateShear.Location = New System.Drawing.Point(8, 58)
        Me.lblUltimateShear.Name = "lblUltimateShear"
        Me.lblUltimateShear.Size = New System.Drawing.Size(180, 12)
        Me.lblUltimateShear.TabIndex = 2
        Me.lblUltimateShear.Text = "終局耐力不足分(応力-耐力) = "
        '
        'chkUseSlab
        '
        Me.chkUseSlab.AutoSize = True
        Me.chkUseSlab.Location = New System.Drawing.Point(10, 82)
        Me.chkUseSlab.Name = "chkUseSlab"
        Me.chkUseSlab.Size = New System.Drawing.Size(190, 16)
        Me.chkUseSlab.TabIndex = 3
        Me.chkUseSlab.Text = "床スラブの支圧耐力を活用する"
        Me.chkUseSlab.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "床スラブのコンクリート強度(N/㎟)"
        '
        'txtFc
        '
        Me.txtFc.Location = New System.Drawing.Point(300, 105)
        Me.txtFc.Name = "txtFc"
        Me.txtFc.Size = New System.Drawing.Size(80, 19)
        Me.txtFc.TabIndex = 5
        Me.txtFc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 134)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(220, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "ベース下面からスラブ上面までの寸法(㎜)"
        '
        'txtSb
        '
        Me.txtSb.Location = New System.Drawing.Point(300, 131)
        Me.txtSb.Name = "txtSb"
        Me.txtSb.Size = New System.Drawing.Size(80, 19)
        Me.txtSb.TabIndex = 7
        Me.txtSb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "板要素"
        '
        'cmbSteelType
        '
        Me.cmbSteelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSteelType.FormattingEnabled = True
        Me.cmbSteelType.Location = New System.Drawing.Point(300, 157)
        Me.cmbSteelType.Name = "cmbSteelType"
        Me.cmbSteelType.Size = New System.Drawing.Size(80, 20)
        Me.cmbSteelType.TabIndex = 9
        '
        'chkValidSlab
        '
        Me.chkValidSlab.AutoSize = True
        Me.chkValidSlab.Location = New System.Drawing.Point(26, 186)
        Me.chkValidSlab.Name = "chkValidSlab"
        Me.chkValidSlab.Size = New System.Drawing.Size(320, 16)
        Me.chkValidSlab.TabIndex = 10
        Me.chkValidSlab.Text = "柱前面に負担できる十分なスラブコンクリートがある"
        Me.chkValidSlab.UseVisualStyleBackColor = True
        '
        'grpSlabShear
        '
        Me.grpSlabShear.Controls.Add(Me.Label4)
        Me.grpSlabShear.Controls.Add(Me.txtL1)
        Me.grpSlabShear.Controls.Add(Me.Label5)
        Me.grpSlabShear.Controls.Add(Me.txtL2)
        Me.grpSlabShear.Controls.Add(Me.Label6)
        Me.grpSlabShear.Controls.Add(Me.txtLL)
        Me.grpSlabShear.Controls.Add(Me.Label7)
        Me.grpSlabShear.Location = New System.Drawing.Point(24, 208)
        Me.grpSlabShear.Name = "grpSlabShear"
        Me.grpSlabShear.Size = New System.Drawing.Size(400, 104)
        Me.grpSlabShear.TabIndex = 11
        Me.grpSlabShear.TabStop = False
        Me.grpSlabShear.Text = "床スラブのせん断耐力の検討"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "L1(㎜)"
        '
        'txtL1
        '
        Me.txtL1.Location = New System.Drawing.Point(80, 19)
        Me.txtL1.Name = "txtL1"
        Me.txtL1.Size = New System.Drawing.Size(70, 19)
        Me.txtL1.TabIndex = 1
        Me.txtL1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(190, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "L2(㎜)"
        '
        'txtL2
        '
        Me.txtL2.Location = New System.Drawing.Point(276, 19)
        Me.txtL2.Name = "txtL2"
        Me.txtL2.Size = New System.Drawing.Size(70, 19)
        Me.txtL2.TabIndex = 3
        Me.txtL2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 12)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "せん断長さ(有効長)(㎜)"
        '
        'txtLL
        '
        Me.txtLL.Location = New System.Drawing.Point(276, 47)
        Me.txtLL.Name = "txtLL"
        Me.txtLL.Size = New System.Drawing.Size(70, 19)
        Me.txtLL.TabIndex = 5
        Me.txtLL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(384, 24)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "L1 + L2 > 0 のとき せん断長さ = √2・(L1 + L2 - D)"
        '
        'lblShortJudge
        '
        Me.lblShortJudge.AutoSize = True
        Me.lblShortJudge.Location = New System.Drawing.Point(10, 322)
        Me.lblShortJudge.Name = "lblShortJudge"
        Me.lblShortJudge.Size = New System.Drawing.Size(60, 12)
        Me.lblShortJudge.TabIndex = 12
        Me.lblShortJudge.Text = "1)短期時"
        '
        'lblUltimateJudge
        '
        Me.lblUltimateJudge.AutoSize = True
        Me.lblUltimateJudge.Location = New System.Drawing.Point(10, 340)
        Me.lblUltimateJudge.Name = "lblUltimateJudge"
        Me.lblUltimateJudge.Size = New System.Drawing.Size(60, 12)
        Me.lblUltimateJudge.TabIndex = 13
        Me.lblUltimateJudge.Text = "2)終局時"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(274, 364)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 20)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(354, 364)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 20)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmFloorSlab
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(440, 392)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblShortShear)
        Me.Controls.Add(Me.lblUltimateShear)
        Me.Controls.Add(Me.chkUseSlab)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFc)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSb)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbSteelType)
        Me.Controls.Add(Me.chkValidSlab)
        Me.Controls.Add(Me.grpSlabShear)
        Me.Controls.Add(Me.lblShortJudge)
        Me.Controls.Add(Me.lblUltimateJudge)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFloorSlab"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "床スラブの支圧耐力を活用する"
        Me.grpSlabShear.ResumeLayout(False)
        Me.grpSlabShear.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblShortShear As System.Windows.Forms.Label
    Friend WithEvents lblUltimateShear As System.Windows.Forms.Label
    Friend WithEvents chkUseSlab As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSb As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSteelType As System.Windows.Forms.ComboBox
    Friend WithEvents chkValidSlab As System.Windows.Forms.CheckBox
    Friend WithEvents grpSlabShear As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtL1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtL2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLL As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblShortJudge As System.Windows.Forms.Label
    Friend WithEvents lblUltimateJudge As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
