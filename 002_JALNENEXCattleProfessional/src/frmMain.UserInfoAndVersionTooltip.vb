' Part of the main form: sends a recipe menu button to the recipe screen, copies user and company
' details from the license form into application settings when they change, and builds the version
' label's tooltip. The settings handler stores the license day count in a shared field before
' calling the tooltip builder, so the tooltip uses the new count.
Imports Forms = System.Windows.Forms
Imports System.ComponentModel
Imports System.Text
Imports DevComponents.DotNetBar


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Days left on the license; positive, zero and negative values each give different tooltip
    ''' text.
    ''' </summary>
    Public License_Days_Remaining As Integer

    Private Sub Recipes_Screen_Click(sender As Object, e As EventArgs)
        Dim rcode As String = CStr(DirectCast(sender, DevComponents.DotNetBar.ButtonItem).Tag)

        ' A Tag of "NEW" opens a blank recipe screen; any other Tag is passed on as the recipe
        ' code.
        If rcode <> "NEW" Then
            Show_Recipes_Screen(rcode, "", "")
        Else
            Show_Recipes_Screen("", "", "")
        End If

    End Sub

    Private Sub LicForm_UserInfoChanged(sender As Object, e As EventArgs) Handles LicForm.UserInfoChanged
        With LicForm
            My.Settings.UserName = .Name
            My.Settings.UserAddress = .Address
            My.Settings.UserAddress2 = .Address2
            My.Settings.UserCity = .City
            My.Settings.UserState = .State
            My.Settings.UserZip = .Zip
            My.Settings.UserCountry = .Country
            My.Settings.UserEmail = .Email
            My.Settings.UserPhone = .Phone
            My.Settings.CompanyName = .CompanyName
            My.Settings.CompanyPhone = .CompanyPhone
            ' Set before the tooltip refresh below, which reads this field.
            License_Days_Remaining = .DaysRemaining
        End With
        My.Settings.Save()
        Set_Version_Info_Tooltip()
    End Sub

    Public Sub Set_Version_Info_Tooltip()
        ' The executable's last write time is shown as the version date.
        Dim fversion As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(Application.ExecutablePath)

        ' For example, 30 remaining days shows an expiration date 30 days after today.
        If License_Days_Remaining > 0 Then
            labelVersionNum.Tooltip = RM.GetString("Version Date") & ": " & fversion.LastWriteTime.ToShortDateString & vbCrLf &
                                                RM.GetString("License Expiration") & ": " & Now.AddDays(License_Days_Remaining).ToShortDateString

        ElseIf License_Days_Remaining = 0 Then
            labelVersionNum.Tooltip = RM.GetString("Version Date") & ": " & fversion.LastWriteTime.ToShortDateString & vbCrLf &
                                                RM.GetString("License Expiration") & ": " & Now.ToShortDateString
        Else
            ' A negative count shows the "Expired" text instead of a date.
            labelVersionNum.Tooltip = RM.GetString("Version Date") & ": " & fversion.LastWriteTime.ToShortDateString & vbCrLf &
                                                RM.GetString("License Expiration") & ": " & RM.GetString("Expired")

        End If
    End Sub

End Class
