Imports System.IO

Imports FarPoint.Win.Spread

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region " Tab - General "

    Private Sub chkRationGrid_ShowCostPerHead_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkRationGrid_ShowCostPerHead.CheckedChanged
        If Setting_Up = False Then Edit_Setting("ShowRationCostPerHead", chkRationGrid_ShowCostPerHead.Checked)
    End Sub

    Private Sub chkShowUnfedFeedsOnReports_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShowUnfedFeedsOnReports.CheckedChanged
        If Setting_Up = False Then Edit_Setting("Show_Unfed_Recipe_Feeds_On_Reports", chkShowUnfedFeedsOnReports.Checked)
    End Sub

    Private Sub chkShow_CR_Grid_Lines_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShow_CR_Grid_Lines.CheckedChanged
        If Setting_Up = False Then Edit_Setting("Show_Custom_Report_Grid_Lines", chkShow_CR_Grid_Lines.Checked)
    End Sub

    Private Sub chkShow_Feed_Price_Column_On_Custom_Report_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShow_Feed_Price_Column_On_Custom_Report.CheckedChanged
        If Setting_Up = False Then Edit_Setting("Show_Feed_Price_Column_On_Custom_Report", chkShow_Feed_Price_Column_On_Custom_Report.Checked)
    End Sub

    Private Sub btnEditDisclaimer_Click(sender As System.Object, e As System.EventArgs) Handles btnEditDisclaimer.Click

        ' The button caption is the mode flag. Comparing it to the localized string means any
        ' other caption set on this button sends a click to the save branch.
        If btnEditDisclaimer.Text = RM.GetString("Edit Disclaimer") Then
            'The user is changing the disclaimer to edit mode.
            txtDisclaimer.Enabled = True
            btnEditDisclaimer.Text = RM.GetString("Save Changes")
        Else
            'The user is wanting to save the text of the message.
            If txtDisclaimer.Text.Contains("'") Then
                ' Rejected text leaves the box enabled and the caption at Save Changes, so the
                ' user can correct the text and click again.
                MsgBox(RM.GetString("Your disclaimer text cannot contain any apostrophes (').") & "  " & RM.GetString("Please remove them and try again."), _
                       MsgBoxStyle.Information, _
                           RM.GetString("Invalid Text in Disclaimer"))
            Else
                'The text of the disclaimer has passed the apostrophe test.
                'The text needs to be written into the INI file and re-loaded.
                My.Settings.Disclaimer = txtDisclaimer.Text
                ' The text goes both to My.Settings and through Edit_Setting, so both stores hold
                ' the same disclaimer.
                Edit_Setting("Disclaimer", txtDisclaimer.Text)
                txtDisclaimer.Enabled = False
                btnEditDisclaimer.Text = RM.GetString("Edit Disclaimer")
            End If
        End If

    End Sub

    ''' <summary>
    ''' The default text joins nine resource strings with single spaces. For example, "A", "B" and
    ''' so on through "I" give "A B C D E F G H I".
    ''' </summary>
    Private Sub btnUseDefaultDisclaimer_Click(sender As System.Object, e As System.EventArgs) Handles btnUseDefaultDisclaimer.Click

        'The user wishes to revert back to the default disclaimer.
        txtDisclaimer.Text = RM.GetString("Disclaimer_Text_1") & " " & _
            RM.GetString("Disclaimer_Text_2") & " " & _
            RM.GetString("Disclaimer_Text_3") & " " & _
            RM.GetString("Disclaimer_Text_4") & " " & _
            RM.GetString("Disclaimer_Text_5") & " " & _
            RM.GetString("Disclaimer_Text_6") & " " & _
            RM.GetString("Disclaimer_Text_7") & " " & _
            RM.GetString("Disclaimer_Text_8") & " " & _
            RM.GetString("Disclaimer_Text_9")

        'The text needs to be written into the INI file and re-loaded.
        My.Settings.Disclaimer = txtDisclaimer.Text
        Edit_Setting("Disclaimer", txtDisclaimer.Text)
        txtDisclaimer.Enabled = False

    End Sub

    Private Sub chkUseDisclaimer_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkUseDisclaimer.CheckedChanged
        If Setting_Up = False Then Edit_Setting("UseDisclaimer", chkUseDisclaimer.Checked)
    End Sub

    ''' <summary>
    ''' This works like the main disclaimer, with the same caption-driven toggle, but uses the
    ''' MixesDisclaimer keys.
    ''' </summary>
    Private Sub btnEditMixesDisclaimer_Click(sender As System.Object, e As System.EventArgs) Handles btnEditMixesDisclaimer.Click

        If btnEditMixesDisclaimer.Text = RM.GetString("Edit Disclaimer") Then
            'The user is changing the mixes disclaimer to edit mode.
            txtMixesDisclaimer.Enabled = True
            btnEditMixesDisclaimer.Text = RM.GetString("Save Changes")
        Else
            'The user is wanting to save the text of the message.
            If txtMixesDisclaimer.Text.Contains("'") Then
                MsgBox(RM.GetString("Your disclaimer text cannot contain any apostrophes (').") & "  " & RM.GetString("Please remove them and try again."), _
                       MsgBoxStyle.Information, _
                           RM.GetString("Invalid Text in Disclaimer"))
            Else
                'The text of the mixes disclaimer has passed the apostrophe test.
                'The text needs to be written into the INI file and re-loaded.
                My.Settings.MixesDisclaimer = txtMixesDisclaimer.Text
                Edit_Setting("MixesDisclaimer", txtMixesDisclaimer.Text)
                txtMixesDisclaimer.Enabled = False
                btnEditMixesDisclaimer.Text = RM.GetString("Edit Disclaimer")
            End If
        End If

    End Sub

    ''' <summary>
    ''' The nine MixesDisclaimer resource strings are joined with single spaces, the same way as the
    ''' main default disclaimer.
    ''' </summary>
    Private Sub btnUseDefaultMixesDisclaimer_Click(sender As System.Object, e As System.EventArgs) Handles btnUseDefaultMixesDisclaimer.Click

        'The user wishes to revert back to the default disclaimer.
        txtMixesDisclaimer.Text = RM.GetString("MixesDisclaimer_Text_1") & " " & _
            RM.GetString("MixesDisclaimer_Text_2") & " " & _
            RM.GetString("MixesDisclaimer_Text_3") & " " & _
            RM.GetString("MixesDisclaimer_Text_4") & " " & _
            RM.GetString("MixesDisclaimer_Text_5") & " " & _
            RM.GetString("MixesDisclaimer_Text_6") & " " & _
            RM.GetString("MixesDisclaimer_Text_7") & " " & _
            RM.GetString("MixesDisclaimer_Text_8") & " " & _
            RM.GetString("MixesDisclaimer_Text_9")

        'The text needs to be written into the INI file and re-loaded.
        My.Settings.MixesDisclaimer = txtMixesDisclaimer.Text
        Edit_Setting("MixesDisclaimer", txtMixesDisclaimer.Text)
        txtMixesDisclaimer.Enabled = False

    End Sub

    Private Sub chkUseMixesDisclaimer_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkUseMixesDisclaimer.CheckedChanged
        If Setting_Up = False Then Edit_Setting("UseMixesDisclaimer", chkUseMixesDisclaimer.Checked)
    End Sub

