''' <summary>
''' Splash form that closes itself when the user clicks its own surface.
''' </summary>
Public Class frmSplashScreen
    Private Sub frmSplashScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Me.Close()
    End Sub


End Class
