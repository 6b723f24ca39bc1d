Imports Xunit

''' <summary>The file jobs (import, import stresses only, save and open, new, exit), red and blue, behind the licence check.</summary>
Public Class FileJobTests
    Private Const Stresses As String = "SELECT X_AxialStressLong, X_AxialStressEarthquake, X_AxialStressShort, Y_MomentStressUltimate FROM Tm_StrengthCaluculationSI ORDER BY ManagementID"
    Private Const Labels As String = "SELECT MarkLabel FROM Tm_KeyplanLabel WHERE MarkNo <= 3 ORDER BY Mark, MarkNo"

    Private Shared Function Main(program As String) As Form
        If program = "red" Then Return BradaVio.My.MyProject.Forms.frmMain
        Return BraneLor_RC.My.MyProject.Forms.frmMain
    End Function

    Private Shared Function Dirty(frm As Form) As Boolean
        Return MainStart.Member(MainStart.Program(frm, "gDefine"), "m_dirty")
    End Function

    ''' <summary>Answers the save prompt with No, as a user leaving without saving.</summary>
    Private Shared Sub No(f As Form)
        Dialogs.Click(f, If(f.Controls.OfType(Of Button)().Any(Function(b) b.Text.Contains("いいえ")), "いいえ", "No"))
    End Sub

    ''' <summary>The document: column list, then every row of the work tables (labels, columns, stresses).</summary>
    Private Shared Function Document(frm As Form) As List(Of String)
        Dim doc As List(Of String) = FileJobs.ColumnList(frm)
        For Each table As String In {"Tm_KeyplanLabel ORDER BY Mark, MarkNo", "Tm_PillarList ORDER BY ManagementID", "Tm_CommonInfo",
                                     "Tm_StrengthCaluculationSI ORDER BY ManagementID", "Tm_StrengthCaluculationSI2 ORDER BY ManagementID"}
            doc.AddRange(FileJobs.Rows(frm, "SELECT * FROM " & table))
        Next
        Return doc
    End Function

    <Theory, InlineData("red"), InlineData("blue")>
    Public Sub ImportFillsColumnListLabelsAndStresses(program As String)
        Dim frm As Form = Main(program)
        Dim said As List(Of String) = FileJobs.Imported(frm)
        Assert.StartsWith("ファイルインポート設定", said.Single())
        Assert.Equal({"X1|Y1|C1|□-400x400x16|PK-400-4A-30", "X1|Y2|C3|□-500x500x22|PK-500-4A-36", "X2|Y1|C2|□-400x400x19|PK-400-8B-30"},
                     FileJobs.ColumnList(frm).Select(Function(r) String.Join("|", r.Split("|"c).Skip(2).Where(Function(c, i) i <> 1).Take(5))))
        ' The file names two axes each way; the rest are numbered.
        Assert.Equal({"X1", "X2", "3", "Y1", "Y2", "3"}, FileJobs.Rows(frm, Labels))
        ' Long, seismic, long + seismic (the short case chosen), ultimate from BPUYL.
        Assert.Equal({"300,100,400,70", "400,120,520,80", "500,150,650,100"}, FileJobs.Rows(frm, Stresses))
        Assert.True(Dirty(frm))
    End Sub

    <Fact>
    Public Sub ImportSkipsAColumnWhoseSizeLacksY()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "size-" & Guid.NewGuid().ToString("N") & ".csv")
        Dim bytes As Text.Encoding = Text.Encoding.GetEncoding(28591)
        IO.File.WriteAllText(file, IO.File.ReadAllText(FileJobs.DataFile("sample.csv"), bytes).Replace("CSIZE,B,400,400,16,16", "CSIZE,B,400,,16,16"), bytes)
        Dim frm As Form = Main("red")
        Dim said As List(Of String) = FileJobs.Imported(frm, file)
        Assert.Contains("2/3(全柱脚情報)の情報を変換しました。", said.Last())
        Assert.Equal(2, FileJobs.ColumnList(frm).Count)
    End Sub

    <Theory, InlineData("red"), InlineData("blue")>
    Public Sub ImportStressesOnlyReplacesTheStresses(program As String)
        Dim frm As Form = Main(program)
        FileJobs.Imported(frm)
        Dim list As List(Of String) = FileJobs.ColumnList(frm)
        Dim done As Boolean
        Assert.Empty(Dialogs.Answering(Sub() done = MainStart.Run(MainStart.Program(frm, "mdlImport"), "overwiteStressToDB", FileJobs.DataFile("stress.csv")), Dialogs.Pressing("OK")))
        Assert.True(done)
        Assert.Equal({"600,200,800,140", "800,240,1040,160", "1000,300,1300,200"}, FileJobs.Rows(frm, Stresses))
        Assert.Equal(list, FileJobs.ColumnList(frm))
    End Sub

    <Theory, InlineData("red"), InlineData("blue")>
    Public Sub SaveThenOpenGivesTheSameDocument(program As String)
        Dim frm As Form = Main(program)
        FileJobs.Imported(frm)
        ' A remark of two lines, as an import writes them (one line a reason).
        MainStart.Run(frm, "changeColumnRemarks", "柱ｻｲｽﾞが取得できません。" & vbCrLf & "鋼管記号が取得できません。")
        MainStart.Run(frm, "showDGVColumnListFromDBPillarList", -1)
        Dim saved As List(Of String) = Document(frm)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "FileJobTests-" & program & ".ncp")
        MainStart.Run(frm, "writeCalreLinData", path)
        MainStart.Start(frm)
        Assert.Empty(FileJobs.ColumnList(frm))
        Assert.Empty(Dialogs.Answering(Sub() MainStart.Run(frm, "CalreLinFileOpen", path), Dialogs.Pressing("OK")))
        Assert.Equal(saved, Document(frm))
        Assert.False(Dirty(frm))
    End Sub

    <Theory, InlineData("red"), InlineData("blue")>
    Public Sub NewAsksToSaveThenEmptiesTheDocument(program As String)
        Dim frm As Form = Main(program)
        FileJobs.Imported(frm)
        Dim said As List(Of String) = Dialogs.Answering(Sub() MainStart.Run(frm, "mnuFileNew_Click", frm, EventArgs.Empty), AddressOf No)
        Assert.Contains("への変更内容を保存しますか？", said.Single())
        Assert.Empty(FileJobs.ColumnList(frm))
        ' A new file has the default axis labels.
        Assert.Equal({"X1", "X2", "X3", "Y1", "Y2", "Y3"}, FileJobs.Rows(frm, Labels))
        Assert.Empty(FileJobs.Rows(frm, Stresses))
        Assert.False(Dirty(frm))
    End Sub

    <Theory, InlineData("red"), InlineData("blue")>
    Public Sub ExitWithUnsavedChangesAsksToSave(program As String)
        Dim frm As Form = Main(program)
        FileJobs.Imported(frm)
        ' The window stays, so that the other tests keep the program's one main window.
        Dim keep As FormClosingEventHandler = Sub(s, e) e.Cancel = True
        AddHandler frm.FormClosing, keep
        Dim said As List(Of String)
        Try
            said = Dialogs.Answering(Sub() MainStart.Run(frm, "tsbExit_Click", frm, EventArgs.Empty), AddressOf No)
        Finally
            RemoveHandler frm.FormClosing, keep
        End Try
        Assert.Contains("[無題.ncp]への変更内容を保存しますか？", said.Single())
    End Sub

    <Theory, InlineData("red"), InlineData("blue")>
    Public Sub ImportOfAnExportInOtherUnitsIsRefused(program As String)
        Dim frm As Form = Main(program)
        Dim said As List(Of String) = FileJobs.Imported(frm, "unit2.csv")
        Assert.Equal(2, said.Count)
        Assert.Contains("SI単位系でエクスポートして下さい。", said(1))
        Assert.Empty(FileJobs.ColumnList(frm))
        Assert.Empty(FileJobs.Rows(frm, "SELECT * FROM Tm_CommonInfo"))
        Assert.Empty(FileJobs.Rows(frm, Labels))
        Assert.Empty(FileJobs.Rows(frm, Stresses))
        Assert.False(Dirty(frm))
    End Sub
End Class
