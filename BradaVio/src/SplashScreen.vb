' Splash form whose Load handler reads the application's assembly title when the form first loads.
Partial Public NotInheritable Class SplashScreen

    Private Sub SplashScreen_Load( _
          ByVal sender As System.Object, _
          ByVal e As System.EventArgs) _
          Handles Me.Load
        If My.Application.Info.Title <> "" Then

        End If
    End Sub

End Class
