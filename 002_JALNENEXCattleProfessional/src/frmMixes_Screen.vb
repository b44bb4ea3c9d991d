Imports System.Math
Imports JALNENEX.Cattle_Class_Library
Imports MathNet.Numerics.Statistics

Partial Public Class frmMixes
	Inherits Form

#Region "Variable and Control Declarations"

#End Region

#Region "Set Up Code"


    ''' <summary>
    ''' mixToShow is matched against full feed IDs, not against the combo text with its suffixes.
    ''' OnlyMixList skips the grid, feedbank and optimizer setup, but labels and the mix list are
    ''' always rebuilt.
    ''' </summary>
    Public Sub SetUp(ByVal Optional mixToShow As String = "", ByVal Optional OnlyMixList As Boolean = False)
        '=========================================================================================
        '  Note - The up navigation from the Reports screen to the Mixes screen results in
        '         calls to the Setup procedures because a flag is made to insure that the screen
        '         is reconfigured to show only the Mix List and optionally a single Report.
        '         For this reason the screen is set up here to accomodate handling
        '         of input parameters, mixToShow, and OnlyMixList.
        '-----------------------------------------------------------------------------------------
        SettingUp = True

        ' The progress maximum is 100. The fixed steps below and one step per farm feed all count
        ' against it.
        Me.Text = RM.GetString("Mixes")

        '--- Reset row height of outputsgrid - which can be changed if on Design Mix Tab.
        tlpMix.RowStyles(5).Height = 0


        'Start a progress bar on the status bar...
        Status_Start_Progress(RM.GetString("Setting Up") & " '" & RM.GetString("Mixes"), 100)

        '  ...Update the progress bar.
        Status_Increment_Progress(1, "")

        '--- Initiate the fed recipe list.
        Fed_Recipe_Names = FarmDB_Get_Fed_Recipe_Names()

        '  ...Update the progress bar.
        Status_Increment_Progress(1, "")

        ' Reset on every setup, so safe min/max values start hidden.
        ShowSafeMinMaxValues = False

        '  ...Set all screen text to localized language.
        Me.SuspendLayout()

        tbtnCreateMix.Text = RM.GetString("Create Mix")
        cbtnManageMixes.Text = RM.GetString("Manage Mixes")

        tbtnMnuCreateMix.Text = RM.GetString("Create Mix")
        tbtnMnuCopyMix.Text = RM.GetString("Copy Mix")
        tbtnReorderMixes.Text = RM.GetString("Reorder Mixes")
        tbtnExportMixes.Text = RM.GetString("Export Mixes")
        tbtnRenameMix.Text = RM.GetString("Rename Mix")
        tbtnReorderMixFeeds.Text = RM.GetString("Reorder Mix Feeds")
        tbtnRemoveMixFeeds.Text = RM.GetString("Remove Mix Feeds")
        tbtnDeleteMix.Text = RM.GetString("Delete Mix")
        cbtnMO_Templates.Text = RM.GetString("Templates")
        cbtnOptimize.Text = RM.GetString("Optimize")

        sbtnOptFCs_DM.Text = RM.GetString("Opt. FCs (DM)")
        sbtnOptFCs_DM.OffText = RM.GetString("HIDE")
        sbtnOptFCs_DM.OnText = RM.GetString("SHOW_")
        sbtnOptFCs_AF.Text = RM.GetString("Opt. FCs (AF)")
        sbtnOptFCs_AF.OffText = RM.GetString("HIDE")
        sbtnOptFCs_AF.OnText = RM.GetString("SHOW_")

        lblSnapshots.Text = RM.GetString("Snapshots")
        sbtnSnapshots.Text = String.Empty
        sbtnSnapshots.OffText = RM.GetString("OFF")
        sbtnSnapshots.OnText = RM.GetString("ON")

        lblOutputsBasis.Text = RM.GetString("Outputs Basis")
        sbtnOutputsBasis.Text = String.Empty
        sbtnOutputsBasis.OffText = RM.GetString("DM")
        sbtnOutputsBasis.OnText = RM.GetString("As-Fed")


        '  ...Update the progress bar.
        Status_Increment_Progress(1, "")

        lblBatchSize.Text = RM.GetString("Batch Size")
        lblBatchSizeBasis.Text = RM.GetString("Batch Size Basis")
        radDM.Text = RM.GetString("DM")
        radAsFed.Text = RM.GetString("As-Fed")

        lblFloatIngredient.Text = RM.GetString("Filler Ingredient")

        btnSaveChanges.Text = RM.GetString("Save Changes")
        btnReset.Text = RM.GetString("Reset")

        chkIndWorkingPrice.Text = RM.GetString("Auto-Compute Mix Price?")
        lblPrice.Text = RM.GetString("Price")

        lblSearchIn.Text = RM.GetString("Search In")
        lblSearchFor.Text = RM.GetString("Search For")
        lblFeedType_Search.Text = RM.GetString("Feed Type")

        btnNotes_Save.Text = RM.GetString("Save")
        btnNotes_Cancel.Text = RM.GetString("Cancel")

        chkCF_MA.Text = RM.GetString("Ingredients")
        chkShowSourceIDs_MA.Text = RM.GetString("Show Source-IDs")
        lblSortBy_MA.Text = RM.GetString("Sort By")
        lblOrder_MA.Text = RM.GetString("Order")
        If My.Settings.Metric Then
            lblAFAmt_MA.Text = RM.GetString("kg As-Fed")
        Else
            lblAFAmt_MA.Text = RM.GetString("lbs As-Fed")
        End If

        '  ...Update the progress bar.
        Status_Increment_Progress(1, "")

        lblNumDecPlaces_MA.Text = RM.GetString("Number of Decimal Places")
        chkConstFeedCost_MA.Text = RM.GetString("Constituent Feed Costs")
        chkWA_MA.Text = RM.GetString("Nutrient Weighted Averages")
        chkExclude_Zero_Inclusion_Feeds_MA.Text = RM.GetString("Exclude Feeds with Zero Inclusion")

        lblNotes_MA.Text = RM.GetString("Notes")
        btnSaveNote_MA.Text = RM.GetString("Save")
        btnCancelNote_MA.Text = RM.GetString("Cancel")
        chkMixNotes_MA.Text = RM.GetString("Include Mix Notes")

        lblRation_MF.Text = RM.GetString("Ration")
        chkIngredientDetail_MF.Text = RM.GetString("Ingredient Detail")

        '  ...Update the progress bar.
        Status_Increment_Progress(1, "")

        lblSortBy_MF.Text = RM.GetString("Sort By")
        lblOrder_MF.Text = RM.GetString("Order")
        chkNutrientAnalysis_MF.Text = RM.GetString("Show Nutrient Analysis")
    lblNumDecPlaces_MF.Text = RM.GetString("Number of Decimal Places")
        chkExclude_Zero_Inclusion_Feeds_MF.Text = RM.GetString("Exclude Feeds with Zero Inclusion")

        lblNotes_MF.Text = RM.GetString("Notes")
        btnSaveNote_MF.Text = RM.GetString("Save")
        btnCancelNote_MF.Text = RM.GetString("Cancel")
        chkMixNotes_MF.Text = RM.GetString("Include Mix Notes")

        lblRation.Text = RM.GetString("Ration")

        lblPreviewWarning.Text = "* " & RM.GetString("Preview-only.") & "  " &
            RM.GetString("Ration ingredients and Ration Outputs can only be edited on the Recipes screen.")

        '  ...Update the progress bar.
        Status_Increment_Progress(1, "")

        ' Grid appearance, switch states and feedbank lists are only set when the full screen is
        ' shown.
        If Not OnlyMixList Then

            fpMixFeeds.InterfaceRenderer = ei
            fpMixOutputs.InterfaceRenderer = ei
            fpFeedbankFeeds.InterfaceRenderer = ei
            fpCompData.InterfaceRenderer = ei

            fpMixFeeds.BackColor = Color.White

            fpMixFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            fpMixFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            fpMixFeeds.EditModeReplace = True
            fpMixFeeds.EditModePermanent = True

            fpMixOutputs.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            fpMixOutputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never

            ' Row 0 takes the odd-row colour and row 1 the even-row colour, so rows alternate from
            ' the user settings.
            fpMixOutputs.ActiveSheet.AlternatingRows(0).BackColor = My.Settings.OddRowColor
            fpMixOutputs.ActiveSheet.AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            fpMixOutputs2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            fpMixOutputs2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            fpMixOutputs2.ActiveSheet.AlternatingRows(0).BackColor = My.Settings.OddRowColor
            fpMixOutputs2.ActiveSheet.AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            ' Switch states are restored from the saved user settings, not from their designer
            ' defaults.
            sbtnOptFCs_DM.Value = My.Settings.Mixes_Show_Opt_FCs_DM
            sbtnOptFCs_AF.Value = My.Settings.Mixes_Show_Opt_FCs_AF

            sbtnSnapshots.Value = My.Settings.Mixes_Show_Snapshot_Columns

            cont_OutputsBasis.Visible = True
            sbtnOutputsBasis.Value = My.Settings.Mixes_Screen_Outputs_AsFed_Basis

            '  ...Update the progress bar.
            Status_Increment_Progress(1, "")


            SetUp_Feedbanks_List(True)    'Sets up both Feedbanks and Feedbank Subgroup lists.

            '  ...Update the progress bar.
            Status_Increment_Progress(1, "")

        End If

        '----------------------------------------------------
        '  When forms can go up and down...
        selMix = mixToShow


        '------------------------------------------------------------------------------------------------------------
        '  Populate Mix combo from the Farm if mixes exist...
        cboMixFeeds.Items.Clear()
        ' All three lists are rebuilt from scratch, so entries from an earlier setup never carry
        ' over.
        Mix_ID_List = New List(Of String)
        Padlocked_Mix_IDs = New List(Of String)
        PWD_Protected_Mix_IDs = New List(Of String)
        If Farm.Feeds.Count > 0 Then
            For F = 0 To Farm.Feeds.Count - 1
                Dim FID As String = Farm.FeedIDs(F)
                ' Only composite feeds are listed. Other feeds still advance the progress bar.
                If Farm(FID).IsComposite Then
                    Dim LockedMix_ID As Boolean = False
                    'Check if mix is unfed .....................
                    Dim UnfedMix_ID As Boolean
                    ' A mix counts as unfed when no fed recipe uses its ID.
                    If FarmDB_Get_Fed_Recipes_with_FeedID(Fed_Recipe_Names, FID).Count > 0 Then
                        UnfedMix_ID = False
                    Else
                        UnfedMix_ID = True
                    End If
                    '  ...check padlock status to set LockedMix_ID flag.
                    LockedMix_ID = Farm(FID).Unlockable
                    Dim Mix_IsPwdProtected As Boolean = False
                    '  ...check for Mix_ID-based password existence to set Mix_IsPwdProtected flags.
                    Mix_IsPwdProtected = False      'Indicates that the Mix ID itself is password protected.
                    Dim Mix_PwdIsOpen As Boolean = False
                    ' A password on the mix itself is "open" only when that password is already
                    ' recorded. A mix with password-protected feeds but no own password is marked
                    ' protected and is never open, so it is tagged "Pwd Protected".
                    If Farm(FID).PWD <> "" Then     'This is a password protected Mix.
                        Mix_IsPwdProtected = True
                        If Not Feed_Password_Present(Farm(FID).PWD) Then
                            '  ...Do Not Show contents of a password Protected Mix unless the Password has been entered and recorded in MyFarm.
                            Mix_PwdIsOpen = False
                        Else    ' The PWD is already recorded in the Farm.
                            Mix_PwdIsOpen = True
                        End If
                    ElseIf Farm(FID).Has_PwdProtected_Feeds Then
                        Mix_IsPwdProtected = True
                    End If

                    '  ...Check padlock status to set NotUnlocked flag.
                    Dim NotUnlocked As Boolean
                    ' NotUnlocked is False only for an Unlockable mix whose Source equals the
                    ' current UserID. Such a mix gets no lock or password tag and is never added
                    ' to the protected or padlocked lists.
                    If LockedMix_ID Then
                        If My.Settings.UserID = Farm(FID).Source Then
                            NotUnlocked = False
                        Else
                            NotUnlocked = True
                        End If
                    Else
                        NotUnlocked = True
                    End If
                    ' The ID is added here and its combo entry at the end of this block, one for
                    ' one, which keeps both lists index-aligned.
                    Mix_ID_List.Add(FID)
                    ' The display text is built from the simplest ID plus suffixes in a fixed
                    ' order, e.g. "<simplest ID>  (Pwd Protected)  (UNFED)".
                    Dim MixID As String = GetSimplestFeedID(FID)
                    If NotUnlocked Then
                        ' The password tag takes priority over the lock tag. A password-protected
                        ' mix is never also tagged Locked or Padlocked.
                        If Mix_IsPwdProtected Then
                            If Mix_PwdIsOpen Then
                                MixID &= "  (" & RM.GetString("Pwd Open") & ")"
                            Else
                                MixID &= "  (" & RM.GetString("Pwd Protected") & ")"
                                PWD_Protected_Mix_IDs.Add(FID)
                            End If
                        ElseIf LockedMix_ID Then
                            MixID &= "  (" & RM.GetString("Locked") & ")"
                        Else
                            ' Reached when Unlockable is False.
                            MixID &= "  (" & RM.GetString("Padlocked") & ")"
                            Padlocked_Mix_IDs.Add(FID)
                        End If
                    End If
                    If UnfedMix_ID Then MixID &= "  (" & RM.GetString("UNFED") & ")"
                    cboMixFeeds.Items.Add(MixID)
                End If
                '  ...Update the progress bar.
                Status_Increment_Progress(1, "")
            Next
        End If

        '--- Adjust menu to that there can only be one option to reorder Mixes if there is only one Mix.
        If Mix_ID_List.Count > 1 Then
            tbtnReorderMixes.Enabled = True
        Else
            tbtnReorderMixes.Enabled = False
        End If

        '--- Adjust menu to that there can only be one option to export Mixes if there is only one Mix.
        If Mix_ID_List.Count > 0 Then
            tbtnExportMixes.Enabled = True
        Else
            tbtnExportMixes.Enabled = False
        End If

        SettingUp = False

        ' With no requested mix, the first mix not in PWD_Protected_Mix_IDs is selected, or -1
        ' when there are none.
        If mixToShow = "" Then
            cboMixFeeds.SelectedIndex = First_OK_Mix_Index()
        Else
            'Set Selected Index to Selected Mix...
            Dim IndexToShow As Integer = -1
            If Mix_ID_List.Count > 0 Then
                For M = 0 To Mix_ID_List.Count - 1
                    If Mix_ID_List(M) = mixToShow Then
                        IndexToShow = M
                        Exit For
                    End If
                Next
            End If
            If IndexToShow >= 0 Then
                Try
                    cboMixFeeds.SelectedIndex = IndexToShow
                Catch ex As Exception
                    ' If setting the index throws, this falls back to the first entry when one
                    ' exists. An exception thrown here is not caught.
                    If cboMixFeeds.Items.Count > 0 Then cboMixFeeds.SelectedIndex = 0
                End Try
            End If
        End If

        '  ...and update the progress bar.
        If selMix = "" Then
            orgMix = Nothing
            Mix = Nothing
            snapMix = Nothing
            optMix = Nothing
            SetUp_Mix()
            SetUp_Mix_Feeds_Grid()
            My.Settings.Composites_Show_Feeds = True
            My.Settings.Save()
        End If
        Status_Increment_Progress(1, "")

        ' Raised again so the control changes below happen under the setup flag.
        SettingUp = True
        ShowImportFeeds = False

        If Not OnlyMixList Then
            btnImport.Tag = "FALSE"
            btnImport.Text = RM.GetString("IMPORT")
            ' Width 100 on column 0 and 0 on column 2 hides the import panel. This matches
            ' btnImport.Tag = "FALSE".
            tlpMixOutputs.ColumnStyles.Item(0).Width = 100
            tlpMixOutputs.ColumnStyles.Item(2).Width = 0

            If My.Settings.Metric Then
                UnitsStr = RM.GetString("kg/day")
            Else
                UnitsStr = RM.GetString("lbs/day")
            End If

            fpCompData.InterfaceRenderer = ei

            fpCompData.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            fpCompData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            fpCompData.BackColor = Color.White
            fpCompData.EditModePermanent = True
            fpCompData.EditModeReplace = True

            btnOutputs2.Tag = "FALSE"
            btnOutputs2.Text = RM.GetString("OUTPUTS")
            ' The optimizer tab's outputs panel starts hidden in the same way, matching
            ' btnOutputs2.Tag = "FALSE".
            tlpOptimizerTab.ColumnStyles.Item(0).Width = 100
            tlpOptimizerTab.ColumnStyles.Item(2).Width = 0

            lblBasis.Text = RM.GetString("Display Basis")
            ' Item order sets the index meaning: 0 = Dry Matter, 1 = As-Fed, 2 = Both. These texts
            ' are not localized.
            cboBasis.Items.Clear()
            cboBasis.Items.Add("Dry Matter")
            cboBasis.Items.Add("As-Fed")
            cboBasis.Items.Add("Both")

            ' The saved basis must be 0 to 2. A ComboBox rejects any other index with an
            ' ArgumentOutOfRangeException.
            cboBasis.SelectedIndex = My.Settings.Mixes_Optimizer_Basis

            lblDesignAFAmt.Text = RM.GetString("Design AF Amount")

            btnOptimize.Text = RM.GetString("Optimize")
            btnAccept.Text = RM.GetString("Accept Solution")

            cboOrder_MA.Items.Clear()
            cboOrder_MA.Items.Add(RM.GetString("Ascending"))
            cboOrder_MA.Items.Add(RM.GetString("Descending"))

            ' Item order sets the index meaning: 0 None, 1 Feed Name, 2 Dry Matter Amount, 3
            ' As-Fed Amount. The MF list below uses the same order.
            cboSortBy_MA.Items.Clear()
            cboSortBy_MA.Items.Add(RM.GetString("None"))
            cboSortBy_MA.Items.Add(RM.GetString("Feed Name"))
            cboSortBy_MA.Items.Add(RM.GetString("Dry Matter Amount"))
            cboSortBy_MA.Items.Add(RM.GetString("As-Fed Amount"))

            lblNotes_MA.Text = RM.GetString("Notes")
            chkMixNotes_MA.Text = RM.GetString("Include Mix Notes")

            '--- Set up the Mix Feed sorting options list.
            cboOrder_MF.Items.Clear()
            cboOrder_MF.Items.Add(RM.GetString("Ascending"))
            cboOrder_MF.Items.Add(RM.GetString("Descending"))

            cboSortBy_MF.Items.Clear()
            cboSortBy_MF.Items.Add(RM.GetString("None"))
            cboSortBy_MF.Items.Add(RM.GetString("Feed Name"))
            cboSortBy_MF.Items.Add(RM.GetString("Dry Matter Amount"))
            cboSortBy_MF.Items.Add(RM.GetString("As-Fed Amount"))

            ' Runs only on the full screen, after the sort lists are filled.
            SetUp_MixOutputTemplatesList()

            fpRecipe.InterfaceRenderer = ei
            fpRecipe.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        End If

        '  ...Update the progress bar.
        Status_Increment_Progress(1, "")

        ' Both previews hide their navigation panel whether or not OnlyMixList is set.
        PrintPreview_MA.NavigationPanelVisible = False
        PrintPreview_MF.NavigationPanelVisible = False

        Me.ResumeLayout()
        SettingUp = False

        '  ...End the progress bar.
        Status_End_Progress("")

        '--- Enable license to use the Mix Optimizer.
        MixOptAvailable = Mix_Optimizer

        '--- Keep Mix Feed ration from being adjusted when form size changes.
        tlpMix.RowStyles(5).Height = 0

        ' Takes effect only if the form has not been shown yet.
        StartPosition = FormStartPosition.CenterScreen

    End Sub
    ''' <summary>
    ''' Returns an index valid for both Mix_ID_List and cboMixFeeds, or -1 when the list is empty or
    ''' every mix is password protected. Padlocked and Locked mixes can still be returned.
    ''' </summary>
    Private Function First_OK_Mix_Index() As Integer
        '--- Finds the first mix in the list that is not password protected, if any.
        If Mix_ID_List.Count > 0 Then
            For i = 0 To Mix_ID_List.Count - 1
                If Not PWD_Protected_Mix_IDs.Contains(Mix_ID_List.Item(i)) Then
                    Return i
                End If
            Next
        End If
        Return -1
    End Function


#End Region

End Class
