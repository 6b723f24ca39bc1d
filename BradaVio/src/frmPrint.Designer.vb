Partial Class frmPrint
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrint))
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.picPrint = New System.Windows.Forms.PictureBox
        Me.grpSelectObject = New System.Windows.Forms.GroupBox
        Me.grpFloorSlab = New System.Windows.Forms.GroupBox
        Me.btnSlab = New System.Windows.Forms.Button
        Me.btnFloorNext = New System.Windows.Forms.Button
        Me.btnFloorPrev = New System.Windows.Forms.Button
        Me.grpPrintLoc = New System.Windows.Forms.GroupBox
        Me.btnPrintPagePrev = New System.Windows.Forms.Button
        Me.txtPrintPage = New System.Windows.Forms.TextBox
        Me.btnPrintPageTop = New System.Windows.Forms.Button
        Me.btnPrintPageLast = New System.Windows.Forms.Button
        Me.btnPrintPageNext = New System.Windows.Forms.Button
        Me.grpCalreLinKeyPlan = New System.Windows.Forms.GroupBox
        Me.chkDispValue = New System.Windows.Forms.CheckBox
        Me.chkDispList = New System.Windows.Forms.CheckBox
        Me.chkDispCorT = New System.Windows.Forms.CheckBox
        Me.rdoPillarKeyPlan = New System.Windows.Forms.RadioButton
        Me.rdoCalreLinKeyPlan = New System.Windows.Forms.RadioButton
        Me.rdoAnchorCalc = New System.Windows.Forms.RadioButton
        Me.rdoColumnGraph = New System.Windows.Forms.RadioButton
        Me.rdoCalreLinGraph = New System.Windows.Forms.RadioButton
        Me.rdoCoulmnList = New System.Windows.Forms.RadioButton
        Me.grpPrintRange = New System.Windows.Forms.GroupBox
        Me.btnListSelect = New System.Windows.Forms.Button
        Me.rdoCalreLinAll = New System.Windows.Forms.RadioButton
        Me.rdoCalreLinList = New System.Windows.Forms.RadioButton
        Me.rdoCalreLinCurrent = New System.Windows.Forms.RadioButton
        Me.btnPreview = New System.Windows.Forms.Button
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.btnPrintProperty = New System.Windows.Forms.Button
        Me.txtPrinterName = New System.Windows.Forms.TextBox
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.btnHome = New System.Windows.Forms.Button
        Me.btnZoomOut = New System.Windows.Forms.Button
        Me.btnZoomIn = New System.Windows.Forms.Button
        Me.btnFloorSlab = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        CType(Me.picPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelectObject.SuspendLayout()
        Me.grpFloorSlab.SuspendLayout()
        Me.grpPrintLoc.SuspendLayout()
        Me.grpCalreLinKeyPlan.SuspendLayout()
        Me.grpPrintRange.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(524, 544)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 22)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(445, 544)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(73, 21)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "印刷"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.picPrint)
        Me.Panel1.Location = New System.Drawing.Point(13, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(395, 493)
        Me.Panel1.TabIndex = 2
        '
        'picPrint
        '
        Me.picPrint.BackColor = System.Drawing.Color.White
        Me.picPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPrint.Location = New System.Drawing.Point(0, 0)
        Me.picPrint.Name = "picPrint"
        Me.picPrint.Size = New System.Drawing.Size(391, 489)
        Me.picPrint.TabIndex = 0
        Me.picPrint.TabStop = False
        '
        'grpSelectObject
        '
        Me.grpSelectObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSelectObject.Controls.Add(Me.grpFloorSlab)
        Me.grpSelectObject.Controls.Add(Me.grpPrintLoc)
        Me.grpSelectObject.Controls.Add(Me.grpCalreLinKeyPlan)
        Me.grpSelectObject.Controls.Add(Me.rdoPillarKeyPlan)
        Me.grpSelectObject.Controls.Add(Me.rdoCalreLinKeyPlan)
        Me.grpSelectObject.Controls.Add(Me.rdoAnchorCalc)
        Me.grpSelectObject.Controls.Add(Me.rdoColumnGraph)
        Me.grpSelectObject.Controls.Add(Me.rdoCalreLinGraph)
        Me.grpSelectObject.Controls.Add(Me.rdoCoulmnList)
        Me.grpSelectObject.Location = New System.Drawing.Point(418, 49)
        Me.grpSelectObject.Name = "grpSelectObject"
        Me.grpSelectObject.Size = New System.Drawing.Size(180, 347)
        Me.grpSelectObject.TabIndex = 3
        Me.grpSelectObject.TabStop = False
        Me.grpSelectObject.Text = "【印刷対象】"
        '
        'grpFloorSlab
        '
        Me.grpFloorSlab.Controls.Add(Me.btnSlab)
        Me.grpFloorSlab.Controls.Add(Me.btnFloorNext)
        Me.grpFloorSlab.Controls.Add(Me.btnFloorPrev)
        Me.grpFloorSlab.Location = New System.Drawing.Point(6, 293)
        Me.grpFloorSlab.Name = "grpFloorSlab"
        Me.grpFloorSlab.Size = New System.Drawing.Size(167, 48)
        Me.grpFloorSlab.TabIndex = 6
        Me.grpFloorSlab.TabStop = False
        Me.grpFloorSlab.Visible = False
        '
        'btnSlab
        '
        Me.btnSlab.Location = New System.Drawing.Point(6, 15)
        Me.btnSlab.Name = "btnSlab"
        Me.btnSlab.Size = New System.Drawing.Size(93, 27)
        Me.btnSlab.TabIndex = 1
        Me.btnSlab.Text = "床スラブ"
        Me.btnSlab.UseVisualStyleBackColor = True
        '
        'btnFloorNext
        '
        Me.btnFloorNext.Location = New System.Drawing.Point(133, 14)
        Me.btnFloorNext.Name = "btnFloorNext"
        Me.btnFloorNext.Size = New System.Drawing.Size(25, 28)
        Me.btnFloorNext.TabIndex = 0
        Me.btnFloorNext.Text = ">"
        Me.btnFloorNext.UseVisualStyleBackColor = True
        '
        'btnFloorPrev
        '
        Me.btnFloorPrev.Location = New System.Drawing.Point(105, 14)
        Me.btnFloorPrev.Name = "btnFloorPrev"
        Me.btnFloorPrev.Size = New System.Drawing.Size(25, 28)
        Me.btnFloorPrev.TabIndex = 0
        Me.btnFloorPrev.Text = "<"
        Me.btnFloorPrev.UseVisualStyleBackColor = True
        '
        'grpPrintLoc
        '
        Me.grpPrintLoc.Controls.Add(Me.btnPrintPagePrev)
        Me.grpPrintLoc.Controls.Add(Me.txtPrintPage)
        Me.grpPrintLoc.Controls.Add(Me.btnPrintPageTop)
        Me.grpPrintLoc.Controls.Add(Me.btnPrintPageLast)
        Me.grpPrintLoc.Controls.Add(Me.btnPrintPageNext)
        Me.grpPrintLoc.Location = New System.Drawing.Point(6, 243)
        Me.grpPrintLoc.Name = "grpPrintLoc"
        Me.grpPrintLoc.Size = New System.Drawing.Size(168, 48)
        Me.grpPrintLoc.TabIndex = 5
        Me.grpPrintLoc.TabStop = False
        '
        'btnPrintPagePrev
        '
        Me.btnPrintPagePrev.Location = New System.Drawing.Point(35, 15)
        Me.btnPrintPagePrev.Name = "btnPrintPagePrev"
        Me.btnPrintPagePrev.Size = New System.Drawing.Size(25, 25)
        Me.btnPrintPagePrev.TabIndex = 3
        Me.btnPrintPagePrev.Text = "<"
        Me.btnPrintPagePrev.UseVisualStyleBackColor = True
        '
        'txtPrintPage
        '
        Me.txtPrintPage.Location = New System.Drawing.Point(62, 17)
        Me.txtPrintPage.Name = "txtPrintPage"
        Me.txtPrintPage.Size = New System.Drawing.Size(37, 19)
        Me.txtPrintPage.TabIndex = 4
        Me.txtPrintPage.Text = "1"
        '
        'btnPrintPageTop
        '
        Me.btnPrintPageTop.Location = New System.Drawing.Point(6, 15)
        Me.btnPrintPageTop.Name = "btnPrintPageTop"
        Me.btnPrintPageTop.Size = New System.Drawing.Size(25, 25)
        Me.btnPrintPageTop.TabIndex = 3
        Me.btnPrintPageTop.Text = "|<"
        Me.btnPrintPageTop.UseVisualStyleBackColor = True
        '
        'btnPrintPageLast
        '
        Me.btnPrintPageLast.Location = New System.Drawing.Point(133, 14)
        Me.btnPrintPageLast.Name = "btnPrintPageLast"
        Me.btnPrintPageLast.Size = New System.Drawing.Size(25, 25)
        Me.btnPrintPageLast.TabIndex = 3
        Me.btnPrintPageLast.Text = ">|"
        Me.btnPrintPageLast.UseVisualStyleBackColor = True
        '
        'btnPrintPageNext
        '
        Me.btnPrintPageNext.Location = New System.Drawing.Point(105, 14)
        Me.btnPrintPageNext.Name = "btnPrintPageNext"
        Me.btnPrintPageNext.Size = New System.Drawing.Size(25, 25)
        Me.btnPrintPageNext.TabIndex = 3
        Me.btnPrintPageNext.Text = ">"
        Me.btnPrintPageNext.UseVisualStyleBackColor = True
        '
        'grpCalreLinKeyPlan
        '
        Me.grpCalreLinKeyPlan.Controls.Add(Me.chkDispValue)
        Me.grpCalreLinKeyPlan.Controls.Add(Me.chkDispList)
        Me.grpCalreLinKeyPlan.Controls.Add(Me.chkDispCorT)
        Me.grpCalreLinKeyPlan.Location = New System.Drawing.Point(6, 171)
        Me.grpCalreLinKeyPlan.Name = "grpCalreLinKeyPlan"
        Me.grpCalreLinKeyPlan.Size = New System.Drawing.Size(168, 62)
        Me.grpCalreLinKeyPlan.TabIndex = 4
        Me.grpCalreLinKeyPlan.TabStop = False
        '
        'chkDispValue
        '
        Me.chkDispValue.AutoSize = True
        Me.chkDispValue.Checked = True
        Me.chkDispValue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDispValue.Location = New System.Drawing.Point(6, 10)
        Me.chkDispValue.Name = "chkDispValue"
        Me.chkDispValue.Size = New System.Drawing.Size(84, 16)
        Me.chkDispValue.TabIndex = 34
        Me.chkDispValue.Text = "検定値表示"
        Me.chkDispValue.UseVisualStyleBackColor = True
        '
        'chkDispList
        '
        Me.chkDispList.AutoSize = True
        Me.chkDispList.Location = New System.Drawing.Point(6, 54)
        Me.chkDispList.Name = "chkDispList"
        Me.chkDispList.Size = New System.Drawing.Size(96, 16)
        Me.chkDispList.TabIndex = 36
        Me.chkDispList.Text = "検定情報表示"
        Me.chkDispList.UseVisualStyleBackColor = True
        Me.chkDispList.Visible = False
        '
        'chkDispCorT
        '
        Me.chkDispCorT.AutoSize = True
        Me.chkDispCorT.Location = New System.Drawing.Point(6, 32)
        Me.chkDispCorT.Name = "chkDispCorT"
        Me.chkDispCorT.Size = New System.Drawing.Size(96, 16)
        Me.chkDispCorT.TabIndex = 35
        Me.chkDispCorT.Text = "圧縮引張表示"
        Me.chkDispCorT.UseVisualStyleBackColor = True
        '
        'rdoPillarKeyPlan
        '
        Me.rdoPillarKeyPlan.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoPillarKeyPlan.Location = New System.Drawing.Point(6, 144)
        Me.rdoPillarKeyPlan.Name = "rdoPillarKeyPlan"
        Me.rdoPillarKeyPlan.Size = New System.Drawing.Size(168, 21)
        Me.rdoPillarKeyPlan.TabIndex = 3
        Me.rdoPillarKeyPlan.Text = "柱型部-キープラン"
        Me.rdoPillarKeyPlan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoPillarKeyPlan.UseVisualStyleBackColor = True
        '
        'rdoCalreLinKeyPlan
        '
        Me.rdoCalreLinKeyPlan.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCalreLinKeyPlan.Location = New System.Drawing.Point(6, 117)
        Me.rdoCalreLinKeyPlan.Name = "rdoCalreLinKeyPlan"
        Me.rdoCalreLinKeyPlan.Size = New System.Drawing.Size(168, 21)
        Me.rdoCalreLinKeyPlan.TabIndex = 3
        Me.rdoCalreLinKeyPlan.Text = "柱脚部-キープラン"
        Me.rdoCalreLinKeyPlan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoCalreLinKeyPlan.UseVisualStyleBackColor = True
        '
        'rdoAnchorCalc
        '
        Me.rdoAnchorCalc.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoAnchorCalc.Location = New System.Drawing.Point(6, 91)
        Me.rdoAnchorCalc.Name = "rdoAnchorCalc"
        Me.rdoAnchorCalc.Size = New System.Drawing.Size(168, 21)
        Me.rdoAnchorCalc.TabIndex = 3
        Me.rdoAnchorCalc.Text = "せん断力･ｱﾝｶｰﾎﾞﾙﾄ定着計算"
        Me.rdoAnchorCalc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoAnchorCalc.UseVisualStyleBackColor = True
        '
        'rdoColumnGraph
        '
        Me.rdoColumnGraph.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoColumnGraph.Location = New System.Drawing.Point(6, 64)
        Me.rdoColumnGraph.Name = "rdoColumnGraph"
        Me.rdoColumnGraph.Size = New System.Drawing.Size(168, 21)
        Me.rdoColumnGraph.TabIndex = 3
        Me.rdoColumnGraph.Text = "柱型部-耐力情報"
        Me.rdoColumnGraph.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColumnGraph.UseVisualStyleBackColor = True
        '
        'rdoCalreLinGraph
        '
        Me.rdoCalreLinGraph.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCalreLinGraph.Location = New System.Drawing.Point(6, 39)
        Me.rdoCalreLinGraph.Name = "rdoCalreLinGraph"
        Me.rdoCalreLinGraph.Size = New System.Drawing.Size(168, 21)
        Me.rdoCalreLinGraph.TabIndex = 3
        Me.rdoCalreLinGraph.Text = "柱脚部-耐力情報"
        Me.rdoCalreLinGraph.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoCalreLinGraph.UseVisualStyleBackColor = True
        '
        'rdoCoulmnList
        '
        Me.rdoCoulmnList.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCoulmnList.Checked = True
        Me.rdoCoulmnList.Location = New System.Drawing.Point(6, 15)
        Me.rdoCoulmnList.Name = "rdoCoulmnList"
        Me.rdoCoulmnList.Size = New System.Drawing.Size(168, 21)
        Me.rdoCoulmnList.TabIndex = 3
        Me.rdoCoulmnList.TabStop = True
        Me.rdoCoulmnList.Text = "柱・柱脚リスト"
        Me.rdoCoulmnList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoCoulmnList.UseVisualStyleBackColor = True
        '
        'grpPrintRange
        '
        Me.grpPrintRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPrintRange.Controls.Add(Me.btnListSelect)
        Me.grpPrintRange.Controls.Add(Me.rdoCalreLinAll)
        Me.grpPrintRange.Controls.Add(Me.rdoCalreLinList)
        Me.grpPrintRange.Controls.Add(Me.rdoCalreLinCurrent)
        Me.grpPrintRange.Location = New System.Drawing.Point(418, 402)
        Me.grpPrintRange.Name = "grpPrintRange"
        Me.grpPrintRange.Size = New System.Drawing.Size(180, 91)
        Me.grpPrintRange.TabIndex = 5
        Me.grpPrintRange.TabStop = False
        Me.grpPrintRange.Text = "印刷範囲"
        Me.grpPrintRange.Visible = False
        '
        'btnListSelect
        '
        Me.btnListSelect.Location = New System.Drawing.Point(101, 60)
        Me.btnListSelect.Name = "btnListSelect"
        Me.btnListSelect.Size = New System.Drawing.Size(73, 20)
        Me.btnListSelect.TabIndex = 5
        Me.btnListSelect.Text = "選択"
        Me.btnListSelect.UseVisualStyleBackColor = True
        '
        'rdoCalreLinAll
        '
        Me.rdoCalreLinAll.AutoSize = True
        Me.rdoCalreLinAll.Location = New System.Drawing.Point(10, 18)
        Me.rdoCalreLinAll.Name = "rdoCalreLinAll"
        Me.rdoCalreLinAll.Size = New System.Drawing.Size(52, 16)
        Me.rdoCalreLinAll.TabIndex = 0
        Me.rdoCalreLinAll.Text = "すべて"
        Me.rdoCalreLinAll.UseVisualStyleBackColor = True
        '
        'rdoCalreLinList
        '
        Me.rdoCalreLinList.AutoSize = True
        Me.rdoCalreLinList.Location = New System.Drawing.Point(10, 62)
        Me.rdoCalreLinList.Name = "rdoCalreLinList"
        Me.rdoCalreLinList.Size = New System.Drawing.Size(89, 16)
        Me.rdoCalreLinList.TabIndex = 1
        Me.rdoCalreLinList.Text = "リストから指定"
        Me.rdoCalreLinList.UseVisualStyleBackColor = True
        '
        'rdoCalreLinCurrent
        '
        Me.rdoCalreLinCurrent.AutoSize = True
        Me.rdoCalreLinCurrent.Checked = True
        Me.rdoCalreLinCurrent.Location = New System.Drawing.Point(10, 40)
        Me.rdoCalreLinCurrent.Name = "rdoCalreLinCurrent"
        Me.rdoCalreLinCurrent.Size = New System.Drawing.Size(87, 16)
        Me.rdoCalreLinCurrent.TabIndex = 1
        Me.rdoCalreLinCurrent.TabStop = True
        Me.rdoCalreLinCurrent.Text = "現在のページ"
        Me.rdoCalreLinCurrent.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Location = New System.Drawing.Point(12, 544)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(109, 22)
        Me.btnPreview.TabIndex = 4
        Me.btnPreview.Text = "印刷プレビュー"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'btnPrintProperty
        '
        Me.btnPrintProperty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintProperty.Location = New System.Drawing.Point(470, 12)
        Me.btnPrintProperty.Name = "btnPrintProperty"
        Me.btnPrintProperty.Size = New System.Drawing.Size(128, 21)
        Me.btnPrintProperty.TabIndex = 5
        Me.btnPrintProperty.Text = "プロパティ"
        Me.btnPrintProperty.UseVisualStyleBackColor = True
        '
        'txtPrinterName
        '
        Me.txtPrinterName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrinterName.Location = New System.Drawing.Point(13, 11)
        Me.txtPrinterName.Name = "txtPrinterName"
        Me.txtPrinterName.ReadOnly = True
        Me.txtPrinterName.Size = New System.Drawing.Size(438, 19)
        Me.txtPrinterName.TabIndex = 6
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'btnHome
        '
        Me.btnHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHome.Location = New System.Drawing.Point(552, 497)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(47, 41)
        Me.btnHome.TabIndex = 29
        Me.btnHome.Text = "全図"
        Me.btnHome.UseVisualStyleBackColor = True
        '
        'btnZoomOut
        '
        Me.btnZoomOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZoomOut.Location = New System.Drawing.Point(505, 519)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(44, 19)
        Me.btnZoomOut.TabIndex = 27
        Me.btnZoomOut.Text = "縮小"
        Me.btnZoomOut.UseVisualStyleBackColor = True
        '
        'btnZoomIn
        '
        Me.btnZoomIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZoomIn.Location = New System.Drawing.Point(505, 497)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(44, 19)
        Me.btnZoomIn.TabIndex = 28
        Me.btnZoomIn.Text = "拡大"
        Me.btnZoomIn.UseVisualStyleBackColor = True
        '
        'btnFloorSlab
        '
        Me.btnFloorSlab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFloorSlab.Location = New System.Drawing.Point(221, 542)
        Me.btnFloorSlab.Name = "btnFloorSlab"
        Me.btnFloorSlab.Size = New System.Drawing.Size(168, 21)
        Me.btnFloorSlab.TabIndex = 30
        Me.btnFloorSlab.Text = "床スラブ"
        Me.btnFloorSlab.UseVisualStyleBackColor = True
        Me.btnFloorSlab.Visible = False
        '
        'frmPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(611, 578)
        Me.Controls.Add(Me.btnFloorSlab)
        Me.Controls.Add(Me.grpPrintRange)
        Me.Controls.Add(Me.btnHome)
        Me.Controls.Add(Me.btnZoomOut)
        Me.Controls.Add(Me.btnZoomIn)
        Me.Controls.Add(Me.txtPrinterName)
        Me.Controls.Add(Me.btnPrintProperty)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.grpSelectObject)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnClose)
        Me.MinimizeBox = False
        Me.Name = "frmPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "印刷設定"
        Me.Panel1.ResumeLayout(False)
        CType(Me.picPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelectObject.ResumeLayout(False)
        Me.grpFloorSlab.ResumeLayout(False)
        Me.grpPrintLoc.ResumeLayout(False)
        Me.grpPrintLoc.PerformLayout()
        Me.grpCalreLinKeyPlan.ResumeLayout(False)
        Me.grpCalreLinKeyPlan.PerformLayout()
        Me.grpPrintRange.ResumeLayout(False)
        Me.grpPrintRange.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
