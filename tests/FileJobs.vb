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
End Module
