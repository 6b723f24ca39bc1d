''' <summary>
''' Edits two gamma coefficients and a concrete strength held in m_Env. subSetForm copies m_Env into
''' the controls. OK checks that both gamma fields are at least 1, writes the values back to m_Env,
''' sets m_bResult to True and closes; Cancel closes with m_bResult False. setGammaText keeps the
''' last in-range gamma pair in g_dGammaX and g_dGammaY, and both key handling and the OK path read
''' that pair. Callers read the public m_bResult after the form closes.
''' </summary>
Public Class frmEnvironment
    Public m_bResult As Boolean     'ダイアログ結果


    '==========================================================
    '機能：フォームロード
    '引数：sender　: イベント発生オブジェクト
    '    ：e       : イベント
    '戻値：なし
    '==========================================================
    Private Sub frmEnvironment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every load starts as cancelled, so closing by the window frame reports False.
        m_bResult = False
    End Sub


    '==========================================================
    '機能：γの形状に展開
    '引数：dGammaX：設定γ値(x)
    '    ：dGammaY：設定γ値(y)
    '戻値：なし
    '==========================================================
    Private g_dGammaX As Double
    Private g_dGammaY As Double
    Private Sub setGammaText(ByVal dGammaX As Double, ByVal dGammaY As Double)
        ' Values outside 0 to below 10 are ignored, and the field and held value keep their
        ' previous state. For example, 12.5 changes nothing, while 1.5 is stored and shown as
        ' "1.50".
        If 0 <= dGammaX And dGammaX < 10 Then
            g_dGammaX = dGammaX
            txtGammaX.Text = dGammaX.ToString("0.00")
        End If
        If 0 <= dGammaY And dGammaY < 10 Then
            g_dGammaY = dGammaY
            txtGammaY.Text = dGammaY.ToString("0.00")
        End If
    End Sub


    '==========================================================
    '機能：フォーム初期化
    '引数：なし
    '戻値：なし
    '==========================================================
    Private Sub subInitForm()
        Dim dtSteel As DataTable = Nothing          '鉄筋
        setGammaText(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)    'γの形状に展開
        '--------------------------------------------
        'コンクリート強度選択コンボボックス設定
        '--------------------------------------------
        cmbFcValue.Items.Clear()
        cmbFcValue.Items.Add("18")          'Fc = 18N/mm2
        cmbFcValue.Items.Add("21")          'Fc = 21N/mm2
        cmbFcValue.Items.Add("24")          'Fc = 24N/mm2
        cmbFcValue.Items.Add("27")          'Fc = 27N/mm2
        cmbFcValue.Items.Add("30")          'Fc = 30N/mm2
        cmbFcValue.Items.Add("33")          'Fc = 33N/mm2
        cmbFcValue.Items.Add("36")          'Fc = 36N/mm2
        ' Index 1 selects "21" first; the Text assignment then replaces it with the stored
        ' strength, so 24 shows "24".
        cmbFcValue.SelectedIndex = 1
        cmbFcValue.Text = m_Env.dFcValue.ToString()
    End Sub

    '==========================================================
    '機能：共通データのセット
    '引数：なし
    '戻値：なし
    '==========================================================
    Public Sub subSetForm()
        ' Call this before showing the dialog, so the result is reset and the controls reflect the
        ' current m_Env.
        m_bResult = False           'ダイアログ初期化
        '--------------------------------------------
        '共通フォームデータセット
        '--------------------------------------------
        subInitForm()

    End Sub

    '==========================================================
    '機能：外部へセット
    '引数：なし
    '戻値：なし
    '==========================================================
    Private Sub setDialogValue()
        '---------------------------------------------
        'γ値格納
        '---------------------------------------------
        setGammaText(ValEx(txtGammaX.Text), ValEx(txtGammaY.Text))
        ' Copies the held values, not the raw text, so an entry outside 0 to below 10 leaves the
        ' previous gamma in m_Env.
        m_Env.dGammaCoefficientX = g_dGammaX            'γ値(x)
        m_Env.dGammaCoefficientY = g_dGammaY            'γ値(y)
        ' Val takes the leading number of the combo text, so "27" gives 27 and non-numeric text
        ' gives 0.
        m_Env.dFcValue = Val(cmbFcValue.Text)           'コンクリート強度

    End Sub

    '==========================================================
    '機能：OK
    '引数：sender: イベント発生オブジェクト
    '    ：e: イベント
    '戻り値：なし
    '==========================================================
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Val returns 0 for text with no leading number, so an empty or non-numeric x or y field
        ' is rejected and the dialog stays open.
        If Val(txtGammaX.Text) < 1 Or Val(txtGammaY.Text) < 1 Then
            MsgBox("γ値は1以上を設定して下さい。", MsgBoxStyle.Exclamation, "注意")
            Exit Sub
        End If

        ' Set before writing back and closing, so the caller sees True only when validation
        ' passed.
        m_bResult = True

        '入力データセット
        setDialogValue()

        Me.Close()
    End Sub

    '==========================================================
    '機能：キャンセル
    '引数：sender: イベント発生オブジェクト
    '    ：e: イベント
    '戻り値：なし
    '==========================================================
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' m_Env is left untouched on cancel.
        m_bResult = False           'ダイアログ結果
        Me.Close()
    End Sub


    '==========================================================
    '機能：γ値入力時キーイベント
    '引数：
    '戻値：なし
    '==========================================================
    Private Sub txtGamma_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGammaX.KeyPress, txtGammaY.KeyPress
        ' After an accepted key, both fields are reformatted to two decimals, or keep their old
        ' text when out of range.
        If checkKeyPRess(e) = True Then
            '-----------------------------
            '設定
            '-----------------------------
            setGammaText(ValEx(txtGammaX.Text), ValEx(txtGammaY.Text))        'γの形状に展開
        End If
    End Sub

End Class
