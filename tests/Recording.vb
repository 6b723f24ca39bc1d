Imports System.IO
Imports System.Reflection

''' <summary>Runs a form's click handler with a recording program at hand, as the launcher and xdg-open find one.</summary>
Friend Module Recording
    ''' <summary>
    ''' Puts an executable script named <paramref name="program"/> in a new folder, which is the working
    ''' folder (and, with <paramref name="onPath"/>, first on PATH) while <paramref name="handler"/> runs;
    ''' returns the first argument the script was started with ("" for none), or Nothing when it was not
    ''' started within 10 seconds.
    ''' </summary>
    Friend Function Run(frm As Form, handler As String, program As String, Optional onPath As Boolean = False) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Dim script As String = Path.Combine(dir, program)
        Dim record As String = Path.Combine(dir, "started")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > """ & record & ".tmp"" && mv """ & record & ".tmp"" """ & record & """" & vbLf)
        Shell("chmod +x """ & script & """", AppWinStyle.Hide, True)
        Dim oldDir As String = Environment.CurrentDirectory
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Try
            Environment.CurrentDirectory = dir
            If onPath Then Environment.SetEnvironmentVariable("PATH", dir & ":" & oldPath)
            frm.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {Nothing, EventArgs.Empty})
            Dim waitUntil As Date = Now.AddSeconds(10)
            Do Until File.Exists(record) OrElse Now > waitUntil
                Threading.Thread.Sleep(50)
            Loop
            Return If(File.Exists(record), File.ReadAllText(record), Nothing)
        Finally
            Environment.CurrentDirectory = oldDir
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Directory.Delete(dir, True)
        End Try
    End Function
End Module
