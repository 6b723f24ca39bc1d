<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlaunchMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmlaunchMain))
        Me.btnStartAnc = New System.Windows.Forms.Button()
        Me.btnStartRC = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.btnManualRed = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpManualRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpManualBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpUpdateHistry = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHelpExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnManualBlue = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblURLInfomation = New System.Windows.Forms.Label()
        Me.btnStartP_Anc = New System.Windows.Forms.Button()
        Me.btnStartP_RC = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.btnManualExRed = New System.Windows.Forms.Button()
        Me.btnManualExBlue = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnStartAnc
        '
        Me.btnStartAnc.BackColor = System.Drawing.Color.Red
        Me.btnStartAnc.Location = New System.Drawing.Point(215, 302)
        Me.btnStartAnc.Name = "btnStartAnc"
        Me.btnStartAnc.Size = New System.Drawing.Size(39, 38)
        Me.btnStartAnc.TabIndex = 0
        Me.btnStartAnc.Text = "Ex2赤"
        Me.btnStartAnc.UseVisualStyleBackColor = False
        '
        'btnStartRC
        '
        Me.btnStartRC.BackColor = System.Drawing.Color.Blue
        Me.btnStartRC.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnStartRC.Location = New System.Drawing.Point(321, 302)
        Me.btnStartRC.Name = "btnStartRC"
        Me.btnStartRC.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnStartRC.Size = New System.Drawing.Size(40, 38)
        Me.btnStartRC.TabIndex = 1
        Me.btnStartRC.Text = "Ex2青"
        Me.btnStartRC.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(427, 312)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(101, 26)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "終了"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.Location = New System.Drawing.Point(98, 116)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(430, 80)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = "・NCベースPの耐力の検定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・アンカーボルトの基礎への定着耐力（コーン破壊の防止）の検定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（設計ハンドブックの「R" & _
            "C基礎柱型の詳細設計例」に対応しています。）"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox2.Location = New System.Drawing.Point(98, 202)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(430, 80)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Text = "・NCベースPの耐力検定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・礎柱をRCの柱として耐力検定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（柱脚の存在応力に対応したRCの柱として耐力を検定します。設計ハンドブックの「RC基礎柱型の詳細設計例」と" & _
            "は対応しておりません。）"
        '
        'btnManualRed
        '
        Me.btnManualRed.Location = New System.Drawing.Point(429, 167)
        Me.btnManualRed.Name = "btnManualRed"
        Me.btnManualRed.Size = New System.Drawing.Size(88, 20)
        Me.btnManualRed.TabIndex = 4
        Me.btnManualRed.Text = "赤マニュアル"
        Me.btnManualRed.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(534, 26)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpVersion, Me.mnuHelpManualRed, Me.mnuHelpManualBlue, Me.mnuHelpUpdateHistry, Me.ToolStripSeparator1, Me.btnHelpExit})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(75, 22)
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuHelpVersion
        '
        Me.mnuHelpVersion.Name = "mnuHelpVersion"
        Me.mnuHelpVersion.Size = New System.Drawing.Size(191, 22)
        Me.mnuHelpVersion.Text = "バージョン情報(&V)"
        '
        'mnuHelpManualRed
        '
        Me.mnuHelpManualRed.Name = "mnuHelpManualRed"
        Me.mnuHelpManualRed.Size = New System.Drawing.Size(191, 22)
        Me.mnuHelpManualRed.Text = "赤マニュアル(&R)"
        '
        'mnuHelpManualBlue
        '
        Me.mnuHelpManualBlue.Name = "mnuHelpManualBlue"
        Me.mnuHelpManualBlue.Size = New System.Drawing.Size(191, 22)
        Me.mnuHelpManualBlue.Text = "青マニュアル(&B)"
        '
        'mnuHelpUpdateHistry
        '
        Me.mnuHelpUpdateHistry.Name = "mnuHelpUpdateHistry"
        Me.mnuHelpUpdateHistry.Size = New System.Drawing.Size(191, 22)
        Me.mnuHelpUpdateHistry.Text = "アップデート履歴(&H)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(188, 6)
        '
        'btnHelpExit
        '
        Me.btnHelpExit.Name = "btnHelpExit"
        Me.btnHelpExit.Size = New System.Drawing.Size(191, 22)
        Me.btnHelpExit.Text = "終了(&X)"
        '
        'btnManualBlue
        '
        Me.btnManualBlue.Location = New System.Drawing.Point(429, 255)
        Me.btnManualBlue.Name = "btnManualBlue"
        Me.btnManualBlue.Size = New System.Drawing.Size(88, 20)
        Me.btnManualBlue.TabIndex = 4
        Me.btnManualBlue.Text = "青マニュアル"
        Me.btnManualBlue.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 285)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "URL:"
        '
        'lblURLInfomation
        '
        Me.lblURLInfomation.AutoSize = True
        Me.lblURLInfomation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblURLInfomation.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblURLInfomation.ForeColor = System.Drawing.Color.Blue
        Me.lblURLInfomation.Location = New System.Drawing.Point(47, 285)
        Me.lblURLInfomation.Name = "lblURLInfomation"
        Me.lblURLInfomation.Size = New System.Drawing.Size(39, 12)
        Me.lblURLInfomation.TabIndex = 7
        Me.lblURLInfomation.Text = "http://"
        '
        'btnStartP_Anc
        '
        Me.btnStartP_Anc.BackColor = System.Drawing.Color.Red
        Me.btnStartP_Anc.Image = CType(resources.GetObject("btnStartP_Anc.Image"), System.Drawing.Image)
        Me.btnStartP_Anc.Location = New System.Drawing.Point(12, 116)
        Me.btnStartP_Anc.Name = "btnStartP_Anc"
        Me.btnStartP_Anc.Size = New System.Drawing.Size(80, 80)
        Me.btnStartP_Anc.TabIndex = 8
        Me.btnStartP_Anc.UseVisualStyleBackColor = False
        '
        'btnStartP_RC
        '
        Me.btnStartP_RC.BackColor = System.Drawing.Color.Blue
        Me.btnStartP_RC.Image = CType(resources.GetObject("btnStartP_RC.Image"), System.Drawing.Image)
        Me.btnStartP_RC.Location = New System.Drawing.Point(12, 202)
        Me.btnStartP_RC.Name = "btnStartP_RC"
        Me.btnStartP_RC.Size = New System.Drawing.Size(79, 80)
        Me.btnStartP_RC.TabIndex = 9
        Me.btnStartP_RC.UseVisualStyleBackColor = False
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox3.Location = New System.Drawing.Point(12, 31)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(516, 80)
        Me.TextBox3.TabIndex = 10
        Me.TextBox3.Text = "[お願い]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「NCベース」は、新発売の[NCベースP」に集約する予定です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[NCベースP]は、同一型式の[NCベース" & _
            "EXⅡ」と「回転剛性と強度」が同じですので、「互換性」が認められています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「EXⅡで設計済みのデータ」でも、「Pの柱脚検定にインポート」" & _
            "して頂ければ、「P」として検定致します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "よろしくお願い致します。"
        '
        'btnManualExRed
        '
        Me.btnManualExRed.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnManualExRed.Location = New System.Drawing.Point(260, 321)
        Me.btnManualExRed.Name = "btnManualExRed"
        Me.btnManualExRed.Size = New System.Drawing.Size(55, 19)
        Me.btnManualExRed.TabIndex = 11
        Me.btnManualExRed.Text = "マニュアル"
        Me.btnManualExRed.UseVisualStyleBackColor = True
        '
        'btnManualExBlue
        '
        Me.btnManualExBlue.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnManualExBlue.Location = New System.Drawing.Point(366, 319)
        Me.btnManualExBlue.Name = "btnManualExBlue"
        Me.btnManualExBlue.Size = New System.Drawing.Size(55, 19)
        Me.btnManualExBlue.TabIndex = 11
        Me.btnManualExBlue.Text = "マニュアル"
        Me.btnManualExBlue.UseVisualStyleBackColor = True
        '
        'frmlaunchMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 344)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnManualExBlue)
        Me.Controls.Add(Me.btnManualExRed)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.btnStartP_RC)
        Me.Controls.Add(Me.btnStartP_Anc)
        Me.Controls.Add(Me.lblURLInfomation)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnManualBlue)
        Me.Controls.Add(Me.btnManualRed)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnStartRC)
        Me.Controls.Add(Me.btnStartAnc)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmlaunchMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NCベースP柱脚検定"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnStartAnc As System.Windows.Forms.Button
    Friend WithEvents btnStartRC As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents btnManualRed As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpManualRed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpManualBlue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpUpdateHistry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHelpExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnManualBlue As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblURLInfomation As System.Windows.Forms.Label
    Public WithEvents btnStartP_Anc As System.Windows.Forms.Button
    Friend WithEvents btnStartP_RC As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents btnManualExRed As System.Windows.Forms.Button
    Friend WithEvents btnManualExBlue As System.Windows.Forms.Button

End Class
