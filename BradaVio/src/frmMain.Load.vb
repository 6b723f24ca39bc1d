' Sets up the main form when it loads and resets the working document. It checks the license and
' the per-user database copy, prepares graphs, grids and the anchor-calculation panel, then clears
' all calculation state. frmMain_Load fixes the order, and the m_nHybrid mode it reads decides
' which tab pages and graph lists exist; initCalreLinDocument later branches on the same value.
' The column-list grid switches between a hand-built unbound header and a database-bound view, and
' m_bInitdgvList records which mode it is in so that clearing and the new-row setting stay
' consistent. A shift_jis text helper also reads or appends key=value blocks.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.IO
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Greys all four count boxes, then gives the control colour back only to the box chosen by
    ''' nKind (1 to 4 in the order below). 0 or any other value leaves all four grey; e.g. nKind = 3
    ''' leaves only txtStirCornerNum in the normal colour.
    ''' </summary>
    Public Sub setAnchorNumColor(ByVal nKind As Integer)
        Dim orgColor As Color
        orgColor = System.Drawing.SystemColors.Control
        Dim initColor As Color
        initColor = Color.Gray

        Me.txtStirMidNum.BackColor = initColor
        txtStirSideNum.BackColor = initColor
        txtStirCornerNum.BackColor = initColor
        txtStirIsolateNum.BackColor = initColor

        Select Case nKind
            Case 0
                '初期化時
            Case 1
                Me.txtStirMidNum.BackColor = orgColor
            Case 2
                txtStirSideNum.BackColor = orgColor
            Case 3
                txtStirCornerNum.BackColor = orgColor
            Case 4
                txtStirIsolateNum.BackColor = orgColor
        End Select
    End Sub

    ''' <summary>
    ''' Blanks every result field of the anchor panel and clears both anchor pictures.
    ''' setAnchorNumColor(0) leaves all count boxes grey until a kind is chosen.
    ''' </summary>
    Private Sub initAnchorCalc()
        lblStressCorT.Text = ""
        lblStressCorT.BackColor = Color.White

        'dgvCalcReinStress
        setDgvCalcReinStressTitle(dgvCalcReinStress, 0)

        '補剛本数・タイプ
        Me.txtStirMidNum.Text = ""
        Me.txtStirSideNum.Text = ""
        Me.txtStirCornerNum.Text = ""
        Me.txtStirIsolateNum.Text = ""
        setAnchorNumColor(0)

        '補剛案　アンカー合計応力
        Me.txtAnchorStress.Text = ""

        '補剛案　補剛筋合計応力
        Me.txtStressSum.Text = ""

        '形状
        Me.txtStirShape.Text = ""

        '補剛候補数
        Me.txtStirValidSetNum.Text = ""

        '補剛案数
        Me.txtStirNum.Text = ""

        '全補剛案数
        txtStirValidAllNum.Text = ""

        '(氏名候補数)/補剛案数
        Me.txtStirPower.Text = ""

        '判定
        Me.txtJudge.Text = ""

        '合計補剛筋応力
        txtResultStress.Text = ""

        Me.picAnchor01.Image = Nothing
        Me.picAnchor02.Image = Nothing
    End Sub

    ''' <summary>
    ''' Empties the single-column and per-column graph-list arrays for both graph kinds, so a new
    ''' document starts with nothing plotted.
    ''' </summary>
    Private Sub clearArrayGraphList()
        clearArrayStressSub(g_sArrOneColumnCalreLinGraphList)
        clearArrayStressSub(g_sArrOneColumnPillarGraphList)

        clearArrayStressSubCol(g_sArrCalreLinGraphListCol)
        clearArrayStressSubCol(g_sArrPillarGraphListCol)
    End Sub

    ''' <summary>
    ''' Resets the whole document: flags, the entry level, the data table, model strings and the
    ''' config, with m_nManagementID back to 1. When bImport is True the gamma boxes and the
    ''' environment button are disabled; otherwise they are enabled.
    ''' </summary>
    Private Sub initCalreLinDocument(Optional ByVal bImport As Boolean = False)
        m_bEnableReduction10Flag = True
        m_nCalcEntryLevel = 0
        setCalcEntryLevel(0)
        clearDataTable()
        m_nManagementID = 1
        m_pillar.strPillarModel = ""
        m_pillar.strCalreLinModel = ""
        m_pillar.strPillarMaterial = ""
        m_bSetDefaultColumnBeam = False
        m_nState = 0
        m_Env.bCalcedRoute3 = False

        gsubInitConfig()
        SetShortCaption(m_nShortType)

        clearArrayGraphList()

        initdgvGraphList(Me.dgvCalreLinGraphList, 1)
        subGraphListClear(Me.ginCalreLin, Me.dgvCalreLinGraphList, picCalreLinGraph, 1)
        ' Only modes 1 and 2 reset a second graph list. Mode 1 uses the anchor grid as kind 3 and
        ' calls showTekkinHi(False); mode 2 uses the pillar grid as kind 2 and calls
        ' showTekkinHi(True). Any other value leaves that side untouched.
        Select Case m_nHybrid
            Case 1
                initdgvGraphList(Me.dgvAnchorGraphList, 3)
                subGraphListClear(Me.ginPillar, Me.dgvAnchorGraphList, picPillarGraph, 3)
                showTekkinHi(False)
            Case 2
                initdgvGraphList(Me.dgvPillarGraphList, 2)
                subGraphListClear(Me.ginPillar, Me.dgvPillarGraphList, picPillarGraph, 2)
                showTekkinHi(True)
        End Select

        Me.txtGammaValueX.Enabled = Not bImport
        Me.txtGammaValueY.Enabled = Not bImport
        Me.btnEnvironment.Enabled = Not bImport

        lbooInitflg = True

        subInitForm()
        initColumnListHeader()

        lbooInitflg = True
        initKeyPlan()

        initAnchorCalc()

        ' ReDim without Preserve drops the old contents. The two keyplan tables restart at 0..100
        ' by 0..10, and the slab table at 0..200 by 0..4.
        ReDim m_strAllStrengthKeyplanNC(100, 10)
        ReDim m_strAllStrengthKeyPlanRC(100, 10)

        ReDim m_typeFloorSlabInfo(200, 4)
        m_nLastRow = 0
        m_dirty = False
    End Sub

    Private Sub betaMode()
        Me.picRCPillar.Visible = False
        Me.TextBox15.Visible = False
        Me.Label23.Visible = False
        Label24.Visible = False
        Label25.Visible = False
        Label26.Visible = False
        Label27.Visible = False
        Label28.Visible = False
        Label22.Visible = False
        Me.PicMainBeamStalap.Visible = False

    End Sub

    ''' <summary>
    ''' Copies the bundled database over the roaming copy when no roaming copy exists, or when
    ''' g_strDBVer is numerically greater than the DBVersion in the ini file. The ini is then
    ''' updated so later starts skip the copy. Example: ini "3" and g_strDBVer "4" trigger a copy; a
    ''' missing ini value reads as Val("") = 0. The license file is copied only if it sits beside
    ''' the application and is absent in the roaming folder, so an existing roaming license is kept.
    ''' </summary>
    Private Sub installerDBUpdateCheck()
        Dim bChk As Boolean = False
        If fileExists(m_strRomingDBPath) Then
            Dim tmpVer As String = GetIniString("Application", "DBVersion", "", m_strIniPath)
            If Val(g_strDBVer) > Val(tmpVer) Then
                bChk = True
            End If
        Else
            bChk = True
        End If
        If bChk Then
            Directory.CreateDirectory(m_strRomingDir)
            File.Copy(m_strCurrentDBPath, m_strRomingDBPath, True)
            WriteIniString("Application", "DBVersion", g_strDBVer, m_strIniPath)
            If fileExists(m_strCurrentDir & "\" & m_strLicpath) Then
                If Not fileExists(m_strRomingDir & "\" & m_strLicpath) Then
                    File.Copy(m_strCurrentDir & "\" & m_strLicpath, m_strRomingDir & "\" & m_strLicpath, True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' With InstallerMode = 0 a failed license check exits before any setup. m_nHybrid is read only
    ''' after initSetup has run.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
