Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>The output jobs on an imported file: key plan with its Excel export, axis label list, print.</summary>
Public Class OutputJobTests

    <Fact>
    Public Sub KeyPlanExportReachesExcelWithAPictureOfThePlan()
        Dim frm As BradaVio.frmMain = BradaVio.My.MyProject.Forms.frmMain
        FileJobs.Imported(frm)
        frm.mnuViewDispKeyPlan.PerformClick()
        Dim plan As BradaVio.frmDispKeyPlan = Application.OpenForms.OfType(Of BradaVio.frmDispKeyPlan)().Single()
        Dim said As New StringWriter, console As TextWriter = System.Console.Out
        System.Console.SetOut(said)
        Try
            plan.btnToExcel.PerformClick()
        Finally
            System.Console.SetOut(console)
            plan.Close()
        End Try
        ' The Excel stand-in saves the pasted picture when the workbook is shown, and says where.
        Assert.Contains("picture saved to", said.ToString())
        Dim saved As String = Regex.Match(said.ToString(), "picture saved to (.+\.png)").Groups(1).Value
        Using picture As New Bitmap(saved)
            Dim dark As Integer = 0
            For x As Integer = 0 To picture.Width - 1
                For y As Integer = 0 To picture.Height - 1
                    If picture.GetPixel(x, y).GetBrightness() < 0.5 Then dark += 1
                Next
            Next
            Assert.True(dark > 500, "the pasted picture is blank")
        End Using
    End Sub

    <Fact>
    Public Sub EditedAxisLabelsAreStoredAndShownInTheColumnList()
        Dim frm As BraneLor_RC.frmMain = BraneLor_RC.My.MyProject.Forms.frmMain
        FileJobs.Imported(frm)
        Dialogs.Answering(Sub() frm.mnuViewKigouList.PerformClick(),
                          Sub(f)
                              Dim labels As BraneLor_RC.frmKeyLabelList = f
                              labels.DataGridView1(1, 1).Value = "X二"
                              labels.DataGridView2(1, 1).Value = "Y'2"
                              labels.btnOK.PerformClick()
                          End Sub)
        Assert.Equal("X二", BraneLor_RC.gCommon.getKeyPlanLabel("X", "2"))
        Assert.Equal("Y'2", BraneLor_RC.gCommon.getKeyPlanLabel("Y", "2"))
        For Each row As DataGridViewRow In frm.dgvColumnList.Rows
            Assert.Equal(If(CStr(row.Cells(1).Value) = "2", "X二", "X1"), row.Cells(2).Value)
            Assert.Equal(If(CStr(row.Cells(3).Value) = "2", "Y'2", "Y1"), row.Cells(4).Value)
        Next
        ' A label cleared in the grid is stored empty, and the others stay.
        Dialogs.Answering(Sub() frm.mnuViewKigouList.PerformClick(),
                          Sub(f)
                              Dim labels As BraneLor_RC.frmKeyLabelList = f
                              labels.DataGridView1(1, 1).Value = DBNull.Value
                              labels.btnOK.PerformClick()
                          End Sub)
        Assert.Equal("", BraneLor_RC.gCommon.getKeyPlanLabel("X", "2"))
        Assert.Equal("X1", BraneLor_RC.gCommon.getKeyPlanLabel("X", "1"))
    End Sub

    ''' <summary>
    ''' Needs a printer for the page set-up (.ci/run starts CUPS with its PDF printer); prints to a
    ''' file, as the print dialog's file option does, to read the pages back.
    ''' </summary>
    <Fact>
    Public Sub PrintingEveryColumnGivesOneDrawnPageEach()
        Dim frm As BradaVio.frmMain = BradaVio.My.MyProject.Forms.frmMain
        FileJobs.Imported(frm)
        Dim file As String = Path.Combine(Path.GetTempPath(), "print-" & Guid.NewGuid().ToString("N") & ".ps")
        Dim lastPage As String = Nothing
        Dialogs.Answering(Sub() frm.tsbPrint.PerformClick(),
                          Sub(f)
                              Dim print As BradaVio.frmPrint = f
                              print.rdoCalreLinGraph.Checked = True
                              print.btnPrintPageLast.PerformClick()
                              lastPage = print.txtPrintPage.Text
                              print.rdoCalreLinAll.Checked = True
                              Dim document As Drawing.Printing.PrintDocument = MainStart.Member(print, "g_PrintDocument")
                              document.PrinterSettings.PrintToFile = True
                              document.PrinterSettings.PrintFileName = file
                              print.btnPrint.PerformClick()
                              print.Close()
                          End Sub)
        ' Three columns in the file: three pages, and each has its table and graphs' lines.
        Assert.Equal("3", lastPage)
        Dim pages As String() = Regex.Split(IO.File.ReadAllText(file), "^%%Page:", RegexOptions.Multiline).Skip(1).ToArray()
        Assert.Equal(3, pages.Length)
        Assert.All(pages, Sub(page) Assert.True(Regex.Matches(page, " S$", RegexOptions.Multiline).Count > 300))
    End Sub

End Class
