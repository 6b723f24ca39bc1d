'*****************************************************************************
'**
'**  ファイルインポート設定フォーム
'**
'*****************************************************************************
Public Class frmImportOption
    Public lbooInitflg As Boolean      '初期処理確認フラグ
    Public lintSoftflg As Integer      '読込ファイル種別
    Public strFilePath As String       '読込ファイルパス
    Public strArticleName As String    '物件名
    Public strDateandTime As String    '作成日付
    Public strChargeName As String     '担当者
    ''' <summary>
    ''' Result read by the caller after the dialog closes: Cancel sets it to False and OK sets it to
    ''' True, while closing the window any other way leaves whatever value it already held.
    ''' </summary>
    Public bReult As Boolean           'OK/Cancel ボタンの判定結果
    ''' <summary>
    ''' Snow-load mode copied from initDialog: 0 means snow is not considered, 1 means a general
    ''' area and 2 means a heavy-snow area; btnOK_Click checks it again when OK is pressed.
    ''' </summary>
    Public m_nSnow As Integer


    '========================================================================================
    '　機能：ダイアログの初期化
    '========================================================================================
    Private Sub subInitForm()
        txtArufa1.Text = ""
        txtArufa2.Text = ""
    End Sub

    '========================================================================================
    '　機能：フォームのロード
    '========================================================================================
    Private Sub frmImportOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    '========================================================================================
    '　機能：キャンセルボタンのクリックイベント処理
    '========================================================================================
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '処理結果を返す
        bReult = False
        '設定ダイアログをアンロードする
        Me.Close()
    End Sub

    '========================================================================================
    '　機能：ＯＫボタンのクリック処理
    '========================================================================================
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim r As Integer
        '設定チェック処理
        If m_nSnow = 2 AndAlso imgSnow.Visible = False Then
            ' Asks Yes/No; answering No leaves by Exit Sub before bReult is set or the form is
            ' closed, so the dialog stays open for the user to continue.
            r = MsgBox("選択したファイルには積雪荷重は考慮されていません。" + vbNewLine + "続けますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            If r = vbNo Then
                Exit Sub
            End If
        End If

        '処理結果を返す
        bReult = True
        '設定ダイアログをアンロードする
        Me.Close()
    End Sub

    '========================================================================================
    '　機能：ダイアログ初期化
    '　　　　※コントロールは全てスタティックに作られているので
    '　　　　　必要な場合のみ値をセットする
    '　引数　：(In)intSoftflg      読込ファイル種別
    '========================================================================================
    Public Sub initDialog(ByVal intSoftflg As Integer, ByVal sInpVer As String, ByVal dGammaX As Double, ByVal dGammaY As Double, ByVal strRoot As String, ByVal intWind As Integer, ByVal intSnow As Integer, ByVal strAlfa1 As String, ByVal strAlfa2 As String)

        ' strFilePath, strArticleName, strDateandTime and strChargeName are public fields that the
        ' caller must assign before calling initDialog, because they are only copied into the text
        ' boxes here.
        txtFilePath.Text = strFilePath
        ' Kept in a field because btnOK_Click needs the snow mode after this method has returned.
        m_nSnow = intSnow

        '処理対象ファイル種別を設定する
        Select Case intSoftflg
            ' sInpVer is used only for codes 1 and 2; any code with no matching Case, such as 7,
            ' leaves txtSoftName with its previous text.
            Case 1      'Ｂ
                txtSoftName.Text = "BUS-" & sInpVer & " for Windows (構造システム)"
            Case 2      'Ａ
                txtSoftName.Text = sInpVer & "(構造ソフト)"
            Case 3      'Ｕ
                txtSoftName.Text = "Super Build/SS1-改訂版 Op.柱脚 (ユニオンシステム)"
            Case 4      'Ｂ
                txtSoftName.Text = "BRAIN-Ⅱ"
            Case 5      'Ｓ
                txtSoftName.Text = "SEIN La CREA"
            Case 6      'Ｏ
                txtSoftName.Text = "DENCO-ACE3"
            Case 9      'Ｔ
                txtSoftName.Text = "柱脚検定プログラム取込テンプレート"
        End Select

        lintSoftflg = intSoftflg        '読込ソフト種別を設定する

        '物件情報を設定する
        txtArticleName.Text = strArticleName
        txtDateandTime.Text = strDateandTime
        txtChargeName.Text = strChargeName

        '地震に考慮
        lblEarthshake.Text = "地震力を考慮しています。"
        lblEarthshake.ForeColor = Color.FromArgb(&H0, &H0, &HFF)
        imgEarthshake.Visible = True
        txtGammaValueX.Text = dGammaX.ToString("0.00")
        txtGammaValueY.Text = dGammaY.ToString("0.00")
        ' A gamma value shows "-" when it is zero or when Val(strRoot) is 3; Val reads the leading
        ' number, so "3" gives "-", while strRoot "2" with dGammaX 1.25 shows "1.25".
        If dGammaX = 0 Or Val(strRoot) = 3 Then
            txtGammaValueX.Text = "-"
        Else
            txtGammaValueX.Text = dGammaX.ToString("0.00")
        End If
        If dGammaY = 0 Or Val(strRoot) = 3 Then
            txtGammaValueY.Text = "-"
        Else
            txtGammaValueY.Text = dGammaY.ToString("0.00")
        End If

        '風圧荷重
        If intWind = 0 Then
            lblWind.Text = "風圧力を考慮していません。"
            lblWind.ForeColor = Color.FromArgb(&HFF, &H0, &H0)
            imgWind.Visible = False
        Else
            lblWind.Text = "風圧力を考慮しています。"
            lblWind.ForeColor = Color.FromArgb(&H0, &H0, &HFF)
            imgWind.Visible = True
        End If

        ' The area field and its label start hidden and are shown again only by snow modes 1 and 2
        ' below.
        txtArea.Visible = False
        txtArea.Enabled = False
        lblAea.Visible = False

        '積雪による荷重
        lblArufa1.Visible = False
        lblArufa2.Visible = False
        txtArufa1.Visible = False
        txtArufa2.Visible = False
        ' A mode outside 0 to 2 matches no Case, so lblSnow keeps its designer text and the area
        ' and alpha controls stay hidden.
        Select Case m_nSnow
            Case 0  '実行せず
                lblSnow.Text = "積雪荷重を考慮していません。"
                lblSnow.ForeColor = Color.FromArgb(&HFF, &H0, &H0)
                imgSnow.Visible = False
            Case 1
                lblSnow.Text = "積雪荷重を考慮しています。"
                lblSnow.ForeColor = Color.FromArgb(&H0, &H0, &HFF)
                imgSnow.Visible = True

                lblAea.Visible = True
                txtArea.Text = "一般の地域"
                txtArea.Visible = True
            Case 2
                lblSnow.Text = "積雪荷重を考慮しています。"
                lblSnow.ForeColor = Color.FromArgb(&H0, &H0, &HFF)
                imgSnow.Visible = True

                lblAea.Visible = True
                txtArea.Text = "多雪地域"
                txtArea.Visible = True

                lblArufa1.Visible = True
                lblArufa2.Visible = True
                txtArufa1.Visible = True
                txtArufa2.Visible = True
                txtArufa1.Enabled = True
                txtArufa2.Enabled = True
                ' Val turns the incoming text into a number before formatting, so "1.5" shows
                ' "1.50" and non-numeric text shows "0.00".
                txtArufa1.Text = Val(strAlfa1).ToString("0.00")
                txtArufa2.Text = Val(strAlfa2).ToString("0.00")
        End Select

        '短期荷重もセットする
        cmbShortSelect.Items.Clear()
        ' The earthquake case is always item 0, so the SelectedIndex 0 set below always selects
        ' it.
        cmbShortSelect.Items.Add("地震時")
        ' The wind and snow items are added only when their flags are above zero, so the snow item
        ' is index 2 when wind is present and index 1 when it is not.
        If intWind > 0 Then
            cmbShortSelect.Items.Add("暴風時")
        End If
        If intSnow > 0 Then
            cmbShortSelect.Items.Add("積雪時")
        End If
        cmbShortSelect.SelectedIndex = 0
    End Sub

End Class
