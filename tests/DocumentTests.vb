Imports Xunit

''' <summary>Manuals, documents and the web address, opened by name through xdg-open (stubs/Process.vb).</summary>
Public Class DocumentTests

    <Fact>
    Public Sub LauncherOpensRedManualAndItsAddress()
        Using frm As New laucher.frmlaunchMain()
            Assert.Equal("赤プログラムBraneLorマニュアル.pdf", Recording.Run(frm, "btnManualRed_Click", "xdg-open", True))
            frm.lblURLInfomation.Text = "http://www.columnbase-maker.example/calrelin.html"
            Assert.Equal("http://www.columnbase-maker.example/calrelin.html", Recording.Run(frm, "lblURLInfomation_Click", "xdg-open", True))
        End Using
    End Sub

    <Fact>
    Public Sub MainWindowOpensCalculationFlow()
        Assert.Equal("定着計算フロー.pdf", Recording.Run(BradaVio.My.MyProject.Forms.frmMain, "btnShowCalcFlow_Click", "xdg-open", True))
    End Sub

End Class
