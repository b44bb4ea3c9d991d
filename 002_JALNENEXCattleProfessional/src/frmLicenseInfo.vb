''' <summary>
''' The licence information screen. Check_License_on_Server confirms the licence held on this
''' computer with the licence server and returns the days remaining (0 without a confirmed
''' licence, see mod_Licensing). When the licence is close to its end the screen shows it and
''' offers to renew the subscription or to release the licence from this computer.
''' </summary>
Public Class frmLicenseInfo

    ''' <summary>
    ''' With Silent (as at start-up) nothing is shown whatever the answer.
    ''' </summary>
    Public Function Check_License_on_Server(ByVal Silent As Boolean) As Integer
        Dim Days As Integer = Confirm_License_With_Server()
        If Not Silent AndAlso Days <= 0 Then
            MsgBox(RM.GetString("No valid license was found for this computer.") & vbCrLf & vbCrLf & License_Server_Message, MsgBoxStyle.Information, RM.GetString("License"))
        End If
        Return Days
    End Function

    Public Sub SetUp()
        Me.Text = RM.GetString("License Information")
        btnRenew.Text = RM.GetString("Renew Subscription") & "..."
        btnRelease.Text = RM.GetString("Release License")
        btnClose.Text = RM.GetString("Close")
        If IsNothing(LicInfo) Then
            txtInfo.Text = RM.GetString("No valid license was found for this computer.")
            btnRelease.Enabled = False
            Exit Sub
        End If
        btnRelease.Enabled = True
        With LicInfo
            txtInfo.Text = RM.GetString("License") & ":  " & .License & vbCrLf &
                           RM.GetString("Email") & ":  " & .Email & vbCrLf &
                           RM.GetString("Subscription Type") & ":  " & .Subscription_Type & vbCrLf &
                           RM.GetString("License Expiration") & ":  " & New Date(.ExpYear, .ExpMonth, .ExpDay).ToShortDateString & vbCrLf &
                           RM.GetString("Days Remaining") & ":  " & .NumLicenseDaysRemaining
        End With
    End Sub

    Private Sub btnRenew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRenew.Click
        Dim Days As Integer = 0
        If Not IsNothing(LicInfo) Then Days = LicInfo.NumLicenseDaysRemaining
        Dim SubAct As New frmSubscriptionActivation(Days)
        SubAct.SetUp()
        SubAct.ShowDialog(Me)
        SetUp()
    End Sub

    Private Sub btnRelease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRelease.Click
        If MsgBox(RM.GetString("Release the license from this computer?") & "  " & RM.GetString("The program will close."), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Ok Then Exit Sub
        Dim Result As String = Release_License()
        If Result = "OK" Then
            MsgBox(RM.GetString("The license has been released from this computer."), MsgBoxStyle.Information, Me.Text)
            End
        Else
            MsgBox(RM.GetString("The license could not be released.") & vbCrLf & vbCrLf & Result, MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
