' Builds up to three print-preview tables of feed requirements: one for selected cattle groups,
' one for selected barns/lots, and one for the whole farm. The inputs are the farm's feeds,
' locations and each group's recipe. A first pass walks every location and every group in it. For
' each group it scales the recipe's per-feed dry-matter and as-fed amounts by animal count and
' days, then adds the results into group, location and farm accumulators. Groups and locations are
' kept for display only when they match the caller's selection lists, while the farm totals take
' in every group. A second phase builds unit captions and number formats, puts the selected groups
' back into the caller's order, and lays out each requested table row by row, listing only feeds
' with a positive dry-matter amount.
Imports C1.C1Preview
Imports DevComponents.DotNetBar
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_ReportsCode

#Region "Feed Requirement Report"
    ''' <summary>
    ''' Fills the three ByRef tables. Groups holds "location.group" entries and Locations holds
    ''' barn/lot names. TimeIncr is matched against "per Day", "per Month", "per Year" and "per
    ''' Cycle", and FeedBasis against "DM Basis", "As-Fed Basis" and "Both". perKG_Basis picks kg/lb
    ''' amounts over tonne amounts. One_Animal_Per_Group makes every group count as one head, so the
    ''' figures become per-head figures. A table whose selection is empty or unset comes back empty.
    ''' </summary>
    Public Sub Feed_Requirement_Report_Tables(Doc As C1PrintDocument, ByRef GrpReqsTable As C1.C1Preview.RenderTable, ByRef LocReqsTable As C1.C1Preview.RenderTable, ByRef FarmReqsTable As C1.C1Preview.RenderTable, Groups As List(Of String), Locations As List(Of String), FarmSelected As Boolean, TimeIncr As String, perKG_Basis As Boolean, FeedBasis As String, ShowCosts As Boolean, One_Animal_Per_Group As Boolean)
        Dim NumDays_int As Integer
        Dim NumAnimals_int As Integer
        Dim imgIndex As Integer
        ' Every per-feed list and array below is indexed 0 to NumFeeds - 1 in the order of
        ' Farm.FeedIDs, so one index means the same feed everywhere.
        Dim NumFeeds As Integer = Farm.Feeds.Count

        Dim FeedID_str As String
        Dim DM_perFd_dec As Single
        Dim WorkingPrice_dec As Single
        Dim FeedIDs As New List(Of String)
        Dim DM_perFd As New List(Of Single)
        Dim WorkingPrice As New List(Of Single)
        ' myGroups receives only the groups that match the selection; unselected groups are still
        ' counted in the location and farm totals.
        Dim myGroups As New List(Of Group_FeedReqs)
        Dim AllGrpsNum_int As Integer
        Dim myLocations As New List(Of Location_FeedReqs)
        ' allLocations gets every barn in farm order, whereas myLocations keeps only the barns
        ' named in Locations.
        Dim allLocations As New List(Of Location_FeedReqs)
        ' The farm accumulator sums every group in every location, regardless of what was
        ' selected.
        Dim mFarm As New Farm_FeedReqs(Farm.Name)
        Dim LocationName_str As String
        Dim CattleGroupName_str As String
        Dim myRecipe As clsRecipe
        Dim TotalDMFed_per_Head_sng As Single
        Dim TotalAsFed_per_Head_sng As Single
        Dim DMamt_per_Head_sng As Single
        Dim AFamt_per_Head_sng As Single
        Dim NumAnimals_sng As Single
        Dim sGroups As New List(Of String)
        Dim sLocations As New List(Of String)
        ' These pass-1 arrays run across all locations to give the farm's per-feed totals, unlike
        ' the per-location arrays that are re-created for each barn.
        Dim TotalDMs_forEach_Feed_pass1_sng As Single()
        Dim TotalAFs_forEach_Feed_pass1_sng As Single()
        Dim FeedBasis_str As String

        ' The tables are created before the early exit, so the caller always gets non-Nothing
        ' tables, which stay empty when the farm has no feeds or no locations.
        GrpReqsTable = New C1.C1Preview.RenderTable
        LocReqsTable = New C1.C1Preview.RenderTable
        FarmReqsTable = New C1.C1Preview.RenderTable

        If NumFeeds = 0 OrElse Farm.Locations.Count = 0 Then Exit Sub

        ' Single(NumFeeds) allocates NumFeeds + 1 slots; only indexes 0 to NumFeeds - 1 are filled
        ' and read.
        TotalDMs_forEach_Feed_pass1_sng = New Single(NumFeeds) {}
        TotalAFs_forEach_Feed_pass1_sng = New Single(NumFeeds) {}


        'Progress Bar
        MultiGroupReport.ProgressBar.Value += 1

        'Populate the listS of Feeds in the recipe
        'along with their DM percent and Working Price
        'for quick recall later in the process
        'Also... turn the list of selected barns/stalls into a list of groups/lots
        'so I can easily check the selection list throughout all the code
        If Groups.Count > 0 Then
            ' Each entry is split on its dots. The part before the first dot goes into sGroups and
            ' is later compared with a group's Location; the part after it goes into sLocations
            ' and is compared with the group's Name. For example, "Barn A.Heifers" gives "Barn A"
            ' and "Heifers".
            For Each item In Groups
                Dim ans() As String = item.ToString.Split(".")
                sGroups.Add(ans(0))
                sLocations.Add(ans(1))
            Next
        End If


        'Progress bar
        MultiGroupReport.ProgressBar.Value += 1

        ' Builds the parallel lists FeedIDs, WorkingPrice and DM_perFd, and zeroes the farm-wide
        ' per-feed sums before the location pass adds into them.
        For index = 0 To NumFeeds - 1
            FeedID_str = Farm.FeedIDs.Item(index)
            ' The ID comes from Farm.FeedIDs and the price from Farm.Feeds at the same position,
            ' so both collections are taken to be in the same order.
            WorkingPrice_dec = Farm.Feeds(index).WorkingPrice

            'Determine the Feed's Amount of DM
            Dim theFeed As Object = FarmDB_Get_Feed(Farm.Feed(FeedID_str))

            'Add that information to the respective list 
            FeedIDs.Add(FeedID_str)
            WorkingPrice.Add(WorkingPrice_dec)
            ' The fetched feed is either a plain feed or a composite; anything that is not clsFeed
            ' is cast to clsComposite to read its DM.
            If TypeOf theFeed Is clsFeed Then
                DM_perFd.Add(DirectCast(theFeed, clsFeed).DM)
            Else
                DM_perFd.Add(DirectCast(theFeed, clsComposite).DM)
            End If

            TotalDMs_forEach_Feed_pass1_sng(index) = 0
            TotalAFs_forEach_Feed_pass1_sng(index) = 0
        Next

        MultiGroupReport.ProgressBar.Value += 1
        'Get number of days of requirements
        Select Case TimeIncr
            Case "per Cycle"
                mFarm.NumDays = 0
            Case "per Day"
                mFarm.NumDays = 1
            Case "per Month"
                mFarm.NumDays = 30
            Case "per Year"
                mFarm.NumDays = 365
        End Select

        'Progress bar
        MultiGroupReport.ProgressBar.Value += 2
        'Run through each location and each group in each location
        'to populate and add the Groups to the Barns
        For LocNum = 0 To Farm.Locations.Count - 1
            ' The name is read by position and then used for every lookup into Farm.Locations
            ' below, so all per-group data is reached by name.
            LocationName_str = Farm.Location_Names(LocNum)
            Dim tmpLoc As New Location_FeedReqs(LocationName_str)
            Dim TotalDMs_forEach_Feed_sng() As Single
            Dim TotalAFs_forEach_Feed_sng() As Single
            Dim GroupDayCount_int As Integer
            Dim mGroup As Group_FeedReqs

            ' Re-dimensioned for each barn so that a barn's per-feed totals hold only its own
            ' groups' amounts.
            ReDim TotalDMs_forEach_Feed_sng(NumFeeds)
            ReDim TotalAFs_forEach_Feed_sng(NumFeeds)
            GroupDayCount_int = 0
            'Initialize Reqs values in Loc_Per_Cycle
            For FeedNum = 0 To NumFeeds - 1
                TotalDMs_forEach_Feed_sng(FeedNum) = 0
                TotalAFs_forEach_Feed_sng(FeedNum) = 0
            Next

            ' As with the farm, per Cycle starts the barn at 0 days because each group's cycle
            ' length is added at the end of the group loop and then averaged.
            Select Case TimeIncr
                Case "per Cycle"
                    tmpLoc.NumDays = 0
                Case "per Day"
                    tmpLoc.NumDays = 1
                Case "per Month"
                    tmpLoc.NumDays = 30
                Case "per Year"
                    tmpLoc.NumDays = 365
            End Select

            ' The branch is chosen by Cattle_Groups.Count, while the loop runs over Cattle_Names,
            ' and each name is used to fetch that group's cattle data.
            If Farm.Locations(LocNum).Cattle_Groups.Count > 0 Then

                For GroupNum = 0 To Farm.Locations(LocNum).Cattle_Names.Count - 1
                    Dim NumDays As Integer
                    Dim NumAnimals As Integer
                    CattleGroupName_str = Farm.Locations(LocNum).Cattle_Names.Item(GroupNum)
                    mGroup = New Group_FeedReqs(LocationName_str, CattleGroupName_str)

                    'Get the Group's recipe
                    If Trim(Farm.Locations(LocationName_str).Cattle(CattleGroupName_str).Recipe) <> "" Then
                        myRecipe = FarmDB_Get_Recipe(Farm.Locations(LocationName_str).Cattle(CattleGroupName_str).Recipe)
                    Else
                        myRecipe = Nothing
                    End If


                    'Get number of days of requirements
                    Select Case TimeIncr
                        Case "per Day"
                            NumDays = 1
                        Case "per Month"
                            NumDays = 30
                        Case "per Year"
                            NumDays = 365
                        Case "per Cycle"
                            NumDays = Farm.Locations(LocationName_str).Cattle(CattleGroupName_str).DaysInCycle
                    End Select

                    'Get the number of animals in the group
                    If One_Animal_Per_Group Then
                        NumAnimals = 1
                    Else
                        NumAnimals = Farm.Locations(LocationName_str).Cattle(CattleGroupName_str).NumAnimals
                    End If


                    mGroup.NumDays = NumDays
                    mGroup.NumAnimals = NumAnimals

                    'Determine the amount of feed per head in this recipe
                    If Not IsNothing(myRecipe) Then

                        ' TotalDMFed is the per-head dry-matter intake stored on the cattle group.
                        ' The recipe converts it to an as-fed total and prices it, so mGroup.Cost
                        ' is a per-head cost at that intake.
                        TotalDMFed_per_Head_sng = Farm.Locations(LocationName_str).Cattle(CattleGroupName_str).TotalDMFed
                        TotalAsFed_per_Head_sng = myRecipe.Get_TotalAsFed(TotalDMFed_per_Head_sng)

                        mGroup.Cost = myRecipe.TotalCost(TotalDMFed_per_Head_sng)

                        For FeedNum = 0 To NumFeeds - 1
                            FeedID_str = FeedIDs(FeedNum)
                            If myRecipe.ContainsFeed(FeedID_str) Then
                                ' Despite the per_Head name, the stored value is the whole group's
                                ' amount for the period. For example, if Get_DMamt gives 2.5 for a
                                ' feed, with 10 animals over 30 days this is 2.5 × 10 × 30 = 750.
                                DMamt_per_Head_sng = myRecipe.Get_DMamt(FeedID_str, TotalDMFed_per_Head_sng) * NumAnimals * NumDays
                                AFamt_per_Head_sng = myRecipe.Get_AFamt(FeedID_str, TotalDMFed_per_Head_sng) * NumAnimals * NumDays
                            Else
                                DMamt_per_Head_sng = 0
                                AFamt_per_Head_sng = 0
                            End If
                            ' The recipe and no-recipe branches both add exactly NumFeeds entries,
                            ' so DM_Amounts(FeedNum) lines up with FeedIDs(FeedNum) in the table
                            ' loops.
                            mGroup.DM_Amounts.Add(DMamt_per_Head_sng)
                            mGroup.AF_Amounts.Add(AFamt_per_Head_sng)
                            TotalDMs_forEach_Feed_sng(FeedNum) += DMamt_per_Head_sng
                            TotalAFs_forEach_Feed_sng(FeedNum) += AFamt_per_Head_sng

                            ' The same amount also goes into the farm-wide sums, which keep
                            ' growing across all barns.
                            TotalDMs_forEach_Feed_pass1_sng(FeedNum) += DMamt_per_Head_sng
                            TotalAFs_forEach_Feed_pass1_sng(FeedNum) += AFamt_per_Head_sng
                        Next
                    Else
                        'this group doesn't have a recipe
                        TotalDMFed_per_Head_sng = 0
                        TotalAsFed_per_Head_sng = 0
                        mGroup.Cost = 0
                        For FeedNum = 0 To NumFeeds - 1
                            mGroup.DM_Amounts.Add(0)
                            mGroup.AF_Amounts.Add(0)
                        Next
                    End If
                    ' Group totals equal the per-head intake times animals times days; for
                    ' example, 20 per head × 10 animals × 30 days = 6000.
                    mGroup.TotalDMFed = TotalDMFed_per_Head_sng * NumAnimals * NumDays
                    mGroup.TotalAsFed = TotalAsFed_per_Head_sng * NumAnimals * NumDays

                    'determine if this group is selected
                    If Groups.Count > 0 Then
                        ' A group is selected when its Location matches the part before the dot
                        ' and its Name matches the part after it; the first match adds it once and
                        ' stops the search.
                        For index = 0 To sGroups.Count - 1
                            If mGroup.Location = sGroups(index) AndAlso mGroup.Name = sLocations(index) Then
                                myGroups.Add(mGroup)
                                Exit For
                            End If
                        Next
                    End If

                    'check to see if the Time Increment is "Per Cycle'
                    If TimeIncr = "per Cycle" Then

                        'If so, make them all the same NumDays (add this group's NumDays to Barn/Lot NumDays)
                        If GroupDayCount_int = 0 Then
                            GroupDayCount_int = NumDays
                        Else
                            'but first see if their days are all the same (they should be)
                            If NumDays <> GroupDayCount_int Then tmpLoc.NumDaysAllSame = False
                        End If
                        tmpLoc.NumDays += NumDays
                    End If

                    'Add this group's total animals to the Barn/Lot total
                    tmpLoc.NumAnimals += NumAnimals

                    'add this group's requirements to the Barn/Lot's
                    tmpLoc.TotalDMFed += TotalDMFed_per_Head_sng * NumAnimals * NumDays
                    tmpLoc.TotalAsFed += TotalAsFed_per_Head_sng * NumAnimals * NumDays

                    ' Cost is per-head cost times animals with no days factor, and the same
                    ' product goes to both the barn and the farm.
                    tmpLoc.Cost += mGroup.Cost * mGroup.NumAnimals

                    'add this group's reqs to the Farm's totals
                    mFarm.Cost += mGroup.Cost * mGroup.NumAnimals
                    mFarm.TotalDMFed += TotalDMFed_per_Head_sng * NumAnimals * NumDays
                    mFarm.TotalAsFed += TotalAsFed_per_Head_sng * NumAnimals * NumDays

                    'progress bar
                    MultiGroupReport.ProgressBar.Value += 1
                Next

                If TimeIncr = "per Cycle" Then
                    ' The barn's cycle days become the average over its groups. For example,
                    ' groups of 120 and 150 days give 270 / 2 = 135. Groups without a recipe are
                    ' included in this count.
                    tmpLoc.NumDays = tmpLoc.NumDays / Farm.Locations(LocNum).Cattle_Names.Count
                End If
            Else
                'the Barn/Lot has no groups so it doesn't have requirements... really nothing changes here
                'But I anything that needs to be defaulted/initialized, do it here.
                For FeedNum = 0 To NumFeeds - 1
                    tmpLoc.DM_Amounts.Add(0)
                    tmpLoc.AF_Amounts.Add(0)
                Next
                tmpLoc.TotalDMFed = 0
                tmpLoc.TotalAsFed = 0
            End If

            'Add the Barn additive reqs (and add to the Farm reqs later)
            For FeedNum = 0 To NumFeeds - 1
                tmpLoc.DM_Amounts.Add(TotalDMs_forEach_Feed_sng(FeedNum))
                tmpLoc.AF_Amounts.Add(TotalAFs_forEach_Feed_sng(FeedNum))
            Next

            'Determine if Barn/Lot (tmpLoc) is one of the selected
            If Locations.Count > 0 Then
                ' A barn is selected only on an exact name match against the Locations list.
                If Locations.Contains(tmpLoc.Name) Then
                    myLocations.Add(tmpLoc)
                End If
            End If

            ' Farm animals are summed over every barn, selected or not, and every barn is kept in
            ' allLocations for the cycle averaging.
            mFarm.NumAnimals += tmpLoc.NumAnimals
            allLocations.Add(tmpLoc)

        Next

        'Check to see if the Time Increment is "Per Cycle'
        'And if so.. make sure all the Loc NumDays are the same.  
        'And make it so but adding their ydays together, then dividing by the number of Locations
        If TimeIncr = "per Cycle" Then
            ' The farm's cycle days are the average of the barn averages, and barns without groups
            ' count with 0 days. For example, barns of 135, 150 and 0 days give 285 / 3 = 95, and
            ' NumDaysAllSame becomes False.
            Dim days_int As Integer = 0
            ' This walks barn positions 0 to Farm.Locations.Count - 1 and reads allLocations, which
            ' holds every barn in farm order, selected or not.
            For index = 0 To Farm.Locations.Count - 1
                If index = 0 Then
                    days_int = allLocations(index).NumDays
                Else
                    If days_int <> allLocations(index).NumDays Then mFarm.NumDaysAllSame = False
                End If
                mFarm.NumDays += allLocations(index).NumDays
            Next
            mFarm.NumDays = mFarm.NumDays / Farm.Locations.Count
        End If


        'Add the Farm additive reqs
        For FeedNum = 0 To NumFeeds - 1
            ' The farm's per-feed amounts come from the pass-1 sums, so they cover all groups in
            ' all barns.
            mFarm.DM_Amounts.Add(TotalDMs_forEach_Feed_pass1_sng(FeedNum))
            mFarm.AF_Amounts.Add(TotalAFs_forEach_Feed_pass1_sng(FeedNum))
        Next

        Dim strtmp As String()
        ' strtmp holds each feed's number format, indexed like FeedIDs; the loop further down
        ' fills it.
        ReDim strtmp(NumFeeds)

        Dim largestDecimalPlaceStr As String = "0"
        Dim decimalPlacesStr As String
        Dim strFeedAmounts_NoCosts As String
        Dim sTemp As String

        'Determine the string (and concept) for the amounts per animal
        'per time unit in the correct unit of measure
        If My.Settings.Metric Then
            If perKG_Basis Then
                sTemp = RM.GetString("kg") & "/"
            Else
                sTemp = RM.GetString("MT") & "/"
            End If
        Else
            If perKG_Basis Then
                sTemp = RM.GetString("lbs") & "/"
            Else
                sTemp = RM.GetString("Tons") & "/"
            End If
        End If

        Select Case TimeIncr
            Case "per Day"
                sTemp &= RM.GetString("Day")
            Case "per Month"
                sTemp &= RM.GetString("Month")
            Case "per Year"
                sTemp &= RM.GetString("Year")
            Case "per Cycle"
                sTemp &= RM.GetString("Cycle")
        End Select
        If FeedBasis = "DM Basis" Then
            sTemp &= " " & RM.GetString("(DM)")
        ElseIf FeedBasis = "As-Fed Basis" Then
            sTemp &= " " & RM.GetString("(As-Fed)")
        ElseIf FeedBasis = "Both" Then
            sTemp &= " " & "(" & RM.GetString("DM") & " / " & RM.GetString("As-Fed") & ")"
        End If

        ' This caption heads the amount rows: row 4 of the group and location tables and row 3 of
        ' the farm table.
        strFeedAmounts_NoCosts = sTemp
        sTemp = ""

        'Progress bar
        MultiGroupReport.ProgressBar.Value += 1

        Dim strCostsPerWeight As String
        Dim strCostsPerTime As String


        'Determine the number of decimal places for each Feed
        For index = 0 To NumFeeds - 1
            Dim FeedType_ As String
            FeedID_str = FeedIDs(index)

            ' Composite feeds always take the Min/Vit format. Plain feeds are sorted by substring:
            ' "Forage" means forage; "Min/Vit" or "Additive" means Min/Vit; anything else counts
            ' as a concentrate.
            If Not Farm.Feed(FeedID_str).IsComposite Then
                FeedType_ = Farm.Feed(FeedID_str).FeedType
                If (FeedType_.Contains("Forage")) Then
                    FeedType_ = "Forage"
                ElseIf (FeedType_.Contains("Min/Vit")) Then
                    FeedType_ = "MinVit"
                ElseIf (FeedType_.Contains("Additive")) Then
                    FeedType_ = "MinVit"
                Else
                    FeedType_ = "Conc"
                End If
            Else
                FeedType_ = "MinVit"
            End If

            Select Case FeedType_
                Case "Forage"
                    decimalPlacesStr = My.Settings.ForagesDecimalStr
                Case "Conc"
                    decimalPlacesStr = My.Settings.ConcDecimalStr
                Case Else
                    decimalPlacesStr = My.Settings.MinVitDecimalStr
            End Select
            strtmp(index) = decimalPlacesStr

            'Count the number of 0's for this decimal
            'then use the largest decimalPlacesStr for the format for costs per Cycle total fields
            Select Case decimalPlacesStr
                Case "0"
                Case "0.0"
                    If largestDecimalPlaceStr = "0" Then largestDecimalPlaceStr = "0.0"
                Case "0.00"
                    If largestDecimalPlaceStr = "0" Or largestDecimalPlaceStr = "0.0" Then largestDecimalPlaceStr = "0.00"
                Case "0.000"
                    If largestDecimalPlaceStr = "0.0000" Or largestDecimalPlaceStr = "0.00000" Or largestDecimalPlaceStr = "0.000000" Then
                    Else
                        largestDecimalPlaceStr = "0.000"
                    End If
                Case "0.0000"
                    If largestDecimalPlaceStr = "0.00000" Or largestDecimalPlaceStr = "0.000000" Then
                    Else
                        largestDecimalPlaceStr = "0.0000"
                    End If
                Case "0.00000"
                    If largestDecimalPlaceStr = "0.000000" Then
                    Else
                        largestDecimalPlaceStr = "0.00000"
                    End If
                Case Else
                    largestDecimalPlaceStr = "0.000000"
            End Select
        Next

        'Determine strCostsPerWeight: the String for displaying and listing costs per Weight of a feed
        strCostsPerWeight = ""
        ' Despite its name, strCostsPerWeight labels the total-amount row: "Total", the weight
        ' unit, a slash, the time unit, and the basis in brackets.
        If perKG_Basis Then
            'per kg
            If My.Settings.Metric Then
                strCostsPerWeight = RM.GetString("Total") & " " & RM.GetString("kg") & "/"
            Else
                strCostsPerWeight = RM.GetString("Total") & " " & RM.GetString("lbs") & "/"
            End If
        Else
            'per MT or Tons
            If My.Settings.Metric Then
                strCostsPerWeight = RM.GetString("Total") & " " & RM.GetString("MT") & "/"
            Else
                strCostsPerWeight = RM.GetString("Total") & " " & RM.GetString("Tons") & "/"
            End If
        End If

        Select Case TimeIncr
            Case "per Day"
                strCostsPerWeight &= RM.GetString("Day") & " "
            Case "per Month"
                strCostsPerWeight &= RM.GetString("Month") & " "
            Case "per Year"
                strCostsPerWeight &= RM.GetString("Year") & " "
            Case "per Cycle"
                strCostsPerWeight &= RM.GetString("Cycle") & " "
        End Select
        If FeedBasis = "DM Basis" Then
            strCostsPerWeight &= "(" & RM.GetString("DM Fed") & ")"
        ElseIf FeedBasis = "As-Fed Basis" Then
            strCostsPerWeight &= "(" & RM.GetString("As-Fed") & ")"
        ElseIf FeedBasis = "Both" Then
            strCostsPerWeight &= "(" & RM.GetString("DM Fed") & " / " & RM.GetString("As-Fed") & ")"
        End If

        'Progress bar
        MultiGroupReport.ProgressBar.Value += 1

        Dim PerTimeunit_Str As String
        Dim TimeUnitSing_Str As String
        Dim sCosts As String
        PerTimeunit_Str = ""
        TimeUnitSing_Str = ""
        sCosts = ""

        ' PerTimeunit_Str is the weight unit (kg or lb) used in the cost-per-weight captions,
        ' whatever perKG_Basis says.
        If My.Settings.Metric Then
            PerTimeunit_Str = RM.GetString("kg")
        Else
            PerTimeunit_Str = RM.GetString("lb")
        End If


        If FeedBasis = "DM Basis" Then
            sCosts = RM.GetString("DM")
        ElseIf FeedBasis = "As-Fed Basis" Then
            sCosts = RM.GetString("As-Fed")
        ElseIf FeedBasis = "Both" Then
            sCosts = RM.GetString("DM") & " / " & RM.GetString("As-Fed")
        End If

        ' TimeUnitSing_Str carries its own leading slash so it can be appended straight after
        ' "Group" in the per-time cost caption.
        Select Case TimeIncr
            Case "per Day"
                TimeUnitSing_Str = "/" & RM.GetString("Day")
            Case "per Month"
                TimeUnitSing_Str = "/" & RM.GetString("Month")
            Case "per Year"
                TimeUnitSing_Str = "/" & RM.GetString("Year")
            Case "per Cycle"
                TimeUnitSing_Str = "/" & RM.GetString("Cycle")
        End Select


        MultiGroupReport.ProgressBar.Value += 1

        'Confirming the order of the groups from the order in the Groups list (not done in the Group Class loop above because some are not in the final listing)
        If sLocations.Count > 0 Then
            ' Puts the selected groups into the order of the Groups list. For each position, if
            ' the group there does not match, the matching group is found and moved into that
            ' position, so the table columns follow the caller's order.
            For index = 0 To sLocations.Count - 1
                Dim mLocation As String = sGroups(index)
                Dim mGroup As String = sLocations(index)
                If myGroups(index).Location = mLocation And myGroups(index).Name = mGroup Then
                Else
                    Dim groupIndex As Integer = -1
                    For index2 = 0 To myGroups.Count - 1
                        If myGroups(index2).Location = mLocation And myGroups(index2).Name = mGroup Then
                            groupIndex = index2
                            Exit For
                        End If
                    Next
                    If groupIndex >= 0 Then
                        Dim TmpGroup As Group_FeedReqs = myGroups(groupIndex)
                        myGroups.RemoveAt(groupIndex)
                        myGroups.Insert(index, TmpGroup)
                    End If
                End If
            Next
        End If

        'Print the Group Requirements
        If Groups.Count > 0 Then

            'Determine which feeds are used (with a booler array)
            Dim IsFeedUsed_Bool As Boolean()
            ' One flag per feed decides whether that feed gets a row in the group table.
            ReDim IsFeedUsed_Bool(NumFeeds)

            ' If every selected group shares the first group's location, row 1 shows that name
            ' once across all group columns; otherwise each column shows its own location.
            Dim AllGrpsOneLoc_Bool As Boolean = True
            Dim sLocName_str As String = ""
            If Not IsNothing(myGroups) Then If myGroups.Count > 0 Then sLocName_str = myGroups(0).Location

            If myGroups.Count > 1 Then
                For index = 1 To myGroups.Count - 1
                    If myGroups(index).Location <> sLocName_str Then
                        AllGrpsOneLoc_Bool = False
                        Exit For
                    End If
                Next
            End If
            ' A feed is shown when any selected group has a dry-matter amount above zero. This is
            ' decided on DM even when only as-fed amounts are displayed.
            For index = 0 To NumFeeds - 1
                IsFeedUsed_Bool(index) = False
                For indexG = 0 To myGroups.Count - 1
                    If myGroups(indexG).DM_Amounts(index) > 0 Then
                        IsFeedUsed_Bool(index) = True
                        Exit For
                    End If
                Next
            Next
            ' Layout: column 0 holds labels and there is one column per group. Rows 0 to 2 are the
            ' headers, row 3 is blank, and row 4 holds the amount caption. Feed rows follow, then
            ' a blank row and the totals. With ShowCosts there is another blank row and three cost
            ' rows.
            With GrpReqsTable
                .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                .Cells(0, 0).Text = RM.GetString("Group")
                .Cells(1, 0).Text = RM.GetString("Barn/Lot")
                .Cells(2, 0).Text = RM.GetString("# Animals") & " / " & RM.GetString("# Days")
                'Start in the 6th row because the 1st 4 are taken
                Dim RowNum_int As Integer
                RowNum_int = 4
                ' The label pass here and the value pass below skip exactly the same unused feeds,
                ' so each value lands on its feed's label row.
                For FeedNum = 0 To NumFeeds - 1
                    If IsFeedUsed_Bool(FeedNum) Then
                        RowNum_int += 1
                        .Cells(RowNum_int, 0).Text = GetSimplestFeedID(FeedIDs(FeedNum))
                        .Cells(RowNum_int, 0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
                    End If
                Next
                ' Adding 2 leaves one blank row between the last feed and the totals.
                RowNum_int += 2
                .Cells(RowNum_int, 0).Text = strCostsPerWeight
                .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                If ShowCosts Then
                    RowNum_int += 2
                    .Cells(RowNum_int, 0).Text = RM.GetString("Cost") & " " & My.Settings.CurrencyUnits & "/" & RM.GetString("hd")
                    .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    RowNum_int += 1
                    .Cells(RowNum_int, 0).Text = RM.GetString("Cost") & " " & My.Settings.CurrencyUnits & "/" & PerTimeunit_Str & " " & sCosts
                    .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    RowNum_int += 1
                    .Cells(RowNum_int, 0).Text = RM.GetString("Cost") & " " & My.Settings.CurrencyUnits & "/" & RM.GetString("Group") & TimeUnitSing_Str
                    .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                End If
                Dim ColNum_int As Integer
                ' ColNum_int starts at its default 0 and is incremented first, so the first group
                ' goes in column 1.
                For index = 0 To myGroups.Count - 1
                    ColNum_int += 1
                    .Cells(0, ColNum_int).Text = myGroups(index).Name
                    If AllGrpsOneLoc_Bool Then
                        If index = 0 Then
                            .Cells(1, ColNum_int).Text = myGroups(index).Location
                            .Cells(1, ColNum_int).SpanCols = myGroups.Count
                        End If
                    Else
                        .Cells(1, ColNum_int).Text = myGroups(index).Location
                    End If
                    ' Shows animals and days together as "animals / days".
                    .Cells(2, ColNum_int).Text = myGroups(index).NumAnimals & " / " & myGroups(index).NumDays

                    If index = 0 Then
                        .Cells(4, ColNum_int).Text = strFeedAmounts_NoCosts
                        .Cells(4, ColNum_int).SpanCols = myGroups.Count
                    End If

                    ' The row counter is reset for each column so every group's values line up
                    ' with the shared labels in column 0.
                    RowNum_int = 4
                    For FeedNum = 0 To NumFeeds - 1
                        If IsFeedUsed_Bool(FeedNum) Then
                            RowNum_int += 1
                            ' kg/lb amounts use the feed's own format from strtmp. Tonne amounts
                            ' are divided by 1000 before DisplayTon and always use two decimals;
                            ' for example, 750 is passed as 0.75.
                            If FeedBasis = "DM Basis" Then
                                If perKG_Basis Then
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myGroups(index).DM_Amounts(FeedNum)), strtmp(FeedNum))
                                Else
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myGroups(index).DM_Amounts(FeedNum) / 1000), "0.00")
                                End If
                            ElseIf FeedBasis = "As-Fed Basis" Then
                                If perKG_Basis Then
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myGroups(index).AF_Amounts(FeedNum)), strtmp(FeedNum))
                                Else
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myGroups(index).AF_Amounts(FeedNum) / 1000), "0.00")
                                End If
                            ElseIf FeedBasis = "Both" Then
                                If perKG_Basis Then
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myGroups(index).DM_Amounts(FeedNum)), strtmp(FeedNum)) & " / " & Format(DisplayWeight(myGroups(index).AF_Amounts(FeedNum)), strtmp(FeedNum))
                                Else
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myGroups(index).DM_Amounts(FeedNum) / 1000), "0.00") & " / " & Format(DisplayTon(myGroups(index).AF_Amounts(FeedNum) / 1000), "0.00")
                                End If
                            End If
                        End If
                    Next
                    ' Totals use the widest feed format so that no feed's precision is lost in the
                    ' sum.
                    RowNum_int += 2
                    If FeedBasis = "DM Basis" Then
                        If perKG_Basis Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myGroups(index).TotalDMFed), largestDecimalPlaceStr)
                        Else
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myGroups(index).TotalDMFed / 1000), "0.00")
                        End If
                    ElseIf FeedBasis = "As-Fed Basis" Then
                        If perKG_Basis Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myGroups(index).TotalAsFed), largestDecimalPlaceStr)
                        Else
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myGroups(index).TotalAsFed / 1000), "0.00")
                        End If
                    ElseIf FeedBasis = "Both" Then
                        If perKG_Basis Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myGroups(index).TotalDMFed), largestDecimalPlaceStr) & " / " & Format(DisplayWeight(myGroups(index).TotalAsFed), largestDecimalPlaceStr)
                        Else
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myGroups(index).TotalDMFed / 1000), "0.00") & " / " & Format(DisplayTon(myGroups(index).TotalAsFed / 1000), "0.00")
                        End If
                    End If

                    If ShowCosts Then
                        RowNum_int += 2
                        ' The cost figures come from Group_FeedReqs properties worked out from the
                        ' Cost, NumAnimals, NumDays and totals set above.
                        .Cells(RowNum_int, ColNum_int).Text = Format(myGroups(index).Cost, "0.00")
                        RowNum_int += 1
                        If FeedBasis = "DM Basis" Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(myGroups(index).Cost_per_Wt_DM, "0.00")
                        ElseIf FeedBasis = "As-Fed Basis" Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(myGroups(index).Cost_per_Wt_AF, "0.00")
                        ElseIf FeedBasis = "Both" Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(myGroups(index).Cost_per_Wt_DM, "0.00") & " / " & Format(myGroups(index).Cost_per_Wt_AF, "0.00")
                        End If
                        RowNum_int += 1
                        .Cells(RowNum_int, ColNum_int).Text = Format(myGroups(index).Cost_per_Grp_per_Time, "0.00")
                    End If
                Next

                ' Labels are aligned left and values right, and then rows 0 to 4 are re-centred as
                ' headers.
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left

                For ColNum = 1 To .Cols.Count - 1
                    .Cols(ColNum).Style.TextAlignHorz = AlignHorzEnum.Right
                    .Cols(ColNum).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
                Next

                'Set the Text Stueff
                For RowNum As Integer = 0 To 4
                    For ColNum As Integer = 0 To .Cols.Count - 1
                        .Cells(RowNum, ColNum).Style.TextAlignHorz = AlignHorzEnum.Center
                    Next
                Next

                Dim Height_sng As Single = 0
                Dim Width_sng As Single

                ' The 21 cm left after the 5 cm label column is shared equally among the group
                ' columns; for example, 3 groups give 7 cm each. Each row is 0.5 cm high, so 12
                ' rows make a 6 cm table.
                Width_sng = 21 / (.Cols.Count - 1)
                For RowNum As Integer = 0 To .Rows.Count - 1
                    .Rows(RowNum).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    Height_sng += 0.5
                Next
                .Cols(0).Width = New Unit(5, UnitTypeEnum.Cm)
                For ColNum As Integer = 1 To .Cols.Count - 1
                    .Cols(ColNum).Width = New Unit(Width_sng, UnitTypeEnum.Cm)
                Next
                .Width = New Unit(26, UnitTypeEnum.Cm)
                .Height = New Unit(Height_sng, UnitTypeEnum.Cm)
                .Style.GridLines.All = New LineDef(System.Drawing.Color.Black)

            End With
        End If

        'Print the Location Requirements
        MultiGroupReport.ProgressBar.Value += 1
        ' The location table follows the same layout as the group table, except that rows 1 and 2
        ' hold animals and days separately and the cost captions read as averages.
        If Locations.Count > 0 Then

            'Determine which feeds are used (with a booler array)
            Dim IsFeedUsed_Bool As Boolean()
            ReDim IsFeedUsed_Bool(NumFeeds)

            ' A feed is shown when any selected barn has a dry-matter amount above zero.
            For index = 0 To NumFeeds - 1
                IsFeedUsed_Bool(index) = False
                For indexG = 0 To myLocations.Count - 1
                    If myLocations(indexG).DM_Amounts(index) > 0 Then
                        IsFeedUsed_Bool(index) = True
                        Exit For
                    End If
                Next
            Next

            With LocReqsTable
                .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                .Cells(0, 0).Text = RM.GetString("Barn/Lot")
                .Cells(1, 0).Text = RM.GetString("# Animals")
                .Cells(2, 0).Text = RM.GetString("# Days")
                'Start in the 6th row because the 1st 4 are taken
                Dim RowNum_int As Integer
                RowNum_int = 4
                For FeedNum = 0 To NumFeeds - 1
                    If IsFeedUsed_Bool(FeedNum) Then
                        RowNum_int += 1
                        .Cells(RowNum_int, 0).Text = GetSimplestFeedID(FeedIDs(FeedNum))
                        .Cells(RowNum_int, 0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
                    End If
                Next
                RowNum_int += 2
                .Cells(RowNum_int, 0).Text = strCostsPerWeight
                .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center

                If ShowCosts Then
                    RowNum_int += 2
                    .Cells(RowNum_int, 0).Text = RM.GetString("Average Cost") & " " & My.Settings.CurrencyUnits & "/" & RM.GetString("hd")
                    .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    RowNum_int += 1
                    .Cells(RowNum_int, 0).Text = RM.GetString("Average Cost") & " " & My.Settings.CurrencyUnits & "/" & PerTimeunit_Str & " " & sCosts
                    .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    RowNum_int += 1
                    .Cells(RowNum_int, 0).Text = RM.GetString("Cost") & " " & My.Settings.CurrencyUnits & "/" & RM.GetString("Group") & TimeUnitSing_Str
                    .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                End If

                Dim ColNum_int As Integer
                ' Columns follow farm order, because myLocations was filled while walking the
                ' farm's locations, not in the order of the Locations list.
                For index = 0 To myLocations.Count - 1
                    ColNum_int += 1
                    .Cells(0, ColNum_int).Text = myLocations(index).Name
                    .Cells(1, ColNum_int).Text = myLocations(index).NumAnimals
                    ' For per Cycle this is the barn's average group cycle length worked out
                    ' earlier.
                    .Cells(2, ColNum_int).Text = myLocations(index).NumDays

                    If index = 0 Then
                        .Cells(4, ColNum_int).Text = strFeedAmounts_NoCosts
                        .Cells(4, ColNum_int).SpanCols = myLocations.Count
                    End If

                    RowNum_int = 4
                    For FeedNum = 0 To NumFeeds - 1
                        If IsFeedUsed_Bool(FeedNum) Then
                            RowNum_int += 1
                            If FeedBasis = "DM Basis" Then
                                If perKG_Basis Then
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myLocations(index).DM_Amounts(FeedNum)), strtmp(FeedNum))
                                Else
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myLocations(index).DM_Amounts(FeedNum) / 1000), "0.00")
                                End If
                            ElseIf FeedBasis = "As-Fed Basis" Then
                                If perKG_Basis Then
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myLocations(index).AF_Amounts(FeedNum)), strtmp(FeedNum))
                                Else
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myLocations(index).AF_Amounts(FeedNum) / 1000), "0.00")
                                End If
                            ElseIf FeedBasis = "Both" Then
                                If perKG_Basis Then
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myLocations(index).DM_Amounts(FeedNum)), strtmp(FeedNum)) & " / " & Format(DisplayWeight(myLocations(index).AF_Amounts(FeedNum)), strtmp(FeedNum))
                                Else
                                    .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myLocations(index).DM_Amounts(FeedNum) / 1000), "0.00") & " / " & Format(DisplayTon(myLocations(index).AF_Amounts(FeedNum) / 1000), "0.00")
                                End If
                            End If
                        End If
                    Next
                    RowNum_int += 2
                    If FeedBasis = "DM Basis" Then
                        If perKG_Basis Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myLocations(index).TotalDMFed), largestDecimalPlaceStr)
                        Else
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myLocations(index).TotalDMFed / 1000), "0.00")
                        End If
                    ElseIf FeedBasis = "As-Fed Basis" Then
                        If perKG_Basis Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myLocations(index).TotalAsFed), largestDecimalPlaceStr)
                        Else
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myLocations(index).TotalAsFed / 1000), "0.00")
                        End If
                    ElseIf FeedBasis = "Both" Then
                        If perKG_Basis Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(myLocations(index).TotalDMFed), largestDecimalPlaceStr) & " / " & Format(DisplayWeight(myLocations(index).TotalAsFed), largestDecimalPlaceStr)
                        Else
                            .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(myLocations(index).TotalDMFed / 1000), "0.00") & " / " & Format(DisplayTon(myLocations(index).TotalAsFed / 1000), "0.00")
                        End If
                    End If
                    If ShowCosts Then
                        RowNum_int += 2
                        ' The average costs and the per-time cost come from Location_FeedReqs
                        ' properties based on the Cost, NumAnimals, NumDays and totals summed in
                        ' the first pass.
                        .Cells(RowNum_int, ColNum_int).Text = Format(myLocations(index).Avg_Cost_per_Head, "0.00")
                        RowNum_int += 1
                        If FeedBasis = "DM Basis" Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(myLocations(index).Avg_Cost_per_Wt_DM, "0.00")
                        ElseIf FeedBasis = "As-Fed Basis" Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(myLocations(index).Avg_Cost_per_Wt_AF, "0.00")
                        ElseIf FeedBasis = "Both" Then
                            .Cells(RowNum_int, ColNum_int).Text = Format(myLocations(index).Avg_Cost_per_Wt_DM, "0.00") & " / " & Format(myLocations(index).Avg_Cost_per_Wt_AF, "0.00")
                        End If
                        RowNum_int += 1
                        .Cells(RowNum_int, ColNum_int).Text = Format(myLocations(index).Cost_per_Loc_per_Time, "0.00")
                    End If
                Next

                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left

                For ColNum = 1 To .Cols.Count - 1
                    .Cols(ColNum).Style.TextAlignHorz = AlignHorzEnum.Right
                    .Cols(ColNum).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
                Next

                'Set the Text Stueff
                For RowNum As Integer = 0 To 4
                    For ColNum As Integer = 0 To .Cols.Count - 1
                        .Cells(RowNum, ColNum).Style.TextAlignHorz = AlignHorzEnum.Center
                    Next
                Next

                Dim Height_sng As Single = 0
                Dim Width_sng As Single

                ' Same sizing as the group table: 21 cm shared by the barn columns, a 5 cm label
                ' column and 0.5 cm rows.
                Width_sng = 21 / (.Cols.Count - 1)
                For RowNum As Integer = 0 To .Rows.Count - 1
                    .Rows(RowNum).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    Height_sng += 0.5
                Next
                .Cols(0).Width = New Unit(5, UnitTypeEnum.Cm)
                For ColNum As Integer = 1 To .Cols.Count - 1
                    .Cols(ColNum).Width = New Unit(Width_sng, UnitTypeEnum.Cm)
                Next
                .Width = New Unit(26, UnitTypeEnum.Cm)
                .Height = New Unit(Height_sng, UnitTypeEnum.Cm)
                .Style.GridLines.All = New LineDef(System.Drawing.Color.Black)

            End With
        End If

        'Print the Farm Requirements
        MultiGroupReport.ProgressBar.Value += 1
        ' The farm table is drawn from mFarm, so it covers every group on the farm whatever was
        ' selected.
        If FarmSelected Then

            'Determine which feeds are used (with a booler array)
            Dim IsFeedUsed_Bool As Boolean()
            ReDim IsFeedUsed_Bool(NumFeeds)

            For index = 0 To NumFeeds - 1
                ' A feed gets a row only if the farm's total dry-matter amount for it is above
                ' zero.
                If mFarm.DM_Amounts(index) > 0 Then IsFeedUsed_Bool(index) = True Else IsFeedUsed_Bool(index) = False
            Next
            ' Layout: column 0 holds labels, column 1 amounts, column 2 %DM, and column 3 price
            ' when ShowCosts is set. Row 0 holds the farm name, row 1 the animal count and row 3
            ' the captions. Feed rows start at row 4.
            With FarmReqsTable
                .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                .Cells(0, 1).Text = mFarm.Name
                .Cells(1, 0).Text = RM.GetString("# Animals")
                .Cells(1, 1).Text = mFarm.NumAnimals
                .Cells(3, 1).Text = strFeedAmounts_NoCosts '"kg/Day DM (kg/Day As-Fed)"
                .Cells(3, 2).Text = RM.GetString("%DM")
                If ShowCosts Then
                    If My.Settings.Metric Then
                        .Cells(3, 3).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/" & "MT)"
                    Else
                        .Cells(3, 3).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/" & "Ton)"
                    End If
                End If
                Dim RowNum_int As Integer
                RowNum_int = 3
                For FeedNum = 0 To NumFeeds - 1
                    If IsFeedUsed_Bool(FeedNum) Then
                        RowNum_int += 1
                        .Cells(RowNum_int, 0).Text = GetSimplestFeedID(FeedIDs(FeedNum))
                        .Cells(RowNum_int, 0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
                    End If
                Next
                RowNum_int += 2
                .Cells(RowNum_int, 0).Text = strCostsPerWeight '"kg/Day DM (kg/Day As-Fed)"
                .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                If ShowCosts Then
                    RowNum_int += 2
                    .Cells(RowNum_int, 0).Text = RM.GetString("Average Cost") & " " & My.Settings.CurrencyUnits & "/" & RM.GetString("hd")
                    .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    RowNum_int += 1
                    .Cells(RowNum_int, 0).Text = RM.GetString("Average Cost") & " " & My.Settings.CurrencyUnits & "/" & PerTimeunit_Str & " " & sCosts
                    .Cells(RowNum_int, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                End If

                Dim ColNum_int As Integer
                ' Reset to the label pass's starting row so that feed values and feed labels match
                ' row for row.
                RowNum_int = 3
                ColNum_int = 1
                For index = 0 To NumFeeds - 1
                    If IsFeedUsed_Bool(index) Then

                        RowNum_int += 1
                        If FeedBasis = "DM Basis" Then
                            If perKG_Basis Then
                                .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(mFarm.DM_Amounts(index)), strtmp(index))
                            Else
                                .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(mFarm.DM_Amounts(index) / 1000), "0.00")
                            End If
                        ElseIf FeedBasis = "As-Fed Basis" Then
                            If perKG_Basis Then
                                .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(mFarm.AF_Amounts(index)), strtmp(index))
                            Else
                                .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(mFarm.AF_Amounts(index) / 1000), "0.00")
                            End If
                        ElseIf FeedBasis = "Both" Then
                            If perKG_Basis Then
                                .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(mFarm.DM_Amounts(index)), strtmp(index)) & " / " & Format(DisplayWeight(mFarm.AF_Amounts(index)), strtmp(index))
                            Else
                                .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(mFarm.DM_Amounts(index) / 1000), "0.00") & " / " & Format(DisplayTon(mFarm.AF_Amounts(index) / 1000), "0.00")
                            End If
                        End If
                        'Now fill column 3 (0 based column 2.. the "pct DM" column), and column 4 (0 based column 3.. the price column)
                        If Not Farm.Feed(FeedIDs(index)).IsComposite Then
                            DM_perFd_dec = DirectCast(FarmDB_Get_Feed(Farm.Feed(FeedIDs(index))), clsFeed).DM
                            WorkingPrice_dec = DirectCast(FarmDB_Get_Feed(Farm.Feed(FeedIDs(index))), clsFeed).WorkingPrice
                        Else
                            DM_perFd_dec = FarmDB_Get_Composite(Farm.Feed(FeedIDs(index)), Nothing).DM
                            WorkingPrice_dec = FarmDB_Get_Composite(Farm.Feed(FeedIDs(index)), Nothing).WorkingPrice
                        End If

                        .Cells(RowNum_int, 2).Text = Format(DM_perFd_dec, "0.00")
                        If ShowCosts Then
                            ' The working price goes through DisplayPerTon, matching the per-MT or
                            ' per-Ton caption in row 3.
                            .Cells(RowNum_int, 3).Text = Format(DisplayPerTon(WorkingPrice_dec), "0.00")
                        End If
                    End If
                Next
                RowNum_int += 2
                If FeedBasis = "DM Basis" Then
                    If perKG_Basis Then
                        .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(mFarm.TotalDMFed), largestDecimalPlaceStr)
                    Else
                        .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(mFarm.TotalDMFed / 1000), "0.00")
                    End If
                ElseIf FeedBasis = "As-Fed Basis" Then
                    If perKG_Basis Then
                        .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(mFarm.TotalAsFed), largestDecimalPlaceStr)
                    Else
                        .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(mFarm.TotalAsFed / 1000), "0.00")
                    End If
                ElseIf FeedBasis = "Both" Then
                    If perKG_Basis Then
                        .Cells(RowNum_int, ColNum_int).Text = Format(DisplayWeight(mFarm.TotalDMFed), largestDecimalPlaceStr) & " / " & Format(DisplayWeight(mFarm.TotalAsFed), largestDecimalPlaceStr)
                    Else
                        .Cells(RowNum_int, ColNum_int).Text = Format(DisplayTon(mFarm.TotalDMFed / 1000), "0.00") & " / " & Format(DisplayTon(mFarm.TotalAsFed / 1000), "0.00")
                    End If
                End If
                ' The farm table has only the two average-cost rows, with no per-time cost row.
                If ShowCosts Then
                    RowNum_int += 2
                    .Cells(RowNum_int, ColNum_int).Text = Format(mFarm.Avg_Cost_per_Head, "0.00")
                    RowNum_int += 1
                    If FeedBasis = "DM Basis" Then
                        .Cells(RowNum_int, ColNum_int).Text = Format(mFarm.Avg_Cost_per_Wt_DM, "0.00")
                    ElseIf FeedBasis = "As-Fed Basis" Then
                        .Cells(RowNum_int, ColNum_int).Text = Format(mFarm.Avg_Cost_per_Wt_AF, "0.00")
                    ElseIf FeedBasis = "Both" Then
                        .Cells(RowNum_int, ColNum_int).Text = Format(mFarm.Avg_Cost_per_Wt_DM, "0.00") & " / " & Format(mFarm.Avg_Cost_per_Wt_AF, "0.00")
                    End If
                End If


                ' Values in columns 1 to 3 are aligned right, and rows 0 to 3 are then re-centred
                ' as headers.
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cols(1).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
                .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cols(2).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
                If ShowCosts Then
                    .Cols(3).Style.TextAlignHorz = AlignHorzEnum.Right
                    .Cols(3).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
                End If

                'Set the Text Stueff
                For RowNum As Integer = 0 To 3
                    For ColNum As Integer = 0 To .Cols.Count - 1
                        .Cells(RowNum, ColNum).Style.TextAlignHorz = AlignHorzEnum.Center
                    Next
                Next

                Dim Height_sng As Single = 0
                Dim Width_sng As Single
                For RowNum As Integer = 0 To .Rows.Count - 1
                    .Rows(RowNum).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    Height_sng += 0.5
                Next

                ' The fixed column widths add up to the 18 cm table width in both cases: 7 + 5 + 3
                ' + 3 with prices, or 8 + 6 + 4 without.
                If ShowCosts Then
                    .Cols(0).Width = New Unit(7, UnitTypeEnum.Cm)
                    .Cols(1).Width = New Unit(5, UnitTypeEnum.Cm)
                    .Cols(2).Width = New Unit(3, UnitTypeEnum.Cm)
                    .Cols(3).Width = New Unit(3, UnitTypeEnum.Cm)
                Else
                    .Cols(0).Width = New Unit(8, UnitTypeEnum.Cm)
                    .Cols(1).Width = New Unit(6, UnitTypeEnum.Cm)
                    .Cols(2).Width = New Unit(4, UnitTypeEnum.Cm)
                End If
                .Width = New Unit(18, UnitTypeEnum.Cm)
                .Height = New Unit(Height_sng, UnitTypeEnum.Cm)
                .Style.GridLines.All = New LineDef(System.Drawing.Color.Black)

            End With
        End If
    End Sub
#End Region


End Module
