Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub frmSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If txtTestSettings.Text.Contains("MIXOPT_RUNS") Then   'Check to see if there is a "MIXOPT_RUNS" setting entered into the "Testing Settings" textbox.  If so, it is used to set the number of steps in the mix optimizer (Intended to be used for code profiling as a hidden but well documented setting!).

            Dim User_Input As String
            Dim User_Value As Integer
            Dim Value_Set As Boolean = False

            ' Repeats only while the entry is not a number within the Integer range. Any such
            ' entry ends the loop, whether it sets the value or cancels.
            Do Until Value_Set = True
                ' The current step count is offered as the default, so pressing OK keeps it.
                User_Input = InputBox("Enter number of steps for the mix optimizer (Enter negative value to cancel):", "Mix Optimizer: # Steps", My.Settings.MixOptimizer_NumSteps)
                If IsNumeric(User_Input) AndAlso Math.Round(CDbl(User_Input)) <= Integer.MaxValue AndAlso Math.Round(CDbl(User_Input)) >= Integer.MinValue Then
                    ' IsNumeric accepts decimals, and CInt rounds them to even. So "2.5" becomes 2
                    ' and "0.4" becomes 0, which counts as a cancel.
                    User_Value = CInt(User_Input)
                    ' Zero is treated like a negative entry: the stored step count is left
                    ' unchanged.
                    If User_Value > 0 Then
                        My.Settings.MixOptimizer_NumSteps = User_Value
                        MsgBox("Mix Optimizer # Steps set to: " & User_Value, MsgBoxStyle.Information, "Set Mix Optimizer: # Steps")
                        Value_Set = True
                    Else
                        MsgBox("Operation Canceled", MsgBoxStyle.Information, "Set Mix Optimizer: # Steps")
                        Value_Set = True
                    End If
                Else
                    MsgBox("Invalid entry.  Please try again.", MsgBoxStyle.Information, "Set Mix Optimizer: # Steps")
                End If
            Loop

            ' Removing the token before the text is saved below stops the prompt from appearing
            ' again on the next close.
            If txtTestSettings.Text.Contains("MIXOPT_RUNS") Then
                txtTestSettings.Text = txtTestSettings.Text.Replace("MIXOPT_RUNS", "")
            End If

        End If

        My.Settings.Test_Settings = txtTestSettings.Text
        My.Settings.Program_Settings_Screen_Location = Me.Location
        My.Settings.Program_Settings_Screen_Size = Me.Size
        My.Settings.Program_Settings_Screen_Window_State = Me.WindowState

        ' Must follow the assignments above, or the new values would stay in memory only.
        My.Settings.Save()

        'Record some program settings parameters!
        Set_Misc_Cattle_Settings()

        'Record settings in "JALNENEX Background Updating.exe config" file as well so that "JALNENEX Background Updating.exe" can read the values directly.
        Save_Background_App_Info()

    End Sub

    Private Sub frmSettings_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Clears the shared reference so this closed form is not reused.
        Program_Settings_Screen = Nothing

    End Sub

    Private Sub frmSettings_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Done on Shown so the grid already has its on-screen size.
        AppearanceFunctions.ExtendColumn(fpUserInfo, 0, 0, False)
        SetUp_UserInfo_Excess_Rows()
    End Sub


    Private Sub cbo_LS_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_LS_Default_RO_Template.SelectedIndexChanged

        ' Filling the combo boxes in code also raises SelectedIndexChanged. While Setting_Up is
        ' True, those events are not written back as user choices.
        If Setting_Up = False Then Edit_Setting("LS_Default_RO_Template", cbo_LS_Default_RO_Template.Text)

    End Sub

    Private Sub cbo_DS_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_DS_Default_RO_Template.SelectedIndexChanged

        If Setting_Up = False Then Edit_Setting("DS_Default_RO_Template", cbo_DS_Default_RO_Template.Text)

    End Sub

    Private Sub cbo_GS_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_GS_Default_RO_Template.SelectedIndexChanged

        If Setting_Up = False Then Edit_Setting("GS_Default_RO_Template", cbo_GS_Default_RO_Template.Text)

    End Sub

    Private Sub cbo_LG_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_LG_Default_RO_Template.SelectedIndexChanged

        If Setting_Up = False Then Edit_Setting("LG_Default_RO_Template", cbo_LG_Default_RO_Template.Text)

    End Sub

    Private Sub cbo_DG_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_DG_Default_RO_Template.SelectedIndexChanged

        If Setting_Up = False Then Edit_Setting("DG_Default_RO_Template", cbo_DG_Default_RO_Template.Text)

    End Sub

    Private Sub cbo_GG_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_GG_Default_RO_Template.SelectedIndexChanged

        If Setting_Up = False Then Edit_Setting("GG_Default_RO_Template", cbo_GG_Default_RO_Template.Text)

    End Sub


End Class
