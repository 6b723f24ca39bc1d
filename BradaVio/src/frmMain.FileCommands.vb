' Implements the main form's open, import and save commands and the status bar messages. The open
' and import paths both start at getOpenFileName, whose return code (-1, 0 or 1) decides the next
' step: doFileOpen and doImport pass the file to CalreLinFileOpen, which reads it through
' readCalreLinData into the database tables, or to CalreLinImport. Saving runs doSave, which
' checks the pillar table, asks for a name through getSaveFileName and writes the file. The form
' fields m_strFullPathName, m_nShortType, m_nState and m_dirty hold the state that these steps
' pass to each other.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the largest non-negative value that setKeynameToTypeInfo gave for any line (for
    ''' example 0, 2 and 1 give 2). It returns -1 if no line produced one or if the pillar list
    ''' insert fails.
    ''' </summary>
    Function readCalreLinData(ByVal strFilePath As String) As Integer

        ' The reader is created outside the Try, so a file that cannot be opened throws to the
        ' caller before any table has been written.
        Dim sr As New System.IO.StreamReader(strFilePath, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim str As String

        Dim sName As String = ""
        Dim sKey As String = ""
        Dim sValue As String = ""
        Dim strSQL As String

        Dim pilinfo(0) As gCommon.PILLARINFO
        Dim sColumnJp(99) As String
        Dim sColumnEn(99) As String
        Dim i As Integer
        Dim nType As Integer = -1
        Dim nMax As Integer = -1
        Dim nGetin As Integer
        Dim nTmax As Integer
        Dim dTemp As Double

        nTmax = 0

        clearDataTable()

        ' Both label arrays start as "1" to "100" at indexes 0 to 99. They go through
        ' setKeynameToTypeInfo and then to insertDBKeyPlanLabel.
        For i = 1 To 100
            sColumnJp(i - 1) = CStr(i)
            sColumnEn(i - 1) = CStr(i)
        Next

        Try

            While sr.Peek > -1

                str = sr.ReadLine.Trim

                ' A "[Name]" line sets the section name for the key lines that follow it, so
                ' "[Env]" makes sName "Env".
                If str = "" Then
                ElseIf str.Substring(0, 1) = "[" And str.Substring(str.Length - 1, 1) = "]" Then
                    sName = str.Substring(1, str.Length - 2)
                Else
                    ' nGetin must be above 0, so a line with no "=" or with an empty key is
                    ' ignored. "Fc = 24" gives the key "Fc" and the value "24".
                    nGetin = str.IndexOf("=")
                    If nGetin > 0 Then
                        sKey = str.Substring(0, nGetin).Trim
                        sValue = str.Substring(nGetin + 1).Trim
                        nType = setKeynameToTypeInfo(strFilePath, sName, sKey, sValue, pilinfo, sColumnJp, sColumnEn, nTmax)
                        ' A negative type stops reading the rest of the file. The common info and
                        ' pillar inserts below still run on what was parsed.
                        If nType < 0 Then Exit While
                    End If
                End If

                ' This runs for every line, including blank and section lines, and compares the
                ' type from the most recent key line.
                If nType > nMax Then
                    nMax = nType
                End If

            End While

        Catch ex As System.Exception
            ' After the message the code goes on to close the reader and insert whatever was
            ' parsed.
            MsgBox(ex.ToString)
        End Try

        sr.Close()

        ' Scales Fc by 100 over the SI value, so 24 and 100 give 24. A zero dSIValue gives an
        ' infinite or NaN Double, not an exception.
        dTemp = (m_Env.dFcValue * 100) / m_Env.dSIValue

        ' Text values have their quotes doubled before they are built into the SQL literal. The
        ' date goes through CDate, so it is written in the current culture's format.
        strSQL = "INSERT INTO Tm_CommonInfo (" _
         & "ArticleName, DateandTime, ChargeName, FcValue" _
         & ") VALUES ('" & Replace(gstrArticleName, "'", "''") & "','" _
         & CDate(gstrDateandTime) & "','" _
         & Replace(gstrChargeName, "'", "''") & "','" _
         & dTemp & "')"

        execSQL(strSQL)

        ' Tm_CommonInfo is already inserted at this point. A failure here returns -1 before
        ' strengths and key plan labels are written, and CalreLinFileOpen then skips its setup.
        If InsertDBPillarListByTypeinfo(pilinfo) = False Then Return -1
        insertDBStrengthAll(pilinfo)
        insertDBKeyPlanLabel(sColumnJp, sColumnEn)

        ' The captions and calculation flags are refreshed only after all rows are in the
        ' database.
        SetShortCaption(m_nShortType)
        showShortTitle()

        setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)
        setShowFC()
        setCalcSupportFlag()

        Return (nMax)

    End Function

    ''' <summary>
    ''' Returns 1 for an accepted extension and 0 when an .ncp file is picked during an import and
    ''' the user confirms. Otherwise it returns -1. m_strFullPathName is set only when the chosen
    ''' file exists.
    ''' </summary>
    Private Function getOpenFileName(ByRef strFileName As String, ByVal isImport As Boolean) As Integer

        Dim dlgOpenFile As New OpenFileDialog
        Dim nPos As Integer
        Dim strExtension As String
        Dim nRet As Integer = -1

        dlgOpenFile.FileName = ""

        If isImport Then
            dlgOpenFile.Filter = _
         "テキストファイル(*.txt)|*.txt|CSVファイル(*.csv)|*.csv|NCIファイル(*.nci)|*.nci|すべてのファイル(*.*)|*.*"
            ' FilterIndex counts from 1, so 4 preselects the all-files entry.
            dlgOpenFile.FilterIndex = 4
            dlgOpenFile.Title = "インポート"
        Else
            dlgOpenFile.Filter = _
               "NCPファイル(*.ncp)|*.ncp|すべてのファイル(*.*)|*.*"
            dlgOpenFile.FilterIndex = 1
            dlgOpenFile.Title = "開く"
        End If
        'ダイアログボックスを閉じる前に現在のディレクトリを復元する
        dlgOpenFile.RestoreDirectory = True
        '存在しないファイルの名前が指定されたとき警告を表示する
        'デフォルトでTrue 
        dlgOpenFile.CheckFileExists = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrue 
        dlgOpenFile.CheckPathExists = True
        '[開く]ダイアログボックスを表示する 
        If dlgOpenFile.ShowDialog() = DialogResult.OK Then
            strFileName = dlgOpenFile.FileName
            nPos = strFileName.LastIndexOf(".")
            If nPos > 0 Then
                strExtension = strFileName.Substring(nPos)
                If isImport Then
                    If strExtension.ToUpper <> ".TXT" And _
                       strExtension.ToUpper <> ".CSV" And _
                       strExtension.ToUpper <> ".NCI" Then
                        If strExtension.ToUpper = ".NCP" Then
                            ' If the user answers No, nRet stays -1, but the existence check below
                            ' still runs.
                            If MsgBox("拡張子[" & strExtension & "]はインポートファイルではありませんが開きますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                nRet = 0
                            End If
                        ElseIf strExtension.ToUpper = ".NC2" Then
                            MsgBox("拡張子[" & strExtension & "]はEXⅡのデータです。EXⅡでご利用下さい。" & vbCrLf & "NCベースPのデータ拡張子は[.NCP]です。", 0)
                            Return (nRet)
                        Else
                            MsgBox("拡張子[" & strExtension & "]はインポートできません。")
                            Return (nRet)
                        End If
                    Else
                        nRet = 1
                    End If
                Else
                    If strExtension.ToUpper <> ".NCP" Then
                        MsgBox("拡張子[" & strExtension & "]はNCベースP柱脚検定プログラムのデータではありません。")
                        Return (nRet)
                    End If
                    nRet = 1
                End If
            End If
            ' A missing file turns any earlier result into -1.
            If fileExists(strFileName) Then
                m_strFullPathName = strFileName
            Else
                nRet = -1
            End If
        End If

        Return (nRet)

    End Function

    ''' <summary>
    ''' strFileName comes in as the suggested name and goes back out as the chosen path. The
    ''' function returns False when the dialog is cancelled, because of the assignment at its start.
    ''' </summary>
    Private Function getSaveFileName(ByRef strFileName As String) As Boolean

        Dim dlgNewFile As New SaveFileDialog
        Dim strExtension As String

        getSaveFileName = False

        dlgNewFile.FileName = strFileName
        dlgNewFile.Filter = _
        "NCPファイル(*.ncp)|*.ncp|すべてのファイル(*.*)|*.*"
        ' FilterIndex 2 preselects the all-files entry, so names without an extension reach the
        ' check below.
        dlgNewFile.FilterIndex = 2
        dlgNewFile.Title = "保存先のファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元する
        dlgNewFile.RestoreDirectory = True
        '既に存在するファイル名を指定したとき警告を表示する
        'デフォルトでtrueなので指定する必要はない
        dlgNewFile.OverwritePrompt = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでtrueなので指定する必要はない
        dlgNewFile.CheckPathExists = True
        '[保存]ダイアログボックスを表示する
        If dlgNewFile.ShowDialog() = DialogResult.OK Then
            strFileName = dlgNewFile.FileName
            strExtension = System.IO.Path.GetExtension(strFileName)
            ' A name with no extension gets .ncp appended, so "C:\data\plan" becomes
            ' "C:\data\plan.ncp". Any other extension is rejected.
            If strExtension.ToUpper = ".NCP" Then
            ElseIf (strFileName.Length > 4 And strExtension = "") Then
                strFileName = strFileName & ".ncp"
            Else
                MsgBox("拡張子[" & strExtension & "]はBraneLor柱脚検定プログラムのデータではありません。")
                Return False
            End If
            m_strFullPathName = strFileName
            showAppNameWithFilename()
            getSaveFileName = True
        End If

    End Function

    ''' <summary>
    ''' Builds the name offered in the save dialog. A path such as "C:\x\plan.csv" is offered as
    ''' "plan.ncp".
    ''' </summary>
    Public Function getCurrentFileName() As String

        Dim strExtension As String
        Dim strRet As String = ""

        If m_strFullPathName = "" Then
            strRet = "無題.ncp"
        Else
            strExtension = System.IO.Path.GetExtension(m_strFullPathName)
            If strExtension.ToUpper = ".NCP" Then
                strRet = System.IO.Path.GetFileName(m_strFullPathName)
            Else
                strRet = System.IO.Path.GetFileNameWithoutExtension(m_strFullPathName) & ".ncp"
            End If
        End If

        Return (strRet)

    End Function

    ''' <summary>
    ''' Returns False when at least one Tm_PillarList row has RCPillarSize 0. Val converts the
    ''' scalar count.
    ''' </summary>
    Private Function checkPillarExist() As Boolean

        Dim strSQL As String
        Dim b As Boolean = True

        strSQL = "SELECT COUNT(*) FROM [Tm_PillarList] WHERE [RCPillarSize] = 0"

        If Val(execSQLScalar(strSQL)) > 0 Then b = False

        Return (b)

    End Function

    Private Sub doSave()

        Dim strFileName As String = ""

        ' The save is refused while any pillar lacks its pillar-section data.
        If checkPillarExist() = False Then
            MsgBox("柱型部情報が設定されていない柱があります。")
            Exit Sub
        End If

        strFileName = getCurrentFileName()
        If getSaveFileName(strFileName) Then
            writeCalreLinData(strFileName)
            ' m_dirty is cleared only after a name was chosen and the write was called.
            m_dirty = False
        End If

        raisePaint()

    End Sub

    Public Sub showStatusMessageWithColor(ByVal strMessage As String, ByVal bColor As Color)

        ToolStripStatusLabel1.Text = strMessage
        StatusStrip1.BackColor = bColor
        ' gCommon.DoEvents lets the label repaint while a long operation keeps the UI thread busy.
        gCommon.DoEvents()

    End Sub

    Public Sub showStatusMessage(ByVal strMessage As String, Optional ByVal strColor As String = "control")

        ' A colour name other than the three listed changes neither the text nor the colour.
        Select Case strColor
            Case "control"
                Call showStatusMessageWithColor(strMessage, Color.FromKnownColor(KnownColor.Control))
            Case "red"
                Call showStatusMessageWithColor(strMessage, Color.Red)
            Case "gold"
                Call showStatusMessageWithColor(strMessage, Color.Gold)
        End Select

    End Sub

    Private Sub doStressImport()

        Dim strFileName As String = ""

        If MsgBox("現在の検定条件に応力のみをインポートし上書きします。", vbQuestion + vbYesNo) = MsgBoxResult.No Then Exit Sub

        ' Only an accepted import extension (1) continues here. A confirmed .ncp file (0) is
        ' ignored.
        If getOpenFileName(strFileName, True) > 0 Then
            If overwiteStressToDB(strFileName) Then m_dirty = True
            ' The list is redrawn whether or not the overwrite succeeded.
            Call showColumnList(m_nLastRow)
        End If

    End Sub

    Private Sub CalreLinFileOpen(ByVal strFileName As String)

        Dim nTypeNo As Integer = -1

        ' The form is reset first, and the whole calculation setup below runs only when reading
        ' returned a non-negative type.
        initCalreLinDocument(False)

        ' readCalreLinData passes m_nShortType to SetShortCaption, so it is reset before reading.
        m_nShortType = 0

        nTypeNo = readCalreLinData(strFileName)

        If nTypeNo >= 0 Then
            ' State 2 marks a document read from its own file, while the import path sets 1.
            m_nState = 2
            Call CalculateAllColumnListStress(False)
            setCalcEntryLevel(nTypeNo)
            showDGVColumnListFromDBPillarList(-1)
            ' The first cell of the first grid row supplies the management ID, so this step needs
            ' at least one pillar row.
            m_nManagementID = ValEx(dgvColumnList.Rows(0).Cells(0).Value)
            Call CalculateOneColumn(m_nManagementID, True)
            m_dirty = False
        End If

        raisePaint()

    End Sub

    Private Sub doFileOpen()

        Dim nImportFileFlag As Integer = -1
        Dim strFileName As String = ""

        nImportFileFlag = getOpenFileName(strFileName, False)

        ' Return code 0 cannot occur here, because only the import filter produces it.
        If nImportFileFlag > 0 Then
            CalreLinFileOpen(strFileName)
        End If

    End Sub

    Private Sub CalreLinImport(strFileName As String)

        Dim bInsertFlag As Boolean = False
        Dim pOption As New pTypeImportOption

        initCalreLinDocument(True)
        m_nShortType = 0

        ' A cancelled option dialog resets the document a second time. A failed import leaves the
        ' state from the first reset.
        If showImportOption(strFileName, pOption) Then
            If importFileToDB(strFileName, pOption) Then
                showStatusMessage("インポート中...")
                SetShortCaption(m_nShortType)
                showShortTitle()

                m_nState = 1
                setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)
                setShowFC()
                Call CalculateAllColumnListStress(False)
                lbooChangeflg = True
                ' Unlike a file open, which takes the level from readCalreLinData, an import
                ' always uses calculation entry level 3.
                setCalcEntryLevel(3)
                showDGVColumnListFromDBPillarList(-1)
                m_nManagementID = ValEx(dgvColumnList.Rows(0).Cells(0).Value)
                Call CalculateOneColumn(m_nManagementID, True)
                ' Imported data has not been saved yet, so the document is marked dirty.
                m_dirty = True
                bInsertFlag = True
            End If
        Else
            initCalreLinDocument(True)
        End If

        raisePaint()

        If bInsertFlag Then
            showStatusMessage("柱符号、柱位置、グループ、備考はセルのダブルクリック(もしくはShift+クリック)で編集が出来ます。")
        Else
            showStatusMessage("")
        End If

    End Sub

    Private Sub doImport()

        Dim nImportFileFlag As Integer
        Dim strFileName As String = ""

        nImportFileFlag = getOpenFileName(strFileName, True)

        ' Code 0 treats the chosen .ncp file as a normal open, code 1 imports it, and -1 does
        ' nothing.
        Select Case nImportFileFlag
            Case 0
                CalreLinFileOpen(strFileName)
            Case 1
                CalreLinImport(strFileName)
            Case Else
        End Select

    End Sub

    Private Sub tsbOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbOpen.Click

        Call doFileOpen()
    End Sub

End Class
