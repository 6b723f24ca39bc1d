' Splash screen form whose Load handler compares the application title to an empty string and
' changes nothing on either branch.
Public NotInheritable Partial Class SplashScreen

    Private Sub SplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'タイトルは入れてないのでLoadcomplete
        If My.Application.Info.Title <> "" Then
        End If

    End Sub


End Class
