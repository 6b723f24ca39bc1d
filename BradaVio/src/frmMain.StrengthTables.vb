Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes every slab entry whose dFC is non-zero as a line of seven comma-separated values
    ''' under an XL, XR, YL or YR key, with the entry index in brackets.
    ''' </summary>
    Private Sub writeFloorSlab(ByRef sWriter As StreamWriter)
        Dim i As Integer
        Dim nCount As Integer
        Dim nDir As Integer
        Dim strLine As String = ""
        Dim strKey As String = ""

        ' The upper bound of the first dimension is the count, because index 0 is never written.
        ' EntryCounter reports that bound even when some entries are skipped for a zero dFC.
        nCount = UBound(m_typeFloorSlabInfo, 1)
        sWriter.WriteLine("EntryCounter=" & CStr(nCount))
        ' The outer loop runs over direction, so all XL lines come out before any XR line, and so
        ' on.
        For nDir = 0 To 3
            For i = 1 To nCount
                ' A zero dFC marks an unused slot, and no line is written for it.
                If m_typeFloorSlabInfo(i, nDir).dFC <> 0 Then
                    Select Case nDir
                        Case 0
                            strKey = "XL"
                        Case 1
                            strKey = "XR"
                        Case 2
                            strKey = "YL"
                        Case 3
                            strKey = "YR"
                    End Select
                    strLine = ""
                    ' Fields follow a fixed order: dFC, dSb, valid flag (1/0), steel type, L1, L2,
                    ' LL. For example, dFC 24, dSb 300, valid, type 3, L1 5.4, L2 6, LL 1.8 at XR
                    ' index 2 gives "XR[2]=24,300,1,3,5.4,6,1.8".
                    strLine = strLine & m_typeFloorSlabInfo(i, nDir).dFC.ToString() & ","
                    strLine = strLine & m_typeFloorSlabInfo(i, nDir).dSb.ToString() & ","
                    strLine = strLine + IIf(m_typeFloorSlabInfo(i, nDir).bValidSlab, "1", "0") + ","
                    strLine = strLine & m_typeFloorSlabInfo(i, nDir).nSteelType.ToString() & ","
                    strLine = strLine & m_typeFloorSlabInfo(i, nDir).dL1.ToString() & ","
                    strLine = strLine & m_typeFloorSlabInfo(i, nDir).dL2.ToString() & ","
                    strLine = strLine & m_typeFloorSlabInfo(i, nDir).dLL.ToString()
                    sWriter.WriteLine(strKey & "[" & CStr(i) & "]=" & strLine)
                End If
            Next i
        Next nDir
    End Sub

    Private Sub tsbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSave.Click
        doSave()
    End Sub

    ''' <summary>
    ''' Shows the key-label dialog only once calculation entry has reached level 1. When the dialog
    ''' is accepted, the gamma display and the grid's X/Y label columns are refreshed.
    ''' </summary>
    Private Sub DoKigouList()
        If m_nCalcEntryLevel < 1 Then Exit Sub

        Dim frmWin As New frmKeyLabelList()
        Dim r As Integer

        frmWin.subSetForm()
        frmWin.ShowDialog()

        ' Labels are rebuilt from the mark in the column just to their left: column 2 from column
        ' 1 through the X labels, and column 4 from column 3 through the Y labels.
        If frmWin.m_bResult Then
            setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)
            ' Every column row is relabelled; the new-row line, when the grid has one, is not.
            For r = 0 To dgvColumnList.RowCount - IIf(dgvColumnList.AllowUserToAddRows, 2, 1)
                dgvColumnList.Item(2, r).Value = getKeyPlanLabel("X", dgvColumnList.Item(1, r).Value)
                dgvColumnList.Item(4, r).Value = getKeyPlanLabel("Y", dgvColumnList.Item(3, r).Value)
            Next
        End If
        ' The dialog is disposed whether or not it was accepted.
        frmWin.Dispose()
    End Sub

    Private Sub mnuViewKigouList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewKigouList.Click
        DoKigouList()
    End Sub

    ''' <summary>
    ''' Inserts the current m_pillar under the given management ID. Text fields have single quotes
    ''' doubled so they fit inside the SQL string literals. The gamma coefficients come from m_Env,
    ''' not from the pillar.
    ''' </summary>
    Private Sub insertCalreLinDBPillarbyID(ByVal nManagementID As Integer)
        Dim strSql As String

        strSql = "INSERT INTO [Tm_PillarList] ("
        strSql = strSql & "[ManagementID], "
        strSql = strSql & "[PillarName],"
        strSql = strSql & "[XMark],"
        strSql = strSql & "[YMark],"
        strSql = strSql & "[PillarModel],"
        strSql = strSql & "[PillarMaterial],"
        strSql = strSql & "[CalreLinModel],"
        strSql = strSql & "[ColumnLoc],"
        strSql = strSql & "[Remarks],"
        strSql = strSql & "[GammaCoefficientX],"
        strSql = strSql & "[GammaCoefficientY])"
        strSql = strSql & " VALUES ("
        strSql = strSql & nManagementID.ToString() & " ,'"
        strSql = strSql & Replace(m_pillar.strColumnMark, "'", "''") & "' ,"
        ' XMark and YMark are placed unquoted, so the statement depends on them holding numeric
        ' literal text.
        strSql = strSql & m_pillar.strXMark & " ,"
        strSql = strSql & m_pillar.strYMark & " ,'"
        strSql = strSql & Replace(m_pillar.strPillarModel, "'", "''") & "' ,'"
        strSql = strSql & Replace(m_pillar.strPillarMaterial, "'", "''") & "' ,'"
        strSql = strSql & Replace(m_pillar.strCalreLinModel, "'", "''") & "' ,'"
        ' The stored location is the text that m_strColumnLoc holds at the pillar's nColumnLoc
        ' index, not the index itself.
        strSql = strSql & Replace(m_strColumnLoc(m_pillar.nColumnLoc), "'", "''") & "' ,'"
        strSql = strSql & Replace(m_pillar.strRemarks, "'", "''") & "' ,"
        strSql = strSql & m_Env.dGammaCoefficientX.ToString() & " ,"
        strSql = strSql & m_Env.dGammaCoefficientY.ToString() & " )"

        Call execSQL(strSql)
    End Sub

    ''' <summary>
    ''' Builds one "field = value" fragment of an UPDATE SET list. For example, cell "12.5" with
    ''' "X_" and "AxialStressLong" gives ", X_AxialStressLong = 12.5 ".
    ''' </summary>
    Private Function makeCalcSQL(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer, ByVal strDirection As String, ByVal strFieldName As String, Optional ByVal bComma As Boolean = True) As String
        Dim strSql As String = ""
        Dim dblVal As Double

        ' Val turns empty or non-numeric cells into 0, so the SQL always gets a number.
        dblVal = Val(objDGV.Item(nCol, nRow).Value)
        Dim strVal As String = dblVal.ToString()

        ' Only the first assignment of the SET list passes bComma False; every later one carries
        ' its own leading separator.
        If bComma = True Then
            strSql = ", "
        End If

        strSql = strSql & strDirection & strFieldName & " = " & strVal & " "

        makeCalcSQL = strSql
    End Function

    ''' <summary>
    ''' Chooses insert or update by whether the table already has a row for this management ID. This
    ''' keeps at most one row per ID as long as only this path writes.
    ''' </summary>
    Private Sub setStrengthCalculation(ByRef objDGV As DataGridView, ByVal strTableName As String, ByVal nManagementID As Integer)
        Dim nRecCount As Integer
        Dim strSqlCount As String

        strSqlCount = "SELECT COUNT(*) FROM " & strTableName & " WHERE [ManagementID] = " & nManagementID.ToString()
        ' A null or non-numeric scalar becomes 0 through Val, which leads to an insert.
        nRecCount = CInt(Val(execSQLScalar(strSqlCount)))
        If nRecCount = 0 Then
            Call insertDBStrengthCalculation(objDGV, strTableName, nManagementID)
        Else
            Call updateDBStrengthCalculation(objDGV, strTableName, nManagementID)
        End If
    End Sub

    ''' <summary>
    ''' Inserts 43 values: the ID, then 21 per direction. The column list and the value list are
    ''' built in the same order: axial, moment and shear, each with Long, Earthquake, Earthquake2,
    ''' Short, Short2, Ultimate, Ultimate2. Reordering one list without the other would put values
    ''' into the wrong fields.
    ''' </summary>
    Private Sub insertDBStrengthCalculation(ByRef objDGV As DataGridView, ByVal strTableName As String, ByVal nManagementID As Integer)
        Dim strSql As String
        Dim i As Integer
        Dim nRow As Integer
        Dim nCol As Integer
        Dim nAxial As Integer
        Dim strDir As String

        strSql = "INSERT INTO [" & strTableName & "] ("
        strSql = strSql & "[ManagementID], "
        For i = 0 To 1
            strDir = IIf(i = 0, "X_", "Y_")
            strSql = strSql & "[" & strDir & "AxialStressLong], "
            strSql = strSql & "[" & strDir & "AxialStressEarthquake], "
            strSql = strSql & "[" & strDir & "AxialStressEarthquake2], "
            strSql = strSql & "[" & strDir & "AxialStressShort], "
            strSql = strSql & "[" & strDir & "AxialStressShort2], "
            strSql = strSql & "[" & strDir & "AxialStressUltimate], "
            strSql = strSql & "[" & strDir & "AxialStressUltimate2], "

            strSql = strSql & "[" & strDir & "MomentStressLong], "
            strSql = strSql & "[" & strDir & "MomentStressEarthquake], "
            strSql = strSql & "[" & strDir & "MomentStressEarthquake2], "
            strSql = strSql & "[" & strDir & "MomentStressShort], "
            strSql = strSql & "[" & strDir & "MomentStressShort2], "
            strSql = strSql & "[" & strDir & "MomentStressUltimate], "
            strSql = strSql & "[" & strDir & "MomentStressUltimate2], "

            strSql = strSql & "[" & strDir & "ShearStressLong], "
            strSql = strSql & "[" & strDir & "ShearStressEarthquake], "
            strSql = strSql & "[" & strDir & "ShearStressEarthquake2], "
            strSql = strSql & "[" & strDir & "ShearStressShort], "
            strSql = strSql & "[" & strDir & "ShearStressShort2], "
            strSql = strSql & "[" & strDir & "ShearStressUltimate], "
            strSql = strSql & "[" & strDir & "ShearStressUltimate2] "
            ' Only the X block is followed by a separator, so the Y block closes the column list
            ' with no trailing comma.
            If i = 0 Then
                strSql = strSql & ", "
            End If
        Next i
        strSql = strSql & ") VALUES ("
        strSql = strSql & nManagementID.ToString() & " ,"
        ' nAxial moves from the X rows (3–9) to the Y rows (10–16) in the grid.
        For i = 0 To 1
            nAxial = IIf(i = 0, 0, 7)
            nCol = 3
            nRow = 3 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 4 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 5 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 6 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 7 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 8 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 9 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","

            nCol = 4
            nRow = 3 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 4 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 5 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 6 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 7 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 8 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 9 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","

            ' Shear is read from grid column 6; column 5 is not stored.
            nCol = 6
            nRow = 3 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 4 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 5 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 6 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 7 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 8 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString() & ","
            nRow = 9 + nAxial
            strSql = strSql & Val(objDGV.Item(nCol, nRow).Value).ToString()
            ' The last shear value of X gets a comma before the Y values begin; the Y block ends
            ' the VALUES list.
            strSql = strSql + IIf(i = 0, ",", "")
        Next
        strSql = strSql & ")"

        Call execSQL(strSql)
    End Sub

    ''' <summary>
    ''' Rewrites all 42 stress fields of the existing row for this ID, using the same rows and
    ''' columns that the insert reads.
    ''' </summary>
    Private Sub updateDBStrengthCalculation(ByRef objDGV As DataGridView, ByVal strTableName As String, ByVal nManagementID As Integer)
        Dim strSql As String
        Dim i As Integer
        Dim nRow As Integer
        Dim nCol As Integer
        Dim nAxial As Integer
        Dim strDir As String

        strSql = "UPDATE [" & strTableName & "] SET "
        For i = 0 To 1
            strDir = IIf(i = 0, "X_", "Y_")
            nAxial = IIf(i = 0, 0, 7)
            nCol = 3
            nRow = 3 + nAxial
            ' Only the very first fragment (X axial Long) omits the leading comma, so the SET list
            ' begins "X_AxialStressLong = v , X_...".
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "AxialStressLong", IIf(i > 0, True, False))
            nRow = 4 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "AxialStressEarthquake")
            nRow = 5 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "AxialStressEarthquake2")
            nRow = 6 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "AxialStressShort")
            nRow = 7 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "AxialStressShort2")
            nRow = 8 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "AxialStressUltimate")
            nRow = 9 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "AxialStressUltimate2")

            nCol = 4
            nRow = 3 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "MomentStressLong")
            nRow = 4 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "MomentStressEarthquake")
            nRow = 5 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "MomentStressEarthquake2")
            nRow = 6 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "MomentStressShort")
            nRow = 7 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "MomentStressShort2")
            nRow = 8 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "MomentStressUltimate")
            nRow = 9 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "MomentStressUltimate2")

            nCol = 6
            nRow = 3 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "ShearStressLong")
            nRow = 4 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "ShearStressEarthquake")
            nRow = 5 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "ShearStressEarthquake2")
            nRow = 6 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "ShearStressShort")
            nRow = 7 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "ShearStressShort2")
            nRow = 8 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "ShearStressUltimate")
            nRow = 9 + nAxial
            strSql = strSql & makeCalcSQL(objDGV, nCol, nRow, strDir, "ShearStressUltimate2")
        Next i
        ' Every row with this ID is updated. setStrengthCalculation only calls this when the count
        ' is non-zero.
        strSql = strSql & "  WHERE [ManagementID] = " & nManagementID.ToString()

        Call execSQL(strSql)
    End Sub

    ''' <summary>
    ''' Returns the 1-based position of the last selected row, found by scanning every row. If no
    ''' row is selected, it returns the function's default of 0. For example, with 0-based rows 2
    ''' and 5 selected, it returns 6.
    ''' </summary>
    Public Function getSelectedDGVRow(ByVal objDGV As DataGridView) As Integer
        Dim i As Integer
        Dim intCount As Integer

        intCount = objDGV.RowCount
        For i = 0 To intCount - 1
            If objDGV.Rows(i).Selected Then
                getSelectedDGVRow = i + 1
            End If
        Next i
    End Function

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saving is offered before the database connection is closed.
        askSave()
        closeDBConnection()
    End Sub

    ''' <summary>
    ''' Sets the row captions for load type 0, 1 or 2 and stores them in form fields for
    ''' setShortTitle. Any other value leaves all captions empty.
    ''' </summary>
    Public Sub SetShortCaption(ByVal ShortType As Integer)
        Dim strLSl As String = ""
        Dim strLSr As String = ""
        Dim strSL As String = ""
        Dim strSR As String = ""
        m_strShortLoad = ""
        ' The final-support checkbox is disabled first and re-enabled only for type 0.
        chkCalcFinalSupport.Enabled = False
        Select Case ShortType
            Case 0
                strLSl = "地震LE"
                strLSr = "地震RE"
                strSL = "短期L+LE"
                strSR = "短期L+RE"
                m_strShortLoad = "地震"
                chkCalcFinalSupport.Enabled = True
            Case 1
                strLSl = "暴風LW"
                strLSr = "暴風RW"
                strSL = "短期L+LW"
                strSR = "短期L+RW"
                m_strShortLoad = "暴風"
            ' For type 2 both short-term captions are the same text.
            Case 2
                strLSl = "積雪LS"
                strLSr = "積雪RS"
                strSL = "短期"
                strSR = "短期"
                m_strShortLoad = "積雪"
        End Select

        If ShortType <> 0 Then
        End If

        m_strLoadL = strLSl
        m_strLoadR = strLSr
        m_strShortL = strSL
        m_strShortR = strSR
        txtShortLoad.Text = m_strShortLoad
    End Sub

    ''' <summary>
    ''' Writes the four captions into column 2 at rows 4–7 (X) and 11–14 (Y). These are the
    ''' Earthquake, Earthquake2, Short and Short2 rows of the shared grid layout.
    ''' </summary>
    Public Sub setShortTitle(ByRef objDGV As DataGridView)
        Dim i As Integer
        Dim nCol As Integer = 2
        Dim nOffset As Integer = 4
        For i = 0 To 1
            objDGV.Item(nCol, i * 7 + nOffset + 0).Value = m_strLoadL
            objDGV.Item(nCol, i * 7 + nOffset + 1).Value = m_strLoadR
            objDGV.Item(nCol, i * 7 + nOffset + 2).Value = m_strShortL
            objDGV.Item(nCol, i * 7 + nOffset + 3).Value = m_strShortR
        Next i
    End Sub

    Private Sub showShortTitle()
        setShortTitle(dgvCalreLinGraphList)
        ' The CalreLin grid is always labelled. m_nHybrid 1 also labels the anchor grid, and 2 the
        ' pillar grid.
        Select Case m_nHybrid
            Case 1
                setShortTitle(dgvAnchorGraphList)
            Case 2
                setShortTitle(dgvPillarGraphList)
        End Select
    End Sub

    ''' <summary>
    ''' Draws a hoop grid inside the given rectangle. The outline is drawn first, then the count
    ''' minus two evenly spaced interior lines in each direction. Because it draws through
    ''' CreateGraphics, a repaint of the picture box removes the marks.
    ''' </summary>
    Public Sub subDrawHoopMark(ByVal intHoopX As Integer, ByVal intHoopY As Integer, ByVal ctrPic As PictureBox _
                                       , ByVal dblTop As Double, ByVal dblWidth As Double _
                                       , ByVal dblLeft As Double, ByVal dblHeight As Double)

        Dim glCanvas As Graphics
        Dim glPen1 As Pen
        Dim i As Long
        Dim lngX1 As Integer
        Dim lngY1 As Integer
        Dim lngX2 As Integer
        Dim lngY2 As Integer

        Dim dblIntv As Double


        'キャンバス取得
        glCanvas = ctrPic.CreateGraphics()

        ' If either hoop count is 0, nothing is drawn at all.
        If intHoopX <> 0 And intHoopY <> 0 Then
            lngX1 = dblLeft : lngY1 = dblTop : lngX2 = (dblLeft + dblWidth) : lngY2 = (dblTop + dblHeight)
            glPen1 = New Pen(Color.Black, 1)
            glCanvas.DrawRectangle(glPen1, lngX1, lngY1, lngX2 - lngX1, lngY2 - lngY1)
            If intHoopX > 2 Then
                ' The width is split into count−1 gaps. For example, 4 hoops over width 90 give
                ' gaps of 30, with lines at left+30 and left+60. Counts of 1 or 2 draw only the
                ' outline.
                dblIntv = dblWidth / (intHoopX - 1)
                For i = 1 To (intHoopX - 2)
                    lngX1 = dblLeft + dblIntv * i : lngY1 = dblTop : lngX2 = dblLeft + dblIntv * i : lngY2 = (dblTop + dblHeight)
                    glCanvas.DrawLine(Pens.Black, lngX1, lngY1, lngX2, lngY2)
                Next i
            End If
            If intHoopY > 2 Then
                dblIntv = dblHeight / (intHoopY - 1)
                For i = 1 To (intHoopY - 2)
                    lngX1 = dblLeft : lngY1 = dblTop + dblIntv * i : lngX2 = (dblLeft + dblWidth) : lngY2 = dblTop + dblIntv * i
                    glCanvas.DrawLine(Pens.Black, lngX1, lngY1, lngX2, lngY2)
                Next i
            End If

            glPen1.Dispose()
        End If
        glCanvas.Dispose()
    End Sub

    ''' <summary>
    ''' Recomputes the derived rows of one stress column for one direction block. lngRow is the
    ''' block offset, 0 for X or 7 for Y, not a grid row.
    ''' </summary>
    Private Sub setReviseStressVal(ByRef objDGV As DataGridView, ByVal lngRow As Integer, ByVal nCol As Integer)
        Dim dblRatio As Double
        Dim dblStress As Double

        ' Offset 0 uses the X gamma; any other offset uses the Y gamma.
        If lngRow = 0 Then
            dblRatio = m_Env.dGammaCoefficientX
        Else
            dblRatio = m_Env.dGammaCoefficientY
        End If

        ' With symmetry, Earthquake2 becomes minus Earthquake. This runs first so the sums below
        ' use the new value.
        If m_Env.bSymmetry Then
            dblStress = Val(objDGV.Item(nCol, lngRow + 4).Value) * -1
            objDGV.Item(nCol, lngRow + 5).Value = dblStress.ToString("0.00")
        End If


        If m_Env.gbooShortCalucFlag Then

            ' Short = Long + Earthquake and Short2 = Long + Earthquake2. For example, Long 10 and
            ' Earthquake 4 with symmetry give Earthquake2 −4.00, Short 14.00 and Short2 6.00.
            dblStress = Val(objDGV.Item(nCol, lngRow + 3).Value) + Val(objDGV.Item(nCol, lngRow + 4).Value)
            objDGV.Item(nCol, lngRow + 6).Value = dblStress.ToString("0.00")
            dblStress = Val(objDGV.Item(nCol, lngRow + 3).Value) + Val(objDGV.Item(nCol, lngRow + 5).Value)
            objDGV.Item(nCol, lngRow + 7).Value = dblStress.ToString("0.00")
        End If
        If m_Env.gbooUltimateCalucFlag Then
            ' Ultimate scales the seismic term by gamma. With the same values and gamma 1.5,
            ' Ultimate is 10 + 4×1.5 = 16.00 and Ultimate2 is 10 − 6 = 4.00.
            dblStress = Val(objDGV.Item(nCol, lngRow + 3).Value) + Val(objDGV.Item(nCol, lngRow + 4).Value) * dblRatio
            objDGV.Item(nCol, lngRow + 8).Value = dblStress.ToString("0.00")
            dblStress = Val(objDGV.Item(nCol, lngRow + 3).Value) + Val(objDGV.Item(nCol, lngRow + 5).Value) * dblRatio
            objDGV.Item(nCol, lngRow + 9).Value = dblStress.ToString("0.00")
        End If

    End Sub

    ''' <summary>
    ''' Recomputes axial, moment and shear for X and Y, saves grid 1 or 2 to its own table, and then
    ''' recalculates the column. Other nDGV values skip saving but still recalculate and mark the
    ''' document dirty.
    ''' </summary>
    Private Sub UpdateSIwithSupport(ByRef objDGV As DataGridView, ByVal nDGV As Long)
        Dim i As Integer
        Dim nAxial As Integer
        For i = 0 To 1
            nAxial = IIf(i = 0, 0, 7)
            setReviseStressVal(objDGV, nAxial, 3)
            setReviseStressVal(objDGV, nAxial, 4)
            setReviseStressVal(objDGV, nAxial, 6)
        Next

        ' nDGV selects the table: 1 uses Tm_StrengthCaluculationSI and 2 uses
        ' Tm_StrengthCaluculationSI2.
        Select Case nDGV
            Case 1 To 2
                Select Case nDGV
                    Case 1
                        setStrengthCalculation(objDGV, "Tm_StrengthCaluculationSI", m_nManagementID)
                    Case 2
                        setStrengthCalculation(objDGV, "Tm_StrengthCaluculationSI2", m_nManagementID)
                End Select
        End Select

        CalculateOneColumn(m_nManagementID, True)
        m_dirty = True
    End Sub

    ''' <summary>
    ''' Copies a 9×14 block of the array (column index i, row index j) into grid columns 3–11 and
    ''' rows 3–16, along with the colours. When bPLine is set, the array must also have a column
    ''' index 13, which goes to grid column 16.
    ''' </summary>
    Private Sub setStrengthArrayToDGV(ByVal strArrayStress As String(,), ByVal strArrayStressCol As Color(,), ByRef objDGV As DataGridView, Optional ByVal bPLine As Boolean = False)
        Dim j As Integer
        Dim i As Integer
        For j = 0 To 13
            For i = 0 To 8
                objDGV.Item(i + 3, j + 3).Value = strArrayStress(i, j)
                objDGV.Item(i + 3, j + 3).Style.ForeColor = strArrayStressCol(i, j)
                ' For load types other than 0, the Ultimate and Ultimate2 rows (j 5, 6, 12, 13)
                ' show "-". Their colour is still taken from the array.
                If m_nShortType > 0 Then
                    Select Case j
                        Case 5, 6, 12, 13
                            objDGV.Item(i + 3, j + 3).Value = "-"
                    End Select
                End If
            Next
            ' The extra column is filled only for the Short, Short2, Ultimate and Ultimate2 rows
            ' of each direction.
            If bPLine Then
                i = 13
                Select Case j
                    Case 3, 4, 5, 6, 10, 11, 12, 13
                        objDGV.Item(i + 3, j + 3).Value = strArrayStress(i, j)
                End Select
            End If

        Next
    End Sub

    ''' <summary>
    ''' Loads one stored row into the array as two-decimal text. The array's first index maps to
    ''' grid column minus 3: 0 is axial, 1 is moment and 3 is shear. Index 2 and anything past the
    ''' 14 stress rows are left untouched.
    ''' </summary>
    Private Sub selectDBStrengthArrayByID(ByVal strTableName As String, ByVal nManagementID As Long, ByRef strArrayStress As String(,))
        Dim strSql As String
        Dim dt As DataTable
        Dim i As Integer
        Dim nCol As Long
        Dim strDir As String

        strSql = "SELECT * FROM " & strTableName & " WHERE ManagementID = " & nManagementID & " ;"
        dt = Nothing
        ' dt is reset before the call so it holds only what getDataTable returns.
        Call getDataTable(dt, m_da, "t_StrengthCalc", strSql)

        'データが取得できない時、処理を終了する
        If dt.Rows.Count > 0 Then
            ' If no row exists for the ID, the array keeps its previous contents.
            For i = 0 To 1
                strDir = IIf(i = 0, "X_", "Y_")
                nCol = IIf(i = 0, 0, 7)
                strArrayStress(0, nCol + 0) = getDtDouble(dt, strDir & "AxialStressLong", 0).ToString("0.00")
                strArrayStress(0, nCol + 1) = getDtDouble(dt, strDir & "AxialStressEarthquake", 0).ToString("0.00")
                strArrayStress(0, nCol + 2) = getDtDouble(dt, strDir & "AxialStressEarthquake2", 0).ToString("0.00")
                strArrayStress(0, nCol + 3) = getDtDouble(dt, strDir & "AxialStressShort", 0).ToString("0.00")
                strArrayStress(0, nCol + 4) = getDtDouble(dt, strDir & "AxialStressShort2", 0).ToString("0.00")
                strArrayStress(0, nCol + 5) = getDtDouble(dt, strDir & "AxialStressUltimate", 0).ToString("0.00")
                strArrayStress(0, nCol + 6) = getDtDouble(dt, strDir & "AxialStressUltimate2", 0).ToString("0.00")

                strArrayStress(1, nCol + 0) = getDtDouble(dt, strDir & "MomentStressLong", 0).ToString("0.00")
                strArrayStress(1, nCol + 1) = getDtDouble(dt, strDir & "MomentStressEarthquake", 0).ToString("0.00")
                strArrayStress(1, nCol + 2) = getDtDouble(dt, strDir & "MomentStressEarthquake2", 0).ToString("0.00")
                strArrayStress(1, nCol + 3) = getDtDouble(dt, strDir & "MomentStressShort", 0).ToString("0.00")
                strArrayStress(1, nCol + 4) = getDtDouble(dt, strDir & "MomentStressShort2", 0).ToString("0.00")
                strArrayStress(1, nCol + 5) = getDtDouble(dt, strDir & "MomentStressUltimate", 0).ToString("0.00")
                strArrayStress(1, nCol + 6) = getDtDouble(dt, strDir & "MomentStressUltimate2", 0).ToString("0.00")

                ' Shear goes to index 3 so that setStrengthArrayToDGV places it in grid column 6,
                ' where the save methods read it.
                strArrayStress(3, nCol + 0) = getDtDouble(dt, strDir & "ShearStressLong", 0).ToString("0.00")
                strArrayStress(3, nCol + 1) = getDtDouble(dt, strDir & "ShearStressEarthquake", 0).ToString("0.00")
                strArrayStress(3, nCol + 2) = getDtDouble(dt, strDir & "ShearStressEarthquake2", 0).ToString("0.00")
                strArrayStress(3, nCol + 3) = getDtDouble(dt, strDir & "ShearStressShort", 0).ToString("0.00")
                strArrayStress(3, nCol + 4) = getDtDouble(dt, strDir & "ShearStressShort2", 0).ToString("0.00")
                strArrayStress(3, nCol + 5) = getDtDouble(dt, strDir & "ShearStressUltimate", 0).ToString("0.00")
                strArrayStress(3, nCol + 6) = getDtDouble(dt, strDir & "ShearStressUltimate2", 0).ToString("0.00")
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Drops the picture box image, then deletes the graph's items, and then clears the control
    ''' through the graph object.
    ''' </summary>
    Public Sub subGraphClear(ByRef objGin As fzGraph, ByVal ctrPic As PictureBox)
        ctrPic.Image = Nothing
        objGin.ginDeleteAll()
        objGin.ginCls(ctrPic)
    End Sub

End Class
