' Fills the settings form's report, feed, recipe-screen and screen-option controls from the shared
' Settings object, and writes user changes back to it. The SetUp_* routines load lists, check
' boxes and text from Settings. The click handlers change one value in Settings and then refresh
' the control that previews it. The decimal-format helpers convert between a pattern such as
' "0.00" and its position in the decimal dropdowns, and they only agree because
' Format_Decimal_Formats fills every dropdown in the same order. Feed passwords are passed back
' through the EnteredPwd field, which the password dialog's PasswordCreated event sets and the add
' handler reads after the dialog closes.
Imports JALNENEX.Utility_Functions.DeleteOldFiles
Imports combit.ListLabel25
Imports DevComponents.DotNetBar
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Settings
Imports JALNENEX.Cattle
Imports FarPoint.Win.Spread.Model
Imports System.Globalization

Partial Public Class frmSettingsFileGenerator
    Inherits Form

    ''' <summary>
    ''' Rebuilds the four decimal-format dropdowns from scratch, so calling it again does not
    ''' duplicate entries.
    ''' </summary>
    Public Sub Format_Decimal_Formats()

        Dim NFI As New NumberFormatInfo

        'Clear the decimal dropdowns
        cboForageDecFormat.Items.Clear()
        cboConcDecFormat.Items.Clear()
        cboMinDecFormat.Items.Clear()
        cboCompDecFormat.Items.Clear()

        'Add the items
        cboForageDecFormat.Items.Add(Format(0, "0"))
        cboForageDecFormat.Items.Add(Format(0, "0.0"))
        cboForageDecFormat.Items.Add(Format(0, "0.00"))
        cboForageDecFormat.Items.Add(Format(0, "0.000"))
        cboForageDecFormat.Items.Add(Format(0, "0.0000"))
        cboForageDecFormat.Items.Add(Format(0, "0.00000"))
        cboForageDecFormat.Items.Add(Format(0, "0.000000"))

        cboConcDecFormat.Items.Add(Format(0, "0"))
        cboConcDecFormat.Items.Add(Format(0, "0.0"))
        cboConcDecFormat.Items.Add(Format(0, "0.00"))
        cboConcDecFormat.Items.Add(Format(0, "0.000"))
        cboConcDecFormat.Items.Add(Format(0, "0.0000"))
        cboConcDecFormat.Items.Add(Format(0, "0.00000"))
        cboConcDecFormat.Items.Add(Format(0, "0.000000"))

        cboMinDecFormat.Items.Add(Format(0, "0"))
        cboMinDecFormat.Items.Add(Format(0, "0.0"))
        cboMinDecFormat.Items.Add(Format(0, "0.00"))
        cboMinDecFormat.Items.Add(Format(0, "0.000"))
        cboMinDecFormat.Items.Add(Format(0, "0.0000"))
        cboMinDecFormat.Items.Add(Format(0, "0.00000"))
        cboMinDecFormat.Items.Add(Format(0, "0.000000"))

        cboCompDecFormat.Items.Add(Format(0, "0"))
        cboCompDecFormat.Items.Add(Format(0, "0.0"))
        cboCompDecFormat.Items.Add(Format(0, "0.00"))
        cboCompDecFormat.Items.Add(Format(0, "0.000"))
        cboCompDecFormat.Items.Add(Format(0, "0.0000"))
        cboCompDecFormat.Items.Add(Format(0, "0.00000"))
        cboCompDecFormat.Items.Add(Format(0, "0.000000"))

    End Sub

    ''' <summary>
    ''' Turns a stored pattern into the dropdown position to select, which equals its count of
    ''' decimal places, so "0.000" gives 3. The match is exact, so an empty string, a pattern with
    ''' extra spaces or one with more than six places falls back to 0, whole numbers.
    ''' </summary>
    Public Function Get_Decimal_Format_Index(ByVal DecimalStr As String) As Integer

        Select Case DecimalStr

            Case "0"
                Return 0
            Case "0.0"
                Return 1
            Case "0.00"
                Return 2
            Case "0.000"
                Return 3
            Case "0.0000"
                Return 4
            Case "0.00000"
                Return 5
            Case "0.000000"
                Return 6

            Case Else
                Return 0

        End Select

    End Function

    ''' <summary>
    ''' Inverse of Get_Decimal_Format_Index: position 4 gives "0.0000". Any position outside 0-6,
    ''' including -1 when nothing is selected, yields "0". A round trip such as
    ''' Get_Decimal_Format(Get_Decimal_Format_Index("0.00")) returns "0.00".
    ''' </summary>
    Public Function Get_Decimal_Format(ByVal Decimal_Index As Integer) As String

        Select Case Decimal_Index

            Case 0
                Return "0"
            Case 1
                Return "0.0"
            Case 2
                Return "0.00"
            Case 3
                Return "0.000"
            Case 4
                Return "0.0000"
            Case 5
                Return "0.00000"
            Case 6
                Return "0.000000"
            Case Else
                Return "0"

        End Select

    End Function

    ''' <summary>
    ''' The dialog opens on the current program font, and Settings is only replaced when the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub btnProgramFont_Click(sender As Object, e As EventArgs) Handles btnProgramFont.Click

        'Set the default font
        FontDialog.Font = Settings.ProgramFont

        'Get the selected font
        If FontDialog.ShowDialog = DialogResult.OK Then

            'Save it
            Settings.ProgramFont = FontDialog.Font

            'Update the font textbox
            txtProgramFont.Font = Settings.ProgramFont
            ' The text box is drawn in the chosen font and reads as name, a dash, then the size,
            ' for example "[name] - 9pt". CStr uses the current culture, so a fractional size can
            ' show a comma.
            txtProgramFont.Text = Settings.ProgramFont.Name + " - " + CStr(Settings.ProgramFont.Size) + "pt"

        End If

    End Sub

    ''' <summary>
    ''' Cancelling leaves both Settings and the preview panel untouched, because Settings is only
    ''' changed when the dialog returns OK.
    ''' </summary>
    Private Sub btnOddRowColor_Click(sender As Object, e As EventArgs) Handles btnOddRowColor.Click

        ColorDialog.Color = Settings.OddRowColor
        If ColorDialog.ShowDialog = DialogResult.OK Then
            Settings.OddRowColor = ColorDialog.Color
            panOddRowColor.BackColor = Settings.OddRowColor
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the odd-row colour: the value is stored and the preview panel is repainted
    ''' only when the dialog returns OK.
    ''' </summary>
    Private Sub btnEvenRowColor_Click(sender As Object, e As EventArgs) Handles btnEvenRowColor.Click

        ColorDialog.Color = Settings.EvenRowColor
        If ColorDialog.ShowDialog = DialogResult.OK Then
            Settings.EvenRowColor = ColorDialog.Color
            panEvenRowColor.BackColor = Settings.EvenRowColor
        End If

    End Sub

    ''' <summary>
    ''' Restores AliceBlue for odd rows and White for even rows straight into Settings without
    ''' asking, then repaints both preview panels.
    ''' </summary>
    Private Sub btnRowColorsDefaults_Click(sender As Object, e As EventArgs) Handles btnRowColorDefaults.Click

        Settings.OddRowColor = Color.AliceBlue
        Settings.EvenRowColor = Color.White
        panOddRowColor.BackColor = Settings.OddRowColor
        panEvenRowColor.BackColor = Settings.EvenRowColor

    End Sub

    ''' <summary>
    ''' Loads the report page. The stored zoom number is shown with a percent sign, so 100 becomes
    ''' "100%".
    ''' </summary>
    Public Sub SetUp_Report_Settings()

        With Settings

            'Report Options
            cboZoom.Text = .DefaultZoom & "%"

            ' The header and footer lists hold the same seventeen choices. The bracketed tokens,
            ' like the one in the default disclaimer, are stored as text.
            cboHeader.Items.Clear()
            cboHeader.Items.Add("[Farm Name]")
            cboHeader.Items.Add("[Company Name]")
            cboHeader.Items.Add("[User Name]")
            cboHeader.Items.Add("[Short Date]")
            cboHeader.Items.Add("[Long Date]")
            cboHeader.Items.Add("[Phone]")
            cboHeader.Items.Add("[Company Phone]")
            cboHeader.Items.Add("[Fax]")
            cboHeader.Items.Add("[EMail]")
            cboHeader.Items.Add("[Company Fax]")
            cboHeader.Items.Add("[User Name] - [Company Name]")
            cboHeader.Items.Add("[User Name] ([Company Name])")
            cboHeader.Items.Add("[Recipe Name]")
            cboHeader.Items.Add("[Program Version]")
            cboHeader.Items.Add("[Current Date/Time]")
            cboHeader.Items.Add("Prepared By:  [User Name] - [Company Name]")
            cboHeader.Items.Add("Report Generated On:  [Current Date/Time]")

            cboFooter.Items.Clear()
            cboFooter.Items.Add("[Farm Name]")
            cboFooter.Items.Add("[Company Name]")
            cboFooter.Items.Add("[User Name]")
            cboFooter.Items.Add("[Short Date]")
            cboFooter.Items.Add("[Long Date]")
            cboFooter.Items.Add("[Phone]")
            cboFooter.Items.Add("[Company Phone]")
            cboFooter.Items.Add("[Fax]")
            cboFooter.Items.Add("[EMail]")
            cboFooter.Items.Add("[Company Fax]")
            cboFooter.Items.Add("[User Name] - [Company Name]")
            cboFooter.Items.Add("[User Name] ([Company Name])")
            cboFooter.Items.Add("[Recipe Name]")
            cboFooter.Items.Add("[Program Version]")
            cboFooter.Items.Add("[Current Date/Time]")
            cboFooter.Items.Add("Prepared By:  [User Name] - [Company Name]")
            cboFooter.Items.Add("Report Generated On:  [Current Date/Time]")

            ' The stored header and footer are applied only after both lists are rebuilt, because
            ' clearing the items resets the current selection.
            cboHeader.Text = .ReportHeader
            cboFooter.Text = .ReportFooter

            chkShowRationResultsReportStatus.Checked = .ShowRationResultsReportStatus

            chkRationGrid_ShowCostPerHead.Checked = .OPS_Ration_Show_Cost_per_Head

            chkShowUnfedFeedsOnReports.Checked = .Show_Unfed_Recipe_Feeds_On_Reports

            chkShow_CR_Grid_Lines.Checked = .Show_Custom_Report_Grid_Lines

            txtDisclaimer.Text = .Disclaimer
            ' The disclaimer starts locked. It can only be edited through btnEditDisclaimer, which
            ' toggles between its edit and save states.
            txtDisclaimer.Enabled = False
            btnEditDisclaimer.Visible = True
            btnUseDefaultDisclaimer.Visible = True
            chkUseDisclaimer.Checked = .UseDisclaimer

            chkUseCompanyLogo.Checked = .UseLogo

        End With

    End Sub
    
    ''' <summary>
    ''' Two-state handler chosen by the button caption. "Edit Disclaimer" unlocks the box, and any
    ''' other caption is treated as a save request. Settings.Disclaimer is only written on a
    ''' successful save.
    ''' </summary>
    Private Sub btnEditDisclaimer_Click(sender As Object, e As EventArgs) Handles btnEditDisclaimer.Click

        If btnEditDisclaimer.Text = "Edit Disclaimer" Then

            'Unlock the textbox
            txtDisclaimer.Enabled = True
            btnEditDisclaimer.Text = "Save Changes"

        Else

            'Make sure they don't have any apostrophes
            If txtDisclaimer.Text.Contains("'") Then

                ' On rejection the box stays unlocked and the caption stays "Save Changes", so the
                ' user can correct the text and press again.
                MsgBox("Your disclaimer text cannot contain any apostrophes (').  Please remove them and try again.", MsgBoxStyle.Information, "Invalid Text in Disclaimer")

            Else

                'Save the disclaimer
                Settings.Disclaimer = txtDisclaimer.Text

                'Relock the disclaimer
                txtDisclaimer.Enabled = False
                btnEditDisclaimer.Text = "Edit Disclaimer"

            End If

        End If

    End Sub

    ''' <summary>
    ''' Replaces the text with the built-in wording, stores it in Settings at once and locks the
    ''' box. The wording contains no apostrophes, so it would also pass the check in the edit
    ''' handler.
    ''' </summary>
    Private Sub btnUseDefaultDisclaimer_Click(sender As Object, e As EventArgs) Handles btnUseDefaultDisclaimer.Click

        txtDisclaimer.Text = "Given the variability in management, environment, and other factors out of the control of [Company Name], no warranty or guarantee of animal performance is given or implied. The diet represented on this report is based upon the information available on the farm and [Company Name] can not be held responsible for misuse and/or misrepresentation of data. It is recommended you work closely with a nutritional professional at all times. If you have questions regarding these statements, please contact [Company Name] management."
        Settings.Disclaimer = txtDisclaimer.Text

        'Relock the disclaimer
        txtDisclaimer.Enabled = False

    End Sub

    ''' <summary>
    ''' Loads the feed options and rebuilds the password list box in the same order as
    ''' Settings.FeedPwds, so list positions and collection positions match.
    ''' </summary>
    Public Sub SetUp_Feeds_Settings()

        With Settings

            chkConfirmFeedUnlocking.Checked = .ConfirmFeedUnlocking
            chkConfirmFeedRemoval.Checked = .ConfirmFeedRemoval
            chkAutoOverwriteExistingFeeds.Checked = .Auto_Overwrite_Existing_Feeds_On_Transfer
            chkShowLastUpdateDateColumn.Checked = .Feeds_CPM_Show_Last_Update_Date
            chkAutoUpdateOptFCs.Checked = .Auto_Update_Opt_Feed_Costs

            'Feed passwords
            lstFeedPasswords.Items.Clear()
            ' The remove button is enabled only when at least one password exists.
            If .FeedPwds.Count > 0 Then
                For i = 0 To .FeedPwds.Count - 1
                    lstFeedPasswords.Items.Add(.FeedPwds.Item(i))
                Next
                btnRemoveFeedPassword.Enabled = True
            Else
                btnRemoveFeedPassword.Enabled = False
            End If

        End With

    End Sub

    ''' <summary>
    ''' Adds a feed password created through the password dialog.
    ''' </summary>
    Private Sub btnAddFeedPassword_Click(sender As Object, e As EventArgs) Handles btnAddFeedPassword.Click

        'Clear the password variable
        EnteredPwd = ""

        'Create a new instance of the password dialog
        dlgCP = New frmCreatePassword("Feed Password")

        'Display it and let them create a password
        dlgCP.ShowDialog()

        'If "CANCEL" was not returned, then add that password to the library
        If EnteredPwd <> "" And EnteredPwd <> "CANCEL" Then

            ' A password already in the collection is skipped without any message. A new one is
            ' appended to the collection and the list box together, keeping their order aligned.
            If Not Settings.FeedPwds.Contains(EnteredPwd) Then
                Settings.FeedPwds.Add(EnteredPwd)
                lstFeedPasswords.Items.Add(EnteredPwd)
                btnRemoveFeedPassword.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies the dialog's password into EnteredPwd, which btnAddFeedPassword_Click reads once
    ''' ShowDialog returns.
    ''' </summary>
    Private Sub dlgCP_PasswordCreated(sender As Object, e As EventArgs) Handles dlgCP.PasswordCreated

        EnteredPwd = dlgCP.Password

    End Sub

    ''' <summary>
    ''' Removes the selected feed password after confirmation.
    ''' </summary>
    Private Sub btnRemoveFeedPassword_Click(sender As Object, e As EventArgs) Handles btnRemoveFeedPassword.Click

        Dim SeldIdx As Integer = lstFeedPasswords.SelectedIndex
        Dim SeldPW As String = CStr(lstFeedPasswords.SelectedItem)

        ' SelectedIndex is -1 when nothing is selected, which sends control to the prompt at the
        ' end.
        If SeldIdx >= 0 Then

            ' Only Cancel aborts, so OK, or any other result, proceeds with the removal.
            If MsgBox("Are you sure you wish to remove Feed Password: '" & SeldPW & "'?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Confirm Password Removal") <> MsgBoxResult.Cancel Then

                With Settings

                    'Remove it if possible
                    If .FeedPwds.Count > 0 Then

                        'Find the item
                        Dim PWIdx As Integer = -1
                        ' Searches by value and stops at the first match. Since the add handler
                        ' refuses duplicates, there is at most one. If no match is found, nothing
                        ' is changed.
                        For i = 0 To .FeedPwds.Count - 1

                            If .FeedPwds(i) = SeldPW Then
                                PWIdx = i
                                Exit For
                            End If

                        Next

                        'If we found it, then remove it
                        If PWIdx >= 0 Then

                            'Remove it from the collection
                            .FeedPwds.RemoveAt(PWIdx)

                            'Remove it from the listbox
                            lstFeedPasswords.Items.Clear()
                            ' The list box is rebuilt from the collection rather than having one
                            ' item removed, so both stay identical. The remove button is disabled
                            ' once the last password is gone.
                            If .FeedPwds.Count > 0 Then
                                For i = 0 To .FeedPwds.Count - 1
                                    lstFeedPasswords.Items.Add(.FeedPwds.Item(i))
                                Next
                                btnRemoveFeedPassword.Enabled = True
                            Else
                                btnRemoveFeedPassword.Enabled = False
                            End If

                        End If

                    End If

                End With

            End If

        Else

            'Otherwise, bug them to select a PW
            MsgBox("No password is selected.  Please select the one you wish to remove and try again.", MsgBoxStyle.Information, "No Password Selected")

        End If

    End Sub

    ''' <summary>
    ''' Loads the recipe-screen page. The thirteen sound names are looked up through RM.GetString so
    ''' they appear translated.
    ''' </summary>
    Public Sub SetUp_Recipe_Screen_Settings()

        With Settings

            With cboRationShotSound.Items
                .Clear()
                .Add(RM.GetString("None"))
                .Add(RM.GetString("Shutter Click"))
                .Add(RM.GetString("Cow"))
                .Add(RM.GetString("Toy Cow"))
                .Add(RM.GetString("Bus Horn"))
                .Add(RM.GetString("Chimp"))
                .Add(RM.GetString("Hand Clap"))
                .Add(RM.GetString("Cork Pop"))
                .Add(RM.GetString("Laser"))
                .Add(RM.GetString("Mechanical"))
                .Add(RM.GetString("Beep"))
                .Add(RM.GetString("Gun - 357 Magnum"))
                .Add(RM.GetString("Gun - 38 cal"))
            End With
            ' The stored number is used directly as the list position, so the item order above
            ' must follow the numbering of Ration_Shots_Sound_Value. A value of 13 or more makes
            ' the SelectedIndex assignment throw.
            cboRationShotSound.SelectedIndex = .Ration_Shots_Sound_Value

            chkAutoCreateFirstRationShot.Checked = .Auto_Create_First_Ration_Shot

            chkShowRationShotsWarning.Checked = .Recipes_RationShots_Warning

            ' Only the exact text "CNCPS" selects that equation. Anything else, including an empty
            ' or lower-case value, selects NRC.
            If .Pred_DMI_Equation = "CNCPS" Then
                radPredDMI_CNCPS.Checked = True
            Else
                radPredDMI_NRC.Checked = True
            End If


            With cboFeedingSheet_AltColumnShading.Items
                .Clear()
                .Add(RM.GetString("None"))
                .Add(RM.GetString("Light"))
                .Add(RM.GetString("Dark"))
            End With

            chkMultipleRecipeScreens.Checked = .Multiple_Recipe_Screens

            ' The stored shading number is the list position: 0 None, 1 Light, 2 Dark.
            cboFeedingSheet_AltColumnShading.SelectedIndex = .FeedingSheet_Report_Column_Shading

            chkSpanishFeedingSheets.Checked = .Print_Feeding_Sheet_In_Spanish

            chkUpdateRS_Feeds.Checked = .Update_Feed_Edits_On_Ration_Shots

            chkShowSnapshotColumns.Checked = .Recipes_Show_Snapshot_Columns

            chkConfirmSanpshotWorkingSwitch.Checked = .Recipes_Confirm_Snapshot_Working_Transfer

        End With

    End Sub

    ''' <summary>
    ''' Plays the sound held in Settings, not whatever the dropdown currently shows. Playback runs
    ''' in the background so the form stays responsive. Each call's exceptions are caught and
    ''' discarded, so a sound that fails to play simply stays silent.
    ''' </summary>
    Private Sub btnPlayRationShotSound_Click(sender As Object, e As EventArgs) Handles btnPlayRationShotSound.Click

        Select Case Settings.Ration_Shots_Sound_Value
            Case RationShotSound.ShutterClick
                Try
                    My.Computer.Audio.Play(My.Resources.ShutterClick, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.Cow
                Try
                    My.Computer.Audio.Play(My.Resources.Cow, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.ToyCow
                Try
                    My.Computer.Audio.Play(My.Resources.ToyCow, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.BusHorn
                Try
                    My.Computer.Audio.Play(My.Resources.BusHorn, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.Chimp
                Try
                    My.Computer.Audio.Play(My.Resources.Chimp, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.HandClap
                Try
                    My.Computer.Audio.Play(My.Resources.HandClap, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.CorkPop
                Try
                    My.Computer.Audio.Play(My.Resources.CorkPop, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.Laser
                Try
                    My.Computer.Audio.Play(My.Resources.Laser, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.Mechanical
                Try
                    My.Computer.Audio.Play(My.Resources.Mechanical, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.SyntheticBeep
                Try
                    My.Computer.Audio.Play(My.Resources.SyntheticBeep, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.Gun357
                Try
                    My.Computer.Audio.Play(My.Resources.Gun357, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case RationShotSound.Gun38
                Try
                    My.Computer.Audio.Play(My.Resources.Gun38, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            ' None returns without playing anything. A value that matches no case also falls
            ' through silently.
            Case RationShotSound.None
                Return
        End Select

    End Sub

    ''' <summary>
    ''' Farm_Excluded_Reports packs the excluded multi-group reports into one number, where a marked
    ''' position means hidden. The boxes therefore show the inverse.
    ''' </summary>
    Private Sub SetUp_Farm_Locations_Cattle_Screen_Options()

        With Settings

            ' Zero means nothing is excluded, so all three reports are shown without unpacking the
            ' value.
            If .Farm_Excluded_Reports = 0 Then
                chkShowMultiGroupReport.Checked = True
                chkShowGroupRationComparisonReport.Checked = True
                chkShowMultiGroupCustomReport.Checked = True
            Else
                ' Positions 0, 1 and 2 of the unpacked array belong to the multi-group report, the
                ' group ration comparison and the multi-group custom report. Each entry is
                ' negated, so an excluded report leaves its box unchecked.
                Dim ERs As Array = Convert_Value_To_Bit_Positions(.Farm_Excluded_Reports)
                chkShowMultiGroupReport.Checked = CBool(Not ERs(0))
                chkShowGroupRationComparisonReport.Checked = CBool(Not ERs(1))
                chkShowMultiGroupCustomReport.Checked = CBool(Not ERs(2))
            End If

            chkLocationsShowFullInputs.Checked = .Locations_Full_Inputs
            chkCattleShowFullInputs.Checked = .Cattle_Full_Inputs

        End With

    End Sub

    ''' <summary>
    ''' Loads the feeds-screen options from two packed exclusion values, one for the expanded feed
    ''' tabs and one for the edit-dialog sections.
    ''' </summary>
    Private Sub SetUp_Feeds_Screen_Options()

        With Settings

            'Expanded Feed edit dialog excluded items
            Dim xTIs As Array = Convert_Value_To_Bit_Positions(CInt(.Feeds_Expanded_Excluded_Tabs))
            ' Item i of the checklist is driven by position i of the unpacked array. The array
            ' must therefore have at least as many positions as the list has items, and a marked
            ' position unchecks its item.
            For i = 0 To clbExpandedFeeds.Items.Count - 1
                clbExpandedFeeds.SetItemChecked(i, CBool(Not xTIs(i)))
            Next

            'Show the Expanded option
            chkShowExpandedFeeds.Checked = .Feeds_Show_Expanded_Option

            'Edit Feeds Dialog excluded items
            Dim xEFDIs As Array = Convert_Value_To_Bit_Positions(CInt(.Feeds_Edit_Dialog_Excluded_Sections))
            ' Same inverse mapping as above, for the sections of the edit-feeds dialog.
            For i = 0 To clbEditFeedsDialog.Items.Count - 1
                clbEditFeedsDialog.SetItemChecked(i, CBool(Not xEFDIs(i)))
            Next

            chkShowNonCompanyFeedbanks.Checked = .MyFeedbanks_Show_Non_Company_Feedbanks
            chkShowJALNENEXFeedbank.Checked = .MyFeedbanks_Show_JALNENEX_Feedbank

        End With

    End Sub

    ''' <summary>
    ''' Checks every expanded-feed item. Only the checklist changes here, and nothing is written to
    ''' Settings.
    ''' </summary>
    Private Sub btnFeedsExpanded_SelectAll_Click(sender As Object, e As EventArgs) Handles btnFeedsExpanded_SelectAll.Click

        With clbExpandedFeeds
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, True)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Unchecks every expanded-feed item. Settings is not touched.
    ''' </summary>
    Private Sub btnFeedsExpanded_ClearAll_Click(sender As Object, e As EventArgs) Handles btnFeedsExpanded_ClearAll.Click

        With clbExpandedFeeds
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Checks every item of the edit-feeds dialog list without changing Settings.
    ''' </summary>
    Private Sub btnEditFeedDialog_SelectAll_Click(sender As Object, e As EventArgs) Handles btnEditFeedDialog_SelectAll.Click

        With clbEditFeedsDialog
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, True)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Unchecks every item of the edit-feeds dialog list without changing Settings.
    ''' </summary>
    Private Sub btnEditFeedDialog_ClearAll_Click(sender As Object, e As EventArgs) Handles btnEditFeedDialog_ClearAll.Click

        With clbEditFeedsDialog
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With

    End Sub

End Class
