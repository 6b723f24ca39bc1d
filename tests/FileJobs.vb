Imports System.IO

''' <summary>
''' Starts a design program's main window and imports tests/data/sample.csv into it, as the import
''' job does after its file dialog: CalreLinImport(path), its option dialog answered with OK.
''' </summary>
Friend Module FileJobs
    ''' <summary>A test data file, e.g. DataFile("sample.csv").</summary>
    Friend Function DataFile(name As String) As String
        Return Path.GetFullPath(Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "..", "tests", "data", name))
    End Function

    ''' <summary>Starts frm (red or blue default instance) and imports the file; returns what the dialogs said.</summary>
    Friend Function Imported(frm As Form, Optional name As String = "sample.csv") As List(Of String)
        MainStart.Start(frm)
        Return Dialogs.Answering(Sub() MainStart.Run(frm, "CalreLinImport", DataFile(name)), Dialogs.Pressing("OK"))
    End Function

    ''' <summary>Reads rows of the program's open database through its own getDataTable.</summary>
    Friend Function Table(frm As Form, sql As String) As DataTable
        Dim da As Object = Activator.CreateInstance(frm.GetType().Assembly.GetType("System.Data.OleDb.OleDbDataAdapter"))
        Dim args() As Object = {Nothing, da, "t", sql}
        MainStart.Program(frm, "mdlDB").GetMethod("getDataTable").Invoke(Nothing, args)
        Return args(0)
    End Function

    ''' <summary>Each row of the query as its values joined with ",", e.g. "300,100".</summary>
    Friend Function Rows(frm As Form, sql As String) As List(Of String)
        Return Table(frm, sql).Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) CStr(v & "")))).ToList()
    End Function

    ''' <summary>Each row of the column list (dgvColumnList) as its cell texts joined with "|".</summary>
    Friend Function ColumnList(frm As Form) As List(Of String)
        Dim g As DataGridView = MainStart.Member(frm, "dgvColumnList")
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value & "")))).ToList()
    End Function
End Module
