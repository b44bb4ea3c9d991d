' Builds the mix screen of frmMixes for the current mix. SetUp_Mix resets the lock and password
' flags, loads the saved batch size, basis and float ingredient, and decides which buttons and
' panels are enabled, then rebuilds the feeds grid and outputs. SetUp_Ration_Lists fills two
' ration combos with one entry for each group fed a recipe containing the mix. SettingUp is held
' True while code sets controls, so change handlers such as
' cboFloatIngredient_SelectedIndexChanged skip saving. Float combo item 0 is "None", so combo
' index n maps to Float_Ingredient_IDs(n - 1).
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

#Region "Code for class"

    ''' <summary>
    ''' Saves the chosen float ingredient together with the current batch settings, then redraws the
    ''' feeds grid and resizes the tab. It is ignored while SettingUp is True, so SetUp_Mix can fill
    ''' and select the combo without writing to the database.
    ''' </summary>
    Private Sub cboFloatIngredient_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFloatIngredient.SelectedIndexChanged

        If SettingUp = False Then
            Dim indx As Integer = cboFloatIngredient.SelectedIndex
            ' Index 0 is "None" and -1 means nothing is selected, and both clear the float
            ' ingredient. For example, index 3 picks Float_Ingredient_IDs(2), the third feed of
            ' the mix.
            If indx <= 0 Then
                Float_Ingredient_ID = ""
            Else
                Float_Ingredient_ID = Float_Ingredient_IDs(indx - 1)
            End If
            Call FarmDB_Set_Mixes_Screen_Values(Mix.ID, BatchSize, BatchSize_DM_Basis, Float_Ingredient_ID)
            Call SetUp_Mix_Feeds_Grid()
            Call Size_Mix_Tab(False)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the ration lists from scratch. Recipes, Locations and Cattle stay parallel to the
    ''' combo items, so entry i of each list describes combo item i in both cboRation and
    ''' cboRation_MF.
    ''' </summary>
    Public Sub SetUp_Ration_Lists()

        cboRation.Items.Clear()
        cboRation_MF.Items.Clear()

        Recipes = New List(Of String)
        Locations = New List(Of String)
        Cattle = New List(Of String)

        If IsNothing(Mix) = False Then

            Dim nms As List(Of String) = New List(Of String)
            ' The progress bar advances by 5 before and after the recipe lookup and once for each
            ' recipe.
            Call Increment_Mix_Progress(5, "")
            nms = FarmDB_Get_Fed_Recipes_with_FeedID(Fed_Recipe_Names, snapMix.ID)
            Call Increment_Mix_Progress(5, "")

            If IsNothing(nms) = False Then
                If nms.Count > 0 Then

                    Dim nm As String
                    For Each nm In nms
                        Dim locs, cattl As List(Of String)
                        ' Fills locs and cattl by reference. The loop below indexes cattl with the
                        ' positions of locs, so the two lists are read as pairs.
                        Call FarmDB_Get_Groups_Fed_Recipe(nm, locs, cattl)
                        Call Increment_Mix_Progress(5, "")

                        If IsNothing(locs) = False Then
                            If locs.Count > 0 Then

                                Dim i As Integer
                                For i = 0 To locs.Count - 1
                                    Recipes.Add(nm)
                                    Locations.Add(locs(i))
                                    Cattle.Add(cattl(i))
                                    ' The item text is "recipe (location.cattle)". For example,
                                    ' recipe R1 fed at location Pen2 to cattle Steers shows as "R1
                                    ' (Pen2.Steers)".
                                    cboRation.Items.Add(nm & " (" & locs(i) & "." & cattl(i) & ")")
                                    cboRation_MF.Items.Add(nm & " (" & locs(i) & "." & cattl(i) & ")")
                                Next i

                            End If
                        End If

                    Next

                End If
            End If

        End If

        ' Selecting the first entry happens under SettingUp, so selection handlers do not act on
        ' it. Both combos end up showing the same first entry, or nothing when the list is empty.
        SettingUp = True
        If cboRation.Items.Count > 0 Then
            cboRation.SelectedIndex = 0
            cboRation_MF.SelectedIndex = 0
        Else
            cboRation.SelectedIndex = -1
            cboRation_MF.SelectedIndex = -1
        End If
        SettingUp = False

    End Sub

    ''' <summary>
    ''' Configures the whole mix tab for Mix. Flags are computed first, and the grid and outputs are
    ''' then built from them. Control states follow Display_Formula, then password protection, then
    ''' the padlock.
    ''' </summary>
    Public Sub SetUp_Mix()

        ' These flags are reset on every call so nothing carries over from the previously shown
        ' mix. Padlocked starts True and is cleared only when the mix is unlockable.
        MixLocked = False
        Padlocked = True
        PwdProtected = False
        HasPwdProtectedFds = False

        If IsNothing(Mix) = False Then
            Display_Formula = Mix.Display_Formula
        Else
            Display_Formula = False
        End If

        SettingUp = True

        ' With no mix loaded, every editing control is disabled, default values are shown, and
        ' only the outputs are rebuilt.
        If IsNothing(Mix) Then

            btnSaveChanges.Enabled = False
            btnReset.Enabled = False
            chkIndWorkingPrice.Enabled = False
            nudPrice.Value = New Decimal(0.0#)
            nudPrice.Enabled = False
            tbtnMnuCopyMix.Enabled = False
            tbtnExportMixes.Enabled = False
            tbtnRenameMix.Enabled = False
            tbtnReorderMixFeeds.Enabled = False
            tbtnRemoveMixFeeds.Enabled = False
            tbtnDeleteMix.Enabled = False
            cbtnMO_Templates.Enabled = False
            cbtnOptimize.Enabled = False
            sbtnOptFCs_DM.Enabled = False
            sbtnOptFCs_AF.Enabled = False
            sbtnSnapshots.Enabled = False
            sbtnOutputsBasis.Enabled = False

            ' Setting column 2 of the outputs layout to zero width hides that column.
            tlpMixOutputs.ColumnStyles.Item(2).Width = 0

            btnImport.Enabled = False
            fpMixOutputs.Enabled = False
            fpMixOutputs2.Enabled = False

            txtNotes.Text = ""
            tlpNotes.Enabled = False
            tlpNotes.Visible = False

            nudBatchSize.Enabled = False
            radDM.Enabled = False
            radAsFed.Enabled = False
            cboFloatIngredient.Enabled = False
            Float_Ingredient_ID = ""
            Float_Ingredient_IDs = New List(Of String)

            nudBatchSize.Value = 1000
            cboFloatIngredient.Items.Clear()

            Call SetUp_Mix_Outputs()

        Else

            fpMixOutputs.Enabled = True
            fpMixOutputs2.Enabled = True

            tlpNotes.Enabled = True
            tlpNotes.Visible = True
            Call SetUp_Note()

            If Display_Formula = True Then

                nudBatchSize.Enabled = True
                radDM.Enabled = True
                radAsFed.Enabled = True
                cboFloatIngredient.Enabled = True

                ' Combo item 0 is "None", followed by one item for each mix feed in order, so
                ' Float_Ingredient_IDs(i) matches combo item i + 1.
                Float_Ingredient_IDs = New List(Of String)
                cboFloatIngredient.Items.Clear()
                cboFloatIngredient.Items.Add(RM.GetString("None"))
                If Mix.Feeds.Count > 0 Then
                    Dim i As Integer
                    For i = 0 To Mix.Feeds.Count - 1
                        Float_Ingredient_IDs.Add(Mix.FeedID(i))
                        cboFloatIngredient.Items.Add(GetFeedName(Mix.FeedID(i)))
                    Next i
                End If
                Float_Ingredient_ID = ""

                ' A mix with no saved values starts from the 1000 batch an empty screen shows.
                BatchSize = 1000
                ' Reads this mix's saved batch size, basis and float ingredient into the variables
                ' passed by reference.
                Call FarmDB_Get_Mixes_Screen_Values(Mix.ID, BatchSize, BatchSize_DM_Basis, Float_Ingredient_ID)
                nudBatchSize.Value = BatchSize
                If BatchSize_DM_Basis = True Then
                    radDM.Checked = True
                    radAsFed.Checked = False
                Else
                    radDM.Checked = False
                    radAsFed.Checked = True
                End If

                If Float_Ingredient_ID = "" Then
                    cboFloatIngredient.SelectedIndex = 0
                Else
                    ' A saved float ingredient that is no longer among the mix's feeds falls back
                    ' to "None". For example, a saved ID equal to the second feed gives IndexOf 1,
                    ' so combo index 2 is selected.
                    Dim idx As Integer = Float_Ingredient_IDs.IndexOf(Float_Ingredient_ID)
                    If idx >= 0 Then
                        cboFloatIngredient.SelectedIndex = idx + 1
                    Else
                        cboFloatIngredient.SelectedIndex = 0
                    End If
                End If

            Else

                nudBatchSize.Enabled = False
                radDM.Enabled = False
                radAsFed.Enabled = False
                cboFloatIngredient.Enabled = False
                cboFloatIngredient.Items.Clear()

            End If

            ' The mix itself is open if it has no password or its password is present. In that
            ' case each feed is checked, and the first feed whose password is missing sets
            ' HasPwdProtectedFds and ends the loop. Any feed that is not a clsFeed is treated as a
            ' clsComposite.
            If Mix.Password = "" OrElse Feed_Password_Present(Mix.Password) Then
                If Mix.Feeds.Count > 0 Then
                    Dim i As Integer
                    For i = 0 To Mix.Feeds.Count - 1
                        If TypeOf Mix.Feeds(i) Is clsFeed Then
                            If Feed_Password_Present(CType(Mix.Feeds(i), clsFeed).Password) = False Then
                                HasPwdProtectedFds = True
                                Exit For
                            End If
                        Else
                            If Feed_Password_Present(CType(Mix.Feeds(i), clsComposite).Password) = False Then
                                HasPwdProtectedFds = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            Else
                PwdProtected = True
            End If

            ' A mix is also treated as locked when its Source differs from the current user's ID.
            If Mix.Locked Or Mix.Source <> My.Settings.UserID Then
                MixLocked = True
            End If

            If Mix.Unlockable = False Then
                Padlocked = True
            Else
                Padlocked = False
            End If

            ' The grid and outputs are built only after the lock and password flags are final.
            Call SetUp_Mix_Feeds_Grid()

            Call SetUp_Mix_Outputs()

            Edits_Made = False

            ' The name, source and price values are recorded as they stood at load time, just
            ' after Edits_Made is cleared.
            orgName = Mix.Name
            orgSource = Mix.Source
            orgPrice = Mix.WorkingPrice
            orgIWP = Mix.IndependentWorkingPrice

            btnSaveChanges.Enabled = False
            btnReset.Enabled = False

            ' Save and Reset visibility changes only when the formula is displayed. Otherwise the
            ' buttons keep their previous visibility but stay disabled.
            If Display_Formula = True Then
                If Padlocked = False Then
                    btnSaveChanges.Visible = True
                    btnReset.Visible = True
                Else
                    btnSaveChanges.Visible = False
                    btnReset.Visible = False
                End If
            End If

            ' The Composites_Show_Feeds setting is forced and saved: True for a displayed formula
            ' with no feeds, and False whenever the formula is hidden.
            If Display_Formula = True Then
                If Mix.Feeds.Count = 0 Then
                    My.Settings.Composites_Show_Feeds = True
                    My.Settings.Save()
                End If
            Else
                My.Settings.Composites_Show_Feeds = False
                My.Settings.Save()
            End If

            If Display_Formula = True Then

                ' Password protection takes priority over the padlock. A password-protected mix
                ' also disables export, while a padlocked mix keeps export enabled.
                If PwdProtected = True Then

                    fpFeedbankFeeds.Enabled = False
                    tbtnMnuCopyMix.Enabled = False
                    tbtnExportMixes.Enabled = False
                    tbtnRenameMix.Enabled = False
                    tbtnReorderMixFeeds.Enabled = False
                    tbtnRemoveMixFeeds.Enabled = False
                    cbtnOptimize.Enabled = False
                    sbtnOptFCs_DM.Enabled = False
                    sbtnOptFCs_AF.Enabled = False
                    sbtnSnapshots.Enabled = False
                    sbtnOutputsBasis.Enabled = False

                    tlpMixOutputs.ColumnStyles.Item(2).Width = 0

                    btnImport.Enabled = False

                ElseIf Padlocked = True Then

                    fpFeedbankFeeds.Enabled = False
                    tbtnMnuCopyMix.Enabled = False
                    tbtnExportMixes.Enabled = True
                    tbtnRenameMix.Enabled = False
                    tbtnReorderMixFeeds.Enabled = False
                    tbtnRemoveMixFeeds.Enabled = False
                    cbtnOptimize.Enabled = False
                    sbtnOptFCs_DM.Enabled = False
                    sbtnOptFCs_AF.Enabled = False
                    sbtnSnapshots.Enabled = False
                    sbtnOutputsBasis.Enabled = False

                    tlpMixOutputs.ColumnStyles.Item(2).Width = 0

                    btnImport.Enabled = False

                    ' The padlocked case also gives optimizer column 0 the full width, hides
                    ' column 2, and disables btnOutputs2.
                    tlpOptimizerTab.ColumnStyles.Item(0).Width = 100
                    tlpOptimizerTab.ColumnStyles.Item(2).Width = 0

                    btnOutputs2.Enabled = False

                Else

                    fpFeedbankFeeds.Enabled = True
                    tbtnMnuCopyMix.Enabled = True
                    tbtnExportMixes.Enabled = True
                    tbtnRenameMix.Enabled = True
                    tbtnReorderMixFeeds.Enabled = True
                    tbtnRemoveMixFeeds.Enabled = True
                    cbtnOptimize.Enabled = True
                    sbtnOptFCs_DM.Enabled = True
                    sbtnOptFCs_AF.Enabled = True
                    sbtnSnapshots.Enabled = True
                    sbtnOutputsBasis.Enabled = True

                    btnImport.Enabled = True
                    btnOutputs2.Enabled = True

                End If

            Else

                ' With the formula hidden, import is disabled and reset to its inactive state,
                ' with Tag "FALSE" and the default caption.
                fpFeedbankFeeds.Enabled = False
                tbtnMnuCopyMix.Enabled = False
                tbtnExportMixes.Enabled = False
                tbtnRenameMix.Enabled = False
                tbtnReorderMixFeeds.Enabled = False
                tbtnRemoveMixFeeds.Enabled = False
                cbtnOptimize.Enabled = False
                sbtnOptFCs_DM.Enabled = False
                sbtnOptFCs_AF.Enabled = False
                sbtnSnapshots.Enabled = False
                sbtnOutputsBasis.Enabled = False

                btnImport.Enabled = False
                btnImport.Tag = "FALSE"
                btnImport.Text = RM.GetString("IMPORT")

            End If
            ' Delete and templates are enabled for any loaded mix, whatever its lock or password
            ' state.
            tbtnDeleteMix.Enabled = True
            cbtnMO_Templates.Enabled = True

            tlpMixOutputs.ColumnStyles.Item(0).Width = 100
            tlpMixOutputs.ColumnStyles.Item(2).Width = 0

            Call Size_Mix_Tab(False)

        End If

        ' Cleared last so that handlers fired by all the control changes above are ignored.
        SettingUp = False

    End Sub

#End Region

End Class
