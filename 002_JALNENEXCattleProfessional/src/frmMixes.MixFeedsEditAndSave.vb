' Handles edits in the mix-feeds grid of the mixes form and the save and reset buttons that follow
' them. When a cell leaves edit mode, the new value is checked against the held previous value and
' converted between dry-matter and as-fed amounts using each feed's DM percentage. If a float
' ingredient is set, it is resized to keep the batch total. The change is then written into the
' working mix, its totals and percentages, and any cattle evaluated with it. Price and constraint
' edits go through the feed-edit actions and the farm database. Save commits the working mix and
' makes a fresh copy of it the baseline (orgMix), and Reset rebuilds the working mix from that
' baseline.
Imports Newtonsoft.Json
Imports System.Security.Permissions
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.TipAppearance
Imports JALNENEX.Cattle_Class_Library
Imports System.Math

Imports DevComponents.DotNetBar

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a grid cell leaves edit mode. It relies on holdVal_MixFeeds holding the cell's
    ''' value from before the edit, so that a rejected entry can be put back. Every early exit
    ''' clears that held value. Columns 2 and 4 are dry-matter and as-fed amounts, column 7 is
    ''' price, and columns 9 to 12 are the min/max DM and AF constraints.
    ''' </summary>
    Private Sub fpMixFeeds_EditModeOff(sender As Object, e As EventArgs) Handles fpMixFeeds.EditModeOff

        ' SettingUp is true while code fills the grid, so programmatic cell changes are not
        ' treated as user edits.
        If SettingUp = False Then

            ' The row Tag holds the feed key used to index Mix.Feeds and Mix.OptFCs, or "Total"
            ' for the totals row.
            Dim f As String = CStr(fpMixFeeds.ActiveSheet.Rows(curRow).Tag)

            If curScreen <> "Mixes" Then
                holdVal_MixFeeds = Nothing
                Exit Sub
            Else
                ' Checkbox cells (the Selected column) need no numeric handling, so they leave
                ' here.
                If TypeOf (fpMixFeeds.ActiveSheet.ActiveCell.CellType) Is CheckBoxCellType Then
                    holdVal_MixFeeds = Nothing
                    Exit Sub
                End If

                ' Any non-numeric entry is replaced with the held value and then discarded.
                If Not IsNumeric(fpMixFeeds.ActiveSheet.ActiveCell.Value()) Then
                    fpMixFeeds.ActiveSheet.ActiveCell.Value() = holdVal_MixFeeds
                    holdVal_MixFeeds = Nothing
                    Exit Sub
                ElseIf CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value()) < 0
                    ' A negative value is kept only in the price column of a composite that
                    ' already has an independent working price. Further down, that negative price
                    ' means "switch back to a computed price". Every other negative value is
                    ' rolled back.
                    If Not (curCol = 7 AndAlso TypeOf Mix.Feeds(f) Is clsComposite AndAlso CType(Mix.Feeds(f), clsComposite).IndependentWorkingPrice) Then
                        fpMixFeeds.ActiveSheet.ActiveCell.Value() = holdVal_MixFeeds
                        holdVal_MixFeeds = Nothing
                        Exit Sub
                    End If
                Else
                    ' An unchanged value exits without recalculating or marking the mix as edited.
                    If CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value()) = CSng(holdVal_MixFeeds) Then
                        holdVal_MixFeeds = Nothing
                        Exit Sub
                    End If
                End If
            End If

            ' Columns below 7 are quantity edits. Column 2 is read as dry matter, and any other
            ' column in this range is read as as-fed.
            If curCol < 7 Then
                Dim nDM, nAF As Single

                If f <> "Total" Then

                    Dim oDM As Single

                    ' The ingredient's DM percentage is read from whichever type it is, a plain
                    ' feed or a composite.
                    If TypeOf Mix.Feeds(f) Is clsFeed Then
                        oDM = CType(Mix.Feeds(f), clsFeed).DM
                    Else
                        oDM = CType(Mix.Feeds(f), clsComposite).DM
                    End If

                    If curCol = 2 Then
                        nDM = CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value())
                        ' As-fed = DM / (DM% / 100). For example, 88 units of dry matter from a
                        ' feed at 88% DM gives 100 units as-fed.
                        nAF = nDM / (oDM / 100)

                        fpMixFeeds.ActiveSheet.Cells(curRow, 4).Value() = nAF
                    Else
                        nAF = CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value())
                        nDM = (oDM / 100) * nAF

                        fpMixFeeds.ActiveSheet.Cells(curRow, 2).Value() = nDM
                    End If

                    ' A non-negative FloatRow marks an ingredient whose amount absorbs the
                    ' difference, so the mix keeps adding up to BatchSize. If the edited row is
                    ' itself the float row, it is excluded from the sum and then overwritten with
                    ' the remainder.
                    If FloatRow >= 0 Then

                        Dim ot_DM As Single = 0
                        Dim ot_AF As Single = 0

                        Dim diff_DM As Single = 0
                        Dim diff_AF As Single = 0

                        Dim F_ As String = CStr(fpMixFeeds.ActiveSheet.Rows(FloatRow).Tag)
                        Dim oDM_F As Single

                        If TypeOf Mix.Feeds(F_) Is clsFeed Then
                            oDM_F = CType(Mix.Feeds(F_), clsFeed).DM
                        Else
                            oDM_F = CType(Mix.Feeds(F_), clsComposite).DM
                        End If

                        ' This assumes ingredient rows occupy grid rows 0 to Count-1, in the same
                        ' order as Mix.Feeds.
                        For ctr As Integer = 0 To Mix.Feeds.Count - 1
                            If ctr <> FloatRow Then
                                ot_DM += fpMixFeeds.ActiveSheet.Cells(ctr, 2).Value()
                                ot_AF += fpMixFeeds.ActiveSheet.Cells(ctr, 4).Value()
                            End If
                        Next

                        Dim Invalid_Amount_For_Float As Boolean

                        ' The remainder is worked out on the basis that the batch size is defined
                        ' in, then converted to the other basis with the float feed's DM%.
                        ' Example: a 1000 DM batch with the other feeds summing to 800 DM leaves
                        ' 200 DM. At 50% DM, that is 400 as-fed.
                        If BatchSize_DM_Basis Then
                            diff_DM = BatchSize - ot_DM
                            diff_AF = diff_DM / (oDM_F / 100)
                            ' An equal total is allowed and gives the float ingredient zero. A
                            ' larger total is rejected.
                            If BatchSize >= ot_DM Then
                                Invalid_Amount_For_Float = False
                            Else
                                Invalid_Amount_For_Float = True
                            End If
                        Else
                            diff_AF = BatchSize - ot_AF
                            diff_DM = diff_AF * (oDM_F / 100)
                            If BatchSize >= ot_AF Then
                                Invalid_Amount_For_Float = False
                            Else
                                Invalid_Amount_For_Float = True
                            End If
                        End If

                        If Not Invalid_Amount_For_Float Then
                            fpMixFeeds.ActiveSheet.Cells(FloatRow, 2).Value = diff_DM
                            fpMixFeeds.ActiveSheet.Cells(FloatRow, 4).Value = diff_AF
                        Else

                            MsgBox(RM.GetString("The amount entered will exceed the defined mix batch size.") & vbCrLf & vbCrLf & RM.GetString("If you wish to enter this amount, please adjust the batch size and/or other ingredient amounts and try again."), MsgBoxStyle.Information, RM.GetString("Invalid Amount"))

                            ' The edited row is restored from the held value, and its partner
                            ' column is recomputed so the DM and AF cells stay consistent. No
                            ' totals or mix data are touched.
                            If curCol = 2 Then
                                nDM = CSng(holdVal_MixFeeds)
                                nAF = nDM / (oDM / 100)

                                fpMixFeeds.ActiveSheet.Cells(curRow, 2).Value() = nDM
                                fpMixFeeds.ActiveSheet.Cells(curRow, 4).Value() = nAF
                            Else
                                nAF = CSng(holdVal_MixFeeds)
                                nDM = (oDM / 100) * nAF

                                fpMixFeeds.ActiveSheet.Cells(curRow, 2).Value() = nDM
                                fpMixFeeds.ActiveSheet.Cells(curRow, 4).Value() = nAF
                            End If

                            holdVal_MixFeeds = Nothing
                            Exit Sub
                        End If
                    End If

                    ' The mix is rebuilt from the grid rather than from the single edited cell.
                    ' This way the float row's new amount is included along with the edit.
                    Dim fList As New List(Of String)
                    Dim aList As New List(Of Single)

                    TotalQty_DM = 0
                    TotalQty_AF = 0

                    For FL As Integer = 0 To Mix.Feeds.Count - 1
                        fList.Add(CStr(fpMixFeeds.ActiveSheet.Rows(FL).Tag))
                        aList.Add(CSng(fpMixFeeds.ActiveSheet.Cells(FL, 2).Value()))
                        TotalQty_DM += fpMixFeeds.ActiveSheet.Cells(FL, 2).Value()
                        TotalQty_AF += fpMixFeeds.ActiveSheet.Cells(FL, 4).Value()
                    Next

                    fpMixFeeds.ActiveSheet.Cells(Totals_Row, 2).Value() = TotalQty_DM
                    fpMixFeeds.ActiveSheet.Cells(Totals_Row, 4).Value() = TotalQty_AF

                    ' SetFeeds_DM takes the feed keys with their DM amounts in grid order, plus
                    ' both totals.
                    Mix.SetFeeds_DM(fList, aList, TotalQty_DM, TotalQty_AF)

                    ' A cattle group being evaluated against the changed mix gets the new recipe
                    ' swapped in and is re-evaluated, so the outputs reflect the edit.
                    If Not IsNothing(workingC_w_New_Mix) Then
                        workingC_w_New_Mix.Ration.Recipe.Replace_Feed(Mix)
                        workingC_w_New_Mix.Evaluate()
                    End If

                    ' Percentages are filled after the totals are known, since each row is divided
                    ' by them.
                    Call Fill_Percentage_Values(TotalQty_DM, TotalQty_AF)
                    fpMixFeeds.ActiveSheet.Cells(Totals_Row, 7).Value() = DisplayPerTon(Mix.WorkingPrice)
                    Call SetUp_Mix_Outputs()
                    Call Size_Mix_Tab(False)

                    ' Flagging edits enables Save and Reset. Nothing is written to the farm
                    ' database on this path until Save.
                    Edits_Made = True
                    btnSaveChanges.Enabled = True
                    btnReset.Enabled = True
                Else

                    ' An edit to the totals row resizes the batch instead, using the DM% of the
                    ' whole mix to convert between bases.
                    Dim oDM As Single = Mix.DM

                    If curCol = 2 Then
                        nDM = CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value())
                        nAF = nDM / (oDM / 100)
                    Else
                        nAF = CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value())
                        nDM = nAF * (oDM / 100)
                    End If

                    If BatchSize_DM_Basis Then
                        ' CInt rounds to the nearest whole number, so a batch of 1234.6 becomes
                        ' 1235.
                        BatchSize = CInt(nDM)
                    Else
                        BatchSize = CInt(nAF)
                    End If

                    ' The numeric control is set while SettingUp is true, so handlers that check
                    ' the flag ignore this programmatic change.
                    SettingUp = True
                    nudBatchSize.Value = BatchSize
                    SettingUp = False

                    ' The new batch size is stored straight away and the grid is rebuilt from it,
                    ' unlike ingredient edits, which wait for Save.
                    Call FarmDB_Set_Mixes_Screen_Values(Mix.ID, BatchSize, BatchSize_DM_Basis, Float_Ingredient_ID)

                    Call SetUp_Mix_Feeds_Grid()
                    Call SetUp_Mix_Outputs()
                    Call Size_Mix_Tab(False)
                End If

            Else   ' cost-related stuff

                ' A price edit is stored through Action__Edit_Feed against the farm feed
                ' identified by the four ID parts. The in-memory feed is updated with the price
                ' converted back by RetrievePerTon.
                If curCol = 7 Then
                    Dim nP As Single = CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value())

                    Dim fIsComposite As Boolean = TypeOf Mix.Feeds(f) Is clsComposite
                    Dim ID1, ID2, ID3, ID4 As String
                    Call Get_Feed_ID_Factors(f, ID1, ID2, ID3, ID4)

                    ' A composite without an independent price must first be switched to one,
                    ' after optional confirmation, before its price can be set.
                    If fIsComposite Then
                        If Not CType(Mix.Feeds(f), clsComposite).IndependentWorkingPrice Then
                            If My.Settings.Confirm_Composite_IWP_Change Then
                                Dim res As eTaskDialogResult = TaskDialog.Show(CreateTaskDialogInfo(RM.GetString("Mix Independent Working Price"),
                                                                                                eTaskDialogIcon.Question,
                                                                                                RM.GetString("Make Mix Price Editable?"),
                                                                                                RM.GetString("IWP_1") & RM.GetString("IWP_2") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf,
                                                                                                eTaskDialogButton.Ok Or eTaskDialogButton.Cancel,
                                                                                                eTaskDialogBackgroundColor.Default,
                                                                                                commandCheckBox,
                                                                                                ""))

                                If res = eTaskDialogResult.Cancel Then
                                    fpMixFeeds.ActiveSheet.ActiveCell.Value() = holdVal_MixFeeds
                                    holdVal_MixFeeds = Nothing
                                    Exit Sub
                                End If
                            End If

                            ' The flag change is recorded first, then the price change, and only
                            ' after that is the in-memory composite updated. Cancelling the dialog
                            ' restores the cell and skips all three.
                            Call Action__Edit_Feed("Farm", ID1, ID2, ID3, ID4, "Independent Working Price", False, True, Action_Caller.Mixes_Screen, 100, True, True)

                            Call Action__Edit_Feed("Farm", ID1, ID2, ID3, ID4, "Working Price", holdVal, nP, Action_Caller.Mixes_Screen, 100, True, True)
                            CType(Mix.Feeds(f), clsComposite).IndependentWorkingPrice = True

                            CType(Mix.Feeds(f), clsComposite).WorkingPrice = RetrievePerTon(nP)
                        Else
                            ' A negative price on a composite with an independent price means
                            ' "compute the price automatically". Only the flag is cleared, and no
                            ' price is written.
                            If nP < 0 Then
                                If My.Settings.Confirm_Composite_IWP_Change Then
                                    Dim res As eTaskDialogResult = TaskDialog.Show(CreateTaskDialogInfo(RM.GetString("Mix Independent Working Price"),
                                                                                                               eTaskDialogIcon.Question,
                                                                                                               RM.GetString("Compute Mix Price Automatically?"),
                                                                                                               RM.GetString("IWP_3") & RM.GetString("IWP_4") & vbCrLf & RM.GetString("IWP_5") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf,
                                                                                                               eTaskDialogButton.Ok Or eTaskDialogButton.Cancel,
                                                                                                               eTaskDialogBackgroundColor.Default,
                                                                                                               commandCheckBox,
                                                                                                               ""))

                                    If res = eTaskDialogResult.Cancel Then
                                        fpMixFeeds.ActiveSheet.ActiveCell.Value() = holdVal_MixFeeds
                                        holdVal_MixFeeds = Nothing
                                        Exit Sub
                                    End If
                                End If

                                Call Action__Edit_Feed("Farm", ID1, ID2, ID3, ID4, "Independent Working Price", True, False, Action_Caller.Mixes_Screen, 100, True, True)
                                CType(Mix.Feeds(f), clsComposite).IndependentWorkingPrice = False
                            Else
                                Call Action__Edit_Feed("Farm", ID1, ID2, ID3, ID4, "Working Price", holdVal, nP, Action_Caller.Mixes_Screen, 100, True, True)
                                CType(Mix.Feeds(f), clsComposite).WorkingPrice = RetrievePerTon(nP)
                            End If
                        End If
                    Else
                        Call Action__Edit_Feed("Farm", ID1, ID2, ID3, ID4, "Working Price", holdVal, nP, Action_Caller.Mixes_Screen, 100, True, True)
                        CType(Mix.Feeds(f), clsFeed).WorkingPrice = RetrievePerTon(nP)
                        ' The baseline copy is updated too, so a later Reset keeps the new price.
                        ' Any failure updating orgMix is swallowed, and the change to Mix stands.
                        Try
                            CType(orgMix.Feeds(f), clsFeed).WorkingPrice = RetrievePerTon(nP)
                        Catch ex As Exception

                        End Try
                    End If

                    ' The grid is rebuilt so computed mix prices and totals show the new value.
                    Call SetUp_Mix_Feeds_Grid()
                    Call SetUp_Mix_Outputs()
                    Call Size_Mix_Tab(False)

                ElseIf f <> "Total" Then

                    ' The constraint is copied field by field into a local, so it can be changed
                    ' here and then pushed to Mix, snapMix and orgMix.
                    Dim fc As MixFeedConstraint
                    With Mix.OptFCs(f)
                        fc.FeedID = .FeedID
                        fc.Selected = .Selected
                        fc.MinVal = .MinVal
                        fc.MaxVal = .MaxVal
                    End With

                    Dim fieldName As String
                    Select Case curCol
                        Case 8
                            fieldName = "Selected"
                        Case 9
                            fieldName = "MinDMAmt"
                        Case 10
                            fieldName = "MaxDMAmt"
                        Case 11
                            fieldName = "MinAFAmt"
                        Case 12
                            fieldName = "MaxAFAmt"
                        Case Else
                            fieldName = ""
                    End Select

                    ' Constraints are stored as dry-matter weights. The DM% converts them to and
                    ' from the as-fed columns.
                    Dim oDM As Single

                    If TypeOf Mix.Feeds(f) Is clsFeed Then
                        oDM = CType(Mix.Feeds(f), clsFeed).DM
                    Else
                        oDM = CType(Mix.Feeds(f), clsComposite).DM
                    End If

                    ' Checkbox edits already left at the top, so the Selected column does no work
                    ' here.
                    If fieldName <> "Selected" Then
                        Dim newVal As Single

                        Select Case fieldName
                            Case "MinDMAmt"
                                newVal = RetrieveWeight(CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value()))
                                fc.MinVal = newVal
                                ' For a DM column, the matching AF cell is two columns to the
                                ' right (9 to 11, 10 to 12).
                                fpMixFeeds.ActiveSheet.Cells(curRow, curCol + 2).Value() = DisplayWeight(newVal) / (oDM / 100)
                                ' Min and max are kept ordered. A minimum above the maximum pulls
                                ' the maximum up to it, and both of its cells are updated.
                                If newVal > fc.MaxVal Then
                                    fc.MaxVal = newVal
                                    fpMixFeeds.ActiveSheet.Cells(curRow, curCol + 1).Value() = DisplayWeight(newVal)
                                    fpMixFeeds.ActiveSheet.Cells(curRow, curCol + 3).Value() = DisplayWeight(newVal) / (oDM / 100)
                                End If
                            Case "MinAFAmt"
                                ' An as-fed entry becomes a DM weight. For example, 100 as-fed at
                                ' 50% DM stores a MinVal of 50. If MaxVal was 40, it becomes 50,
                                ' column 10 shows 50 and column 12 shows 100.
                                newVal = RetrieveWeight(CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value())) * (oDM / 100)
                                fc.MinVal = newVal
                                fpMixFeeds.ActiveSheet.Cells(curRow, curCol - 2).Value() = DisplayWeight(newVal)
                                If newVal > fc.MaxVal Then
                                    fc.MaxVal = newVal
                                    fpMixFeeds.ActiveSheet.Cells(curRow, curCol + 1).Value() = DisplayWeight(newVal) / (oDM / 100)
                                    fpMixFeeds.ActiveSheet.Cells(curRow, curCol - 1).Value() = DisplayWeight(newVal)
                                End If
                            Case "MaxDMAmt"
                                newVal = RetrieveWeight(CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value()))
                                fc.MaxVal = newVal
                                fpMixFeeds.ActiveSheet.Cells(curRow, curCol + 2).Value() = DisplayWeight(newVal) / (oDM / 100)
                                ' A maximum below the minimum pulls the minimum down to it, in
                                ' both its DM cell and its AF cell.
                                If newVal < fc.MinVal Then
                                    fc.MinVal = newVal
                                    fpMixFeeds.ActiveSheet.Cells(curRow, curCol - 1).Value() = DisplayWeight(newVal)
                                    fpMixFeeds.ActiveSheet.Cells(curRow, curCol + 1).Value() = DisplayWeight(newVal) / (oDM / 100)
                                End If
                            Case "MaxAFAmt"
                                newVal = RetrieveWeight(CSng(fpMixFeeds.ActiveSheet.ActiveCell.Value())) * (oDM / 100)
                                fc.MaxVal = newVal
                                fpMixFeeds.ActiveSheet.Cells(curRow, curCol - 2).Value() = DisplayWeight(newVal)
                                If newVal < fc.MinVal Then
                                    fc.MinVal = newVal
                                    fpMixFeeds.ActiveSheet.Cells(curRow, curCol - 1).Value() = DisplayWeight(newVal) / (oDM / 100)
                                    fpMixFeeds.ActiveSheet.Cells(curRow, curCol - 3).Value() = DisplayWeight(newVal)
                                End If
                        End Select

                        ' The constraint is applied to the working, snapshot and baseline mixes,
                        ' and is saved to the farm database immediately rather than waiting for
                        ' Save.
                        Mix.Set_Feed_Constraint(fc)
                        snapMix.Set_Feed_Constraint(fc)
                        orgMix.Set_Feed_Constraint(fc)
                        Call FarmDB_Set_Mix_Feed_Constraint(Mix, fc)
                    End If
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes each ingredient's share of the totals into columns 5 (DM) and 6 (AF), read from the
    ''' grid's amount columns. For example, 250 DM out of 1000 DM gives 25.
    ''' </summary>
    Private Sub Fill_Percentage_Values(ByVal TotalDM As Single, ByVal TotalAF As Single)
        With fpMixFeeds.ActiveSheet
            If Not IsNothing(Mix) AndAlso Mix.Feeds.Count > 0 Then
                For i As Integer = 0 To Mix.Feeds.Count - 1
                    Dim ingDM, ingAF, ingDM_PercentOfTotal, ingAF_PercentOfTotal As Single

                    ingDM = CSng(.Cells(i, 2).Value())
                    ingAF = CSng(.Cells(i, 4).Value())

                    ingDM_PercentOfTotal = 100 * (ingDM / TotalDM)
                    ingAF_PercentOfTotal = 100 * (ingAF / TotalAF)

                    .Cells(i, 5).Value = ingDM_PercentOfTotal
                    .Cells(i, 6).Value = ingAF_PercentOfTotal
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Commits pending edits and then resets the price controls, baselines and evaluated cattle to
    ''' the saved state.
    ''' </summary>
    Private Sub btnSaveChanges_Click(sender As Object, e As EventArgs) Handles btnSaveChanges.Click
        If Edits_Made Then

            ' If the mix cannot be unlocked, nothing is saved and both buttons stay enabled so the
            ' user can retry or reset.
            If Not Unlock_Mix() Then
                btnSaveChanges.Enabled = True
                btnReset.Enabled = True
                Exit Sub
            End If

            ' A copy of the working mix is saved. orgMix is then rebuilt from Mix, so Reset
            ' returns to what was just saved.
            Call Action__Edit_Farm_Composite(New clsComposite(Mix), "", Action_Caller.Mixes_Screen, True, True)

            orgMix = New clsComposite(Mix)
        End If

        If Not IsNothing(Mix) Then
            nudPrice.Value = DisplayPerTon(Mix.WorkingPrice)
            ' The checkbox is set to the opposite of IndependentWorkingPrice. The price box is
            ' editable only when the mix has its own price.
            If Mix.IndependentWorkingPrice Then
                chkIndWorkingPrice.Checked = False
                nudPrice.Enabled = True
            Else
                chkIndWorkingPrice.Checked = True
                nudPrice.Enabled = False
            End If
        Else
            nudPrice.Value = Decimal.Zero
            nudPrice.Enabled = False
        End If
        Call SetUp_Mix_Outputs()
        Call Size_Mix_Tab(False)
        Edits_Made = False

        ' These originals are taken from the mix as it now stands, so later comparisons start from
        ' the saved state.
        orgName = Mix.Name
        orgSource = Mix.Source
        orgPrice = Mix.WorkingPrice
        orgIWP = Mix.IndependentWorkingPrice

        ' Both cattle objects are rebuilt from the stored record for the ration selected in
        ' cboRation. The index picks parallel entries from Locations and Cattle. They are built as
        ' two separate objects from the same record.
        If Not IsNothing(workingC) Then

            Dim index As Integer = cboRation.SelectedIndex
            Dim Loc As String = Locations(index)
            Dim CattleID As String = Cattle(index)

            workingC = New clsCattle(FarmDB_Get_Cattle(Loc, CattleID), "N/A", True)
            workingC_w_New_Mix = New clsCattle(FarmDB_Get_Cattle(Loc, CattleID), "N/A", True)
        End If

        btnSaveChanges.Enabled = False
        btnReset.Enabled = False
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Discards unsaved edits. Any answer other than Cancel replaces the working mix with a new
    ''' composite built from orgMix.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        If Trim(selMix) <> "" Then
            If (MsgBox(RM.GetString("This action will reset the selected mix to its current official state.") & "  " & RM.GetString("Do you wish to continue?"), vbQuestion + vbOKCancel, RM.GetString("Reset Mix?")) <> vbCancel) Then
                Mix = New clsComposite(orgMix)

                ' The cattle evaluated with the edited mix are reloaded from the database, which
                ' drops the recipe swapped in by grid edits.
                If Not IsNothing(workingC_w_New_Mix) Then
                    Dim index As Integer = cboRation.SelectedIndex
                    Dim Loc As String = Locations(index)
                    Dim CattleID As String = Cattle(index)

                    workingC_w_New_Mix = New clsCattle(FarmDB_Get_Cattle(Loc, CattleID), "N/A", True)
                End If

                ' The grid and outputs are rebuilt from the restored mix.
                Call SetUp_Mix()
                Call SetUp_Mix_Outputs()
                Call Size_Mix_Tab(False)
            End If
        End If
    End Sub

End Class
