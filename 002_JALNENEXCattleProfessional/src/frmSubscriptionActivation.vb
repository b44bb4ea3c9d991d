''' <summary>
''' Shown when no licence is confirmed or it has 30 days or less to run. The user enters the
''' subscription code and email to activate this computer with the licence server; the caller
''' then checks LicInfo. Without a confirmed licence, closing leaves LicInfo Nothing.
''' </summary>
Public Class frmSubscriptionActivation

    ''' <summary>
    ''' Days left on the licence, as passed in by the caller. Zero or less selects the
    ''' no-subscription message in SetUp.
    ''' </summary>
    Private Days_Remaining As Integer

    Public Sub New(ByVal Days_Remaining As Integer)
        InitializeComponent()
        Me.Days_Remaining = Days_Remaining
    End Sub

    ''' <summary>
    ''' Fills in every text on the form. The constructor doesn't call it, so the caller must call
    ''' SetUp before showing the form.
    ''' </summary>
    Public Sub SetUp()
        Me.Text = RM.GetString("Subscription Activation")
        ' With 12 days left, the message is a renewal notice containing "12". With 0 or fewer, the
        ' activation prompt and the licence server message are shown instead.
        If Days_Remaining > 0 Then
            lblMessage.Text = RM.GetString("Your JALNENEX.Cattle.Professional subscription expires in") & " " & Days_Remaining & " " & RM.GetString("days.") & "  " &
                              RM.GetString("Please enter your subscription code to renew it.")
        Else
            lblMessage.Text = RM.GetString("No active JALNENEX.Cattle.Professional subscription was found for this computer.") & "  " &
                              RM.GetString("Please enter your subscription code and email address to activate it.") & vbCrLf & vbCrLf & License_Server_Message
        End If
        lblSubscription.Text = RM.GetString("Subscription Code") & ":"
        lblEmail.Text = RM.GetString("Email") & ":"
        ' Pre-filled from the saved email, so a renewal needs only the code.
        txtEmail.Text = My.Settings.UserEmail
        lnkPortal.Text = URI_JALNENEX_Portal
        btnActivate.Text = RM.GetString("Activate")
        btnClose.Text = RM.GetString("Close")
    End Sub

    Private Sub btnActivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        ' Both fields are required after trimming, so whitespace alone counts as empty.
        If Trim(txtSubscription.Text) = "" OrElse Trim(txtEmail.Text) = "" Then
            MsgBox(RM.GetString("Please enter your subscription code and email address."), MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' The result is "OK" on success. Otherwise it is a text explaining the failure, which is
        ' shown to the user below.
        Dim Result As String = Activate_Subscription(Trim(txtSubscription.Text), Trim(txtEmail.Text))
        Me.Cursor = Cursors.Default
        If Result = "OK" Then
            ' The expiry date is built from LicInfo's year, month and day, and LicInfo is read
            ' only after an "OK" result.
            MsgBox(RM.GetString("Your subscription has been activated.") & "  " & RM.GetString("License Expiration") & ":  " &
                   New Date(LicInfo.ExpYear, LicInfo.ExpMonth, LicInfo.ExpDay).ToShortDateString, MsgBoxStyle.Information, Me.Text)
            Me.Close()
        Else
            MsgBox(RM.GetString("The subscription could not be activated.") & vbCrLf & vbCrLf & Result, MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    Private Sub lnkPortal_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPortal.LinkClicked
        Try
            ' Any failure to open the portal link is ignored without a message.
            Process.Start(URI_JALNENEX_Portal)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
