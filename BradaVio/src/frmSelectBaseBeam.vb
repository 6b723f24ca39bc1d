' Edits the reinforcement settings held in gDefine.m_pillar: stirrup bar size, grade, count and
' pitch, and main bar size, grade and count. The caller must run subSetForm before showing the
' form. That call fills the combo lists, loads the stored values and, depending on
' m_nCalcEntryLevel, may replace them with the standard row for the model from
' T_StandardCombinationP. Once loaded, every user change goes through effectCalc, which redraws
' the stirrup picture and marks the values as own calculation (2) instead of handbook (1). OK
' copies the combo texts back into gDefine.m_pillar and sets m_bResult; Cancel changes nothing.
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop
Public Class frmSelectBaseBeam
    Dim g_frmMain As frmMain
    ''' <summary>
    ''' Set True only by btnOK_Click, which also writes the values back; it is False from the start
    ''' of subSetForm and after Cancel or closing the window.
    ''' </summary>
    Public m_bResult As Boolean
    ''' <summary>
    ''' Stays False while subSetForm fills the combos, so the change events raised by that filling
    ''' do not call effectCalc and switch the method to own calculation; it is set True once loading
    ''' is finished.
    ''' </summary>
    Dim g_bShown As Boolean = False
    Dim g_strCalreLinModel As String '適用モデル名称
    ''' <summary>
    ''' Decision method, 1 for handbook and 2 for own calculation; dispValueText keeps it in step
    ''' with the label, and setDialogValue stores it.
    ''' </summary>
    Dim g_nCaseHandbookBase As Integer


    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Clears first so calling it again does not duplicate entries; index 1 in this list is "D13".
    ''' </summary>
    Private Sub initReinName(ByRef objCombo As ComboBox)

        objCombo.Items.Clear()
        objCombo.Items.Add("D10")
        objCombo.Items.Add("D13")
        objCombo.Items.Add("D16")
        objCombo.Items.Add("D19")
        objCombo.Items.Add("D22")
        objCombo.Items.Add("D25")
        objCombo.Items.Add("D29")
        objCombo.Items.Add("D32")
        objCombo.Items.Add("D35")
        objCombo.Items.Add("D38")
        objCombo.Items.Add("D41")
        objCombo.Items.Add("D51")
    End Sub

    '鉄筋材質用コンボの設定
    Private Sub initReinMaterial(ByRef objCombo As ComboBox)

        objCombo.Items.Clear()
        objCombo.Items.Add("SD295")
        objCombo.Items.Add("SD345")
        objCombo.Items.Add("SD390")
    End Sub
    'ダイアログ初期化
    Private Sub initForm()

        Dim i As Integer
        '鉄筋名リストを初期設定
        Call initReinName(cmbBaseStir)
        ' Index 1 selects "D13"; the stored values loaded in subSetForm override this.
        cmbBaseStir.SelectedIndex = 1
        Call initReinName(cmbBaseMain)
        cmbBaseMain.SelectedIndex = 1

        '鉄筋材質リストを初期設定
        Call initReinMaterial(cmbBaseStirMaterial)
        cmbBaseStirMaterial.SelectedIndex = 0
        Call initReinMaterial(cmbBaseMainMaterial)
        cmbBaseMainMaterial.SelectedIndex = 0

        '本数リスト設定
        cmbBaseStirNum.Items.Clear()
        ' The count list is "0" followed by 2 to 6, so 1 is not offered and index 1 means "2"; "0"
        ' hides the stirrup inputs in drawStirrupMark.
        cmbBaseStirNum.Items.Add("0")
        For i = 2 To 6
            cmbBaseStirNum.Items.Add(i.ToString())
        Next
        cmbBaseStirNum.SelectedIndex = 1
        'ピッチリスト設定
        cmbStirPitch.Items.Clear()
        cmbStirPitch.Items.Add("100")
        cmbStirPitch.Items.Add("125")
        cmbStirPitch.Items.Add("150")
        cmbStirPitch.Items.Add("200")
        cmbStirPitch.Items.Add("250")
        cmbStirPitch.Items.Add("300")
        cmbStirPitch.Items.Add("350")
        cmbStirPitch.Items.Add("400")
        cmbStirPitch.Items.Add("450")
        ' Index 2 selects a pitch of "150".
        cmbStirPitch.SelectedIndex = 2

        cmbNumBaseMain.Items.Clear()
        cmbNumBaseMain.Items.Add("2")
        cmbNumBaseMain.Items.Add("3")
        cmbNumBaseMain.Items.Add("4")
        cmbNumBaseMain.Items.Add("5")
        cmbNumBaseMain.Items.Add("6")
        cmbNumBaseMain.Items.Add("7")
        cmbNumBaseMain.Items.Add("8")
        cmbNumBaseMain.Items.Add("9")
        ' Index 0 selects a count of "2".
        cmbNumBaseMain.SelectedIndex = 0

    End Sub
    'ダイアログに初期値を設定
    Public Sub subSetForm(ByRef frm As frmMain)

        ' Reset at the start, so a dialog closed by any path other than OK reports False.
        Me.m_bResult = False

        '呼び出し元のフォームを格納
        Me.g_frmMain = frm

        ' The lists must exist before their Text is set below.
        Call initForm()
        g_strCalreLinModel = gDefine.m_pillar.strCalreLinModel

        ' Builds a name such as "D13" from the stored diameter 13; getSizeDiameter turns it back
        ' into 13 on OK.
        cmbBaseStir.Text = "D" & gDefine.m_pillar.nBaseStirDiameter.ToString
        Call setComboItemText(cmbBaseStirMaterial, gDefine.m_pillar.strBaseStirMaterial)
        Call setComboItemText(cmbBaseStirNum, CStr(gDefine.m_pillar.nBaseStirNum))
        cmbStirPitch.Text = gDefine.m_pillar.nBaseStirPitch.ToString
        cmbBaseMain.Text = addPrefixD(gDefine.m_pillar.nFootingbeamRadius.ToString)
        cmbBaseMainMaterial.Text = gDefine.m_pillar.strFootingbeamMaterial
        cmbNumBaseMain.Text = gDefine.m_pillar.nFootingbeamNum.ToString

        '配筋情報の初期値決定方法（設計ハンドブック/独自計算）
        g_nCaseHandbookBase = gDefine.m_pillar.nCaseHandbookBase

        '初期値決定方法の表示（設計ハンドブック/独自計算）
        Call dispValueText(g_nCaseHandbookBase)

        'V2.0.0.3
        '初期値を設定
        If m_nCalcEntryLevel < 3 Then

            ' May overwrite the values just loaded and reset the method to 1 when a matching row
            ' exists.
            DefaltSetting()
        End If
        ' Setting the flag before drawing means later user edits count as own calculation.
        g_bShown = True
        Call drawStirrupMark()

    End Sub
    '鉄筋名文字列から直径へ変換
    Private Function getSizeDiameter(ByVal strSize As String) As Integer

        ' Strips a leading "D" and reads the number with Val: "D16" gives 16, "16" gives 16, and
        ' "" or "abc" gives 0.
        Dim nRet As Integer

        nRet = 0
        If strSize <> "" Then   '値がある場合
            If strSize.Substring(0, 1) = "D" Then
                nRet = CInt(Val(strSize.Substring(1)))
            Else
                nRet = CInt(Val(strSize))
            End If

        End If

        Return (nRet)

    End Function
    '入力値をセット
    Private Sub setDialogValue()

        ' Reads the Text, not the selected item, so typed values are kept; non-numeric text
        ' becomes 0 through Val.
        gDefine.m_pillar.nBaseStirDiameter = getSizeDiameter(cmbBaseStir.Text)
        gDefine.m_pillar.strBaseStirMaterial = cmbBaseStirMaterial.Text
        gDefine.m_pillar.nBaseStirNum = CInt(Val(cmbBaseStirNum.Text))
        gDefine.m_pillar.nBaseStirPitch = CInt(Val(cmbStirPitch.Text))
        gDefine.m_pillar.nFootingbeamRadius = getSizeDiameter(cmbBaseMain.Text)
        gDefine.m_pillar.strFootingbeamMaterial = cmbBaseMainMaterial.Text
        gDefine.m_pillar.nFootingbeamNum = CInt(Val(cmbNumBaseMain.Text))
        gDefine.m_pillar.nCaseHandbookBase = g_nCaseHandbookBase

    End Sub


    ''' <summary>
    ''' Sets the result flag and copies the values before closing.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me.m_bResult = True
        Call setDialogValue()
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.m_bResult = False
        Me.Close()
    End Sub

    '補強筋の表示、非表示
    Private Sub visibleStirrupInfo(ByVal bEnable As Boolean)

        ' Only the stirrup inputs are hidden; the count combo stays visible so the user can change
        ' it back from 0, and the main bar inputs are always shown.
        cmbBaseStir.Visible = bEnable
        cmbBaseStirMaterial.Visible = bEnable
        cmbStirPitch.Visible = bEnable
        cmbBaseMain.Visible = True
        cmbBaseMainMaterial.Visible = True

    End Sub

    '補強筋図形の描画
    Private Sub drawStirrupMark()

        Dim nNum As Double

        Call visibleStirrupInfo(True)
        ' Any count other than 0 or 2 to 6, such as a typed "1" or "7", leaves the previous image
        ' in place.
        nNum = Val(cmbBaseStirNum.Text)
        If nNum = 0 Then     '0の場合なし
            Call visibleStirrupInfo(False)
            picBaseStirNum.Image = Nothing
        ElseIf nNum = 2 Then
            picBaseStirNum.Image = My.Resources.ST2
        ElseIf nNum = 3 Then
            picBaseStirNum.Image = My.Resources.ST3
        ElseIf nNum = 4 Then
            picBaseStirNum.Image = My.Resources.ST4
        ElseIf nNum = 5 Then
            picBaseStirNum.Image = My.Resources.ST5
        ElseIf nNum = 6 Then
            picBaseStirNum.Image = My.Resources.ST6
        End If
    End Sub

    ''' <summary>
    ''' Ignored until subSetForm has finished; afterwards any edit redraws the picture and switches
    ''' the method to 2.
    ''' </summary>
    Private Sub effectCalc()

        If g_bShown = True Then
            Call drawStirrupMark()
            Call dispValueText(2)   '決定方法を「1:設計ハンドブック=>2:独自計算」に変更
        End If

    End Sub

    '鉄筋断面決定方法を表示
    'nWay: 1:設計ハンドブックによる、2:独自計算による
    Private Sub dispValueText(ByVal nWay As Integer)

        '表示
        Select Case nWay
            ' Only 1 and 2 change the label; any other value leaves the text and colour as they
            ' were but is still stored below.
            Case 1
                txtInputValue.ForeColor = Color.Black
                txtInputValue.Text = "設計ハンドブックによる"
            Case 2
                txtInputValue.ForeColor = Color.Red
                txtInputValue.Text = "独自計算による"
        End Select

        '保管
        g_nCaseHandbookBase = nWay

    End Sub

    Private Sub DefaltSetting()

        Dim da As DataTable = Nothing
        Dim strSql As String = ""

        ' Doubling single quotes keeps a model name that contains an apostrophe inside the SQL
        ' string literal.
        strSql = "SELECT * FROM T_StandardCombinationP WHERE CalreLinModel = '" & Replace(g_strCalreLinModel, "'", "''") & "';"
        Call getDataTable(da, gDefine.m_da, "T_StandardCombinationP", strSql)

        '筋情報が存在しないときは終了
        If da.Rows.Count = 0 Then
            ' With no row for the model, the loaded values and the current method are kept.
            Exit Sub
        End If

        ' Only the first returned row is used. Setting these texts can raise the change events,
        ' and after loading those set the method to 2; the final dispValueText(1) sets it back to
        ' 1.
        cmbBaseStir.Text = getDtString(da, "MainBeamStalapRadius", 0)
        cmbBaseStirMaterial.Text = getDtString(da, "MainBeamStalapMaterial", 0)
        cmbBaseStirNum.Text = getDtString(da, "MainBeamStalapNum", 0)

        cmbStirPitch.Text = getDtString(da, "MainBeamStalapPitch", 0)
        ' The stored diameter gets the same prefix treatment as in subSetForm.
        cmbBaseMain.Text = addPrefixD(getDtString(da, "FootingbeamRadius", 0))
        cmbBaseMainMaterial.Text = getDtString(da, "FootingbeamMaterial", 0)
        cmbNumBaseMain.Text = getDtString(da, "FootingbeamNum", 0)

        '基礎梁部材
        If (Val(cmbBaseMain.Text) = 0) Then
            '基礎梁部材： D25-4
        End If

        '決定方法の更新（2007.05.31)
        Call dispValueText(1)   '1:設計ハンドブックによる

    End Sub


    '初期値を設定
    Private Sub cmdDefalt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefalt.Click

        ' Clicks before loading has finished do nothing.
        If g_bShown = True Then
            Call DefaltSetting()
        End If

    End Sub



    ''' <summary>
    ''' This handler and the ones below all go through effectCalc.
    ''' </summary>
    Private Sub cmbBaseStir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseStir.SelectedIndexChanged

        Call effectCalc()

    End Sub

    Private Sub cmbBaseStirMaterial_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseStirMaterial.SelectedIndexChanged

        Call effectCalc()

    End Sub

    Private Sub cmbBaseStirNum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseStirNum.SelectedIndexChanged

        Call effectCalc()

    End Sub

    Private Sub cmbStirPitch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStirPitch.SelectedIndexChanged

        Call effectCalc()

    End Sub

    ''' <summary>
    ''' KeyDown fires before the key changes the text, so the redraw uses the previous text, but any
    ''' key still switches the method to 2.
    ''' </summary>
    Private Sub cmbStirPitch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbStirPitch.KeyDown

        Call effectCalc()

    End Sub

    Private Sub cmbBaseMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseMain.SelectedIndexChanged

        Call effectCalc()

    End Sub

    Private Sub cmbBaseMainMaterial_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseMainMaterial.SelectedIndexChanged

        Call effectCalc()

    End Sub

    Private Sub cmbNumBaseMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumBaseMain.SelectedIndexChanged

        Call effectCalc()

    End Sub

End Class
