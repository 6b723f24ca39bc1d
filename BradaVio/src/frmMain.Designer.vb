Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        DataGridViewCellStyle7 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle13 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle9 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle10 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle5 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle11 = New System.Windows.Forms.DataGridViewCellStyle
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileImportStress = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewDispKeyPlan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewKigouList = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.spcFull = New System.Windows.Forms.SplitContainer
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnEnvironment = New System.Windows.Forms.Button
        Me.txtGammaValueX = New System.Windows.Forms.TextBox
        Me.txtGammaValueY = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.AbovePanel = New System.Windows.Forms.Panel
        Me.cmbColumnGroup = New System.Windows.Forms.ComboBox
        Me.cmbColumnLoc = New System.Windows.Forms.ComboBox
        Me.txtColumnInfo = New System.Windows.Forms.TextBox
        Me.dgvColumnList = New System.Windows.Forms.DataGridView
        Me.txtFcValue = New System.Windows.Forms.TextBox
        Me.txtShortLoad = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbImport = New System.Windows.Forms.ToolStripButton
        Me.tsbOpen = New System.Windows.Forms.ToolStripButton
        Me.tsbSave = New System.Windows.Forms.ToolStripButton
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton
        Me.tsbExit = New System.Windows.Forms.ToolStripButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpgColumnInfo = New System.Windows.Forms.TabPage
        Me.spc_BelowTab1L = New System.Windows.Forms.SplitContainer
        Me.btnLicence = New System.Windows.Forms.Button
        Me.btnDump = New System.Windows.Forms.Button
        Me.txtPillarMaterial = New System.Windows.Forms.TextBox
        Me.lblTu = New System.Windows.Forms.Label
        Me.lblTy = New System.Windows.Forms.Label
        Me.txtTuValue = New System.Windows.Forms.TextBox
        Me.txtTyValue = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtd2Value = New System.Windows.Forms.TextBox
        Me.txtd1Value = New System.Windows.Forms.TextBox
        Me.txtDValue = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.picCalreLinModel = New System.Windows.Forms.PictureBox
        Me.txtCalreLinModel = New System.Windows.Forms.TextBox
        Me.txtPillarModel = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnCalreLin = New System.Windows.Forms.Button
        Me.spc_BelowTab1R = New System.Windows.Forms.SplitContainer
        Me.lblTekkinhi2 = New System.Windows.Forms.Label
        Me.lblTekkinhi = New System.Windows.Forms.Label
        Me.txtTekkinhi = New System.Windows.Forms.TextBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.picHoopName = New System.Windows.Forms.PictureBox
        Me.txtColumnLoc = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.txtHookNumAll = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.btnDumpColumn = New System.Windows.Forms.Button
        Me.btnRedrawPillar = New System.Windows.Forms.Button
        Me.txtHookNum = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.txtPw = New System.Windows.Forms.TextBox
        Me.picPillarPlan = New System.Windows.Forms.PictureBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.picRCPillar = New System.Windows.Forms.PictureBox
        Me.txtHoopName = New System.Windows.Forms.TextBox
        Me.txtReinMainName = New System.Windows.Forms.TextBox
        Me.txtPillarSize = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnPillar = New System.Windows.Forms.Button
        Me.grpNCSlab = New System.Windows.Forms.GroupBox
        Me.txtCalreLinTm1 = New System.Windows.Forms.TextBox
        Me.txtCalreLinT = New System.Windows.Forms.TextBox
        Me.lbltm1 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.grpBase = New System.Windows.Forms.GroupBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.picBaseStirNum = New System.Windows.Forms.PictureBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.txtBaseMainMaterial = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.txtBaseMainNum = New System.Windows.Forms.TextBox
        Me.txtBaseMain = New System.Windows.Forms.TextBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.txtBaseStirPitch = New System.Windows.Forms.TextBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.txtBaseStirMaterial = New System.Windows.Forms.TextBox
        Me.txtBaseStir = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.grpAnchor = New System.Windows.Forms.GroupBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtDepthGrout = New System.Windows.Forms.TextBox
        Me.txtValueF_mm = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.txtCoverConcrete = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.PicMainBeamStalap = New System.Windows.Forms.PictureBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.btnBaseInfo = New System.Windows.Forms.Button
        Me.tpgColumnGraph = New System.Windows.Forms.TabPage
        Me.spc_BelowTab2 = New System.Windows.Forms.SplitContainer
        Me.lblBUS5Strength = New System.Windows.Forms.Label
        Me.Label120 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label119 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.lblStressInfo = New System.Windows.Forms.Label
        Me.chkCalcFinalSupport = New System.Windows.Forms.CheckBox
        Me.chkSymmetriy = New System.Windows.Forms.CheckBox
        Me.chkCalcShortSupport = New System.Windows.Forms.CheckBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.dgvCalreLinGraphList = New System.Windows.Forms.DataGridView
        Me.txtUltimate = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.pnlShortKColor = New System.Windows.Forms.Panel
        Me.chkPillarLine = New System.Windows.Forms.CheckBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.btnCalreLinRecalc = New System.Windows.Forms.Button
        Me.pnlUltimateKColor = New System.Windows.Forms.Panel
        Me.picCalreLinGraph = New System.Windows.Forms.PictureBox
        Me.btnCalreLinHome = New System.Windows.Forms.Button
        Me.btnCalreLinZoomOut = New System.Windows.Forms.Button
        Me.btnCalreLinZoomIn = New System.Windows.Forms.Button
        Me.rdoDirectX = New System.Windows.Forms.RadioButton
        Me.Label50 = New System.Windows.Forms.Label
        Me.rdoDirectY = New System.Windows.Forms.RadioButton
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label118 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.picMark = New System.Windows.Forms.PictureBox
        Me.Lebel48 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.shpShortGraphColor = New System.Windows.Forms.Panel
        Me.shpLongGraphColor = New System.Windows.Forms.Panel
        Me.shpUltimateGraphColor = New System.Windows.Forms.Panel
        Me.Label33 = New System.Windows.Forms.Label
        Me.tpgAnchor = New System.Windows.Forms.TabPage
        Me.Label37 = New System.Windows.Forms.Label
        Me.btnShowSendanExpAnc = New System.Windows.Forms.Button
        Me.btnShowCalcFlow = New System.Windows.Forms.Button
        Me.Label46 = New System.Windows.Forms.Label
        Me.dgvAnchorGraphList = New System.Windows.Forms.DataGridView
        Me.Label117 = New System.Windows.Forms.Label
        Me.Label116 = New System.Windows.Forms.Label
        Me.Label115 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label112 = New System.Windows.Forms.Label
        Me.Label111 = New System.Windows.Forms.Label
        Me.txtStirPower = New System.Windows.Forms.TextBox
        Me.txtResultStress = New System.Windows.Forms.TextBox
        Me.txtJudge = New System.Windows.Forms.TextBox
        Me.txtStirValidAllNum = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.txtStirNum = New System.Windows.Forms.TextBox
        Me.txtStirIsolateNum = New System.Windows.Forms.TextBox
        Me.lblHookLoc = New System.Windows.Forms.Label
        Me.txtHookNum_Anc = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.lblStressCorT = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtAnchorStress = New System.Windows.Forms.TextBox
        Me.txtStressSum = New System.Windows.Forms.TextBox
        Me.txtStirCornerNum = New System.Windows.Forms.TextBox
        Me.txtStirSideNum = New System.Windows.Forms.TextBox
        Me.txtStirMidNum = New System.Windows.Forms.TextBox
        Me.txtStirShape = New System.Windows.Forms.TextBox
        Me.txtStirValidSetNum = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoFinal = New System.Windows.Forms.RadioButton
        Me.rdoShort = New System.Windows.Forms.RadioButton
        Me.Label110 = New System.Windows.Forms.Label
        Me.dgvCalcReinStress = New System.Windows.Forms.DataGridView
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label104 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.Label106 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label107 = New System.Windows.Forms.Label
        Me.Label108 = New System.Windows.Forms.Label
        Me.picAnchor02 = New System.Windows.Forms.PictureBox
        Me.picAnchor01 = New System.Windows.Forms.PictureBox
        Me.tpgPillarGraph = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.btnShowMageExpRc = New System.Windows.Forms.Button
        Me.btnShowSendanExpRc = New System.Windows.Forms.Button
        Me.Label43 = New System.Windows.Forms.Label
        Me.dgvPillarGraphList = New System.Windows.Forms.DataGridView
        Me.Label127 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label128 = New System.Windows.Forms.Label
        Me.btnPillarRecalc = New System.Windows.Forms.Button
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.picPillarGraph = New System.Windows.Forms.PictureBox
        Me.btnPillarHome = New System.Windows.Forms.Button
        Me.btnPillarZoomOut = New System.Windows.Forms.Button
        Me.btnPillarZoomIn = New System.Windows.Forms.Button
        Me.rdoPillarDirectX = New System.Windows.Forms.RadioButton
        Me.Label129 = New System.Windows.Forms.Label
        Me.rdoPillarDirectY = New System.Windows.Forms.RadioButton
        Me.Label130 = New System.Windows.Forms.Label
        Me.Label131 = New System.Windows.Forms.Label
        Me.Label132 = New System.Windows.Forms.Label
        Me.Label133 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label134 = New System.Windows.Forms.Label
        Me.Label135 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Label136 = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.spcFull.Panel1.SuspendLayout()
        Me.spcFull.Panel2.SuspendLayout()
        Me.spcFull.SuspendLayout()
        Me.AbovePanel.SuspendLayout()
        CType(Me.dgvColumnList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgColumnInfo.SuspendLayout()
        Me.spc_BelowTab1L.Panel1.SuspendLayout()
        Me.spc_BelowTab1L.Panel2.SuspendLayout()
        Me.spc_BelowTab1L.SuspendLayout()
        CType(Me.picCalreLinModel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spc_BelowTab1R.Panel1.SuspendLayout()
        Me.spc_BelowTab1R.Panel2.SuspendLayout()
        Me.spc_BelowTab1R.SuspendLayout()
        CType(Me.picHoopName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPillarPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRCPillar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNCSlab.SuspendLayout()
        Me.grpBase.SuspendLayout()
        CType(Me.picBaseStirNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAnchor.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PicMainBeamStalap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgColumnGraph.SuspendLayout()
        Me.spc_BelowTab2.Panel1.SuspendLayout()
        Me.spc_BelowTab2.Panel2.SuspendLayout()
        Me.spc_BelowTab2.SuspendLayout()
        CType(Me.dgvCalreLinGraphList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCalreLinGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMark, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgAnchor.SuspendLayout()
        CType(Me.dgvAnchorGraphList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvCalcReinStress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAnchor02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAnchor01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgPillarGraph.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvPillarGraphList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPillarGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1066, 26)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileImport, Me.mnuFileImportStress, Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFilePrint, Me.ToolStripSeparator1, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(85, 22)
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileNew.Text = "新規作成(&N)"
        '
        'mnuFileImport
        '
        Me.mnuFileImport.Name = "mnuFileImport"
        Me.mnuFileImport.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileImport.Text = "インポート(&I)"
        '
        'mnuFileImportStress
        '
        Me.mnuFileImportStress.Name = "mnuFileImportStress"
        Me.mnuFileImportStress.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileImportStress.Text = "インポート-応力のみ(&R)"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileOpen.Text = "開く(&O)"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileSave.Text = "保存(&S)"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Size = New System.Drawing.Size(207, 22)
        Me.mnuFilePrint.Text = "印刷(&P)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(204, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(207, 22)
        Me.mnuFileExit.Text = "終了(&X)"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewDispKeyPlan, Me.mnuViewKigouList})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(62, 22)
        Me.mnuView.Text = "表示(&V)"
        '
        'mnuViewDispKeyPlan
        '
        Me.mnuViewDispKeyPlan.Name = "mnuViewDispKeyPlan"
        Me.mnuViewDispKeyPlan.Size = New System.Drawing.Size(178, 22)
        Me.mnuViewDispKeyPlan.Text = "キープラン表示(&K)"
        '
        'mnuViewKigouList
        '
        Me.mnuViewKigouList.Name = "mnuViewKigouList"
        Me.mnuViewKigouList.Size = New System.Drawing.Size(178, 22)
        Me.mnuViewKigouList.Text = "通り記号リスト(&L)"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 690)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1066, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'spcFull
        '
        Me.spcFull.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spcFull.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcFull.Location = New System.Drawing.Point(0, 26)
        Me.spcFull.Name = "spcFull"
        Me.spcFull.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcFull.Panel1
        '
        Me.spcFull.Panel1.Controls.Add(Me.Button1)
        Me.spcFull.Panel1.Controls.Add(Me.btnEnvironment)
        Me.spcFull.Panel1.Controls.Add(Me.txtGammaValueX)
        Me.spcFull.Panel1.Controls.Add(Me.txtGammaValueY)
        Me.spcFull.Panel1.Controls.Add(Me.Label2)
        Me.spcFull.Panel1.Controls.Add(Me.Label62)
        Me.spcFull.Panel1.Controls.Add(Me.AbovePanel)
        Me.spcFull.Panel1.Controls.Add(Me.txtFcValue)
        Me.spcFull.Panel1.Controls.Add(Me.txtShortLoad)
        Me.spcFull.Panel1.Controls.Add(Me.Label1)
        Me.spcFull.Panel1.Controls.Add(Me.Label39)
        Me.spcFull.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'spcFull.Panel2
        '
        Me.spcFull.Panel2.Controls.Add(Me.TabControl1)
        Me.spcFull.Size = New System.Drawing.Size(1066, 664)
        Me.spcFull.SplitterDistance = 223
        Me.spcFull.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(202, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(42, 30)
        Me.Button1.TabIndex = 79
        Me.Button1.TabStop = False
        Me.Button1.Text = "てすと"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btnEnvironment
        '
        Me.btnEnvironment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEnvironment.Location = New System.Drawing.Point(854, 2)
        Me.btnEnvironment.Name = "btnEnvironment"
        Me.btnEnvironment.Size = New System.Drawing.Size(47, 33)
        Me.btnEnvironment.TabIndex = 36
        Me.btnEnvironment.Text = "共通"
        Me.btnEnvironment.UseVisualStyleBackColor = True
        '
        'txtGammaValueX
        '
        Me.txtGammaValueX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGammaValueX.BackColor = System.Drawing.SystemColors.Control
        Me.txtGammaValueX.Location = New System.Drawing.Point(953, 0)
        Me.txtGammaValueX.Name = "txtGammaValueX"
        Me.txtGammaValueX.ReadOnly = True
        Me.txtGammaValueX.Size = New System.Drawing.Size(43, 19)
        Me.txtGammaValueX.TabIndex = 27
        '
        'txtGammaValueY
        '
        Me.txtGammaValueY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGammaValueY.BackColor = System.Drawing.SystemColors.Control
        Me.txtGammaValueY.Location = New System.Drawing.Point(1016, 0)
        Me.txtGammaValueY.Name = "txtGammaValueY"
        Me.txtGammaValueY.ReadOnly = True
        Me.txtGammaValueY.Size = New System.Drawing.Size(43, 19)
        Me.txtGammaValueY.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1002, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 12)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = "y:"
        '
        'Label62
        '
        Me.Label62.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(907, 4)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(41, 12)
        Me.Label62.TabIndex = 78
        Me.Label62.Text = "γ値 x:"
        '
        'AbovePanel
        '
        Me.AbovePanel.Controls.Add(Me.cmbColumnGroup)
        Me.AbovePanel.Controls.Add(Me.cmbColumnLoc)
        Me.AbovePanel.Controls.Add(Me.txtColumnInfo)
        Me.AbovePanel.Controls.Add(Me.dgvColumnList)
        Me.AbovePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AbovePanel.Location = New System.Drawing.Point(0, 39)
        Me.AbovePanel.Name = "AbovePanel"
        Me.AbovePanel.Size = New System.Drawing.Size(1062, 180)
        Me.AbovePanel.TabIndex = 1
        '
        'cmbColumnGroup
        '
        Me.cmbColumnGroup.FormattingEnabled = True
        Me.cmbColumnGroup.Location = New System.Drawing.Point(510, 94)
        Me.cmbColumnGroup.Name = "cmbColumnGroup"
        Me.cmbColumnGroup.Size = New System.Drawing.Size(131, 20)
        Me.cmbColumnGroup.TabIndex = 83
        '
        'cmbColumnLoc
        '
        Me.cmbColumnLoc.FormattingEnabled = True
        Me.cmbColumnLoc.Location = New System.Drawing.Point(326, 94)
        Me.cmbColumnLoc.Name = "cmbColumnLoc"
        Me.cmbColumnLoc.Size = New System.Drawing.Size(121, 20)
        Me.cmbColumnLoc.TabIndex = 82
        '
        'txtColumnInfo
        '
        Me.txtColumnInfo.Location = New System.Drawing.Point(168, 95)
        Me.txtColumnInfo.Name = "txtColumnInfo"
        Me.txtColumnInfo.Size = New System.Drawing.Size(100, 19)
        Me.txtColumnInfo.TabIndex = 81
        '
        'dgvColumnList
        '
        Me.dgvColumnList.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvColumnList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvColumnList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvColumnList.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvColumnList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvColumnList.Location = New System.Drawing.Point(0, 0)
        Me.dgvColumnList.MultiSelect = False
        Me.dgvColumnList.Name = "dgvColumnList"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvColumnList.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvColumnList.RowTemplate.Height = 21
        Me.dgvColumnList.RowTemplate.ReadOnly = True
        Me.dgvColumnList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvColumnList.Size = New System.Drawing.Size(1062, 180)
        Me.dgvColumnList.TabIndex = 80
        '
        'txtFcValue
        '
        Me.txtFcValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFcValue.BackColor = System.Drawing.SystemColors.Control
        Me.txtFcValue.Location = New System.Drawing.Point(1016, 20)
        Me.txtFcValue.Name = "txtFcValue"
        Me.txtFcValue.ReadOnly = True
        Me.txtFcValue.Size = New System.Drawing.Size(43, 19)
        Me.txtFcValue.TabIndex = 74
        '
        'txtShortLoad
        '
        Me.txtShortLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShortLoad.BackColor = System.Drawing.SystemColors.Control
        Me.txtShortLoad.Location = New System.Drawing.Point(791, 20)
        Me.txtShortLoad.Name = "txtShortLoad"
        Me.txtShortLoad.ReadOnly = True
        Me.txtShortLoad.Size = New System.Drawing.Size(50, 19)
        Me.txtShortLoad.TabIndex = 74
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(907, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 12)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "ｺﾝｸﾘｰﾄ強度(N/㎟)："
        '
        'Label39
        '
        Me.Label39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(789, 5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 12)
        Me.Label39.TabIndex = 73
        Me.Label39.Text = "荷重条件"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbImport, Me.tsbOpen, Me.tsbSave, Me.tsbPrint, Me.tsbExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1062, 39)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbImport
        '
        Me.tsbImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImport.Image = CType(resources.GetObject("tsbImport.Image"), System.Drawing.Image)
        Me.tsbImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImport.Name = "tsbImport"
        Me.tsbImport.Size = New System.Drawing.Size(36, 36)
        Me.tsbImport.Text = "インポート"
        '
        'tsbOpen
        '
        Me.tsbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOpen.Image = CType(resources.GetObject("tsbOpen.Image"), System.Drawing.Image)
        Me.tsbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOpen.Name = "tsbOpen"
        Me.tsbOpen.Size = New System.Drawing.Size(36, 36)
        Me.tsbOpen.Text = "開く"
        '
        'tsbSave
        '
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(36, 36)
        Me.tsbSave.Text = "保存"
        '
        'tsbPrint
        '
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrint.Image = CType(resources.GetObject("tsbPrint.Image"), System.Drawing.Image)
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(36, 36)
        Me.tsbPrint.Text = "印刷"
        '
        'tsbExit
        '
        Me.tsbExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExit.Image = CType(resources.GetObject("tsbExit.Image"), System.Drawing.Image)
        Me.tsbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.Size = New System.Drawing.Size(36, 36)
        Me.tsbExit.Text = "ToolStripButton6"
        Me.tsbExit.ToolTipText = "終了します"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpgColumnInfo)
        Me.TabControl1.Controls.Add(Me.tpgColumnGraph)
        Me.TabControl1.Controls.Add(Me.tpgAnchor)
        Me.TabControl1.Controls.Add(Me.tpgPillarGraph)
        Me.TabControl1.Location = New System.Drawing.Point(0, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1059, 432)
        Me.TabControl1.TabIndex = 0
        '
        'tpgColumnInfo
        '
        Me.tpgColumnInfo.Controls.Add(Me.spc_BelowTab1L)
        Me.tpgColumnInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgColumnInfo.Name = "tpgColumnInfo"
        Me.tpgColumnInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgColumnInfo.Size = New System.Drawing.Size(1051, 406)
        Me.tpgColumnInfo.TabIndex = 0
        Me.tpgColumnInfo.Text = "柱脚部・柱型部情報"
        Me.tpgColumnInfo.UseVisualStyleBackColor = True
        '
        'spc_BelowTab1L
        '
        Me.spc_BelowTab1L.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spc_BelowTab1L.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spc_BelowTab1L.Location = New System.Drawing.Point(3, 3)
        Me.spc_BelowTab1L.Name = "spc_BelowTab1L"
        '
        'spc_BelowTab1L.Panel1
        '
        Me.spc_BelowTab1L.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.btnLicence)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.btnDump)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.txtPillarMaterial)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.lblTu)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.lblTy)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.txtTuValue)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.txtTyValue)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label19)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label18)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label17)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.txtd2Value)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.txtd1Value)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.txtDValue)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label16)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label15)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label14)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label13)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label12)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.picCalreLinModel)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.txtCalreLinModel)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.txtPillarModel)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label5)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label41)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.Label4)
        Me.spc_BelowTab1L.Panel1.Controls.Add(Me.btnCalreLin)
        '
        'spc_BelowTab1L.Panel2
        '
        Me.spc_BelowTab1L.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.spc_BelowTab1L.Panel2.Controls.Add(Me.spc_BelowTab1R)
        Me.spc_BelowTab1L.Size = New System.Drawing.Size(1045, 400)
        Me.spc_BelowTab1L.SplitterDistance = 338
        Me.spc_BelowTab1L.TabIndex = 0
        '
        'btnLicence
        '
        Me.btnLicence.Location = New System.Drawing.Point(83, 328)
        Me.btnLicence.Name = "btnLicence"
        Me.btnLicence.Size = New System.Drawing.Size(203, 30)
        Me.btnLicence.TabIndex = 44
        Me.btnLicence.Text = "VerUpライセンス発行する時だけ使用"
        Me.btnLicence.UseVisualStyleBackColor = True
        Me.btnLicence.Visible = False
        '
        'btnDump
        '
        Me.btnDump.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDump.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.btnDump.Location = New System.Drawing.Point(11, 345)
        Me.btnDump.Name = "btnDump"
        Me.btnDump.Size = New System.Drawing.Size(48, 23)
        Me.btnDump.TabIndex = 30
        Me.btnDump.Text = "dump"
        Me.btnDump.UseVisualStyleBackColor = False
        Me.btnDump.Visible = False
        '
        'txtPillarMaterial
        '
        Me.txtPillarMaterial.BackColor = System.Drawing.SystemColors.Control
        Me.txtPillarMaterial.Location = New System.Drawing.Point(83, 51)
        Me.txtPillarMaterial.Name = "txtPillarMaterial"
        Me.txtPillarMaterial.ReadOnly = True
        Me.txtPillarMaterial.Size = New System.Drawing.Size(160, 19)
        Me.txtPillarMaterial.TabIndex = 25
        '
        'lblTu
        '
        Me.lblTu.AutoSize = True
        Me.lblTu.Location = New System.Drawing.Point(234, 265)
        Me.lblTu.Name = "lblTu"
        Me.lblTu.Size = New System.Drawing.Size(19, 12)
        Me.lblTu.TabIndex = 42
        Me.lblTu.Text = "kN"
        '
        'lblTy
        '
        Me.lblTy.AutoSize = True
        Me.lblTy.Location = New System.Drawing.Point(233, 245)
        Me.lblTy.Name = "lblTy"
        Me.lblTy.Size = New System.Drawing.Size(19, 12)
        Me.lblTy.TabIndex = 41
        Me.lblTy.Text = "kN"
        '
        'txtTuValue
        '
        Me.txtTuValue.Location = New System.Drawing.Point(160, 261)
        Me.txtTuValue.Name = "txtTuValue"
        Me.txtTuValue.ReadOnly = True
        Me.txtTuValue.Size = New System.Drawing.Size(68, 19)
        Me.txtTuValue.TabIndex = 40
        '
        'txtTyValue
        '
        Me.txtTyValue.Location = New System.Drawing.Point(160, 239)
        Me.txtTyValue.Name = "txtTyValue"
        Me.txtTyValue.ReadOnly = True
        Me.txtTyValue.Size = New System.Drawing.Size(68, 19)
        Me.txtTyValue.TabIndex = 39
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(102, 285)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(23, 12)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "mm"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(102, 263)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(23, 12)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "mm"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(102, 241)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(23, 12)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "mm"
        '
        'txtd2Value
        '
        Me.txtd2Value.Location = New System.Drawing.Point(33, 282)
        Me.txtd2Value.Name = "txtd2Value"
        Me.txtd2Value.ReadOnly = True
        Me.txtd2Value.Size = New System.Drawing.Size(63, 19)
        Me.txtd2Value.TabIndex = 35
        '
        'txtd1Value
        '
        Me.txtd1Value.Location = New System.Drawing.Point(33, 260)
        Me.txtd1Value.Name = "txtd1Value"
        Me.txtd1Value.ReadOnly = True
        Me.txtd1Value.Size = New System.Drawing.Size(63, 19)
        Me.txtd1Value.TabIndex = 34
        '
        'txtDValue
        '
        Me.txtDValue.Location = New System.Drawing.Point(33, 238)
        Me.txtDValue.Name = "txtDValue"
        Me.txtDValue.ReadOnly = True
        Me.txtDValue.Size = New System.Drawing.Size(63, 19)
        Me.txtDValue.TabIndex = 33
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(134, 263)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 12)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "Tu:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(134, 242)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 12)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Ty:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 285)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(19, 12)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "d2:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 263)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(19, 12)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "d1:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 242)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(15, 12)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "D:"
        '
        'picCalreLinModel
        '
        Me.picCalreLinModel.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.picCalreLinModel.BackColor = System.Drawing.Color.White
        Me.picCalreLinModel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCalreLinModel.InitialImage = Nothing
        Me.picCalreLinModel.Location = New System.Drawing.Point(84, 104)
        Me.picCalreLinModel.Name = "picCalreLinModel"
        Me.picCalreLinModel.Size = New System.Drawing.Size(120, 120)
        Me.picCalreLinModel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picCalreLinModel.TabIndex = 27
        Me.picCalreLinModel.TabStop = False
        '
        'txtCalreLinModel
        '
        Me.txtCalreLinModel.Location = New System.Drawing.Point(83, 75)
        Me.txtCalreLinModel.Name = "txtCalreLinModel"
        Me.txtCalreLinModel.ReadOnly = True
        Me.txtCalreLinModel.Size = New System.Drawing.Size(96, 19)
        Me.txtCalreLinModel.TabIndex = 26
        '
        'txtPillarModel
        '
        Me.txtPillarModel.Location = New System.Drawing.Point(83, 28)
        Me.txtPillarModel.Name = "txtPillarModel"
        Me.txtPillarModel.ReadOnly = True
        Me.txtPillarModel.Size = New System.Drawing.Size(160, 19)
        Me.txtPillarModel.TabIndex = 24
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 12)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "NCベース型式"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(6, 55)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(29, 12)
        Me.Label41.TabIndex = 23
        Me.Label41.Text = "材質"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "鋼管記号"
        '
        'btnCalreLin
        '
        Me.btnCalreLin.Location = New System.Drawing.Point(3, 4)
        Me.btnCalreLin.Name = "btnCalreLin"
        Me.btnCalreLin.Size = New System.Drawing.Size(191, 21)
        Me.btnCalreLin.TabIndex = 22
        Me.btnCalreLin.Text = "柱脚部情報"
        Me.btnCalreLin.UseVisualStyleBackColor = True
        '
        'spc_BelowTab1R
        '
        Me.spc_BelowTab1R.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spc_BelowTab1R.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spc_BelowTab1R.Location = New System.Drawing.Point(0, 0)
        Me.spc_BelowTab1R.Name = "spc_BelowTab1R"
        '
        'spc_BelowTab1R.Panel1
        '
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.lblTekkinhi2)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.lblTekkinhi)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtTekkinhi)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label77)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.picHoopName)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtColumnLoc)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label72)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtHookNumAll)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label32)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.btnDumpColumn)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.btnRedrawPillar)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtHookNum)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label61)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtPw)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.picPillarPlan)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label10)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.picRCPillar)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtHoopName)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtReinMainName)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtPillarSize)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label8)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label7)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label6)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.btnPillar)
        '
        'spc_BelowTab1R.Panel2
        '
        Me.spc_BelowTab1R.Panel2.Controls.Add(Me.grpNCSlab)
        Me.spc_BelowTab1R.Panel2.Controls.Add(Me.grpBase)
        Me.spc_BelowTab1R.Panel2.Controls.Add(Me.grpAnchor)
        Me.spc_BelowTab1R.Panel2.Controls.Add(Me.Panel4)
        Me.spc_BelowTab1R.Panel2.Controls.Add(Me.btnBaseInfo)
        Me.spc_BelowTab1R.Size = New System.Drawing.Size(703, 400)
        Me.spc_BelowTab1R.SplitterDistance = 367
        Me.spc_BelowTab1R.TabIndex = 0
        '
        'lblTekkinhi2
        '
        Me.lblTekkinhi2.AutoSize = True
        Me.lblTekkinhi2.Location = New System.Drawing.Point(261, 56)
        Me.lblTekkinhi2.Name = "lblTekkinhi2"
        Me.lblTekkinhi2.Size = New System.Drawing.Size(11, 12)
        Me.lblTekkinhi2.TabIndex = 152
        Me.lblTekkinhi2.Text = "%"
        '
        'lblTekkinhi
        '
        Me.lblTekkinhi.AutoSize = True
        Me.lblTekkinhi.Location = New System.Drawing.Point(173, 55)
        Me.lblTekkinhi.Name = "lblTekkinhi"
        Me.lblTekkinhi.Size = New System.Drawing.Size(41, 12)
        Me.lblTekkinhi.TabIndex = 153
        Me.lblTekkinhi.Text = "鉄筋比"
        '
        'txtTekkinhi
        '
        Me.txtTekkinhi.Location = New System.Drawing.Point(220, 52)
        Me.txtTekkinhi.Name = "txtTekkinhi"
        Me.txtTekkinhi.ReadOnly = True
        Me.txtTekkinhi.Size = New System.Drawing.Size(33, 19)
        Me.txtTekkinhi.TabIndex = 151
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(79, 104)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(11, 12)
        Me.Label77.TabIndex = 147
        Me.Label77.Text = "-"
        '
        'picHoopName
        '
        Me.picHoopName.Location = New System.Drawing.Point(66, 104)
        Me.picHoopName.Name = "picHoopName"
        Me.picHoopName.Size = New System.Drawing.Size(12, 12)
        Me.picHoopName.TabIndex = 87
        Me.picHoopName.TabStop = False
        '
        'txtColumnLoc
        '
        Me.txtColumnLoc.Location = New System.Drawing.Point(65, 26)
        Me.txtColumnLoc.Name = "txtColumnLoc"
        Me.txtColumnLoc.ReadOnly = True
        Me.txtColumnLoc.Size = New System.Drawing.Size(96, 19)
        Me.txtColumnLoc.TabIndex = 12
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(4, 28)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(41, 12)
        Me.Label72.TabIndex = 85
        Me.Label72.Text = "柱位置"
        '
        'txtHookNumAll
        '
        Me.txtHookNumAll.Location = New System.Drawing.Point(144, 335)
        Me.txtHookNumAll.Name = "txtHookNumAll"
        Me.txtHookNumAll.ReadOnly = True
        Me.txtHookNumAll.Size = New System.Drawing.Size(42, 19)
        Me.txtHookNumAll.TabIndex = 17
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(77, 340)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(29, 12)
        Me.Label32.TabIndex = 83
        Me.Label32.Text = "合計"
        '
        'btnDumpColumn
        '
        Me.btnDumpColumn.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.btnDumpColumn.Location = New System.Drawing.Point(203, 347)
        Me.btnDumpColumn.Name = "btnDumpColumn"
        Me.btnDumpColumn.Size = New System.Drawing.Size(53, 23)
        Me.btnDumpColumn.TabIndex = 81
        Me.btnDumpColumn.Text = "Dump"
        Me.btnDumpColumn.UseVisualStyleBackColor = False
        Me.btnDumpColumn.Visible = False
        '
        'btnRedrawPillar
        '
        Me.btnRedrawPillar.Location = New System.Drawing.Point(205, 303)
        Me.btnRedrawPillar.Name = "btnRedrawPillar"
        Me.btnRedrawPillar.Size = New System.Drawing.Size(51, 26)
        Me.btnRedrawPillar.TabIndex = 79
        Me.btnRedrawPillar.Text = "再描画"
        Me.btnRedrawPillar.UseVisualStyleBackColor = True
        Me.btnRedrawPillar.Visible = False
        '
        'txtHookNum
        '
        Me.txtHookNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtHookNum.Location = New System.Drawing.Point(144, 310)
        Me.txtHookNum.Name = "txtHookNum"
        Me.txtHookNum.ReadOnly = True
        Me.txtHookNum.Size = New System.Drawing.Size(43, 19)
        Me.txtHookNum.TabIndex = 16
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(14, 319)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(111, 12)
        Me.Label61.TabIndex = 75
        Me.Label61.Text = "フック本数(一辺あたり)"
        '
        'txtPw
        '
        Me.txtPw.Location = New System.Drawing.Point(231, 143)
        Me.txtPw.Multiline = True
        Me.txtPw.Name = "txtPw"
        Me.txtPw.Size = New System.Drawing.Size(85, 36)
        Me.txtPw.TabIndex = 59
        Me.txtPw.Visible = False
        '
        'picPillarPlan
        '
        Me.picPillarPlan.BackColor = System.Drawing.Color.White
        Me.picPillarPlan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPillarPlan.Location = New System.Drawing.Point(66, 142)
        Me.picPillarPlan.Name = "picPillarPlan"
        Me.picPillarPlan.Size = New System.Drawing.Size(150, 142)
        Me.picPillarPlan.TabIndex = 62
        Me.picPillarPlan.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(129, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 12)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "mm"
        '
        'picRCPillar
        '
        Me.picRCPillar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picRCPillar.InitialImage = Nothing
        Me.picRCPillar.Location = New System.Drawing.Point(246, 79)
        Me.picRCPillar.Name = "picRCPillar"
        Me.picRCPillar.Size = New System.Drawing.Size(115, 122)
        Me.picRCPillar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRCPillar.TabIndex = 16
        Me.picRCPillar.TabStop = False
        '
        'txtHoopName
        '
        Me.txtHoopName.Location = New System.Drawing.Point(90, 101)
        Me.txtHoopName.Name = "txtHoopName"
        Me.txtHoopName.ReadOnly = True
        Me.txtHoopName.Size = New System.Drawing.Size(126, 19)
        Me.txtHoopName.TabIndex = 15
        '
        'txtReinMainName
        '
        Me.txtReinMainName.Location = New System.Drawing.Point(65, 76)
        Me.txtReinMainName.Name = "txtReinMainName"
        Me.txtReinMainName.ReadOnly = True
        Me.txtReinMainName.Size = New System.Drawing.Size(151, 19)
        Me.txtReinMainName.TabIndex = 14
        '
        'txtPillarSize
        '
        Me.txtPillarSize.Location = New System.Drawing.Point(65, 51)
        Me.txtPillarSize.Name = "txtPillarSize"
        Me.txtPillarSize.ReadOnly = True
        Me.txtPillarSize.Size = New System.Drawing.Size(60, 19)
        Me.txtPillarSize.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 12)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "フープ筋"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 79)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "立上筋"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Dc"
        '
        'btnPillar
        '
        Me.btnPillar.Location = New System.Drawing.Point(4, 3)
        Me.btnPillar.Name = "btnPillar"
        Me.btnPillar.Size = New System.Drawing.Size(189, 21)
        Me.btnPillar.TabIndex = 9
        Me.btnPillar.Text = "柱型部情報"
        Me.btnPillar.UseVisualStyleBackColor = True
        '
        'grpNCSlab
        '
        Me.grpNCSlab.Controls.Add(Me.txtCalreLinTm1)
        Me.grpNCSlab.Controls.Add(Me.txtCalreLinT)
        Me.grpNCSlab.Controls.Add(Me.lbltm1)
        Me.grpNCSlab.Controls.Add(Me.Label29)
        Me.grpNCSlab.Location = New System.Drawing.Point(15, 311)
        Me.grpNCSlab.Name = "grpNCSlab"
        Me.grpNCSlab.Size = New System.Drawing.Size(85, 61)
        Me.grpNCSlab.TabIndex = 151
        Me.grpNCSlab.TabStop = False
        Me.grpNCSlab.Visible = False
        '
        'txtCalreLinTm1
        '
        Me.txtCalreLinTm1.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.txtCalreLinTm1.Location = New System.Drawing.Point(39, 40)
        Me.txtCalreLinTm1.Name = "txtCalreLinTm1"
        Me.txtCalreLinTm1.Size = New System.Drawing.Size(35, 19)
        Me.txtCalreLinTm1.TabIndex = 153
        '
        'txtCalreLinT
        '
        Me.txtCalreLinT.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.txtCalreLinT.Location = New System.Drawing.Point(39, 18)
        Me.txtCalreLinT.Name = "txtCalreLinT"
        Me.txtCalreLinT.Size = New System.Drawing.Size(35, 19)
        Me.txtCalreLinT.TabIndex = 154
        '
        'lbltm1
        '
        Me.lbltm1.AutoSize = True
        Me.lbltm1.Location = New System.Drawing.Point(16, 40)
        Me.lbltm1.Name = "lbltm1"
        Me.lbltm1.Size = New System.Drawing.Size(21, 12)
        Me.lbltm1.TabIndex = 152
        Me.lbltm1.Text = "tml"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(16, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(9, 12)
        Me.Label29.TabIndex = 151
        Me.Label29.Text = "t"
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.Label85)
        Me.grpBase.Controls.Add(Me.Label30)
        Me.grpBase.Controls.Add(Me.Label86)
        Me.grpBase.Controls.Add(Me.picBaseStirNum)
        Me.grpBase.Controls.Add(Me.Label87)
        Me.grpBase.Controls.Add(Me.txtBaseMainMaterial)
        Me.grpBase.Controls.Add(Me.Label84)
        Me.grpBase.Controls.Add(Me.txtBaseMainNum)
        Me.grpBase.Controls.Add(Me.txtBaseMain)
        Me.grpBase.Controls.Add(Me.Label82)
        Me.grpBase.Controls.Add(Me.Label80)
        Me.grpBase.Controls.Add(Me.Label78)
        Me.grpBase.Controls.Add(Me.Label83)
        Me.grpBase.Controls.Add(Me.txtBaseStirPitch)
        Me.grpBase.Controls.Add(Me.Label79)
        Me.grpBase.Controls.Add(Me.txtBaseStirMaterial)
        Me.grpBase.Controls.Add(Me.txtBaseStir)
        Me.grpBase.Controls.Add(Me.Label81)
        Me.grpBase.Location = New System.Drawing.Point(14, 30)
        Me.grpBase.Name = "grpBase"
        Me.grpBase.Size = New System.Drawing.Size(276, 170)
        Me.grpBase.TabIndex = 147
        Me.grpBase.TabStop = False
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(6, 100)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(65, 12)
        Me.Label85.TabIndex = 136
        Me.Label85.Text = "基礎梁主筋"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(182, 15)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(11, 12)
        Me.Label30.TabIndex = 146
        Me.Label30.Text = "-"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(106, 100)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(29, 12)
        Me.Label86.TabIndex = 137
        Me.Label86.Text = "呼径"
        '
        'picBaseStirNum
        '
        Me.picBaseStirNum.Location = New System.Drawing.Point(170, 16)
        Me.picBaseStirNum.Name = "picBaseStirNum"
        Me.picBaseStirNum.Size = New System.Drawing.Size(12, 12)
        Me.picBaseStirNum.TabIndex = 145
        Me.picBaseStirNum.TabStop = False
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(6, 16)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(80, 35)
        Me.Label87.TabIndex = 120
        Me.Label87.Text = "基礎梁ｽﾀﾗｯﾌﾟ形状の補強筋"
        '
        'txtBaseMainMaterial
        '
        Me.txtBaseMainMaterial.ForeColor = System.Drawing.Color.Black
        Me.txtBaseMainMaterial.Location = New System.Drawing.Point(173, 118)
        Me.txtBaseMainMaterial.Name = "txtBaseMainMaterial"
        Me.txtBaseMainMaterial.ReadOnly = True
        Me.txtBaseMainMaterial.Size = New System.Drawing.Size(60, 19)
        Me.txtBaseMainMaterial.TabIndex = 143
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(105, 16)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(29, 12)
        Me.Label84.TabIndex = 119
        Me.Label84.Text = "呼径"
        '
        'txtBaseMainNum
        '
        Me.txtBaseMainNum.ForeColor = System.Drawing.Color.Black
        Me.txtBaseMainNum.Location = New System.Drawing.Point(173, 141)
        Me.txtBaseMainNum.Name = "txtBaseMainNum"
        Me.txtBaseMainNum.ReadOnly = True
        Me.txtBaseMainNum.Size = New System.Drawing.Size(60, 19)
        Me.txtBaseMainNum.TabIndex = 144
        Me.txtBaseMainNum.Visible = False
        '
        'txtBaseMain
        '
        Me.txtBaseMain.Location = New System.Drawing.Point(173, 93)
        Me.txtBaseMain.Name = "txtBaseMain"
        Me.txtBaseMain.ReadOnly = True
        Me.txtBaseMain.Size = New System.Drawing.Size(60, 19)
        Me.txtBaseMain.TabIndex = 142
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(105, 39)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(29, 12)
        Me.Label82.TabIndex = 124
        Me.Label82.Text = "材質"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(105, 62)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(30, 12)
        Me.Label80.TabIndex = 124
        Me.Label80.Text = "ピッチ"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Location = New System.Drawing.Point(247, 148)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(17, 12)
        Me.Label78.TabIndex = 141
        Me.Label78.Text = "本"
        Me.Label78.Visible = False
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.Location = New System.Drawing.Point(105, 121)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(29, 12)
        Me.Label83.TabIndex = 140
        Me.Label83.Text = "材質"
        '
        'txtBaseStirPitch
        '
        Me.txtBaseStirPitch.BackColor = System.Drawing.SystemColors.Control
        Me.txtBaseStirPitch.Location = New System.Drawing.Point(173, 61)
        Me.txtBaseStirPitch.Name = "txtBaseStirPitch"
        Me.txtBaseStirPitch.ReadOnly = True
        Me.txtBaseStirPitch.Size = New System.Drawing.Size(60, 19)
        Me.txtBaseStirPitch.TabIndex = 138
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(247, 62)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(23, 12)
        Me.Label79.TabIndex = 127
        Me.Label79.Text = "mm"
        '
        'txtBaseStirMaterial
        '
        Me.txtBaseStirMaterial.BackColor = System.Drawing.SystemColors.Control
        Me.txtBaseStirMaterial.Location = New System.Drawing.Point(173, 36)
        Me.txtBaseStirMaterial.Name = "txtBaseStirMaterial"
        Me.txtBaseStirMaterial.ReadOnly = True
        Me.txtBaseStirMaterial.Size = New System.Drawing.Size(60, 19)
        Me.txtBaseStirMaterial.TabIndex = 137
        '
        'txtBaseStir
        '
        Me.txtBaseStir.BackColor = System.Drawing.SystemColors.Control
        Me.txtBaseStir.Location = New System.Drawing.Point(193, 12)
        Me.txtBaseStir.Name = "txtBaseStir"
        Me.txtBaseStir.ReadOnly = True
        Me.txtBaseStir.Size = New System.Drawing.Size(40, 19)
        Me.txtBaseStir.TabIndex = 136
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Location = New System.Drawing.Point(106, 144)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(29, 12)
        Me.Label81.TabIndex = 139
        Me.Label81.Text = "本数"
        Me.Label81.Visible = False
        '
        'grpAnchor
        '
        Me.grpAnchor.Controls.Add(Me.Label59)
        Me.grpAnchor.Controls.Add(Me.Label56)
        Me.grpAnchor.Controls.Add(Me.Label9)
        Me.grpAnchor.Controls.Add(Me.Label54)
        Me.grpAnchor.Controls.Add(Me.txtDepthGrout)
        Me.grpAnchor.Controls.Add(Me.txtValueF_mm)
        Me.grpAnchor.Controls.Add(Me.Label52)
        Me.grpAnchor.Controls.Add(Me.Label58)
        Me.grpAnchor.Controls.Add(Me.txtCoverConcrete)
        Me.grpAnchor.Controls.Add(Me.Label60)
        Me.grpAnchor.Location = New System.Drawing.Point(15, 200)
        Me.grpAnchor.Name = "grpAnchor"
        Me.grpAnchor.Size = New System.Drawing.Size(275, 104)
        Me.grpAnchor.TabIndex = 145
        Me.grpAnchor.TabStop = False
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(26, 78)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(79, 12)
        Me.Label59.TabIndex = 70
        Me.Label59.Text = "コンクリート被厚"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(26, 53)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(59, 12)
        Me.Label56.TabIndex = 67
        Me.Label56.Text = "グラウト厚さ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 12)
        Me.Label9.TabIndex = 142
        Me.Label9.Text = "アンカーボルト"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(210, 59)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(23, 12)
        Me.Label54.TabIndex = 66
        Me.Label54.Text = "mm"
        '
        'txtDepthGrout
        '
        Me.txtDepthGrout.BackColor = System.Drawing.SystemColors.Control
        Me.txtDepthGrout.Location = New System.Drawing.Point(156, 52)
        Me.txtDepthGrout.Name = "txtDepthGrout"
        Me.txtDepthGrout.ReadOnly = True
        Me.txtDepthGrout.Size = New System.Drawing.Size(43, 19)
        Me.txtDepthGrout.TabIndex = 147
        '
        'txtValueF_mm
        '
        Me.txtValueF_mm.BackColor = System.Drawing.SystemColors.Control
        Me.txtValueF_mm.Location = New System.Drawing.Point(156, 30)
        Me.txtValueF_mm.Name = "txtValueF_mm"
        Me.txtValueF_mm.ReadOnly = True
        Me.txtValueF_mm.Size = New System.Drawing.Size(43, 19)
        Me.txtValueF_mm.TabIndex = 146
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(27, 30)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(24, 12)
        Me.Label52.TabIndex = 64
        Me.Label52.Text = "F値"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(210, 81)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(23, 12)
        Me.Label58.TabIndex = 69
        Me.Label58.Text = "mm"
        '
        'txtCoverConcrete
        '
        Me.txtCoverConcrete.BackColor = System.Drawing.SystemColors.Control
        Me.txtCoverConcrete.Location = New System.Drawing.Point(156, 75)
        Me.txtCoverConcrete.Name = "txtCoverConcrete"
        Me.txtCoverConcrete.ReadOnly = True
        Me.txtCoverConcrete.Size = New System.Drawing.Size(43, 19)
        Me.txtCoverConcrete.TabIndex = 148
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(208, 34)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(51, 12)
        Me.Label60.TabIndex = 63
        Me.Label60.Text = "(N/mm2)"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PicMainBeamStalap)
        Me.Panel4.Controls.Add(Me.Label28)
        Me.Panel4.Controls.Add(Me.Label27)
        Me.Panel4.Controls.Add(Me.Label26)
        Me.Panel4.Controls.Add(Me.Label25)
        Me.Panel4.Controls.Add(Me.Label24)
        Me.Panel4.Controls.Add(Me.Label23)
        Me.Panel4.Controls.Add(Me.TextBox15)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Location = New System.Drawing.Point(154, 347)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(245, 91)
        Me.Panel4.TabIndex = 141
        Me.Panel4.Visible = False
        '
        'PicMainBeamStalap
        '
        Me.PicMainBeamStalap.Location = New System.Drawing.Point(74, 6)
        Me.PicMainBeamStalap.Name = "PicMainBeamStalap"
        Me.PicMainBeamStalap.Size = New System.Drawing.Size(23, 25)
        Me.PicMainBeamStalap.TabIndex = 75
        Me.PicMainBeamStalap.TabStop = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(207, 68)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(23, 12)
        Me.Label28.TabIndex = 74
        Me.Label28.Text = "mm"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(208, 49)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(23, 12)
        Me.Label27.TabIndex = 73
        Me.Label27.Text = "mm"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(20, 68)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 12)
        Me.Label26.TabIndex = 68
        Me.Label26.Text = "隅柱"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(20, 45)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 12)
        Me.Label25.TabIndex = 67
        Me.Label25.Text = "側柱"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(162, 28)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(49, 12)
        Me.Label24.TabIndex = 66
        Me.Label24.Text = "付着長さ"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(56, 27)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(73, 12)
        Me.Label23.TabIndex = 65
        Me.Label23.Text = "主筋径、本数"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(103, 6)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.ReadOnly = True
        Me.TextBox15.Size = New System.Drawing.Size(128, 19)
        Me.TextBox15.TabIndex = 64
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(14, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 12)
        Me.Label22.TabIndex = 63
        Me.Label22.Text = "スタラップ筋"
        '
        'btnBaseInfo
        '
        Me.btnBaseInfo.Location = New System.Drawing.Point(3, 4)
        Me.btnBaseInfo.Name = "btnBaseInfo"
        Me.btnBaseInfo.Size = New System.Drawing.Size(145, 21)
        Me.btnBaseInfo.TabIndex = 31
        Me.btnBaseInfo.Text = "基礎梁配筋情報"
        Me.btnBaseInfo.UseVisualStyleBackColor = True
        '
        'tpgColumnGraph
        '
        Me.tpgColumnGraph.Controls.Add(Me.spc_BelowTab2)
        Me.tpgColumnGraph.Location = New System.Drawing.Point(4, 22)
        Me.tpgColumnGraph.Name = "tpgColumnGraph"
        Me.tpgColumnGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgColumnGraph.Size = New System.Drawing.Size(993, 439)
        Me.tpgColumnGraph.TabIndex = 1
        Me.tpgColumnGraph.Text = "柱脚部-耐力情報・応力グラフ"
        Me.tpgColumnGraph.UseVisualStyleBackColor = True
        '
        'spc_BelowTab2
        '
        Me.spc_BelowTab2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spc_BelowTab2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spc_BelowTab2.Location = New System.Drawing.Point(3, 3)
        Me.spc_BelowTab2.Name = "spc_BelowTab2"
        '
        'spc_BelowTab2.Panel1
        '
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.lblBUS5Strength)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label120)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label36)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label119)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label38)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label73)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.lblStressInfo)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.chkCalcFinalSupport)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.chkSymmetriy)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.chkCalcShortSupport)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label51)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.dgvCalreLinGraphList)
        '
        'spc_BelowTab2.Panel2
        '
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.txtUltimate)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label44)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.pnlShortKColor)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.chkPillarLine)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label47)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.btnCalreLinRecalc)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.pnlUltimateKColor)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.picCalreLinGraph)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.btnCalreLinHome)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.btnCalreLinZoomOut)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.btnCalreLinZoomIn)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.rdoDirectX)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label50)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.rdoDirectY)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label49)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label34)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label118)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label48)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.picMark)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Lebel48)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label35)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.shpShortGraphColor)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.shpLongGraphColor)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.shpUltimateGraphColor)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label33)
        Me.spc_BelowTab2.Size = New System.Drawing.Size(987, 433)
        Me.spc_BelowTab2.SplitterDistance = 693
        Me.spc_BelowTab2.TabIndex = 0
        '
        'lblBUS5Strength
        '
        Me.lblBUS5Strength.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBUS5Strength.Location = New System.Drawing.Point(7, 411)
        Me.lblBUS5Strength.Name = "lblBUS5Strength"
        Me.lblBUS5Strength.Size = New System.Drawing.Size(23, 16)
        Me.lblBUS5Strength.TabIndex = 42
        '
        'Label120
        '
        Me.Label120.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(570, 386)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(117, 12)
        Me.Label120.TabIndex = 41
        Me.Label120.Text = "（設計ハンドブック参照）"
        '
        'Label36
        '
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(393, 417)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(213, 12)
        Me.Label36.TabIndex = 40
        Me.Label36.Text = "[S-NG][S-OK]：床スラブの支圧耐力を活用"
        '
        'Label119
        '
        Me.Label119.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(370, 401)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(317, 12)
        Me.Label119.TabIndex = 40
        Me.Label119.Text = " 　Q [F]：摩擦耐力により決定、[A]：アンカーボルト耐力により決定"
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(351, 387)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(204, 12)
        Me.Label38.TabIndex = 39
        Me.Label38.Text = "判定：M [圧]：圧縮領域、[引]：引張領域"
        '
        'Label73
        '
        Me.Label73.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(191, 407)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(47, 12)
        Me.Label73.TabIndex = 38
        Me.Label73.Text = "(RE-LE)"
        '
        'lblStressInfo
        '
        Me.lblStressInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStressInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStressInfo.Location = New System.Drawing.Point(3, 389)
        Me.lblStressInfo.Name = "lblStressInfo"
        Me.lblStressInfo.Size = New System.Drawing.Size(70, 15)
        Me.lblStressInfo.TabIndex = 37
        '
        'chkCalcFinalSupport
        '
        Me.chkCalcFinalSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCalcFinalSupport.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCalcFinalSupport.AutoSize = True
        Me.chkCalcFinalSupport.Location = New System.Drawing.Point(79, 407)
        Me.chkCalcFinalSupport.Name = "chkCalcFinalSupport"
        Me.chkCalcFinalSupport.Size = New System.Drawing.Size(87, 22)
        Me.chkCalcFinalSupport.TabIndex = 25
        Me.chkCalcFinalSupport.Text = "終局入力補助"
        Me.chkCalcFinalSupport.UseVisualStyleBackColor = True
        '
        'chkSymmetriy
        '
        Me.chkSymmetriy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSymmetriy.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkSymmetriy.AutoSize = True
        Me.chkSymmetriy.Location = New System.Drawing.Point(172, 385)
        Me.chkSymmetriy.Name = "chkSymmetriy"
        Me.chkSymmetriy.Size = New System.Drawing.Size(87, 22)
        Me.chkSymmetriy.TabIndex = 25
        Me.chkSymmetriy.Text = "   対称入力   "
        Me.chkSymmetriy.UseVisualStyleBackColor = True
        '
        'chkCalcShortSupport
        '
        Me.chkCalcShortSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCalcShortSupport.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCalcShortSupport.AutoSize = True
        Me.chkCalcShortSupport.Location = New System.Drawing.Point(79, 385)
        Me.chkCalcShortSupport.Name = "chkCalcShortSupport"
        Me.chkCalcShortSupport.Size = New System.Drawing.Size(87, 22)
        Me.chkCalcShortSupport.TabIndex = 25
        Me.chkCalcShortSupport.Text = "短期入力補助"
        Me.chkCalcShortSupport.UseVisualStyleBackColor = True
        '
        'Label51
        '
        Me.Label51.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(314, 386)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(35, 12)
        Me.Label51.TabIndex = 35
        Me.Label51.Text = "凡例："
        '
        'dgvCalreLinGraphList
        '
        Me.dgvCalreLinGraphList.AllowUserToResizeColumns = False
        Me.dgvCalreLinGraphList.AllowUserToResizeRows = False
        Me.dgvCalreLinGraphList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCalreLinGraphList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCalreLinGraphList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvCalreLinGraphList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCalreLinGraphList.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvCalreLinGraphList.GridColor = System.Drawing.Color.DarkGray
        Me.dgvCalreLinGraphList.Location = New System.Drawing.Point(3, 2)
        Me.dgvCalreLinGraphList.Name = "dgvCalreLinGraphList"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCalreLinGraphList.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvCalreLinGraphList.RowTemplate.Height = 21
        Me.dgvCalreLinGraphList.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvCalreLinGraphList.Size = New System.Drawing.Size(684, 383)
        Me.dgvCalreLinGraphList.TabIndex = 0
        '
        'txtUltimate
        '
        Me.txtUltimate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUltimate.Location = New System.Drawing.Point(259, 387)
        Me.txtUltimate.Name = "txtUltimate"
        Me.txtUltimate.Size = New System.Drawing.Size(20, 19)
        Me.txtUltimate.TabIndex = 32
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(178, 412)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(29, 12)
        Me.Label44.TabIndex = 3
        Me.Label44.Text = "短期"
        '
        'pnlShortKColor
        '
        Me.pnlShortKColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlShortKColor.BackColor = System.Drawing.Color.BlueViolet
        Me.pnlShortKColor.Location = New System.Drawing.Point(208, 416)
        Me.pnlShortKColor.Name = "pnlShortKColor"
        Me.pnlShortKColor.Size = New System.Drawing.Size(15, 3)
        Me.pnlShortKColor.TabIndex = 4
        '
        'chkPillarLine
        '
        Me.chkPillarLine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPillarLine.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPillarLine.AutoSize = True
        Me.chkPillarLine.Location = New System.Drawing.Point(180, 387)
        Me.chkPillarLine.Name = "chkPillarLine"
        Me.chkPillarLine.Size = New System.Drawing.Size(75, 22)
        Me.chkPillarLine.TabIndex = 25
        Me.chkPillarLine.Text = "鋼管耐力線"
        Me.chkPillarLine.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(223, 412)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(29, 12)
        Me.Label47.TabIndex = 3
        Me.Label47.Text = "終局"
        '
        'btnCalreLinRecalc
        '
        Me.btnCalreLinRecalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCalreLinRecalc.Location = New System.Drawing.Point(106, 4)
        Me.btnCalreLinRecalc.Name = "btnCalreLinRecalc"
        Me.btnCalreLinRecalc.Size = New System.Drawing.Size(60, 40)
        Me.btnCalreLinRecalc.TabIndex = 26
        Me.btnCalreLinRecalc.Text = "再計算"
        Me.btnCalreLinRecalc.UseVisualStyleBackColor = True
        Me.btnCalreLinRecalc.Visible = False
        '
        'pnlUltimateKColor
        '
        Me.pnlUltimateKColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlUltimateKColor.BackColor = System.Drawing.Color.Brown
        Me.pnlUltimateKColor.Location = New System.Drawing.Point(254, 416)
        Me.pnlUltimateKColor.Name = "pnlUltimateKColor"
        Me.pnlUltimateKColor.Size = New System.Drawing.Size(15, 3)
        Me.pnlUltimateKColor.TabIndex = 5
        '
        'picCalreLinGraph
        '
        Me.picCalreLinGraph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picCalreLinGraph.BackColor = System.Drawing.Color.White
        Me.picCalreLinGraph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picCalreLinGraph.Location = New System.Drawing.Point(3, 52)
        Me.picCalreLinGraph.Name = "picCalreLinGraph"
        Me.picCalreLinGraph.Size = New System.Drawing.Size(281, 333)
        Me.picCalreLinGraph.TabIndex = 2
        Me.picCalreLinGraph.TabStop = False
        '
        'btnCalreLinHome
        '
        Me.btnCalreLinHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCalreLinHome.Location = New System.Drawing.Point(232, 4)
        Me.btnCalreLinHome.Name = "btnCalreLinHome"
        Me.btnCalreLinHome.Size = New System.Drawing.Size(55, 40)
        Me.btnCalreLinHome.TabIndex = 29
        Me.btnCalreLinHome.Text = "全図"
        Me.btnCalreLinHome.UseVisualStyleBackColor = True
        '
        'btnCalreLinZoomOut
        '
        Me.btnCalreLinZoomOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCalreLinZoomOut.Location = New System.Drawing.Point(172, 24)
        Me.btnCalreLinZoomOut.Name = "btnCalreLinZoomOut"
        Me.btnCalreLinZoomOut.Size = New System.Drawing.Size(55, 20)
        Me.btnCalreLinZoomOut.TabIndex = 28
        Me.btnCalreLinZoomOut.Text = "縮小"
        Me.btnCalreLinZoomOut.UseVisualStyleBackColor = True
        '
        'btnCalreLinZoomIn
        '
        Me.btnCalreLinZoomIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCalreLinZoomIn.Location = New System.Drawing.Point(172, 4)
        Me.btnCalreLinZoomIn.Name = "btnCalreLinZoomIn"
        Me.btnCalreLinZoomIn.Size = New System.Drawing.Size(55, 20)
        Me.btnCalreLinZoomIn.TabIndex = 27
        Me.btnCalreLinZoomIn.Text = "拡大"
        Me.btnCalreLinZoomIn.UseVisualStyleBackColor = True
        '
        'rdoDirectX
        '
        Me.rdoDirectX.AutoSize = True
        Me.rdoDirectX.Checked = True
        Me.rdoDirectX.Location = New System.Drawing.Point(8, 7)
        Me.rdoDirectX.Name = "rdoDirectX"
        Me.rdoDirectX.Size = New System.Drawing.Size(54, 16)
        Me.rdoDirectX.TabIndex = 24
        Me.rdoDirectX.TabStop = True
        Me.rdoDirectX.Text = "X方向"
        Me.rdoDirectX.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(152, 414)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(13, 12)
        Me.Label50.TabIndex = 34
        Me.Label50.Text = "R"
        '
        'rdoDirectY
        '
        Me.rdoDirectY.AutoSize = True
        Me.rdoDirectY.Location = New System.Drawing.Point(8, 30)
        Me.rdoDirectY.Name = "rdoDirectY"
        Me.rdoDirectY.Size = New System.Drawing.Size(54, 16)
        Me.rdoDirectY.TabIndex = 25
        Me.rdoDirectY.Text = "Y方向"
        Me.rdoDirectY.UseVisualStyleBackColor = True
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(152, 400)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(13, 12)
        Me.Label49.TabIndex = 34
        Me.Label49.Text = "R"
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(14, 402)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(29, 12)
        Me.Label34.TabIndex = 3
        Me.Label34.Text = "短期"
        '
        'Label118
        '
        Me.Label118.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(119, 400)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(11, 12)
        Me.Label118.TabIndex = 34
        Me.Label118.Text = "L"
        '
        'Label48
        '
        Me.Label48.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(119, 414)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(11, 12)
        Me.Label48.TabIndex = 34
        Me.Label48.Text = "L"
        '
        'picMark
        '
        Me.picMark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picMark.Image = CType(resources.GetObject("picMark.Image"), System.Drawing.Image)
        Me.picMark.Location = New System.Drawing.Point(95, 385)
        Me.picMark.Name = "picMark"
        Me.picMark.Size = New System.Drawing.Size(77, 43)
        Me.picMark.TabIndex = 36
        Me.picMark.TabStop = False
        '
        'Lebel48
        '
        Me.Lebel48.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lebel48.AutoSize = True
        Me.Lebel48.Location = New System.Drawing.Point(125, 400)
        Me.Lebel48.Name = "Lebel48"
        Me.Lebel48.Size = New System.Drawing.Size(11, 12)
        Me.Lebel48.TabIndex = 34
        Me.Lebel48.Text = "L"
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(14, 387)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(29, 12)
        Me.Label35.TabIndex = 3
        Me.Label35.Text = "長期"
        '
        'shpShortGraphColor
        '
        Me.shpShortGraphColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shpShortGraphColor.BackColor = System.Drawing.Color.Fuchsia
        Me.shpShortGraphColor.Location = New System.Drawing.Point(49, 402)
        Me.shpShortGraphColor.Name = "shpShortGraphColor"
        Me.shpShortGraphColor.Size = New System.Drawing.Size(41, 10)
        Me.shpShortGraphColor.TabIndex = 4
        '
        'shpLongGraphColor
        '
        Me.shpLongGraphColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shpLongGraphColor.BackColor = System.Drawing.Color.Blue
        Me.shpLongGraphColor.Location = New System.Drawing.Point(49, 387)
        Me.shpLongGraphColor.Name = "shpLongGraphColor"
        Me.shpLongGraphColor.Size = New System.Drawing.Size(41, 10)
        Me.shpLongGraphColor.TabIndex = 4
        '
        'shpUltimateGraphColor
        '
        Me.shpUltimateGraphColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shpUltimateGraphColor.BackColor = System.Drawing.Color.Green
        Me.shpUltimateGraphColor.Location = New System.Drawing.Point(49, 417)
        Me.shpUltimateGraphColor.Name = "shpUltimateGraphColor"
        Me.shpUltimateGraphColor.Size = New System.Drawing.Size(41, 10)
        Me.shpUltimateGraphColor.TabIndex = 5
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(14, 416)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(29, 12)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "終局"
        '
        'tpgAnchor
        '
        Me.tpgAnchor.Controls.Add(Me.Label37)
        Me.tpgAnchor.Controls.Add(Me.btnShowSendanExpAnc)
        Me.tpgAnchor.Controls.Add(Me.btnShowCalcFlow)
        Me.tpgAnchor.Controls.Add(Me.Label46)
        Me.tpgAnchor.Controls.Add(Me.dgvAnchorGraphList)
        Me.tpgAnchor.Controls.Add(Me.Label117)
        Me.tpgAnchor.Controls.Add(Me.Label116)
        Me.tpgAnchor.Controls.Add(Me.Label115)
        Me.tpgAnchor.Controls.Add(Me.Label31)
        Me.tpgAnchor.Controls.Add(Me.Label20)
        Me.tpgAnchor.Controls.Add(Me.Label112)
        Me.tpgAnchor.Controls.Add(Me.Label111)
        Me.tpgAnchor.Controls.Add(Me.txtStirPower)
        Me.tpgAnchor.Controls.Add(Me.txtResultStress)
        Me.tpgAnchor.Controls.Add(Me.txtJudge)
        Me.tpgAnchor.Controls.Add(Me.txtStirValidAllNum)
        Me.tpgAnchor.Controls.Add(Me.Label76)
        Me.tpgAnchor.Controls.Add(Me.Label75)
        Me.tpgAnchor.Controls.Add(Me.Label74)
        Me.tpgAnchor.Controls.Add(Me.txtStirNum)
        Me.tpgAnchor.Controls.Add(Me.txtStirIsolateNum)
        Me.tpgAnchor.Controls.Add(Me.lblHookLoc)
        Me.tpgAnchor.Controls.Add(Me.txtHookNum_Anc)
        Me.tpgAnchor.Controls.Add(Me.Label53)
        Me.tpgAnchor.Controls.Add(Me.lblStressCorT)
        Me.tpgAnchor.Controls.Add(Me.Label69)
        Me.tpgAnchor.Controls.Add(Me.Label55)
        Me.tpgAnchor.Controls.Add(Me.Label65)
        Me.tpgAnchor.Controls.Add(Me.Label42)
        Me.tpgAnchor.Controls.Add(Me.Label57)
        Me.tpgAnchor.Controls.Add(Me.Label21)
        Me.tpgAnchor.Controls.Add(Me.txtAnchorStress)
        Me.tpgAnchor.Controls.Add(Me.txtStressSum)
        Me.tpgAnchor.Controls.Add(Me.txtStirCornerNum)
        Me.tpgAnchor.Controls.Add(Me.txtStirSideNum)
        Me.tpgAnchor.Controls.Add(Me.txtStirMidNum)
        Me.tpgAnchor.Controls.Add(Me.txtStirShape)
        Me.tpgAnchor.Controls.Add(Me.txtStirValidSetNum)
        Me.tpgAnchor.Controls.Add(Me.GroupBox1)
        Me.tpgAnchor.Controls.Add(Me.Label110)
        Me.tpgAnchor.Controls.Add(Me.dgvCalcReinStress)
        Me.tpgAnchor.Controls.Add(Me.Label92)
        Me.tpgAnchor.Controls.Add(Me.Label40)
        Me.tpgAnchor.Controls.Add(Me.Label70)
        Me.tpgAnchor.Controls.Add(Me.Label11)
        Me.tpgAnchor.Controls.Add(Me.Label104)
        Me.tpgAnchor.Controls.Add(Me.Label105)
        Me.tpgAnchor.Controls.Add(Me.Label106)
        Me.tpgAnchor.Controls.Add(Me.Label68)
        Me.tpgAnchor.Controls.Add(Me.Label107)
        Me.tpgAnchor.Controls.Add(Me.Label108)
        Me.tpgAnchor.Controls.Add(Me.picAnchor02)
        Me.tpgAnchor.Controls.Add(Me.picAnchor01)
        Me.tpgAnchor.Location = New System.Drawing.Point(4, 22)
        Me.tpgAnchor.Name = "tpgAnchor"
        Me.tpgAnchor.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAnchor.Size = New System.Drawing.Size(993, 439)
        Me.tpgAnchor.TabIndex = 4
        Me.tpgAnchor.Text = "せん断力・ｱﾝｶｰﾎﾞﾙﾄ定着計算"
        Me.tpgAnchor.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(15, 371)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(247, 12)
        Me.Label37.TabIndex = 192
        Me.Label37.Text = "Q判定:[S-NG][S-OK]：床スラブの支圧耐力を活用"
        '
        'btnShowSendanExpAnc
        '
        Me.btnShowSendanExpAnc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShowSendanExpAnc.Location = New System.Drawing.Point(17, 386)
        Me.btnShowSendanExpAnc.Name = "btnShowSendanExpAnc"
        Me.btnShowSendanExpAnc.Size = New System.Drawing.Size(126, 20)
        Me.btnShowSendanExpAnc.TabIndex = 191
        Me.btnShowSendanExpAnc.Text = "せん断耐力説明"
        Me.btnShowSendanExpAnc.UseVisualStyleBackColor = True
        '
        'btnShowCalcFlow
        '
        Me.btnShowCalcFlow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShowCalcFlow.Location = New System.Drawing.Point(149, 386)
        Me.btnShowCalcFlow.Name = "btnShowCalcFlow"
        Me.btnShowCalcFlow.Size = New System.Drawing.Size(126, 20)
        Me.btnShowCalcFlow.TabIndex = 191
        Me.btnShowCalcFlow.Text = "定着計算フローの表示"
        Me.btnShowCalcFlow.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(15, 354)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(155, 12)
        Me.Label46.TabIndex = 190
        Me.Label46.Text = "応力は柱脚部で変更できます。"
        '
        'dgvAnchorGraphList
        '
        Me.dgvAnchorGraphList.AllowUserToResizeColumns = False
        Me.dgvAnchorGraphList.AllowUserToResizeRows = False
        Me.dgvAnchorGraphList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvAnchorGraphList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAnchorGraphList.Location = New System.Drawing.Point(6, 6)
        Me.dgvAnchorGraphList.Name = "dgvAnchorGraphList"
        Me.dgvAnchorGraphList.RowTemplate.Height = 21
        Me.dgvAnchorGraphList.Size = New System.Drawing.Size(328, 340)
        Me.dgvAnchorGraphList.TabIndex = 188
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(662, 290)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(29, 12)
        Me.Label117.TabIndex = 187
        Me.Label117.Text = "本数"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(596, 55)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(20, 12)
        Me.Label116.TabIndex = 186
        Me.Label116.Text = "KN"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(598, 374)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(75, 12)
        Me.Label115.TabIndex = 185
        Me.Label115.Text = "D = A/(B+C) "
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(870, 223)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(85, 12)
        Me.Label31.TabIndex = 182
        Me.Label31.Text = "(クリックして拡大)"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(870, 29)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(85, 12)
        Me.Label20.TabIndex = 182
        Me.Label20.Text = "(クリックして拡大)"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(779, 10)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(115, 12)
        Me.Label112.TabIndex = 182
        Me.Label112.Text = "立上り筋毎の付着長さ"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(779, 207)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(167, 12)
        Me.Label111.TabIndex = 181
        Me.Label111.Text = "スタラップ形状の補強筋による効果"
        '
        'txtStirPower
        '
        Me.txtStirPower.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirPower.Location = New System.Drawing.Point(583, 333)
        Me.txtStirPower.Name = "txtStirPower"
        Me.txtStirPower.ReadOnly = True
        Me.txtStirPower.Size = New System.Drawing.Size(44, 19)
        Me.txtStirPower.TabIndex = 57
        Me.txtStirPower.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResultStress
        '
        Me.txtResultStress.BackColor = System.Drawing.SystemColors.Control
        Me.txtResultStress.Location = New System.Drawing.Point(512, 371)
        Me.txtResultStress.Name = "txtResultStress"
        Me.txtResultStress.ReadOnly = True
        Me.txtResultStress.Size = New System.Drawing.Size(43, 19)
        Me.txtResultStress.TabIndex = 59
        Me.txtResultStress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtJudge
        '
        Me.txtJudge.BackColor = System.Drawing.SystemColors.Control
        Me.txtJudge.Location = New System.Drawing.Point(439, 371)
        Me.txtJudge.Name = "txtJudge"
        Me.txtJudge.ReadOnly = True
        Me.txtJudge.Size = New System.Drawing.Size(53, 19)
        Me.txtJudge.TabIndex = 58
        '
        'txtStirValidAllNum
        '
        Me.txtStirValidAllNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirValidAllNum.Location = New System.Drawing.Point(717, 310)
        Me.txtStirValidAllNum.Name = "txtStirValidAllNum"
        Me.txtStirValidAllNum.ReadOnly = True
        Me.txtStirValidAllNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirValidAllNum.TabIndex = 56
        Me.txtStirValidAllNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(753, 313)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(17, 12)
        Me.Label76.TabIndex = 175
        Me.Label76.Text = "本"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(661, 313)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(53, 12)
        Me.Label75.TabIndex = 174
        Me.Label75.Text = "有効本数"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(643, 258)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(20, 12)
        Me.Label74.TabIndex = 173
        Me.Label74.Text = "KN"
        '
        'txtStirNum
        '
        Me.txtStirNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirNum.Location = New System.Drawing.Point(604, 310)
        Me.txtStirNum.Name = "txtStirNum"
        Me.txtStirNum.ReadOnly = True
        Me.txtStirNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirNum.TabIndex = 55
        Me.txtStirNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirIsolateNum
        '
        Me.txtStirIsolateNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirIsolateNum.Location = New System.Drawing.Point(729, 23)
        Me.txtStirIsolateNum.Name = "txtStirIsolateNum"
        Me.txtStirIsolateNum.ReadOnly = True
        Me.txtStirIsolateNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirIsolateNum.TabIndex = 48
        Me.txtStirIsolateNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHookLoc
        '
        Me.lblHookLoc.AutoSize = True
        Me.lblHookLoc.Location = New System.Drawing.Point(692, 81)
        Me.lblHookLoc.Name = "lblHookLoc"
        Me.lblHookLoc.Size = New System.Drawing.Size(17, 12)
        Me.lblHookLoc.TabIndex = 164
        Me.lblHookLoc.Text = "本"
        '
        'txtHookNum_Anc
        '
        Me.txtHookNum_Anc.BackColor = System.Drawing.SystemColors.Control
        Me.txtHookNum_Anc.Location = New System.Drawing.Point(643, 78)
        Me.txtHookNum_Anc.Name = "txtHookNum_Anc"
        Me.txtHookNum_Anc.ReadOnly = True
        Me.txtHookNum_Anc.Size = New System.Drawing.Size(43, 19)
        Me.txtHookNum_Anc.TabIndex = 50
        Me.txtHookNum_Anc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(518, 82)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(107, 12)
        Me.Label53.TabIndex = 162
        Me.Label53.Text = "1辺あたりのフック本数"
        '
        'lblStressCorT
        '
        Me.lblStressCorT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStressCorT.Location = New System.Drawing.Point(342, 21)
        Me.lblStressCorT.Name = "lblStressCorT"
        Me.lblStressCorT.Size = New System.Drawing.Size(70, 15)
        Me.lblStressCorT.TabIndex = 161
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(368, 336)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(181, 12)
        Me.Label69.TabIndex = 158
        Me.Label69.Text = "スタラップ形状の補強筋の耐力･･･(C)"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(350, 85)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(87, 12)
        Me.Label55.TabIndex = 157
        Me.Label55.Text = "①立上筋の耐力"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(534, 313)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(65, 12)
        Me.Label65.TabIndex = 157
        Me.Label65.Text = "地中梁本数"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(558, 30)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(39, 12)
        Me.Label42.TabIndex = 157
        Me.Label42.Text = "の本数"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(558, 17)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(41, 12)
        Me.Label57.TabIndex = 157
        Me.Label57.Text = "地中梁"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(368, 55)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(159, 12)
        Me.Label21.TabIndex = 157
        Me.Label21.Text = "アンカーボルトの定着強度･･･(A)"
        '
        'txtAnchorStress
        '
        Me.txtAnchorStress.BackColor = System.Drawing.SystemColors.Control
        Me.txtAnchorStress.Location = New System.Drawing.Point(533, 52)
        Me.txtAnchorStress.Name = "txtAnchorStress"
        Me.txtAnchorStress.ReadOnly = True
        Me.txtAnchorStress.Size = New System.Drawing.Size(56, 19)
        Me.txtAnchorStress.TabIndex = 49
        Me.txtAnchorStress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStressSum
        '
        Me.txtStressSum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStressSum.Location = New System.Drawing.Point(581, 255)
        Me.txtStressSum.Name = "txtStressSum"
        Me.txtStressSum.ReadOnly = True
        Me.txtStressSum.Size = New System.Drawing.Size(56, 19)
        Me.txtStressSum.TabIndex = 52
        Me.txtStressSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirCornerNum
        '
        Me.txtStirCornerNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirCornerNum.Location = New System.Drawing.Point(690, 23)
        Me.txtStirCornerNum.Name = "txtStirCornerNum"
        Me.txtStirCornerNum.ReadOnly = True
        Me.txtStirCornerNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirCornerNum.TabIndex = 47
        Me.txtStirCornerNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirSideNum
        '
        Me.txtStirSideNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirSideNum.Location = New System.Drawing.Point(651, 23)
        Me.txtStirSideNum.Name = "txtStirSideNum"
        Me.txtStirSideNum.ReadOnly = True
        Me.txtStirSideNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirSideNum.TabIndex = 45
        Me.txtStirSideNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirMidNum
        '
        Me.txtStirMidNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirMidNum.Location = New System.Drawing.Point(612, 23)
        Me.txtStirMidNum.Name = "txtStirMidNum"
        Me.txtStirMidNum.ReadOnly = True
        Me.txtStirMidNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirMidNum.TabIndex = 42
        Me.txtStirMidNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirShape
        '
        Me.txtStirShape.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirShape.Location = New System.Drawing.Point(718, 287)
        Me.txtStirShape.Name = "txtStirShape"
        Me.txtStirShape.ReadOnly = True
        Me.txtStirShape.Size = New System.Drawing.Size(32, 19)
        Me.txtStirShape.TabIndex = 53
        Me.txtStirShape.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirValidSetNum
        '
        Me.txtStirValidSetNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirValidSetNum.Location = New System.Drawing.Point(444, 310)
        Me.txtStirValidSetNum.Name = "txtStirValidSetNum"
        Me.txtStirValidSetNum.ReadOnly = True
        Me.txtStirValidSetNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirValidSetNum.TabIndex = 54
        Me.txtStirValidSetNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoFinal)
        Me.GroupBox1.Controls.Add(Me.rdoShort)
        Me.GroupBox1.Location = New System.Drawing.Point(414, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(113, 35)
        Me.GroupBox1.TabIndex = 96
        Me.GroupBox1.TabStop = False
        '
        'rdoFinal
        '
        Me.rdoFinal.AutoSize = True
        Me.rdoFinal.Location = New System.Drawing.Point(65, 12)
        Me.rdoFinal.Name = "rdoFinal"
        Me.rdoFinal.Size = New System.Drawing.Size(47, 16)
        Me.rdoFinal.TabIndex = 0
        Me.rdoFinal.Text = "終局"
        Me.rdoFinal.UseVisualStyleBackColor = True
        '
        'rdoShort
        '
        Me.rdoShort.AutoSize = True
        Me.rdoShort.Checked = True
        Me.rdoShort.Location = New System.Drawing.Point(10, 12)
        Me.rdoShort.Name = "rdoShort"
        Me.rdoShort.Size = New System.Drawing.Size(47, 16)
        Me.rdoShort.TabIndex = 0
        Me.rdoShort.TabStop = True
        Me.rdoShort.Text = "短期"
        Me.rdoShort.UseVisualStyleBackColor = True
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(365, 258)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(208, 12)
        Me.Label110.TabIndex = 92
        Me.Label110.Text = "立上筋の耐力(Σmin(付着、引張))･･･(B)"
        '
        'dgvCalcReinStress
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCalcReinStress.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvCalcReinStress.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCalcReinStress.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvCalcReinStress.Location = New System.Drawing.Point(352, 100)
        Me.dgvCalcReinStress.Name = "dgvCalcReinStress"
        Me.dgvCalcReinStress.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCalcReinStress.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvCalcReinStress.RowTemplate.Height = 21
        Me.dgvCalcReinStress.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgvCalcReinStress.Size = New System.Drawing.Size(412, 150)
        Me.dgvCalcReinStress.TabIndex = 51
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(369, 313)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(53, 12)
        Me.Label92.TabIndex = 66
        Me.Label92.Text = "有効組数"
        '
        'Label40
        '
        Me.Label40.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(249, 354)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(85, 12)
        Me.Label40.TabIndex = 61
        Me.Label40.Text = "柱型部せん断力"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(350, 374)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(72, 12)
        Me.Label70.TabIndex = 61
        Me.Label70.Text = "③判定･･･(D)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(723, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "独立柱"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(688, 8)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(29, 12)
        Me.Label104.TabIndex = 39
        Me.Label104.Text = "隅柱"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(649, 8)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(29, 12)
        Me.Label105.TabIndex = 40
        Me.Label105.Text = "側柱"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(610, 8)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(29, 12)
        Me.Label106.TabIndex = 41
        Me.Label106.Text = "中柱"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(638, 313)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(17, 12)
        Me.Label68.TabIndex = 38
        Me.Label68.Text = "本"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(482, 313)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(17, 12)
        Me.Label107.TabIndex = 38
        Me.Label107.Text = "組"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(352, 291)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(289, 12)
        Me.Label108.TabIndex = 36
        Me.Label108.Text = "②スタラップ形状の補強筋による効果(独立柱にはありません)"
        '
        'picAnchor02
        '
        Me.picAnchor02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAnchor02.Location = New System.Drawing.Point(781, 238)
        Me.picAnchor02.Name = "picAnchor02"
        Me.picAnchor02.Size = New System.Drawing.Size(174, 148)
        Me.picAnchor02.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAnchor02.TabIndex = 170
        Me.picAnchor02.TabStop = False
        '
        'picAnchor01
        '
        Me.picAnchor01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAnchor01.Location = New System.Drawing.Point(781, 45)
        Me.picAnchor01.Name = "picAnchor01"
        Me.picAnchor01.Size = New System.Drawing.Size(174, 148)
        Me.picAnchor01.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAnchor01.TabIndex = 169
        Me.picAnchor01.TabStop = False
        '
        'tpgPillarGraph
        '
        Me.tpgPillarGraph.Controls.Add(Me.SplitContainer1)
        Me.tpgPillarGraph.Location = New System.Drawing.Point(4, 22)
        Me.tpgPillarGraph.Name = "tpgPillarGraph"
        Me.tpgPillarGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPillarGraph.Size = New System.Drawing.Size(993, 439)
        Me.tpgPillarGraph.TabIndex = 5
        Me.tpgPillarGraph.Text = "柱型部-耐力情報・応力グラフ"
        Me.tpgPillarGraph.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnShowMageExpRc)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnShowSendanExpRc)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label43)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvPillarGraphList)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label127)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label128)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnPillarRecalc)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.picPillarGraph)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnPillarHome)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnPillarZoomOut)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnPillarZoomIn)
        Me.SplitContainer1.Panel2.Controls.Add(Me.rdoPillarDirectX)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label129)
        Me.SplitContainer1.Panel2.Controls.Add(Me.rdoPillarDirectY)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label130)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label131)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label132)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label133)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label134)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label135)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel9)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel10)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label136)
        Me.SplitContainer1.Size = New System.Drawing.Size(987, 433)
        Me.SplitContainer1.SplitterDistance = 693
        Me.SplitContainer1.TabIndex = 2
        '
        'btnShowMageExpRc
        '
        Me.btnShowMageExpRc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShowMageExpRc.Location = New System.Drawing.Point(7, 389)
        Me.btnShowMageExpRc.Name = "btnShowMageExpRc"
        Me.btnShowMageExpRc.Size = New System.Drawing.Size(94, 20)
        Me.btnShowMageExpRc.TabIndex = 192
        Me.btnShowMageExpRc.Text = "曲げ耐力説明"
        Me.btnShowMageExpRc.UseVisualStyleBackColor = True
        '
        'btnShowSendanExpRc
        '
        Me.btnShowSendanExpRc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShowSendanExpRc.Location = New System.Drawing.Point(7, 410)
        Me.btnShowSendanExpRc.Name = "btnShowSendanExpRc"
        Me.btnShowSendanExpRc.Size = New System.Drawing.Size(94, 20)
        Me.btnShowSendanExpRc.TabIndex = 192
        Me.btnShowSendanExpRc.Text = "せん断耐力説明"
        Me.btnShowSendanExpRc.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(118, 380)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(532, 48)
        Me.Label43.TabIndex = 35
        Me.Label43.Text = "モーメント(M)の判定がNGの場合は、立上筋の定着長さが不足している場合があります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・全数にフックをつけれ" &
            "ばOKとなる場合もあります。｢柱型部情報」に戻って再検討をして下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・全数にフックをつけてもNGの場合は、「赤プログラム」に" &
            "よって、アンカーボルトの定着による耐力検定をして下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Q判定:[S-NG][S-OK]：床スラブの支圧耐力を活用"
        '
        'dgvPillarGraphList
        '
        Me.dgvPillarGraphList.AllowUserToResizeColumns = False
        Me.dgvPillarGraphList.AllowUserToResizeRows = False
        Me.dgvPillarGraphList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPillarGraphList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPillarGraphList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvPillarGraphList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPillarGraphList.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvPillarGraphList.GridColor = System.Drawing.Color.DarkGray
        Me.dgvPillarGraphList.Location = New System.Drawing.Point(3, 2)
        Me.dgvPillarGraphList.Name = "dgvPillarGraphList"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPillarGraphList.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvPillarGraphList.RowTemplate.Height = 21
        Me.dgvPillarGraphList.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvPillarGraphList.Size = New System.Drawing.Size(684, 374)
        Me.dgvPillarGraphList.TabIndex = 0
        '
        'Label127
        '
        Me.Label127.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(178, 412)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(29, 12)
        Me.Label127.TabIndex = 3
        Me.Label127.Text = "短期"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.BlueViolet
        Me.Panel2.Location = New System.Drawing.Point(208, 416)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(15, 3)
        Me.Panel2.TabIndex = 4
        '
        'Label128
        '
        Me.Label128.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(223, 412)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(29, 12)
        Me.Label128.TabIndex = 3
        Me.Label128.Text = "終局"
        '
        'btnPillarRecalc
        '
        Me.btnPillarRecalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPillarRecalc.Location = New System.Drawing.Point(106, 4)
        Me.btnPillarRecalc.Name = "btnPillarRecalc"
        Me.btnPillarRecalc.Size = New System.Drawing.Size(60, 40)
        Me.btnPillarRecalc.TabIndex = 27
        Me.btnPillarRecalc.Text = "再計算"
        Me.btnPillarRecalc.UseVisualStyleBackColor = True
        Me.btnPillarRecalc.Visible = False
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.BackColor = System.Drawing.Color.Brown
        Me.Panel7.Location = New System.Drawing.Point(254, 416)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(15, 3)
        Me.Panel7.TabIndex = 5
        '
        'picPillarGraph
        '
        Me.picPillarGraph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picPillarGraph.BackColor = System.Drawing.Color.White
        Me.picPillarGraph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPillarGraph.Location = New System.Drawing.Point(3, 52)
        Me.picPillarGraph.Name = "picPillarGraph"
        Me.picPillarGraph.Size = New System.Drawing.Size(281, 333)
        Me.picPillarGraph.TabIndex = 2
        Me.picPillarGraph.TabStop = False
        '
        'btnPillarHome
        '
        Me.btnPillarHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPillarHome.Location = New System.Drawing.Point(232, 4)
        Me.btnPillarHome.Name = "btnPillarHome"
        Me.btnPillarHome.Size = New System.Drawing.Size(55, 40)
        Me.btnPillarHome.TabIndex = 30
        Me.btnPillarHome.Text = "全図"
        Me.btnPillarHome.UseVisualStyleBackColor = True
        '
        'btnPillarZoomOut
        '
        Me.btnPillarZoomOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPillarZoomOut.Location = New System.Drawing.Point(172, 24)
        Me.btnPillarZoomOut.Name = "btnPillarZoomOut"
        Me.btnPillarZoomOut.Size = New System.Drawing.Size(55, 20)
        Me.btnPillarZoomOut.TabIndex = 29
        Me.btnPillarZoomOut.Text = "縮小"
        Me.btnPillarZoomOut.UseVisualStyleBackColor = True
        '
        'btnPillarZoomIn
        '
        Me.btnPillarZoomIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPillarZoomIn.Location = New System.Drawing.Point(172, 4)
        Me.btnPillarZoomIn.Name = "btnPillarZoomIn"
        Me.btnPillarZoomIn.Size = New System.Drawing.Size(55, 20)
        Me.btnPillarZoomIn.TabIndex = 28
        Me.btnPillarZoomIn.Text = "拡大"
        Me.btnPillarZoomIn.UseVisualStyleBackColor = True
        '
        'rdoPillarDirectX
        '
        Me.rdoPillarDirectX.AutoSize = True
        Me.rdoPillarDirectX.Checked = True
        Me.rdoPillarDirectX.Location = New System.Drawing.Point(8, 7)
        Me.rdoPillarDirectX.Name = "rdoPillarDirectX"
        Me.rdoPillarDirectX.Size = New System.Drawing.Size(54, 16)
        Me.rdoPillarDirectX.TabIndex = 24
        Me.rdoPillarDirectX.TabStop = True
        Me.rdoPillarDirectX.Text = "X方向"
        Me.rdoPillarDirectX.UseVisualStyleBackColor = True
        '
        'Label129
        '
        Me.Label129.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(152, 414)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(13, 12)
        Me.Label129.TabIndex = 34
        Me.Label129.Text = "R"
        '
        'rdoPillarDirectY
        '
        Me.rdoPillarDirectY.AutoSize = True
        Me.rdoPillarDirectY.Location = New System.Drawing.Point(8, 30)
        Me.rdoPillarDirectY.Name = "rdoPillarDirectY"
        Me.rdoPillarDirectY.Size = New System.Drawing.Size(54, 16)
        Me.rdoPillarDirectY.TabIndex = 25
        Me.rdoPillarDirectY.Text = "Y方向"
        Me.rdoPillarDirectY.UseVisualStyleBackColor = True
        '
        'Label130
        '
        Me.Label130.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(152, 400)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(13, 12)
        Me.Label130.TabIndex = 34
        Me.Label130.Text = "R"
        '
        'Label131
        '
        Me.Label131.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(14, 402)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(29, 12)
        Me.Label131.TabIndex = 3
        Me.Label131.Text = "短期"
        '
        'Label132
        '
        Me.Label132.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(119, 400)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(11, 12)
        Me.Label132.TabIndex = 34
        Me.Label132.Text = "L"
        '
        'Label133
        '
        Me.Label133.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(119, 414)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(11, 12)
        Me.Label133.TabIndex = 34
        Me.Label133.Text = "L"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(95, 385)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(77, 43)
        Me.PictureBox2.TabIndex = 36
        Me.PictureBox2.TabStop = False
        '
        'Label134
        '
        Me.Label134.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(125, 400)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(11, 12)
        Me.Label134.TabIndex = 34
        Me.Label134.Text = "L"
        '
        'Label135
        '
        Me.Label135.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(14, 387)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(29, 12)
        Me.Label135.TabIndex = 3
        Me.Label135.Text = "長期"
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BackColor = System.Drawing.Color.Fuchsia
        Me.Panel8.Location = New System.Drawing.Point(49, 402)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(41, 10)
        Me.Panel8.TabIndex = 4
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.BackColor = System.Drawing.Color.Blue
        Me.Panel9.Location = New System.Drawing.Point(49, 387)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(41, 10)
        Me.Panel9.TabIndex = 4
        '
        'Panel10
        '
        Me.Panel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel10.BackColor = System.Drawing.Color.Green
        Me.Panel10.Location = New System.Drawing.Point(49, 417)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(41, 10)
        Me.Panel10.TabIndex = 5
        '
        'Label136
        '
        Me.Label136.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(14, 416)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(29, 12)
        Me.Label136.TabIndex = 3
        Me.Label136.Text = "終局"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1066, 712)
        Me.Controls.Add(Me.spcFull)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NCベースP柱脚検定"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.spcFull.Panel1.ResumeLayout(False)
        Me.spcFull.Panel1.PerformLayout()
        Me.spcFull.Panel2.ResumeLayout(False)
        Me.spcFull.ResumeLayout(False)
        Me.AbovePanel.ResumeLayout(False)
        Me.AbovePanel.PerformLayout()
        CType(Me.dgvColumnList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpgColumnInfo.ResumeLayout(False)
        Me.spc_BelowTab1L.Panel1.ResumeLayout(False)
        Me.spc_BelowTab1L.Panel1.PerformLayout()
        Me.spc_BelowTab1L.Panel2.ResumeLayout(False)
        Me.spc_BelowTab1L.ResumeLayout(False)
        CType(Me.picCalreLinModel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spc_BelowTab1R.Panel1.ResumeLayout(False)
        Me.spc_BelowTab1R.Panel1.PerformLayout()
        Me.spc_BelowTab1R.Panel2.ResumeLayout(False)
        Me.spc_BelowTab1R.ResumeLayout(False)
        CType(Me.picHoopName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPillarPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRCPillar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNCSlab.ResumeLayout(False)
        Me.grpNCSlab.PerformLayout()
        Me.grpBase.ResumeLayout(False)
        Me.grpBase.PerformLayout()
        CType(Me.picBaseStirNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAnchor.ResumeLayout(False)
        Me.grpAnchor.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PicMainBeamStalap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgColumnGraph.ResumeLayout(False)
        Me.spc_BelowTab2.Panel1.ResumeLayout(False)
        Me.spc_BelowTab2.Panel1.PerformLayout()
        Me.spc_BelowTab2.Panel2.ResumeLayout(False)
        Me.spc_BelowTab2.Panel2.PerformLayout()
        Me.spc_BelowTab2.ResumeLayout(False)
        CType(Me.dgvCalreLinGraphList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCalreLinGraph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMark, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgAnchor.ResumeLayout(False)
        Me.tpgAnchor.PerformLayout()
        CType(Me.dgvAnchorGraphList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvCalcReinStress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAnchor02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAnchor01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgPillarGraph.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvPillarGraphList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPillarGraph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
