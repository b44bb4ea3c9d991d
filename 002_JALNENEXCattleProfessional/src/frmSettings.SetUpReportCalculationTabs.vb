' Fills the settings form's report, disclaimer, signature, reconciling, calculation and advanced
' tabs from stored settings, and checks edits made in the user information grid. Each tab has a
' Format_ method and a SetUp_ method. The Format_ method sets translated captions and rebuilds
' combo lists through RM.GetString, and the SetUp_ method copies My.Settings values into the
' controls. A Format_ method must run before its SetUp_ wherever SetUp_ selects by index, because
' that index needs the list items to exist. Most SetUp_ methods raise the shared Setting_Up flag
' while they write to controls and lower it at the end. Grid edits go from EditModeOn, which saves
' the old value, to EditModeOff, which checks the entry and restores the old value if the check
' fails.
#Region "Imports"

Imports System.IO
Imports System.Resources
Imports System.Security
Imports System.Windows.Forms.ListView

#End Region

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form


#Region "Reporting Settings Tab"

    ''' <summary>
    ''' Loads the reporting options from My.Settings. Zoom is shown with a percent sign appended, so
    ''' a stored 100 displays as "100%".
    ''' </summary>
    Public Sub SetUp_Report_Settings_Tab()

        Setting_Up = True  'Ensures combo boxes do not check if the user changed the setting

        'OPS Settings
        Me.cboZoom.Text = My.Settings.DefaultZoom & "%"

        Me.cboHeader.Text = My.Settings.ReportHeader
        Me.cboFooter.Text = My.Settings.ReportFooter

        Me.chkShowRationResultsReportStatus.Checked = My.Settings.ShowRationResultsReportStatus

        Me.chkRationGrid_ShowCostPerHead.Checked = My.Settings.OPS_Ration_Show_Cost_per_Head

        'Feed Costs and Usage Report Settings
        Me.chkShowUnfedFeedsOnReports.Checked = My.Settings.Show_Unfed_Recipe_Feeds_On_Reports
        Me.chkShow_CR_Grid_Lines.Checked = My.Settings.Show_Custom_Report_Grid_Lines
        Me.chkShow_Feed_Price_Column_On_Custom_Report.Checked = My.Settings.Show_Feed_Price_Column_on_Custom_Reports
        ' Call Format_Report_Settings_Tab first, because this combo is set by index. Only 0 to 2
        ' match its three items, and setting SelectedIndex outside the list throws
        ' ArgumentOutOfRangeException.
        Me.cboFeedingSheet_AltColumnShading.SelectedIndex = My.Settings.FeedingSheet_Report_Column_Shading

        Me.txtCustomReportTags.Text = My.Settings.CustomReportTags

        Setting_Up = False 'Allow combo boxes to check setting

    End Sub

#End Region

#Region "Reports Disclaimers Tab"

    ''' <summary>
    ''' Sets the captions of the general and mixes disclaimer sections, which use the same three
    ''' resource strings for their buttons and check box.
    ''' </summary>
    Public Sub Format_Disclaimers_Tab()

        '===============================================================================================================================
        '/// Report Disclaimers Tab
        '===============================================================================================================================

        Me.lblDisclaimer.Text = RM.GetString("General Disclaimer")
        Me.btnEditDisclaimer.Text = RM.GetString("Edit Disclaimer")
        Me.btnUseDefaultDisclaimer.Text = RM.GetString("Use Default")
        Me.chkUseDisclaimer.Text = RM.GetString("Use Disclaimer Text Instead of Footer")

        Me.lblMixesDisclaimer.Text = RM.GetString("Mixes Disclaimer")
        Me.btnEditMixesDisclaimer.Text = RM.GetString("Edit Disclaimer")
        Me.btnUseDefaultMixesDisclaimer.Text = RM.GetString("Use Default")
        Me.chkUseMixesDisclaimer.Text = RM.GetString("Use Disclaimer Text Instead of Footer")

    End Sub

    ''' <summary>
    ''' Loads both disclaimer texts and their on/off flags. The text boxes start disabled, so the
    ''' stored text is shown but cannot be typed into when the tab opens.
    ''' </summary>
    Public Sub SetUp_Disclaimers_Tab()

        Me.txtDisclaimer.Text = My.Settings.Disclaimer
        Me.txtDisclaimer.Enabled = False
        Me.chkUseDisclaimer.Checked = My.Settings.UseDisclaimer

        Me.txtMixesDisclaimer.Text = My.Settings.MixesDisclaimer
        Me.txtMixesDisclaimer.Enabled = False
        Me.chkUseMixesDisclaimer.Checked = My.Settings.UseMixesDisclaimer

    End Sub

