Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic.FileIO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' moveHome and Redraw pass this box to g_ginPrint, while printed output goes through PrintDraw
    ''' with the page event arguments instead.
    ''' </summary>
    Friend WithEvents picPrint As System.Windows.Forms.PictureBox
    Friend WithEvents grpSelectObject As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCoulmnList As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPillarKeyPlan As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCalreLinKeyPlan As System.Windows.Forms.RadioButton
    Friend WithEvents rdoColumnGraph As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCalreLinGraph As System.Windows.Forms.RadioButton
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    ''' <summary>
    ''' frmPrint_Load sets this dialog to 900 by 600 pixels at the form's top edge with zoom 1 and
    ''' binds it to the document created there; btnPreview_Click resets the page counters before
    ''' showing it.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents btnPrintProperty As System.Windows.Forms.Button
    ''' <summary>
    ''' Shows the printer of g_PrintDocument, filled on load and again after the printer dialog
    ''' closes with OK.
    ''' </summary>
    Friend WithEvents txtPrinterName As System.Windows.Forms.TextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents btnHome As System.Windows.Forms.Button
    Friend WithEvents btnZoomOut As System.Windows.Forms.Button
    Friend WithEvents btnZoomIn As System.Windows.Forms.Button
    Friend WithEvents grpCalreLinKeyPlan As System.Windows.Forms.GroupBox
    Friend WithEvents chkDispValue As System.Windows.Forms.CheckBox
    Friend WithEvents chkDispList As System.Windows.Forms.CheckBox
    Friend WithEvents chkDispCorT As System.Windows.Forms.CheckBox
    Friend WithEvents grpPrintRange As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' PrintPage writes the page being printed here: the one-based list page, or the column-base
    ''' page index plus 1, so index 0 shows 1.
    ''' </summary>
    Friend WithEvents txtPrintPage As System.Windows.Forms.TextBox
    Friend WithEvents btnPrintPageLast As System.Windows.Forms.Button
    Friend WithEvents btnPrintPageNext As System.Windows.Forms.Button
    Friend WithEvents btnPrintPageTop As System.Windows.Forms.Button
    Friend WithEvents btnPrintPagePrev As System.Windows.Forms.Button
    ''' <summary>
    ''' These choices steer PrintPage: Current prints one page of the present drawing, All walks
    ''' every grid row as a page, and List walks only rows flagged in g_bArrPage; with neither All
    ''' nor List set, getNextPrintPage returns -1.
    ''' </summary>
    Friend WithEvents rdoCalreLinCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCalreLinAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAnchorCalc As System.Windows.Forms.RadioButton
    Friend WithEvents btnListSelect As System.Windows.Forms.Button
    Friend WithEvents rdoCalreLinList As System.Windows.Forms.RadioButton
    Friend WithEvents grpPrintLoc As System.Windows.Forms.GroupBox
    Friend WithEvents btnFloorSlab As System.Windows.Forms.Button
    Friend WithEvents grpFloorSlab As System.Windows.Forms.GroupBox
    Friend WithEvents btnFloorNext As System.Windows.Forms.Button
    Friend WithEvents btnFloorPrev As System.Windows.Forms.Button
    Friend WithEvents btnSlab As System.Windows.Forms.Button

    ' ############################################################################
    ' #                              定数定義                                    #
    ' ############################################################################
    'm2mm、cm→mm 単位変換
    Private g_fc As fzFunc
    'グラフクラス
    Private g_ginPrint As fzGraph
    'ウィンドウの表示フラグ
    Private g_bShown As Boolean = False
    'プリントドキュメント
    Private g_PrintDocument As New Drawing.Printing.PrintDocument
    'メイン画面の表示種類
    Private g_nDispKind As Integer
    'プリント物件モードの数(キープラン画面2、列リスト画面1、応力評価表1)
    Private Const PRMOJIMM As Integer = 3

    '柱リスト表のプリント用定数
    Private Const PR_LISTMAX As Integer = 45    '1ページあたりの行数

    '表示種類(g_nDispKind)　床スラブはCMODE_FLOOR_SLAB_NONEからの連番
    Private Const CMODE_COLUMNLIST As Integer = 1
    Private Const CMODE_NCGRAPH As Integer = 2
    Private Const CMODE_PILLARGRAPH As Integer = 3
    Private Const CMODE_ANCGRAPH As Integer = 4
    Private Const CMODE_NCBASEKEYPLAN As Integer = 5
    Private Const CMODE_PILLARKEYPLAN As Integer = 6
    Private Const CMODE_FLOOR_SLAB_NONE As Integer = 7
    Private Const CMODE_FLOOR_SLAB_CALRELIN As Integer = 8
    Private Const CMODE_FLOOR_SLAB_PILLAR As Integer = 9
    'キープラン・床スラブの描画種類
    Private Const DRAWTYPE_CALRELIN As Integer = 1
    Private Const DRAWTYPE_PILLAR As Integer = 2
    'ページ移動(setCurrentPage)
    Private Const PAGE_HOME As Integer = 1
    Private Const PAGE_PREV As Integer = 2
    Private Const PAGE_NEXT As Integer = 3
    Private Const PAGE_END As Integer = 4
    'マウスボタン
    Private Const CMD_MOUSE_L As Integer = 1
    Private Const CMD_MOUSE_R As Integer = 2
    Private Const CMD_MOUSE_M As Integer = 3
    'ボタンコマンド
    Private Const CMD_BTNHOME As Integer = fzGraph.INCOM_HOME
    ''' <summary>
    ''' The button commands take their values from fzGraph's command codes, so the two always match.
    ''' </summary>
    Private Const CMD_BTNZOOMIN As Integer = fzGraph.INCOM_ZOOMIN
    Private Const CMD_BTNZOOMOUT As Integer = fzGraph.INCOM_ZOOMOUT
    '文字の基点(左上・右上)と高さ(mm)、線色、空欄
    Private Const cTextPitch10 As Integer = 7
    Private Const cTextPitch12 As Integer = 9
    Private Const CENTER_RIGHT As Integer = 3
    Private Const ZERO As Integer = 0
    Private Const cBlack As Integer = 0
    Private Const HYPHEN As String = "-"

    ''' <summary>
    ''' One-based page of the column list; PrintPage keeps printing while it is at most the last
    ''' page, then sets it back to 1.
    ''' </summary>
    Private g_nColumnListPage As Integer = 1 '現列リストのページ数
    ''' <summary>
    ''' Zero-based column-base page, or -1 before the first one; getNextPrintPage(-1) gives page 0,
    ''' and PrintPage restores -1 when the job ends so the next preview starts from the beginning.
    ''' </summary>
    Private g_nCurrentColumnPage As Integer = -1    '現列のページ
    ''' <summary>
    ''' Grid row count; column-base pages run from 0 to g_nListRow - 1, and list pages number
    ''' Int((g_nListRow - 1) / 45) + 1, so 46 rows give 2 pages.
    ''' </summary>
    Private g_nListRow As Integer
    ''' <summary>
    ''' Stays Nothing until it is ReDim'd; indexing it before that throws NullReferenceException.
    ''' </summary>
    Private g_bArrPage() As Boolean
    ''' <summary>
    ''' Read from column 0 of the grid row that matches the page, then passed to
    ''' frmMain.CalculateOneColumn before that page is drawn.
    ''' </summary>
    Private g_nManagementID As Integer

    ''' <summary>
    ''' Index of the next floor-slab page; it grows by 1 after each slab page, and the slab run ends
    ''' when it reaches g_nSlabPage.
    ''' </summary>
    Private g_nSlabCurrentPage As Integer

    ''' <summary>
    ''' Floor-slab pages still to print for the current column base; above 0 it routes the next
    ''' PrintPage event into the slab branch, and it goes back to 0 once they are printed.
    ''' </summary>
    Private g_nSlabPage As Integer = 0
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 11 entries, 0 through 10; an index above 10
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Private g_SlabPage(10) As Integer

    Private g_bShowSlab As Boolean
    Private g_e As System.Drawing.Printing.PrintPageEventArgs

    ''' <summary>
    ''' Every WithEvents control stays Nothing until InitializeComponent runs, so nothing may touch
    ''' the controls before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form dispose even when disposing the container throws, so the
        ' window handle is still released.
        Try
            ' components is Nothing when the designer created no container-owned components, and
            ' they are released only on the managed path where disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
