' Declares part of the main window form, holding its designer-managed controls and form-level
' state as instance fields, so every method of the form reads the same values: version strings,
' editing flags, graph references and values that hold section-check results.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in this class bind to these controls' events with a Handles clause,
    ''' and Friend lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents grpNCSlab As System.Windows.Forms.GroupBox
    Friend WithEvents txtCalreLinTm1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCalreLinT As System.Windows.Forms.TextBox
    Friend WithEvents lbltm1 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level makes these fields Private to the form.
    ''' </summary>
    Dim g_strDBVer As String
    Dim g_AppNameWithVersion As String

    '改正時にパススルー反映チェック時に必要になる変数 20070428
    Public lbooInitflg As Boolean

    '全改正の2次元配列からコピーした1次元配列の最大行を入れる変数（データベースアクセス時に必要）20070509
    Public gCurRowNum As Long

    '断面算定cColumnCheck2の戻り値 20071001
    Dim dblMAvalue As Double

    '断面算定の判定アウトプット値 20071001
    Dim intCalcFlg As Integer

    '断面算定cColumnCheck2の戻り値 20071001
    Dim dblQAvalue As Double

    '断面算定cColumnCheck2の戻り値 20071001
    Dim sngBairitsu As Single

    '断面算定cColumnCheck2の戻り値 20071001
    Dim lngBunCount As Long

    '断面算定cColumnCheck2の戻り値 20071001
    Dim sngAnswer As Single

    'UIcBeam用 20080729
    Public ginCalreLin As fzGraph
    ''' <summary>
    ''' These graph fields are Public and start as Nothing until assigned.
    ''' </summary>
    Public ginPillar As fzGraph
    Public ginPlan As fzGraph

    '初めてグラフ表示をした時trueに、またグラフクリアしたときはfalseにする
    Public m_bInitdgvList As Boolean


    ''' <summary>
    ''' Both flags start False, since Boolean fields default to False.
    ''' </summary>
    Private g_bTxtColumnEditing As Boolean  '断面情報コンボ(dgvColumnListの10列目)が編集中かのフラグ True:編集中  False:編集中じゃない
    Private g_bCmbColumnEditing As Boolean  '断面情報テキストボックス(dgvColumnListの11列目)が編集中かのフラグ True:編集中  False:編集中じゃない

End Class