#End Region

#Region "Reports Signature Tab"

    ''' <summary>
    ''' Sets the signature captions and rebuilds both signature block combos with the same 17
    ''' choices. It also rebuilds the list of reports the signature is appended to, taking each
    ''' entry's check state from its own setting.
    ''' </summary>
    Public Sub Format_Reports_Signature_Tab()

        '===============================================================================================================================
        '/// Signatures Tab
        '===============================================================================================================================
        Me.btnSelectSignature.Text = RM.GetString("Select Signature")
        Me.btnRemoveSignature.Text = RM.GetString("Remove Signature")

        Me.lblSignatureBlock_1.Text = RM.GetString("Signature Block - Row #1")
        Me.lblSignatureBlock_2.Text = RM.GetString("Signature Block - Row #2")

        Me.lblAppendSignatureTo.Text = RM.GetString("Append Signature To:")

        ' Each list is cleared before it is filled, so calling this method again replaces the
        ' items instead of adding a second copy.
        Me.cboSignatureBlock_1.Items.Clear()
        ' The first two choices join several resource strings into one line: the translated
        ' "Prepared By", a colon, two spaces, then the user and company field names separated by "
        ' - ".
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("Prepared By") & ":  " & RM.GetString("_(User Name)_") & " - " & RM.GetString("_(Company Name)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("Report Generated On") & ":  " & RM.GetString("_(Current Date/Time)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Farm Name)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Company Name)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(User Name)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Short Date)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Long Date)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Phone)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Company Phone)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Fax)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(EMail)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Company Fax)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(User Name)_") & " - " & RM.GetString("_(Company Name)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(User Name)_") & " (" & RM.GetString("_(Company Name)_") & ")")
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Recipe Name)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Program Version)_"))
        Me.cboSignatureBlock_1.Items.Add(RM.GetString("_(Current Date/Time)_"))

        ' Same choices in the same order as block 1, so a given index names the same field in
        ' either combo.
        Me.cboSignatureBlock_2.Items.Clear()
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("Prepared By") & ":  " & RM.GetString("_(User Name)_") & " - " & RM.GetString("_(Company Name)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("Report Generated On") & ":  " & RM.GetString("_(Current Date/Time)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Farm Name)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Company Name)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(User Name)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Short Date)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Long Date)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Phone)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Company Phone)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Fax)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(EMail)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Company Fax)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(User Name)_") & " - " & RM.GetString("_(Company Name)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(User Name)_") & " (" & RM.GetString("_(Company Name)_") & ")")
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Recipe Name)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Program Version)_"))
        Me.cboSignatureBlock_2.Items.Add(RM.GetString("_(Current Date/Time)_"))

        Me.clbSignature_Reports.Items.Clear()
        With Me.clbSignature_Reports.Items
            ' Add(item, Boolean) sets each entry's check box from the matching Signature_ setting
            ' as the entry is added. Unchecked reports still appear in the list.
            .Add(RM.GetString("One Page Summary"), My.Settings.Signature_OPS)
            .Add(RM.GetString("Diet Summary"), My.Settings.Signature_DietSummary)
            .Add(RM.GetString("Quick Costs Summary Report"), My.Settings.Signature_QuickCostsSummary)
            .Add(RM.GetString("Ration Outputs"), My.Settings.Signature_RationOutputs)
            .Add(RM.GetString("CNCPS Evaluation"), My.Settings.Signature_CNCPS_Eval)
            .Add(RM.GetString("Min/Vit Report"), My.Settings.Signature_MinVit)
            .Add(RM.GetString("Version 1 Summary Results"), My.Settings.Signature_Version_1_Summary)
            .Add(RM.GetString("Recipe Notes"), My.Settings.Signature_Recipe_Notes)
            .Add(RM.GetString("Custom Reports"), My.Settings.Signature_CustomReports)

            .Add(RM.GetString("Amino Acids Report"), My.Settings.Signature_AminoAcids)
            .Add(RM.GetString("Fatty Acids Report"), My.Settings.Signature_FattyAcids)
            .Add(RM.GetString("Additives Report"), My.Settings.Signature_Additives)
            .Add(RM.GetString("Met. Energy & Protein Report"), My.Settings.Signature_Met_E_P)
            .Add(RM.GetString("Mass Balance Report"), My.Settings.Signature_MassBalance)
            .Add(RM.GetString("Simple Recipe Report"), My.Settings.Signature_SimpleRecipe)
            .Add(RM.GetString("Advanced Rumen Values"), My.Settings.Signature_Advanced_Rumen_Values)
            .Add(RM.GetString("Mix Analysis Report"), My.Settings.Signature_Composite_Analysis_Report)

            ' The "Feed ME, MP & NH3" entry is added only when Is_JALNENEX_User_ID() is true, so
            ' every later entry moves by one. With the 17 entries above (indexes 0 to 16), "New
            ' Reports" sits at index 18 when this entry is present and at 17 when it is not. Code
            ' that reads checked items by index must allow for both.
            If Is_JALNENEX_User_ID() Then
                ' This label is added as a literal rather than looked up through RM, so it reads
                ' the same in every language.
                .Add("Feed ME, MP & NH3", My.Settings.Signature_Feed_ME_MP)
            End If

            .Add(RM.GetString("New Reports"), My.Settings.Signature_New_Reports)

        End With


    End Sub


    ''' <summary>
    ''' Shows the stored signature image, or the None resource picture when no signature is loaded,
    ''' then restores the texts of both signature blocks.
    ''' </summary>
    Public Sub SetUp_Reports_Signature_Tab()

        Setting_Up = True

        If Not IsNothing(Signature) Then
            Me.picSignature.BackgroundImage = Signature
        Else
            Me.picSignature.BackgroundImage = My.Resources.None
        End If

        Me.cboSignatureBlock_1.Text = My.Settings.Signature_Block_1
        Me.cboSignatureBlock_2.Text = My.Settings.Signature_Block_2


        Setting_Up = False
    End Sub

#End Region

#Region "Reconciling Tab"

    ''' <summary>
    ''' Sets the reconciling captions, with both status labels starting on the NOT Set text. Also
    ''' fills the reconcile type combo with four choices in a fixed order that SetUp_Reconciling_Tab
    ''' relies on when it selects by index.
    ''' </summary>
    Public Sub Format_Reconciling_Tab()

        '===============================================================================================================================
        '/// Reconcile Settings
        '===============================================================================================================================

        '---------------------------------------------------------------------------------------------------------------------------
        'Feed Prices Status
        Me.lbl_FPs_Reconcile.Text = RM.GetString("Feed Price Reconciling")
        Me.lblFPs_Status.Text = RM.GetString("FTP Server and File Information for Feed Price Reconciling NOT Set")
        Me.btnSet_FPs_Reconcile_Info.Text = RM.GetString("Set FTP/File Info")
        Me.btnClear_FPs_Reconcile_Info.Text = RM.GetString("Clear FTP/File Info")
        Me.lblFPs_Reconcile_Type.Text = RM.GetString("Reconcile Type")
        Me.btnFPs_Test_Reconcile.Text = RM.GetString("Test Connection")

        ' Order matters here: indexes 0 to 3 stand for the stored codes INVISIBLE, INFORM,
        ' CONFIRM_SIMPLE and CONFIRM_DETAIL in SetUp_Reconciling_Tab.
        Me.cboFPs_Reconcile_Type.Items.Clear()
        Me.cboFPs_Reconcile_Type.Items.Add(RM.GetString("No Notification"))
        Me.cboFPs_Reconcile_Type.Items.Add(RM.GetString("Notification"))
        Me.cboFPs_Reconcile_Type.Items.Add(RM.GetString("Simple Confirmation"))
        Me.cboFPs_Reconcile_Type.Items.Add(RM.GetString("Detailed Confirmation"))

        '---------------------------------------------------------------------------------------------------------------------------
        'Feedbanks Status
        Me.lblFeedbanks_Reconciling.Text = RM.GetString("Feedbanks Reconciling")
        Me.lblFeedbanks_Status.Text = RM.GetString("FTP Server and File Information for Feedbanks Reconciling NOT Set")
        Me.btnSet_Feedbanks_Reconcile_Info.Text = RM.GetString("Set FTP/File Info")
        Me.btnClear_Feedbanks_Reconcile_Info.Text = RM.GetString("Clear FTP/File Info")
        Me.btnFeedbanks_Test_Reconcile.Text = RM.GetString("Test Connection")

        Me.lblFeedbanks.Text = RM.GetString("Feedbanks")

        Me.lblFarm_Feeds_Reconciling.Text = RM.GetString("Farm Feeds Reconciling")
        Me.chkFarm_Feeds_Reconciling.Text = RM.GetString("Automatically Reconcile Farm Feeds Against Company Feedbanks")

    End Sub
    ''' <summary>
    ''' Decides whether each FTP target is fully configured and shows or hides its clear and test
    ''' buttons to match. Then selects the stored reconcile type and lists the stored feedbanks.
    ''' </summary>
    Public Sub SetUp_Reconciling_Tab()

        Setting_Up = True     'Set so combo boxes/check boxes will not trigger the setting change event (Avoid Double up of entries into database)

        Dim good As Boolean = True
        Dim tmpStatus As String = ""


        '/// Feed Prices
        '/// Check that Server Name/IP Address, User Name and Password are not blank/empty
        If Trim(My.Settings.FPs_Server_Address) = "" Then good = False
        ' Each check can only clear the flag, so a single blank value among server, user, password
        ' and file name is enough for NOT Set. Values made only of spaces count as blank because
        ' of Trim.
        If Trim(My.Settings.FPs_User_Name) = "" Then good = False
        If Trim(My.Settings.FPs_Password) = "" Then good = False
        If Trim(My.Settings.FPs_File_Name) = "" Then good = False

        If good = True Then
            tmpStatus = RM.GetString("FTP Server and File Information for Feed Price Reconciling Set")
            Me.btnClear_FPs_Reconcile_Info.Visible = True
            Me.btnFPs_Test_Reconcile.Visible = True
        Else
            tmpStatus = RM.GetString("FTP Server and File Information for Feed Price Reconciling NOT Set")
            Me.btnClear_FPs_Reconcile_Info.Visible = False
            Me.btnFPs_Test_Reconcile.Visible = False
        End If

        Me.lblFPs_Status.Text = tmpStatus

        ' A stored type that matches no Case, including an empty one, leaves the combo's selection
        ' as it was. The indexes need the four items added by Format_Reconciling_Tab, otherwise
        ' setting SelectedIndex throws.
        Select Case My.Settings.FPs_Reconcile_Type
            Case "INVISIBLE"
                Me.cboFPs_Reconcile_Type.SelectedIndex = 0
            Case "INFORM"
                Me.cboFPs_Reconcile_Type.SelectedIndex = 1
            Case "CONFIRM_SIMPLE"
                Me.cboFPs_Reconcile_Type.SelectedIndex = 2
            Case "CONFIRM_DETAIL"
                Me.cboFPs_Reconcile_Type.SelectedIndex = 3
        End Select

        '/// Feedbanks
        '/// Check that Feedbanks Server Name/IP Address, User Name and Password are not blank/empty
        '/// Check that the Feedbanks List is not blank/empty
        Dim allFBsSet As Boolean = True
        ' Feedbanks need a server, a user, a password and a non-blank list. There is no single
        ' file name here, unlike feed prices.
        tmpStatus = ""

        If Trim(My.Settings.Feedbanks_Server_Address) = "" Then allFBsSet = False
        If Trim(My.Settings.Feedbanks_User_Name) = "" Then allFBsSet = False
        If Trim(My.Settings.Feedbanks_Password) = "" Then allFBsSet = False

        If Trim(My.Settings.Feedbanks_FTP_List) = "" Then allFBsSet = False

        If allFBsSet = True Then
            tmpStatus = RM.GetString("FTP Server and File Information for Feedbank Reconciling Set")
            Me.btnClear_Feedbanks_Reconcile_Info.Visible = True
            Me.btnFeedbanks_Test_Reconcile.Visible = True
        Else
            tmpStatus = RM.GetString("FTP Server and File Information for Feedbank Reconciling NOT Set")
            Me.btnClear_Feedbanks_Reconcile_Info.Visible = False
            Me.btnFeedbanks_Test_Reconcile.Visible = False
        End If

        Me.lblFeedbanks_Status.Text = tmpStatus

        'Display Feedbanks (if any)
        With My.Settings
            Dim tmp() As String
            lstFeedbanks.Items.Clear()
            ' The Trim check guards the split. A list made only of separators, such as "|||",
            ' still passes it and yields no items, while the status above reports Set.
            If Trim(.Feedbanks_FTP_List) <> "" Then

                Dim tmpStrSep As String() = {"|||"}

                ' Entries are separated by the three-character string "|||", and
                ' RemoveEmptyEntries drops the gaps, so "A|||B||||||C" gives A, B and C. Entries
                ' are not trimmed, so spaces around a name stay in the list item.
                tmp = .Feedbanks_FTP_List.Split(tmpStrSep, StringSplitOptions.RemoveEmptyEntries)
                For cnt As Integer = 0 To tmp.Count - 1
                    lstFeedbanks.Items.Add(tmp(cnt))
                Next
            End If

        End With

        '/// Farm Feeds Reconciling w/Company Feedbanks
        chkFarm_Feeds_Reconciling.Checked = My.Settings.Reconcile_Company_Feedbanks

        Setting_Up = False   'Let combo boxes/check boxes throw the setting chnage method

    End Sub

