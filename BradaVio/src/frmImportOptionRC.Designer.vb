<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportOptionRC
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.OptRCType1 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CmdshowPicture = New System.Windows.Forms.Button
        Me.OptRCVector1 = New System.Windows.Forms.RadioButton
        Me.OptRCVector0 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.OptRCType0 = New System.Windows.Forms.RadioButton
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(398, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(365, 96)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "【柱型部の設計方法】"
        Me.GroupBox1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(218, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "（設計ﾊﾝﾄﾞﾌﾞｯｸ付録2.）"
        '
        'OptRCType1
        '
        Me.OptRCType1.AutoSize = True
        Me.OptRCType1.Checked = True
        Me.OptRCType1.Location = New System.Drawing.Point(1, 188)
        Me.OptRCType1.Name = "OptRCType1"
        Me.OptRCType1.Size = New System.Drawing.Size(184, 16)
        Me.OptRCType1.TabIndex = 3
        Me.OptRCType1.TabStop = True
        Me.OptRCType1.Text = "詳細設計*による配筋例にしたがう"
        Me.OptRCType1.UseVisualStyleBackColor = True
        Me.OptRCType1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CmdshowPicture)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 52)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(210, 37)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "配筋例のRC柱型（設計ﾊﾝﾄﾞﾌﾞｯｸ付録2.）"
        Me.GroupBox2.Visible = False
        '
        'CmdshowPicture
        '
        Me.CmdshowPicture.Location = New System.Drawing.Point(128, 9)
        Me.CmdshowPicture.Name = "CmdshowPicture"
        Me.CmdshowPicture.Size = New System.Drawing.Size(48, 18)
        Me.CmdshowPicture.TabIndex = 2
        Me.CmdshowPicture.Text = "参照"
        Me.CmdshowPicture.UseVisualStyleBackColor = True
        '
        'OptRCVector1
        '
        Me.OptRCVector1.AutoSize = True
        Me.OptRCVector1.Location = New System.Drawing.Point(180, 188)
        Me.OptRCVector1.Name = "OptRCVector1"
        Me.OptRCVector1.Size = New System.Drawing.Size(116, 16)
        Me.OptRCVector1.TabIndex = 1
        Me.OptRCVector1.TabStop = True
        Me.OptRCVector1.Text = "引張側領域を採用"
        Me.OptRCVector1.UseVisualStyleBackColor = True
        Me.OptRCVector1.Visible = False
        '
        'OptRCVector0
        '
        Me.OptRCVector0.AutoSize = True
        Me.OptRCVector0.Location = New System.Drawing.Point(180, 174)
        Me.OptRCVector0.Name = "OptRCVector0"
        Me.OptRCVector0.Size = New System.Drawing.Size(116, 16)
        Me.OptRCVector0.TabIndex = 0
        Me.OptRCVector0.TabStop = True
        Me.OptRCVector0.Text = "圧縮側領域を採用"
        Me.OptRCVector0.UseVisualStyleBackColor = True
        Me.OptRCVector0.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "仮定断面の選択"
        '
        'OptRCType0
        '
        Me.OptRCType0.AutoSize = True
        Me.OptRCType0.Location = New System.Drawing.Point(1, 174)
        Me.OptRCType0.Name = "OptRCType0"
        Me.OptRCType0.Size = New System.Drawing.Size(195, 16)
        Me.OptRCType0.TabIndex = 0
        Me.OptRCType0.Text = "柱型のみのRC柱と見做し耐力検定"
        Me.OptRCType0.UseVisualStyleBackColor = True
        Me.OptRCType0.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(302, 178)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(65, 23)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(373, 179)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(67, 22)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(428, 156)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "【柱型部の設計方法】"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(26, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(247, 12)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "（設計ハンドブックの詳細設計例を参照してください）"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(343, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "ＲＣ柱型部のせん断耐力の検定は、基本的には、独自に行ってください。"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(375, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "独自に、立ち上げ鉄筋と基礎梁のスターラップによる定着計算を行い検定する。"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(288, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "詳細設計例による配筋を採用する。（設計ハンドブック参照）"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Enabled = False
        Me.RadioButton2.Location = New System.Drawing.Point(6, 120)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(329, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "立ち上げ筋を柱主筋とし、柱脚応力によりＲＣ柱として検定する。"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 18)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(156, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "アンカーボルトの定着の検討"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'frmImportOptionRC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 216)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.OptRCVector1)
        Me.Controls.Add(Me.OptRCType1)
        Me.Controls.Add(Me.OptRCVector0)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.OptRCType0)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmImportOptionRC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "柱型部検定に関するオプション設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OptRCType0 As System.Windows.Forms.RadioButton
    Friend WithEvents OptRCType1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdshowPicture As System.Windows.Forms.Button
    Friend WithEvents OptRCVector1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptRCVector0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
