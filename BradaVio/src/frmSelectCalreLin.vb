''' <summary>
''' Dialog for choosing a steel column (classification, size, model and material) and a base plate
''' model with its anchor bolt count, all read from master tables by SQL, which writes the choice
''' back to m_pillar only when OK passes the material check. The caller must run subSetForm before
''' showing it: it copies the current m_pillar values into the g_ fields, then fills the combos in
''' dependency order (size, model, material, anchor count, plate list). g_bEventAccept gates the
''' radio and combo handlers, so selections made while lists are refilled do not trigger rebuilds.
''' showCalreLinFormData copies the combo texts back into the g_ fields and acceptCalreLin saves
''' them, while m_bRet tells the caller whether OK closed the form.
''' </summary>
Public Class frmSelectCalreLin

    ''' <summary>
    ''' 0 selects the "角形鋼管" classification and 1 selects "円形鋼管"; every list query and the choice of
    ''' picture depend on it.
    ''' </summary>
    Dim g_nPillarClass As Integer
    ''' <summary>
    ''' Held as an Integer even though it is filled from combo text and database strings; it is
    ''' turned back into text when passed as a combo default or joined into the plate query.
    ''' </summary>
    Dim g_strPillarSize As Integer
    Dim g_strPillarModel As String
    Dim g_strCalreLinModel As String
    Dim g_strPillarMaterial As String

    ''' <summary>
    ''' False while lists are being filled by code; each event handler exits at once when it is
    ''' False.
    ''' </summary>
    Dim g_bEventAccept As Boolean = False

    Public m_bRet As Boolean            'OKボタンで閉じた場合 true, キャンセルボタンで閉じた場合 False

    Dim g_frmMain As frmMain

    ''' <summary>
    ''' A non-empty group name makes the form read-only (see the end of subSetForm).
    ''' </summary>
    Dim g_strGroupName As String

#Region " 画面初期化に関する定義 "

    '
    ' NCベースの柱脚部選択フォームを表示する
    '
    ' @param[in]    画面を表示している親フォーム
    '
    Public Sub subSetForm(ByVal frm As frmMain)

        ' Cleared first so the Checked and SelectedIndex changes made while building the lists do
        ' not start their handlers' rebuilds.
        g_bEventAccept = False

        g_frmMain = frm

        g_strGroupName = m_pillar.strColumnGroup

        g_strPillarModel = m_pillar.strPillarModel
        g_strCalreLinModel = m_pillar.strCalreLinModel
        g_strPillarMaterial = m_pillar.strPillarMaterial
        ' The anchor combo must be filled before any plate query, because getNumAnchor reads its
        ' index; it starts on the 4-bolt entry.
        Call initCalreLinAnchor()

        Call NCinfoClear()
        ' An empty model means nothing has been chosen yet, so every list is built from class 0
        ' with its first items selected.
        If g_strPillarModel = "" Then
            Call Me.ClassChangeAllset(0)
        Else
            '既設 -> 現在の鋼材リスト表示 -> 現在の鋼材リストデータ表示
            Call getCurrentPillarInfo(g_strPillarModel)

            ' getCurrentPillarInfo has already set g_nPillarClass and g_strPillarSize, which the
            ' size query filters on and which is reselected here as the default.
            Call setcmbPillarSize(g_strPillarSize)
            Call setCmbPillarModel(g_strPillarModel)

            Call setCmbPillarMaterial(g_strPillarMaterial)
            ' Sets the anchor count before the plate list is built, because setCmbCalreLinModelEx
            ' filters plates by getNumAnchor().
            Call getCurrentCalreLinInfo(g_strCalreLinModel)
            Call setCmbCalreLinModelEx(g_strCalreLinModel)

        End If

        ' getCurrentPillarInfo may already have checked a radio; this also covers the empty-model
        ' path, and with the flag still False no rebuild runs.
        If g_nPillarClass = 0 Then
            PillarClassification0.Checked = True
        Else
            PillarClassification1.Checked = True
        End If

        ' Handlers are enabled only after every list agrees with the loaded selection.
        g_bEventAccept = True

        m_bRet = False

        ' With a group name the inputs and OK are disabled, so only Cancel can close the form,
        ' which leaves m_bRet False and m_pillar unchanged.
        If g_strGroupName = "" Then
            setformEnable(True)
            lblGroupMessage.Visible = False
        Else
            setformEnable(False)
            lblGroupMessage.Visible = True
        End If
    End Sub

    '
    ' NCベースの入力したデータを保存する
    '
    Private Sub acceptCalreLin()

        ' Saves the values last copied from the combos by showCalreLinFormData; btnOK_Click runs
        ' chkMaterial before this.
        m_pillar.strPillarModel = g_strPillarModel
        m_pillar.strPillarMaterial = g_strPillarMaterial
        m_pillar.strCalreLinModel = g_strCalreLinModel

    End Sub
    '
    ' 選択した材質が存在するかをチェックする
    '
    ' @retval   True  存在します
    ' @retval   False 存在しません
    '
    Private Function chkMaterial() As Boolean
        ' Starts False, so a material or number that no branch lists is rejected.
        Dim bRet As Boolean
        bRet = False

        If g_nPillarClass = 1 Then
            '円形鋼管の場合、材質は全て存在するのでチェックしない
            bRet = True
        Else
            '角形鋼管の場合、柱脚モデル、品種、材質のチェックを行う
            Dim i As Integer
            Dim strSplit() As String
            Dim dPillarModel As Double
            Dim dPillarSize As Double
            ' The model's last "x"-separated part is read with Val, so trailing text after the
            ' digits is ignored and a non-numeric part gives 0, which matches no Case.
            strSplit = Split(g_strPillarModel, "x")
            dPillarModel = Val(strSplit(UBound(strSplit)))
            dPillarSize = Val(g_strPillarSize)
            ' These two materials pass for any model number and size.
            If g_strPillarMaterial = "STKR400" Or g_strPillarMaterial = "STKR490" Then
                bRet = True
            End If
            If g_strPillarMaterial = "BCP235" Or g_strPillarMaterial = "BCP325" Then
                ' Example: a model ending in "x16" with BCP325 and size 650 hits Case 16, whose
                ' range 400 to 650 is inclusive, so it returns True; size 700 returns False.
                Select Case dPillarModel
                    Case 12
                        If dPillarSize >= 400 And dPillarSize <= 600 Then
                            bRet = True
                        End If
                    Case 16
                        If dPillarSize >= 400 And dPillarSize <= 650 Then
                            bRet = True
                        End If
                    Case 19
                        If dPillarSize >= 400 And dPillarSize <= 900 Then
                            bRet = True
                        End If
                    Case 22, 25, 28, 32
                        If dPillarSize >= 400 And dPillarSize <= 1000 Then
                            bRet = True
                        End If
                    Case 36
                        If dPillarSize >= 500 And dPillarSize <= 1000 Then
                            bRet = True
                        End If
                    Case 40
                        If dPillarSize >= 550 And dPillarSize <= 1000 Then
                            bRet = True
                        End If
                End Select
            End If
            ' Each material block tests a different value, so at most one of them can set bRet.
            If g_strPillarMaterial = "BCR295" Then
                Select Case dPillarModel
                    Case 6
                        If dPillarSize >= 150 And dPillarSize <= 300 Then
                            bRet = True
                        End If
                    Case 8
                        If dPillarSize >= 200 And dPillarSize <= 300 Then
                            bRet = True
                        End If
                    Case 9
                        If dPillarSize >= 150 And dPillarSize <= 450 Then
                            bRet = True
                        End If
                    Case 12
                        If dPillarSize >= 150 And dPillarSize <= 500 Then
                            bRet = True
                        End If
                    Case 14
                        If dPillarSize >= 250 And dPillarSize <= 500 Then
                            bRet = True
                        End If
                    Case 16
                        If dPillarSize >= 250 And dPillarSize <= 550 Then
                            bRet = True
                        End If
                    Case 19
                        If dPillarSize >= 300 And dPillarSize <= 550 Then
                            bRet = True
                        End If
                    Case 22
                        If dPillarSize >= 350 And dPillarSize <= 550 Then
                            bRet = True
                        End If
                End Select
            End If
            If g_strPillarMaterial = "JBCR295" Then
                Select Case dPillarModel
                    Case 25
                        If dPillarSize >= 400 And dPillarSize <= 550 Then
                            bRet = True
                        End If
                End Select
            End If
        End If

        Return bRet

    End Function
#End Region

#Region " フォームのイベント定義 "

    '
    ' OKボタンをクリックした場合の処理
    '
    ' @param[in]    sender  イベント発生元コンポーネント
    ' @param[in]    e       イベント引数
    '
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' On failure the dialog stays open and neither m_bRet nor m_pillar changes.
        If chkMaterial() Then

            ' Set before Close so the caller sees True once the dialog returns.
            m_bRet = True

            Call acceptCalreLin()

            Me.Close()
        Else
            MsgBox("指定の材質の鋼管柱が存在しません。", MsgBoxStyle.Exclamation)
        End If

    End Sub

    '
    ' キャンセルボタンをクリックした場合の処理
    '
    ' @param[in]    sender  イベント発生元コンポーネント
    ' @param[in]    e       イベント引数
    '
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bRet = False
        Me.Close()
    End Sub


    '
    ' 鋼管種別の値が変更された場合の処理
    '
    ' @param[in]    sender  イベント発生元コンポーネント
    ' @param[in]    e       イベント引数
    '
    Private Sub PillarClassification0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PillarClassification0.CheckedChanged

        ' Ignores the Checked changes made by subSetForm and getCurrentPillarInfo while the flag
        ' is False.
        If g_bEventAccept = False Then
            Exit Sub
        End If

        ' Rebuilds every list for class 0 without reading Checked; ClassChangeAllset leaves the
        ' flag True, so the combo events raised by its refills also reach their handlers.
        Call ClassChangeAllset(0)

    End Sub

    '
    ' 鋼管種別の値が変更された場合の処理
    '
    ' @param[in]    sender  イベント発生元コンポーネント
    ' @param[in]    e       イベント引数
    '
    Private Sub PillarClassification1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PillarClassification1.CheckedChanged

        If g_bEventAccept = False Then
            Exit Sub
        End If

        ' Same as the class 0 handler, with class 1.
        Call ClassChangeAllset(1)

    End Sub


    '
    ' 鋼管サイズの値が変更された場合の処理
    '
    ' @param[in]    sender  イベント発生元コンポーネント
    ' @param[in]    e       イベント引数
    '
    Private Sub cmbPillarSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPillarSize.SelectedIndexChanged

        If g_bEventAccept = False Then
            ' The flag is cleared while the lists refill, so their change events do nothing.
            ' setCmbCalreLinModelEx then shows the plate details once itself.
            Exit Sub
        End If
        g_bEventAccept = False

        ' Reads the text before setcmbPillarSize clears the items, so the same size can be
        ' reselected as the default.
        g_strPillarSize = cmbPillarSize.Text

        Call setcmbPillarSize(g_strPillarSize)
        ' No default is passed, so the first model for the new size is selected.
        Call setCmbPillarModel()
        ' The plate list is queried again with the new g_strPillarSize, and that call also
        ' refreshes the details.
        Call setCmbCalreLinModelEx()

        g_bEventAccept = True

    End Sub


    '
    ' 鋼管柱リストの値が変更された場合の処理
    '
    ' @param[in]    sender  イベント発生元コンポーネント
    ' @param[in]    e       イベント引数
    '
    Private Sub lstPillarModel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPillarModel.SelectedIndexChanged

        If g_bEventAccept = False Then
            Exit Sub
        End If

        ' The plate list is not filtered by model, so only the display and the material warning
        ' are refreshed.
        Call showCalreLinFormData()

    End Sub


    '
    ' 鋼管柱材質の値が変更された場合の処理
    '
    ' @param[in]    sender  イベント発生元コンポーネント
    ' @param[in]    e       イベント引数
    '
    Private Sub cmbPillarMaterial_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPillarMaterial.SelectedIndexChanged

        If g_bEventAccept = False Then
            Exit Sub
        End If

        ' The refresh runs chkMaterial again, which sets or clears the warning for the new
        ' material.
        Call showCalreLinFormData()

    End Sub


    '
    ' NCﾍﾞｰｽのﾀｲﾌﾟリストの選択条件が変更された場合の処理
    '
    ' @param[in]    sender  イベント発生元コンポーネント
    ' @param[in]    e       イベント引数
    '
    Private Sub cmbCalreLinNum_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNumAnchor.SelectedIndexChanged

        If g_bEventAccept = False Then
            Exit Sub
        End If
        ' Cleared so the plate combo's own selection change does not call showCalreLinFormData a
        ' second time; setCmbCalreLinModelEx calls it once at its end.
        g_bEventAccept = False

        ' The plate list is filtered by CalreLinNumber, so it must be rebuilt when the count
        ' changes.
        Call setCmbCalreLinModelEx()
        g_bEventAccept = True

    End Sub

    '
    ' NCﾍﾞｰｽリスト2の値が変更された場合の処理
    '
    ' @param[in]    sender  イベント発生元コンポーネント
    ' @param[in]    e       イベント引数
    '
    Private Sub lstCalreLinModelEx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCalreLinModelEx.SelectedIndexChanged

        If g_bEventAccept = False Then
            Exit Sub
        End If

        ' A plate change only needs a new detail lookup by model name.
        Call showCalreLinFormData()

    End Sub

#End Region

#Region " NCベース情報クリア "
    '
    ' NCベース情報の入力フォームをクリアする
    '
    Private Sub NCinfoClear()
        ' Clears the detail boxes and picture so nothing stale stays visible when the next lookup
        ' finds no plate.
        txtDValue.Text = ""
        txtd1Value.Text = ""
        txtd2Value.Text = ""
        txtTyValue.Text = ""
        txtTuValue.Text = ""
        picCalreLin.Image = Nothing
    End Sub
    '
    ' アンカーボルトの本数情報を初期化する
    '
    ' @note 選択リストの中身をクリア -> 再度定義
    '
    Private Sub initCalreLinAnchor()
        ' The item order must match the index mapping in getNumAnchor and setNumAnchor: 0 is 4
        ' bolts, 1 is 8 and 2 is 12.
        cmbNumAnchor.Items.Clear()
        cmbNumAnchor.Items.Add("4本タイプ")
        cmbNumAnchor.Items.Add("8本タイプ")
        cmbNumAnchor.Items.Add("12本タイプ")
        cmbNumAnchor.SelectedIndex = 0
    End Sub


    '
    ' アンカー本数の情報を取得する
    '
    ' @return NCベースのアンカーボルト本数
    '
    Private Function getNumAnchor() As Integer
        Dim nRet As Integer

        ' With nothing selected (index -1) this returns 0, so the plate query filters on
        ' CalreLinNumber = 0 and no picture is chosen.
        nRet = 0
        Select Case cmbNumAnchor.SelectedIndex
            Case 0
                nRet = 4
            Case 1
                nRet = 8
            Case 2
                nRet = 12
        End Select
        Return nRet
    End Function

    '
    ' アンカー本数の選択リストの情報をきめる
    '
    ' @param[in]    nNum    NCﾍﾞｰｽのアンカー本数
    '
    Private Sub setNumAnchor(ByVal nNum As Object)

        ' Reset first so that a count other than 4, 8 or 12 leaves nothing selected instead of
        ' keeping the previous choice.
        cmbNumAnchor.SelectedIndex = -1
        Select Case nNum
            Case 4
                cmbNumAnchor.SelectedIndex = 0
            Case 8
                cmbNumAnchor.SelectedIndex = 1
            Case 12
                cmbNumAnchor.SelectedIndex = 2
        End Select

    End Sub

#End Region

#Region " 柱脚情報を書く "
    '
    ' 柱脚種別の選択リストの内容を返す
    '
    ' @param[in]    柱脚種別のコード
    '
    ' @return       選択した柱脚種別の文字列
    '
    Private Function getstrPillarClass(ByVal nClass As Integer) As String
        Dim strClass As String

        ' An unknown code gives an empty string, which goes into the WHERE clause as it is.
        strClass = ""
        Select Case nClass
            Case 0
                strClass = "角形鋼管"
            Case 1
                strClass = "円形鋼管"
        End Select
        Return strClass

    End Function

    '
    ' 鋼管柱リストの選択リストを作成する
    '
    ' @param[in] strDefault 鋼管柱リスト
    '
    ' @note 選択リストの中身をクリア -> データベースより2の検索条件にあったデータを取得 -> 再度定義
    '
    Private Sub setCmbPillarModel(Optional ByVal strDefault As String = "")
        Dim i As Integer
        Dim dsPillarMaster As DataTable = Nothing
        Dim strSQL As String

        ' Cleared first; a non-numeric size text then leaves the model list empty.
        cmbPillarModel.Items.Clear()

        If Not IsNumeric(cmbPillarSize.Text) Then
            Exit Sub
        End If

        Dim nPillarSize As Long

        ' IsNumeric has passed, so the implicit conversion of the text to Long succeeds.
        nPillarSize = cmbPillarSize.Text
        '鋼管柱マスターから品種選択のためのリスト作成
        strSQL = ""
        strSQL = strSQL & "SELECT DISTINCT PillarModel FROM T_PillarMasterListP "
        strSQL = strSQL & " WHERE PillarClassification = '" & getstrPillarClass(g_nPillarClass) & "' "
        strSQL = strSQL & " AND PillarSize = " & nPillarSize
        strSQL = strSQL & " ORDER BY PillarModel "
        Call getDataTable(dsPillarMaster, m_da, "t_PillarModel", strSQL)

        For i = 0 To dsPillarMaster.Rows.Count - 1
            cmbPillarModel.Items.Add(chkNull(dsPillarMaster.Rows(i).Item("PillarModel")))
        Next i

        ' With no default the first model is selected, which raises SelectedIndexChanged.
        If strDefault = "" Then
            cmbPillarModel.SelectedIndex = 0
        Else
            Call setComboItemText(cmbPillarModel, strDefault)
        End If


    End Sub

#End Region

#Region " 鋼管柱材質リスト "
    '
    ' 鋼管柱材質の選択リストの内容を返す
    '
    ' @param[in]    nPillarClass    選択した柱脚種別
    '
    ' @return       鋼管柱材質の選択リストの文字列
    '
    Private Function getClassifiCationName(ByVal nPillarClass As Integer) As String
        Dim strName As String

        Select Case nPillarClass
            Case 0
                strName = "角形鋼管"
            Case 1
                strName = "円形鋼管"
            Case Else
                strName = ""
        End Select
        Return strName
    End Function

    '
    ' 柱脚材質の選択リストを作成する
    '
    ' @param[in] strDefault 鋼材材質
    '
    ' @note 選択リストの中身をクリア -> データベースより鋼管マスターリストから材質の検索条件にあったデータを取得 -> 再度定義
    '
    Private Sub setCmbPillarMaterial(Optional ByVal strDefault As String = "")
        Dim i As Integer
        Dim dsPillarMaterial As DataTable = Nothing
        Dim strSQL As String

        cmbPillarMaterial.Items.Clear()

        '鋼管柱マスターから品種選択リスト作成
        Dim strPillarClassification As String
        ' The material list depends only on the classification, not on size or model.
        strPillarClassification = getClassifiCationName(g_nPillarClass)
        ' Ordered by ManagementID, so the first item, which is the default, is the lowest ID.
        strSQL = "SELECT PillarMaterial FROM T_PillarMaterialList " &
                " WHERE PillarClassification = '" & strPillarClassification & "' ORDER BY ManagementID;"
        Call getDataTable(dsPillarMaterial, m_da, "t_PillarMaterial", strSQL)

        For i = 0 To dsPillarMaterial.Rows.Count - 1
            cmbPillarMaterial.Items.Add(chkNull(dsPillarMaterial.Rows(i).Item("PillarMaterial")))
        Next i

        If strDefault = "" Then
            cmbPillarMaterial.SelectedIndex = 0
        Else
            Call setComboItemText(cmbPillarMaterial, strDefault)
        End If

    End Sub


#End Region

#Region " 鋼管柱サイズリストを書く "
    '
    ' 鋼管サイズ選択リストを作成する
    '
    ' @param[in] strDefault デフォルト値（f）:直近使用された鋼管サイズ
    '
    ' @note 選択リストの中身をクリア -> データベースより鋼管マスターリストから  条件にあったデータを取得 -> 再度定義
    '
    Private Sub setcmbPillarSize(Optional ByVal strDefault As String = "")
        Dim i As Integer
        Dim strSplitValues() As String
        Dim strPillarType As String = ""

        cmbPillarSize.Items.Clear()

        Dim dsPillarMaster As DataTable
        Dim strSQL As String = ""


        strSQL = strSQL & "SELECT DISTINCT PillarSize FROM T_PillarMasterListP"
        strSQL = strSQL & " WHERE PillarClassification = '" & getstrPillarClass(g_nPillarClass) & "'"
        strSQL = strSQL & " ORDER BY PillarSize"

        dsPillarMaster = Nothing
        Call getDataTable(dsPillarMaster, m_da, "t_PillarMasterList", strSQL)

        For i = 0 To dsPillarMaster.Rows.Count - 1
            ' Added as the raw column value, unlike the other lists, which pass through chkNull.
            cmbPillarSize.Items.Add(dsPillarMaster.Rows(i).Item("PillarSize"))
        Next i


        ' Selection is skipped when the query returned no sizes, so g_strPillarSize keeps its old
        ' value.
        If cmbPillarSize.Items.Count > 0 Then
            If strDefault = "" Then
                cmbPillarSize.SelectedIndex = 0
                ' Only the no-default path updates g_strPillarSize here; with a default, the
                ' caller's value stays as it is.
                g_strPillarSize = cmbPillarSize.Text
            Else
                Call setComboItemText(cmbPillarSize, strDefault)
            End If
        End If

    End Sub
#End Region

#Region " NCベース情報を書く "
    '
    ' NCﾍﾞｰｽ情報を表示する
    '
    ' @note NCﾍﾞｰｽモデル -> NCﾍﾞｰｽデータ取得 -> 取得データ表示
    '
    Private Sub showCalreLinFormData()
        Dim dsCalreLinMaster As DataTable = Nothing                   '鋼材マスタデータテーブル
        Dim strSQL As String                                        '検索SQL文

        ' Reset first so a warning from an earlier selection does not stay on screen.
        lblMessage.Text = ""

        ' These fields are refreshed from the combos on every display, and acceptCalreLin saves
        ' them.
        g_strPillarModel = cmbPillarModel.Text
        g_strPillarMaterial = cmbPillarMaterial.Text
        g_strCalreLinModel = cmbCalreLinModelEx.Text

        ' The picture is chosen by class and anchor count, e.g. class 1 with 8 bolts shows ncp_8r;
        ' a count of 0 changes nothing.
        Select Case g_nPillarClass
            Case 0
                Select Case getNumAnchor()
                    Case 4
                        picCalreLin.Image = My.Resources.ncp_4
                    Case 8
                        picCalreLin.Image = My.Resources.ncp_8
                    Case 12
                        picCalreLin.Image = My.Resources.ncp_12
                End Select
            Case 1
                Select Case getNumAnchor()
                    Case 4
                        picCalreLin.Image = My.Resources.ncp_4r
                    Case 8
                        picCalreLin.Image = My.Resources.ncp_8r
                    Case 12
                        picCalreLin.Image = My.Resources.ncp_12
                End Select
        End Select

        ' Apostrophes are doubled so a model name that contains one stays inside the SQL string
        ' literal.
        strSQL = "SELECT * FROM T_CalreLinMasterListP " & _
                " WHERE CalreLinModel = '" & Replace(g_strCalreLinModel, "'", "''") & "' ;"

        Call getDataTable(dsCalreLinMaster, m_da, "t_CalreLinMasterList", strSQL)

        ' An empty plate combo sends an empty model name, which matches no row and shows the
        ' missing-plate message.
        If dsCalreLinMaster.Rows.Count = 0 Then
            lblMessage.Text = "対象のNCﾍﾞｰｽがありません。"
        Else
            ' Only the first matching row is shown; D, d1 and d2 are scaled by 10, and Ty and Tu
            ' by m_Env.dSIValue.
            txtDValue.Text = (getDtDouble(dsCalreLinMaster, "D", 0) * 10).ToString
            txtd1Value.Text = (getDtDouble(dsCalreLinMaster, "d1", 0) * 10).ToString
            txtd2Value.Text = (getDtDouble(dsCalreLinMaster, "d2", 0) * 10).ToString
            txtTyValue.Text = (getDtDouble(dsCalreLinMaster, "Ty", 0) * m_Env.dSIValue).ToString
            txtTuValue.Text = (getDtDouble(dsCalreLinMaster, "Tu", 0) * m_Env.dSIValue).ToString
            '選択チェック
            If chkMaterial() = False Then
                lblMessage.Text = "指定の材質の鋼管柱が存在しません。"
            End If
        End If

    End Sub

    '
    ' NCベースリストの選択リストを作成する
    '
    ' @param[in] strDefault 
    '
    ' @note データベースより鋼材マスターから検索条件にあったデータを取得 -> 再度定義
    '
    Private Sub setCmbCalreLinModelEx(Optional ByVal strDefault As String = "")
        Dim i As Integer
        Dim dsCalreLinMaster As DataTable = Nothing
        Dim strSQL As String

        cmbCalreLinModelEx.Items.Clear()

        ' Old details are cleared before the query, so if no plate matches the form shows blanks
        ' together with the message.
        Call NCinfoClear()                                          'NCﾍﾞｰｽ情報クリア
        cmbCalreLinModelEx.Text = ""

        '鋼材マスターからNCﾍﾞｰｽリスト2の表示
        strSQL = "SELECT * FROM T_CalreLinMasterListP WHERE PillarSize = " & g_strPillarSize & " "
        strSQL = strSQL & " AND PillarClassification =""" & getstrPillarClass(g_nPillarClass) & """"
        strSQL = strSQL & " AND CalreLinNumber = " & getNumAnchor() & " ORDER BY ManagementID ;"

        Call getDataTable(dsCalreLinMaster, m_da, "T_CalreLinMasterListP", strSQL)

        For i = 0 To dsCalreLinMaster.Rows.Count - 1
            cmbCalreLinModelEx.Items.Add(chkNull(dsCalreLinMaster.Rows(i).Item("CalreLinModel")))
        Next i

        ' With no rows nothing is selected, and the final display call then reports that no plate
        ' exists.
        If dsCalreLinMaster.Rows.Count > 0 Then
            If strDefault = "" Then
                cmbCalreLinModelEx.SelectedIndex = 0
            Else
                Call setComboItemText(cmbCalreLinModelEx, strDefault)
            End If
        End If

        ' Called on every path, so callers that cleared the flag still get the details shown once.
        Call showCalreLinFormData()

    End Sub

#End Region

#Region " 現在データをセットする "
    '
    ' 現在の更新データを表示する
    '
    ' @param[in]    strPillarModel  表示する柱脚の型式
    '
    Private Sub getCurrentPillarInfo(ByVal strPillarModel)
        Dim dsPillarMaster As DataTable = Nothing
        Dim strSQL As String

        strSQL = ""
        strSQL = strSQL & "SELECT PillarModel, PillarSize, PillarClassification FROM T_PillarMasterListP"
        strSQL = strSQL & " WHERE PillarModel = '" & Replace(strPillarModel, "'", "''") & "'"
        Call getDataTable(dsPillarMaster, m_da, "t_PillarMasterList", strSQL)

        ' If the model is not found, the class and size keep their earlier values.
        If dsPillarMaster.Rows.Count > 0 Then
            ' Any classification other than "角形鋼管" is treated as class 1.
            If getDtString(dsPillarMaster, "PillarClassification", 0) = "角形鋼管" Then
                ' Checked is set while subSetForm holds the flag False, so no rebuild runs here.
                PillarClassification0.Checked = True
                g_nPillarClass = 0
            Else
                PillarClassification1.Checked = True
                g_nPillarClass = 1
            End If

            g_strPillarSize = getDtString(dsPillarMaster, "PillarSize", 0)
        End If
    End Sub

    '
    ' 現在のNCﾍﾞｰｽ情報を表示する
    '
    ' @param[in]    strCalreLinModel  表示するNCﾍﾞｰｽの型式
    '
    Private Sub getCurrentCalreLinInfo(ByVal strCalreLinModel)
        Dim dsCalreLinMaster As DataTable = Nothing
        Dim nNumAnchor As Integer
        Dim strSQL As String

        strSQL = "SELECT * FROM T_CalreLinMasterListP WHERE CalreLinModel = '" & Replace(strCalreLinModel, "'", "''") & "';"
        Call getDataTable(dsCalreLinMaster, m_da, "T_CalreLinMasterListP", strSQL)

        ' With no matching plate, the count stays at the 4-bolt default set by initCalreLinAnchor.
        If dsCalreLinMaster.Rows.Count > 0 Then
            ' The Double is converted implicitly to Integer before it is matched against 4, 8 and
            ' 12.
            nNumAnchor = getDtDouble(dsCalreLinMaster, "CalreLinNumber", 0)
            Call setNumAnchor(nNumAnchor)
        End If
    End Sub

#End Region

#Region " 選択チェック "
    '
    ' 鋼管柱種別、鋼管柱種別リストを作成する
    '
    ' @param[in]    nClass  変更する鋼管種別
    '
    Private Sub ClassChangeAllset(ByVal nClass As Integer)

        ' The class is set first because every query below filters on it.
        g_nPillarClass = nClass

        ' Order matters: the model list reads cmbPillarSize.Text, and the plate list uses
        ' g_strPillarSize, which the size list sets on its no-default path.
        Call setcmbPillarSize()
        Call setCmbPillarModel()
        Call setCmbPillarMaterial()
        Call setCmbCalreLinModelEx()
    End Sub
    '
    ' 親エンティティにより読み込み制限がある場合の処理
    '
    ' @param[in]    bEnable   設定値（trueならデータを編集可能にする）
    '
    Private Sub setformEnable(ByVal bEnable As Boolean)


        ' Cancel is never disabled, so the form can always be closed.
        PillarClassification0.Enabled = bEnable
        PillarClassification1.Enabled = bEnable
        cmbPillarSize.Enabled = bEnable
        cmbPillarModel.Enabled = bEnable
        cmbPillarMaterial.Enabled = bEnable
        cmbNumAnchor.Enabled = bEnable
        cmbCalreLinModelEx.Enabled = bEnable

        ' OK follows the same flag, so a read-only form cannot save.
        btnOK.Enabled = bEnable
    End Sub


#End Region

End Class