#End Region

#Region "Calculations Tab"
    ''' <summary>
    ''' Sets the calculation option captions. The two DMI radio buttons are not given texts here and
    ''' keep the ones they already have.
    ''' </summary>
    Public Sub Format_Calculation_Settings_Tab()
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.Text = RM.GetString("Predicted DMI Bias Adjustment for Growing Animals")            'Predicted DMI Bias Adjustment for Growing Animals
        Me.chkAutoCompute_CHO_B3_kd_Rates.Text = RM.GetString("Automatically Compute CHO-B3 kd Rates")                          'Automatically Compute CHO-B3 kd Rates
        Me.grpPredDMI_Equation.Text = RM.GetString("Predicted Dry Matter Intake Equation")                                      'Predicted Dry Matter Intake Equation

        Me.chkAlwaysUseDairyMineralReqsSupply.Text = RM.GetString("Always Use Dairy Minerals Requirements and Supply")

    End Sub

    Public Sub SetUp_Calculation_Settings_Tab()
        Setting_Up = True

        Me.chkPredDMI_GrowingAnimal_Bias_Adj.Checked = My.Settings.Pred_DMI_Growing_Animal_Bias_Adjustment
        Me.chkAutoCompute_CHO_B3_kd_Rates.Checked = My.Settings.Auto_Compute_CHO_B3_kd_From_Analysis

        ' Only the exact string "CNCPS" selects the CNCPS button. Any other stored value,
        ' including an empty one, selects NRC.
        If My.Settings.Pred_DMI_Equation = "CNCPS" Then
            Me.radPredDMI_CNCPS.Checked = True
        Else
            Me.radPredDMI_NRC.Checked = True
        End If

        Me.chkAlwaysUseDairyMineralReqsSupply.Checked = My.Settings.Always_Use_Dairy_Min_Req_and_Supply

        Setting_Up = False
    End Sub
