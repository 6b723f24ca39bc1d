<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDispKeyPlan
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
        Me.pnlKeyPlan = New System.Windows.Forms.Panel()
        Me.picKeyPlan = New System.Windows.Forms.PictureBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnHome = New System.Windows.Forms.Button()
        Me.btnZoomOut = New System.Windows.Forms.Button()
        Me.btnZoomIn = New System.Windows.Forms.Button()
        Me.rdoCalreLinKeyPlan = New System.Windows.Forms.RadioButton()
        Me.chkDispValue = New System.Windows.Forms.CheckBox()
        Me.chkDispCorT = New System.Windows.Forms.CheckBox()
        Me.chkDispList = New System.Windows.Forms.CheckBox()
        Me.rdoPillarKeyPlan = New System.Windows.Forms.RadioButton()
        Me.btnToExcel = New System.Windows.Forms.Button()
        Me.pnlKeyPlan.SuspendLayout()
        CType(Me.picKeyPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlKeyPlan
        '
        Me.pnlKeyPlan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlKeyPlan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlKeyPlan.Controls.Add(Me.picKeyPlan)
        Me.pnlKeyPlan.Location = New System.Drawing.Point(3, 36)
        Me.pnlKeyPlan.Name = "pnlKeyPlan"
        Me.pnlKeyPlan.Size = New System.Drawing.Size(728, 652)
        Me.pnlKeyPlan.TabIndex = 0
        '
        'picKeyPlan
        '
        Me.picKeyPlan.BackColor = System.Drawing.Color.White
        Me.picKeyPlan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picKeyPlan.Location = New System.Drawing.Point(0, 0)
        Me.picKeyPlan.Name = "picKeyPlan"
        Me.picKeyPlan.Size = New System.Drawing.Size(724, 648)
        Me.picKeyPlan.TabIndex = 0
        Me.picKeyPlan.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(684, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(45, 25)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnHome
        '
        Me.btnHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHome.Location = New System.Drawing.Point(633, 5)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(45, 25)
        Me.btnHome.TabIndex = 29
        Me.btnHome.Text = "全図"
        Me.btnHome.UseVisualStyleBackColor = True
        '
        'btnZoomOut
        '
        Me.btnZoomOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZoomOut.Location = New System.Drawing.Point(582, 5)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(45, 25)
        Me.btnZoomOut.TabIndex = 27
        Me.btnZoomOut.Text = "縮小"
        Me.btnZoomOut.UseVisualStyleBackColor = True
        '
        'btnZoomIn
        '
        Me.btnZoomIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZoomIn.Location = New System.Drawing.Point(534, 5)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(42, 25)
        Me.btnZoomIn.TabIndex = 28
        Me.btnZoomIn.Text = "拡大"
        Me.btnZoomIn.UseVisualStyleBackColor = True
        '
        'rdoCalreLinKeyPlan
        '
        Me.rdoCalreLinKeyPlan.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCalreLinKeyPlan.AutoSize = True
        Me.rdoCalreLinKeyPlan.Checked = True
        Me.rdoCalreLinKeyPlan.Location = New System.Drawing.Point(5, 7)
        Me.rdoCalreLinKeyPlan.Name = "rdoCalreLinKeyPlan"
        Me.rdoCalreLinKeyPlan.Size = New System.Drawing.Size(97, 22)
        Me.rdoCalreLinKeyPlan.TabIndex = 31
        Me.rdoCalreLinKeyPlan.TabStop = True
        Me.rdoCalreLinKeyPlan.Text = "柱脚部キープラン"
        Me.rdoCalreLinKeyPlan.UseVisualStyleBackColor = True
        '
        'chkDispValue
        '
        Me.chkDispValue.AutoSize = True
        Me.chkDispValue.Checked = True
        Me.chkDispValue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDispValue.Location = New System.Drawing.Point(211, 10)
        Me.chkDispValue.Name = "chkDispValue"
        Me.chkDispValue.Size = New System.Drawing.Size(84, 16)
        Me.chkDispValue.TabIndex = 32
        Me.chkDispValue.Text = "検定値表示"
        Me.chkDispValue.UseVisualStyleBackColor = True
        '
        'chkDispCorT
        '
        Me.chkDispCorT.AutoSize = True
        Me.chkDispCorT.Location = New System.Drawing.Point(295, 9)
        Me.chkDispCorT.Name = "chkDispCorT"
        Me.chkDispCorT.Size = New System.Drawing.Size(96, 16)
        Me.chkDispCorT.TabIndex = 33
        Me.chkDispCorT.Text = "圧縮引張表示"
        Me.chkDispCorT.UseVisualStyleBackColor = True
        '
        'chkDispList
        '
        Me.chkDispList.AutoSize = True
        Me.chkDispList.Location = New System.Drawing.Point(301, 31)
        Me.chkDispList.Name = "chkDispList"
        Me.chkDispList.Size = New System.Drawing.Size(96, 16)
        Me.chkDispList.TabIndex = 33
        Me.chkDispList.Text = "検定情報表示"
        Me.chkDispList.UseVisualStyleBackColor = True
        Me.chkDispList.Visible = False
        '
        'rdoPillarKeyPlan
        '
        Me.rdoPillarKeyPlan.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoPillarKeyPlan.AutoSize = True
        Me.rdoPillarKeyPlan.Location = New System.Drawing.Point(108, 7)
        Me.rdoPillarKeyPlan.Name = "rdoPillarKeyPlan"
        Me.rdoPillarKeyPlan.Size = New System.Drawing.Size(97, 22)
        Me.rdoPillarKeyPlan.TabIndex = 31
        Me.rdoPillarKeyPlan.Text = "柱型部キープラン"
        Me.rdoPillarKeyPlan.UseVisualStyleBackColor = True
        '
        'btnToExcel
        '
        Me.btnToExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnToExcel.Location = New System.Drawing.Point(450, 6)
        Me.btnToExcel.Name = "btnToExcel"
        Me.btnToExcel.Size = New System.Drawing.Size(78, 23)
        Me.btnToExcel.TabIndex = 1
        Me.btnToExcel.Text = "エクセル出力"
        Me.btnToExcel.UseVisualStyleBackColor = True
        '
        'frmDispKeyPlan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(731, 684)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnToExcel)
        Me.Controls.Add(Me.rdoPillarKeyPlan)
        Me.Controls.Add(Me.rdoCalreLinKeyPlan)
        Me.Controls.Add(Me.chkDispValue)
        Me.Controls.Add(Me.chkDispCorT)
        Me.Controls.Add(Me.btnHome)
        Me.Controls.Add(Me.btnZoomOut)
        Me.Controls.Add(Me.btnZoomIn)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlKeyPlan)
        Me.Controls.Add(Me.chkDispList)
        Me.Name = "frmDispKeyPlan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "キープラン"
        Me.pnlKeyPlan.ResumeLayout(False)
        CType(Me.picKeyPlan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlKeyPlan As System.Windows.Forms.Panel
    Friend WithEvents picKeyPlan As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHome As System.Windows.Forms.Button
    Friend WithEvents btnZoomOut As System.Windows.Forms.Button
    Friend WithEvents btnZoomIn As System.Windows.Forms.Button
    Friend WithEvents rdoCalreLinKeyPlan As System.Windows.Forms.RadioButton
    Friend WithEvents chkDispValue As System.Windows.Forms.CheckBox
    Friend WithEvents chkDispCorT As System.Windows.Forms.CheckBox
    Friend WithEvents chkDispList As System.Windows.Forms.CheckBox
    Friend WithEvents rdoPillarKeyPlan As System.Windows.Forms.RadioButton
    Friend WithEvents btnToExcel As System.Windows.Forms.Button
End Class
