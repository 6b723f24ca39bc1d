' Stand-in for System.Diagnostics.Process.Start: Mono 6.8's shell execute looks xdg-open up but
' never runs it, so a document or web address given by name fails with Access denied. Declared in
' source in the System.Diagnostics namespace, this class is found before System.dll's by the
' programs' own lines. Only the members the code calls: a name is handed to xdg-open (Debian
' xdg-utils) with UseShellExecute = False, and a ProcessStartInfo to the framework's Process.Start.
Namespace Global.System.Diagnostics
    Friend NotInheritable Class Process
        ' The framework's Process, which this class hides from the code.
        Private Shared ReadOnly s_miStart As Reflection.MethodInfo = GetType(ProcessStartInfo).Assembly _
            .GetType("System.Diagnostics.Process").GetMethod("Start", New Type() {GetType(ProcessStartInfo)})
        Private ReadOnly m_objProcess As Object

        Private Sub New(ByVal objProcess As Object)
            m_objProcess = objProcess
        End Sub

        Public Shared Function Start(ByVal fileName As String) As Process
            Dim si As New ProcessStartInfo("xdg-open", """" & fileName & """")
            si.UseShellExecute = False
            Return Start(si)
        End Function

        Public Shared Function Start(ByVal startInfo As ProcessStartInfo) As Process
            Dim objProcess As Object = s_miStart.Invoke(Nothing, New Object() {startInfo})
            Return If(objProcess Is Nothing, Nothing, New Process(objProcess))
        End Function
    End Class
End Namespace
