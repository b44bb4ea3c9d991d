' Builds and handles the ration grid and the optimization workflow for the inventory form.
' SetUp_Rations fills fpRations with one row per feed and one column per cattle group, showing
' either the original or the optimized groups according to Opt_OriginalGrps. It then pads the
' sheet with blank filler rows and, for optimized results, writes a cost and constraint summary to
' txtMessage. Optimize zeroes the bounds of feeds with no inventory, asks before continuing past
' inventory conflicts, runs MGO.Optimize and, on success, switches the views to the optimized
' groups and redraws them. Clicking a cell or feed header shows that group's evaluation or that
' feed's inventory balance, and btnAcceptSolutions writes the optimized recipes and dry matter
' totals back to the farm.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_ConversionFunctions

Partial Public Class frmInventory_MGO
    Inherits Form

#Region " Variables "

    ' Setting Up

    ' Optimization

    Dim DMamts As List(Of List(Of Single))
    ''' <summary>
    ''' These lists and DMamts above are recreated empty at the start of every Optimize run and
    ''' passed to MGO.Optimize to be filled; in this class only TotalDMsFed is read back afterwards,
    ''' to detect groups with zero or infinite dry matter.
    ''' </summary>
    Dim ObjFrom As List(Of Single)
    Dim ObjTill As List(Of Single)
    Dim ObjFromVal As List(Of Single)
    Dim ObjTillVal As List(Of Single)
    Dim Duals As List(Of Single)
    Dim DualsFrom As List(Of Single)
    Dim DualsTill As List(Of Single)
    Dim TotalDMsFed As List(Of Single)

    ''' <summary>
    ''' Read by feed ID when drawing headers, building the summary and answering header clicks; a
    ''' negative balance is treated as the feed's inventory constraint being violated, zero or more
    ''' as met.
    ''' </summary>
    Dim opt_FeedBalances As Dictionary(Of String, Single)

    ''' <summary>
    ''' Set by the two optimize buttons before Optimize runs; while True, SetUp_Rations leaves the
    ''' feed header colors untouched.
    ''' </summary>
    Dim Ignore_Inventory As Boolean

#End Region

#Region " Component Initialization "

#End Region

#Region " Optimization "

