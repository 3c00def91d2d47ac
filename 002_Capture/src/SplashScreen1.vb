''' <summary>
''' Startup splash form whose load handler sets a fixed 502 by 222 size.
''' </summary>
Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Width = 502
        Me.Height = 222
    End Sub

End Class
