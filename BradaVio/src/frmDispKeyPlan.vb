' Shows a drawing in a picture box and lets the user pan, zoom and switch between two items, or
' copy the drawing into a new Excel sheet. The caller must run subSetForm before showing the form,
' because that is what creates the fzGraph object that every handler uses. Checkbox changes redraw
' on the same graph object, while a radio change builds a new one. The mouse and button handlers
' pass their input straight to that graph object.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class frmDispKeyPlan
    ''' <summary>
    ''' Replaced with a new instance on every initGraph call and handed to the graph through
    ''' setgFunc.
    ''' </summary>
    Dim g_fc As fzFunc
    Dim g_ginKeyPlan As fzGraph
    ''' <summary>
    ''' Set only in Load, so resize and checkbox events that fire while the form is being built do
    ''' not draw.
    ''' </summary>
    Dim g_bShown As Boolean = False
    ''' <summary>
    ''' Holds 1 or 2, as set by subSetForm or the radio buttons, and is passed to drawKeyPlan as the
    ''' item to draw.
    ''' </summary>
    Dim g_nItem As Integer


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub Redraw()
        g_ginKeyPlan.Redraw(picKeyPlan)
    End Sub

    ''' <summary>
    ''' Reads the three checkboxes, clears every image, then draws again on the existing graph
    ''' object. The last two flags are always False and True.
    ''' </summary>
    Private Sub drawKeyPlanKP()
        Dim bDispValue As Boolean
        Dim bDispCorT As Boolean
        Dim bDispList As Boolean
        bDispValue = chkDispValue.Checked
        bDispCorT = chkDispCorT.Checked
        bDispList = chkDispList.Checked
        mdlDrawKeyPlan.clearAllImages(g_ginKeyPlan, picKeyPlan)
        mdlDrawKeyPlan.drawKeyPlan(g_nItem, g_ginKeyPlan, picKeyPlan, bDispValue, bDispCorT, bDispList, False, True)
    End Sub

    ''' <summary>
    ''' ByRef lets the caller's field receive the new graph. The steps run in this order: attach the
    ''' function object, initialise the application, then bind the graph to the picture box.
    ''' </summary>
    Private Sub initGraph(ByRef objGin As fzGraph, ByRef objPic As PictureBox)
        g_fc = New fzFunc
        objGin = New fzGraph
        objGin.setgFunc(g_fc)
        objGin.initGinApp()

        objGin.InitDocument(objPic)
    End Sub

    ''' <summary>
    ''' Any view state held by the previous graph object is dropped, because initGraph replaces it.
    ''' </summary>
    Private Sub redrawKeyPlan()
        initGraph(g_ginKeyPlan, picKeyPlan)
        drawKeyPlanKP()
    End Sub

    ''' <summary>
    ''' Must run before Show, because Shown calls Redraw on g_ginKeyPlan.
    ''' </summary>
    Public Sub subSetForm()
        g_nItem = 1
        redrawKeyPlan()

    End Sub


    Private Sub frmDispKeyPlan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the form on its owner with integer division, so Owner must be set. For example,
        ' an owner at X=100 with width 800 and this form at width 400 gives X = 100 + 400 \ 2 =
        ' 300.
        Me.Location = New Point(Owner.Location.X + (Owner.Width - Me.Width) \ 2, Owner.Location.Y + (Owner.Height - Me.Height) \ 2)
        g_bShown = True

    End Sub
    Private Sub picKeyPlan_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKeyPlan.Resize
        If g_bShown Then
            Redraw()
        End If
    End Sub

    Private Sub frmDispKeyPlan_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Redraw()
    End Sub
    ''' <summary>
    ''' Left, right and middle map to 1, 2 and 3. Any other value, such as no button during a plain
    ''' move, returns the Integer default of 0.
    ''' </summary>
    Private Function getMouseButton(ByVal e As System.Windows.Forms.MouseEventArgs) As Integer
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                getMouseButton = 1
            Case Windows.Forms.MouseButtons.Right
                getMouseButton = 2
            Case Windows.Forms.MouseButtons.Middle
                getMouseButton = 3
        End Select

    End Function

    Private Sub picGin_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picKeyPlan.MouseWheel
        Dim objPic As PictureBox
        objPic = sender
        g_ginKeyPlan.MouseWheel(objPic, e.X, e.Y, e.Delta)
    End Sub


    Private Sub picGraph_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picKeyPlan.MouseDown
        Dim iBtn As Integer

        Me.Cursor = Cursors.SizeAll
        iBtn = getMouseButton(e)
        g_ginKeyPlan.MouseDown(picKeyPlan, iBtn, e.X, e.Y)
        picKeyPlan.Focus()
    End Sub

    Private Sub picGraph_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picKeyPlan.MouseUp
        Dim iBtn As Integer

        Me.Cursor = Cursors.Default
        iBtn = getMouseButton(e)
        g_ginKeyPlan.MouseUp(picKeyPlan, iBtn, e.X, e.Y)
    End Sub

    Private Sub picGraph_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picKeyPlan.MouseMove
        Dim iBtn As Integer

        iBtn = getMouseButton(e)
        g_ginKeyPlan.MouseMove(picKeyPlan, iBtn, e.X, e.Y)
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        g_ginKeyPlan.MoveHome(picKeyPlan, 0.9)
    End Sub

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        ' Command code 1 is used here and code 2 in btnZoomOut, and both are handed unchanged to
        ' SelectInCommand.
        g_ginKeyPlan.SelectInCommand(picKeyPlan, 1L)
    End Sub

    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        g_ginKeyPlan.SelectInCommand(picKeyPlan, 2L)
    End Sub

    Private Sub chkDispList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispList.CheckedChanged
        If g_bShown = True Then
            drawKeyPlanKP()
        End If

    End Sub

    Private Sub chkDispCorT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispCorT.CheckedChanged
        If g_bShown = True Then
            drawKeyPlanKP()
        End If

    End Sub

    Private Sub chkDispValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispValue.CheckedChanged
        If g_bShown = True Then
            drawKeyPlanKP()
        End If

    End Sub

    ''' <summary>
    ''' Handles both radios, so it runs for the button being cleared and for the one being set. It
    ''' rebuilds the graph rather than only redrawing it.
    ''' </summary>
    Private Sub rdoSelectKeyPlan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCalreLinKeyPlan.CheckedChanged, rdoPillarKeyPlan.CheckedChanged
        '選択グループ変更時の描画
        If rdoCalreLinKeyPlan.Checked Then
            g_nItem = 1
        End If
        If rdoPillarKeyPlan.Checked Then
            g_nItem = 2
        End If
        redrawKeyPlan()
    End Sub

    Private Sub btnToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToExcel.Click
        Dim objExcel As New Microsoft.Office.Interop.Excel.Application
        Dim objBooks As Microsoft.Office.Interop.Excel.Workbooks = Nothing
        Dim objBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim objSheets As Microsoft.Office.Interop.Excel.Sheets = Nothing
        Dim objSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xmin As Double, ymin As Double, xmax As Double, ymax As Double
        Dim dxmax As Double, dxmin As Double, dymax As Double, dymin As Double
        Dim hai As Double, tate As Double
        Dim dx As Double, dy As Double
        Dim xCenter As Double, yCenter As Double

        ' If getminmax reports no extents, only the Excel application object is passed to
        ' MRComObject before returning, with no workbook created.
        If g_ginKeyPlan.getminmax(dxmin, dymin, dxmax, dymax, 1.0) = False Then
            MRComObject(objExcel, True)
            Exit Sub
        End If
        xmin = dxmin
        ymin = dymin
        xmax = dxmax
        ymax = dymax

        ' Scales each extent plus 10 by 180/25.4 (about 7.09) to get bitmap pixels. For example,
        ' an x range of 100 gives CInt(110 × 7.087) = 780.
        hai = CInt((xmax - xmin + 10) * 180 / 25.4)
        tate = CInt((ymax - ymin + 10) * 180 / 25.4)

        Dim OldBitmap As New Bitmap(CInt(hai), CInt(tate))

        Try
            objBooks = objExcel.Workbooks
            objBook = objBooks.Add()
            objSheets = objBook.Worksheets
            objSheet = objSheets.Item(1)
            objExcel.Visible = False

            '印刷幅の設定
            g_ginKeyPlan.SetDevHeight(CInt(tate))
            g_ginKeyPlan.SetDevWidth(CInt(hai))

            '拡大率及び中心位置設定
            dx = xmax - xmin
            dy = ymax - ymin
            xCenter = xmin + dx / 2
            yCenter = ymin + dy / 2

            ' A zero width or height would give a degenerate window, so in that case the current
            ' logical window is kept.
            If dx = 0 Or dy = 0 Then
            Else
                ' Widens each span by 10% around the centre so the drawing does not touch the
                ' bitmap edges.
                g_ginKeyPlan.SetLogWindow(xCenter, yCenter, dx * 1.1, dy * 1.1)
            End If

            g_ginKeyPlan.BMPRedraw(OldBitmap)
            ' Passing True keeps the bitmap on the clipboard after this application exits. The
            ' paste into A1 then reads it back from the clipboard.
            Clipboard.SetDataObject(OldBitmap, True)
            objSheet.Range("A1").Select()
            objSheet.Paste()

        Catch ex As Exception
            MsgBox("エクセルファイルの作成に失敗しました。")
        Finally
            ' Runs on success and on failure alike, so Excel is always handed to the user visible
            ' before its COM objects are passed to MRComObject.
            objExcel.Visible = True
            'オブジェクトの解放
            MRComObject(objSheets, True)
            MRComObject(objSheet, True)
            MRComObject(objBook, True)
            MRComObject(objBooks, True)
            MRComObject(objExcel, True)
            OldBitmap.Dispose()
        End Try
    End Sub

End Class