#Region " Rations "

    ''' <summary>
    ''' Redraws the whole ration grid from scratch, so it can be called after each view toggle or
    ''' optimization. Relies on MGO.UniqueFeedIDs, the chosen group list and, for the optimized
    ''' view, opt_FeedBalances and MGO.opt_Evaluations being filled and index-aligned with the
    ''' columns.
    ''' </summary>
    Public Sub SetUp_Rations()

        Dim TextType As New TextCellType

        Dim tempNumber As NumberCellType
        Dim Decimals As Integer

        Dim tmpGrp As clsCattle
        Dim tmpFeedID As String

        Dim tmpGrps As List(Of clsCattle)
        Dim tmp_DecimalString As String


        '' What we're displaying
        If Opt_OriginalGrps Then tmpGrps = MGO.orgCattle Else tmpGrps = MGO.optCattle

        ' noFocus replaces the grid's focus rectangle; the grid is read-only, because every data
        ' cell is locked.
        fpRations.FocusRenderer = noFocus

        With fpRations.Sheets(0)

            .GrayAreaBackColor = Color.White
            .ColumnHeader.Visible = True
            .RowHeader.Visible = True

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .RowHeader.AutoText = HeaderAutoText.Blank
            .RowHeader.DefaultStyle.Renderer = erhr
            .ColumnHeader.AutoText = HeaderAutoText.Blank
            .ColumnHeader.DefaultStyle.Renderer = ecr

            ' Setting both counts to zero first discards the previous run's cells, types and row
            ' tags before the sheet is resized for the current feed and group lists.
            .Rows.Count = 0
            .Columns.Count = 0

            ' adds rows for all of the feeds
            ' adds an extra row for totals
            .Rows.Count = MGO.UniqueFeedIDs.Count + 2
            ' One column per group plus one more; the loops below never set cells or a header
            ' label in the extra column, and a click there is ignored because its index is past
            ' the last group.
            .Columns.Count = tmpGrps.Count + 1

            For CurCol As Integer = 0 To tmpGrps.Count - 1
                .ColumnHeader.Columns(CurCol).Label = GetSimplestGroupID(tmpGrps(CurCol), tmpGrps)
            Next

            Dim curRow As Integer = 0
            Dim maxDecimals As Integer = 0

            ''''Feeds

            For mCurRow As Integer = 0 To MGO.UniqueFeedIDs.Count - 1

                ''Feed
                tmpFeedID = CStr(MGO.UniqueFeedIDs(mCurRow))
                ' The feed ID is kept in the row tag so that fpRations_CellClick can map a header
                ' click back to opt_FeedBalances.
                .Rows(mCurRow).Tag = tmpFeedID

                .RowHeader.Rows(mCurRow).Label = GetSimplestFeedID(tmpFeedID)

                ' Header coloring only applies when inventory was considered; the original view is
                ' always black, while in the optimized view a feed whose balance is below zero
                ' gets a blue header, the color the summary message refers to.
                If Ignore_Inventory = False Then
                    ''Red if not meeting requirements
                    If Opt_OriginalGrps Then
                        .RowHeader.Cells(mCurRow, 0).ForeColor = Color.Black
                    Else
                        ' The indexer assumes every feed in UniqueFeedIDs has an entry in
                        ' opt_FeedBalances.
                        If opt_FeedBalances(tmpFeedID) >= 0 Then
                            .RowHeader.Cells(mCurRow, 0).ForeColor = Color.Black
                        Else
                            .RowHeader.Cells(mCurRow, 0).ForeColor = Color.Blue
                        End If
                    End If
                End If

                For CurCol As Integer = 0 To tmpGrps.Count - 1

                    tmpGrp = tmpGrps(CurCol)

                    ' The number format is decided once per row, from column 0, and the same
                    ' tempNumber is reused for every group in that row, since it depends only on
                    ' the feed.
                    If CurCol = 0 Then

                        Dim tmp_FeedType As String

                        ' Composites are classified first; for other feeds, a type containing
                        ' "Forage" is a forage, "Min/Vit" or "Additive" both use the
                        ' mineral/vitamin format, and anything else falls into concentrates.
                        If Not Farm(tmpFeedID).IsComposite Then

                            tmp_FeedType = Farm(tmpFeedID).FeedType
                            If tmp_FeedType.Contains("Forage") Then
                                tmp_FeedType = "Forage"
                            ElseIf tmp_FeedType.Contains("Min/Vit") Then
                                tmp_FeedType = "MinVit"
                            ElseIf tmp_FeedType.Contains("Additive") Then
                                tmp_FeedType = "MinVit"
                            Else
                                tmp_FeedType = "Conc"
                            End If

                        Else
                            tmp_FeedType = "Composite"
                        End If

                        Select Case tmp_FeedType
                            Case "Forage"
                                tmp_DecimalString = My.Settings.ForagesDecimalStr
                            Case "Conc"
                                tmp_DecimalString = My.Settings.ConcDecimalStr
                            Case "MinVit"
                                tmp_DecimalString = My.Settings.MinVitDecimalStr
                            Case "Composite"
                                tmp_DecimalString = My.Settings.CompositesDecimalStr
                            Case Else
                                tmp_DecimalString = My.Settings.MinVitDecimalStr
                        End Select

                        ' Maps the configured format string to a fixed-precision cell type; any
                        ' string other than the five listed patterns gets six decimals.
                        Select Case tmp_DecimalString
                            Case "0"
                                tempNumber = Decimal0Cell
                            Case "0.0"
                                tempNumber = Decimal1Cell
                                ' Decimals is never reset between rows, so it only ever rises and
                                ' holds the highest precision seen so far; a feed formatted "0"
                                ' leaves it unchanged.
                                If Decimals < 1 Then Decimals = 1
                            Case "0.00"
                                tempNumber = Decimal2Cell
                                If Decimals < 2 Then Decimals = 2
                            Case "0.000"
                                tempNumber = Decimal3Cell
                                If Decimals < 3 Then Decimals = 3
                            Case "0.0000"
                                tempNumber = Decimal4Cell
                                If Decimals < 4 Then Decimals = 4
                            Case "0.00000"
                                tempNumber = Decimal5Cell
                                If Decimals < 5 Then Decimals = 5
                            Case Else
                                tempNumber = Decimal6Cell
                                If Decimals < 6 Then Decimals = 6
                        End Select

                    End If

                    ' maxDecimals ends as the widest precision of any feed row, e.g. feeds
                    ' formatted "0.0" and "0.000" give 3, so the total row below uses
                    ' Decimal3Cell.
                    If Decimals > maxDecimals Then maxDecimals = Decimals

                    ' Groups whose recipe lacks this feed get a "-" text cell instead of a number,
                    ' so zero amounts and absent feeds look different.
                    If tmpGrp.Ration.Recipe.ContainsFeed(tmpFeedID) Then

                        .Cells(mCurRow, CurCol).CellType = tempNumber

                        ' DM_FeedBasis selects dry matter or as-fed amounts; both are derived from
                        ' the group's recipe and its TotalDMFed, then passed through DisplayWeight
                        ' for the user's unit system.
                        If DM_FeedBasis Then
                            .Cells(mCurRow, CurCol).Value = DisplayWeight(tmpGrp.Ration.Recipe.Get_DMamt(tmpFeedID, tmpGrp.TotalDMFed))
                        Else
                            .Cells(mCurRow, CurCol).Value = DisplayWeight(tmpGrp.Ration.Recipe.Get_AFamt(tmpFeedID, tmpGrp.TotalDMFed))
                        End If

                    Else
                        .Cells(mCurRow, CurCol).CellType = TextType
                        .Cells(mCurRow, CurCol).Text = "-"
                    End If

                    .Cells(mCurRow, CurCol).Locked = True
                    .Cells(mCurRow, CurCol).HorizontalAlignment = CellHorizontalAlignment.Center

                Next

            Next


            ' With n feeds, rows 0 to n-1 hold feeds, row n stays empty as a spacer and row n+1 is
            ' the total; e.g. 3 feeds give curRow 2 and the total in row 4.
            curRow = MGO.UniqueFeedIDs.Count - 1

            .Rows(curRow + 2).Label = RM.GetString("Total")
            ' The "Last Row" tag marks the end of real content for SetUp_Rations_Excess_Rows and
            ' is skipped by header clicks.
            .Rows(curRow + 2).Tag = "Last Row"

            For CurCol As Integer = 0 To tmpGrps.Count - 1
                tmpGrp = tmpGrps(CurCol)

                Select Case maxDecimals
                    Case 0
                        tempNumber = Decimal0Cell
                    Case 1
                        tempNumber = Decimal1Cell
                    Case 2
                        tempNumber = Decimal2Cell
                    Case 3
                        tempNumber = Decimal3Cell
                    Case 4
                        tempNumber = Decimal4Cell
                    Case 5
                        tempNumber = Decimal5Cell
                    Case Else
                        tempNumber = Decimal6Cell
                End Select

                .Cells(curRow + 2, CurCol).CellType = tempNumber


                ' Totals follow the same basis as the feed rows: the group's total dry matter fed,
                ' or the ration's total as-fed weight.
                If DM_FeedBasis Then
                    .Cells(curRow + 2, CurCol).Value = DisplayWeight(tmpGrp.TotalDMFed)
                Else
                    .Cells(curRow + 2, CurCol).Value = DisplayWeight(tmpGrp.Ration.TotalAsFed)
                End If

                .Cells(curRow + 2, CurCol).HorizontalAlignment = CellHorizontalAlignment.Center

            Next

            ' Widths are 10% wider than the preferred width of whichever is larger, header or
            ' content, to leave some padding around the text.
            .RowHeader.Columns(0).Width = CSng(1.1 * .RowHeader.Columns(0).GetPreferredWidth)
            For CurCol As Integer = 0 To .Columns.Count - 1
                .Columns(CurCol).Width = CSng(1.1 * Math.Max(.ColumnHeader.Columns(CurCol).GetPreferredWidth, .Columns(CurCol).GetPreferredWidth))


                '' What we're displaying
                If Opt_OriginalGrps Then
                    .Columns(CurCol).ForeColor = Color.Black
                End If

            Next

        End With

        ' The summary is built only for optimized results; in the original view txtMessage keeps
        ' whatever text it already had.
        If Not Opt_OriginalGrps Then

            Dim tmpTotalRedCols As Integer = 0
            Dim tmpRedColNames As New List(Of String)
            Dim tmpMessage As String = ""
            tmpMessage &= RM.GetString("Original Total Cost") & ":  " & Format(MGO.orgTotalRationCost, "0.00") & vbCrLf & _
                           RM.GetString("Optimized Total Cost") & ":  " & Format(MGO.optTotalRationCost, "0.00") & vbCrLf & vbCrLf

            ' Evaluations are indexed like the optimized group columns, so column CurCol is
            ' colored from evaluation CurCol; a group counts as satisfied only when its text
            ' equals the localized "all constraints met" string exactly.
            For CurCol As Integer = 0 To MGO.opt_Evaluations.Count - 1
                If MGO.opt_Evaluations(CurCol) = RM.GetString("All of the constraints are met.") Then
                    fpRations.Sheets(0).Columns(CurCol).ForeColor = Color.Black
                Else
                    fpRations.Sheets(0).Columns(CurCol).ForeColor = Color.Blue
                    tmpTotalRedCols += 1
                    Dim tGrp As clsCattle = MGO.optCattle(CurCol)
                    tmpRedColNames.Add(tGrp.Name & " (" & RM.GetString("Barn/Lot") & ": " & tGrp.Location & ")")
                    tGrp = Nothing
                End If
            Next

            ' The wording is chosen by count: zero gives a single success line, one names the
            ' group inline, and more list each group on its own line.
            If tmpTotalRedCols = 0 Then
                tmpMessage &= RM.GetString("All of the groups have their constraints met.")
            ElseIf tmpTotalRedCols = 1 Then
                tmpMessage &= RM.GetString("The following group has un-met constraints") & ":" & vbCrLf & vbCrLf
                tmpMessage &= "    " & tmpRedColNames(0)
                tmpMessage &= vbCrLf & vbCrLf & RM.GetString("Click on that group's column for details.")
            Else
                tmpMessage &= RM.GetString("The following groups have un-met constraints") & ":" & vbCrLf & vbCrLf


                For cCol As Integer = 0 To tmpRedColNames.Count - 1
                    tmpMessage &= "    " & tmpRedColNames(cCol) & vbCrLf

                Next

                tmpMessage &= vbCrLf & RM.GetString("Click on a group's column for details.")

            End If

            ' Counts feeds whose balance is below zero; this count picks the singular or plural
            ' wording of the inventory part of the message.
            Dim tmpNumRedRows As Integer = 0
            For rCol As Integer = 0 To MGO.UniqueFeedIDs.Count - 1
                tmpFeedID = CStr(MGO.UniqueFeedIDs(rCol))
                If opt_FeedBalances(tmpFeedID) < 0 Then tmpNumRedRows += 1
            Next

            If tmpNumRedRows = 0 Then
                tmpMessage &= vbCrLf & vbCrLf & vbCrLf & RM.GetString("The inventory constraints for all of the feeds have been met.")
            ElseIf tmpNumRedRows = 1 Then
                tmpMessage &= vbCrLf & vbCrLf & vbCrLf & RM.GetString("The inventory constraints for one of the feeds has been violated and is listed in blue.") & "  " _
                                                    & RM.GetString("Click on its header for more details.")
            Else
                tmpMessage &= vbCrLf & vbCrLf & vbCrLf & RM.GetString("The inventory constraints for some of the feeds have been violated and are listed in blue.") & "  " _
                                                    & RM.GetString("Click on the header for any of these feeds for more details.")
            End If

            txtMessage.Text = tmpMessage

        End If

        ' Padding must come after the content is built, because it counts rows up to the tagged
        ' total row.
        SetUp_Rations_Excess_Rows()

        AppearanceFunctions.ExtendColumn(fpRations, 999, 0, False)

    End Sub

    ''' <summary>
    ''' Fills the visible area below the total row with blank locked rows, so the alternating row
    ''' colors reach the bottom of the grid. An empty sheet is filled entirely with blank rows.
    ''' </summary>
    Public Sub SetUp_Rations_Excess_Rows()

        Dim NumRows As Integer
        NumRows = AppearanceFunctions.NumRowsToFit(fpRations)

        If fpRations.ActiveSheet.Rows.Count > 0 Then

            ' Counts rows up to and including the one tagged "Last Row"; if no row has that tag,
            ' the count is the full row count.
            Dim TotalRows As Integer = 0
            For CurRow As Integer = 0 To fpRations.ActiveSheet.Rows.Count - 1
                If Trim(CStr(fpRations.ActiveSheet.Rows(CurRow).Tag)) <> "Last Row" Then
                    TotalRows += 1
                Else
                    TotalRows += 1
                    Exit For
                End If
            Next

            ' E.g. a total at row 4 gives TotalRows 5; if 12 rows fit, the sheet grows to 12 and
            ' rows 5 to 11 are blanked. Otherwise the content already fills the view and no rows
            ' are added.
            If TotalRows < NumRows Then

                fpRations.ActiveSheet.Rows.Count = NumRows

                For CurRow As Integer = TotalRows To NumRows - 1
                    SetUp_Blank_Ration_Row(CurRow)
                Next

                fpRations.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpRations.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If

        Else

            fpRations.ActiveSheet.Rows.Count = NumRows
            For CurRow As Integer = 0 To NumRows - 1
                SetUp_Blank_Ration_Row(CurRow)
            Next

            fpRations.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded

        End If

    End Sub

    ''' <summary>
    ''' Makes one row a filler: each column gets a locked text cell holding a single space, and the
    ''' row cannot be expanded. Callers size the sheet before calling.
    ''' </summary>
    Public Sub SetUp_Blank_Ration_Row(ByVal Row As Integer)

        Dim TextType As New TextCellType

        With fpRations.ActiveSheet

            If .Rows.Count - 1 < Row Then .Rows.Count = Row - 1
            For CurCol As Integer = 0 To .Columns.Count - 1
                .Cells(Row, CurCol).CellType = TextType
                .Cells(Row, CurCol).Text = " "
                .Cells(Row, CurCol).Locked = True
            Next

            .SetRowExpandable(Row, False)

        End With

    End Sub

#End Region

    ''' <summary>
    ''' Returns the group's name alone unless another group in Grps has the same name but a
    ''' different location, in which case it returns "Location.Name". For example, groups named G at
    ''' locations A and B give "A.G" and "B.G", while a name used at only one location stays plain.
    ''' An empty list returns the name.
    ''' </summary>
    Public Function GetSimplestGroupID(Grp As clsCattle, Grps As List(Of clsCattle)) As String

        Dim Name As String = Grp.Name
        Dim GroupHasDifferentLocation As Boolean = False

        If Grps.Count = 0 Then
            GetSimplestGroupID = Grp.Name
        Else
            '' See if there's a difference between what we want and what we can use
            For CurGrp As Integer = 0 To Grps.Count - 1
                If Grps(CurGrp).Name = Name Then
                    If Grps(CurGrp).Location <> Grp.Location Then
                        GroupHasDifferentLocation = True
                        Exit For
                    End If
                End If
            Next
            If GroupHasDifferentLocation = False Then
                GetSimplestGroupID = Name
            Else
                GetSimplestGroupID = Grp.Location & "." & Name
            End If
        End If

    End Function

    ''' <summary>
    ''' Same naming rule as the list overload, but it checks every cattle group of every farm
    ''' location instead of a given list. The inner Exit For only leaves the group loop, so
    ''' SimplestOK is checked again to leave the location loop.
    ''' </summary>
    Public Function GetSimplestGroupID(Grp As clsCattle) As String

        Dim Location As String = Grp.Location
        Dim Name As String = Grp.Name
        Dim SimplestOK As Boolean = True

        If Farm.Locations.Count > 0 Then
            For CurLoc As Integer = 0 To Farm.Locations.Count - 1
                If Farm.Locations(CurLoc).Cattle_Groups.Count > 0 Then
                    For CurGrp As Integer = 0 To Farm.Locations(CurLoc).Cattle_Groups.Count - 1
                        If Farm.Locations(CurLoc).Cattle_Groups(CurGrp).Name = Name Then
                            If Farm.Locations(CurLoc).Cattle_Groups(CurGrp).Location <> Location Then
                                SimplestOK = False
                                Exit For
                            End If
                        End If
                    Next
                End If
                If SimplestOK = False Then
                    Exit For
                End If
            Next
        End If

        If SimplestOK Then
            GetSimplestGroupID = Name
        Else
            GetSimplestGroupID = Location & "." & Name
        End If

    End Function

    ''' <summary>
    ''' Same farm-wide check, driven by a location and name passed as strings, for callers that do
    ''' not hold a clsCattle.
    ''' </summary>
    Public Function GetSimplestGroupID(incomingLocation As String, incomingName As String) As String

        Dim SimplestOK As Boolean = True

        If Farm.Locations.Count > 0 Then
            For CurLoc As Integer = 0 To Farm.Locations.Count - 1
                If Farm.Locations(CurLoc).Cattle_Groups.Count > 0 Then
                    For CurGrp As Integer = 0 To Farm.Locations(CurLoc).Cattle_Groups.Count - 1
                        If Farm.Locations(CurLoc).Cattle_Groups(CurGrp).Name = incomingName Then
                            If Farm.Locations(CurLoc).Cattle_Groups(CurGrp).Location <> incomingLocation Then
                                SimplestOK = False
                                Exit For
                            End If
                        End If
                    Next
                End If
                If SimplestOK = False Then
                    Exit For
                End If
            Next
        End If

        If SimplestOK Then
            GetSimplestGroupID = incomingName
        Else
            GetSimplestGroupID = incomingLocation & "." & incomingName
        End If

    End Function

    Private Sub rad_Opt_Original_CheckedChanged(sender As Object, e As EventArgs) Handles rad_Opt_Original.CheckedChanged

        ' SettingUp is raised while Optimize sets the radio buttons in code, so these handlers do
        ' not redraw during that switch.
        If SettingUp Then Return

        Opt_OriginalGrps = rad_Opt_Original.Checked
        SetUp_Rations()

    End Sub

    Private Sub rad_Opt_Optimized_CheckedChanged(sender As Object, e As EventArgs) Handles rad_Opt_Optimized.CheckedChanged

        If SettingUp Then Return

        ' Both handlers read rad_Opt_Original.Checked, so whichever button fires, the flag
        ' reflects the current selection.
        Opt_OriginalGrps = rad_Opt_Original.Checked
        SetUp_Rations()

    End Sub

    Private Sub btnOptimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptimize.Click

        ' The field is set before the call because SetUp_Rations later reads the field, while
        ' Optimize itself sees only its parameter of the same name.
        Ignore_Inventory = False

        Optimize(False)

    End Sub

    Private Sub btnOptimize_wo_Inventory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptimize_wo_Inventory.Click

        Ignore_Inventory = True
        Optimize(True)

    End Sub

    ''' <summary>
    ''' Inside this method Ignore_Inventory refers to the parameter, which hides the field. When
    ''' inventory is considered, feeds with zero inventory are forced out of every ration by setting
    ''' both bounds to zero. The user may cancel if other feeds' minimums exceed their inventory.
    ''' Any non-"OK" result, or any group whose total dry matter is zero or infinite, counts as a
    ''' failure and leaves the current display as it is.
    ''' </summary>
    Private Sub Optimize(Ignore_Inventory As Boolean)

        DMamts = New List(Of List(Of Single))
        ObjFrom = New List(Of Single)
        ObjTill = New List(Of Single)
        ObjFromVal = New List(Of Single)
        ObjTillVal = New List(Of Single)

        Duals = New List(Of Single)
        DualsFrom = New List(Of Single)
        DualsTill = New List(Of Single)
        TotalDMsFed = New List(Of Single)

        If Ignore_Inventory = False Then

            ' Check for caps of zero 
            Dim Zero_Cap_Feedids As List(Of String) = MGO.Get_Zero_Inventories()

            ' check for minimums of 0 but inventories of zero
            Dim Zero_Min_Constraints_Exceed_Inventory_Feedids As List(Of String) = MGO.Get_Inventory_Conflicts()

            Dim tmpMessage As String

            If Zero_Cap_Feedids.Count > 0 Then

                For z As Integer = 0 To Zero_Cap_Feedids.Count - 1

                    Dim Feedid As String = Zero_Cap_Feedids(z)

                    If MGO.opt_FeedIDs.Count > 0 Then

                        ' Each group g has its own feed list and bound lists at matching
                        ' positions, so the feed's index f in opt_FeedIDs(g) addresses its bounds;
                        ' groups that do not use the feed are left alone.
                        For g As Integer = 0 To MGO.opt_FeedIDs.Count - 1

                            Dim f As Integer = -1

                            For a As Integer = 0 To MGO.opt_FeedIDs(g).Count - 1
                                If MGO.opt_FeedIDs(g)(a) = Feedid Then
                                    f = a
                                    Exit For
                                End If
                            Next a

                            ' Set the UB and LB for that feed to zero
                            If f >= 0 Then
                                MGO.opt_Feed_LBs(g)(f) = 0
                                MGO.opt_Feed_UBs(g)(f) = 0
                            End If

                        Next g
                    End If

                Next z

            End If

            ' Zero-inventory feeds had both bounds set to 0 above, so only the other feeds are named.
            Zero_Min_Constraints_Exceed_Inventory_Feedids.RemoveAll(Function(FdID) Zero_Cap_Feedids.Contains(FdID))

            If Zero_Min_Constraints_Exceed_Inventory_Feedids.Count > 0 Then

                If Zero_Min_Constraints_Exceed_Inventory_Feedids.Count = 1 Then
                    tmpMessage = RM.GetString("The maximum daily amount available for the following feed cannot meet its minimum optimizer constraints for the selected groups:")
                Else
                    tmpMessage = RM.GetString("The maximum daily amount available for the following feeds cannot meet their minimum optimizer constraints for the selected groups:")
                End If

                tmpMessage &= vbCrLf & vbCrLf
                For f As Integer = 0 To Zero_Min_Constraints_Exceed_Inventory_Feedids.Count - 1
                    tmpMessage &= vbTab & GetSimplestFeedID(Zero_Min_Constraints_Exceed_Inventory_Feedids(f))
                Next
                tmpMessage &= vbCrLf & vbCrLf
                tmpMessage &= RM.GetString("If you continue, the optimizer may fail.") & "  " & RM.GetString("Do you wish to continue?")


                ' Cancel leaves the method before MGO.Optimize runs; the zeroed bounds set above
                ' remain in MGO.
                If MsgBox(tmpMessage, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, RM.GetString("Continue Optimization?")) = MsgBoxResult.Cancel Then
                    Exit Sub
                End If

            End If

        End If

        ' The output lists are passed as references, so MGO.Optimize can fill them in place; only
        ' the exact string "OK" counts as success.
        Dim Failed As Boolean = MGO.Optimize(DMamts, ObjFrom, ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill, TotalDMsFed, Ignore_Inventory) <> "OK"

        ' The run counts as failed if the optimizer does not return OK, or if any group ends with
        ' zero or infinite total dry matter fed.
        If TotalDMsFed.Count > 0 Then
            For a As Integer = 0 To TotalDMsFed.Count - 1
                If TotalDMsFed(a) = 0 OrElse Single.IsInfinity(TotalDMsFed(a)) Then
                    Failed = True
                    Exit For
                End If
            Next
        End If

        If Failed Then

            MsgBox(RM.GetString("The optimizer has failed.") & vbCrLf & _
                   RM.GetString("Please check your constraints and try again."), _
                   MsgBoxStyle.Information, RM.GetString("Optimization Failed"))

        Else

            ' Raising SettingUp stops the radio handlers from redrawing while both views switch to
            ' the optimized groups; the flags and redraws that follow then run once each.
            SettingUp = True
            rad_Opt_Optimized.Checked = True
            rad_Opt_Optimized.Enabled = True
            rad_IO_Optimized.Checked = True
            rad_IO_Optimized.Enabled = True
            SettingUp = False

            Opt_OriginalGrps = False
            IO_OriginalGrps = False

            SetUp_InventoryOutputs()
            SetUp_Rations()

            btnAcceptSolutions.Enabled = True

            ' Results_Tab is inserted at position 4 only while fewer than five tabs exist, so
            ' repeated optimizations do not add it twice.
            If tabMain.TabPages.Count < 5 Then tabMain.TabPages.Insert(4, Results_Tab)

            SetUp_Results()

        End If

    End Sub

    Private Sub fpRations_CellClick(sender As Object, e As CellClickEventArgs) Handles fpRations.CellClick

        ' Evaluations and balances exist only for optimized results, so clicks on the original
        ' view are ignored.
        If Opt_OriginalGrps Then Exit Sub

        If Not e.RowHeader Then
            Dim CurCol As Integer = e.Column
            ' Clicks in the extra column or past it have no matching group or evaluation.
            If CurCol > MGO.optCattle.Count - 1 Then Exit Sub

            Dim tGrp As clsCattle = MGO.optCattle(CurCol)
            Dim tmpGrpName As String = tGrp.Name

            MsgBox(CStr(MGO.opt_Evaluations(CurCol)), MsgBoxStyle.Information, RM.GetString("Evaluation for") & ": " & tmpGrpName)

        Else

            Dim CurRow As Integer = e.Row
            Dim tmpFeedID As String = CStr(fpRations.Sheets(0).Rows(CurRow).Tag)

            ' Header clicks on the total row or on untagged rows, such as the spacer and filler
            ' rows, have no feed ID and are ignored.
            If tmpFeedID <> "Last Row" AndAlso _
               tmpFeedID <> "" Then

                Dim tmpMessage As String
                ' The balance is shown with two decimals in kg/day or lbs/day according to the
                ' Metric setting; below zero means the optimized amounts use more than the
                ' inventory provides.
                If opt_FeedBalances(tmpFeedID) >= 0 Then

                    tmpMessage = RM.GetString("The inventory constraints for this feed have been met.") & vbCrLf & vbCrLf & _
                                 RM.GetString("Formulation Balance") & ":  " & Format(DisplayWeight(opt_FeedBalances(tmpFeedID)), "0.00") & " "

                Else

                    tmpMessage = RM.GetString("The optimized formulation values for this feed exceed the inventory values.") & vbCrLf & vbCrLf & _
                                 RM.GetString("Formulation Balance") & ":  " & Format(DisplayWeight(opt_FeedBalances(tmpFeedID)), "0.00") & " "

                End If

                If My.Settings.Metric Then
                    tmpMessage &= RM.GetString("kg/day")
                Else
                    tmpMessage &= RM.GetString("lbs/day")
                End If

                MsgBox(tmpMessage, _
                      MsgBoxStyle.Information, _
                      RM.GetString("Evaluation for") & ": " & GetFeedName(tmpFeedID))

            End If
        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation, with Cancel as the default button, listing the groups in
    ''' inv_optCattle as "Location.Name"; any answer other than Cancel continues. The loop then
    ''' walks optCattle and pairs each group with the orgCattle entry at the same index, to log the
    ''' old and new total dry matter fed. It also saves a new clsRecipe built from the optimized
    ''' recipe. Initialize_MGO(True) then reloads the selected recipes.
    ''' </summary>
    Private Sub btnAcceptSolutions_Click(sender As Object, e As EventArgs) Handles btnAcceptSolutions.Click

        Dim tmpMessage As String

        tmpMessage = RM.GetString("This action will replace the recipes for the following groups") & ":" _
                     & vbCrLf & vbCrLf

        If MGO.inv_optCattle.Count > 0 Then

            For CurGrp As Integer = 0 To MGO.inv_optCattle.Count - 1
                tmpMessage &= vbTab & MGO.inv_optCattle(CurGrp).Location & "." & MGO.inv_optCattle(CurGrp).Name & vbCrLf
            Next

            tmpMessage &= vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?")

            If MsgBox(tmpMessage, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, RM.GetString("Transfer Optimized Recipes?")) <> MsgBoxResult.Cancel Then

                For CurGrp As Integer = 0 To MGO.optCattle.Count - 1

                    Dim tmpLoc As String = MGO.optCattle(CurGrp).Location
                    Dim tmpGrp As String = MGO.optCattle(CurGrp).Name

                    Dim tmp_old_TDMF As Single = MGO.orgCattle(CurGrp).TotalDMFed
                    Dim tmp_new_TDMF As Single = MGO.optCattle(CurGrp).TotalDMFed

                    FarmDB_Update_Recipe(New clsRecipe(MGO.optCattle(CurGrp).Ration.Recipe, ""))
                    ' The edit is recorded as coming from the cattle screen, with the original
                    ' group's total as the old value and the optimized group's total as the new
                    ' value.
                    Action__Edit_Cattle(tmpLoc, tmpGrp, "TotalDMFed", tmp_old_TDMF, tmp_new_TDMF, Action_Caller.Cattle_Screen, True)

                Next

                tmpMessage = RM.GetString("The optimized recipes have been transferred.") & "  " & _
                             RM.GetString("The selected recipes will now be re-initialized.")

                MsgBox(tmpMessage, MsgBoxStyle.Information, RM.GetString("Transfer Complete"))

                Initialize_MGO(True)

            End If

        Else

            tmpMessage = RM.GetString("There are no optimized groups to transfer.")

            MsgBox(tmpMessage, MsgBoxStyle.Information, RM.GetString("Nothing to Transfer"))

        End If

    End Sub

#End Region

End Class
