Imports Xunit

''' <summary>The column jobs of the main window on an imported file (tests/data/sample.csv), red and blue.</summary>
Public Class ColumnJobTests
    ''' <summary>
    ''' Takes the default frmMain instance of the red program from its My.Forms, the same object
    ''' that program's own code reaches, and has FileJobs load the sample file into it before any
    ''' test touches the grid.
    ''' </summary>
    Private Shared Function Red() As BradaVio.frmMain
        Dim frm As BradaVio.frmMain = BradaVio.My.MyProject.Forms.frmMain
        FileJobs.Imported(frm)
        Return frm
    End Function

    ''' <summary>
    ''' Same preparation as Red, for the blue program's main window; only BluePillarGraphAndResult
    ''' uses it.
    ''' </summary>
    Private Shared Function Blue() As BraneLor_RC.frmMain
        Dim frm As BraneLor_RC.frmMain = BraneLor_RC.My.MyProject.Forms.frmMain
        FileJobs.Imported(frm)
        Return frm
    End Function

    ''' <summary>Runs a button's handler as its click does, answering the windows it opens.</summary>
    Private Shared Function Press(frm As Form, handler As String, answer As Action(Of Form)) As List(Of String)
        ' The handler gets the form itself as sender and empty event args. The returned list is
        ' what the tests read as said: they index into it for message text and join it into
        ' assertion messages so a failure shows every window that appeared.
        Return Dialogs.Answering(Sub() MainStart.Run(frm, handler, frm, EventArgs.Empty), answer)
    End Function

    ''' <summary>Clicks a button after the answer returns, so a message box it opens is answered too.</summary>
    Private Shared Sub Later(f As Form, text As String)
        ' BeginInvoke queues the click on the form's message loop, so it runs only after the
        ' answering callback has returned; a message box that the click opens can then reach the
        ' same answer action instead of blocking inside it.
        f.BeginInvoke(Sub() Dialogs.Click(f, text))
    End Sub

    Private Shared Function Db(frm As Form, sql As String) As String
        ' Runs the query through the program's own mdlDB.execSQLScalar, on the program's
        ' connection, and turns the single value into text for comparison.
        Return CStr(MainStart.Run(MainStart.Program(frm, "mdlDB"), "execSQLScalar", sql))
    End Function

    Private Shared Function RowOf(g As DataGridView, id As Integer) As Integer
        ' Rows are found by the ID in column 0, not by position, because sorting reorders them;
        ' First throws if no row has that ID.
        Return g.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = id).Index
    End Function

    ''' <summary>Clicks a row of the column list (a cell of column 1), as the user does.</summary>
    Private Shared Sub SelectColumn(frm As Form, id As Integer)
        Dim g As DataGridView = MainStart.Member(frm, "dgvColumnList")
        Dim row As Integer = RowOf(g, id)
        ' The current cell is moved before the handler runs, so the handler sees the same current
        ' row that a real click would leave.
        g.CurrentCell = g(1, row)
        MainStart.Run(frm, "dgvColumnList_CellClick", g, New DataGridViewCellEventArgs(1, row))
    End Sub

    ''' <summary>Double-clicks a cell of a grid (mouse down, then double click) through the form's handlers.</summary>
    Private Shared Sub DoubleClickCell(frm As Form, grid As String, col As Integer, row As Integer)
        Dim g As DataGridView = MainStart.Member(frm, grid)
        ' Both handlers are raised in the order a real double click fires them: first a
        ' left-button mouse down with a click count of 1, then the double click.
        MainStart.Run(frm, grid & "_CellMouseDown", g, New DataGridViewCellMouseEventArgs(col, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        MainStart.Run(frm, grid & "_CellDoubleClick", g, New DataGridViewCellEventArgs(col, row))
    End Sub

    ''' <summary>Types a value into a stress cell of the NC base graph list and leaves it.</summary>
    Private Shared Sub EditStress(frm As Form, col As Integer, row As Integer, value As String)
        Dim g As DataGridView = MainStart.Member(frm, "dgvCalreLinGraphList")
        g.CurrentCell = g(col, row)
        ' Setting the value directly does not validate the cell, so CellValidated is raised by
        ' hand below; that handler is what recalculates the row.
        g(col, row).Value = value
        MainStart.Run(frm, "dgvCalreLinGraphList_CellValidated", g, New DataGridViewCellEventArgs(col, row))
    End Sub

    ''' <summary>Fills the column info dialog as a user would (bars, hoops, Dc) and presses OK.</summary>
    Private Shared Sub FillPillar(f As Form)
        ' The bar radius is always set to the first entry. Of the combo boxes in the loop, only
        ' empty ones get their last item, so values already loaded from the column stay.
        DirectCast(MainStart.Member(f, "cmbReinforcementRadius"), ComboBox).SelectedIndex = 0
        For Each n As String In {"cmbReinforcementMaterial", "cmbHoopMaterial", "cmbFootingbeamRadius", "cmbReinforcementNumberX", "cmbHoopNumberX"}
            Dim c As ComboBox = MainStart.Member(f, n)
            If c.Text = "" AndAlso c.Items.Count > 0 Then c.SelectedIndex = c.Items.Count - 1
        Next
        Dim hoop As ComboBox = MainStart.Member(f, "cmbHoopRadius")
        ' Hoop radius and hook location are always forced to their last item. The size of 700 is
        ' what ColumnInfoAndBaseBeamAreStored later reads back from RCPillarSize.
        hoop.SelectedIndex = hoop.Items.Count - 1
        DirectCast(MainStart.Member(f, "txtPillarSize"), TextBox).Text = "700"
        Dim hook As ComboBox = MainStart.Member(f, "cmbHookLoc")
        hook.SelectedIndex = hook.Items.Count - 1
        DirectCast(MainStart.Member(f, "txtHoopPitch"), TextBox).Text = "100"
        ' OK is queued, not clicked here, so a validation message it raises comes back to the
        ' answer action instead of stalling this callback.
        Later(f, "OK")
    End Sub

    ''' <summary>Answers the column info dialog with FillPillar; a message it gives is answered and the dialog cancelled.</summary>
    Private Shared Function PillarAnswer() As Action(Of Form)
        ' The captured variable makes the first window seen the column dialog and every later one
        ' a message box. Each call to PillarAnswer starts with a fresh variable, so one returned
        ' action serves exactly one Press.
        Dim dialog As Form = Nothing
        Return Sub(f)
                   If dialog Is Nothing Then
                       dialog = f
                       FillPillar(f)
                   Else
                       Dialogs.Pressing("OK")(f)
                       ' After the message is dismissed the dialog is still open, so it is
                       ' cancelled through the queue to let Press return.
                       Later(dialog, "キャンセル")
                   End If
               End Sub
    End Function

    <Fact>
    Public Sub ColumnListSelectionLoadsTheColumn()
        Dim frm = Red()
        SelectColumn(frm, 2)
        ' Selecting the row with ID 2 sets the global management ID and loads that column's base
        ' model and stresses, shown with two decimals.
        Assert.Equal(2, BradaVio.gDefine.m_nManagementID)
        Assert.Equal("PK-400-8B-30", frm.txtCalreLinModel.Text)
        Assert.Equal("400.00", frm.dgvCalreLinGraphList(3, 3).Value)
    End Sub

    <Fact>
    Public Sub RemarksAndGroupAreStored()
        Dim frm = Red()
        SelectColumn(frm, 2)
        Dim row As Integer = RowOf(frm.dgvColumnList, 2)
        ' A double click on column 13 starts editing the remark; pressing Enter in the text box
        ' writes it to Tm_PillarList.
        DoubleClickCell(frm, "dgvColumnList", 13, row)
        frm.txtColumnInfo.Text = "要確認"
        MainStart.Run(frm, "txtColumnInfo_KeyDown", frm.txtColumnInfo, New KeyEventArgs(Keys.Enter))
        Assert.Equal("要確認", Db(frm, "SELECT Remarks FROM Tm_PillarList WHERE ManagementID = 2"))
        DoubleClickCell(frm, "dgvColumnList", 12, row)
        ' A double click on column 12 must put the form into group editing, otherwise the Enter
        ' below would not store the group.
        Assert.True(MainStart.Member(frm, "g_bCmbColumnEditing"))
        frm.cmbColumnGroup.Text = "G1"
        MainStart.Run(frm, "cmbColumnGroup_KeyDown", frm.cmbColumnGroup, New KeyEventArgs(Keys.Enter))
        Assert.Equal("G1", Db(frm, "SELECT ColumnGroup FROM Tm_PillarList WHERE ManagementID = 2"))
        Assert.Equal("G1", frm.dgvColumnList(12, row).Value)
    End Sub

    <Fact>
    Public Sub SortingKeepsTheSelectionWorking()
        Dim frm = Red()
        SelectColumn(frm, 2)
        ' Sorting column 5 in descending order puts C3 at the top. The selection that follows
        ' still loads the model of ID 3, which shows that the handlers look rows up by ID and not
        ' by index.
        frm.dgvColumnList.Sort(frm.dgvColumnList.Columns(5), System.ComponentModel.ListSortDirection.Descending)
        Assert.Equal("C3", frm.dgvColumnList(5, 0).Value)
        SelectColumn(frm, 3)
        Assert.Equal("PK-500-4A-36", frm.txtCalreLinModel.Text)
    End Sub

    <Fact>
    Public Sub ColumnBaseChoiceIsStoredAndRecalculated()
        Dim frm = Red()
        SelectColumn(frm, 2)
        Press(frm, "btnCalreLin_Click", Sub(f)
                                            ' Choosing the first anchor count turns PK-400-8B-30
                                            ' into PK-400-4A-30. The new model must reach the
                                            ' table, the grid's column 7 and the recalculated D
                                            ' value.
                                            DirectCast(MainStart.Member(f, "cmbNumAnchor"), ComboBox).SelectedIndex = 0
                                            Dialogs.Click(f, "OK")
                                        End Sub)
        Assert.Equal("PK-400-4A-30", Db(frm, "SELECT CalreLinModel FROM Tm_PillarList WHERE ManagementID = 2"))
        Assert.Equal("PK-400-4A-30", frm.dgvColumnList(7, RowOf(frm.dgvColumnList, 2)).Value)
        Assert.Equal("600.00", frm.txtDValue.Text)
    End Sub

    <Fact>
    Public Sub ColumnInfoAndBaseBeamAreStored()
        Dim frm = Red()
        Dim said = Press(frm, "btnColumn_Click", PillarAnswer())
        ' Val compares the value as a number, whatever text form the database gives back; the
        ' collected messages become the failure text.
        Assert.True(Val(Db(frm, "SELECT RCPillarSize FROM Tm_PillarList WHERE ManagementID = 1")) = 700, String.Join(vbLf, said))
        Assert.Equal("700", frm.txtPillarSize.Text)
        said = Press(frm, "btnBaseInfo_Click", Dialogs.Pressing("OK"))
        ' Confirming the base info raises the calculation entry level to 3 and fills in the
        ' footing beam count.
        Assert.Equal(3, BradaVio.gCommon.m_nCalcEntryLevel)
        Assert.True(Val(Db(frm, "SELECT FootingbeamNum FROM Tm_PillarList WHERE ManagementID = 1")) > 0, String.Join(vbLf, said))
        ' The anchor check ran: its result is in the column list and its pictures open in frmImage.
        Assert.Contains(frm.dgvColumnList(11, RowOf(frm.dgvColumnList, 1)).Value, {"OK", "NG"})
        Dim shown As Image = Nothing
        Press(frm, "picAnchor01_Click", Sub(f)
                                            shown = DirectCast(MainStart.Member(f, "picAnchor"), PictureBox).Image
                                            f.Close()
                                        End Sub)
        Assert.NotNull(shown)
        ' Assert.Same checks reference identity: the viewer must show the very image object held
        ' by picAnchor01, not a copy.
        Assert.Same(frm.picAnchor01.Image, shown)
    End Sub

    <Fact>
    Public Sub ColumnInfoStaysOpenOnAnEmptyField()
        Dim frm = Red()
        Dim dialog As Form = Nothing
        Dim stillOpen As Boolean = False
        Dim said = Press(frm, "btnColumn_Click", Sub(f)
                                                    If dialog Is Nothing Then
                                                        dialog = f
                                                        FillPillar(f)
                                                        ' Clearing the footing beam radius after FillPillar
                                                        ' makes the queued OK fail validation, so a message
                                                        ' box follows the dialog.
                                                        DirectCast(MainStart.Member(f, "cmbFootingbeamRadius"), ComboBox).Text = ""
                                                    Else
                                                        Dialogs.Pressing("OK")(f)
                                                        ' Looks once the OK click has been handled.
                                                        Dim t As New Timer With {.Interval = 300, .Enabled = True}
                                                        AddHandler t.Tick, Sub()
                                                                               t.Dispose()
                                                                               stillOpen = dialog.Visible
                                                                               Dialogs.Click(dialog, "キャンセル")
                                                                           End Sub
                                                    End If
                                                End Sub)
        Assert.True(said.Count > 1, String.Join(vbLf, said))
        ' The second collected entry is the message shown for the empty footing beam radius.
        Assert.Contains("基礎梁主筋径を入力してください。", said(1))
        Assert.True(stillOpen, "the dialog closed")
    End Sub

    <Fact>
    Public Sub CommonSettingsStoreGammaAndFc()
        Dim frm = Red()
        Press(frm, "btnEnvironment_Click", Sub(f)
                                               DirectCast(MainStart.Member(f, "txtGammaX"), TextBox).Text = "1.20"
                                               DirectCast(MainStart.Member(f, "txtGammaY"), TextBox).Text = "1.30"
                                               ' Index 2 of the Fc list is expected to show as 24.
                                               ' Gamma X must land in the global settings and gamma
                                               ' Y in the table for ID 1.
                                               DirectCast(MainStart.Member(f, "cmbFcValue"), ComboBox).SelectedIndex = 2
                                               Dialogs.Click(f, "OK")
                                           End Sub)
        Assert.Equal(1.2, BradaVio.gDefine.m_Env.dGammaCoefficientX)
        Assert.Equal("24", frm.txtFcValue.Text)
        Assert.Equal(1.3, Val(Db(frm, "SELECT GammaCoefficientY FROM Tm_PillarList WHERE ManagementID = 1")))
    End Sub

    <Fact>
    Public Sub GammaBelowOneIsRefused()
        Dim frm = Red()
        Dim before As Double = BradaVio.gDefine.m_Env.dGammaCoefficientX
        Dim env As Form = Nothing
        Dim said = Press(frm, "btnEnvironment_Click", Sub(f)
                                                          If env Is Nothing Then
                                                              env = f
                                                              ' A gamma of 0.50 is below the allowed minimum of 1.
                                                              ' OK is queued so the refusal message returns here;
                                                              ' it is answered, and the dialog is then cancelled.
                                                              DirectCast(MainStart.Member(f, "txtGammaX"), TextBox).Text = "0.50"
                                                              Later(f, "OK")
                                                          Else
                                                              Dialogs.Pressing("OK")(f)
                                                              Later(env, "キャンセル")
                                                          End If
                                                      End Sub)
        Assert.Contains("γ値は1以上を設定して下さい。", said(1))
        ' The refused value must change neither the global setting nor the stored column, both of
        ' which still match the value read before.
        Assert.Equal(before, BradaVio.gDefine.m_Env.dGammaCoefficientX)
        Assert.Equal(before, Val(Db(frm, "SELECT GammaCoefficientX FROM Tm_PillarList WHERE ManagementID = 1")))
    End Sub

    <Fact>
    Public Sub PassingAndFailingStressesGiveOkAndNg()
        Dim frm = Red()
        Dim row As Integer = RowOf(frm.dgvColumnList, 1)
        ' With the sample data, column 1 passes at first, so any NG below comes from the edited
        ' stress alone.
        Assert.Equal("OK", frm.dgvColumnList(10, row).Value)
        ' A long-term moment far above the base's limit moment fails the bending check.
        EditStress(frm, 4, 3, "900")
        Assert.Equal("NG", frm.dgvCalreLinGraphList(10, 3).Value)
        Assert.Equal("NG", frm.dgvColumnList(10, RowOf(frm.dgvColumnList, 1)).Value)
        Assert.Equal("NG", Db(frm, "SELECT NCResult FROM Tm_PillarList WHERE ManagementID = 1"))
    End Sub

    <Fact>
    Public Sub AxialForceAboveTheLimitLeavesNoShearCapacity()
        Dim frm = Red()
        ' A short-term axial force above the case limit skips the row's check, so it shows no
        ' capacity, not the one of the row before.
        EditStress(frm, 3, 6, "99999")
        Assert.Equal("-", frm.dgvCalreLinGraphList(5, 6).Value)
        Assert.Equal("0.00", frm.dgvCalreLinGraphList(7, 6).Value)
    End Sub

    <Fact>
    Public Sub FloorSlabTakesAFailedShear()
        Dim frm = Red()
        ' A short-term shear above both capacities fails; its NG opens the floor slab dialog.
        EditStress(frm, 6, 6, "500")
        Assert.Equal("NG", frm.dgvCalreLinGraphList(11, 6).Value)
        Dim said = Dialogs.Answering(Sub() DoubleClickCell(frm, "dgvCalreLinGraphList", 11, 6),
                                     Sub(f)
                                         DirectCast(MainStart.Member(f, "txtFc"), TextBox).Text = "24"
                                         DirectCast(MainStart.Member(f, "txtSb"), TextBox).Text = "150"
                                         DirectCast(MainStart.Member(f, "txtL1"), TextBox).Text = "2000"
                                         DirectCast(MainStart.Member(f, "txtL2"), TextBox).Text = "2000"
                                         Dialogs.Click(f, "OK")
                                     End Sub)
        Assert.StartsWith("床スラブの支圧耐力を活用する", said(0))
        ' The entered Fc of 24 must reach the global floor slab settings, and the cell's result
        ' must now begin with "S-".
        Assert.Equal(24.0, BradaVio.gDefine.m_typeFloorSlabInfo(1, 0).dFC)
        Assert.StartsWith("S-", frm.dgvCalreLinGraphList(11, 6).Value)
    End Sub

    <Fact>
    Public Sub GraphZoomsHomesAndTurns()
        Dim frm = Red()
        ' Reads the graph's private width field anew on each call, so each assert sees the width
        ' after the last action.
        Dim width = Function() CDbl(MainStart.Member(frm.ginCalreLin, "m_dLogWidth"))
        Dim home As Double = width()
        Press(frm, "btnCalreLinZoomIn_Click", Nothing)
        ' Zoom in divides the width by 1.5 and zoom out multiplies it by the square root of 1.5.
        ' With a home width of 1500: zoom in gives 1000, zoom out about 1224.74, and one wheel
        ' notch of 120 about 816.50. Home restores 1500; the comparisons use 6 decimal places.
        Assert.Equal(home / 1.5, width(), 6)
        Press(frm, "btnCalreLinZoomOut_Click", Nothing)
        Assert.Equal(home / Math.Sqrt(1.5), width(), 6)
        MainStart.Run(frm, "picGin_MouseWheel", frm.picCalreLinGraph, New MouseEventArgs(MouseButtons.None, 0, 10, 10, 120))
        Assert.Equal(home / Math.Sqrt(1.5) / 1.5, width(), 6)
        Press(frm, "btnCalreLinHome_Click", Nothing)
        Assert.Equal(home, width(), 6)
        ' Switching to the Y direction keeps the model PK-400-4A-30. Clearing the graph and then
        ' raising the recalculation button's OnClick must draw it again, leaving a positive end
        ' value.
        frm.rdoDirectY.Checked = True
        Assert.Equal("PK-400-4A-30", frm.txtCalreLinModel.Text)
        frm.subGraphClear(frm.ginCalreLin, frm.picCalreLinGraph)
        MainStart.Run(frm.btnCalreLinRecalc, "OnClick", EventArgs.Empty)
        Assert.True(CLng(MainStart.Member(frm.ginCalreLin, "m_dend")) > 0)
        Dim listing As String = ""
        Press(frm, "btnDump_Click", Sub(f)
                                        listing = DirectCast(MainStart.Member(f, "txtDump"), TextBox).Text
                                        Dialogs.Click(f, "閉じる")
                                    End Sub)
        ' The dump window's listing must begin with its end label followed by the same end value
        ' the graph holds.
        Assert.StartsWith("データの終わり:" & CLng(MainStart.Member(frm.ginCalreLin, "m_dend")), listing)
    End Sub

    <Fact>
    Public Sub BluePillarGraphAndResult()
        Dim frm = Blue()
        Dim said = Press(frm, "btnColumn_Click", PillarAnswer())
        ' On the blue program, the column dialog alone raises the entry level to 3 and draws the
        ' pillar graph.
        Assert.Equal(3, BraneLor_RC.gCommon.m_nCalcEntryLevel)
        Assert.True(CLng(MainStart.Member(frm.ginPillar, "m_dend")) > 0, String.Join(vbLf, said))
        Assert.Contains(frm.dgvColumnList(11, RowOf(frm.dgvColumnList, 1)).Value, {"OK", "NG"})
        ' The key plan's table names the load case of each maximum, e.g. 長期L(X方向).
        Assert.EndsWith("方向)", BraneLor_RC.gDefine.m_strAllStrengthKeyPlanRC(1, 4))
        Assert.EndsWith("方向)", BraneLor_RC.gDefine.m_strAllStrengthKeyPlanRC(1, 7))
        ' The pillar graph's recalculation button draws it again.
        frm.subGraphClear(frm.ginPillar, frm.picPillarGraph)
        ' Clearing resets the end value to 0, so the positive value afterwards shows the
        ' recalculation button redrew the graph. Zooming in then divides the width by 1.5, as on
        ' the red graph.
        Assert.Equal(0L, CLng(MainStart.Member(frm.ginPillar, "m_dend")))
        MainStart.Run(frm.btnPillarRecalc, "OnClick", EventArgs.Empty)
        Assert.True(CLng(MainStart.Member(frm.ginPillar, "m_dend")) > 0)
        Dim w As Double = MainStart.Member(frm.ginPillar, "m_dLogWidth")
        Press(frm, "btnPillarZoomIn_Click", Nothing)
        Assert.Equal(w / 1.5, CDbl(MainStart.Member(frm.ginPillar, "m_dLogWidth")), 6)
    End Sub
End Class
