Imports Excel = Microsoft.Office.Interop.Excel     'Excel
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    '
    Public g_sArrOneColumnCalreLinGraphList(15, 20) As String           ' NCベースグラフリスト
    Public g_sArrOneColumnPillarGraphList(11, 20) As String           ' 柱脚グラフリスト
    ''' <summary>
    ''' Bounds match g_sArrOneColumnCalreLinGraphList so each label colour shares its entry's row and
    ''' column index. VB bounds are inclusive, giving 16 by 21 entries.
    ''' </summary>
    Public g_sArrCalreLinGraphListCol(15, 20) As System.Drawing.Color   ' ラベル用 NCベースグラフリスト
    Public g_sArrPillarGraphListCol(11, 20) As System.Drawing.Color   ' ラベル用 柱脚グラフリスト
    '
    Private IniFlag As Boolean = False                 ' 読込フラグ
    Private bShown As Boolean = False           '初期表示したか
    '
    Private g_nSetClm(4) As Integer     '上端行位置設定（行）
    '
    Private g_nRow As Integer = -1                  ' グラフリスト　行番号
    ''' <summary>
    ''' -1 means nothing is selected, since valid indices start at 0.
    ''' </summary>
    Private g_nClm As Integer = -1                  ' グラフリスト  列番号
    Private g_nRowNow As Integer = -1               ' グラフリスト  選択中の行番号
    Private g_nClmNow As Integer = -1               ' グラフリスト  選択中の列番号
    Private g_nCalreLinRow As Integer = -1            ' NCベースグラフリスト  選択中の行番号
    Private g_nCalreLinClm As Integer = -1            ' NCベースグラフリスト  選択中の列番号
    Private g_nPillarRow As Integer = -1            ' 柱脚グラフリスト  選択中の行番号
    Private g_nPillarClm As Integer = -1            ' 柱脚グラフリスト  選択中の列番号

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 使用中のリソースをすべてクリーンアップします。
    ''' </summary>
    ''' <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if components.Dispose throws.
        Try
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
