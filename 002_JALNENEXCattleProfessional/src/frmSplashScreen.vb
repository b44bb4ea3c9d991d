''' <summary>
''' The start-up splash: logo, program name and version. Main shows it with ShowDialog, and it
''' closes itself a moment after it is first shown, so Main then carries on with the start.
''' </summary>
Public Class frmSplashScreen

    Private Sub frmSplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        picLogo.Image = JALNENEXLogo
        lblVersion.Text = RM.GetString("Version") & " " & My.Application.Info.Version.ToString
        lblStatus.Text = RM.GetString("Loading") & "..."
    End Sub

    Private Sub frmSplashScreen_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        tmrClose.Start()
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        tmrClose.Stop()
        Me.Close()
    End Sub

End Class
