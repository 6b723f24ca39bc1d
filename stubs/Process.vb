' Stand-in for System.Diagnostics.Process.Start: Mono 6.8's shell execute looks xdg-open up but
' never runs it, so a document or web address given by name fails with Access denied. Declared in
' source in the System.Diagnostics namespace, this class is found before System.dll's by the
' programs' own lines. Only the members the code calls: a name is handed to xdg-open (Debian
' xdg-utils) with UseShellExecute = False, and a ProcessStartInfo to the framework's Process.Start.
Namespace Global.System.Diagnostics
    Friend NotInheritable Class Process
        ' The framework's Process.Start, which this class hides from the code. A delegate, unlike
        ' MethodInfo.Invoke, hands on its exceptions unwrapped.
        Private Shared ReadOnly s_fnStart As Func(Of ProcessStartInfo, Object) = DirectCast([Delegate].CreateDelegate(
            GetType(Func(Of ProcessStartInfo, Object)), GetType(ProcessStartInfo).Assembly _
            .GetType("System.Diagnostics.Process").GetMethod("Start", New Type() {GetType(ProcessStartInfo)})), Func(Of ProcessStartInfo, Object))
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
            Dim objProcess As Object = s_fnStart(startInfo)
            Return If(objProcess Is Nothing, Nothing, New Process(objProcess))
        End Function
    End Class
End Namespace
