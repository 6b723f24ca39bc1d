' Presents a launcher window whose buttons start one of four column-base check programs or open
' their manuals and update history through the Windows shell. Every launch or open goes through
' Process.Start with shell execution, so plain file names are resolved and handled by the file
' associations on the machine. A successful program launch closes the launcher, while opening a
' document leaves it open. On load the form checks a license through gSolutionCommon and ends the
' whole application if that check fails.
Imports System.Windows.Forms
Imports System.IO

Public Class frmlaunchMain
    '終了処理->exitNCBaseへ
    Private Sub exitCalreLin()
        ' Both the Exit button and the Help menu's exit item come here, so closing behaves the
        ' same from either place.
        Me.Close()
    End Sub
    '終了処理
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        exitCalreLin()
    End Sub
    'アプリを起動して終了
    Private Sub launchApp(ByVal strApp As String)
        Dim si As New ProcessStartInfo
        si.FileName = strApp
        si.Arguments = ""
        si.CreateNoWindow = True
        ' Shell execution lets the name be a document or shortcut rather than an executable, and
        ' is needed for ErrorDialog to take effect.
        si.UseShellExecute = True
        si.ErrorDialog = True
        ' Ties the shell's error dialog to this form, so a missing program is reported to the user
        ' here instead of failing silently.
        si.ErrorDialogParentHandle = Me.Handle
        si.Verb = "Open"
        si.WorkingDirectory = ""
        si.WindowStyle = ProcessWindowStyle.Normal
        si.WindowStyle = ProcessWindowStyle.Hidden
        si.WindowStyle = ProcessWindowStyle.Minimized
        ' Each assignment replaces the one before, so the program is requested maximized.
        si.WindowStyle = ProcessWindowStyle.Maximized
        Try
            Dim ps As Process = Process.Start(si)
            ' The launcher closes only after Start returns, so a failed launch leaves it open for
            ' another try.
            Me.Close()
        Catch ex As System.ComponentModel.Win32Exception
            ' The shell has already shown its error dialog.
        End Try
    End Sub
    'アプリ起動_Anchor
    Private Sub btnStartAnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartAnc.Click
        'ｱﾌﾟﾘケーション起動
        launchApp("NCベースExⅡV3柱脚検定【赤】")
    End Sub
    'アプリ起動_RC
    Private Sub btnStartRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartRC.Click
        'ｱﾌﾟﾘケーション起動
        launchApp("NCベースExⅡV3柱脚検定【青】")
    End Sub
    'アプリ起動_Anchor_Base_P
    Private Sub btnStartP_Anc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartP_Anc.Click
        'ｱﾌﾟﾘケーション起動
        launchApp("NCベースP柱脚検定【赤】")
    End Sub
    'アプリ起動_RC_Base_P
    Private Sub btnStartP_RC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartP_RC.Click
        'ｱﾌﾟﾘケーション起動
        launchApp("NCベースP柱脚検定【青】")
    End Sub
    Public Function fileExists(ByVal strFilename As Object) As Boolean

        Dim bRetormal As Boolean = False

        ' The argument is converted with CStr, so any object is accepted; File.Exists reports
        ' False instead of throwing when the path does not exist.
        bRetormal = System.IO.File.Exists(CStr(strFilename))

        Return bRetormal
    End Function
    'ロード
    Private Sub frmlaunchMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblURLInfomation.Text = "http://www.columnbase-maker.example/calrelin.html"
        Dim AppName As String = System.Windows.Forms.Application.ProductName
        Dim AppVersion As String = System.Windows.Forms.Application.ProductVersion

        ' Appends " Ver." and the product version to the designer-set caption.
        Me.Text = Me.Text & " Ver." & AppVersion
        If Not gSolutionCommon.licenseCheck() Then
            ' End stops the application at once, without the normal form closing sequence.
            MsgBox("このプログラムはアップデートプログラムです。" & vbCrLf & "アンケートに回答してセットアッププログラムをダウンロードして下さい。", MsgBoxStyle.Information)
            End
            Exit Sub
        End If

    End Sub

    Private Sub lblURLInfomation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblURLInfomation.Click

        Dim pURL As String = lblURLInfomation.Text
        ' The label's text, set in Load, is handed to the shell, which opens it with the default
        ' handler.
        System.Diagnostics.Process.Start(pURL)

    End Sub

    Private Sub btnHelpExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpExit.Click
        exitCalreLin()
    End Sub
    'バージョン情報
    Private Sub mnuHelpVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpVersion.Click
        ' Shows the shared default instance modally, so this form waits until the version window
        ' is closed.
        My.Forms.frmVersion.ShowDialog()
    End Sub

    Private Sub openAppFile(ByVal strFile As String)
        ' Unlike launchApp there is no catch here, so an exception from a missing file reaches the
        ' click handler that called it.
        System.Diagnostics.Process.Start(strFile)
    End Sub
    'マニュアルを開く
    Private Sub openRedManual()
        openAppFile("赤プログラムBraneLorマニュアル.pdf")
    End Sub
    '青マニュアル
    Private Sub openBLueManual()
        openAppFile("青プログラムBraneLorマニュアル.pdf")
    End Sub
    Private Sub openUpdateHistry()
        openAppFile("更新履歴.txt")
    End Sub

    ''' <summary>
    ''' Button and menu handlers share openRedManual and openBLueManual, so each manual's file name
    ''' is kept in one place.
    ''' </summary>
    Private Sub btnManualRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManualRed.Click
        openRedManual()
    End Sub

    Private Sub btnManualBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManualBlue.Click
        openBLueManual()
    End Sub

    Private Sub mnuHelpManualRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpManualRed.Click
        openRedManual()
    End Sub

    Private Sub mnuHelpManualBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpManualBlue.Click
        openBLueManual()
    End Sub

    Private Sub mnuHelpUpdateHistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpUpdateHistry.Click

        openUpdateHistry()

    End Sub

    Private Sub btnManualExRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManualExRed.Click
        ' These two manuals are opened by name directly rather than through a helper.
        openAppFile("赤プログラムNCBaseEx2マニュアル.pdf")
    End Sub

    Private Sub btnManualExBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManualExBlue.Click
        openAppFile("青プログラムNCBaseEx2マニュアル.pdf")
    End Sub

End Class
