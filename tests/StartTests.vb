Imports System.IO
Imports Xunit

''' <summary>The design program's start, red and blue, behind the licence check.</summary>
Public Class StartTests

    <Fact>
    Public Sub RedStartsWithItsDatabaseOpen()
        Dim frm As BradaVio.frmMain = MainStart.Start(BradaVio.My.MyProject.Forms.frmMain)
        Assert.Equal(1, BradaVio.gDefine.m_nHybrid)
        Assert.StartsWith("NCベースP 柱脚検定【赤】 Ver.", frm.Text)
        Assert.Equal(Color.LightPink, frm.MenuStrip1.BackColor)
        Assert.Contains(frm.tpgAnchor, frm.TabControl1.TabPages.Cast(Of TabPage))
        Assert.DoesNotContain(frm.tpgPillarGraph, frm.TabControl1.TabPages.Cast(Of TabPage))
        Assert.Equal(14, frm.dgvColumnList.ColumnCount)
        ' The database was copied to the user folder, its version recorded, and it is open.
        Assert.True(File.Exists(BradaVio.gSolutionCommon.m_strRomingDBPath))
        Assert.Equal("141009", BradaVio.gCommon.GetIniString("Application", "DBVersion", "", BradaVio.gSolutionCommon.m_strIniPath))
        Assert.True(BradaVio.mdlDB.getSQLCount("SELECT * FROM T_CalreLinMasterListP") > 0)
    End Sub

    <Fact>
    Public Sub BlueStartsAsVariantTwo()
        Dim frm As BraneLor_RC.frmMain = MainStart.Start(BraneLor_RC.My.MyProject.Forms.frmMain)
        Assert.Equal(2, BraneLor_RC.gDefine.m_nHybrid)
        Assert.StartsWith("NCベースP 柱脚検定【青】 Ver.", frm.Text)
        Assert.Equal(Color.LightBlue, frm.MenuStrip1.BackColor)
        Assert.DoesNotContain(frm.tpgAnchor, frm.TabControl1.TabPages.Cast(Of TabPage))
        Assert.Contains(frm.tpgPillarGraph, frm.TabControl1.TabPages.Cast(Of TabPage))
        Assert.True(BraneLor_RC.mdlDB.getSQLCount("SELECT * FROM T_PillarMasterListP") > 0)
    End Sub

End Class