#End Region  'Tab General

#Region " Tab - Reports "

    Private Sub cboFeedingSheet_AltColumnShading_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboFeedingSheet_AltColumnShading.SelectedIndexChanged
        ' The SelectedIndex is stored, not the text, so reordering the combo items changes what an
        ' already stored value means.
        If Setting_Up = False Then Edit_Setting("Feeding Sheet Report - Alternate Column Shading", cboFeedingSheet_AltColumnShading.SelectedIndex)
    End Sub

    Private Sub txtCustomReportTags_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCustomReportTags.TextChanged
        ' The tags are saved on every keystroke, not only when the box loses focus.
        If Setting_Up = False Then Edit_Setting("CustomReportTags", txtCustomReportTags.Text)
    End Sub

#Region " Signature "

    Private Sub btnDownload_JALNENEX_Reports_Click(sender As System.Object, e As System.EventArgs) Handles btnDownload_JALNENEX_Reports.Click
        Download_JALNENEX_Custom_Reports(True)
    End Sub

    ''' <summary>
    ''' The user picks a JPEG signature. The image is shown at once, and its folder and file name
    ''' are saved as two separate settings.
    ''' </summary>
    Private Sub btnSelectSignature_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectSignature.Click
        Dim Path As String = ""

        '---------------------------------------------------------------------------------------
        'FIRST, derive the initial pathway to the folder containing the signature.
        '---------------------------------------------------------------------------------------
        Dim InitialPathway As String

        ' An empty stored path means no signature has been chosen yet, so the dialog opens in the
        ' Misc folder instead.
        If My.Settings.Signature_Path <> "" Then
            'The Path to an already defined signature exists.
            'This is the initial pathway we wish to use.
            InitialPathway = My.Settings.Signature_Path
        Else
            'There isn't a signature path (file) in place yet.
            'We want to instead just start the file dialog in the
            'default User's Misc folder.
            InitialPathway = Misc_Folder_Path
        End If

        '---------------------------------------------------------------------------------------
        'SECOND, set open file dialog settings
        '---------------------------------------------------------------------------------------
        OpenFileDialog.InitialDirectory = InitialPathway
        OpenFileDialog.Title = RM.GetString("Select Your Signature File")
        OpenFileDialog.FileName = ""
        ' Only .jpg is offered, so a .jpeg file can be reached only by typing its name.
        OpenFileDialog.Filter = RM.GetString("JPEG Files") & " (*.jpg)|*.jpg"
        OpenFileDialog.FilterIndex = 1

        '---------------------------------------------------------------------------------------
        'THIRD, show the dialog and store the user selected file info.
        '---------------------------------------------------------------------------------------
        If OpenFileDialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            ' Any dialog result other than Cancel is taken as a file selection.
            Path = OpenFileDialog.FileName
            ' Image.FromFile keeps the file open for as long as the image lives, and a file that
            ' is not a valid image throws here before any setting is changed.
            Dim Old_Signature As Image = Signature
            Signature = Image.FromFile(Path)
            picSignature.BackgroundImage = Signature
            If Old_Signature IsNot Nothing Then Old_Signature.Dispose()
            ' Only the folder is kept in Signature_Path, so the next dialog opens in that same
            ' folder.
            My.Settings.Signature_Path = IO.Path.GetDirectoryName(Path)
            My.Settings.Signature_FileName = IO.Path.GetFileName(Path)
            My.Settings.Save()
        End If

    End Sub

    Private Sub btnRemoveSignature_Click(sender As System.Object, e As System.EventArgs) Handles btnRemoveSignature.Click
        ' AndAlso means the prompt appears only when a signature is loaded. DefaultButton2 makes
        ' Cancel the default, so pressing Enter keeps the signature.
        If IsNothing(Signature) = False AndAlso _
            MsgBox(RM.GetString("Do you wish to remove this signature?"), MsgBoxStyle.OkCancel Or _
                   MsgBoxStyle.Question Or _
                   MsgBoxStyle.DefaultButton2, _
                       RM.GetString("Remove Signature?")) <> MsgBoxResult.Cancel Then

            Dim Old_Signature As Image = Signature
            Signature = Nothing
            My.Settings.Signature_Path = ""
            My.Settings.Signature_FileName = ""
            picSignature.BackgroundImage = My.Resources.None
            Old_Signature.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Both SelectedIndexChanged and TextChanged write the block, so a picked entry and typed text
    ''' are each saved through .Text.
    ''' </summary>
    Private Sub cboSignatureBlock_1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSignatureBlock_1.SelectedIndexChanged
        If Setting_Up = False Then Edit_Setting("SignatureBlock_1", cboSignatureBlock_1.Text)
    End Sub

    ''' <summary>
    ''' Typed text is saved on every keystroke.
    ''' </summary>
    Private Sub cboSignatureBlock_1_TextChanged(sender As System.Object, e As System.EventArgs) Handles cboSignatureBlock_1.TextChanged
        If Setting_Up = False Then Edit_Setting("SignatureBlock_1", cboSignatureBlock_1.Text)
    End Sub

    Private Sub cboSignatureBlock_2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSignatureBlock_2.SelectedIndexChanged
        If Setting_Up = False Then Edit_Setting("SignatureBlock_2", cboSignatureBlock_2.Text)
    End Sub

    Private Sub cboSignatureBlock_2_TextChanged(sender As System.Object, e As System.EventArgs) Handles cboSignatureBlock_2.TextChanged
        If Setting_Up = False Then Edit_Setting("SignatureBlock_2", cboSignatureBlock_2.Text)
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the item's checked state changes, so GetItemChecked still returns
    ''' the old state and Not of it gives the state being set.
    ''' </summary>
    Private Sub clbSignature_Reports_ItemCheck(sender As System.Object, _
                                               e As System.EventArgs) Handles clbSignature_Reports.ItemCheck

        If Setting_Up = False Then

            ' The case numbers follow the item order in clbSignature_Reports; inserting or moving
            ' an item shifts which setting every later case writes.
            Select Case clbSignature_Reports.SelectedIndex
                Case 0
                    My.Settings.Signature_OPS = Not clbSignature_Reports.GetItemChecked(0)
                Case 1
                    My.Settings.Signature_DietSummary = Not clbSignature_Reports.GetItemChecked(1)
                Case 2
                    My.Settings.Signature_QuickCostsSummary = Not clbSignature_Reports.GetItemChecked(2)
                Case 3
                    My.Settings.Signature_RationOutputs = Not clbSignature_Reports.GetItemChecked(3)
                Case 4
                    My.Settings.Signature_CNCPS_Eval = Not clbSignature_Reports.GetItemChecked(4)
                Case 5
                    My.Settings.Signature_MinVit = Not clbSignature_Reports.GetItemChecked(5)
                Case 6
                    My.Settings.Signature_Version_1_Summary = Not clbSignature_Reports.GetItemChecked(6)
                Case 7
                    My.Settings.Signature_Recipe_Notes = Not clbSignature_Reports.GetItemChecked(7)
                Case 8
                    My.Settings.Signature_CustomReports = Not clbSignature_Reports.GetItemChecked(8)
                Case 9
                    My.Settings.Signature_AminoAcids = Not clbSignature_Reports.GetItemChecked(9)
                Case 10
                    My.Settings.Signature_FattyAcids = Not clbSignature_Reports.GetItemChecked(10)
                Case 11
                    My.Settings.Signature_Additives = Not clbSignature_Reports.GetItemChecked(11)
                Case 12
                    My.Settings.Signature_Met_E_P = Not clbSignature_Reports.GetItemChecked(12)
                Case 13
                    My.Settings.Signature_MassBalance = Not clbSignature_Reports.GetItemChecked(13)
                Case 14
                    My.Settings.Signature_SimpleRecipe = Not clbSignature_Reports.GetItemChecked(14)
                Case 15
                    My.Settings.Signature_Advanced_Rumen_Values = Not clbSignature_Reports.GetItemChecked(15)
                Case 16
                    My.Settings.Signature_Composite_Analysis_Report = _
                        Not clbSignature_Reports.GetItemChecked(16)
                Case 17
                    ' Item 17 maps to Signature_Feed_ME_MP only when Is_JALNENEX_User_ID is True;
                    ' otherwise the same index writes Signature_New_Reports.
                    If Is_JALNENEX_User_ID() Then
                        My.Settings.Signature_Feed_ME_MP = _
                            Not clbSignature_Reports.GetItemChecked(17)
                    Else
                        My.Settings.Signature_New_Reports = _
                            Not clbSignature_Reports.GetItemChecked(17)
                    End If
                ' Signature_New_Reports is written from index 18 here, one place later than for
                ' users who are not a JALNENEX ID.
                Case 18
                    My.Settings.Signature_New_Reports = _
                        Not clbSignature_Reports.GetItemChecked(18)
            End Select

            ' Each single check is saved at once, so closing the form without saving cannot lose
            ' it.
            My.Settings.Save()
        End If

    End Sub

#End Region  'Signature

#End Region  'Tab Reports

#Region " Tab - Reconciling "

#Region " Feed Prices "

    Private Sub btnSet_FPs_Reconcile_Info_Click(sender As System.Object, e As System.EventArgs) Handles btnSet_FPs_Reconcile_Info.Click
        ' The dialog is modal. The steps after it run whenever it closes, whether or not anything
        ' was saved in it.
        Dim frmFTP As New frmSet_FTP_Server_Info("Feed Pricing")
        frmFTP.ShowDialog()

        'The user may or may not have done something here.
        'They may have activated a pricing file.  Check for such file.
        Check_For_Pricing_File_Updates(True)
        ' The update check runs before the load, so the load sees whatever the check has left in
        ' place.
        Load_Feed_Prices_File()

        'Set Up all labels again and show user appropriate button enablement.
        SetUp_Reconciling_Tab()

        'IF main form is enabled for user to do things, show Reconcile menu button as enabled.
        If mod_Main.MainForm.mnuBtnTools.Enabled = True Then _
            mod_Main.MainForm.mnuBtnReconcileFarmFeedPrices.Visible = True

    End Sub

    Private Sub btnClear_FPs_Reconcile_Info_Click(sender As System.Object, e As System.EventArgs) Handles btnClear_FPs_Reconcile_Info.Click

        If MsgBox(RM.GetString("This action will clear your FTP and File information for feed price reconciling.") _
                  & vbNewLine & vbNewLine & _
                  RM.GetString("Do you wish to continue?"), _
                  MsgBoxStyle.OkCancel Or _
                  MsgBoxStyle.Critical Or _
                  MsgBoxStyle.Question Or _
                  MsgBoxStyle.DefaultButton2, _
                      RM.GetString("Confirm Clearing Data")) <> MsgBoxResult.Cancel Then

            ' The connection and file fields are cleared together, so no partial FTP set-up is
            ' left behind.
            My.Settings.FPs_Server_Address = ""
            My.Settings.FPs_Directory = ""
            My.Settings.FPs_User_Name = ""
            My.Settings.FPs_Password = ""
            My.Settings.FPs_File_Name = ""
            ' The last-checked date goes back to the same fixed early value as the feedbank clear
            ' below.
            My.Settings.FPs_Last_Date_Checked = #1/1/1900#
            My.Settings.Save()

            ' This runs after Save, so the tab is rebuilt from the cleared values.
            SetUp_Reconciling_Tab()

            'Get rid of any instance of a loaded Company Feed Prices object.
            Company_Feed_Prices = Nothing

            'If no Feed Prices FTP/Pricing is set up, remove the menubar button if present.
            If mod_Main.MainForm.mnuBtnTools.Enabled = True Then _
                mod_Main.MainForm.mnuBtnReconcileFarmFeedPrices.Visible = False

        End If
    End Sub

    Private Sub cboFPs_Reconcile_Type_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboFPs_Reconcile_Type.SelectedIndexChanged
        ' Each index maps to a fixed reconcile-type string, so the combo items must stay in this
        ' order. An index of -1 (no selection) writes nothing.
        Select Case cboFPs_Reconcile_Type.SelectedIndex
            Case 0
                'Reconcile of feed prices is invisible to user.
                My.Settings.FPs_Reconcile_Type = "INVISIBLE"
                My.Settings.Save()
            Case 1
                'Reconcile of feed prices is quick and simple to the user.
                My.Settings.FPs_Reconcile_Type = "INFORM"
                My.Settings.Save()
            Case 2
                'Reconcile of feed prices requires a simple message response from the user.
                My.Settings.FPs_Reconcile_Type = "CONFIRM_SIMPLE"
                My.Settings.Save()
            Case 3
                'Reconcile of feed prices requires a user to use an interactive screen to consider
                'changes to the existing feeds.
                My.Settings.FPs_Reconcile_Type = "CONFIRM_DETAIL"
                My.Settings.Save()
        End Select
    End Sub

    Private Sub btnFPs_Test_Reconcile_Click(sender As System.Object, e As System.EventArgs) Handles btnFPs_Test_Reconcile.Click

        'Create a msgbox string variable to pass final outcome of connection test.
        Dim FTP_TestStatus As String = ""
        Dim MsgBox_String As String = ""

        'Take the user entered data and evaluate the information for the FTP Site and pricing file.
        With My.Settings
            ' The test uses the saved settings, not any values still being typed elsewhere.
            FTP_TestStatus = Test_FPs_FTP_Connection(.FPs_Server_Address, _
                                                     .FPs_Directory, _
                                                     .FPs_User_Name, _
                                                     .FPs_Password, _
                                                     .FPs_File_Name)
        End With

        'Set the message to be shown based on the FTP site and pricing file check.
        Select Case FTP_TestStatus
            ' Test_FPs_FTP_Connection returns "OK", "FILE NOT PRESENT", or error text, which the
            ' Case Else branch shows as it stands.
            Case "OK"
                MsgBox_String = RM.GetString("Your FTP connection is good and the pricing file is present.")
            Case "FILE NOT PRESENT"
                MsgBox_String = RM.GetString("Your FTP connection is good but the pricing file is not present.")
            Case Else
                MsgBox_String = RM.GetString("The following error occurred trying to access the FTP site:") & _
                    vbNewLine & vbNewLine & FTP_TestStatus
        End Select

        MsgBox(MsgBox_String, MsgBoxStyle.Information, RM.GetString("FTP Connection Test"))

        'If a test of FTP connection and the presence of the price file were present,
        'process the check for updates.
        If FTP_TestStatus = "OK" Then
            ' The prices are refreshed only after a full pass, meaning the connection works and
            ' the file is present.
            Call Check_For_Pricing_File_Updates(True)
            Call Load_Feed_Prices_File()
        End If

    End Sub

#End Region 'Feed Prices

#Region " Farm Feedbanks "

    Private Sub btnSet_Feedbanks_Reconcile_Info_Click(sender As System.Object, e As System.EventArgs) Handles btnSet_Feedbanks_Reconcile_Info.Click

        ' This follows the same pattern as the feed-price set-up, with the "Feedbanks" mode passed
        ' to the dialog.
        Dim frmFTP As New frmSet_FTP_Server_Info("Feedbanks")
        frmFTP.ShowDialog()

        'Check the company feedbanks for updates with the FTP server info now in place.
        Check_For_Company_Feedbank_Updates(False, False)

        'Set Up all labels again and show user appropriate button enablement.
        SetUp_Reconciling_Tab()

        'If the main form is enabled for the user, make the menubar reconcile button visible.
        If mod_Main.MainForm.mnuBtnTools.Enabled = True Then _
            mod_Main.MainForm.mnuBtnReconcileFeedbanks.Visible = True

    End Sub

    Private Sub btnClear_Feedbanks_Reconcile_Info_Click(sender As System.Object, e As System.EventArgs) Handles btnClear_Feedbanks_Reconcile_Info.Click

        If MsgBox(RM.GetString("This action will clear your FTP and File information for feedbank reconciling.") _
                  & vbNewLine & vbNewLine & _
                  RM.GetString("Do you wish to continue?"), _
                  MsgBoxStyle.OkCancel Or _
                  MsgBoxStyle.Critical Or _
                  MsgBoxStyle.Question Or _
                  MsgBoxStyle.DefaultButton2, _
                      RM.GetString("Confirm Clearing Data")) <> MsgBoxResult.Cancel Then

            My.Settings.Feedbanks_Server_Address = ""
            My.Settings.Feedbanks_Directory = ""
            My.Settings.Feedbanks_User_Name = ""
            My.Settings.Feedbanks_Password = ""
            My.Settings.Feedbanks_FTP_List = ""
            My.Settings.Feedbanks_Last_Date_Checked = #1/1/1900#
            My.Settings.Save()

            SetUp_Reconciling_Tab()

            'If no Company Feedbank FTP is set up, remove the menubar button if present.
            If mod_Main.MainForm.mnuBtnTools.Enabled = True Then _
                  mod_Main.MainForm.mnuBtnReconcileFeedbanks.Visible = False

        End If

    End Sub

    Private Sub btnFeedbanks_Test_Reconcile_Click(sender As System.Object, e As System.EventArgs) Handles btnFeedbanks_Test_Reconcile.Click

        'Create a msgbox string variable to pass final outcome of connection test.
        Dim Missing_Feedbanks As List(Of String) = Nothing
        Dim FTP_TestStatus As String = ""
        Dim MsgBox_String As String = ""

        'Create a list object of feedbank account names from the current FTP_List.
        Dim Company_Feedbank_List As New List(Of String)
        With My.Settings
            ' A blank or all-space list leaves Company_Feedbank_List empty, and the test then
            ' checks only the connection.
            If Trim(.Feedbanks_FTP_List) <> "" Then
                'Now remove the delimiters from the FTP_List string to boil into a list of
                'feedbank account name elements.
                Dim aryFeedbanks() As String = {"|||"}
                ' RemoveEmptyEntries drops empty pieces, for example "North|||South||||||" gives
                ' "North" and "South". Only Trim of the whole list is checked, so an entry made
                ' only of spaces is kept.
                Dim aryElements() As String = .Feedbanks_FTP_List.Split(aryFeedbanks, StringSplitOptions.RemoveEmptyEntries)
                Dim intLength As Integer = aryElements.Count - 1

                For i = 0 To intLength
                    Company_Feedbank_List.Add(aryElements(i))
                Next i
            End If
        End With

        'Take the user entered data and evaluate the information for the FTP Site and feedbanks.
        With My.Settings
            ' Missing_Feedbanks starts as Nothing and is read only in the "MISSING FEEDBANKS"
            ' branch, which relies on the test having filled it.
            FTP_TestStatus = Test_Feedbanks_FTP_Connection(.Feedbanks_Server_Address, _
                                                           .Feedbanks_Directory, _
                                                           .Feedbanks_User_Name, _
                                                           .Feedbanks_Password, _
                                                           Company_Feedbank_List, _
                                                           Missing_Feedbanks)
        End With

        'Set the message to be shown based on the FTP site and feedbank check.
        Select Case FTP_TestStatus
            Case "OK"
                ' With no feedbanks listed, an OK result speaks only of the connection.
                If Company_Feedbank_List.Count = 0 Then
                    MsgBox_String = RM.GetString("Your FTP connection is good.")
                ElseIf Company_Feedbank_List.Count = 1 Then
                    MsgBox_String = RM.GetString("Your FTP connection is good and the specified feedbank is present.")
                Else
                    MsgBox_String = RM.GetString("Your FTP connection is good and the specified feedbanks are present.")
                End If
            Case "MISSING FEEDBANKS"
                ' When just one feedbank is configured, the message does not name it. When one out
                ' of several is missing, that one is named.
                If Missing_Feedbanks.Count = 1 Then
                    If Company_Feedbank_List.Count = 1 Then
                        MsgBox_String = RM.GetString("Your FTP connection is good but the specified feedbank is not present.")
                    Else
                        MsgBox_String = RM.GetString("Your FTP connection is good but the following feedbank is not present:") & vbNewLine
                        MsgBox_String = MsgBox_String & vbNewLine & vbTab & Missing_Feedbanks(0)
                    End If
                Else
                    MsgBox_String = RM.GetString("Your FTP connection is good but the following feedbanks are not present:") & vbNewLine
                    For i = 0 To Missing_Feedbanks.Count - 1
                        MsgBox_String = MsgBox_String & vbNewLine & vbTab & Missing_Feedbanks(i)
                    Next i
                End If
            Case Else
                MsgBox_String = RM.GetString("The following error occurred trying to access the FTP site:") & _
                    vbNewLine & vbNewLine & FTP_TestStatus
        End Select

        MsgBox(MsgBox_String, MsgBoxStyle.Information, RM.GetString("FTP Connection Test"))

        'If a test of FTP connection and the presence of the listed feedbanks were present,
        'process the check for file date updates.
        If FTP_TestStatus = "OK" Then Call Check_For_Company_Feedbank_Updates(True, False)

    End Sub

#End Region  ' Farm Feedbanks

#Region " Forms Available for Reconciling "

    Private Sub chkFarm_Feeds_Reconciling_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFarm_Feeds_Reconciling.CheckedChanged
        ' This runs with no Setting_Up check, so it also saves when the box is set during load.
        My.Settings.Reconcile_Company_Feedbanks = chkFarm_Feeds_Reconciling.Checked
        My.Settings.Save()
        'After changing this variable we need to run SetUp_Menus_and_Toolbars on the main
        'form so that a Feedbank reconcile may show up on the menu.
        MainForm.SetUp_Menus_and_Toolbars()
    End Sub

#End Region 'Forms Available for Reconciling

#End Region 'Tab Reconciling

#Region " Tab - Predictions "

    Private Sub chkPredDMI_GrowingAnimal_Bias_Adj_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPredDMI_GrowingAnimal_Bias_Adj.CheckedChanged
        If Setting_Up = False Then Edit_Setting("PredDMI_Growing_Animals_Bias_Adjustment", chkPredDMI_GrowingAnimal_Bias_Adj.Checked)
    End Sub

    Private Sub chkAutoCompute_CHO_B3_kd_Rates_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAutoCompute_CHO_B3_kd_Rates.CheckedChanged
        If Setting_Up = False Then Edit_Setting("Auto_Compute_CHO_B3_kd_Rates", chkAutoCompute_CHO_B3_kd_Rates.Checked)
    End Sub

    ''' <summary>
    ''' Click is used, not CheckedChanged, so setting Checked from code during set-up does not save
    ''' the equation or refresh the recipes.
    ''' </summary>
    Private Sub radPredDMI_CNCPS_Click(sender As System.Object, e As System.EventArgs) Handles radPredDMI_CNCPS.Click
        If radPredDMI_CNCPS.Checked Then
            My.Settings.Pred_DMI_Equation = "CNCPS"
            My.Settings.Save()

            'When the Pred DMI equation is changed we need to use it in refreshing the OPS.
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmRecipes Then
                    Dim frmRecipe As frmRecipes = CType(frm, frmRecipes)
                    ' Every open frmRecipes is refilled with its own current TotalDMFed, so the
                    ' predicted DMI shown uses the newly chosen equation.
                    Call frmRecipe.Fill_Recipe_Grid(frmRecipe.workingC.TotalDMFed, False)
                End If
            Next

        End If
    End Sub

    Private Sub chkAlwaysUseDairyMineralReqsSupply_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlwaysUseDairyMineralReqsSupply.CheckedChanged
        If Setting_Up = False Then _
            Edit_Setting("Always_Use_Dairy_Min_Req_and_Supply", chkAlwaysUseDairyMineralReqsSupply.Checked)
    End Sub

    Private Sub radPredDMI_NRC_Click(sender As System.Object, e As System.EventArgs) Handles radPredDMI_NRC.Click
        If radPredDMI_NRC.Checked Then
            My.Settings.Pred_DMI_Equation = "NRC"
            My.Settings.Save()

            'When the Pred DMI equation is changed we need to use it in refreshing the OPS.
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmRecipes Then
                    Dim frmRecipe As frmRecipes = CType(frm, frmRecipes)
                    ' This refreshes the open recipes in the same way as the CNCPS choice above.
                    Call frmRecipe.Fill_Recipe_Grid(frmRecipe.workingC.TotalDMFed, False)
                End If
            Next
        End If
    End Sub


#End Region  'Tab Predictions

#Region " UserInfo Tab "

    Private Sub frmSettings_SizeChanged(sender As System.Object, e As System.EventArgs) Handles Me.SizeChanged
        ' Column 0 is stretched to the new width first; the rows are then trimmed to the data rows
        ' plus a fixed number of blank rows.
        AppearanceFunctions.ExtendColumn(fpUserInfo, 0, 0, False)

        'Set up fpUserInfo so that we only show rows with data in it
        'plus a fixed number of blank rows at the end.
        SetUp_UserInfo_Excess_Rows()
    End Sub

#End Region  'UserInfo

End Class
