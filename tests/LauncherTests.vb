Imports System.IO
Imports System.Reflection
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
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Dim prog As String = Path.Combine(dir, program)
        File.WriteAllText(prog, "#!/bin/sh" & vbLf & "touch started" & vbLf)
        Shell("chmod +x """ & prog & """", AppWinStyle.Hide, True)
        Dim oldDir As String = Environment.CurrentDirectory
        Dim frm As New laucher.frmlaunchMain()
        Try
            Environment.CurrentDirectory = dir
            GetType(laucher.frmlaunchMain).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic) _
                .Invoke(frm, New Object() {Nothing, EventArgs.Empty})
            Dim marker As String = Path.Combine(dir, "started")
            Dim waitUntil As Date = Now.AddSeconds(10)
            Do Until File.Exists(marker) OrElse Now > waitUntil
                Threading.Thread.Sleep(50)
            Loop
            Assert.True(File.Exists(marker), "the program was not started from the working folder")
            Assert.True(frm.IsDisposed, "the launcher did not close")
        Finally
            Environment.CurrentDirectory = oldDir
            If Not frm.IsDisposed Then frm.Dispose()
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
