Imports Xunit

''' <summary>The launcher's jobs, driven through its own code behind the licence check.</summary>
Public Class LauncherTests

    <Fact>
    Public Sub LicenceCheckRefusesWithoutLicenceFile()
        Assert.False(laucher.gSolutionCommon.licenseCheck())
    End Sub

    <Theory>
    <InlineData("btnStartAnc_Click", "NCベースExⅡV3柱脚検定【赤】")>
    <InlineData("btnStartRC_Click", "NCベースExⅡV3柱脚検定【青】")>
    <InlineData("btnStartP_Anc_Click", "NCベースP柱脚検定【赤】")>
    <InlineData("btnStartP_RC_Click", "NCベースP柱脚検定【青】")>
    Public Sub StartButtonStartsItsProgramFromWorkingFolderAndCloses(handler As String, program As String)
        Dim frm As New laucher.frmlaunchMain()
        Try
            Assert.NotNull(Recording.Run(frm, handler, program))
            Assert.True(frm.IsDisposed, "the launcher did not close")
        Finally
            If Not frm.IsDisposed Then frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub StartButtonKeepsTheLauncherOpenWhenItsProgramIsMissing()
        Dim frm As New laucher.frmlaunchMain()
        Dim oldDir As String = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = IO.Path.GetTempPath()
            MainStart.Run(frm, "btnStartP_Anc_Click", frm, EventArgs.Empty)
            Assert.False(frm.IsDisposed, "the launcher closed")
        Finally
            Environment.CurrentDirectory = oldDir
            frm.Dispose()
        End Try
    End Sub

End Class
