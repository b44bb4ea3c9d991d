' Handles the mix outputs part of the mixes screen: removing a feed from the current mix, saving
' display option toggles, and building the FarPoint Spread grids that list each mix output with
' its limits, current value and snapshot value. Removing a feed from a mix whose Source is not the
' current user first unlocks it by renaming it under the user's ID, then rewrites the mix without
' that feed. Grid building runs from SetUp_Mix_Outputs, which picks a grid by tab, through
' SetUp_Mix_Outputs_Spread and SetUp_Mix_Output_Row for each output, and ends in Size_Mix_Outputs.
' The methods share form state such as Mix, snapMix, SettingUp, SettingUp_MixOutputs,
' ShowAllOutputs and LastVisibleRowEven, and treat -999 as a missing value that is shown as "-".
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

#Region "Controls"

#Region "Tabs"
#End Region

#End Region

#Region "Option Switches"
#End Region
    ''' <summary>
    ''' Removes the feed in selFeedID from the current Mix. A mix from another user is unlocked
    ''' first, and Mix, selMix and Mix_ID_List are switched to the unlocked copy. The mix is then
    ''' split into ingredients and amounts, the selected feed is dropped, and the composite is
    ''' written back and reloaded so the grids show the saved state. Nothing happens when no Mix is
    ''' loaded.
    ''' </summary>
    Private Sub tsmRemoveFeedID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveFeedID.Click
        If IsNothing(Mix) = False Then
            Dim ParentFeedID As String = ""
            Dim FeedName As String = "", Source As String = ""
            Dim SourceID As String = "", MillID As String = ""
            ' A mix counts as locked when its Source is not the current user's ID; editing it
            ' means recreating it under that ID.
            If Mix.Source <> My.Settings.UserID Then
                'Feed Locked - Unlock?
                If My.Settings.ConfirmFeedUnlocking = True Then
                    ' The prompt appears only when ConfirmFeedUnlocking is on; otherwise unlocking
                    ' goes ahead without asking.
                    Dim Answer As Integer = MsgBox(RM.GetString("This mix is currently locked and must be unlocked before editing.") & "  " & RM.GetString("Do you wish to unlock it?  Note that this action is NOT reversible."), MsgBoxStyle.Question + MsgBoxStyle.OkCancel, RM.GetString("Confirm Feed Unlocking"))
                    If Answer = MsgBoxResult.Cancel Then Exit Sub
                End If
                FeedName = Mix.Name : Source = Mix.Source : SourceID = Mix.SourceID : MillID = Mix.Mill_ID
                ' The old ID is built from the locked identity before the rename, so its entry can
                ' still be found in Mix_ID_List afterwards.
                Dim OldFeedID As String = GetFeedID(FeedName, Source, SourceID, MillID)
                Dim NewSource As String = My.Settings.UserID : Dim SourceName As String = My.Settings.UserName
                'Does this farm already have an unlocked version? 
                If Farm.FeedIDs.Contains(GetFeedID(FeedName, NewSource, SourceID, MillID)) = True Then
                    MsgBox(RM.GetString("An unlocked version of this mix already exists on this farm."),
                           MsgBoxStyle.Information, RM.GetString("Cannot Edit Mix"))
                    Exit Sub
                End If
                'Using this information, create the feed on the farm            
                Try
                    'Create the new feed
                    Action__Rename_Feed("Farm", FeedName, Source, SourceID, MillID, FeedName, NewSource, SourceID, MillID, Action_Caller.Mixes_Screen, True, True)
                    ' The new ID keeps the name, SourceID and MillID and changes only the source,
                    ' matching the rename above; selMix and Mix move to it so the removal below
                    ' edits the unlocked copy.
                    Dim newFeedID As String = GetFeedID(FeedName, NewSource, SourceID, MillID)
                    selMix = newFeedID
                    Mix = New clsComposite(FarmDB_Get_Composite(Farm(selMix), Nothing))
                    'Update id on screen
                    Dim updateindex As Integer = -1
                    ' Puts the new ID in the old ID's slot without reordering the list. Example:
                    ' [A, Old, C] with index 1 becomes [A, Old, New, C] after Insert(2), then [A,
                    ' New, C] after RemoveAt(1).
                    For z = 0 To Mix_ID_List.Count - 1
                        If Mix_ID_List(z) = OldFeedID Then
                            updateindex = z
                            Exit For
                        End If
                    Next
                    If updateindex >= 0 Then
                        Mix_ID_List.Insert(updateindex + 1, newFeedID)
                        Mix_ID_List.RemoveAt(updateindex)
                    End If
                Catch ex As Exception
                    ' On failure the screen is rebuilt through SetUp and the handler leaves before
                    ' any ingredient is removed.
                    MsgBox(RM.GetString("The Unlocking operation for this feed failed.") & vbCrLf & RM.GetString("Reason") & "  " & ex.Message, MsgBoxStyle.Information, RM.GetString("Feed Unlock Failed"))
                    SetUp("", False)
                    Exit Sub
                End Try            
            End If

            'Remove Feed ID
            Dim SoM As Single = 100
            ' holdAFEs and holdAmounts are parallel lists filled by Decompose, so every removal
            ' below must take the same index from both.
            Dim holdAFEs As New ArrayList
            Dim holdAmounts As New List(Of Single)
            Mix.Decompose(SoM, holdAFEs, holdAmounts)
            If holdAFEs.Count > 0 Then
                ' Removing inside the For loop only works because Exit For follows at once; only
                ' the first entry whose ID matches is removed, and entries of other types are
                ' skipped.
                For i = 0 To holdAFEs.Count - 1
                    If TypeOf (holdAFEs(i)) Is clsFeed Then
                        If DirectCast(holdAFEs(i), clsFeed).ID <> selFeedID Then Continue For
                        holdAFEs.RemoveAt(i) : holdAmounts.RemoveAt(i) : Exit For
                    ElseIf TypeOf (holdAFEs(i)) Is clsComposite Then
                        If DirectCast(holdAFEs(i), clsComposite).ID <> selFeedID Then Continue For
                        holdAFEs.RemoveAt(i) : holdAmounts.RemoveAt(i) : Exit For
                    End If
                Next
            End If
            Remove_Float_Ingredient(selFeedID)
            ' The identity is read again from Mix because the unlock step may have replaced it;
            ' the edit must target the mix as it now exists.
            FeedName = Mix.Name : Source = Mix.Source : SourceID = Mix.SourceID : MillID = Mix.Mill_ID
            Action__Edit_Farm_Composite(FeedName, Source, SourceID, MillID, holdAFEs, holdAmounts, "", Action_Caller.Mixes_Screen, True, True)
            ' Mix is reloaded from the farm database by its ID so the feeds grid is built from the
            ' saved composite, not from the edited lists.
            Mix = New clsComposite(FarmDB_Get_Composite(Farm(Mix.ID), Nothing))
            SetUp_Mix_Feeds_Grid()
            Make_Feed_Available_For_Import(selFeedID)

            SetUp_Mix_Outputs() 'Store & update display in case of Mix_Output being deleted
            Size_Mix_Tab(False)
            ' Marks the screen as changed so the save and reset buttons become usable.
            Edits_Made = True
            btnSaveChanges.Enabled = True
            btnReset.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Option toggles do nothing while SettingUp is True, so value changes made while the screen is
    ''' being built neither write settings nor start a rebuild.
    ''' </summary>
    Private Sub sbtnOptFCs_DM_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtnOptFCs_DM.ValueChanged
        If SettingUp = False Then
            My.Settings.Mixes_Show_Opt_FCs_DM = sbtnOptFCs_DM.Value
            My.Settings.Save()

            ' The setting is saved even with no Mix loaded; the grid rebuild needs a Mix.
            If IsNothing(Mix) = False Then
                SetUp_Mix_Feeds_Grid()
                Format_Screen()
            End If            
        End If
    End Sub
    Private Sub sbtnOptFCs_AF_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtnOptFCs_AF.ValueChanged
        If SettingUp = False Then
            My.Settings.Mixes_Show_Opt_FCs_AF = sbtnOptFCs_AF.Value
            My.Settings.Save()

            If IsNothing(Mix) = False Then
                SetUp_Mix_Feeds_Grid()
                Format_Screen()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the two toggles above, this one also raises SettingUp while it rebuilds, so
    ''' value-change events fired during the rebuild are ignored.
    ''' </summary>
    Private Sub sbtnSnapshots_ValueChanged(sender As Object, e As EventArgs) Handles sbtnSnapshots.ValueChanged
        If SettingUp = False Then
            My.Settings.Mixes_Show_Snapshot_Columns = sbtnSnapshots.Value
            My.Settings.Save()
            SettingUp = True
            If IsNothing(Mix) = False Then
                SetUp_Mix_Feeds_Grid()
                Format_Screen()
            End If
            SettingUp = False
        End If
    End Sub
    ''' <summary>
    ''' Switches outputs between dry matter and as-fed basis; only the outputs grid and tab size are
    ''' rebuilt, since the basis is read in SetUp_Mix_Output_Row.
    ''' </summary>
    Private Sub sbtnOutputsBasis_ValueChanged(sender As Object, e As EventArgs) Handles sbtnOutputsBasis.ValueChanged
        If SettingUp = False Then
            My.Settings.Mixes_Screen_Outputs_AsFed_Basis = sbtnOutputsBasis.Value
            My.Settings.Save()
            SettingUp = True
            If IsNothing(Mix) = False Then
                SetUp_Mix_Outputs()
                Size_Mix_Tab(False)
            End If
            SettingUp = False
        End If
    End Sub

#Region "Mix Outputs Tab"
    ''' <summary>
    ''' Chooses the grid by the selected tab's Tag: the "Mix" tab uses fpMixOutputs, and any other
    ''' tab uses fpMixOutputs2.
    ''' </summary>
    Public Sub SetUp_Mix_Outputs()
        If tabMix.SelectedTab.Tag = "Mix" Then
            SetUp_Mix_Outputs_Spread(fpMixOutputs, False)
        Else
            SetUp_Mix_Outputs_Spread(fpMixOutputs2, True)
        End If
    End Sub
    Public Sub SetUp_Mix_Outputs_Spread(ByVal fpMixOutputs As FarPoint.Win.Spread.FpSpread, ByVal ShowOpt As Boolean)
        ' While SettingUp_MixOutputs is True, SetUp_Mix_Output_Row also assigns cell types and
        ' locks; later single-row refreshes only update values and colours. It is cleared at the
        ' end.
        SettingUp_MixOutputs = True
        MO_RowHeader_Default_Color = Color.FromArgb(245, 245, 245)

        'General Spread Properties
        fpMixOutputs.Font = My.Settings.ProgramFont
        fpMixOutputs.AllowRowMove = True
        fpMixOutputs.EditModePermanent = True
        fpMixOutputs.EditModeReplace = True

        fpMixOutputs.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
        fpMixOutputs.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
        With fpMixOutputs.Sheets(0)
            .RowHeader.AutoText = HeaderAutoText.Blank
            .ColumnHeader.AutoText = HeaderAutoText.Blank
            .ColumnHeader.DefaultStyle.Renderer = ecr
            'Columns
            .Columns.Count = 9
            .GrayAreaBackColor = Color.White
            .Columns(1).Label = RM.GetString("Safe Min")
            .Columns(2).Label = RM.GetString("Min")
            .Columns(3).Label = RM.GetString("Snap Value")
            .Columns(4).Label = RM.GetString("Value")
            .Columns(5).Label = RM.GetString("Max")
            .Columns(6).Label = RM.GetString("Safe Max")
            .Columns(7).Label = RM.GetString("In Opt.")
            .Columns(8).Label = RM.GetString("Show")
            'Rows
            If IsNothing(Mix) = False Then
                ' LastVisibleRowEven is reset before the loop so manual banding starts fresh each
                ' build. The final row is tagged "Last Row". If the Mix has no outputs, the
                ' existing rows are left as they are.
                If Mix.MixOutputs.Count > 0 Then
                    .Rows.Count = Mix.MixOutputs.Count
                    LastVisibleRowEven = False
                    For i = 0 To Mix.MixOutputs.Count - 1
                        SetUp_Mix_Output_Row(fpMixOutputs, i)
                        .Rows(i).Tag = ""
                    Next
                    .Rows(.Rows.Count - 1).Tag = "Last Row"
                End If
            Else
                ' With no Mix, the grid shows one locked placeholder row tagged "Last Row".
                .Rows.Clear()
                .Rows.Count = 1
                .Rows(0).Locked = True
                .Rows(0).Tag = "Last Row"
            End If

            .RowHeader.DefaultStyle.Renderer = erhr
            ' This width is temporary; Size_Mix_Outputs resets the row header width from the
            ' longest visible label.
            .RowHeader.Columns(0).Width = .RowHeader.Columns(0).GetPreferredWidth
            .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left

            .Columns(0).Visible = False : .Columns(0).Width = 0
        End With
        fpMixOutputs.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        ' Sizing runs after the rows are built, because column visibility and widths depend on
        ' their labels and contents.
        Size_Mix_Outputs(fpMixOutputs)
        fpMixOutputs.Visible = True
        SettingUp_MixOutputs = False
    End Sub
    ''' <summary>
    ''' Finds the first output in Mix whose Output name matches and refreshes that row; if no Mix is
    ''' loaded or no name matches, nothing changes.
    ''' </summary>
    Public Sub SetUp_Mix_Output_Row(ByVal fpMixOutputs As FarPoint.Win.Spread.FpSpread, ByVal Output As String)
        Dim row As Integer = -1
        If IsNothing(Mix) = False Then
            If Mix.MixOutputs.Count > 0 Then
                For i = 0 To Mix.MixOutputs.Count - 1
                    If Mix.MixOutputs(i).Output = Output Then
                        row = i : Exit For
                    End If
                Next
            End If
        End If

        'Set up Mix Ingredients Row
        If row >= 0 Then SetUp_Mix_Output_Row(fpMixOutputs, row)
    End Sub
    ''' <summary>
    ''' Fills one grid row from Mix.MixOutputs(Row). Row must be a valid index in both the outputs
    ''' list and the sheet, and Mix must not be Nothing, since it is read without a check.
    ''' </summary>
    Public Sub SetUp_Mix_Output_Row(ByVal fpMixOutputs As FarPoint.Win.Spread.FpSpread, ByVal Row As Integer)
        Dim mo As JALNENEX.Cattle_Class_Library.MixOutput = Mix.MixOutputs(Row)
        Dim Output As String = mo.Output, OutputLabel As String
        Dim SafeMinVal, MinVal, MaxVal, SafeMaxVal, Value, snapValue As Single
        Dim InOpt As Boolean = mo.InOpt, Visible As Boolean = mo.Visible

        ' Label, value and snapshot value all follow the same basis setting, so the Snap Value and
        ' Value columns can be compared directly.
        If My.Settings.Mixes_Screen_Outputs_AsFed_Basis = False Then
            OutputLabel = Get_Mix_Output_Label_DM(Output)
        Else
            OutputLabel = Get_Mix_Output_Label_AsFed(Output)
        End If

        SafeMinVal = mo.SafeMinVal : MinVal = mo.MinVal : MaxVal = mo.MaxVal : SafeMaxVal = mo.SafeMaxVal
        If My.Settings.Mixes_Screen_Outputs_AsFed_Basis = False Then
            Value = Get_Mix_Output_Value_DM(Output, Mix)
            ' The snapshot value comes from snapMix, while the limits used to colour it are the
            ' current Mix's limits.
            snapValue = Get_Mix_Output_Value_DM(Output, snapMix)
        Else
            Value = Get_Mix_Output_Value_AsFed(Output, Mix)
            snapValue = Get_Mix_Output_Value_AsFed(Output, snapMix)
        End If

        ' ValueInGreen checks the value against MinVal and MaxVal; the result picks the Value
        ' column's text colour below.
        Dim BandH As Boolean = ValueInGreen(Value, MinVal, MaxVal)
        Dim BandH_Acceptable As Boolean
        If BandH = False Then
            BandH_Acceptable = False
        End If

        Dim snapBandH As Boolean = ValueInGreen(snapValue, MinVal, MaxVal)
        Dim snapBandH_Acceptable As Boolean
        If snapBandH = False Then
            snapBandH_Acceptable = False
        End If

        ' ProhibitChanges only locks the In Opt. checkbox, and only for the Price output.
        Dim ProhibitChanges As Boolean
        Dim cct As CheckBoxCellType = New CheckBoxCellType : cct.ThreeState = False
        Dim ctt As TextCellType = New TextCellType

        'Prohibit changes to Price
        If Output = "Price" Then
            ProhibitChanges = True
        Else
            ProhibitChanges = False
        End If

        'Converted NEL_3X and all vitamins from per kg DM(AF) to per kg DM
        If Output = "NEl_3X" OrElse Output = "VitA" OrElse Output = "VitD" OrElse Output = "VitE" Then
            ' Only the four limits pass through DisplayPerWeight here; Value and snapValue are
            ' used as the getter functions return them.
            SafeMinVal = DisplayPerWeight(mo.SafeMinVal)
            MinVal = DisplayPerWeight(mo.MinVal)
            MaxVal = DisplayPerWeight(mo.MaxVal)
            SafeMaxVal = DisplayPerWeight(mo.SafeMaxVal)
        End If

        With fpMixOutputs.Sheets(0)
            .Rows(Row).Label = OutputLabel
            .RowHeader.Rows(Row).ForeColor = Color.Black
            Try
                ' Errors from hiding column 0 are swallowed so a row refresh is never stopped by
                ' it.
                .Columns(0).Visible = False
            Catch ex As Exception
            End Try
            .Cells(Row, 0).Tag = Output
            'Safe Min
            If SettingUp_MixOutputs = True Then
                ' Limit cells get their type and lock only during a full setup, but their
                ' displayed value is refreshed on every call. A -999 limit becomes a locked text
                ' cell showing "-".
                If SafeMinVal <> -999 Then
                    .Cells(Row, 1).CellType = Decimal2Cell : .Cells(Row, 1).Locked = False
                Else
                    .Cells(Row, 1).CellType = ctt : .Cells(Row, 1).Locked = True
                End If
            End If
            If SafeMinVal <> -999 Then
                .Cells(Row, 1).Value = SafeMinVal
            Else
                .Cells(Row, 1).Text = "-"
            End If
            'Min
            If SettingUp_MixOutputs = True Then
                If MinVal <> -999 Then
                    .Cells(Row, 2).CellType = Decimal2Cell : .Cells(Row, 2).Locked = False
                Else
                    .Cells(Row, 2).CellType = ctt : .Cells(Row, 2).Locked = True
                End If
            End If
            If MinVal <> -999 Then
                .Cells(Row, 2).Value = MinVal
            Else
                .Cells(Row, 2).Text = "-"
            End If

            'Snap Value
            If SettingUp_MixOutputs = True Then
                .Cells(Row, 3).CellType = Decimal2Cell : .Cells(Row, 3).Locked = True
            End If
            ' A snapshot value of -111 or -999 is shown as "-" in a text cell; any other value is
            ' shown as a decimal.
            If snapValue <> -111 And snapValue <> -999 Then
                .Cells(Row, 3).CellType = Decimal2Cell
                .Cells(Row, 3).Value = snapValue
            Else
                .Cells(Row, 3).CellType = ctt
                .Cells(Row, 3).Text = "-"
                .Cells(Row, 3).ForeColor = Color.Black
            End If
            .Cells(Row, 3).BackColor = Color.WhiteSmoke
            ' Green when the snapshot value is within the limits or no minimum is set (MinVal
            ' -999); otherwise the colour depends on snapBandH_Acceptable.
            If snapBandH = True OrElse MinVal = -999 Then
                .Cells(Row, 3).ForeColor = Color.Green
            Else
                If snapBandH_Acceptable = True Then
                    .Cells(Row, 3).ForeColor = Color.DarkGoldenrod
                Else
                    .Cells(Row, 3).ForeColor = Color.Red
                End If
            End If
            'Value
            If SettingUp_MixOutputs = True Then
                .Cells(Row, 4).CellType = Decimal2Cell : .Cells(Row, 4).Locked = True
            End If
            ' A Value of -999 is shown as "-"; the colour is still chosen from BandH and MinVal.
            If Value <> -999 Then
                .Cells(Row, 4).CellType = Decimal2Cell
                .Cells(Row, 4).Value = Value            
            Else
                .Cells(Row, 4).CellType = ctt
                .Cells(Row, 4).Text = "-"
            End If
            .Cells(Row, 4).BackColor = Color.WhiteSmoke
            If BandH = True OrElse MinVal = -999 Then
                .Cells(Row, 4).ForeColor = Color.Green
            Else
                If BandH_Acceptable = True Then
                    .Cells(Row, 4).ForeColor = Color.DarkGoldenrod
                Else
                    .Cells(Row, 4).ForeColor = Color.Red
                End If
            End If

            'Max
            If SettingUp_MixOutputs = True Then
                If MaxVal <> -999 Then
                    .Cells(Row, 5).CellType = Decimal2Cell : .Cells(Row, 5).Locked = False
                Else
                    .Cells(Row, 5).CellType = ctt : .Cells(Row, 5).Locked = True
                End If
            End If
            If MaxVal <> -999 Then
                .Cells(Row, 5).Value = MaxVal
            Else
                .Cells(Row, 5).Text = "-"
            End If
            'Safe Max
            If SettingUp_MixOutputs = True Then
                If SafeMaxVal <> -999 Then
                    .Cells(Row, 6).CellType = Decimal2Cell : .Cells(Row, 6).Locked = False
                Else
                    .Cells(Row, 6).CellType = ctt : .Cells(Row, 6).Locked = True
                End If
            End If
            If SafeMaxVal <> -999 Then
                .Cells(Row, 6).Value = SafeMaxVal
            Else
                .Cells(Row, 6).Text = "-"
            End If
            'In Opt.
            If SettingUp_MixOutputs = True Then
                .Cells(Row, 7).CellType = cct
            End If
            ' In Opt. and Show reflect the output's InOpt and Visible flags; only In Opt. can be
            ' locked, through ProhibitChanges.
            .Cells(Row, 7).Value = InOpt : .Cells(Row, 7).Locked = ProhibitChanges
            'Show?
            If SettingUp_MixOutputs = True Then
                .Cells(Row, 8).CellType = cct
            End If
            .Cells(Row, 8).Value = Visible : .Cells(Row, 8).Locked = False
            ' When outputs are filtered, banding is applied by hand through LastVisibleRowEven, so
            ' hidden rows do not break the odd/even pattern. Visible rows lock columns 3 and 4 and
            ' any missing limit, leave column 7 as set by ProhibitChanges, and unlock the rest.
            ' Hidden rows are fully locked.
            If ShowAllOutputs = False Then
                'Suppress Rows
                .Rows(Row).Visible = mo.Visible
                If mo.Visible = True Then
                    If LastVisibleRowEven = False Then
                        .Rows(Row).BackColor = My.Settings.EvenRowColor
                        LastVisibleRowEven = True
                    Else
                        .Rows(Row).BackColor = My.Settings.OddRowColor
                        LastVisibleRowEven = False
                    End If
                    ' Columns 3 and 4 are read-only. Limit columns lock when the limit is -999,
                    ' and column 7 keeps its earlier lock.
                    For i = 0 To .Columns.Count - 1
                        Select Case i
                            Case 3 To 4
                                .Cells(Row, i).Locked = True
                            Case 1
                                .Cells(Row, i).Locked = (SafeMinVal = -999)
                            Case 2
                                .Cells(Row, i).Locked = (MinVal = -999)
                            Case 5
                                .Cells(Row, i).Locked = (MaxVal = -999)
                            Case 6
                                .Cells(Row, i).Locked = (SafeMaxVal = -999)
                            Case 7
                                Continue For
                            Case Else
                                .Cells(Row, i).Locked = False
                        End Select

                    Next
                Else
                    For i = 0 To .Columns.Count - 1
                        .Cells(Row, i).Locked = True
                    Next
                End If
            Else
                ' With all outputs shown, every row is visible and unlocked, and outputs the user
                ' has hidden are marked with a WhiteSmoke background instead of being hidden.
                .Rows(Row).Visible = True
                .Rows(Row).Locked = False
                If mo.Visible = True Then
                    .Rows(Row).BackColor = Color.White
                Else
                    .Rows(Row).BackColor = Color.WhiteSmoke
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Sets which columns show from the form flags and settings, then sizes the row header from the
    ''' longest visible label and each data column at 1.2 times its preferred width, and centres all
    ''' cells.
    ''' </summary>
    Public Sub Size_Mix_Outputs(ByVal fpMixOutputs As FarPoint.Win.Spread.FpSpread)
        Dim str As String = ""
        With fpMixOutputs.Sheets(0)

            'columns
            If ShowSafeMinMaxValues = True Then .Columns(1).Visible = True : .Columns(6).Visible = True Else .Columns(1).Visible = False : .Columns(6).Visible = False
            If My.Settings.Mixes_Show_Snapshot_Columns = True Then .Columns(3).Visible = True Else .Columns(3).Visible = False
            If ShowAllOutputs = True Then .Columns(8).Visible = True Else .Columns(8).Visible = False

            'Rows
            For i = 0 To .Rows.Count - 1
                ' Only visible rows count, so hidden outputs with long names do not widen the
                ' header.
                If .Rows(i).Visible = True Then
                    If .Rows(i).Label.Length > str.Length Then str = .Rows(i).Label
                End If
            Next

            Dim TotalWidth As Integer = 0
            ' The header width is 1.05 × font size × label length, capped at 25 characters.
            ' Example: font size 9 with a 10-character label gives 94.5; a label of 30 characters
            ' is capped at 1.05 × 9 × 25 = 236.25.
            If str.Length < 25 Then
                .RowHeader.Columns(0).Width = 1.05 * (fpMixOutputs.Font.Size * str.Length)
            Else
                .RowHeader.Columns(0).Width = 1.05 * (fpMixOutputs.Font.Size * 25)
            End If

            TotalWidth = TotalWidth + .RowHeader.Columns(0).Width
            If .Columns(0).Visible = True Then
                .Columns(0).Width = 20
                TotalWidth = TotalWidth + .Columns(0).Width
            Else
                .Columns(0).Width = 0
            End If

            'Min
            If .Columns(1).Visible = True Then
                .Columns(1).Width = 1.2 * .GetPreferredColumnWidth(1, False)
                TotalWidth = TotalWidth + .Columns(1).Width
            End If
            .Columns(2).Width = 1.2 * .GetPreferredColumnWidth(2, False)
            TotalWidth = TotalWidth + .Columns(2).Width

            'Snap Value
            If .Columns(3).Visible = True Then
                .Columns(3).Width = 1.2 * .GetPreferredColumnWidth(3, False)
                TotalWidth = TotalWidth + .Columns(3).Width
            End If
            .Columns(4).Width = 1.2 * .GetPreferredColumnWidth(4, False) : TotalWidth = TotalWidth + .Columns(4).Width
            .Columns(5).Width = 1.2 * .GetPreferredColumnWidth(5, False) : TotalWidth = TotalWidth + .Columns(5).Width
            .Columns(6).Width = 1.2 * .GetPreferredColumnWidth(6, False) : TotalWidth = TotalWidth + .Columns(6).Width

            'Show Column
            If .Columns(7).Visible = True Then
                .Columns(7).Width = 1.2 * .GetPreferredColumnWidth(7, False) : TotalWidth = TotalWidth + .Columns(7).Width
            End If
            .Columns(8).Width = 1.2 * .GetPreferredColumnWidth(8, False) : TotalWidth = TotalWidth + .Columns(8).Width

            If .Columns.Count > 0 Then
                ' Centring covers every cell, including hidden column 0 and the limit columns.
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center
            End If

        End With
    End Sub
    ''' <summary>
    ''' Pads the active sheet with blank, locked rows so the grid fills the height NumRowsToFit
    ''' allows. Rows with labels count only when visible; the first row with a blank label counts
    ''' once and ends the count. Example: 4 visible outputs and room for 10 rows adds 6 blank rows
    ''' and forces the vertical scroll bar on.
    ''' </summary>
    Public Sub SetUp_Mix_Outputs_Excess_Rows(ByVal fpMixOutputs As FarPoint.Win.Spread.FpSpread)
        Dim NumRowsToFit As Integer = AppearanceFunctions.NumRowsToFit(fpMixOutputs)
        With fpMixOutputs
            If .ActiveSheet.Rows.Count > 0 Then
                'Add Extra Rows
                Dim RowsCount As Integer = 0
                For i = 0 To .ActiveSheet.Rows.Count - 1
                    If Trim(.ActiveSheet.Rows(i).Label) <> "" Then
                        If .ActiveSheet.Rows(i).Visible = True Then
                            RowsCount = RowsCount + 1
                        End If
                    Else
                        RowsCount = RowsCount + 1
                        Exit For
                    End If
                Next
                ' When the rows already fill the space, nothing is added and the scroll bar
                ' appears only as needed.
                If RowsCount < NumRowsToFit Then
                    For i = 0 To NumRowsToFit - RowsCount - 1
                        .ActiveSheet.Rows.Count += 1
                        SetUp_Blank_Mix_Outputs_Row(fpMixOutputs, .ActiveSheet.Rows.Count - 1)
                    Next
                    .VerticalScrollBarPolicy = ScrollBarPolicy.Always
                Else
                    .VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
                End If
            Else
                ' An empty sheet is filled entirely with blank rows.
                .ActiveSheet.Rows.Count = NumRowsToFit
                For i = 0 To NumRowsToFit - 1
                    SetUp_Blank_Mix_Outputs_Row(fpMixOutputs, i)
                Next
                .VerticalScrollBarPolicy = ScrollBarPolicy.Always
            End If
        End With
    End Sub
    ''' <summary>
    ''' Turns every cell of the row into a locked text cell holding a single space. Callers enlarge
    ''' Rows.Count before calling, so Row is already inside the sheet.
    ''' </summary>
    Public Sub SetUp_Blank_Mix_Outputs_Row(ByVal fpMixOutputs As FarPoint.Win.Spread.FpSpread, ByVal Row As Integer)
        Dim ct As TextCellType = New TextCellType
        With fpMixOutputs.ActiveSheet
            If .Rows.Count - 1 < Row Then
                .Rows.Count = Row - 1
            End If
            For i = 0 To .Columns.Count - 1
                .Cells(Row, i).CellType = ct
                .Cells(Row, i).Text = " "
                .Cells(Row, i).Locked = True
            Next
        End With
    End Sub
    ''' <summary>
    ''' ShowAllOutputs is a form-level flag kept only in memory; the menu check mark mirrors it, and
    ''' the outputs grid and tab are rebuilt so hidden rows and the Show column appear or disappear.
    ''' </summary>
    Private Sub con_tsmShowAllOutputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmShowAllOutputs.Click
        If ShowAllOutputs = False Then
            ShowAllOutputs = True : con_tsmShowAllOutputs.Checked = True
            SetUp_Mix_Outputs() : Size_Mix_Tab(False)
        Else
            ShowAllOutputs = False : con_tsmShowAllOutputs.Checked = False
            SetUp_Mix_Outputs() : Size_Mix_Tab(False)
        End If
    End Sub
    ''' <summary>
    ''' Unlike Show All Outputs, this choice is also stored in ShowROSafeMinMaxValues and saved;
    ''' Size_Mix_Outputs, reached through SetUp_Mix_Outputs, applies it to columns 1 and 6.
    ''' </summary>
    Private Sub con_tsmShowSafeMinMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmShowSafeMinMax.Click
        If ShowSafeMinMaxValues = False Then
            ShowSafeMinMaxValues = True : con_tsmShowSafeMinMax.Checked = True
            My.Settings.ShowROSafeMinMaxValues = True
            SetUp_Mix_Outputs()
        Else
            ShowSafeMinMaxValues = False : con_tsmShowSafeMinMax.Checked = False
            My.Settings.ShowROSafeMinMaxValues = False
            SetUp_Mix_Outputs()
        End If
        Size_Mix_Tab(False)
        My.Settings.Save()
    End Sub
#End Region
End Class
