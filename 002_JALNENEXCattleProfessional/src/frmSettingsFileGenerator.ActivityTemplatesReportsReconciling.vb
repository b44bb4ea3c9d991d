' Edits the in-memory Settings object behind this settings-file form in three areas: activity
' templates and custom reports imported from files, and FTP reconciling details for feed prices
' and feedbanks. The template and report handlers change Settings collections right away and then
' rebuild their list boxes from those collections, so each list's order follows its collection's
' order. SetUp_Reconciling fills the reconciling controls from Settings. Feedbank list edits stay
' in the list box until Retrieve_Settings_Values copies every General and reconciling control back
' into Settings, so Settings reflects those control edits only after that routine has run.
Imports C1.Win.C1Report
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.IO
Imports System.Text
Imports DevComponents.Editors
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Partial Public Class frmSettingsFileGenerator
    Inherits System.Windows.Forms.Form

#Region "Code to Deal with Activity Templates"

    ''' <summary>
    ''' Imports one activity template chosen through the main form's file dialog. It is rejected
    ''' when a template with the same Name is already in Settings.ACT_Templates. A cancelled dialog
    ''' exits before anything changes, and any exception while loading or listing ends in one
    ''' generic error message.
    ''' </summary>
    Private Sub btnAdd_ACT_Template_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_ACT_Template.Click
        'Let user select the file to import.
        'If there is a selection, try to import it.
        Dim Filename As String
        ' Stays False unless a name match is found. A load that returns Nothing therefore still
        ' takes the refresh path below and shows no message.
        Dim Duplicate As Boolean = False

        With MainForm.OpenFileDialog
            .Title = "Import JALNENEX.Cattle.Professional Activity Template File"

            .InitialDirectory = Monthly_Templates_Folder_Path

            ' The same dialog object also serves the custom report import below, so Title, folder,
            ' filter and FileName are all set again on every use rather than left from the last
            ' one.
            .Filter = "JALNENEX.Cattle.Professional Activity Template File|*.jalnenex_act_template"
            .FileName = ""

            ' Only Cancel is tested. Any other result goes on to read FileName.
            If .ShowDialog = DialogResult.Cancel Then Exit Sub

            Filename = .FileName
        End With

        Try
            ' Load_Monthly_Activity_Template may return Nothing. In that case nothing is added,
            ' and the case is not reported as an error.
            Dim Monthly_Activity_Template As clsMonthly_ACT_Template = Load_Monthly_Activity_Template(Filename)

            If IsNothing(Monthly_Activity_Template) = False Then

                'Make sure this Activity Template is not already present in the settings file.
                If Settings.ACT_Templates.Count > 0 Then

                    ' Linear search by Name with =, and the first match stops the loop. The remove
                    ' handler finds entries by name, so rejecting repeated names here keeps that
                    ' lookup pointing at one entry.
                    For i = 0 To Settings.ACT_Templates.Count - 1

                        If Settings.ACT_Templates(i).Name = Monthly_Activity_Template.Name Then

                            Duplicate = True
                            Exit For
                        End If
                    Next

                    ' A duplicate leaves the collection unchanged. The flag then also skips the
                    ' list refresh and shows the message instead.
                    If Duplicate = False Then Settings.ACT_Templates.Add(Monthly_Activity_Template)

                Else
                    ' An empty collection cannot hold a duplicate, so the template is added
                    ' without searching.
                    Settings.ACT_Templates.Add(Monthly_Activity_Template)
                End If

            End If


            'Now display Activity Templates in list view.

            If Duplicate = False Then

                With Settings
                    ' The list box is cleared and rebuilt, not appended to, so its items match
                    ' ACT_Templates entry for entry and in the same order.
                    lstACT_Templates.Items.Clear()

                    If .ACT_Templates.Count > 0 Then

                        For i = 0 To .ACT_Templates.Count - 1

                            'Add Activity Template to list view
                            lstACT_Templates.Items.Add(.ACT_Templates(i).Name)

                        Next

                        'Enable remove button.
                        btnRemove_ACT_Template.Enabled = True
                    Else
                        ' With no templates there is nothing to remove, so the button is disabled.
                        btnRemove_ACT_Template.Enabled = False
                    End If
                End With
            Else
                ' Neither the collection nor the list box was changed on this path.
                MsgBox("A copy of this Activity Template has already been added to this Settings File.", MsgBoxStyle.Information, "Activity Template Already Added")
            End If 'If Duplicate=False

        Catch ex As Exception
            MsgBox("Error loading file." & vbCrLf & vbCrLf & "Either the file is not a valid JALNENEX.Cattle.Professional Activity Template file or it is corrupted." & vbCrLf & "Please contact your lab or JALNENEX for further assistance.", MsgBoxStyle.Information, "Error Loading Activity Template File")
        End Try


    End Sub

    ''' <summary>
    ''' Removes the selected template after a confirmation. The entry is located by name in
    ''' Settings.ACT_Templates rather than by list position, and the list box is then rebuilt from
    ''' the collection.
    ''' </summary>
    Private Sub btnRemove_ACT_Template_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove_ACT_Template.Click

        Dim Selected_Index As Integer = lstACT_Templates.SelectedIndex
        ' The shown items were added from template Name values, so this string can be compared
        ' directly with the collection's names.
        Dim Selected_Item As String = lstACT_Templates.SelectedItem

        If Selected_Index < 0 Then
            MsgBox("No Activity Template is selected.  Please select the one you wish to remove and try again.", MsgBoxStyle.Information, "No Activity Template Selected")
            Exit Sub
        End If

        ' Choosing Cancel leaves both the collection and the list untouched.
        If MsgBox("Are you sure you wish to remove this Activity Template: '" & Selected_Item & "'?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "Confirm Activity Template Removal") = MsgBoxResult.Cancel Then Exit Sub

        With Settings
            If .ACT_Templates.Count > 0 Then

                'Search for it in the Activity Templates list.
                Dim Item_Index As Integer = -1

                For i = 0 To .ACT_Templates.Count - 1

                    ' Only the first entry with a matching name is removed.
                    If .ACT_Templates(i).Name = Selected_Item Then

                        Item_Index = i
                        Exit For
                    End If

                Next

                ' If no name matches, neither the collection nor the list box changes, and no
                ' message is shown.
                If Item_Index >= 0 Then
                    'Remove this Activity Template
                    .ACT_Templates.RemoveAt(Item_Index)

                    'Now re-display the Activity Template list.
                    lstACT_Templates.Items.Clear()

                    If .ACT_Templates.Count > 0 Then

                        For i = 0 To .ACT_Templates.Count - 1
                            lstACT_Templates.Items.Add(.ACT_Templates(i).Name)
                        Next

                        'Enable remove button.
                        btnRemove_ACT_Template.Enabled = True
                    Else
                        ' Removing the last template disables the button so it cannot be pressed
                        ' on an empty list.
                        btnRemove_ACT_Template.Enabled = False
                    End If

                End If
            End If

        End With
    End Sub

#End Region


#Region "Code to Deal with Custom Reports"
    ''' <summary>
    ''' Fills the custom report list from Settings.CRs and sets the remove button from whether any
    ''' reports exist. This is the same refresh that the add and remove handlers below repeat
    ''' inline.
    ''' </summary>
    Private Sub SetUp_CustomReports()

        With Settings
            lstCustomReports.Items.Clear()

            If .CRs.Count > 0 Then

                For i = 0 To .CRs.Count - 1
                    lstCustomReports.Items.Add(.CRs(i).Name)
                Next

                'Enable remove button.
                btnRemove_CustomReport.Enabled = True
            Else
                btnRemove_CustomReport.Enabled = False
            End If

        End With
    End Sub

    ''' <summary>
    ''' Same import flow as the activity templates, but for custom reports held in Settings.CRs and
    ''' loaded through Get_Custom_Report.
    ''' </summary>
    Private Sub btnAdd_CustomReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_CustomReport.Click
        'Let user select the file to import.
        'If there is a selection, try to import it.
        Dim Filename As String
        Dim Directory As String
        Dim Duplicate As Boolean = False

        With MainForm.OpenFileDialog
            .Title = "Import JALNENEX.Cattle.Professional Custom Report File"

            .InitialDirectory = Custom_Reports_Folder_Path

            .Filter = "JALNENEX.Cattle.Professional Custom Report File|*.jalnenex_cr"
            .FileName = ""

            If .ShowDialog = DialogResult.Cancel Then Exit Sub

            ' Holds the full path only until the two lines below split it.
            Filename = .FileName

            ' Get_Custom_Report takes the folder and the file name as separate arguments. The
            ' chosen path is split into its folder part and its name-with-extension part, and
            ' Filename is overwritten with the latter.
            Directory = System.IO.Path.GetDirectoryName(.FileName)
            Filename = System.IO.Path.GetFileName(.FileName)
        End With

        Try
            ' A Nothing result adds nothing and is not reported. Exceptions fall to the catch
            ' block below.
            Dim CR As clsCustomReport = Get_Custom_Report(Directory, Filename)

            If IsNothing(CR) = False Then

                'Make sure this Custom Report is not already present in the settings file.
                If Settings.CRs.Count > 0 Then

                    For i = 0 To Settings.CRs.Count - 1

                        ' Names are compared with =, and the first match ends the search. Keeping
                        ' names distinct keeps the name-based removal below unambiguous.
                        If Settings.CRs(i).Name = CR.Name Then

                            Duplicate = True
                            Exit For
                        End If
                    Next

                    If Duplicate = False Then Settings.CRs.Add(CR)

                Else
                    Settings.CRs.Add(CR)
                End If

            End If


            'Now display Custom Reports in list view.

            If Duplicate = False Then

                With Settings
                    ' Rebuilt from scratch so that list order matches Settings.CRs order.
                    lstCustomReports.Items.Clear()

                    If .CRs.Count > 0 Then

                        For i = 0 To .CRs.Count - 1

                            'Add Custom Report to list view
                            lstCustomReports.Items.Add(.CRs(i).Name)

                        Next

                        'Enable remove button.
                        btnRemove_CustomReport.Enabled = True
                    Else
                        btnRemove_CustomReport.Enabled = False
                    End If
                End With
            Else
                ' The report list and collection are left exactly as they were.
                MsgBox("A copy of this Custom Report has already been added to this Settings File.", MsgBoxStyle.Information, "Custom Report Already Added")
            End If 'If Duplicate=False

        Catch ex As Exception
            MsgBox("Error loading file." & vbCrLf & vbCrLf & "Either the file is not a valid JALNENEX.Cattle.Professional Custom Report file or it is corrupted." & vbCrLf & "Please contact your lab or JALNENEX for further assistance.", MsgBoxStyle.Information, "Error Loading Custom Report File")
        End Try


    End Sub

    ''' <summary>
    ''' Removes the selected custom report after confirmation. It finds the entry by name in
    ''' Settings.CRs, removes the first match and rebuilds the list box from the collection.
    ''' </summary>
    Private Sub btnRemove_CustomReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove_CustomReport.Click

        Dim Selected_Index As Integer = lstCustomReports.SelectedIndex
        Dim Selected_Item As String = lstCustomReports.SelectedItem

        If Selected_Index < 0 Then
            MsgBox("No Custom Report is selected.  Please select the one you wish to remove and try again.", MsgBoxStyle.Information, "No Custom Report Selected")
            Exit Sub
        End If

        If MsgBox("Are you sure you wish to remove this Custom Report: '" & Selected_Item & "'?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "Confirm Custom Report Removal") = MsgBoxResult.Cancel Then Exit Sub

        With Settings
            If .CRs.Count > 0 Then

                'Search for it in the Custom Reports list.
                Dim Item_Index As Integer = -1

                For i = 0 To .CRs.Count - 1

                    ' The first report whose Name equals the selected text is the one removed.
                    If .CRs(i).Name = Selected_Item Then

                        Item_Index = i
                        Exit For
                    End If

                Next

                ' If no name matched, nothing changes and no message appears.
                If Item_Index >= 0 Then
                    'Remove this Custom Report
                    .CRs.RemoveAt(Item_Index)

                    'Now re-display the Custom Report list.
                    lstCustomReports.Items.Clear()

                    If .CRs.Count > 0 Then

                        For i = 0 To .CRs.Count - 1
                            lstCustomReports.Items.Add(.CRs(i).Name)
                        Next

                        'Enable remove button.
                        btnRemove_CustomReport.Enabled = True
                    Else
                        btnRemove_CustomReport.Enabled = False
                    End If

                End If
            End If

        End With
    End Sub

#End Region


    ''' <summary>
    ''' Copies the reconciling values from Settings into the feed price FTP fields, the
    ''' reconcile-type combo and the feedbank list. Retrieve_Settings_Values performs the reverse
    ''' copy.
    ''' </summary>
    Private Sub SetUp_Reconciling()
        'Read through to set up each of the reconciling screens.

        With Settings
            'Feed Prices FTP site information
            txtFPs_ServerAddress.Text = .FPs_ServerAddress
            txtFPs_Directory.Text = .FPs_Directory
            txtFPs_UserName.Text = .FPs_UserName
            txtFPs_Password.Text = .FPs_Password
            txtFPs_FileName.Text = .FPs_FileName

            ' Cleared first so that repeated calls don't stack duplicate entries. The four
            ' captions are localized through RM, so their position, not their text, ties them to
            ' the stored codes.
            cboFPs_Reconcile_Type.Items.Clear()

            cboFPs_Reconcile_Type.Items.Add(RM.GetString("No Notification"))
            cboFPs_Reconcile_Type.Items.Add(RM.GetString("Notification"))
            cboFPs_Reconcile_Type.Items.Add(RM.GetString("Simple Confirmation"))
            cboFPs_Reconcile_Type.Items.Add(RM.GetString("Detailed Confirmation"))

            ' Stored codes map to combo positions 0 to 3, and Retrieve_Settings_Values reverses
            ' the same mapping. Any other stored value selects nothing, and a later retrieve with
            ' index -1 then leaves FPs_Reconcile_Type as it was.
            Select Case .FPs_Reconcile_Type
                Case "INVISIBLE"
                    cboFPs_Reconcile_Type.SelectedIndex = 0
                Case "INFORM"
                    cboFPs_Reconcile_Type.SelectedIndex = 1
                Case "CONFIRM_SIMPLE"
                    cboFPs_Reconcile_Type.SelectedIndex = 2
                Case "CONFIRM_DETAIL"
                    cboFPs_Reconcile_Type.SelectedIndex = 3
            End Select

            'Feedbanks FTP site information
            txtFeedbanks_ServerAddress.Text = .Feedbanks_ServerAddress
            txtFeedbanks_Directory.Text = .Feedbanks_Directory
            txtFeedbanks_UserName.Text = .Feedbanks_UserName
            txtFeedbanks_Password.Text = .Feedbanks_Password

            ' Cleared before refilling, so calling this again reloads the list rather than
            ' appending to it.
            lstFeedbanks.Items.Clear()

            If .Feedbanks_FTP_List.Count > 0 Then

                For i = 0 To .Feedbanks_FTP_List.Count - 1
                    lstFeedbanks.Items.Add(.Feedbanks_FTP_List.Item(i))
                Next

            End If

        End With
    End Sub

    ''' <summary>
    ''' Trims the typed values and passes them to Test_FPs_FTP_Connection, which answers with a
    ''' status string. The trimmed values are used only for this test and are not written into
    ''' Settings.
    ''' </summary>
    Private Sub btnFPs_TestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFPs_TestConnection.Click
        'Test FTP connection with User's Info
        Dim Status As String = ""
        Dim Result As String = ""

        Dim ServerAddress As String = Trim(txtFPs_ServerAddress.Text)
        Dim Directory As String = Trim(txtFPs_Directory.Text)
        Dim UserName As String = Trim(txtFPs_UserName.Text)
        Dim Password As String = Trim(txtFPs_Password.Text)
        Dim FileName As String = Trim(txtFPs_FileName.Text)

        Status = Test_FPs_FTP_Connection(ServerAddress, Directory, UserName, Password, FileName)

        ' "OK" and "FILE NOT PRESENT" both mean the connection worked. Any other status is shown
        ' to the user as the error text.
        Select Case Status
            Case "OK"
                Result = RM.GetString("Your FTP connection is good and the pricing file is present.")
            Case "FILE NOT PRESENT"
                Result = RM.GetString("Your FTP connection is good but the pricing file is not present.")
            Case Else
                Result = RM.GetString("The following error occurred trying to access the FTP site:") & vbCrLf & vbCrLf & Status
        End Select

        MsgBox(Result, MsgBoxStyle.Information, RM.GetString("FTP Connection Test"))

    End Sub

    ''' <summary>
    ''' Prompts for a feedbank name and adds it to the list box only. Settings.Feedbanks_FTP_List
    ''' picks it up later, when Retrieve_Settings_Values runs.
    ''' </summary>
    Private Sub btnAddFeedbank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFeedbank.Click

        'Default.  Will be changed to what user entered if it is acceptable and does not duplicate an entry in the list already. Otherwise, we will exit from here.

        Dim NewFeedbank As String

        ' A copy of the current names is taken once. The list box does not change while the prompt
        ' loops, so the copy stays accurate for the duplicate check.
        Dim FeedbankList As New List(Of String)
        Dim Result As Boolean = False

        If lstFeedbanks.Items.Count > 0 Then

            For i = 0 To lstFeedbanks.Items.Count - 1
                FeedbankList.Add(lstFeedbanks.Items(i).ToString)
            Next

        End If

' Loop target: after a duplicate is reported, control returns here to ask again.
GetNewFeedbank:
        'Get text from user 
        NewFeedbank = InputBox(RM.GetString("Enter the name of the feedbank to reconcile:"))

        'Make sure there is text and it is not duplicated in the list already.

        NewFeedbank = Trim(NewFeedbank)

        ' InputBox returns an empty string on Cancel, and blank input trims to empty too. Either
        ' way the handler exits without adding anything.
        If NewFeedbank = "" Then
            Exit Sub
        Else

            ' List(Of String).Contains compares with the default ordinal string equality, so names
            ' differing only in letter case are treated as different.
            If FeedbankList.Contains(NewFeedbank) Then

                MsgBox(RM.GetString("This feedbank is already in your list."), MsgBoxStyle.Information)
            Else
                Result = True 'It is ok to add this feedbank.
            End If

        End If

        If Result = True Then
            lstFeedbanks.Items.Add(NewFeedbank)
        Else
            ' Reached only after the duplicate message, because empty input has already exited
            ' above.
            GoTo GetNewFeedbank
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected feedbank from the list box by position after confirmation. Settings is
    ''' not touched until Retrieve_Settings_Values runs.
    ''' </summary>
    Private Sub btnRemoveFeedbank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFeedbank.Click
        Dim Selected_Index As Integer = lstFeedbanks.SelectedIndex
        Dim Selected_Item As String = lstFeedbanks.SelectedItem

        If Selected_Index < 0 Then
            MsgBox(RM.GetString("No feedbank is selected.") & "  " & RM.GetString("Please select the one you wish to remove and try again."), MsgBoxStyle.Information, RM.GetString("No Feedbank Selected"))
            Exit Sub
        End If

        If MsgBox(RM.GetString("Are you sure you wish to remove the feedbank") & ": '" & Selected_Item & "'?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, RM.GetString("Confirm Feedbank Removal")) = MsgBoxResult.Cancel Then Exit Sub

        ' The list box may hold repeated names if Settings already had them, so removing by index
        ' here, rather than by name, takes out exactly the selected row.
        lstFeedbanks.Items.RemoveAt(Selected_Index)

    End Sub

    ''' <summary>
    ''' Tests the feedbank FTP details together with every name in the list box.
    ''' Test_Feedbanks_FTP_Connection returns a status string and hands back the missing names in
    ''' Bad_list. The message wording depends on how many names were tested and how many are
    ''' missing.
    ''' </summary>
    Private Sub btnFeedbanks_TestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFeedbanks_TestConnection.Click
        Dim Status As String = ""
        Dim Result As String = ""
        ' Not assigned here. It is filled through the call below and read only in the "MISSING
        ' FEEDBANKS" case.
        Dim Bad_list As List(Of String)

        Dim ServerAddress As String = Trim(txtFeedbanks_ServerAddress.Text)
        Dim Directory As String = Trim(txtFeedbanks_Directory.Text)
        Dim UserName As String = Trim(txtFeedbanks_UserName.Text)
        Dim Password As String = Trim(txtFeedbanks_Password.Text)

        'Create list of feedbanks to test
        Dim feedbank_list As New List(Of String)
        If lstFeedbanks.Items.Count > 0 Then

            For i = 0 To lstFeedbanks.Items.Count - 1
                feedbank_list.Add(lstFeedbanks.Items(i).ToString)
            Next

        End If

        'Test connection
        Status = Test_Feedbanks_FTP_Connection(ServerAddress, Directory, UserName, Password, feedbank_list, Bad_list)

        Select Case Status
            Case "OK"

                ' With an empty list only the connection itself was checked, so the message
                ' mentions the connection alone.
                If feedbank_list.Count = 0 Then

                    'No feedbanks were listed to test so just report "the connection was good".  
                    Result = RM.GetString("Your FTP connection is good.")

                ElseIf feedbank_list.Count = 1 Then

                    'Just report "connection good and feedbank is present."
                    Result = RM.GetString("Your FTP connection is good and the specified feedbank is present.")

                Else

                    'Tell the user that connection is good and all feedbanks are present.
                    Result = RM.GetString("Your FTP connection is good and the specified feedbanks are present.")

                End If

            Case "MISSING FEEDBANKS"

                'There will be at least one in the list.

                If Bad_list.Count = 1 Then

                    ' One name tested and missing gives a plain sentence. One missing out of
                    ' several tested names that one; for example, testing A, B and C with B
                    ' missing shows B on its own tab-indented line.
                    If feedbank_list.Count = 1 Then

                        'Tell the user the connection is good, but that the feedbank(s) was not found.
                        Result = RM.GetString("Your FTP connection is good but the specified feedbank is not present.")

                    Else

                        'Tell the user the connection is good, but that one feedbank was not found.

                        'Since feedbank list count does not equal one, there must be more than one feedbank on FTP site.
                        Result = RM.GetString("Your FTP connection is good but the following feedbank is not present:") & vbCrLf
                        Result = Result & vbCrLf & vbTab & Bad_list(0)

                    End If

                Else

                    'Tell the user the connection is good, but that the feedbanks were not found.
                    Result = RM.GetString("Your FTP connection is good but the following feedbanks are not present:") & vbCrLf

                    ' Each missing name goes on its own tab-indented line below a blank line. For
                    ' example, with two of three missing, both names are listed.
                    For i = 0 To Bad_list.Count - 1
                        Result = Result & vbCrLf & vbTab & Bad_list(i)
                    Next

                End If

            ' Any status other than the two known ones is shown to the user as the error text.
            Case Else
                Result = RM.GetString("The following error occurred trying to access the FTP site:") & vbCrLf & vbCrLf & Status
        End Select

        MsgBox(Result, MsgBoxStyle.Information, RM.GetString("FTP Connection Test"))
    End Sub

    ''' <summary>
    ''' Copies every control value on the General and reconciling tabs into Settings, the reverse of
    ''' the SetUp routines. Several groups of checkboxes are packed into integer bit masks in which
    ''' a set bit marks a hidden tab, button, section or report.
    ''' </summary>
    Public Sub Retrieve_Settings_Values()
        'Retrieves each of the values associated with the form items on the General tab of the Settings screen as opposed to assigning them when they are generated.
        'This is so that a user can create a number of settings files for different uses.

        With Settings

            .Password = txtPassword.Text

            ' SelectionStart is the first date selected in the calendar. It is stored even when
            ' No_Expiration is checked.
            .ExpirationDate = calExpirationDate.SelectionStart
            .No_Expiration = chkNoExpiration.Checked
            .SetCompany_ID = chkSetCompanyID.Checked
            .Company_Name = txtCompanyName.Text
            .Company_Phone = txtCompanyPhone.Text
            .Company_Fax = txtCompanyFax.Text


            .UseRegionalSettings = chkUseRegionalSettings.Checked

            .Language = cboLanguage.Text

            ' Only position 0 of the units combo stores True. Any other position, including no
            ' selection (-1), stores False.
            If cboUnits.SelectedIndex = 0 Then
                .Metric = True
            Else
                .Metric = False
            End If

            ' Same rule: position 0 stores Mcal, and anything else, including no selection, stores
            ' MJ.
            If cboEnergyUnits.SelectedIndex = 0 Then
                .EnergyUnits = "Mcal"
            Else
                .EnergyUnits = "MJ"
            End If

            ' Currency labels are trimmed before storing, unlike the company name and phone fields
            ' above.
            .CurrencyUnits = Trim(txtCurrencyUnits.Text)

            .MinorCurrencyUnits = Trim(txtMinorCurrencyUnits.Text)
            .MilkPrice_Minor_Currency = chk_Milk_Price_Minor.Checked
            .MilkPrice_cwt = chk_Milk_Price_CWT.Checked

            ' Each decimal-format combo's index is passed to Get_Decimal_Format. The stored value
            ' is whatever that function returns, not the raw index.
            .Feed_Decimals_Forages = Get_Decimal_Format(Me.cboForageDecFormat.SelectedIndex)
            .Feed_Decimals_Concentrates = Get_Decimal_Format(Me.cboConcDecFormat.SelectedIndex)
            .Feed_Decimals_Minerals = Get_Decimal_Format(Me.cboMinDecFormat.SelectedIndex)
            .Feed_Decimals_Composites = Get_Decimal_Format(Me.cboCompDecFormat.SelectedIndex)

            .Show_SBW_Variables = chkShowSBW.Checked
            .Show_FBW_Variables = chkShowFBW.Checked

            ' The chosen program font is held on the sample text box and the row colors on the two
            ' sample panels, so they are read back from those controls.
            .ProgramFont = txtProgramFont.Font

            .OddRowColor = panOddRowColor.BackColor
            .EvenRowColor = panEvenRowColor.BackColor

            ' The percent sign is removed before storing; for example, "125%" becomes "125".
            .DefaultZoom = Me.cboZoom.Text.Replace("%", "")

            .ReportHeader = Me.cboHeader.Text
            .ReportFooter = Me.cboFooter.Text
            .ShowRationResultsReportStatus = chkShowRationResultsReportStatus.Checked
            .OPS_Ration_Show_Cost_per_Head = chkRationGrid_ShowCostPerHead.Checked
            .Show_Unfed_Recipe_Feeds_On_Reports = chkShowUnfedFeedsOnReports.Checked
            .Show_Custom_Report_Grid_Lines = chkShow_CR_Grid_Lines.Checked

            'Set the disclaimer and logo to be used with reports.
            .Disclaimer = txtDisclaimer.Text
            .UseDisclaimer = chkUseDisclaimer.Checked
            .UseLogo = chkUseCompanyLogo.Checked

            .ConfirmFeedUnlocking = chkConfirmFeedUnlocking.Checked
            .ConfirmFeedRemoval = chkConfirmFeedRemoval.Checked

            '********************************************************************************************************************************************************************
            'Added April 23, 2014
            .Auto_Overwrite_Existing_Feeds_On_Transfer = chkAutoOverwriteExistingFeeds.Checked
            '********************************************************************************************************************************************************************

            .Feeds_CPM_Show_Last_Update_Date = chkShowLastUpdateDateColumn.Checked

            '********************************************************************************************************************************************************************
            'Added May 15, 2014
            .Auto_Update_Opt_Feed_Costs = chkAutoUpdateOptFCs.Checked
            '********************************************************************************************************************************************************************

            '********************************************************************************************************************************************************************
            'Added May 20, 2014
            .Ration_Shots_Sound_Value = cboRationShotSound.SelectedIndex
            .Auto_Create_First_Ration_Shot = chkAutoCreateFirstRationShot.Checked
            .Recipes_RationShots_Warning = chkShowRationShotsWarning.Checked
            '********************************************************************************************************************************************************************

            '********************************************************************************************************************************************************************
            'Added on June 11, 2014
            If radPredDMI_CNCPS.Checked Then
                ' CNCPS is stored only when its radio button is checked. Any other state,
                ' including neither button checked, stores NRC.
                .Pred_DMI_Equation = "CNCPS"
            Else
                .Pred_DMI_Equation = "NRC"
            End If

            .Multiple_Recipe_Screens = chkMultipleRecipeScreens.Checked
            '********************************************************************************************************************************************************************

            '********************************************************************************************************************************************************************
            'Added June 26, 2015
            ' COW-12
            .FeedingSheet_Report_Column_Shading = cboFeedingSheet_AltColumnShading.SelectedIndex
            ' COW-49
            .Print_Feeding_Sheet_In_Spanish = chkSpanishFeedingSheets.Checked
            ' COW-82
            .Update_Feed_Edits_On_Ration_Shots = chkUpdateRS_Feeds.Checked
            '********************************************************************************************************************************************************************
            '********************************************************************************************************************************************************************
            'Added April 25, 2017
            'COW-469
            .Recipes_Show_Snapshot_Columns = chkShowSnapshotColumns.Checked
            'COW-531
            .Recipes_Confirm_Snapshot_Working_Transfer = chkConfirmSanpshotWorkingSwitch.Checked
            '********************************************************************************************************************************************************************

            Dim Excluded_Reports As Integer = 0
            ' Bit mask of hidden farm reports: 1 is multi-group, 2 is group ration comparison, and
            ' 4 is multi-group custom. For example, the first and third unchecked give 1 + 4 = 5.
            If chkShowMultiGroupReport.Checked = False Then Excluded_Reports += 1
            If chkShowGroupRationComparisonReport.Checked = False Then Excluded_Reports += 2
            If chkShowMultiGroupCustomReport.Checked = False Then Excluded_Reports += 4
            .Farm_Excluded_Reports = Excluded_Reports
            '********************************************************************************************************************************************************************
            'Added August 22, 2017
            'COW-56 for exapnded feeds and feed checkboxes
            .Locations_Full_Inputs = chkLocationsShowFullInputs.Checked
            .Cattle_Full_Inputs = chkCattleShowFullInputs.Checked
            '********************************************************************************************************************************************************************
            'Now, we need to consider which Expanded Feed Tabs are unchecked, since these will appear as excluded tabs.
            Dim ExpandedExcludeIndex As Integer = 0
            ' Starts True and turns False on the first checked item, so it ends True only when no
            ' item is checked.
            Dim ExpandedExcludeAll As Boolean = True
            ' Each unchecked item i adds 2 ^ i, so item i owns bit i. With four items and items 1
            ' and 3 unchecked, the mask is 2 + 8 = 10.
            For i = 0 To clbExpandedFeeds.Items.Count - 1

                If Not clbExpandedFeeds.GetItemChecked(i) Then
                    ' In VB, 2 ^ i is a Double, and it is converted back when added to the Integer
                    ' mask.
                    ExpandedExcludeIndex += 2 ^ i
                Else
                    ExpandedExcludeAll = False
                End If
            Next
            ' When every item is unchecked, 1 is subtracted, which clears bit 0. Four items all
            ' unchecked give 15 - 1 = 14, so the first item is not marked excluded. With no items
            ' at all, the flag also stays True and the stored value is -1.
            If ExpandedExcludeAll Then
                ExpandedExcludeIndex -= 1
            End If

            .Feeds_Expanded_Excluded_Tabs = ExpandedExcludeIndex
            '********************************************************************************************************************************************************************
            .Feeds_Show_Expanded_Option = chkShowExpandedFeeds.Checked
            'Now, we need to consider which Edit Feeds Dialog sections are unchecked, since these will appear as excluded buttons.
            Dim EditFeedsDialogExcludeIndex As Integer = 0
            Dim EditFeedsDialogExcludeAll As Boolean = True
            ' Same packing as the expanded-feed mask, including the bit 0 clearing when nothing is
            ' checked.
            For i = 0 To clbEditFeedsDialog.Items.Count - 1

                If Not clbEditFeedsDialog.GetItemChecked(i) Then
                    EditFeedsDialogExcludeIndex += 2 ^ i
                Else
                    EditFeedsDialogExcludeAll = False
                End If
            Next
            If EditFeedsDialogExcludeAll Then
                EditFeedsDialogExcludeIndex -= 1
            End If

            .Feeds_Edit_Dialog_Excluded_Sections = EditFeedsDialogExcludeIndex
            '********************************************************************************************************************************************************************
            'Added Sept 21, 2018
            .MyFeedbanks_Show_Non_Company_Feedbanks = chkShowNonCompanyFeedbanks.Checked
            .MyFeedbanks_Show_JALNENEX_Feedbank = chkShowJALNENEXFeedbank.Checked
            '********************************************************************************************************************************************************************


            'Now, we need to consider which Recipe tabs are unchecked, since these will appear as excluded tabs.
            Dim RecipeExcludeIndex As Integer = 0

            ' This loop starts at index 1, so item 0 never sets a bit and its checkbox has no
            ' effect on the mask. For example, items 2 and 3 unchecked give 4 + 8 = 12. No
            ' all-unchecked adjustment is applied here.
            For i = 1 To clbRecipeScreenTabs.Items.Count - 1

                If clbRecipeScreenTabs.GetItemChecked(i) = False Then
                    RecipeExcludeIndex += 2 ^ i
                End If

            Next

            .Recipes_Screen_Excluded_Tabs = RecipeExcludeIndex

            '********************************************************************************************************************************************************************

            '********************************************************************************************************************************************************************
            'Now, we need to consider which toolbar buttons are unchecked, since these will appear as excluded buttons.
            Dim RecipeToolbarButtonExclude As Integer = 0
            Dim RecipeToolbarButtonExcludeAll As Boolean = True
            ' Same packing for toolbar buttons. For example, three buttons all unchecked give 7 -
            ' 1 = 6.
            For i = 0 To clbRecipeToolbarButtons.Items.Count - 1

                If clbRecipeToolbarButtons.GetItemChecked(i) = False Then
                    RecipeToolbarButtonExclude += 2 ^ i
                Else
                    RecipeToolbarButtonExcludeAll = False
                End If
            Next
            If RecipeToolbarButtonExcludeAll Then
                RecipeToolbarButtonExclude -= 1
            End If

            .Recipes_Toolbar_Excluded_Buttons = RecipeToolbarButtonExclude
            '********************************************************************************************************************************************************************

            '********************************************************************************************************************************************************************
            'Now, we need to consider which Ration tabs are unchecked, since these will appear as excluded tabs.
            Dim RationExcludeIndex As Integer = 0
            Dim RationExcludeAll As Boolean = True
            ' Same packing for ration tabs, with bit 0 cleared when no tab is checked.
            For i = 0 To clbRationTabs.Items.Count - 1

                If clbRationTabs.GetItemChecked(i) = False Then
                    RationExcludeIndex += 2 ^ i
                Else
                    RationExcludeAll = False
                End If
            Next
            If RationExcludeAll Then
                RationExcludeIndex -= 1
            End If
            .Ration_Tab_Excluded_Tabs = RationExcludeIndex
            '********************************************************************************************************************************************************************

            '********************************************************************************************************************************************************************
            'Now, we need to consider which Reports tabs are unchecked, since these will appear as excluded reports.
            Dim ExcludeReportsIndex As Integer = 0
            Dim ExcludeReportsAll As Boolean = True
            ' Same packing for reports: an unchecked report i adds 2 ^ i, and bit 0 is cleared
            ' when none are checked.
            For i = 0 To clbReports.Items.Count - 1

                'BF-36
                If clbReports.GetItemChecked(i) = False Then
                    ExcludeReportsIndex += 2 ^ i
                Else
                    ExcludeReportsAll = False
                End If
            Next
            If ExcludeReportsAll Then
                ExcludeReportsIndex -= 1
            End If
            .Reports_Excluded = ExcludeReportsIndex
            '********************************************************************************************************************************************************************
            .Custom_Reports_Label = txtCustomReportsLabel.Text
            .Show_Custom_Reports_Button = chkShowCustomReports.Checked

            '********************************************************************************************************************************************************************
            'Feed Prices FTP site information
            .FPs_ServerAddress = txtFPs_ServerAddress.Text
            .FPs_Directory = txtFPs_Directory.Text
            .FPs_UserName = txtFPs_UserName.Text
            .FPs_Password = txtFPs_Password.Text
            .FPs_FileName = txtFPs_FileName.Text
            ' Positions 0 to 3 map back to the codes SetUp_Reconciling reads. With no selection
            ' (-1), no case matches and the stored code is kept.
            Select Case cboFPs_Reconcile_Type.SelectedIndex
                Case 0
                    .FPs_Reconcile_Type = "INVISIBLE"
                Case 1
                    .FPs_Reconcile_Type = "INFORM"
                Case 2
                    .FPs_Reconcile_Type = "CONFIRM_SIMPLE"
                Case 3
                    .FPs_Reconcile_Type = "CONFIRM_DETAIL"
            End Select

            '********************************************************************************************************************************************************************
            'Feedbanks FTP site information
            .Feedbanks_ServerAddress = txtFeedbanks_ServerAddress.Text
            .Feedbanks_Directory = txtFeedbanks_Directory.Text
            .Feedbanks_UserName = txtFeedbanks_UserName.Text
            .Feedbanks_Password = txtFeedbanks_Password.Text
            ' The stored feedbank list is cleared and refilled from the list box, which is where
            ' the add and remove handlers made their changes.
            .Feedbanks_FTP_List.Clear()
            If lstFeedbanks.Items.Count > 0 Then

                For i = 0 To lstFeedbanks.Items.Count - 1
                    .Feedbanks_FTP_List.Add(lstFeedbanks.Items(i).ToString)
                Next

            End If

            '********************************************************************************************************************************************************************

            .Reconcile_Company_Feedbanks = chkFarm_Feeds_Reconciling.Checked

            '********************************************************************************************************************************************************************

        End With


    End Sub

End Class
