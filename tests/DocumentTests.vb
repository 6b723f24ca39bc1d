Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>Manuals, documents and the web address, opened by name through xdg-open (stubs/Process.vb).</summary>
Public Class DocumentTests

    ''' <summary>Runs a form's click handler with a recording xdg-open first on PATH; returns the name it was handed.</summary>
    Private Shared Function Opened(frm As Form, handler As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Dim record As String = Path.Combine(dir, "opened")
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > ""$0.tmp"" && mv ""$0.tmp"" """ & record & """" & vbLf)
        Shell("chmod +x """ & Path.Combine(dir, "xdg-open") & """", AppWinStyle.Hide, True)
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Try
            Environment.SetEnvironmentVariable("PATH", dir & ":" & oldPath)
            frm.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {Nothing, EventArgs.Empty})
            Dim waitUntil As Date = Now.AddSeconds(10)
            Do Until File.Exists(record) OrElse Now > waitUntil
                Threading.Thread.Sleep(50)
            Loop
            Return If(File.Exists(record), File.ReadAllText(record), Nothing)
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Directory.Delete(dir, True)
        End Try
    End Function

    <Fact>
    Public Sub LauncherOpensRedManualAndItsAddress()
        Using frm As New laucher.frmlaunchMain()
            Assert.Equal("赤プログラムBraneLorマニュアル.pdf", Opened(frm, "btnManualRed_Click"))
            frm.lblURLInfomation.Text = "http://www.columnbase-maker.example/calrelin.html"
            Assert.Equal("http://www.columnbase-maker.example/calrelin.html", Opened(frm, "lblURLInfomation_Click"))
        End Using
    End Sub

    <Fact>
    Public Sub MainWindowOpensCalculationFlow()
        Assert.Equal("定着計算フロー.pdf", Opened(BradaVio.My.MyProject.Forms.frmMain, "btnShowCalcFlow_Click"))
    End Sub

End Class
