<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportOption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportOption))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtFilePath = New System.Windows.Forms.TextBox
        Me.txtSoftName = New System.Windows.Forms.TextBox
        Me.txtArticleName = New System.Windows.Forms.TextBox
        Me.txtDateandTime = New System.Windows.Forms.TextBox
        Me.txtChargeName = New System.Windows.Forms.TextBox
        Me.lblEarthshake = New System.Windows.Forms.Label
        Me.lblWind = New System.Windows.Forms.Label
        Me.lblSnow = New System.Windows.Forms.Label
        Me.imgEarthshake = New System.Windows.Forms.PictureBox
        Me.imgWind = New System.Windows.Forms.PictureBox
        Me.imgSnow = New System.Windows.Forms.PictureBox
        Me.txtGammaValueX = New System.Windows.Forms.TextBox
        Me.lblAea = New System.Windows.Forms.Label
        Me.txtArufa1 = New System.Windows.Forms.TextBox
        Me.txtArufa2 = New System.Windows.Forms.TextBox
        Me.lblArufa1 = New System.Windows.Forms.Label
        Me.lblArufa2 = New System.Windows.Forms.Label
        Me.cmbShortSelect = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optReadSelect0 = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtArea = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkUltimate = New System.Windows.Forms.CheckBox
        Me.txtGammaValueY = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        CType(Me.imgEarthshake, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgWind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSnow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ファイルパス："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "一貫構造計算ｿﾌﾄ種別："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "物件名："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(25, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "作成日付："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "担当者："
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(156, 12)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.ReadOnly = True
        Me.txtFilePath.Size = New System.Drawing.Size(509, 19)
        Me.txtFilePath.TabIndex = 1
        '
        'txtSoftName
        '
        Me.txtSoftName.Location = New System.Drawing.Point(156, 37)
        Me.txtSoftName.Name = "txtSoftName"
        Me.txtSoftName.ReadOnly = True
        Me.txtSoftName.Size = New System.Drawing.Size(509, 19)
        Me.txtSoftName.TabIndex = 1
        '
        'txtArticleName
        '
        Me.txtArticleName.Location = New System.Drawing.Point(156, 62)
        Me.txtArticleName.Name = "txtArticleName"
        Me.txtArticleName.ReadOnly = True
        Me.txtArticleName.Size = New System.Drawing.Size(509, 19)
        Me.txtArticleName.TabIndex = 1
        '
        'txtDateandTime
        '
        Me.txtDateandTime.Location = New System.Drawing.Point(156, 87)
        Me.txtDateandTime.Name = "txtDateandTime"
        Me.txtDateandTime.ReadOnly = True
        Me.txtDateandTime.Size = New System.Drawing.Size(245, 19)
        Me.txtDateandTime.TabIndex = 1
        '
        'txtChargeName
        '
        Me.txtChargeName.Location = New System.Drawing.Point(156, 112)
        Me.txtChargeName.Name = "txtChargeName"
        Me.txtChargeName.ReadOnly = True
        Me.txtChargeName.Size = New System.Drawing.Size(245, 19)
        Me.txtChargeName.TabIndex = 1
        '
        'lblEarthshake
        '
        Me.lblEarthshake.Location = New System.Drawing.Point(47, 50)
        Me.lblEarthshake.Name = "lblEarthshake"
        Me.lblEarthshake.Size = New System.Drawing.Size(194, 20)
        Me.lblEarthshake.TabIndex = 2
        Me.lblEarthshake.Text = "地震力を考慮しています。"
        '
        'lblWind
        '
        Me.lblWind.Location = New System.Drawing.Point(47, 70)
        Me.lblWind.Name = "lblWind"
        Me.lblWind.Size = New System.Drawing.Size(194, 20)
        Me.lblWind.TabIndex = 2
        Me.lblWind.Text = "風圧力を考慮しています。"
        '
        'lblSnow
        '
        Me.lblSnow.Location = New System.Drawing.Point(47, 90)
        Me.lblSnow.Name = "lblSnow"
        Me.lblSnow.Size = New System.Drawing.Size(194, 20)
        Me.lblSnow.TabIndex = 2
        Me.lblSnow.Text = "積雪荷重を考慮しています。"
        '
        'imgEarthshake
        '
        Me.imgEarthshake.Image = CType(resources.GetObject("imgEarthshake.Image"), System.Drawing.Image)
        Me.imgEarthshake.Location = New System.Drawing.Point(16, 48)
        Me.imgEarthshake.Name = "imgEarthshake"
        Me.imgEarthshake.Size = New System.Drawing.Size(15, 14)
        Me.imgEarthshake.TabIndex = 3
        Me.imgEarthshake.TabStop = False
        '
        'imgWind
        '
        Me.imgWind.Image = CType(resources.GetObject("imgWind.Image"), System.Drawing.Image)
        Me.imgWind.Location = New System.Drawing.Point(16, 68)
        Me.imgWind.Name = "imgWind"
        Me.imgWind.Size = New System.Drawing.Size(15, 14)
        Me.imgWind.TabIndex = 3
        Me.imgWind.TabStop = False
        '
        'imgSnow
        '
        Me.imgSnow.Image = CType(resources.GetObject("imgSnow.Image"), System.Drawing.Image)
        Me.imgSnow.Location = New System.Drawing.Point(16, 88)
        Me.imgSnow.Name = "imgSnow"
        Me.imgSnow.Size = New System.Drawing.Size(15, 14)
        Me.imgSnow.TabIndex = 3
        Me.imgSnow.TabStop = False
        Me.imgSnow.Visible = False
        '
        'txtGammaValueX
        '
        Me.txtGammaValueX.Enabled = False
        Me.txtGammaValueX.Location = New System.Drawing.Point(298, 47)
        Me.txtGammaValueX.Name = "txtGammaValueX"
        Me.txtGammaValueX.Size = New System.Drawing.Size(40, 19)
        Me.txtGammaValueX.TabIndex = 4
        '
        'lblAea
        '
        Me.lblAea.AutoSize = True
        Me.lblAea.Location = New System.Drawing.Point(247, 87)
        Me.lblAea.Name = "lblAea"
        Me.lblAea.Size = New System.Drawing.Size(35, 12)
        Me.lblAea.TabIndex = 7
        Me.lblAea.Text = "地域："
        Me.lblAea.Visible = False
        '
        'txtArufa1
        '
        Me.txtArufa1.Enabled = False
        Me.txtArufa1.Location = New System.Drawing.Point(429, 84)
        Me.txtArufa1.Name = "txtArufa1"
        Me.txtArufa1.Size = New System.Drawing.Size(58, 19)
        Me.txtArufa1.TabIndex = 8
        Me.txtArufa1.Visible = False
        '
        'txtArufa2
        '
        Me.txtArufa2.Enabled = False
        Me.txtArufa2.Location = New System.Drawing.Point(528, 84)
        Me.txtArufa2.Name = "txtArufa2"
        Me.txtArufa2.Size = New System.Drawing.Size(58, 19)
        Me.txtArufa2.TabIndex = 8
        Me.txtArufa2.Visible = False
        '
        'lblArufa1
        '
        Me.lblArufa1.AutoSize = True
        Me.lblArufa1.Enabled = False
        Me.lblArufa1.Location = New System.Drawing.Point(394, 87)
        Me.lblArufa1.Name = "lblArufa1"
        Me.lblArufa1.Size = New System.Drawing.Size(29, 12)
        Me.lblArufa1.TabIndex = 9
        Me.lblArufa1.Text = "α1："
        Me.lblArufa1.Visible = False
        '
        'lblArufa2
        '
        Me.lblArufa2.AutoSize = True
        Me.lblArufa2.Enabled = False
        Me.lblArufa2.Location = New System.Drawing.Point(493, 87)
        Me.lblArufa2.Name = "lblArufa2"
        Me.lblArufa2.Size = New System.Drawing.Size(29, 12)
        Me.lblArufa2.TabIndex = 9
        Me.lblArufa2.Text = "α2："
        Me.lblArufa2.Visible = False
        '
        'cmbShortSelect
        '
        Me.cmbShortSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShortSelect.FormattingEnabled = True
        Me.cmbShortSelect.Location = New System.Drawing.Point(51, 18)
        Me.cmbShortSelect.Name = "cmbShortSelect"
        Me.cmbShortSelect.Size = New System.Drawing.Size(124, 20)
        Me.cmbShortSelect.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtFilePath)
        Me.GroupBox1.Controls.Add(Me.txtSoftName)
        Me.GroupBox1.Controls.Add(Me.txtArticleName)
        Me.GroupBox1.Controls.Add(Me.txtDateandTime)
        Me.GroupBox1.Controls.Add(Me.txtChargeName)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(671, 142)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "【ファイル情報】"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optReadSelect0)
        Me.GroupBox2.Location = New System.Drawing.Point(21, 163)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(671, 56)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "【読込対象】"
        '
        'optReadSelect0
        '
        Me.optReadSelect0.AutoSize = True
        Me.optReadSelect0.Checked = True
        Me.optReadSelect0.Location = New System.Drawing.Point(22, 22)
        Me.optReadSelect0.Name = "optReadSelect0"
        Me.optReadSelect0.Size = New System.Drawing.Size(166, 16)
        Me.optReadSelect0.TabIndex = 0
        Me.optReadSelect0.TabStop = True
        Me.optReadSelect0.Text = "NCベースEx2情報のみ読込む"
        Me.optReadSelect0.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtArea)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.chkUltimate)
        Me.GroupBox3.Controls.Add(Me.cmbShortSelect)
        Me.GroupBox3.Controls.Add(Me.lblEarthshake)
        Me.GroupBox3.Controls.Add(Me.lblWind)
        Me.GroupBox3.Controls.Add(Me.lblSnow)
        Me.GroupBox3.Controls.Add(Me.lblArufa2)
        Me.GroupBox3.Controls.Add(Me.imgEarthshake)
        Me.GroupBox3.Controls.Add(Me.lblArufa1)
        Me.GroupBox3.Controls.Add(Me.imgWind)
        Me.GroupBox3.Controls.Add(Me.txtArufa2)
        Me.GroupBox3.Controls.Add(Me.imgSnow)
        Me.GroupBox3.Controls.Add(Me.txtArufa1)
        Me.GroupBox3.Controls.Add(Me.txtGammaValueY)
        Me.GroupBox3.Controls.Add(Me.txtGammaValueX)
        Me.GroupBox3.Controls.Add(Me.lblAea)
        Me.GroupBox3.Location = New System.Drawing.Point(21, 225)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(671, 149)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "【荷重条件】"
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(298, 84)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(87, 19)
        Me.txtArea.TabIndex = 14
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(356, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "y："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(247, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 12)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "γ値 x："
        '
        'chkUltimate
        '
        Me.chkUltimate.AutoSize = True
        Me.chkUltimate.Location = New System.Drawing.Point(32, 119)
        Me.chkUltimate.Name = "chkUltimate"
        Me.chkUltimate.Size = New System.Drawing.Size(240, 16)
        Me.chkUltimate.TabIndex = 11
        Me.chkUltimate.Text = "終局時応力に短期時応力と同じ数値をセット"
        Me.chkUltimate.UseVisualStyleBackColor = True
        '
        'txtGammaValueY
        '
        Me.txtGammaValueY.Enabled = False
        Me.txtGammaValueY.Location = New System.Drawing.Point(383, 47)
        Me.txtGammaValueY.Name = "txtGammaValueY"
        Me.txtGammaValueY.Size = New System.Drawing.Size(40, 19)
        Me.txtGammaValueY.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(611, 380)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(81, 23)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(515, 380)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(84, 22)
        Me.btnOK.TabIndex = 15
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frmImportOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 411)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmImportOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ファイルインポート設定"
        CType(Me.imgEarthshake, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgWind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSnow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents txtSoftName As System.Windows.Forms.TextBox
    Friend WithEvents txtArticleName As System.Windows.Forms.TextBox
    Friend WithEvents txtDateandTime As System.Windows.Forms.TextBox
    Friend WithEvents txtChargeName As System.Windows.Forms.TextBox
    Friend WithEvents lblEarthshake As System.Windows.Forms.Label
    Friend WithEvents lblWind As System.Windows.Forms.Label
    Friend WithEvents lblSnow As System.Windows.Forms.Label
    Friend WithEvents imgEarthshake As System.Windows.Forms.PictureBox
    Friend WithEvents imgWind As System.Windows.Forms.PictureBox
    Friend WithEvents imgSnow As System.Windows.Forms.PictureBox
    Friend WithEvents txtGammaValueX As System.Windows.Forms.TextBox
    Friend WithEvents lblAea As System.Windows.Forms.Label
    Friend WithEvents txtArufa1 As System.Windows.Forms.TextBox
    Friend WithEvents txtArufa2 As System.Windows.Forms.TextBox
    Friend WithEvents lblArufa1 As System.Windows.Forms.Label
    Friend WithEvents lblArufa2 As System.Windows.Forms.Label
    Friend WithEvents cmbShortSelect As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optReadSelect0 As System.Windows.Forms.RadioButton
    Friend WithEvents chkUltimate As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtGammaValueY As System.Windows.Forms.TextBox
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
End Class
