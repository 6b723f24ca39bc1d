<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectPillar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectPillar))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grbInfo = New System.Windows.Forms.GroupBox
        Me.lblTekkinhi2 = New System.Windows.Forms.Label
        Me.lblTekkinhi = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.cmbFcValue = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.picHoopName = New System.Windows.Forms.PictureBox
        Me.cmbHoopNumberX = New System.Windows.Forms.ComboBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtHookNum = New System.Windows.Forms.TextBox
        Me.cmbHookLoc = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtInputValue = New System.Windows.Forms.TextBox
        Me.txtTekkinhi = New System.Windows.Forms.TextBox
        Me.txtHookNumAll = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.picPlan = New System.Windows.Forms.PictureBox
        Me.lblReinSum = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmbReinforcementNumberX = New System.Windows.Forms.ComboBox
        Me.txtHoopNumberY = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.txtReinforcementNumberY = New System.Windows.Forms.TextBox
        Me.btnApply = New System.Windows.Forms.Button
        Me.picRCPillar = New System.Windows.Forms.PictureBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtPw = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtHoopMaxPitch = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtPillarMinSize = New System.Windows.Forms.TextBox
        Me.txtPillarSize = New System.Windows.Forms.TextBox
        Me.txtHoopPitch = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbHoopMaterial = New System.Windows.Forms.ComboBox
        Me.cmbReinforcementMaterial = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbHoopRadius = New System.Windows.Forms.ComboBox
        Me.cmbReinforcementRadius = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtRCPillarCSize = New System.Windows.Forms.TextBox
        Me.txtRCPillarOSize = New System.Windows.Forms.TextBox
        Me.txtRCPillarDSize = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmbFootingbeamRadius = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbColumnLoc = New System.Windows.Forms.ComboBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.cmdDefalt = New System.Windows.Forms.Button
        Me.lblStressInfo = New System.Windows.Forms.Label
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.lblGroupMessage = New System.Windows.Forms.Label
        Me.grbInfo.SuspendLayout()
        CType(Me.picHoopName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRCPillar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(432, 343)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 20)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(350, 343)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 20)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'grbInfo
        '
        Me.grbInfo.Controls.Add(Me.lblTekkinhi2)
        Me.grbInfo.Controls.Add(Me.lblTekkinhi)
        Me.grbInfo.Controls.Add(Me.Label42)
        Me.grbInfo.Controls.Add(Me.cmbFcValue)
        Me.grbInfo.Controls.Add(Me.Label38)
        Me.grbInfo.Controls.Add(Me.Label34)
        Me.grbInfo.Controls.Add(Me.Label39)
        Me.grbInfo.Controls.Add(Me.picHoopName)
        Me.grbInfo.Controls.Add(Me.cmbHoopNumberX)
        Me.grbInfo.Controls.Add(Me.Label43)
        Me.grbInfo.Controls.Add(Me.txtHookNum)
        Me.grbInfo.Controls.Add(Me.cmbHookLoc)
        Me.grbInfo.Controls.Add(Me.Label37)
        Me.grbInfo.Controls.Add(Me.Label36)
        Me.grbInfo.Controls.Add(Me.txtInputValue)
        Me.grbInfo.Controls.Add(Me.txtTekkinhi)
        Me.grbInfo.Controls.Add(Me.txtHookNumAll)
        Me.grbInfo.Controls.Add(Me.Label41)
        Me.grbInfo.Controls.Add(Me.Label35)
        Me.grbInfo.Controls.Add(Me.picPlan)
        Me.grbInfo.Controls.Add(Me.lblReinSum)
        Me.grbInfo.Controls.Add(Me.Label33)
        Me.grbInfo.Controls.Add(Me.cmbReinforcementNumberX)
        Me.grbInfo.Controls.Add(Me.txtHoopNumberY)
        Me.grbInfo.Controls.Add(Me.Label40)
        Me.grbInfo.Controls.Add(Me.Label61)
        Me.grbInfo.Controls.Add(Me.txtReinforcementNumberY)
        Me.grbInfo.Controls.Add(Me.btnApply)
        Me.grbInfo.Controls.Add(Me.picRCPillar)
        Me.grbInfo.Controls.Add(Me.Label47)
        Me.grbInfo.Controls.Add(Me.Label45)
        Me.grbInfo.Controls.Add(Me.Label31)
        Me.grbInfo.Controls.Add(Me.Label30)
        Me.grbInfo.Controls.Add(Me.Label21)
        Me.grbInfo.Controls.Add(Me.Label20)
        Me.grbInfo.Controls.Add(Me.txtPw)
        Me.grbInfo.Controls.Add(Me.Label46)
        Me.grbInfo.Controls.Add(Me.Label19)
        Me.grbInfo.Controls.Add(Me.Label44)
        Me.grbInfo.Controls.Add(Me.Label32)
        Me.grbInfo.Controls.Add(Me.txtHoopMaxPitch)
        Me.grbInfo.Controls.Add(Me.Label16)
        Me.grbInfo.Controls.Add(Me.txtPillarMinSize)
        Me.grbInfo.Controls.Add(Me.txtPillarSize)
        Me.grbInfo.Controls.Add(Me.txtHoopPitch)
        Me.grbInfo.Controls.Add(Me.Label15)
        Me.grbInfo.Controls.Add(Me.Label14)
        Me.grbInfo.Controls.Add(Me.Label8)
        Me.grbInfo.Controls.Add(Me.Label13)
        Me.grbInfo.Controls.Add(Me.Label7)
        Me.grbInfo.Controls.Add(Me.cmbHoopMaterial)
        Me.grbInfo.Controls.Add(Me.cmbReinforcementMaterial)
        Me.grbInfo.Controls.Add(Me.Label12)
        Me.grbInfo.Controls.Add(Me.Label6)
        Me.grbInfo.Controls.Add(Me.cmbHoopRadius)
        Me.grbInfo.Controls.Add(Me.cmbReinforcementRadius)
        Me.grbInfo.Controls.Add(Me.Label11)
        Me.grbInfo.Controls.Add(Me.Label5)
        Me.grbInfo.Controls.Add(Me.Label4)
        Me.grbInfo.Controls.Add(Me.Label10)
        Me.grbInfo.Controls.Add(Me.Label9)
        Me.grbInfo.Controls.Add(Me.Label3)
        Me.grbInfo.Controls.Add(Me.Label2)
        Me.grbInfo.Controls.Add(Me.Label1)
        Me.grbInfo.Controls.Add(Me.Panel1)
        Me.grbInfo.Location = New System.Drawing.Point(12, 30)
        Me.grbInfo.Name = "grbInfo"
        Me.grbInfo.Size = New System.Drawing.Size(496, 306)
        Me.grbInfo.TabIndex = 19
        Me.grbInfo.TabStop = False
        '
        'lblTekkinhi2
        '
        Me.lblTekkinhi2.AutoSize = True
        Me.lblTekkinhi2.Location = New System.Drawing.Point(299, 262)
        Me.lblTekkinhi2.Name = "lblTekkinhi2"
        Me.lblTekkinhi2.Size = New System.Drawing.Size(11, 12)
        Me.lblTekkinhi2.TabIndex = 110
        Me.lblTekkinhi2.Text = "%"
        '
        'lblTekkinhi
        '
        Me.lblTekkinhi.AutoSize = True
        Me.lblTekkinhi.Location = New System.Drawing.Point(215, 261)
        Me.lblTekkinhi.Name = "lblTekkinhi"
        Me.lblTekkinhi.Size = New System.Drawing.Size(41, 12)
        Me.lblTekkinhi.TabIndex = 110
        Me.lblTekkinhi.Text = "鉄筋比"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(129, 187)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(121, 12)
        Me.Label42.TabIndex = 109
        Me.Label42.Text = "設計例は21N/mm2です"
        '
        'cmbFcValue
        '
        Me.cmbFcValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFcValue.FormattingEnabled = True
        Me.cmbFcValue.Location = New System.Drawing.Point(124, 165)
        Me.cmbFcValue.Name = "cmbFcValue"
        Me.cmbFcValue.Size = New System.Drawing.Size(43, 20)
        Me.cmbFcValue.TabIndex = 108
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(15, 168)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(79, 12)
        Me.Label38.TabIndex = 105
        Me.Label38.Text = "コンクリート強度"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(176, 168)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(43, 12)
        Me.Label34.TabIndex = 106
        Me.Label34.Text = "N/mm2"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(93, 168)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(18, 12)
        Me.Label39.TabIndex = 107
        Me.Label39.Text = "Fc"
        '
        'picHoopName
        '
        Me.picHoopName.Location = New System.Drawing.Point(431, 66)
        Me.picHoopName.Name = "picHoopName"
        Me.picHoopName.Size = New System.Drawing.Size(19, 15)
        Me.picHoopName.TabIndex = 104
        Me.picHoopName.TabStop = False
        '
        'cmbHoopNumberX
        '
        Me.cmbHoopNumberX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHoopNumberX.FormattingEnabled = True
        Me.cmbHoopNumberX.Location = New System.Drawing.Point(372, 63)
        Me.cmbHoopNumberX.Name = "cmbHoopNumberX"
        Me.cmbHoopNumberX.Size = New System.Drawing.Size(36, 20)
        Me.cmbHoopNumberX.TabIndex = 103
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(15, 288)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(412, 12)
        Me.Label43.TabIndex = 102
        Me.Label43.Text = "設計ハンドブックの設計例を変更する場合は、配筋の収まり等について、ご確認下さい。"
        '
        'txtHookNum
        '
        Me.txtHookNum.Location = New System.Drawing.Point(174, 219)
        Me.txtHookNum.Name = "txtHookNum"
        Me.txtHookNum.ReadOnly = True
        Me.txtHookNum.Size = New System.Drawing.Size(24, 19)
        Me.txtHookNum.TabIndex = 100
        '
        'cmbHookLoc
        '
        Me.cmbHookLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHookLoc.FormattingEnabled = True
        Me.cmbHookLoc.Location = New System.Drawing.Point(57, 219)
        Me.cmbHookLoc.Name = "cmbHookLoc"
        Me.cmbHookLoc.Size = New System.Drawing.Size(54, 20)
        Me.cmbHookLoc.TabIndex = 99
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(12, 262)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(79, 12)
        Me.Label37.TabIndex = 97
        Me.Label37.Text = "上記の表示は："
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(227, 222)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(29, 12)
        Me.Label36.TabIndex = 96
        Me.Label36.Text = "合計"
        '
        'txtInputValue
        '
        Me.txtInputValue.BackColor = System.Drawing.SystemColors.Control
        Me.txtInputValue.ForeColor = System.Drawing.Color.Red
        Me.txtInputValue.Location = New System.Drawing.Point(93, 258)
        Me.txtInputValue.Name = "txtInputValue"
        Me.txtInputValue.ReadOnly = True
        Me.txtInputValue.Size = New System.Drawing.Size(116, 19)
        Me.txtInputValue.TabIndex = 95
        Me.txtInputValue.Text = "test"
        '
        'txtTekkinhi
        '
        Me.txtTekkinhi.BackColor = System.Drawing.SystemColors.Control
        Me.txtTekkinhi.ForeColor = System.Drawing.Color.Red
        Me.txtTekkinhi.Location = New System.Drawing.Point(262, 258)
        Me.txtTekkinhi.Name = "txtTekkinhi"
        Me.txtTekkinhi.ReadOnly = True
        Me.txtTekkinhi.Size = New System.Drawing.Size(31, 19)
        Me.txtTekkinhi.TabIndex = 95
        Me.txtTekkinhi.Text = "test"
        '
        'txtHookNumAll
        '
        Me.txtHookNumAll.Location = New System.Drawing.Point(262, 219)
        Me.txtHookNumAll.Name = "txtHookNumAll"
        Me.txtHookNumAll.ReadOnly = True
        Me.txtHookNumAll.Size = New System.Drawing.Size(31, 19)
        Me.txtHookNumAll.TabIndex = 95
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(299, 222)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(17, 12)
        Me.Label41.TabIndex = 93
        Me.Label41.Text = "本"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(204, 222)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(17, 12)
        Me.Label35.TabIndex = 93
        Me.Label35.Text = "本"
        '
        'picPlan
        '
        Me.picPlan.BackColor = System.Drawing.Color.White
        Me.picPlan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPlan.Location = New System.Drawing.Point(322, 115)
        Me.picPlan.Name = "picPlan"
        Me.picPlan.Size = New System.Drawing.Size(161, 158)
        Me.picPlan.TabIndex = 30
        Me.picPlan.TabStop = False
        '
        'lblReinSum
        '
        Me.lblReinSum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReinSum.Location = New System.Drawing.Point(432, 41)
        Me.lblReinSum.Name = "lblReinSum"
        Me.lblReinSum.Size = New System.Drawing.Size(41, 15)
        Me.lblReinSum.TabIndex = 89
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(428, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(29, 12)
        Me.Label33.TabIndex = 88
        Me.Label33.Text = "合計"
        '
        'cmbReinforcementNumberX
        '
        Me.cmbReinforcementNumberX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReinforcementNumberX.FormattingEnabled = True
        Me.cmbReinforcementNumberX.Location = New System.Drawing.Point(372, 15)
        Me.cmbReinforcementNumberX.Name = "cmbReinforcementNumberX"
        Me.cmbReinforcementNumberX.Size = New System.Drawing.Size(36, 20)
        Me.cmbReinforcementNumberX.TabIndex = 87
        '
        'txtHoopNumberY
        '
        Me.txtHoopNumberY.BackColor = System.Drawing.SystemColors.Control
        Me.txtHoopNumberY.Location = New System.Drawing.Point(372, 90)
        Me.txtHoopNumberY.Name = "txtHoopNumberY"
        Me.txtHoopNumberY.ReadOnly = True
        Me.txtHoopNumberY.Size = New System.Drawing.Size(35, 19)
        Me.txtHoopNumberY.TabIndex = 85
        Me.txtHoopNumberY.Text = "2"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(15, 222)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(28, 12)
        Me.Label40.TabIndex = 82
        Me.Label40.Text = "フック"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(118, 222)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(50, 12)
        Me.Label61.TabIndex = 82
        Me.Label61.Text = "1辺あたり"
        '
        'txtReinforcementNumberY
        '
        Me.txtReinforcementNumberY.Location = New System.Drawing.Point(372, 38)
        Me.txtReinforcementNumberY.Name = "txtReinforcementNumberY"
        Me.txtReinforcementNumberY.ReadOnly = True
        Me.txtReinforcementNumberY.Size = New System.Drawing.Size(36, 19)
        Me.txtReinforcementNumberY.TabIndex = 33
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(432, 278)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 22)
        Me.btnApply.TabIndex = 31
        Me.btnApply.Text = "再描画"
        Me.btnApply.UseVisualStyleBackColor = True
        Me.btnApply.Visible = False
        '
        'picRCPillar
        '
        Me.picRCPillar.BackColor = System.Drawing.Color.White
        Me.picRCPillar.Image = CType(resources.GetObject("picRCPillar.Image"), System.Drawing.Image)
        Me.picRCPillar.Location = New System.Drawing.Point(432, 85)
        Me.picRCPillar.Name = "picRCPillar"
        Me.picRCPillar.Size = New System.Drawing.Size(47, 46)
        Me.picRCPillar.TabIndex = 27
        Me.picRCPillar.TabStop = False
        Me.picRCPillar.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(196, 119)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(57, 12)
        Me.Label47.TabIndex = 26
        Me.Label47.Text = "(最大間隔"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(196, 144)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(45, 12)
        Me.Label45.TabIndex = 26
        Me.Label45.Text = "(最小幅"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(80, 144)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(19, 12)
        Me.Label31.TabIndex = 26
        Me.Label31.Text = "Dc"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(10, 144)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(51, 12)
        Me.Label30.TabIndex = 24
        Me.Label30.Text = "RC柱型："
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(334, 168)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(0, 12)
        Me.Label21.TabIndex = 23
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(336, 144)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(0, 12)
        Me.Label20.TabIndex = 22
        '
        'txtPw
        '
        Me.txtPw.Location = New System.Drawing.Point(265, 92)
        Me.txtPw.Multiline = True
        Me.txtPw.Name = "txtPw"
        Me.txtPw.Size = New System.Drawing.Size(63, 17)
        Me.txtPw.TabIndex = 20
        Me.txtPw.Text = "X 0.26"
        Me.txtPw.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(296, 119)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(27, 12)
        Me.Label46.TabIndex = 14
        Me.Label46.Text = "mm)"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(239, 96)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(20, 12)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "Pw"
        Me.Label19.Visible = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(296, 144)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(27, 12)
        Me.Label44.TabIndex = 14
        Me.Label44.Text = "mm)"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(172, 144)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(23, 12)
        Me.Label32.TabIndex = 14
        Me.Label32.Text = "mm"
        '
        'txtHoopMaxPitch
        '
        Me.txtHoopMaxPitch.Location = New System.Drawing.Point(256, 116)
        Me.txtHoopMaxPitch.Name = "txtHoopMaxPitch"
        Me.txtHoopMaxPitch.ReadOnly = True
        Me.txtHoopMaxPitch.Size = New System.Drawing.Size(37, 19)
        Me.txtHoopMaxPitch.TabIndex = 13
        Me.txtHoopMaxPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(172, 119)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(23, 12)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "mm"
        '
        'txtPillarMinSize
        '
        Me.txtPillarMinSize.Location = New System.Drawing.Point(256, 141)
        Me.txtPillarMinSize.Name = "txtPillarMinSize"
        Me.txtPillarMinSize.ReadOnly = True
        Me.txtPillarMinSize.Size = New System.Drawing.Size(37, 19)
        Me.txtPillarMinSize.TabIndex = 13
        Me.txtPillarMinSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPillarSize
        '
        Me.txtPillarSize.Location = New System.Drawing.Point(124, 141)
        Me.txtPillarSize.Name = "txtPillarSize"
        Me.txtPillarSize.Size = New System.Drawing.Size(44, 19)
        Me.txtPillarSize.TabIndex = 13
        '
        'txtHoopPitch
        '
        Me.txtHoopPitch.Location = New System.Drawing.Point(124, 116)
        Me.txtHoopPitch.Name = "txtHoopPitch"
        Me.txtHoopPitch.Size = New System.Drawing.Size(44, 19)
        Me.txtHoopPitch.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(80, 119)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "間隔"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(334, 92)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 12)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "本数"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(334, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "本数"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(334, 66)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "本数"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(334, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "本数"
        '
        'cmbHoopMaterial
        '
        Me.cmbHoopMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHoopMaterial.FormattingEnabled = True
        Me.cmbHoopMaterial.Location = New System.Drawing.Point(265, 64)
        Me.cmbHoopMaterial.Name = "cmbHoopMaterial"
        Me.cmbHoopMaterial.Size = New System.Drawing.Size(63, 20)
        Me.cmbHoopMaterial.TabIndex = 7
        '
        'cmbReinforcementMaterial
        '
        Me.cmbReinforcementMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReinforcementMaterial.FormattingEnabled = True
        Me.cmbReinforcementMaterial.Location = New System.Drawing.Point(265, 16)
        Me.cmbReinforcementMaterial.Name = "cmbReinforcementMaterial"
        Me.cmbReinforcementMaterial.Size = New System.Drawing.Size(63, 20)
        Me.cmbReinforcementMaterial.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(230, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "材質"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(230, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "材質"
        '
        'cmbHoopRadius
        '
        Me.cmbHoopRadius.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHoopRadius.FormattingEnabled = True
        Me.cmbHoopRadius.Location = New System.Drawing.Point(143, 64)
        Me.cmbHoopRadius.Name = "cmbHoopRadius"
        Me.cmbHoopRadius.Size = New System.Drawing.Size(44, 20)
        Me.cmbHoopRadius.TabIndex = 5
        '
        'cmbReinforcementRadius
        '
        Me.cmbReinforcementRadius.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReinforcementRadius.FormattingEnabled = True
        Me.cmbReinforcementRadius.Location = New System.Drawing.Point(143, 16)
        Me.cmbReinforcementRadius.Name = "cmbReinforcementRadius"
        Me.cmbReinforcementRadius.Size = New System.Drawing.Size(44, 20)
        Me.cmbReinforcementRadius.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(122, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(19, 12)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "D-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(122, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "D-"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "フープ筋："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(80, 92)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 12)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Y方向"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(80, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 12)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "X方向"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(80, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Y方向"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(80, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "X方向"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "立上筋："
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.txtRCPillarCSize)
        Me.Panel1.Controls.Add(Me.txtRCPillarOSize)
        Me.Panel1.Controls.Add(Me.txtRCPillarDSize)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.cmbFootingbeamRadius)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Location = New System.Drawing.Point(35, 299)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(422, 86)
        Me.Panel1.TabIndex = 34
        Me.Panel1.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(9, 28)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(111, 12)
        Me.Label24.TabIndex = 25
        Me.Label24.Text = "中柱の最小寸法 Dc="
        Me.Label24.Visible = False
        '
        'txtRCPillarCSize
        '
        Me.txtRCPillarCSize.Location = New System.Drawing.Point(129, 25)
        Me.txtRCPillarCSize.Name = "txtRCPillarCSize"
        Me.txtRCPillarCSize.ReadOnly = True
        Me.txtRCPillarCSize.Size = New System.Drawing.Size(55, 19)
        Me.txtRCPillarCSize.TabIndex = 16
        Me.txtRCPillarCSize.Text = "576.0"
        Me.txtRCPillarCSize.Visible = False
        '
        'txtRCPillarOSize
        '
        Me.txtRCPillarOSize.Location = New System.Drawing.Point(129, 45)
        Me.txtRCPillarOSize.Name = "txtRCPillarOSize"
        Me.txtRCPillarOSize.ReadOnly = True
        Me.txtRCPillarOSize.Size = New System.Drawing.Size(55, 19)
        Me.txtRCPillarOSize.TabIndex = 16
        Me.txtRCPillarOSize.Text = "609.2"
        Me.txtRCPillarOSize.Visible = False
        '
        'txtRCPillarDSize
        '
        Me.txtRCPillarDSize.Location = New System.Drawing.Point(129, 64)
        Me.txtRCPillarDSize.Name = "txtRCPillarDSize"
        Me.txtRCPillarDSize.ReadOnly = True
        Me.txtRCPillarDSize.Size = New System.Drawing.Size(55, 19)
        Me.txtRCPillarDSize.TabIndex = 16
        Me.txtRCPillarDSize.Text = "477.3"
        Me.txtRCPillarDSize.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(190, 28)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(23, 12)
        Me.Label27.TabIndex = 17
        Me.Label27.Text = "mm"
        Me.Label27.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(190, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(23, 12)
        Me.Label28.TabIndex = 17
        Me.Label28.Text = "mm"
        Me.Label28.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(190, 67)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(23, 12)
        Me.Label29.TabIndex = 17
        Me.Label29.Text = "mm"
        Me.Label29.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(9, 48)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(111, 12)
        Me.Label25.TabIndex = 26
        Me.Label25.Text = "側柱の最小寸法 Dc="
        Me.Label25.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(9, 67)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(77, 12)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = "構造規定 Dc>"
        Me.Label26.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 10)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(71, 12)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "基礎梁主筋："
        Me.Label22.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(141, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(19, 12)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "D-"
        Me.Label23.Visible = False
        '
        'cmbFootingbeamRadius
        '
        Me.cmbFootingbeamRadius.FormattingEnabled = True
        Me.cmbFootingbeamRadius.Location = New System.Drawing.Point(247, 7)
        Me.cmbFootingbeamRadius.Name = "cmbFootingbeamRadius"
        Me.cmbFootingbeamRadius.Size = New System.Drawing.Size(82, 20)
        Me.cmbFootingbeamRadius.TabIndex = 5
        Me.cmbFootingbeamRadius.Text = "25"
        Me.cmbFootingbeamRadius.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(335, 15)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "計算間隔"
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(393, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(23, 12)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "mm"
        Me.Label18.Visible = False
        '
        'cmbColumnLoc
        '
        Me.cmbColumnLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColumnLoc.FormattingEnabled = True
        Me.cmbColumnLoc.Location = New System.Drawing.Point(149, 3)
        Me.cmbColumnLoc.Name = "cmbColumnLoc"
        Me.cmbColumnLoc.Size = New System.Drawing.Size(69, 20)
        Me.cmbColumnLoc.TabIndex = 102
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(95, 6)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(41, 12)
        Me.Label72.TabIndex = 101
        Me.Label72.Text = "柱位置"
        '
        'cmdDefalt
        '
        Me.cmdDefalt.Location = New System.Drawing.Point(228, 2)
        Me.cmdDefalt.Name = "cmdDefalt"
        Me.cmdDefalt.Size = New System.Drawing.Size(178, 20)
        Me.cmdDefalt.TabIndex = 20
        Me.cmdDefalt.Text = "仮定断面：設計ﾊﾝﾄﾞﾌﾞｯｸによる"
        Me.cmdDefalt.UseVisualStyleBackColor = True
        '
        'lblStressInfo
        '
        Me.lblStressInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStressInfo.Location = New System.Drawing.Point(12, 6)
        Me.lblStressInfo.Name = "lblStressInfo"
        Me.lblStressInfo.Size = New System.Drawing.Size(70, 15)
        Me.lblStressInfo.TabIndex = 38
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(415, 4)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.ReadOnly = True
        Me.txtGroupName.Size = New System.Drawing.Size(88, 19)
        Me.txtGroupName.TabIndex = 103
        '
        'lblGroupMessage
        '
        Me.lblGroupMessage.AutoSize = True
        Me.lblGroupMessage.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGroupMessage.Location = New System.Drawing.Point(11, 25)
        Me.lblGroupMessage.Name = "lblGroupMessage"
        Me.lblGroupMessage.Size = New System.Drawing.Size(196, 11)
        Me.lblGroupMessage.TabIndex = 104
        Me.lblGroupMessage.Text = "グループ化された柱位置は変更出来ません。"
        '
        'frmSelectPillar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 378)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblGroupMessage)
        Me.Controls.Add(Me.txtGroupName)
        Me.Controls.Add(Me.cmbColumnLoc)
        Me.Controls.Add(Me.Label72)
        Me.Controls.Add(Me.lblStressInfo)
        Me.Controls.Add(Me.cmdDefalt)
        Me.Controls.Add(Me.grbInfo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSelectPillar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "柱型部情報"
        Me.grbInfo.ResumeLayout(False)
        Me.grbInfo.PerformLayout()
        CType(Me.picHoopName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRCPillar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grbInfo As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbReinforcementMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbReinforcementRadius As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtHoopPitch As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbHoopMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbHoopRadius As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtPw As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbFootingbeamRadius As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtRCPillarDSize As System.Windows.Forms.TextBox
    Friend WithEvents txtRCPillarOSize As System.Windows.Forms.TextBox
    Friend WithEvents txtRCPillarCSize As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtPillarSize As System.Windows.Forms.TextBox
    Friend WithEvents picRCPillar As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDefalt As System.Windows.Forms.Button
    Friend WithEvents picPlan As System.Windows.Forms.PictureBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents txtReinforcementNumberY As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtHoopNumberY As System.Windows.Forms.TextBox
    Friend WithEvents cmbReinforcementNumberX As System.Windows.Forms.ComboBox
    Friend WithEvents lblReinSum As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtHookNumAll As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lblStressInfo As System.Windows.Forms.Label
    Friend WithEvents txtHookNum As System.Windows.Forms.TextBox
    Friend WithEvents cmbHookLoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents cmbColumnLoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents cmbHoopNumberX As System.Windows.Forms.ComboBox
    Friend WithEvents picHoopName As System.Windows.Forms.PictureBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents cmbFcValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtPillarMinSize As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtHoopMaxPitch As System.Windows.Forms.TextBox
    Friend WithEvents lblTekkinhi As System.Windows.Forms.Label
    Friend WithEvents lblTekkinhi2 As System.Windows.Forms.Label
    Friend WithEvents txtTekkinhi As System.Windows.Forms.TextBox
    Friend WithEvents txtInputValue As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents lblGroupMessage As System.Windows.Forms.Label
End Class