#If InstallerMode = 0 Then
        If Not licenseCheck() Then
            exitProc()
            Exit Sub
        End If
#End If
        initSetup()
        '表示する柱リストの幅を定義する。
        g_nSetClm(1) = 16
        g_nSetClm(2) = 11
        g_nSetClm(3) = 11

        ' Mode 1 removes the pillar graph tab. Mode 2 removes the anchor tab, moves the anchor
        ' group into the base group's place, hides the base group and its button, and labels
        ' locations 0 to 2 as the general column and location 3 as the isolated column.
        Select Case m_nHybrid
            Case 1
                Me.TabControl1.TabPages.Remove(tpgPillarGraph)
            Case 2
                Me.TabControl1.TabPages.Remove(tpgAnchor)
                grpAnchor.Top = grpBase.Top
                grpBase.Visible = False
                m_strColumnLoc(0) = "一般柱"
                m_strColumnLoc(1) = "一般柱"
                m_strColumnLoc(2) = "一般柱"
                m_strColumnLoc(3) = "独立柱"
                btnBaseInfo.Visible = False
        End Select
#If InstallerMode = 0 Then
        installerDBUpdateCheck()
#End If

        m_fc = New fzFunc
        initHashTable()

        initGraph(Me.ginCalreLin, Me.picCalreLinGraph)
        Select Case m_nHybrid
            Case 1
                initGraph(Me.ginPillar, Me.picPillarGraph)
            Case 2
                initGraph(Me.ginPillar, Me.picPillarGraph)
        End Select


        initGraph(Me.ginPlan, Me.picPillarPlan)

        Me.Text = g_AppNameWithVersion

        Dim g As Graphics
        g = Me.CreateGraphics()
        ' 1440 twips per inch divided by the screen DPI; at 96 DPI one pixel is 15 twips. The
        ' Graphics object is only needed for the DPI, so it is disposed straight away.
        m_TwipsPerPixelX = 1440 / g.DpiX
        m_TwipsPerPixelY = 1440 / g.DpiY

        m_dDpi = g.DpiX
        g.Dispose()
        ' The database and anchor setup run before initCalreLinDocument clears the document state;
        ' betaMode runs last, so its hidden controls stay hidden.
        initCalreLinDB()
        dblZoomRatio = 1
        initAnchor()
        initCalreLinDocument()
        betaMode()
        bShown = True
    End Sub

    Private Sub tsbImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tsbImport.Click
        doImport()
    End Sub

    ''' <summary>
    ''' In bound mode, detaching DataSource removes the bound rows and columns. In unbound mode they
    ''' are removed by hand.
    ''' </summary>
    Private Sub cleardgvColumnList()
        If m_bInitdgvList Then
            Me.dgvColumnList.DataSource = Nothing
        Else
            Me.dgvColumnList.Rows.Clear()
            Me.dgvColumnList.Columns.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Builds 14 unbound columns with the same order and headers as the aliases in
    ''' showDGVColumnListFromDBPillarList, so setListColumnWidth can size either layout by index.
    ''' m_bInitdgvList is set False before sizing, which keeps the new-row line enabled.
    ''' </summary>
    Private Sub initColumnListHeader()

        Dim col As DataGridViewColumn
        Dim row As DataGridViewRow

        cleardgvColumnList()
        m_bInitdgvList = False
        Me.dgvColumnList.Columns.Add("No", "No")
        Me.dgvColumnList.Columns.Add("XNo", "XNo")
        Me.dgvColumnList.Columns.Add("Xラベル", "Xラベル")
        Me.dgvColumnList.Columns.Add("YNo", "YNo")
        Me.dgvColumnList.Columns.Add("Yラベル", "Yラベル")
        Me.dgvColumnList.Columns.Add("柱符号", "柱符号")
        Me.dgvColumnList.Columns.Add("鋼管記号", "鋼管記号")
        Me.dgvColumnList.Columns.Add("NCベース型式", "NCベース型式")
        Me.dgvColumnList.Columns.Add("柱位置", "柱位置")
        Me.dgvColumnList.Columns.Add("状態", "状態")
        Me.dgvColumnList.Columns.Add("NC", "NC")
        Me.dgvColumnList.Columns.Add("RC", "RC")
        Me.dgvColumnList.Columns.Add("グループ", "グループ")
        Me.dgvColumnList.Columns.Add("備考", "備考")
        setListColumnWidth()
    End Sub

    ''' <summary>
    ''' Widths go by position 0 to 13, so both layouts must keep this column order. Column 0 (No) is
    ''' hidden. Bound mode turns the new-row line off.
    ''' </summary>
    Private Sub setListColumnWidth()
        Me.dgvColumnList.Columns(0).Width = 30
        Me.dgvColumnList.Columns(1).Width = 40
        Me.dgvColumnList.Columns(2).Width = 66
        Me.dgvColumnList.Columns(3).Width = 40
        Me.dgvColumnList.Columns(4).Width = 66
        Me.dgvColumnList.Columns(5).Width = 75
        Me.dgvColumnList.Columns(6).Width = 100
        Me.dgvColumnList.Columns(7).Width = 100
        Me.dgvColumnList.Columns(8).Width = 66
        Me.dgvColumnList.Columns(9).Width = 35
        Me.dgvColumnList.Columns(10).Width = 35
        Me.dgvColumnList.Columns(11).Width = 35
        Me.dgvColumnList.Columns(12).Width = 80
        Me.dgvColumnList.Columns(13).Width = 170
        Me.dgvColumnList.Columns(0).Visible = False 'No

        If m_bInitdgvList Then
            Me.dgvColumnList.AllowUserToAddRows = False
        Else
            Me.dgvColumnList.AllowUserToAddRows = True
        End If
    End Sub

    ''' <summary>
    ''' Maps the compression label to 1 and the tension label to 2. Anything else, including an
    ''' empty string, gives 0.
    ''' </summary>
    Private Function getNumCorT(ByVal strValue As String) As Integer
        Select Case strValue
            Case "圧縮"
                Return 1
            Case "引張"
                Return 2
            Case Else
                Return 0
        End Select
    End Function

    Private Function getCurrentColumnListValue(ByVal strField As String) As String
        Dim strSql As String
        ' Doubling each ] keeps the field name inside its brackets; e.g. a]b becomes [a]]b]. Only
        ' the row of the current m_nManagementID is read.
        strSql = "SELECT [" & Replace(strField, "]", "]]") & "] FROM [Tm_PillarList] WHERE ManagementID = " & m_nManagementID.ToString
        Return execSQLScalar(strSql)
    End Function

    ''' <summary>
    ''' Columns 10 and 11 are the NC and RC result columns: an NG cell turns red and any other value
    ''' black. It needs the grid already filled.
    ''' </summary>
    Private Sub paintDGVVolumnList()
        Dim i As Integer
        Dim j As Integer
        For i = 0 To dgvColumnList.RowCount - 1
            For j = 10 To 11
                If dgvColumnList.Item(j, i).Value = "NG" Then
                    dgvColumnList.Item(j, i).Style.ForeColor = Color.Red
                Else
                    dgvColumnList.Item(j, i).Style.ForeColor = Color.Black
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Clears the grid, marks bound mode, and fills a DataTable from q_PillarList sorted by X mark,
    ''' then Y mark. A non-negative nSelRow selects column 1 of that row. Colours and widths are
    ''' applied after binding, because the columns exist only then.
    ''' </summary>
    Public Sub showDGVColumnListFromDBPillarList(Optional ByVal nSelRow As Integer = -1)
        Dim davColumnList As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
        Dim dtblColumnList As DataTable = New DataTable
        Dim bindingSrc As BindingSource = New BindingSource
        Dim strSQL As String
        Dim i As Integer

        cleardgvColumnList()
        m_bInitdgvList = True
        bindingSrc.Clear()

        strSQL = "SELECT ManagementID AS [No],XMark AS [XNo],MarkLabelX AS [Xラベル],YMark AS [YNo],MarkLabelY AS [Yラベル],"
        strSQL = strSQL + "PillarName AS [柱符号], PillarModel AS [鋼管記号], CalreLinModel AS [NCベース型式], ColumnLoc AS [柱位置], CorT AS [状態], NCResult AS [NC], RCResult AS [RC], ColumnGroup AS [グループ], Remarks AS [備考] "
        strSQL = strSQL + " FROM q_PillarList ORDER BY [Tm_PillarList].[XMark],[Tm_PillarList].[YMark]"
        davColumnList = New OleDb.OleDbDataAdapter(strSQL, m_sConnectionString)

        davColumnList.Fill(dtblColumnList)
        bindingSrc.DataSource = dtblColumnList
        Me.dgvColumnList.DataSource = bindingSrc

        If nSelRow >= 0 Then
            Me.dgvColumnList.Item(1, nSelRow).Selected = True
        End If
        paintDGVVolumnList()
        setListColumnWidth()
    End Sub

    ''' <summary>
    ''' A missing file returns True and leaves strNaiyo unchanged. Reading finds a line that starts
    ''' with strKomoku, takes the text after "strKomoku=", and appends following lines joined by
    ''' CRLF. It stops at a line starting with strTitle or strTitle2, or at end of file. Writing
    ''' appends one "strKomoku=strNaiyo" line without looking for an existing key.
    ''' </summary>
    Public Function FileReadWriteMulti(ByVal strFilePath As String, ByVal strTitle As String, ByVal strTitle2 As String, ByVal strKomoku As String, ByRef strNaiyo As String, ByVal BooRead As Boolean) As Boolean
        Dim boosuccess As Boolean = True
        Dim objReader As StreamReader = Nothing
        Dim strLine As String
        Dim objWriter As StreamWriter = Nothing
        If Not fileExists(strFilePath) Then
            Return True
        End If
        If BooRead Then
            Dim strNaiyoLocal As String = ""
            strLine = ""
            Try

                objReader = New System.IO.StreamReader(strFilePath, System.Text.Encoding.GetEncoding("shift_jis"))
                Do While objReader.Peek() > -1

                    strLine = objReader.ReadLine()
                    If VB.Left(strLine, Len(strKomoku)) = strKomoku Then
                        ' The value length is the line length minus the length of the key plus
                        ' "="; e.g. key Memo and line Memo=abc give 8 - 5 = 3, so the value is
                        ' "abc". A matching line with an empty value ends the whole scan.
                        If Len(VB.Right(strLine, Len(strLine) - Len(strKomoku & "="))) > 0 Then
                            strNaiyoLocal = VB.Right(strLine, Len(strLine) - Len(strKomoku & "="))
                            'ファイルを読み込む
                            Do While objReader.Peek() > -1
                                strLine = objReader.ReadLine()
                                If VB.Left(strLine, Len(strTitle)) = strTitle Or VB.Left(strLine, Len(strTitle2)) = strTitle2 Then
                                    Exit Do
                                Else
                                    strNaiyoLocal = strNaiyoLocal & vbCrLf & strLine
                                End If

                            Loop
                        Else
                            Exit Do
                        End If
                    End If

                Loop
            Catch ex As Exception
                subSaveErrorToFile("FileReadWriteMulti(" & strFilePath & "," & strTitle & "," & strKomoku & "," & strNaiyo & "," & BooRead & ")")
                boosuccess = False
            Finally
                'ファイルを閉じる
                If objReader IsNot Nothing Then
                    objReader.Close()
                End If
            End Try

            ' strNaiyo is overwritten even after an exception, with whatever was collected. An
            ' empty result makes the read count as failed.
            strNaiyo = strNaiyoLocal
            If strNaiyo = "" Then
                boosuccess = False
            End If
        Else
            '書込みの時
            'ファイルに付加して書き込む
            Try
                ' Appends rather than overwrites, so writing the same key twice leaves two lines.
                ' A later read returns the first match.
                objWriter = New StreamWriter((strFilePath), True, System.Text.Encoding.GetEncoding("Shift-JIS"))
                objWriter.WriteLine(strKomoku & "=" & strNaiyo)
            Catch exp As Exception
                boosuccess = False
            End Try
            'ファイルを閉じる
            If objWriter IsNot Nothing Then
                objWriter.Close()
            End If
        End If
        Return boosuccess
    End Function
End Class
