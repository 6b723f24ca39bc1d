' Imports a text export of column-base data into the application's database and computes a set of
' stresses for each column. showImportOption reads the header tags (source software, title, date,
' gamma factors, wind, snow, route) into an options record and shows the option dialog.
' importFileToDB then reads the same file, checks units and concrete strength, and writes the
' key-plan axis labels. It then groups the lines by column at each CAXIS line, and for each column
' checks size, base model and material before it fills the stress arrays and inserts rows.
' overwiteStressToDB repeats only the stress part against an existing column list. The six
' module-level arrays hold one column's values at a time, between getStressFromImportData, which
' resets them, and InsertDBStrengthByID, which writes them out.
Imports System.IO
Imports System.Data
Imports System.Text

Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop

Module mdlImport

	''' <summary>
	''' First field after the CSIZE title (such as B, RB or P). getCSIZE sets it and getMCST reads
	''' it to choose the material classification, so getCSIZE must run first for each column.
	''' </summary>
	Public g_strPillarType As String
	Public g_blnChkflag As Boolean
	''' <summary>
	''' X and Y grid numbers of the current column, taken from its CAXIS line. getCAXIS sets both to
	''' -1 before parsing, and importFileToDB stops the whole import when either is not positive.
	''' Every log line added to g_strResultString names the column by these two values.
	''' </summary>
	Public g_intXnum As Integer
	Public g_intYnum As Integer
	''' <summary>
	''' Stress arrays sized (1, 3) for each column. The first index is 0 for X and 1 for Y. The
	''' second index is 0 for long, 1 for earthquake (or the wind or snow values in those modes), 2
	''' for short combined and 3 for ultimate. L arrays go to the unsuffixed table columns and R
	''' arrays to the columns ending in 2; for case 0 only the L arrays are written.
	''' </summary>
	Private g_dblAxialL(,) As Double
	Private g_dblAxialR(,) As Double
	Private g_dblMomentL(,) As Double
	Private g_dblMomentR(,) As Double
	Private g_dblShearL(,) As Double
	Private g_dblShearR(,) As Double
	''' <summary>
	''' Log text shown in the result dialog. importFileToDB starts it with a timestamp, and every
	''' failed check appends one line.
	''' </summary>
	Public g_strResultString As String = ""

	'=========================================================
	'機能      :入力ﾃﾞｰﾀの整理
	'返り値    :True  整理した行数
	'          :False インポートする情報がない場合
	'引数      :strFilePath   ファイルフルパス名
	'          :strImportLine 入力ﾃﾞｰﾀ配列
	'機能説明  :
	'備考      :
	'=========================================================
	Private Function readImportFile( _
			 ByVal strFilePath As String, _
			 ByRef strImportLine() As String _
			 ) As Integer

		' Keeps only non-blank trimmed lines, so indexes in strImportLine no longer match file
		' line numbers. The array grows by one slot per kept line, so on success it holds exactly
		' the returned count of entries.
		Dim counter As Integer
		' The reader is opened before the Try block, so a missing or locked file raises out of
		' this function instead of reaching the message box below.
		Dim sr As New StreamReader(strFilePath, System.Text.Encoding.GetEncoding("shift_jis"))
		Dim ImportLine As String

		'開始行,終了行の初期化
		counter = 0

		Try

			Do While sr.Peek() > -1

				ImportLine = sr.ReadLine.Trim

				If ImportLine <> "" Then

					ReDim Preserve strImportLine(counter)

					' Every kept line is normalised by convSEIN first, so later prefix tests such
					' as IndexOf("CSIZE,") = 0 see fields that have no spaces around the commas.
					ImportLine = convSEIN(ImportLine)
					' Single quotes are doubled because later code pastes pieces of these lines
					' straight into SQL string literals, for example the axis labels in
					' makeKeyPlanLabel and the material name in getMCST.
					ImportLine = ImportLine.Replace("'", "''")
					strImportLine(counter) = ImportLine

					counter = counter + 1
				End If

			Loop

		Catch ex As Exception
			' Any read or parse error makes the whole file count as empty, even if some lines were
			' already stored in the array.
			counter = 0
			MsgBox(ex.ToString)
		End Try

		'ストリームクローズ
		sr.Close()

		Return counter

	End Function


	''' <summary>
	''' Scans every line for two tags. "UNIT,2" rejects the file with a request to export in SI
	''' units. "MCON,x" stores x as the concrete strength Fc; a later MCON line overrides an earlier
	''' one, and Val gives 0 for text that is not a number. Returns False at the first rejection, so
	''' importFileToDB stops before it writes anything.
	''' </summary>
	Private Function getEnvInfo(ByVal lngNumberCount As Integer, ByRef strImportLine() As String) As Boolean
		Dim strWordSplice() As String
		Dim lngi As Integer
		Dim bResult As Boolean

		bResult = True

		lngi = 0
		Do Until lngi = lngNumberCount

			strWordSplice = Split(strImportLine(lngi), ",")
			' Lines without a comma have only one element and are skipped, which also keeps
			' strWordSplice(1) in range.
			If UBound(strWordSplice) > 0 Then

				If strWordSplice(0).Trim = "UNIT" AndAlso strWordSplice(1).Trim = "2" Then
					MsgBox("SI単位系でエクスポートして下さい。")
					bResult = False
					Exit Do
				End If

				If strWordSplice(0).Trim = "MCON" Then
					m_Env.dFcValue = Val(strWordSplice(1))
					' With m_nHybrid equal to 2, only Fc values up to 36 are accepted. For
					' example, "MCON,39" is rejected with a message that lists the allowed values.
					If m_nHybrid = 2 And m_Env.dFcValue > 36 Then
						MsgBox("このFc(" & m_Env.dFcValue.ToString & ")の値では定着長が計算できません。21,24,27,30,33,36を指定して下さい。")
						bResult = False
						Exit Do
					End If
				End If

			End If

			lngi = lngi + 1
		Loop

		Return (bResult)

	End Function


	Private Function countColumnNumber(ByVal lngNumberCount As Integer, ByVal strImportLine() As String) As Integer

		' Counts lines that begin with "CAXIS" and returns the count minus one, which is the last
		' column index. For example, three CAXIS lines return 2, and a file with none returns -1.
		' Callers size their arrays with this value as the upper bound.
		Dim lngi As Integer
		Dim lngColumnNumber As Integer

		lngi = 0
		lngColumnNumber = -1
		Do Until lngi >= lngNumberCount

			If strImportLine(lngi).IndexOf("CAXIS") = 0 Then
				lngColumnNumber = lngColumnNumber + 1
			End If

			lngi = lngi + 1
		Loop

		Return (lngColumnNumber)

	End Function

	Private Function makeKeyPlanLabel( _
				ByVal lngNumberCount As Integer, _
				ByVal strImportLine() As String _
				) As Integer

		' Writes 100 X labels and 100 Y labels to Tm_KeyplanLabel and returns the last column
		' index from countColumnNumber. When there are no columns, it returns -1 before any label
		' is inserted.
		Dim counter As Integer
		Dim strBPANXName As String
		Dim strBPANYname As String
		Dim KPCopy As String
		Dim nMarkNo As Integer
		Dim strT As String
		Dim strSql As String
		Dim strColumnMark As String
		Dim strX As String = ""
		Dim strY As String = ""

		strBPANXName = ""
		strBPANYname = ""
		KPCopy = ""
		nMarkNo = 0
		strT = ""

		strSql = ""
		strX = ""
		strY = ""
		counter = 0
		' If a file has several BPANX or BPANY lines, only the last non-empty one is kept. Its
		' text after the title is the comma list of axis names.
		Do While counter < lngNumberCount
			If strImportLine(counter).IndexOf("BPANX") = 0 Then
				strT = strImportLine(counter)
				KPCopy = "BPANX,"
				strT = subDivisionTitle(strT, KPCopy)
				If strT <> "" Then
					strX = strT
				End If
			End If

			If strImportLine(counter).IndexOf("BPANY") = 0 Then
				strT = strImportLine(counter)
				KPCopy = "BPANY,"
				strT = subDivisionTitle(strT, KPCopy)
				If strT <> "" Then
					strY = strT
				End If
			End If

			counter = counter + 1
		Loop

		Dim lngColumnNumber As Integer

		' The column check comes after the axis scan but before any insert, so a file without
		' CAXIS lines leaves Tm_KeyplanLabel untouched.
		lngColumnNumber = countColumnNumber(lngNumberCount, strImportLine)
		If lngColumnNumber < 0 Then
			MsgBox("ｲﾝﾎﾟｰﾄするための柱脚情報がありません。", MsgBoxStyle.Exclamation)
			Return (lngColumnNumber)
		End If

		strT = strX
		nMarkNo = 1
		' Consumes the name list one field per mark number, using KPCopy to hold the remainder
		' after the first comma; KPCopy's earlier value, the title, is overwritten here. For
		' example, with "A,,C": 1 gets "A", 2 gets "(名称なし)" because its field is empty but a comma
		' still follows, and 3 gets "C" because the last field has no comma. After that the
		' remainder is empty, so numbers 4 to 100 get their own number as label.
		Do
			If strT <> "" Then
				subDivision(strT, strBPANXName, KPCopy)
				If strBPANXName <> "" Then
					strColumnMark = strBPANXName

				Else
					If strT <> "" Then
						If strT.IndexOf(",") >= 0 Then
							strColumnMark = "(名称なし)"
						Else
							strColumnMark = strT
						End If


					Else
						strColumnMark = nMarkNo.ToString
					End If
				End If
				strT = KPCopy
			Else
				strColumnMark = nMarkNo.ToString
			End If
			' The label goes into the SQL text unescaped, which relies on readImportFile having
			' already doubled any quote in the BPANX or BPANY line.
			strSql = "INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) VALUES ('X'," & nMarkNo.ToString & " ,'" & strColumnMark & "')"
			execSQL(strSql)
			nMarkNo = nMarkNo + 1
		Loop While nMarkNo <= 100


		strT = strY
		nMarkNo = 1
		Do
			If strT <> "" Then
				subDivision(strT, strBPANYname, KPCopy)
				If strBPANYname <> "" Then
					strColumnMark = strBPANYname
				Else
					If strT <> "" Then
						If strT.IndexOf(",") >= 0 Then
							strColumnMark = "(名称なし)"
						Else
							strColumnMark = strT
						End If
					Else
						strColumnMark = nMarkNo.ToString
					End If
				End If
				strT = KPCopy
			Else
				strColumnMark = nMarkNo.ToString
			End If
			strSql = "INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) VALUES ('Y'," & nMarkNo.ToString & " ,'" & strColumnMark & "')"
			execSQL(strSql)
			nMarkNo = nMarkNo + 1
		Loop While nMarkNo <= 100

		Return (lngColumnNumber)

	End Function


	''' <summary>
	''' Adds numeric fields 1 to 5 of DatT into DatF and keeps DatF's field 0. For example,
	''' "BPLL,10,2,0,0,0" plus "BRLL,5,1,0,0,0" gives "BPLL,15,3,0,0,0". If either string has fewer
	''' than six fields, DatF comes back unchanged. Any runtime error jumps to the end, so the
	''' result is whatever had been assigned by then, possibly Nothing.
	''' </summary>
	Public Function InpDatPlus(ByVal DatF As String, ByVal DatT As String) As String
		Dim aryF As Object
		Dim aryT As Object
		Dim i As Integer

On Error GoTo L0
		' When the slot is still empty, the BR line itself is stored. It still parses later
		' because subDivisionTitle strips by title length, and each BR title is as long as its BP
		' counterpart.
		If DatF = "" Then InpDatPlus = DatT : Exit Function

		aryF = Split(DatF, ",")
		aryT = Split(DatT, ",")

		If UBound(aryF) >= 5 And UBound(aryT) >= 5 Then
			For i = 1 To 5
				aryF(i) = Val(aryF(i)) + Val(aryT(i))
			Next i
		End If
		InpDatPlus = Join(aryF, ",")

L0: End Function




	Public Sub importPillarStress( _
						ByVal lngNumberCount As Integer, _
						ByVal strImportLine() As String, _
						ByRef strAllStressArray(,) As String _
						)

		' Distributes the lines into one row per column. Each "CAXIS," line starts the next row,
		' and the tagged lines after it fill fixed slots: 0 CAXIS, 1 CNAME, 3 MCST, 4 CSIZE, 5
		' BPNAME, 6 to 14 BPLL to BPWYR, 15 BPLS and 17 to 20 the ultimate lines. Slots 2 and 16
		' are not filled here. Because lngColumn starts at -1, a tagged line before the first
		' CAXIS line would index row -1, so each column block must start with CAXIS.
		Dim lngi As Integer
		Dim lngColumn As Integer

		Dim bConvCalreLinCaution As Boolean

		Dim strPillarName As String
		Dim dblSizeX As Double
		Dim dblSizeY As Double

		bConvCalreLinCaution = False
		lngi = 0
		lngColumn = -1
		Do Until lngi >= lngNumberCount

			' The array must have at least as many rows as there are "CAXIS," lines; both callers
			' size it from countColumnNumber.
			If strImportLine(lngi).IndexOf("CAXIS,") = 0 Then
				lngColumn = lngColumn + 1
			End If

			If strImportLine(lngi).IndexOf("CAXIS,") = 0 Then
				strAllStressArray(lngColumn, 0) = strImportLine(lngi)
			End If

			If strImportLine(lngi).IndexOf("CNAME,") = 0 Then
				strAllStressArray(lngColumn, 1) = strImportLine(lngi)
			End If
			If strImportLine(lngi).IndexOf("MCST,") = 0 Then
				strAllStressArray(lngColumn, 3) = strImportLine(lngi)
			End If

			If strImportLine(lngi).IndexOf("CSIZE,") = 0 Then
				strAllStressArray(lngColumn, 4) = strImportLine(lngi)
			End If

			If strImportLine(lngi).IndexOf("BPNAME,") = 0 Then
				Dim strTempBpName As String = strImportLine(lngi)
				' Full-width K2 and M2 in the base name are turned into ASCII here, before
				' getBPNAME narrows the rest of the name and tests for a leading K2 or M2.
				If strTempBpName.IndexOf("Ｋ2") >= 0 Then
					strTempBpName = strTempBpName.Replace("Ｋ2", "K2")
				End If
				If strTempBpName.IndexOf("Ｍ2") >= 0 Then
					strTempBpName = strTempBpName.Replace("Ｍ2", "M2")
				End If
				strAllStressArray(lngColumn, 5) = strTempBpName
			End If

			' A later BP line of the same kind replaces the slot outright. For a BR line to be
			' added to it, the BR line must come after its BP line within the column block.
			If strImportLine(lngi).IndexOf("BPLL,") = 0 Then
				strAllStressArray(lngColumn, 6) = strImportLine(lngi)
			End If
			If strImportLine(lngi).IndexOf("BPEXL,") = 0 Then
				strAllStressArray(lngColumn, 7) = strImportLine(lngi)
			End If
			If strImportLine(lngi).IndexOf("BPEXR,") = 0 Then
				strAllStressArray(lngColumn, 8) = strImportLine(lngi)
			End If
			If strImportLine(lngi).IndexOf("BPEYL,") = 0 Then
				strAllStressArray(lngColumn, 9) = strImportLine(lngi)
			End If
			If strImportLine(lngi).IndexOf("BPEYR,") = 0 Then
				strAllStressArray(lngColumn, 10) = strImportLine(lngi)
			End If
			If strImportLine(lngi).IndexOf("BPWXL,") = 0 Then
				strAllStressArray(lngColumn, 11) = strImportLine(lngi)
			End If
			If strImportLine(lngi).IndexOf("BPWXR,") = 0 Then
				strAllStressArray(lngColumn, 12) = strImportLine(lngi)
			End If
			If strImportLine(lngi).IndexOf("BPWYL,") = 0 Then
				strAllStressArray(lngColumn, 13) = strImportLine(lngi)
			End If
			If strImportLine(lngi).IndexOf("BPWYR,") = 0 Then
				strAllStressArray(lngColumn, 14) = strImportLine(lngi)
			End If

			If strImportLine(lngi).IndexOf("BPUXL,") = 0 Then
				strAllStressArray(lngColumn, 17) = strImportLine(lngi)
			End If

			If strImportLine(lngi).IndexOf("BPUXR,") = 0 Then
				strAllStressArray(lngColumn, 18) = strImportLine(lngi)
			End If

			If strImportLine(lngi).IndexOf("BPUYL,") = 0 Then
				strAllStressArray(lngColumn, 19) = strImportLine(lngi)
			End If

			If strImportLine(lngi).IndexOf("BPUYR,") = 0 Then
				strAllStressArray(lngColumn, 20) = strImportLine(lngi)
			End If

			' The BR tests have no trailing comma, so any line starting with these letters is
			' summed into the BP slot with the same load case.
			If strImportLine(lngi).IndexOf("BRLL") = 0 Then
				strAllStressArray(lngColumn, 6) = InpDatPlus(strAllStressArray(lngColumn, 6), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BREXL") = 0 Then
				strAllStressArray(lngColumn, 7) = InpDatPlus(strAllStressArray(lngColumn, 7), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BREXR") = 0 Then
				strAllStressArray(lngColumn, 8) = InpDatPlus(strAllStressArray(lngColumn, 8), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BREYL") = 0 Then
				strAllStressArray(lngColumn, 9) = InpDatPlus(strAllStressArray(lngColumn, 9), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BREYR") = 0 Then
				strAllStressArray(lngColumn, 10) = InpDatPlus(strAllStressArray(lngColumn, 10), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BRWXL") = 0 Then
				strAllStressArray(lngColumn, 11) = InpDatPlus(strAllStressArray(lngColumn, 11), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BRWXR") = 0 Then
				strAllStressArray(lngColumn, 12) = InpDatPlus(strAllStressArray(lngColumn, 12), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BRWYL") = 0 Then
				strAllStressArray(lngColumn, 13) = InpDatPlus(strAllStressArray(lngColumn, 13), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BRWYR") = 0 Then
				strAllStressArray(lngColumn, 14) = InpDatPlus(strAllStressArray(lngColumn, 14), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BRUXL") = 0 Then
				strAllStressArray(lngColumn, 17) = InpDatPlus(strAllStressArray(lngColumn, 17), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BRUXR") = 0 Then
				strAllStressArray(lngColumn, 18) = InpDatPlus(strAllStressArray(lngColumn, 18), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BRUYL") = 0 Then
				strAllStressArray(lngColumn, 19) = InpDatPlus(strAllStressArray(lngColumn, 19), strImportLine(lngi))
			End If
			If strImportLine(lngi).IndexOf("BRUYR") = 0 Then
				strAllStressArray(lngColumn, 20) = InpDatPlus(strAllStressArray(lngColumn, 20), strImportLine(lngi))
			End If

			If strImportLine(lngi).IndexOf("BPLS,") = 0 Then
				strAllStressArray(lngColumn, 15) = strImportLine(lngi)
			End If

			lngi = lngi + 1

		Loop

		If bConvCalreLinCaution Then
			MsgBox("テストバージョン" & vbCrLf & _
				   "NCベース情報をNCベースEx2情報に変換しました。[Ｋ]→[K2], [Ｍ]→[M2]")
		End If

	End Sub


	''' <summary>
	''' Reads "x,y" after the title into the grid numbers. subDivision needs a comma, so "CAXIS,3"
	''' leaves both at -1, and importFileToDB then stops the import. The Y part is everything after
	''' the first comma and must pass IsNumeric as a whole.
	''' </summary>
	Public Sub getCAXIS(ByVal strTitle As String, ByVal strTemp As String)
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblSizeX As Double

		g_intXnum = -1
		g_intYnum = -1
		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then

			subDivision(strTemp, strT, strU)
			If IsNumeric(strT) Then
				g_intXnum = CInt(strT)
			End If

			If IsNumeric(strU) Then
				g_intYnum = CInt(strU)
			End If

		End If

	End Sub

	''' <summary>
	''' Returns the first comma field, or the whole text when there is no comma. For example,
	''' "C1,abc" gives "C1" and "C1" gives "C1".
	''' </summary>
	Public Function getStrTopCsv(ByVal strCSV As String) As String

		Dim ret As String = strCSV
		Dim strW() As String
		strW = strCSV.Split(","c)
		If UBound(strW) > 0 Then
				ret = strW(0)
		End If
		Return ret

	End Function

	Public Sub getCNAME( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String, _
				 ByRef strPillarName As String _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblSizeX As Double

		' The default mark is built from the grid numbers, so X 2 and Y 3 give "2C3". It stays in
		' place when the CNAME slot is empty or has nothing after its title.
		strPillarName = g_intXnum.ToString & "C" & g_intYnum.ToString
		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then
			strPillarName = getStrTopCsv(strTemp)
		End If

	End Sub


	Private Function getCSIZE( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String, _
				 ByRef dblSizeX As Double, _
				 ByRef dblSizeY As Double _
				 ) As Boolean
		' Parses the column section into m_pillar.strPillarModel and reports False when no model
		' string can be built; importFileToDB then skips the column before any stress is stored.
		' Each failure appends a log line and a remark line.
		Dim bResult As Boolean = True
		Dim dblSizeA As Double
		Dim dblSizeB As Double
		Dim strT As String
		Dim strU As String

		strT = ""
		strU = ""

		g_strPillarType = ""
		m_pillar.strPillarModel = ""

		dblSizeA = 0
		dblSizeB = 0
		dblSizeX = 0
		dblSizeY = 0
		g_strPillarType = ""
		m_pillar.strPillarModel = ""

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then

			subDivision(strTemp, strT, strU)
			If strT <> "" Then
				'柱形状の記号
				g_strPillarType = strT
			End If
			strTemp = strU

			' Only B, RB and P are handled. Any other type, including an empty one, goes to Case
			' Else and fails.
			Select Case g_strPillarType
				Case "B", "RB"

					'xの長さを取得
					subDivision(strTemp, strT, strU)
					If IsNumeric(strT) Then
						dblSizeX = Val(strT)
					End If
					strTemp = strU

					'yの長さを取得
					subDivision(strTemp, strT, strU)
					If IsNumeric(strT) Then
						dblSizeY = Val(strT)
					End If
					strTemp = strU
					' The thickness is read only for square sections, where x equals y, so any other
					' section fails the check below.
					If dblSizeX = dblSizeY Then
						' For B, both trailing values are read and the larger one is kept as the
						' thickness. For example, "B,300,300,12,16" gives 16. RB reads one value,
						' and because subDivision needs a comma after it, that value must not be
						' the last field.
						If g_strPillarType = "B" Then
							'鋼管の厚さを取得
							subDivision(strTemp, strT, strU)
							If IsNumeric(strT) Then
								dblSizeA = CDbl(strT)
							End If
							If IsNumeric(strU) Then
								dblSizeB = CDbl(strU)
							End If
							If dblSizeA < dblSizeB Then
								dblSizeA = dblSizeB
							End If
						Else
							'鋼管の厚さを取得
							subDivision(strTemp, strT, strU)
							If IsNumeric(strT) Then
								dblSizeA = CDbl(strT)
							End If
						End If
					End If

						'既にexe2柱脚ラインに同じ柱幅で設定されている場合に登録
						If dblSizeA > 0 And dblSizeX > 0 And dblSizeY > 0 Then
							' Example: X and Y both 300 and thickness 16 give "□-300x300x16". This
							' string must match T_PillarMasterListP exactly in getBPNAME.
							m_pillar.strPillarModel = "□-" & dblSizeX & "x" & dblSizeY & "x" & dblSizeA
						Else
							g_strResultString = g_strResultString & vbCrLf & "X:" & g_intXnum.ToString & ",Y:" & g_intYnum.ToString & " の柱ｻｲｽﾞが取得できません。"

							If m_pillar.strRemarks <> "" Then
								m_pillar.strRemarks = m_pillar.strRemarks & vbCrLf
							End If

							m_pillar.strRemarks = m_pillar.strRemarks & "柱ｻｲｽﾞが取得できません。"

							bResult = False
						End If

				' P expects "P,diameter,thickness". One split gives both values, with the
				' thickness being everything after the first comma; convSEIN has already cut the
				' line to those fields.
				Case "P"

					'鋼管径の取得
					subDivision(strTemp, strT, strU)
					If IsNumeric(strT) Then
						dblSizeX = Val(strT)
					End If
					If IsNumeric(strU) Then
						dblSizeA = Val(strU)
					End If

					If dblSizeA > 0 And dblSizeX > 0 Then

						'既にexe2柱脚ラインに同じ柱幅で設定されている場合に登録
						m_pillar.strPillarModel = "φ-" & dblSizeX & "x" & dblSizeA

					Else
						g_strResultString = g_strResultString & vbCrLf & "X:" & g_intXnum.ToString & ",Y:" & g_intYnum.ToString & " の柱ｻｲｽﾞが取得できません。"

						If m_pillar.strRemarks <> "" Then
							m_pillar.strRemarks = m_pillar.strRemarks & vbCrLf
						End If

						m_pillar.strRemarks = m_pillar.strRemarks & "柱ｻｲｽﾞが取得できません。"

						bResult = False
					End If

				Case Else
					g_strResultString = g_strResultString & vbCrLf & "X:" & g_intXnum.ToString & ",Y:" & g_intYnum.ToString & " の柱形状が指定されたもの以外を使用しています。"

					m_pillar.strRemarks = m_pillar.strRemarks & vbCrLf & "柱形状が指定されたもの以外を使用しています。"

					If m_pillar.strRemarks <> "" Then
						m_pillar.strRemarks = m_pillar.strRemarks & vbCrLf
					End If

					m_pillar.strRemarks = m_pillar.strRemarks & "柱ｻｲｽﾞが取得できません。"

					bResult = False

			End Select

		Else
			g_strResultString = g_strResultString & vbCrLf & "X:" & g_intXnum.ToString & ",Y:" & g_intYnum.ToString & " の鋼管記号が取得できません。"

			If m_pillar.strRemarks <> "" Then
				m_pillar.strRemarks = m_pillar.strRemarks & vbCrLf
			End If

			m_pillar.strRemarks = m_pillar.strRemarks & "鋼管記号が取得できません。"

			bResult = False
		End If

		Return (bResult)

	End Function


	''' <summary>
	''' Sets the base model from BPNAME after narrowing full-width characters (locale 1041).
	''' nCngNCName is shared across columns: 0 means not asked yet, 1 rewrites a leading K2 or M2 to
	''' PK or PM, and 2 keeps the name. The dialog is shown at most once per import. Example:
	''' "K2-20" becomes "PK-20". A name shorter than two characters is kept as it is.
	''' </summary>
	Public Function getBPNAME( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String, _
				 ByRef dblSizeX As Double, _
				 ByRef dblSizeY As Double, _
				 ByRef nCngNCName As Integer _
				 )
		Dim bResult As Boolean = True
		Dim i As Integer
		Dim strT As String
		Dim dT() As String
		Dim strZenkaku As String
		Dim strSQL As String
		Dim dt2 As DataTable
		Dim nCount As Integer
		Dim nCntDt As Integer
		Dim nRows As Integer
		Dim dtTemp As String
		Dim dblTempSize As Double
		Dim cntRows As Integer

		strZenkaku = ""
		' The base model is cleared first, so a failed lookup below leaves it empty instead of
		' holding the previous column's value.
		m_pillar.strCalreLinModel = ""

		strTemp = subDivisionTitle(strTemp, strTitle)

		strTemp = StrConv(strTemp, VbStrConv.Narrow, 1041)

		If nCngNCName = 0 _
				AndAlso (Left(strTemp, 2) = "K2" Or Left(strTemp, 2) = "M2") Then
			frmConvMessage.Text = frmMain.Text
			frmConvMessage.ShowDialog()
			If frmConvMessage.bResult = True Then
				nCngNCName = 1
			Else
				nCngNCName = 2
			End If
		End If

		If nCngNCName = 1 Then
			If Left(strTemp, 2) = "K2" Then
				strTemp = "PK" & strTemp.Substring(2)
			End If
			If Left(strTemp, 2) = "M2" Then
				strTemp = "PM" & strTemp.Substring(2)
			End If
		End If

		If strTemp <> "" Then
			'唯一の手掛り
			m_pillar.strCalreLinModel = strTemp
		End If

		' The model built by getCSIZE is checked against the pillar master list. A miss clears it
		' and marks the result False, but the base-model checks below still run, so one column can
		' collect several remarks.
		If m_pillar.strPillarModel <> "" Then
			strSQL = ""
			strSQL = strSQL & "SELECT PillarModel FROM T_PillarMasterListP"
			strSQL = strSQL & " WHERE PillarModel = " & "'" & m_pillar.strPillarModel & "'"
			If getSQLCount(strSQL) = 0 Then
				g_strResultString = g_strResultString & vbCrLf & "X:" & g_intXnum.ToString & ",Y:" & g_intYnum.ToString & " の鋼管記号[" & m_pillar.strPillarModel & "]が指定されたもの以外を使用しています。"

				m_pillar.strPillarModel = ""
				If m_pillar.strRemarks <> "" Then
					m_pillar.strRemarks = m_pillar.strRemarks & vbCrLf
				End If

				m_pillar.strRemarks = m_pillar.strRemarks & "鋼管記号が指定されたもの以外を使用しています。"

				bResult = False
			End If

		End If


		' A model not found in T_CalreLinMasterListP is cleared and reported below as unreadable.
		strSQL = "SELECT * FROM T_CalreLinMasterListP WHERE CalreLinModel = '" & m_pillar.strCalreLinModel & "';"
		If getSQLCount(strSQL) = 0 Then
			m_pillar.strCalreLinModel = ""
		End If

		If m_pillar.strCalreLinModel <> "" Then

			strSQL = ""
			strSQL = strSQL & " SELECT A.PillarSize, B.PillarModel"
			strSQL = strSQL & " FROM T_CalreLinMasterListP A , T_PillarMasterListP B"
			strSQL = strSQL & " WHERE A.PillarSize = B.PillarSize"
			strSQL = strSQL & " AND CalreLinModel = '" & m_pillar.strCalreLinModel & "'"
			dt2 = Nothing
			' The join returns one row for each pillar model that shares the base model's
			' PillarSize.
			Call getDataTable(dt2, m_da, "t_PillarSize", strSQL)
			cntRows = dt2.Rows.Count
			If cntRows > 0 Then
				' Only the first row's PillarSize is compared. When it differs from the X size,
				' each model name is searched for its first run of digits and dots. For example,
				' "□-300x300x16" gives "300". This run is compared as text with CStr(dblSizeX).
				If dblSizeX <> getDtDouble(dt2, "PillarSize", 0) Then
					nCntDt = 0
					ReDim dT(nCntDt)
					For nRows = 0 To cntRows - 1
						nCntDt = nCntDt + 1
						ReDim Preserve dT(nCntDt)
						dT(nCntDt) = ""
						strT = dt2.Rows(nRows).Item("PillarModel") & ""

						For i = 1 To Len(strT)
							strZenkaku = Mid(strT, i, 1)
							If IsNumeric(strZenkaku) Or strZenkaku = "." Then
								dT(nCntDt) = dT(nCntDt) & strZenkaku
							Else
								If dT(nCntDt) <> "" Then Exit For

							End If
						Next i
					Next nRows

					dtTemp = ""
					For i = 1 To nCntDt
						If dT(i) = CStr(dblSizeX) Then
							dtTemp = "Hit"
							Exit For
						End If

					Next i

					' A size mismatch is only logged and noted in the remarks. It does not set the
					' result to False, so the column is still imported.
					If dtTemp = "" Then
						g_strResultString = g_strResultString & vbCrLf & "X:" & g_intXnum.ToString & ",Y:" & g_intYnum.ToString & " の柱ｻｲｽﾞとNCﾍﾞｰｽのｻｲｽﾞが一致していないものを使用しています。"

						If m_pillar.strRemarks <> "" Then
							m_pillar.strRemarks = m_pillar.strRemarks & vbCrLf
						End If

						m_pillar.strRemarks = m_pillar.strRemarks & "柱ｻｲｽﾞとNCﾍﾞｰｽのｻｲｽﾞが一致していないものを使用しています。"
					End If

				End If
			End If
		End If

		' Reached with an empty base model when BPNAME was empty or not found in
		' T_CalreLinMasterListP. This is the only base-model case that makes the function fail.
		If m_pillar.strCalreLinModel = "" Then
			g_strResultString = g_strResultString & vbCrLf & "X:" & g_intXnum.ToString & ",Y:" & g_intYnum.ToString & " のNCﾍﾞｰｽ型式が取得できません。"

			If m_pillar.strRemarks <> "" Then
				m_pillar.strRemarks = m_pillar.strRemarks & vbCrLf
			End If

			m_pillar.strRemarks = m_pillar.strRemarks & "NCﾍﾞｰｽ型式が取得できません。"

			bResult = False
		End If

		Return (bResult)

	End Function

	Public Function getMCST( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		' Declared without a return type, so it returns its Boolean boxed as Object, like
		' getBPNAME; importFileToDB compares the result with False.
		Dim bResult As Boolean = True
		Dim dblSize As Double
		Dim strT As String
		Dim strU As String
		Dim strMaterial As String
		Dim strSql As String
		Dim strType As String
		Dim dt2 As DataTable
		Dim nCntDt As Integer

		strT = ""
		strU = ""
		strMaterial = ""

		dblSize = 0
		m_pillar.strPillarMaterial = ""

		' The material is the first field after the title and needs a comma after it, because
		' subDivision returns nothing without one.
		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then

			subDivision(strTemp, strT, strU)
			If strT <> "" Then
				'材質
				m_pillar.strPillarMaterial = strT
			End If
			If IsNumeric(strU) Then
				dblSize = CDbl(strU)
			End If
		End If

		' The classification follows the type stored by getCSIZE for this column; an unknown type
		' gives an empty classification, which then has to match in the tables.
		Select Case g_strPillarType
			Case "B", "RB"
				strType = "角形鋼管"
			Case "P"
				strType = "円形鋼管"
			Case Else
				strType = ""
		End Select

		strSql = "SELECT * FROM T_PillarMaterialList WHERE PillarClassification = '" & strType & "' AND PillarMaterial = '" & m_pillar.strPillarMaterial & "';"
		' A name not found directly in T_PillarMaterialList is looked up in T_MaterialChangeList
		' for the same classification, and the mapped name replaces it. An empty result clears the
		' material, which fails the column.
		If getSQLCount(strSql) = 0 Then
			strSql = "SELECT PillarMaterial FROM T_MaterialChangeList WHERE PillarClassification = '" & strType & "' AND Material = '" & m_pillar.strPillarMaterial & "';"
			strMaterial = execSQLScalar(strSql)
			If strMaterial = "" Then
				m_pillar.strPillarMaterial = ""
			Else
				m_pillar.strPillarMaterial = strMaterial
			End If
		End If

		If m_pillar.strPillarMaterial = "" Then
			g_strResultString = g_strResultString & vbCrLf & "X:" & g_intXnum.ToString & ",Y:" & g_intYnum.ToString & " の材質が指定されたもの以外を使用しています。"

			If m_pillar.strRemarks <> "" Then
				m_pillar.strRemarks = m_pillar.strRemarks & vbCrLf
			End If

			m_pillar.strRemarks = m_pillar.strRemarks & "材質が指定されたもの以外を使用しています。"

			bResult = False
		End If

		Return (bResult)

	End Function


	Sub getBPLL( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		' Long-term line "N,Mx,Qx,My,Qy". The same N goes to X and Y, X takes Mx and Qx, and Y
		' takes My and Qy. The values seed both case 0 and case 2 in the L and R arrays, so the
		' short combined case starts as the long-term load and later steps add to it.
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then

			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

			'長期Ｘ柱脚応力記録
			g_dblAxialL(0, 0) = dblForceN
			g_dblMomentL(0, 0) = dblForceMx
			g_dblShearL(0, 0) = dblForceQx

			'長期Ｙ柱脚応力記録
			g_dblAxialL(1, 0) = dblForceN
			g_dblMomentL(1, 0) = dblForceMy
			g_dblShearL(1, 0) = dblForceQy

			'短期Ｘ柱脚応力記録
			g_dblAxialR(0, 0) = dblForceN
			g_dblMomentR(0, 0) = dblForceMx
			g_dblShearR(0, 0) = dblForceQx

			'短期Ｙ柱脚応力記録
			g_dblAxialR(1, 0) = dblForceN
			g_dblMomentR(1, 0) = dblForceMy
			g_dblShearR(1, 0) = dblForceQy

			'積雪時短期Ｘ柱脚応力記録
			g_dblAxialL(0, 2) = dblForceN
			g_dblMomentL(0, 2) = dblForceMx
			g_dblShearL(0, 2) = dblForceQx

			'積雪時短期Ｙ柱脚応力記録
			g_dblAxialL(1, 2) = dblForceN
			g_dblMomentL(1, 2) = dblForceMy
			g_dblShearL(1, 2) = dblForceQy

			'積雪時短期Ｘ柱脚応力記録
			g_dblAxialR(0, 2) = dblForceN
			g_dblMomentR(0, 2) = dblForceMx
			g_dblShearR(0, 2) = dblForceQx

			'積雪時短期Ｙ柱脚応力記録
			g_dblAxialR(1, 2) = dblForceN
			g_dblMomentR(1, 2) = dblForceMy
			g_dblShearR(1, 2) = dblForceQy

		End If

	End Sub

	''' <summary>
	''' Earthquake loading along X, L side. It fills case 1 axial, moment and shear for X, and
	''' moment and shear for Y, without the Y axial. getBPEYL must run after this, because it
	''' compares against these values.
	''' </summary>
	Sub getBPEXL( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then
			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

			'短期Ｘ柱脚応力記録
			g_dblAxialL(0, 1) = dblForceN
			g_dblMomentL(0, 1) = dblForceMx
			g_dblShearL(0, 1) = dblForceQx

			'積雪時短期Ｙ柱脚応力記録
			g_dblMomentL(1, 1) = dblForceMy
			g_dblShearL(1, 1) = dblForceQy

		End If

	End Sub

	''' <summary>
	''' Same as getBPEXL for the R arrays, which go to the columns ending in 2.
	''' </summary>
	Public Sub getBPEXR( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then

			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

			'短期Ｘ柱脚応力記録
			g_dblAxialR(0, 1) = dblForceN
			g_dblMomentR(0, 1) = dblForceMx
			g_dblShearR(0, 1) = dblForceQx

			'積雪時短期Ｙ柱脚応力記録
			g_dblMomentR(1, 1) = dblForceMy
			g_dblShearR(1, 1) = dblForceQy

		End If

	End Sub

	''' <summary>
	''' Sets the Y axial for case 1. For each moment and shear, keeps whichever of the X-run and
	''' Y-run values has the larger magnitude, keeping its sign. For example, a stored Mx of -50 and
	''' a new Mx of 30 keep -50.
	''' </summary>
	Public Sub getBPEYL( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then

			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

			'積雪時短期Ｙ柱脚応力記録
			g_dblAxialL(1, 1) = dblForceN

			'Ex2はX,Yでマイナスがある応力を合計する（絶対値の大きい方を採用する）
			If Math.Abs(g_dblMomentL(0, 1)) < Math.Abs(dblForceMx) Then
				g_dblMomentL(0, 1) = dblForceMx
			End If
			If Math.Abs(g_dblShearL(0, 1)) < Math.Abs(dblForceQx) Then
				g_dblShearL(0, 1) = dblForceQx
			End If

			If Math.Abs(g_dblMomentL(1, 1)) < Math.Abs(dblForceMy) Then
				g_dblMomentL(1, 1) = dblForceMy
			End If
			If Math.Abs(g_dblShearL(1, 1)) < Math.Abs(dblForceQy) Then
				g_dblShearL(1, 1) = dblForceQy
			End If

		End If

	End Sub

	''' <summary>
	''' R-side twin of getBPEYL: it sets the Y axial and keeps the larger-magnitude moments and
	''' shears already stored by getBPEXR.
	''' </summary>
	Public Sub getBPEYR( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then
			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

			'短期Ｙ柱脚応力記録
			g_dblAxialR(1, 1) = dblForceN

			'Ex2はX,Yでマイナスがある応力を合計する（絶対値の大きい方を採用する）
			If Math.Abs(g_dblMomentR(0, 1)) < Math.Abs(dblForceMx) Then
				g_dblMomentR(0, 1) = dblForceMx
			End If
			If Math.Abs(g_dblShearR(0, 1)) < Math.Abs(dblForceQx) Then
				g_dblShearR(0, 1) = dblForceQx
			End If

			If Math.Abs(g_dblMomentR(1, 1)) < Math.Abs(dblForceMy) Then
				g_dblMomentR(1, 1) = dblForceMy
			End If
			If Math.Abs(g_dblShearR(1, 1)) < Math.Abs(dblForceQy) Then
				g_dblShearR(1, 1) = dblForceQy
			End If


		End If

	End Sub

	Public Sub getBPLS( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String, _
				 ByVal pIO As pTypeImportOption _
				 )

		' Snow added on top of the earthquake or wind mode. alpha1 and alpha2 come from the option
		' dialog and are 0 when blank or not numeric. The computation order matters: case 3 is
		' built from the long case before alpha1 is added to it.
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double
		Dim dblArufa1 As Double
		Dim dblArufa2 As Double
		Dim dblTemp As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then

			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

			dblArufa1 = 0
			If frmImportOption.txtArufa1.Text <> "" And IsNumeric(frmImportOption.txtArufa1.Text) Then
				dblArufa1 = CDbl(frmImportOption.txtArufa1.Text)
			End If

			dblArufa2 = 0
			If frmImportOption.txtArufa2.Text <> "" And IsNumeric(frmImportOption.txtArufa2.Text) Then
				dblArufa2 = CDbl(frmImportOption.txtArufa2.Text)
			End If

			'長期＋積雪時長期Ｘ柱脚応力記録
			g_dblAxialL(0, 3) = g_dblAxialL(0, 0) + dblForceN * dblArufa2 + g_dblAxialL(0, 1) * m_Env.dGammaCoefficientX
			g_dblMomentL(0, 3) = g_dblMomentL(0, 0) + dblForceMx * dblArufa2 + g_dblMomentL(0, 1) * m_Env.dGammaCoefficientX
			g_dblShearL(0, 3) = g_dblShearL(0, 0) + dblForceQx * dblArufa2 + g_dblShearL(0, 1) * m_Env.dGammaCoefficientX

			'長期＋積雪時長期Ｙ柱脚応力記録
			g_dblAxialL(1, 3) = g_dblAxialL(1, 0) + dblForceN * dblArufa2 + g_dblAxialL(1, 1) * m_Env.dGammaCoefficientY
			g_dblMomentL(1, 3) = g_dblMomentL(1, 0) + dblForceMy * dblArufa2 + g_dblMomentL(1, 1) * m_Env.dGammaCoefficientY
			g_dblShearL(1, 3) = g_dblShearL(1, 0) + dblForceQy * dblArufa2 + g_dblShearL(1, 1) * m_Env.dGammaCoefficientY

			'長期＋積雪時短期Ｘ柱脚応力記録
			g_dblAxialR(0, 3) = g_dblAxialR(0, 0) + dblForceN * dblArufa2 + g_dblAxialR(0, 1) * m_Env.dGammaCoefficientX
			g_dblMomentR(0, 3) = g_dblMomentR(0, 0) + dblForceMx * dblArufa2 + g_dblMomentR(0, 1) * m_Env.dGammaCoefficientX
			g_dblShearR(0, 3) = g_dblShearR(0, 0) + dblForceQx * dblArufa2 + g_dblShearR(0, 1) * m_Env.dGammaCoefficientX

			'長期＋積雪時短期Ｙ柱脚応力記録
			g_dblAxialR(1, 3) = g_dblAxialR(1, 0) + dblForceN * dblArufa2 + g_dblAxialR(1, 1) * m_Env.dGammaCoefficientY
			g_dblMomentR(1, 3) = g_dblMomentR(1, 0) + dblForceMy * dblArufa2 + g_dblMomentR(1, 1) * m_Env.dGammaCoefficientY
			g_dblShearR(1, 3) = g_dblShearR(1, 0) + dblForceQy * dblArufa2 + g_dblShearR(1, 1) * m_Env.dGammaCoefficientY

			' Only now is the long case raised by snow × alpha1. With the numbers above and alpha1
			' 0.35, long N becomes 107, while case 3 keeps using 100.
			g_dblAxialL(0, 0) = g_dblAxialL(0, 0) + dblForceN * dblArufa1
			g_dblMomentL(0, 0) = g_dblMomentL(0, 0) + dblForceMx * dblArufa1
			g_dblShearL(0, 0) = g_dblShearL(0, 0) + dblForceQx * dblArufa1

			'長期＋短期時Ｙ柱脚応力記録
			g_dblAxialL(1, 0) = g_dblAxialL(1, 0) + dblForceN * dblArufa1
			g_dblMomentL(1, 0) = g_dblMomentL(1, 0) + dblForceMy * dblArufa1
			g_dblShearL(1, 0) = g_dblShearL(1, 0) + dblForceQy * dblArufa1

			'長期＋短期時Ｘ柱脚応力記録
			g_dblAxialR(0, 0) = g_dblAxialR(0, 0) + dblForceN * dblArufa1
			g_dblMomentR(0, 0) = g_dblMomentR(0, 0) + dblForceMx * dblArufa1
			g_dblShearR(0, 0) = g_dblShearR(0, 0) + dblForceQx * dblArufa1

			'長期＋短期時Ｙ柱脚応力記録
			g_dblAxialR(1, 0) = g_dblAxialR(1, 0) + dblForceN * dblArufa1
			g_dblMomentR(1, 0) = g_dblMomentR(1, 0) + dblForceMy * dblArufa1
			g_dblShearR(1, 0) = g_dblShearR(1, 0) + dblForceQy * dblArufa1

			' Only these software flag values also add snow × alpha2 to the short combined case 2;
			' any other value leaves case 2 as it was.
			Select Case pIO.intSoftflg
				Case 1, 2, 4, 5 'BUS, BUILD,BRAIN-Ⅱ,SEIN La CREA
					'積雪時長期Ｘ柱脚応力記録
					g_dblAxialL(0, 2) = g_dblAxialL(0, 2) + dblForceN * dblArufa2
					g_dblMomentL(0, 2) = g_dblMomentL(0, 2) + dblForceMx * dblArufa2
					g_dblShearL(0, 2) = g_dblShearL(0, 2) + dblForceQx * dblArufa2

					'積雪時長期Ｙ柱脚応力記録
					g_dblAxialL(1, 2) = g_dblAxialL(1, 2) + dblForceN * dblArufa2
					g_dblMomentL(1, 2) = g_dblMomentL(1, 2) + dblForceMy * dblArufa2
					g_dblShearL(1, 2) = g_dblShearL(1, 2) + dblForceQy * dblArufa2

					'積雪時短期Ｘ柱脚応力記録
					g_dblAxialR(0, 2) = g_dblAxialR(0, 2) + dblForceN * dblArufa2
					g_dblMomentR(0, 2) = g_dblMomentR(0, 2) + dblForceMx * dblArufa2
					g_dblShearR(0, 2) = g_dblShearR(0, 2) + dblForceQx * dblArufa2

					'積雪時短期Ｙ柱脚応力記録
					g_dblAxialR(1, 2) = g_dblAxialR(1, 2) + dblForceN * dblArufa2
					g_dblMomentR(1, 2) = g_dblMomentR(1, 2) + dblForceMy * dblArufa2
					g_dblShearR(1, 2) = g_dblShearR(1, 2) + dblForceQy * dblArufa2

			End Select

		End If

	End Sub

	Public Sub getBPWXL( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String, _
				 ByRef dblWindMx() As Double, _
				 ByRef dblWindMy() As Double, _
				 ByRef dblWindQx() As Double, _
				 ByRef dblWindQy() As Double _
				 )
		' Wind along X, L side. The axial goes into case 1 and is also added to case 2 here, while
		' moments and shears go into index 0 of the caller's wind arrays. getStressFromImportData
		' later copies the wind arrays into case 1 and adds them to case 2.
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then
			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

			g_dblAxialL(0, 2) = g_dblAxialL(0, 2) + dblForceN '積雪時長期Ｘ柱脚応力記録
			g_dblAxialL(0, 1) = dblForceN '短期Ｘ柱脚応力記録
			dblWindMx(0) = dblForceMx
			dblWindQx(0) = dblForceQx
			dblWindMy(0) = dblForceMy
			dblWindQy(0) = dblForceQy

		End If

	End Sub

	''' <summary>
	''' R-side twin of getBPWXL: it uses the R arrays and index 1 of the wind arrays.
	''' </summary>
	Public Sub getBPWXR( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String, _
				 ByRef dblWindMx() As Double, _
				 ByRef dblWindMy() As Double, _
				 ByRef dblWindQx() As Double, _
				 ByRef dblWindQy() As Double _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then

			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)

			g_dblAxialR(0, 2) = g_dblAxialR(0, 2) + dblForceN '積雪時長期Ｘ柱脚応力記録
			g_dblAxialR(0, 1) = dblForceN '短期Ｘ柱脚応力記録
			dblWindMx(1) = dblForceMx
			dblWindQx(1) = dblForceQx
			dblWindMy(1) = dblForceMy
			dblWindQy(1) = dblForceQy

		End If

	End Sub

	''' <summary>
	''' Wind along Y, L side: adds its axial to the Y part of case 2 and sets the Y axial of case 1.
	''' Each wind moment and shear at index 0 keeps whichever of the X-run and Y-run values has the
	''' larger magnitude, so getBPWXL must run first.
	''' </summary>
	Sub getBPWYL( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String, _
				 ByRef dblWindMx() As Double, _
				 ByRef dblWindMy() As Double, _
				 ByRef dblWindQx() As Double, _
				 ByRef dblWindQy() As Double _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then

			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
			g_dblAxialL(1, 2) = g_dblAxialL(1, 2) + dblForceN
			g_dblAxialL(1, 1) = dblForceN '短期Ｘ柱脚応力記録

			'Ex2はX,Yでマイナスがある応力を合計する（絶対値の大きい方を採用する）
			If Math.Abs(dblWindMx(0)) < Math.Abs(dblForceMx) Then
				dblWindMx(0) = dblForceMx
			End If
			If Math.Abs(dblWindQx(0)) < Math.Abs(dblForceQx) Then
				dblWindQx(0) = dblForceQx
			End If

			If Math.Abs(dblWindMy(0)) < Math.Abs(dblForceMy) Then
				dblWindMy(0) = dblForceMy
			End If
			If Math.Abs(dblWindQy(0)) < Math.Abs(dblForceQy) Then
				dblWindQy(0) = dblForceQy
			End If

		End If

	End Sub

	''' <summary>
	''' R-side twin of getBPWYL, working on index 1 of the wind arrays.
	''' </summary>
	Sub getBPWYR( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String, _
				 ByRef dblWindMx() As Double, _
				 ByRef dblWindMy() As Double, _
				 ByRef dblWindQx() As Double, _
				 ByRef dblWindQy() As Double _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then
			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
			g_dblAxialR(1, 2) = g_dblAxialR(1, 2) + dblForceN
			g_dblAxialR(1, 1) = dblForceN '短期Ｘ柱脚応力記録

			'Ex2はX,Yでマイナスがある応力を合計する（絶対値の大きい方を採用する）
			If Math.Abs(dblWindMx(1)) < Math.Abs(dblForceMx) Then
				dblWindMx(1) = dblForceMx
			End If
			If Math.Abs(dblWindQx(1)) < Math.Abs(dblForceQx) Then
				dblWindQx(1) = dblForceQx
			End If

			If Math.Abs(dblWindMy(1)) < Math.Abs(dblForceMy) Then
				dblWindMy(1) = dblForceMy
			End If
			If Math.Abs(dblWindQy(1)) < Math.Abs(dblForceQy) Then
				dblWindQy(1) = dblForceQy
			End If


		End If

	End Sub

	Public Sub getBPLS_SNOW( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		' Used when snow is the chosen short load. It replaces case 1 on both sides with the snow
		' values, overwriting the earthquake values read earlier, and adds the full snow load to
		' case 2. When the dialog's snow setting is 2, the long case also gets snow × alpha1, as
		' in getBPLS.
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblArufa1 As Double
		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then
			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)


			'短期Ｘ柱脚応力記録
			g_dblAxialL(0, 1) = dblForceN
			g_dblMomentL(0, 1) = dblForceMx
			g_dblShearL(0, 1) = dblForceQx

			'短期Ｙ柱脚応力記録
			g_dblAxialL(1, 1) = dblForceN
			g_dblMomentL(1, 1) = dblForceMy
			g_dblShearL(1, 1) = dblForceQy


			'短期Ｘ柱脚応力記録
			g_dblAxialR(0, 1) = dblForceN
			g_dblMomentR(0, 1) = dblForceMx
			g_dblShearR(0, 1) = dblForceQx

			'短期Ｙ柱脚応力記録
			g_dblAxialR(1, 1) = dblForceN
			g_dblMomentR(1, 1) = dblForceMy
			g_dblShearR(1, 1) = dblForceQy


			'積雪時短期Ｘ柱脚応力記録
			g_dblAxialL(0, 2) = g_dblAxialL(0, 2) + dblForceN
			g_dblMomentL(0, 2) = g_dblMomentL(0, 2) + dblForceMx
			g_dblShearL(0, 2) = g_dblShearL(0, 2) + dblForceQx

			'積雪時短期Ｙ柱脚応力記録
			g_dblAxialL(1, 2) = g_dblAxialL(1, 2) + dblForceN
			g_dblMomentL(1, 2) = g_dblMomentL(1, 2) + dblForceMy
			g_dblShearL(1, 2) = g_dblShearL(1, 2) + dblForceQy

			'積雪時短期Ｘ柱脚応力記録
			g_dblAxialR(0, 2) = g_dblAxialR(0, 2) + dblForceN
			g_dblMomentR(0, 2) = g_dblMomentR(0, 2) + dblForceMx
			g_dblShearR(0, 2) = g_dblShearR(0, 2) + dblForceQx

			'積雪時短期Ｙ柱脚応力記録
			g_dblAxialR(1, 2) = g_dblAxialR(1, 2) + dblForceN
			g_dblMomentR(1, 2) = g_dblMomentR(1, 2) + dblForceMy
			g_dblShearR(1, 2) = g_dblShearR(1, 2) + dblForceQy

			If frmImportOption.m_nSnow = 2 Then

				'アルファ値の取得（積雪荷重時の短期せん断応力からのかけ率）
				dblArufa1 = 0
				If frmImportOption.txtArufa1.Text <> "" And IsNumeric(frmImportOption.txtArufa1.Text) Then
					dblArufa1 = CDbl(frmImportOption.txtArufa1.Text)
				End If


				g_dblAxialL(0, 0) = g_dblAxialL(0, 0) + dblForceN * dblArufa1
				g_dblMomentL(0, 0) = g_dblMomentL(0, 0) + dblForceMx * dblArufa1
				g_dblShearL(0, 0) = g_dblShearL(0, 0) + dblForceQx * dblArufa1

				'長期＋短期時Ｙ柱脚応力記録
				g_dblAxialL(1, 0) = g_dblAxialL(1, 0) + dblForceN * dblArufa1
				g_dblMomentL(1, 0) = g_dblMomentL(1, 0) + dblForceMy * dblArufa1
				g_dblShearL(1, 0) = g_dblShearL(1, 0) + dblForceQy * dblArufa1

				g_dblAxialR(0, 0) = g_dblAxialR(0, 0) + dblForceN * dblArufa1
				g_dblMomentR(0, 0) = g_dblMomentR(0, 0) + dblForceMx * dblArufa1
				g_dblShearR(0, 0) = g_dblShearR(0, 0) + dblForceQx * dblArufa1

				'長期＋短期時Ｙ柱脚応力記録
				g_dblAxialR(1, 0) = g_dblAxialR(1, 0) + dblForceN * dblArufa1
				g_dblMomentR(1, 0) = g_dblMomentR(1, 0) + dblForceMy * dblArufa1
				g_dblShearR(1, 0) = g_dblShearR(1, 0) + dblForceQy * dblArufa1
			End If

		End If

	End Sub

	Public Sub getBPUXL( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		' Ultimate line for the L side. An all-zero line is ignored, so case 3 keeps what earlier
		' steps put there. Otherwise it flags that ultimate values were read and overwrites case 3
		' for X and Y, with N shared.
		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then
			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
			If dblForceN <> 0 Or dblForceMx <> 0 Or dblForceQx <> 0 Or dblForceMy <> 0 Or dblForceQy <> 0 Then

				m_Env.bCalcedRoute3 = True

				g_dblAxialL(0, 3) = dblForceN
				g_dblMomentL(0, 3) = dblForceMx
				g_dblShearL(0, 3) = dblForceQx

				g_dblAxialL(1, 3) = dblForceN
				g_dblMomentL(1, 3) = dblForceMy
				g_dblShearL(1, 3) = dblForceQy

			End If
		End If

	End Sub

	''' <summary>
	''' R-side twin of getBPUXL.
	''' </summary>
	Public Sub getBPUXR( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then
			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
			If dblForceN <> 0 Or dblForceMx <> 0 Or dblForceQx <> 0 Or dblForceMy <> 0 Or dblForceQy <> 0 Then

				m_Env.bCalcedRoute3 = True

				g_dblAxialR(0, 3) = dblForceN
				g_dblMomentR(0, 3) = dblForceMx
				g_dblShearR(0, 3) = dblForceQx

				g_dblAxialR(1, 3) = dblForceN
				g_dblMomentR(1, 3) = dblForceMy
				g_dblShearR(1, 3) = dblForceQy

			End If
		End If

	End Sub

	''' <summary>
	''' Y ultimate run, L side. It only acts on a non-zero line, sets the Y axial, and keeps the
	''' larger-magnitude moments and shears against those that getBPUXL stored.
	''' </summary>
	Sub getBPUYL( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then
			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
			If dblForceN <> 0 Or dblForceMx <> 0 Or dblForceQx <> 0 Or dblForceMy <> 0 Or dblForceQy <> 0 Then

				m_Env.bCalcedRoute3 = True
				g_dblAxialL(1, 3) = dblForceN

				'Ex2はX,Yでマイナスがある応力を合計する（絶対値の大きい方を採用する）
				If Math.Abs(g_dblMomentL(0, 3)) < Math.Abs(dblForceMx) Then
					g_dblMomentL(0, 3) = dblForceMx
				End If
				If Math.Abs(g_dblShearL(0, 3)) < Math.Abs(dblForceQx) Then
					g_dblShearL(0, 3) = dblForceQx
				End If

				If Math.Abs(g_dblMomentL(1, 3)) < Math.Abs(dblForceMy) Then
					g_dblMomentL(1, 3) = dblForceMy
				End If
				If Math.Abs(g_dblShearL(1, 3)) < Math.Abs(dblForceQy) Then
					g_dblShearL(1, 3) = dblForceQy
				End If

			End If
		End If

	End Sub

	''' <summary>
	''' R-side twin of getBPUYL.
	''' </summary>
	Sub getBPUYR( _
				 ByVal strTitle As String, _
				 ByVal strTemp As String _
				 )
		Dim strT As String
		Dim strU As String
		strT = ""
		strU = ""

		Dim dblForceMx As Double
		Dim dblForceMy As Double
		Dim dblForceQx As Double
		Dim dblForceQy As Double
		Dim dblForceN As Double

		strTemp = subDivisionTitle(strTemp, strTitle)
		If strTemp <> "" Then
			subDivisionForce(strTemp, dblForceN, dblForceMx, dblForceQx, dblForceMy, dblForceQy)
			If dblForceN <> 0 Or dblForceMx <> 0 Or dblForceQx <> 0 Or dblForceMy <> 0 Or dblForceQy <> 0 Then

				m_Env.bCalcedRoute3 = True
				g_dblAxialR(1, 3) = dblForceN

				'Ex2はX,Yでマイナスがある応力を合計する（絶対値の大きい方を採用する）
				If Math.Abs(g_dblMomentR(0, 3)) < Math.Abs(dblForceMx) Then
					g_dblMomentR(0, 3) = dblForceMx
				End If
				If Math.Abs(g_dblShearR(0, 3)) < Math.Abs(dblForceQx) Then
					g_dblShearR(0, 3) = dblForceQx
				End If

				If Math.Abs(g_dblMomentR(1, 3)) < Math.Abs(dblForceMy) Then
					g_dblMomentR(1, 3) = dblForceMy
				End If
				If Math.Abs(g_dblShearR(1, 3)) < Math.Abs(dblForceQy) Then
					g_dblShearR(1, 3) = dblForceQy
				End If

			End If
		End If

	End Sub


	Public Sub InsertDBStrengthByID( _
					 ByVal nRowID As Integer, _
					 ByVal strTableName As String _
					 )
		' Writes one row with ManagementID nRowID + 1 and 21 stress columns per direction: 3 long,
		' then 6 each for earthquake, short and ultimate, where each pair is the L value and the R
		' value with suffix 2. Numbers are turned into text with Double.ToString and placed
		' unquoted in the VALUES list.
		Dim strX_Y As String
		Dim strFields As String
		Dim strValues As String

		strFields = ""
		strValues = ""

		strFields = "INSERT INTO [" & strTableName & "] ("
		strValues = "VALUES ("

		strFields = strFields & "[ManagementID]"
		strValues = strValues & (nRowID + 1).ToString & ""

		For i As Integer = 0 To 1   'xy方向
			strX_Y = IIf(i = 0, "X_", "Y_")

			strFields = strFields & ", " & "[" & strX_Y & "AxialStressLong" & "]"
			strValues = strValues & ", " & g_dblAxialL(i, 0).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "MomentStressLong" & "]"
			strValues = strValues & ", " & g_dblMomentL(i, 0).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "ShearStressLong" & "]"
			strValues = strValues & ", " & g_dblShearL(i, 0).ToString & ""

			strFields = strFields & ", " & "[" & strX_Y & "AxialStressEarthquake" & "]"
			strValues = strValues & ", " & g_dblAxialL(i, 1).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "AxialStressEarthquake2" & "]"
			strValues = strValues & ", " & g_dblAxialR(i, 1).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "MomentStressEarthquake" & "]"
			strValues = strValues & ", " & g_dblMomentL(i, 1).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "MomentStressEarthquake2" & "]"
			strValues = strValues & ", " & g_dblMomentR(i, 1).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "ShearStressEarthquake" & "]"
			strValues = strValues & ", " & g_dblShearL(i, 1).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "ShearStressEarthquake2" & "]"
			strValues = strValues & ", " & g_dblShearR(i, 1).ToString & ""

			strFields = strFields & ", " & "[" & strX_Y & "AxialStressShort" & "]"
			strValues = strValues & ", " & g_dblAxialL(i, 2).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "AxialStressShort2" & "]"
			strValues = strValues & ", " & g_dblAxialR(i, 2).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "MomentStressShort" & "]"
			strValues = strValues & ", " & g_dblMomentL(i, 2).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "MomentStressShort2" & "]"
			strValues = strValues & ", " & g_dblMomentR(i, 2).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "ShearStressShort" & "]"
			strValues = strValues & ", " & g_dblShearL(i, 2).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "ShearStressShort2" & "]"
			strValues = strValues & ", " & g_dblShearR(i, 2).ToString & ""

			strFields = strFields & ", " & "[" & strX_Y & "AxialStressUltimate" & "]"
			strValues = strValues & ", " & g_dblAxialL(i, 3).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "AxialStressUltimate2" & "]"
			strValues = strValues & ", " & g_dblAxialR(i, 3).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "MomentStressUltimate" & "]"
			strValues = strValues & ", " & g_dblMomentL(i, 3).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "MomentStressUltimate2" & "]"
			strValues = strValues & ", " & g_dblMomentR(i, 3).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "ShearStressUltimate" & "]"
			strValues = strValues & ", " & g_dblShearL(i, 3).ToString & ""
			strFields = strFields & ", " & "[" & strX_Y & "ShearStressUltimate2" & "]"
			strValues = strValues & ", " & g_dblShearR(i, 3).ToString & ""

		Next

		strFields = strFields & ")"
		strValues = strValues & ")"

		execSQL(strFields & strValues)

	End Sub


	Public Function overwiteStressToDB(ByVal strFilePath As String) As Boolean

		' Re-imports only the stresses for a column list already shown in frmMain. It skips the
		' unit, size, base and material checks, clears both strength tables, and writes one row
		' for every column with IDs from 1 upwards.
		Dim maxRowID As Integer
		Dim lngCount As Long
		Dim lngColumnCount As Long
		Dim lngi As Long
		Dim nColumn As Integer
		Dim strAllStressArray(,) As String

		Dim strImportLine(0) As String

		maxRowID = 0

		'応力が書き込まれているファイルの独自テンプレートの
		lngCount = readImportFile(strFilePath, strImportLine)         'インポート情報仕分け

		lngColumnCount = countColumnNumber(lngCount, strImportLine)
		' The number of CAXIS blocks must equal the grid's row count. For example, five blocks
		' give lngColumnCount 4, which needs five rows. A mismatch returns False before anything
		' is deleted.
		If lngColumnCount + 1 <> frmMain.dgvColumnList.RowCount Then
			MsgBox("インポートする応力の数が正しくありません。")
			Return (False)
		End If

		ReDim strAllStressArray(lngColumnCount, 20)
		importPillarStress(lngCount, strImportLine, _
						  strAllStressArray)

		maxRowID = 0
		Dim strSql As String
		strSql = "DELETE * FROM [Tm_StrengthCaluculationSI];"
		execSQL(strSql)
		strSql = "DELETE * FROM [Tm_StrengthCaluculationSI2];"
		execSQL(strSql)

		'************************************************
		'インポート情報をデータベースに
		'************************************************
		For lngi = 0 To lngColumnCount

			m_pillar.strRemarks = ""
			' The software flag is fixed at 1 here, so getBPLS always takes its branch that adds
			' snow × alpha2 to case 2. The short-load mode is whatever the last importFileToDB
			' left in m_nShortType.
			Dim pIO As New pTypeImportOption
			pIO.intSoftflg = 1
			Call getStressFromImportData(lngi, strAllStressArray, pIO)
			Call InsertDBStrengthByID(maxRowID, "Tm_StrengthCaluculationSI")
			Call InsertDBStrengthByID(maxRowID, "Tm_StrengthCaluculationSI2")
			maxRowID = maxRowID + 1

		Next

		Return (True)

	End Function


	Private Sub getStressFromImportData( _
			ByVal lngi As Long, ByRef strAllStressArray(,) As String, ByVal pIO As pTypeImportOption _
			)

		' The arrays are re-created, and so zeroed, for every column, so no value carries over
		' from the previous column. Long and earthquake lines are always read first; the chosen
		' short-load mode then adjusts cases 1 and 2, and the ultimate step decides case 3.
		ReDim g_dblAxialL(1, 3)
		ReDim g_dblAxialR(1, 3)
		ReDim g_dblMomentL(1, 3)
		ReDim g_dblMomentR(1, 3)
		ReDim g_dblShearL(1, 3)
		ReDim g_dblShearR(1, 3)

		'************************************************


		Call getBPLL("BPLL,", strAllStressArray(lngi, 6))
		Call getBPEXL("BPEXL,", strAllStressArray(lngi, 7))
		Call getBPEXR("BPEXR,", strAllStressArray(lngi, 8))
		Call getBPEYL("BPEYL,", strAllStressArray(lngi, 9))
		Call getBPEYR("BPEYR,", strAllStressArray(lngi, 10))

		Dim dblWindMx(1) As Double
		Dim dblWindMy(1) As Double
		Dim dblWindQx(1) As Double
		Dim dblWindQy(1) As Double

		Select Case m_nShortType

			' Earthquake mode: short combined = long + earthquake, element by element. For
			' example, long Mx 10 and earthquake Mx 40 give 50.
			Case 0
				'地震荷重時
				g_dblAxialL(0, 2) = g_dblAxialL(0, 2) + g_dblAxialL(0, 1)
				g_dblMomentL(0, 2) = g_dblMomentL(0, 2) + g_dblMomentL(0, 1)
				g_dblShearL(0, 2) = g_dblShearL(0, 2) + g_dblShearL(0, 1)

				g_dblAxialL(1, 2) = g_dblAxialL(1, 2) + g_dblAxialL(1, 1)
				g_dblMomentL(1, 2) = g_dblMomentL(1, 2) + g_dblMomentL(1, 1)
				g_dblShearL(1, 2) = g_dblShearL(1, 2) + g_dblShearL(1, 1)

				g_dblAxialR(0, 2) = g_dblAxialR(0, 2) + g_dblAxialR(0, 1)
				g_dblMomentR(0, 2) = g_dblMomentR(0, 2) + g_dblMomentR(0, 1)
				g_dblShearR(0, 2) = g_dblShearR(0, 2) + g_dblShearR(0, 1)

				g_dblAxialR(1, 2) = g_dblAxialR(1, 2) + g_dblAxialR(1, 1)
				g_dblMomentR(1, 2) = g_dblMomentR(1, 2) + g_dblMomentR(1, 1)
				g_dblShearR(1, 2) = g_dblShearR(1, 2) + g_dblShearR(1, 1)
				If frmImportOption.m_nSnow = 2 Then
					Call getBPLS("BPLS,", strAllStressArray(lngi, 15), pIO)
				End If
			Case 1
				'風荷重時
				Call getBPWXL("BPWXL,", strAllStressArray(lngi, 11), dblWindMx, dblWindMy, dblWindQx, dblWindQy)
				Call getBPWXR("BPWXR,", strAllStressArray(lngi, 12), dblWindMx, dblWindMy, dblWindQx, dblWindQy)
				Call getBPWYL("BPWYL,", strAllStressArray(lngi, 13), dblWindMx, dblWindMy, dblWindQx, dblWindQy)
				Call getBPWYR("BPWYR,", strAllStressArray(lngi, 14), dblWindMx, dblWindMy, dblWindQx, dblWindQy)
				' The wind getters have already set the case 1 axial values; only moments and
				' shears are copied from the wind arrays here and then added to case 2.
				g_dblMomentL(0, 1) = dblWindMx(0)
				g_dblShearL(0, 1) = dblWindQx(0)
				g_dblMomentR(0, 1) = dblWindMx(1)
				g_dblShearR(0, 1) = dblWindQx(1)

				g_dblMomentL(1, 1) = dblWindMy(0)
				g_dblShearL(1, 1) = dblWindQy(0)
				g_dblMomentR(1, 1) = dblWindMy(1)
				g_dblShearR(1, 1) = dblWindQy(1)

				g_dblMomentL(0, 2) = g_dblMomentL(0, 2) + dblWindMx(0)
				g_dblShearL(0, 2) = g_dblShearL(0, 2) + dblWindQx(0)
				g_dblMomentR(0, 2) = g_dblMomentR(0, 2) + dblWindMx(1)
				g_dblShearR(0, 2) = g_dblShearR(0, 2) + dblWindQx(1)

				g_dblMomentL(1, 2) = g_dblMomentL(1, 2) + dblWindMy(0)
				g_dblShearL(1, 2) = g_dblShearL(1, 2) + dblWindQy(0)
				g_dblMomentR(1, 2) = g_dblMomentR(1, 2) + dblWindMy(1)
				g_dblShearR(1, 2) = g_dblShearR(1, 2) + dblWindQy(1)

				If frmImportOption.m_nSnow = 2 Then
					Call getBPLS("BPLS,", strAllStressArray(lngi, 15), pIO)
				End If

			' Snow mode. If m_nShortType holds any other value, no branch runs and case 2 stays
			' equal to the long case.
			Case 2
				'積雪荷重時
				Call getBPLS_SNOW("BPLS,", strAllStressArray(lngi, 15))

		End Select

		' With the ultimate option checked, case 3 becomes a copy of the short combined case and
		' the ultimate lines are not read. This also replaces any case 3 that getBPLS computed
		' above.
		If frmImportOption.chkUltimate.Checked Then
			g_dblAxialL(0, 3) = g_dblAxialL(0, 2)
			g_dblMomentL(0, 3) = g_dblMomentL(0, 2)
			g_dblShearL(0, 3) = g_dblShearL(0, 2)

			g_dblAxialL(1, 3) = g_dblAxialL(1, 2)
			g_dblMomentL(1, 3) = g_dblMomentL(1, 2)
			g_dblShearL(1, 3) = g_dblShearL(1, 2)

			g_dblAxialR(0, 3) = g_dblAxialR(0, 2)
			g_dblMomentR(0, 3) = g_dblMomentR(0, 2)
			g_dblShearR(0, 3) = g_dblShearR(0, 2)

			g_dblAxialR(1, 3) = g_dblAxialR(1, 2)
			g_dblMomentR(1, 3) = g_dblMomentR(1, 2)
			g_dblShearR(1, 3) = g_dblShearR(1, 2)
		Else

			Call getBPUXL("BPUXL,", strAllStressArray(lngi, 17))
			Call getBPUXR("BPUXR,", strAllStressArray(lngi, 18))
			Call getBPUYL("BPUYL,", strAllStressArray(lngi, 19))
			Call getBPUYR("BPUYR,", strAllStressArray(lngi, 20))

		End If

	End Sub


	'=========================================================
	'機能      :ｲﾝﾎﾟｰﾄﾌｧｲﾙを読み込みデータベースに格納する
	'返り値    :True  正常終了
	'          :False 異常終了
	'引数      :strFilePath   ファイルフルパス名
	'機能説明  :
	'備考      :
	'=========================================================
	Public Function importFileToDB( _
					ByVal strFilePath As String, _
					ByVal pIO As pTypeImportOption _
					) As Boolean

		' Full import. It logs the start, checks the file header, writes the common row and
		' key-plan labels, then handles each column. A column that fails the size, base or
		' material check is skipped without a row, and the rest get consecutive IDs. Returns False
		' on header errors, unreadable grid numbers, a declined base-name conversion or zero
		' imported columns.
		Dim maxRowID As Long
		Dim lngCount As Long
		Dim lngTotal As Long
		Dim lngColumnCount As Integer
		Dim dblSizeX As Double
		Dim dblSizeY As Double
		Dim strColumnMark As String
		Dim strPillarName As String
		Dim dblW As Double
		Dim strMCST As String
		Dim dblCalcStress_Sel As Double
		Dim lngi As Long
		Dim lngj As Long
		Dim nCngNCName As Integer
		Dim strAllStressArray(,) As String
		Dim strImportLine(0) As String
		Dim strSql As String
		Dim dblTemp As Double

		strColumnMark = ""
		strPillarName = ""

		g_strResultString = Now.ToString("yyyy/MM/dd HH:mm:ss") & " ｲﾝﾎﾟｰﾄ開始"
		'オープンしたファイルのデータをすべて読み込み、不必要なデータを削除する
		lngCount = readImportFile(strFilePath, strImportLine)

		If getEnvInfo(lngCount, strImportLine) = False Then
			Return (False)
		End If

		' Gamma factors from the options replace the stored ones only when non-zero.
		' showImportOption fills them from BPGAM, or from the stored values when the file has
		' none.
		If pIO.dImportGammaX <> 0 Then
			m_Env.dGammaCoefficientX = pIO.dImportGammaX
		End If

		If pIO.dImportGammaY <> 0 Then
			m_Env.dGammaCoefficientY = pIO.dImportGammaY
		End If
		m_Env.gbooShortCalucFlag = False
		m_Env.gbooUltimateCalucFlag = False

		' The common row stores Fc × 100 divided by m_Env.dSIValue, not Fc itself.
		dblCalcStress_Sel = (m_Env.dFcValue * 100) / m_Env.dSIValue

		'共通テーブルに書き込む
		strSql = "INSERT INTO Tm_CommonInfo (ArticleName, DateandTime, ChargeName, FcValue) VALUES ('" & _
					 Replace(pIO.strArticleName, "'", "''") & "','" & Replace(pIO.strDateandTime, "'", "''") & "','" & Replace(pIO.strChargeName, "'", "''") & "','" & dblCalcStress_Sel & "')"
		' Only the three option texts need their quotes doubled here, since they come from the
		' dialog and not from lines already escaped by readImportFile.
		execSQL(strSql)

		' Starting at 0 makes getBPNAME ask about converting K2 and M2 names at most once for the
		' whole import. The answer, 1 or 2, is then reused for every later column.
		nCngNCName = 0

		'KeyPlanLabel の作成
		lngTotal = makeKeyPlanLabel(lngCount, strImportLine)

		' With no columns, lngTotal is -1: the loop below does not run, lngj stays 0, and the
		' function ends with the "no information" message and returns False.
		ReDim strAllStressArray(lngTotal, 20)
		ReDim m_typeFloorSlabInfo(lngTotal + 1, 4)

		lngi = 0
		lngColumnCount = 0
		maxRowID = -1

		'インラインテーブルに全柱脚情報を書き込む
		importPillarStress(lngCount, strImportLine, strAllStressArray)

		lngj = 0
		' Any other dialog text leaves m_nShortType as it was before this import.
		Select Case pIO.strShortSelect
			Case "地震時"
				m_nShortType = 0
			Case "暴風時"
				m_nShortType = 1
			Case "積雪時"
				m_nShortType = 2
		End Select

		For lngi = 0 To lngTotal

			m_pillar.strRemarks = ""

			getCAXIS("CAXIS,", strAllStressArray(lngi, 0))

			' Leaving here returns False in the middle of the loop, so rows and labels written for
			' earlier columns stay in the database.
			If g_intXnum <= 0 Or g_intYnum <= 0 Then
				MsgBox("通り芯の設定が読み込めません。")
				Return (False)
			End If

			'インポート情報仕分け
			getCNAME("CNAME,", strAllStressArray(lngi, 1), m_pillar.strColumnMark)  '記号
			'インポート情報仕分け
			If getCSIZE("CSIZE,", strAllStressArray(lngi, 4), dblSizeX, dblSizeY) = False Then  'サイズ
				' Skipping a column does not advance lngColumnCount, so the IDs of imported
				' columns stay consecutive.
				Continue For
			End If
			'読み込める場合は読んでおく、読めなかったサイズは手で入力する

			'インポート情報仕分け NCベース型式  -->  エラーの場合
			If getBPNAME("BPNAME,", strAllStressArray(lngi, 5), dblSizeX, dblSizeY, nCngNCName) = False Then
				Continue For
			End If

			'インポート情報仕分け
			If getMCST("MCST,", strAllStressArray(lngi, 3)) = False Then  '鋼種
				Continue For
			End If

			Call getStressFromImportData(lngi, strAllStressArray, pIO)
			' The strength rows and the pillar list row share the ID lngColumnCount + 1. The later
			' calls use the stresses and m_pillar values left by the checks above, so their order
			' must stay as it is.
			Call InsertDBStrengthByID(lngColumnCount, "Tm_StrengthCaluculationSI")
			Call InsertDBStrengthByID(lngColumnCount, "Tm_StrengthCaluculationSI2")

			'柱脚情報共通リストへの参照 NCベースから耐力を抽出
			Call getNCModelValueFromMasterList(m_pillar.strCalreLinModel)

			'耐力と入力値から自動計算結果を求める
			Call frmMain.getStrenghtToArray(lngColumnCount)

			Call frmMain.calcOneColumn_CalreLinStressWithGraph(False)

			'検定値がMAXの判定材料をテーブルに書き込む
			Call selectDBCombination()

			Call InsertDBPillarListByID(lngColumnCount + 1)
			lngj = lngj + 1
			lngColumnCount = lngColumnCount + 1
		Next

		' If the user declined the name conversion, the function still returns False after all
		' columns were written, with a message that depends on m_nHybrid.
		If nCngNCName = 2 Then
			Select Case m_nHybrid

				Case 1
					MsgBox("別途ExⅡ専用の赤プログラムを立ち上げて、このデータをインポートして下さい。")
				Case 2
					MsgBox("別途ExⅡ専用の青プログラムを立ち上げて、このデータをインポートして下さい。")

			End Select
			Return (False)
		End If

		g_strResultString = g_strResultString & vbCrLf & Now.ToString("yyyy/MM/dd HH:mm:ss") & " ｲﾝﾎﾟｰﾄ終了"

		' Form のビジュアル効果
		frmImportResult.lblResult.Text = lngj & "/" & (lngTotal + 1) & "(全柱脚情報)の情報を変換しました。"
		frmImportResult.txtResult.Text = g_strResultString
		frmImportResult.txtResult.Select(0, 0)

		' The result dialog appears only when some columns were skipped. For example, 8 of 10
		' gives the label "8/10" and shows the log.
		If lngTotal + 1 <> lngj Then
			frmImportResult.ShowDialog()
		End If

		If lngj = 0 Then
			MsgBox("CalreLinEx2情報がありません。")
			Return (False)
		End If

		Return (True)

	End Function

	Private Function subDivisionTitle(
					 ByVal strTemp As String, _
					 ByVal strTitle As String _
					 )
		' Drops as many leading characters as the title has, whatever they are, and trims the
		' rest. For example, "BPLL,1,2" with "BPLL," gives "1,2". An unfilled slot holds Nothing,
		' which VB compares as equal to "", so the result is "". Declared without a return type,
		' so it returns Object.
		Dim strU As String
		strU = ""

		'頭文字の後の文字があれば
		If strTemp <> "" AndAlso Right(strTemp, Len(strTemp) - Len(strTitle)) <> "" Then
			strU = Trim(Right(strTemp, Len(strTemp) - Len(strTitle)))
		End If

		Return (strU)

	End Function

	Private Sub subDivisionForce( _
				 ByVal strTemp As String, _
				 ByRef dblForceN As Double, _
				 ByRef dblForceMx As Double, _
				 ByRef dblForceQx As Double, _
				 ByRef dblForceMy As Double, _
				 ByRef dblForceQy As Double _
				 )

		' Reads "N,Mx,Qx,My,Qy" in that order, with 0 for any missing or non-numeric field. For
		' example, "120,35,8,-20,6" gives N 120, Mx 35, Qx 8, My -20 and Qy 6. Every field but the
		' last needs a comma after it, so a line holding only "120" gives all zeros.
		Dim strT As String
		Dim strU As String

		strT = ""
		strU = ""

		dblForceN = 0
		dblForceMx = 0
		dblForceQx = 0
		dblForceMy = 0
		dblForceQy = 0

		'Nを求める
		subDivision(strTemp, strT, strU)
		If IsNumeric(strT) Then
			dblForceN = CDbl(strT)
		End If

		'あまりをすり返て、Mxを求める
		strTemp = strU
		If strTemp = "" Then
			Exit Sub
		End If

		subDivision(strTemp, strT, strU)
		If IsNumeric(strT) Then
			dblForceMx = CDbl(strT)
		End If

		'あまりをすり返て、Qxを求める
		strTemp = strU
		If strTemp = "" Then
			Exit Sub
		End If

		subDivision(strTemp, strT, strU)
		If IsNumeric(strT) Then
			dblForceQx = CDbl(strT)
		End If

		'あまりをすり返て、Myを求める
		strTemp = strU
		If strTemp = "" Then
			Exit Sub
		End If

		subDivision(strTemp, strT, strU)
		If IsNumeric(strT) Then
			dblForceMy = CDbl(strT)
		End If

		'あまりをすり返て、Qyを求める
		strTemp = strU
		If strTemp = "" Then
			Exit Sub
		End If

		' Qy is the only field allowed to end the text without a comma; any fields after it are
		' ignored.
		If InStr(strTemp, ",") > 0 Then
			subDivision(strTemp, strT, strU)
		Else
			strT = strTemp
		End If
		If IsNumeric(strT) Then
			dblForceQy = CDbl(strT)
		End If

	End Sub

	''' <summary>
	''' Shows the beam-column joint option dialog modally; no value is read back here.
	''' </summary>
	Private Sub subOptionOpenRC()

		'柱梁接合部のオプション設定
		frmImportOptionRC.ShowDialog()

	End Sub


	Private Function isTitle( _
			   ByVal strLine As String, _
			   ByVal strTitle As String _
			   ) As Boolean

		If strLine.IndexOf(strTitle) = 0 Then

		End If

	End Function


	Private Function convSEIN( _
			   ByVal strLine As String _
			   ) As String

		' Trims every field and rejoins with commas, so "CNAME, C1 ,x" becomes "CNAME,C1,x". CSIZE
		' lines are cut to their first six fields for B or RB and their first four for P, and
		' BPNAME lines to their first two. Field 1 is read for CSIZE and BPNAME lines, so such a
		' line needs at least one comma.
		Dim strR As String
		Dim dB() As String
		Dim lngi As Integer
		Dim lngLocalMax As Integer
		Dim strSetLine As String
		Dim strT As String
		strR = ""
		strSetLine = ""

		If strLine <> "" Then

			dB = Split(strLine, ",")
			strT = dB(0).Trim
			lngLocalMax = UBound(dB)
			For lngi = 0 To lngLocalMax
				If strSetLine <> "" Then
					strSetLine = strSetLine & ","
				End If

				strSetLine = strSetLine & dB(lngi).Trim
			Next

			Select Case strT

				Case "CSIZE"
					' The type in field 1 is compared before trimming. B or RB needs more than
					' four commas for the cut, for example "CSIZE,B,300,300,12,16,0" becomes
					' "CSIZE,B,300,300,12,16".
					If (dB(1) = "B" Or dB(1) = "RB") AndAlso lngLocalMax > 4 Then
						strSetLine = dB(0).Trim & "," & dB(1).Trim & "," & dB(2).Trim & "," & dB(3).Trim & "," & dB(4).Trim & "," & dB(5).Trim
					End If
					If dB(1) = "P" Then
						If lngLocalMax > 2 Then
							strSetLine = dB(0).Trim & "," & dB(1).Trim & "," & dB(2).Trim & "," & dB(3).Trim
						End If
					End If

				Case "BPNAME"
					strSetLine = dB(0).Trim & "," & dB(1).Trim

			End Select

		End If

		strR = strSetLine

		Return (strR)

	End Function

	Private Function getCsvParam(ByVal nLoc As Integer, _
								 ByVal strCSV As String _
								 ) As String
		' Returns field nLoc, counted from 0, or "" when there are fewer fields. For example,
		' getCsvParam(1, "TITLE,Proj,x") gives "Proj".
		Dim nCntDB As Integer
		Dim strW() As String
		Dim strR As String = ""

		strW = Split(strCSV, ",")
		nCntDB = UBound(strW)
		If nCntDB >= nLoc Then
			strR = strW(nLoc)
		End If

		Return (strR)

	End Function

	'===============================================
	'機能       : 計算オプション情報を表示
	'返り値     : True=決定, False=キャンセル
	'引き数     : strFilePath=ファイルフルパス
	'機能説明   : 計算オプション情報を表示
	'備考       :
	'===============================================
	Public Function showImportOption( _
					ByVal strFilePath As String, _
					ByRef pIO As pTypeImportOption _
					) As Boolean

		' Reads the header tags into pIO with defaults, shows the option dialog, and returns its
		' confirm flag. It clears the data tables first, so opening the options already discards
		' the current data. Returns False without a dialog when no source software is recognised.
		Dim sr As StreamReader
		Dim sLine As String
		Dim sTemp As String
		Dim strT As String
		Dim strU As String
		Dim dB() As String
		Dim lngi As Integer
		Dim lngLocalMax As Integer
		Dim nLW As Integer
		Dim nLS As Integer

		Dim nCntApp As Integer
		Dim sPPName As String
		Dim sPPNo As String

		Dim bResult As Boolean

		sLine = ""
		sTemp = ""
		strT = ""
		strU = ""

		bResult = False
		clearDataTable()

		nCntApp = 0
		pIO.intSoftflg = 0
		pIO.strArticleName = "Untitled"
		pIO.strDateandTime = Date.Parse(Now())
		pIO.strChargeName = "Unknown"

		pIO.dImportGammaX = m_Env.dGammaCoefficientX
		pIO.dImportGammaY = m_Env.dGammaCoefficientY
		pIO.intWind = 0
		pIO.intSnow = 0
		nLS = 0
		pIO.strAlfa1 = ""
		pIO.strAlfa2 = ""

		' An exception inside the loop, for example CDbl on a non-numeric BPGAM value, ends the
		' reading. The tags read so far are still used after the message.
		sr = New StreamReader(strFilePath, System.Text.Encoding.GetEncoding("shift_jis"))

		Try

			Do While sr.Peek() > -1

				sLine = sr.ReadLine.Trim

				' This split is taken from the raw trimmed line before convSEIN, so only the BPGAM
				' test below uses fields that may still have spaces around them.
				dB = Split(sLine, ",")

				lngLocalMax = UBound(dB)

				If sLine <> "" Then

					sLine = convSEIN(sLine)

					sTemp = "APP,"
					If sLine.IndexOf(sTemp) = 0 Then
						sLine = sLine.Substring(sTemp.Length)
						If sLine <> "" Then

							' Recognition is by substring and every test runs, so when a line
							' contains several known names the last matching test sets the flag.
							' Where checked, a "-2.5" in the APP text sets the input version to
							' 2.5, and otherwise to 5.
							If InStr(sLine, "BUS-") > 0 Then
								If InStr(sLine, "-2.5") > 0 Then
									pIO.sInpVer = "2.5"
								Else
									pIO.sInpVer = "5"
								End If
								pIO.intSoftflg = m_AppNo.BUS
								m_strEnableReduction10AppName = "BUS"
							End If

							If InStr(sLine, "BUILD.一貫") > 0 Then
								pIO.intSoftflg = m_AppNo.BUILD
								m_strEnableReduction10AppName = "BUILD.一貫"
								pIO.sInpVer = sLine
							End If

							If InStr(sLine, "ＳＳ１－改訂版") > 0 Then
								pIO.intSoftflg = m_AppNo.SS1
								m_strEnableReduction10AppName = "ＳＳ１－改訂版"
							End If


							If InStr(sLine, "BRAIN-Ⅱ") > 0 Then
								pIO.intSoftflg = m_AppNo.BRAIN2
								m_strEnableReduction10AppName = "BRAIN-Ⅱ"
							End If


							If InStr(sLine, "SEIN La CREA") > 0 Then
								pIO.intSoftflg = m_AppNo.SEIN_Pillar
								m_strEnableReduction10AppName = "SEIN La CREA"
							End If

							If InStr(sLine, "DENCO-ACE3") > 0 Then
								pIO.intSoftflg = m_AppNo.DENCO_ACE3
								m_strEnableReduction10AppName = "DENCO-ACE3"
							End If

							If InStr(sLine, "柱脚検定プログラム取込テンプレート") > 0 Then
								pIO.intSoftflg = m_AppNo.EXCEL
								m_strEnableReduction10AppName = "柱脚検定プログラム取込テンプレート"
							End If

							If pIO.intSoftflg = 0 Then
								Select Case sLine
									Case "BUS-"
										pIO.intSoftflg = m_AppNo.BUS
									Case "BUILD.一貫"
										pIO.intSoftflg = m_AppNo.BUILD
									Case "ＳＳ１－改訂版"
										pIO.intSoftflg = m_AppNo.SS1


								End Select
							End If


						End If
						nCntApp = nCntApp + 1

					End If

					sTemp = "TITLE,"
					If sLine.IndexOf(sTemp) = 0 Then
						' getCsvParam already returns a single field, so TITLE and NAME take the
						' second field of the line.
						sLine = getCsvParam(1, sLine)
						If sLine <> "" Then
							pIO.strArticleName = getStrTopCsv(sLine)
						End If
						nCntApp = nCntApp + 1

					End If

					sTemp = "DATE,"
					If sLine.IndexOf(sTemp) = 0 Then
						sLine = sLine.Substring(sTemp.Length)
						If sLine <> "" Then

							' A DATE value is kept only when IsDate accepts it; otherwise the
							' current time set above remains.
							If IsDate(sLine) Then
								pIO.strDateandTime = Date.Parse(sLine)
							End If

						End If
						nCntApp = nCntApp + 1
					End If

					sTemp = "NAME,"
					If sLine.IndexOf(sTemp) = 0 Then
						sLine = getCsvParam(1, sLine)
						If sLine <> "" Then
							pIO.strChargeName = getStrTopCsv(sLine)
						End If
						nCntApp = nCntApp + 1
					End If

					If dB(0) = "BPGAM" Then
						' One value sets both gamma factors and two values set X and Y separately.
						' For example, "BPGAM,1.5,2.0" gives X 1.5 and Y 2.0. More values are
						' ignored.
						Select Case lngLocalMax
							Case 1 '地震時
								pIO.dImportGammaX = CDbl(dB(1))
								pIO.dImportGammaY = CDbl(dB(1))
							Case 2 '暴風時
								pIO.dImportGammaX = CDbl(dB(1))
								pIO.dImportGammaY = CDbl(dB(2))

						End Select
						nCntApp = nCntApp + 1
					End If

					sTemp = "LW,"
					If sLine.IndexOf(sTemp) = 0 Then

						sLine = sLine.Substring(sTemp.Length)
						If sLine <> "" Then
							subDivision(sLine, strT, strU)
							If IsNumeric(strT) Then
								pIO.intWind = CInt(strT)
							End If
						End If
						nCntApp = nCntApp + 1
					End If

					sTemp = "LS,"
					If sLine.IndexOf(sTemp) = 0 Then

						sLine = sLine.Substring(sTemp.Length)
						If sLine <> "" Then

							' "LS,2,0.35,0.7" gives snow setting 2, alpha1 "0.35" and alpha2
							' "0.7". Each value is kept only when numeric. A bare "LS,2" has no
							' comma after the value, so nothing is read.
							subDivision(sLine, strT, strU)
							If strT <> "" Then
								If IsNumeric(strT) Then
									nLS = CInt(strT)
								End If

								If nLS > 0 Then
									pIO.intSnow = nLS
								End If

								If strU <> "" Then
									sLine = strU
									subDivision(sLine, strT, strU)
									If strT <> "" Then
										If IsNumeric(strT) Then
											pIO.strAlfa1 = strT
										End If
									End If

									If strU <> "" Then
										If IsNumeric(strU) Then
											pIO.strAlfa2 = strU
										End If
									End If

								End If

							End If

						End If

						nCntApp = nCntApp + 1

					End If

					sTemp = "ROOT,"
					If sLine.IndexOf(sTemp) = 0 Then

						sLine = sLine.Substring(sTemp.Length)
						If sLine <> "" Then
							subDivision(sLine, strT, strU)
							If IsNumeric(strT) Then
								pIO.strRoot = CInt(strT)
							End If
						End If

						nCntApp = nCntApp + 1
					End If

				End If

			Loop

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

		sr.Close()

		If pIO.intSoftflg = 0 Then
			MsgBox("選択されたﾌｧｲﾙは一貫構造計算ｿﾌﾄから出力されたﾌｧｲﾙの形式ではありません。", MsgBoxStyle.Exclamation)
			Exit Function
		End If

		frmImportOption.strFilePath = strFilePath
		frmImportOption.strArticleName = pIO.strArticleName
		frmImportOption.strDateandTime = pIO.strDateandTime
		frmImportOption.strChargeName = pIO.strChargeName

		'計算オプションダイアログの表示
		Call frmImportOption.initDialog( _
									pIO.intSoftflg, _
									pIO.sInpVer, _
									pIO.dImportGammaX, _
									pIO.dImportGammaY, _
									pIO.strRoot, _
									pIO.intWind, _
									pIO.intSnow, _
									pIO.strAlfa1, _
									pIO.strAlfa2 _
									)

		Call frmImportOption.ShowDialog()

		'ユーザーの選択値を返す
		pIO.strShortSelect = frmImportOption.cmbShortSelect.Text
		bResult = frmImportOption.bReult

		Return (bResult)

	End Function


	Private Sub subDivision( _
				 ByVal strTemp As String, _
				 ByRef strDivisionFront As String, _
				 ByRef strDivisionBack As String _
				 )

		' Splits at the first comma: "a,b,c" gives "a" and "b,c", and "a," gives "a" and "".
		' Without any comma both outputs are "". This is why callers treat the last field of a
		' line differently.
		Dim lngBreakGetValue As Integer

		strDivisionFront = ""
		strDivisionBack = ""

		lngBreakGetValue = InStr(strTemp, ",")

		If lngBreakGetValue > 0 Then

			strDivisionFront = strTemp.Substring(0, lngBreakGetValue - 1)
			strDivisionBack = strTemp.Substring(lngBreakGetValue, strTemp.Length - lngBreakGetValue)

		End If

	End Sub

End Module
