''' <summary>
''' The licence screen: the user's registration details and the state of the subscription
''' licence. CheckLicense asks the licence server (see mod_Licensing) and returns the days
''' remaining, 0 without a confirmed licence. OK raises UserInfoChanged when the details were
''' changed or a subscription was activated, and the caller then reads the details back.
''' </summary>
Public Class frmLicense

    Public Event UserInfoChanged As EventHandler

    ''' <summary>
    ''' Shadows hides the form's own Name property, so Name and Me.Name in this class mean the
    ''' user's name, not the control's name.
    ''' </summary>
    Public Shadows Property Name As String
    Public Property Address As String
    Public Property Address2 As String
    Public Property City As String
    Public Property State As String
    Public Property Zip As String
    Public Property Country As String
    Public Property Email As String
    Public Property Phone As String
    Public Property CompanyName As String
    Public Property CompanyPhone As String
    ''' <summary>
    ''' Set by CheckLicense and btnActivate_Click. Show_License_State treats 0 or less as no
    ''' licence.
    ''' </summary>
    Public Property DaysRemaining As Integer = 0

    ''' <summary>
    ''' Set once an activation leaves LicInfo assigned. It makes OK raise UserInfoChanged even when
    ''' no text box was edited.
    ''' </summary>
    Private License_Activated As Boolean = False

    ''' <summary>
    ''' The constructor only stores the details in the properties; the text boxes are filled when
    ''' SetUp is called.
    ''' </summary>
    Public Sub New(ByVal UserName As String, ByVal UserAddress As String, ByVal UserAddress2 As String, ByVal UserCity As String,
                   ByVal UserState As String, ByVal UserZip As String, ByVal UserCountry As String, ByVal UserEmail As String,
                   ByVal UserPhone As String, ByVal CompanyName As String, ByVal CompanyPhone As String,
                   ByVal Email_Host_Name As String, ByVal Email_Port_Number As Integer, ByVal Email_User_Name As String,
                   ByVal Email_Pwd As String, ByVal Email_From_Address As String, ByVal Email_Enable_SSL As Boolean,
                   ByVal Email_Use_Default_Credentials As Boolean)
        InitializeComponent()
        Me.Name = UserName
        Me.Address = UserAddress
        Me.Address2 = UserAddress2
        Me.City = UserCity
        Me.State = UserState
        Me.Zip = UserZip
        Me.Country = UserCountry
        Me.Email = UserEmail
        Me.Phone = UserPhone
        Me.CompanyName = CompanyName
        Me.CompanyPhone = CompanyPhone
    End Sub

    ''' <summary>
    ''' Returns the licence days remaining as the licence server confirms them; 0 when there is no
    ''' licence, it is refused or the server can't be reached. With License_Reset the licence was
    ''' just removed, so there is none to confirm. With Show_Messages a missing licence is
    ''' reported.
    ''' </summary>
    Public Function CheckLicense(ByVal Show_Messages As Boolean, ByVal License_Reset As Boolean) As Integer
        If License_Reset Then
            ' A reset clears the shared LicInfo as well, so Show_License_State will also report no
            ' licence.
            LicInfo = Nothing
            DaysRemaining = 0
        Else
            DaysRemaining = Confirm_License_With_Server()
        End If
        ' Zero and negative day counts are both treated as no licence.
        If Show_Messages AndAlso DaysRemaining <= 0 Then
            MsgBox(RM.GetString("No valid license was found for this computer.") & vbCrLf & vbCrLf & License_Server_Message, MsgBoxStyle.Information, RM.GetString("License"))
        End If
        Return DaysRemaining
    End Function

    ''' <summary>
    ''' Fills the screen from the details and the licence state.
    ''' </summary>
    Public Sub SetUp()
        Me.Text = RM.GetString("License")
        lblName.Text = RM.GetString("Name") & ":"
        lblAddress.Text = RM.GetString("Address") & ":"
        lblCity.Text = RM.GetString("City") & " / " & RM.GetString("State") & " / " & RM.GetString("Zip") & ":"
        lblCountry.Text = RM.GetString("Country") & ":"
        lblEmail.Text = RM.GetString("Email") & ":"
        lblPhone.Text = RM.GetString("Phone") & ":"
        lblCompany.Text = RM.GetString("Company") & " / " & RM.GetString("Phone") & ":"
        btnActivate.Text = RM.GetString("Activate Subscription") & "..."
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        txtName.Text = Name
        txtAddress.Text = Address
        txtAddress2.Text = Address2
        txtCity.Text = City
        txtState.Text = State
        txtZip.Text = Zip
        txtCountry.Text = Country
        txtEmail.Text = Email
        txtPhone.Text = Phone
        txtCompanyName.Text = CompanyName
        txtCompanyPhone.Text = CompanyPhone
        Show_License_State()
    End Sub

    Private Sub Show_License_State()
        ' LicInfo's fields are read only in the Else branch, after it is known to be set and the
        ' day count is positive.
        If IsNothing(LicInfo) OrElse DaysRemaining <= 0 Then
            lblLicenseState.Text = RM.GetString("No valid license was found for this computer.")
        Else
            ' ExpYear, ExpMonth and ExpDay must form a valid calendar date, or the Date
            ' constructor throws.
            lblLicenseState.Text = RM.GetString("License") & ":  " & LicInfo.License & vbCrLf &
                                   RM.GetString("License Expiration") & ":  " & New Date(LicInfo.ExpYear, LicInfo.ExpMonth, LicInfo.ExpDay).ToShortDateString &
                                   "  (" & DaysRemaining & " " & RM.GetString("days remaining") & ")"
        End If
    End Sub

    Private Sub btnActivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        ' The activation dialog is modal, so LicInfo is checked only after it closes.
        Dim SubAct As New frmSubscriptionActivation(DaysRemaining)
        SubAct.SetUp()
        SubAct.ShowDialog(Me)
        ' Any LicInfo present at this point counts as an activation, including one that was
        ' already set before the dialog opened. Its NumLicenseDaysRemaining then replaces
        ' DaysRemaining.
        If Not IsNothing(LicInfo) Then
            DaysRemaining = LicInfo.NumLicenseDaysRemaining
            License_Activated = True
        End If
        Show_License_State()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Changed must be worked out before the properties are overwritten below; afterwards every
        ' comparison would be equal. For example, if only txtCity differs, Changed is True here,
        ' but it would be False if computed after the copy.
        Dim Changed As Boolean = License_Activated OrElse
            txtName.Text <> Name OrElse txtAddress.Text <> Address OrElse txtAddress2.Text <> Address2 OrElse
            txtCity.Text <> City OrElse txtState.Text <> State OrElse txtZip.Text <> Zip OrElse txtCountry.Text <> Country OrElse
            txtEmail.Text <> Email OrElse txtPhone.Text <> Phone OrElse txtCompanyName.Text <> CompanyName OrElse txtCompanyPhone.Text <> CompanyPhone
        Name = txtName.Text
        Address = txtAddress.Text
        Address2 = txtAddress2.Text
        City = txtCity.Text
        State = txtState.Text
        Zip = txtZip.Text
        Country = txtCountry.Text
        Email = txtEmail.Text
        Phone = txtPhone.Text
        CompanyName = txtCompanyName.Text
        CompanyPhone = txtCompanyPhone.Text
        ' The event is raised before Close, so its handler can read the updated properties while
        ' the form is still open.
        If Changed Then RaiseEvent UserInfoChanged(Me, EventArgs.Empty)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel keeps the properties as they were and raises no event. Any activation already
        ' done still changes LicInfo and DaysRemaining.
        Me.Close()
    End Sub

End Class