#End Region

    ''' <summary>
    ''' Saves the active cell's value before editing starts, so EditModeOff can compare the new
    ''' entry with it and put it back if the entry is rejected.
    ''' </summary>
    Private Sub fpUserInfo_EditModeOn(sender As Object, e As EventArgs) Handles fpUserInfo.EditModeOn

        UI_holdVal = Me.fpUserInfo.ActiveSheet.ActiveCell.Value

    End Sub
    ''' <summary>
    ''' Checks the entry when editing ends. Any result other than "OK" restores the saved value:
    ''' silently for EXIT or CANCEL, and otherwise with a message box that shows the returned text.
    ''' </summary>
    Private Sub fpUserInfo_EditModeOff(sender As Object, e As EventArgs) Handles fpUserInfo.EditModeOff

        Dim tmpReturn As String = "OK"

        '////*** Validate Entry ***////
        If Not curScreen = "Settings" Then
            ' Outside the Settings screen no check runs and the saved value is dropped, so the
            ' edit stays as typed.
            UI_holdVal = Nothing
            Exit Sub
        End If

        tmpReturn = UI_Input_Check(Me.fpUserInfo.ActiveSheet.ActiveCell)

        '_*** Check Returned Status ***_
        If tmpReturn <> "OK" Then
            If tmpReturn = "EXIT" Or tmpReturn = "CANCEL" Then
                Me.fpUserInfo.ActiveSheet.ActiveCell.Value = UI_holdVal
            Else
                Me.fpUserInfo.ActiveSheet.ActiveCell.Value = UI_holdVal
                MsgBox(tmpReturn, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns "OK" or the text to show the user. It rejects entries containing quote characters
    ''' and passes the rest to Edit_Setting under the name from the row Tag. Any exception message
    ''' from that call becomes the result.
    ''' </summary>
    Private Function UI_Input_Check(ByVal UIcell As FarPoint.Win.Spread.Cell) As String

        Dim tmpReturn As String
        ' The setting name comes from the Tag of the edited row in the first sheet, not from the
        ' cell's text.
        Dim tmpEntry As String = Me.fpUserInfo.Sheets(0).Rows(UIcell.Row.Index).Tag
        Dim retText As String = UIcell.Value

        '/// Check if the entry is unchanged
        If retText = CStr(UI_holdVal) Then
            ' In VB, string comparison treats Nothing and an empty string as equal. So clearing a
            ' cell that was already empty counts as unchanged, and Edit_Setting is not called.
            tmpReturn = "OK"
            Return tmpReturn
        End If

        '/// Validate Entry ///

        '_*** Check if New Entry has Invalid Quotation Marks ***_
        If Not IsNothing(retText) Then
            ' Both the single quote and Chr(34), the double quote, are refused. A Nothing entry
            ' skips this check and goes straight on to Edit_Setting.
            If retText.Contains("'") Or retText.Contains(Chr(34)) Then
                tmpReturn = RM.GetString("Entry cannot contain quotation marks.") & "  " & RM.GetString("Please try again.")
                Return tmpReturn
            End If
        End If

        '_*** Check if New Entry is Valid ***_
        Select Case tmpEntry
            ' Each tag listed here is passed on as it is, except "Last Row", which is renamed to
            ' "Company Fax". A tag that matches no Case is also passed on unchanged.
            Case "User Name"
                tmpEntry = "User Name"
            Case "Address"
                tmpEntry = "Address"
            Case "Address-2"
                tmpEntry = "Address-2"
            Case "City"
                tmpEntry = "City"
            Case "State"
                tmpEntry = "State"
            Case "Zip"
                tmpEntry = "Zip"
            Case "Country"
                tmpEntry = "Country"
            Case "Phone"
                tmpEntry = "Phone"
            Case "Fax"
                tmpEntry = "Fax"
            Case "E-Mail"
                tmpEntry = "E-Mail"
            Case "Company Name"
                tmpEntry = "Company Name"
            Case "Company Phone"
                tmpEntry = "Company Phone"
            Case "Last Row"
                tmpEntry = "Company Fax"
        End Select

        Try 'Check that New Entry does not produce any exceptions

            ' Any exception thrown while saving becomes the return text. EditModeOff then restores
            ' the old value and shows that text in its Invalid Entry message box.
            Edit_Setting(tmpEntry, retText)

        Catch ex As Exception
            tmpReturn = ex.Message
            Return tmpReturn
        End Try

        tmpReturn = "OK"

        Return tmpReturn

    End Function

#Region "Main Version ID Code"

    Private Sub btnSetUserID_Click(sender As Object, e As EventArgs) Handles btnSetUserID.Click
        ' Calls SetUserID with an empty string, then shows the resulting UserID value in the text
        ' box.
        SetUserID("")
        Me.txtUserID.Text = UserID
    End Sub

#End Region

#Region "Report Settings and Advanced Settings Tabs"

    ''' <summary>
    ''' Texts of the report settings tab, and the header and footer field lists: the report code
    ''' replaces each of these field names with its value when a report is printed.
    ''' </summary>
    Public Sub Format_Report_Settings_Tab()

        ' Captions only; SetUp_Report_Settings_Tab loads the values.
        lblZoom.Text = RM.GetString("Default Zoom")
        lblHeader.Text = RM.GetString("Header")
        lblFooter.Text = RM.GetString("Footer")
        chkShowRationResultsReportStatus.Text = RM.GetString("Show Status Column on Ration Results Report")
        chkShowUnfedFeedsOnReports.Text = RM.GetString("Show Unfed Feeds on Reports")
        chkRationGrid_ShowCostPerHead.Text = RM.GetString("Show Cost/hd Column on Ration Grids")
        chkShow_CR_Grid_Lines.Text = RM.GetString("Show Custom Report Grid Lines")
        chkShow_Feed_Price_Column_On_Custom_Report.Text = RM.GetString("Show Feed Price Column on Custom Reports")
        lblFeedingSheet_AltColumnShading.Text = RM.GetString("Feeding Sheet Report - Alternate Column Shading")
        lblCustomReportTags.Text = RM.GetString("Custom Report Tags")
        btnDownload_JALNENEX_Reports.Text = RM.GetString("Download JALNENEX Reports")

        ' Sixteen choices shared by the header and footer combos. Unlike the signature block list,
        ' this one has no Program Version entry and puts the two labelled lines last.
        Dim Fields As New List(Of String) From {
            RM.GetString("_(Farm Name)_"), RM.GetString("_(Company Name)_"), RM.GetString("_(User Name)_"),
            RM.GetString("_(Short Date)_"), RM.GetString("_(Long Date)_"), RM.GetString("_(Phone)_"),
            RM.GetString("_(Company Phone)_"), RM.GetString("_(Fax)_"), RM.GetString("_(EMail)_"),
            RM.GetString("_(Company Fax)_"), RM.GetString("_(User Name)_") & " - " & RM.GetString("_(Company Name)_"),
            RM.GetString("_(User Name)_") & " (" & RM.GetString("_(Company Name)_") & ")", RM.GetString("_(Recipe Name)_"),
            RM.GetString("_(Current Date/Time)_"),
            RM.GetString("Prepared By") & ":  " & RM.GetString("_(User Name)_") & " - " & RM.GetString("_(Company Name)_"),
            RM.GetString("Report Generated On") & ":  " & RM.GetString("_(Current Date/Time)_")}
        ' Each combo gets its own array from ToArray. Both are cleared first, so repeated calls
        ' replace the items rather than add to them.
        cboHeader.Items.Clear()
        cboHeader.Items.AddRange(Fields.ToArray)
        cboFooter.Items.Clear()
        cboFooter.Items.AddRange(Fields.ToArray)

        ' The shading setting is stored as the index: 0 None, 1 Light, 2 Dark.
        With cboFeedingSheet_AltColumnShading.Items
            .Clear()
            .Add(RM.GetString("None"))
            .Add(RM.GetString("Light"))
            .Add(RM.GetString("Dark"))
        End With

    End Sub

    ''' <summary>
    ''' Sets the captions of the language, saving and folder controls. SetUp_Advanced_Settings_Tab
    ''' calls it first, so these captions come from whatever resources RM holds at that moment.
    ''' </summary>
    Public Sub Format_Advanced_Settings_Tab()

        lblLanguage.Text = RM.GetString("Language")
        chkUseRegionalSettings.Text = RM.GetString("Select Language Based on Windows Regional Settings")
        lblAdvancedSettings.Text = RM.GetString("Advanced Settings")
        chkAutoCompactFarmFiles.Text = RM.GetString("Automatically Compact Farm Files")
        chkConfirmSave.Text = RM.GetString("Ask for Confirmation Before Saving?")
        chkSaveReminderOnExit.Text = RM.GetString("Give Save Reminder on Program Exit?")
        chkAutoSave.Text = RM.GetString("Auto-Save Farms")
        lblJALNENEXFolderLocation.Text = RM.GetString("JALNENEX.Cattle.Pro Folder Location")
        btn_Set_JALNENEX_Pro_Folder.Text = RM.GetString("Set JALNENEX.Cattle.Pro Location")
        btn_Set_JALNENEX_Pro_Folder_Manually.Text = RM.GetString("Set JALNENEX.Cattle.Pro Location (Manual)")
        btn_Backup_JALNENEX_Pro_Folder.Text = RM.GetString("Backup JALNENEX.Cattle.Pro Folder")
        btnImportSettings.Text = RM.GetString("Import Settings")

    End Sub

    ''' <summary>
    ''' Loads the language, saving options and data folder. Also run after the language changes, so
    ''' the language list is rebuilt in the new language.
    ''' </summary>
    Public Sub SetUp_Advanced_Settings_Tab()

        Setting_Up = True

        Format_Advanced_Settings_Tab()
        ' The language list is cleared and refilled from Get_Available_Languages on each call, so
        ' running setup again does not add duplicate entries.
        cboLanguage.Items.Clear()
        cboLanguage.Items.AddRange(Get_Available_Languages.ToArray)
        ' The stored language value is passed through RM.GetString before it is shown, so the
        ' combo shows the resource string for that key rather than the raw stored value.
        cboLanguage.Text = RM.GetString(My.Settings.Language)
        chkUseRegionalSettings.Checked = My.Settings.UseRegionalSettings
        ' The combo is disabled while regional settings choose the language. Both controls read
        ' the same setting here, so they agree when the tab loads.
        cboLanguage.Enabled = Not My.Settings.UseRegionalSettings

        chkAutoSave.Checked = My.Settings.Auto_Save
        chkConfirmSave.Checked = My.Settings.Confirm_Farm_File_Save
        chkSaveReminderOnExit.Checked = My.Settings.Save_Reminder_On_Program_Exit
        chkAutoCompactFarmFiles.Checked = My.Settings.Auto_Compact_Farm_Files

        ' Shows the stored folder path as plain label text; this method does not check that the
        ' folder exists.
        lblJALNENEXFolder.Text = My.Settings.JALNENEX_dotCattle_FolderPath
        ' The company ID comes from the AccessCompanyID value rather than from My.Settings.
        txtAccessCompanyID.Text = AccessCompanyID

        Setting_Up = False

    End Sub

#End Region

End Class
