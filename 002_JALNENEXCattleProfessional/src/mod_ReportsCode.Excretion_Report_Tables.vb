' Builds three report tables of cattle excretion amounts for a multi-group report: one row per
' selected group, one per selected location, and one for the whole farm. The amounts are feces,
' urine and manure, plus N, P and K for each. A single pass over each location and cattle group in
' Farm creates a Group_Excretion per group and adds its totals into a per-location
' Location_Excretion and a farm-wide Farm_Excretion. Separate running totals collect only the
' selected groups and locations. The selected groups are then reordered to follow the Groups
' argument before the tables are filled. All three tables share one 15-column layout, unit labels
' and styling, while the progress bar on MultiGroupReport advances at fixed steps and once per
' cattle group.
Imports System.Management
Imports System.Data.OleDb
Imports C1.C1Excel
Imports Microsoft.VisualBasic.FileIO
Imports C1.C1Report
Imports C1.C1Preview
Imports JALNENEX.Cattle_Class_Library.mod_TypeConverters
Imports JALNENEX.Cattle_Class_Library.rptExpressionLibrary

Partial Module mod_ReportsCode

#Region "Animal Output"

#Region "Multiple Group Report"

#Region "Cattle Excretion"

    ''' <summary>
    ''' Fills the three ByRef tables from Farm's current data. Groups holds entries of the form
    ''' location.group, and Locations holds names as they appear in Farm.Location_Names.
    ''' FarmSelected turns the farm table on, and TimeIncr is one of per Day, per Month, per Year or
    ''' per Cycle. perKG_Basis chooses whole-number weight columns over two-decimal scaled columns.
    ''' </summary>
    Public Sub Excretion_Report_Tables(ByVal Doc As C1PrintDocument, ByRef GrpExcretionTable As RenderTable, ByRef LocExcretionTable As RenderTable, ByRef FarmExcretionTable As RenderTable, ByVal Groups As List(Of String), ByVal Locations As List(Of String),
                                    ByVal FarmSelected As Boolean, ByVal TimeIncr As String, ByVal perKG_Basis As Boolean)

        ' Counts are taken once here. The group and location output loops read exactly this many
        ' entries from GroupArr and LocationArr, so each entry in Groups and Locations is expected
        ' to match one farm group or location.
        Dim NumGrps = Groups.Count
        Dim NumLocs = Locations.Count

        ' Day count handed to each Group_Excretion. It starts at 1 and is only reassigned by the
        ' Select Case inside the group loop, so a TimeIncr that none of its cases recognise leaves
        ' every group at 1 day.
        Dim NumDays As Integer = 1
        Dim curLoc As String
        Dim curName As String
        Dim UnitDef As String
        ' Parallel lists filled from Groups. Index k in Locations_List and Group_Names together
        ' identifies the k-th selected group, and that index order is the row order the group
        ' table ends up with.
        Dim Locations_List As New ArrayList
        Dim Group_Names As New ArrayList

        ' The tables are created before the Farm.Locations check, so the caller always gets
        ' non-Nothing tables, which stay empty when the farm has no locations.
        GrpExcretionTable = New C1.C1Preview.RenderTable
        LocExcretionTable = New C1.C1Preview.RenderTable
        FarmExcretionTable = New C1.C1Preview.RenderTable

        ' GroupArr receives only selected groups, LocationArr only selected locations, and
        ' AllLocArr every farm location in farm order. AllLocArr is what the per Cycle farm day
        ' count averages over.
        Dim GroupArr As New List(Of Group_Excretion)
        Dim LocationArr As New List(Of Location_Excretion)
        Dim AllLocArr As New List(Of Location_Excretion)
        ' Farm-wide accumulator. Every group in every location adds into it, whatever the
        ' selection.
        Dim FarmObj As New Farm_Excretion(Farm.Name)

        'Define Animals if they exist
        If Farm.Locations.Count > 0 Then

            'Setup List of Group IDs
            If Groups.Count > 0 Then
                ' Runs once per selected entry, and Locations_List and Group_Names each gain one
                ' item per pass, so they keep equal length.
                For i As Integer = 0 To Groups.Count - 1
                    ' An entry such as Barn1.Heifers gives Barn1 and Heifers. Each entry must
                    ' contain a period or GroupID(1) throws, and text after a second period is not
                    ' kept.
                    Dim GroupID() As String = Groups(i).ToString.Split("."c)
                    Locations_List.Add(GroupID(0))
                    Group_Names.Add(GroupID(1))
                Next
            End If
            ' The bar advances ten fixed steps plus one per cattle group processed, so the
            ' caller's range for it has to allow for that total.
            MultiGroupReport.ProgressBar.Value += 1

            'Determine Units
            If perKG_Basis = True Then
                ' Header label for every value column: per-kg basis shows kg or lbs, otherwise MT
                ' or Tons, chosen by My.Settings.Metric. The label only names the unit; the
                ' numbers are formatted later by DisplayWeight or DisplayTon.
                If My.Settings.Metric = True Then
                    UnitDef = "(" & RM.GetString("Total") & " " & RM.GetString("kg") & ")"
                Else
                    UnitDef = "(" & RM.GetString("Total") & " " & RM.GetString("lbs") & ")"
                End If
            Else
                If My.Settings.Metric = True Then
                    UnitDef = "(" & RM.GetString("Total") & " " & RM.GetString("MT") & ")"
                Else
                    UnitDef = "(" & RM.GetString("Total") & " " & RM.GetString("Tons") & ")"
                End If
            End If
            MultiGroupReport.ProgressBar.Value += 1

            'Set Time Increment
            If TimeIncr = "per Cycle" Then
                ' In per Cycle mode the farm day count starts at zero because it is rebuilt after
                ' the location loop as an average of location day counts. A TimeIncr with no
                ' matching case leaves it untouched.
                FarmObj.NumDays = 0
            Else
                Select Case TimeIncr
                    Case "per Day"
                        FarmObj.NumDays = 1
                    Case "per Month"
                        FarmObj.NumDays = 30
                    Case "per Year"
                        FarmObj.NumDays = 365
                End Select
            End If
            MultiGroupReport.ProgressBar.Value += 1


            'Setup Total Animal Nutrient Values
            Dim Total_WetFeces As Single = 0.0
            ' Together with Total_WetFeces above, these sums cover only the groups listed in
            ' Groups and feed the Total row of the group table.
            Dim Total_Urine As Single = 0.0
            Dim Total_Manure As Single = 0.0
            Dim Total_Fecal_N As Single = 0.0
            Dim Total_Fecal_P As Single = 0.0
            Dim Total_Fecal_K As Single = 0.0
            Dim Total_Urine_N As Single = 0.0
            Dim Total_Urine_P As Single = 0.0
            Dim Total_Urine_K As Single = 0.0
            Dim Total_Manure_N As Single = 0.0
            Dim Total_Manure_P As Single = 0.0
            Dim Total_Manure_K As Single = 0.0
            ' Sums over only the locations listed in Locations, used for the Total row of the
            ' location table.
            Dim Total_LocWetFeces As Single = 0.0
            Dim Total_LocUrine As Single = 0.0
            Dim Total_LocManure As Single = 0.0
            Dim Total_LocFecal_N As Single = 0.0
            Dim Total_LocFecal_P As Single = 0.0
            Dim Total_LocFecal_K As Single = 0.0
            Dim Total_LocUrine_N As Single = 0.0
            Dim Total_LocUrine_P As Single = 0.0
            Dim Total_LocUrine_K As Single = 0.0
            Dim Total_LocManure_N As Single = 0.0
            Dim Total_LocManure_P As Single = 0.0
            Dim Total_LocManure_K As Single = 0.0
            MultiGroupReport.ProgressBar.Value += 1

            MultiGroupReport.ProgressBar.Value += 1

            'Create Tables
            For i = 0 To Farm.Locations.Count - 1
                ' Location_Names(i) is used as the name of Locations(i), so the two collections
                ' are read with the same index.
                curLoc = Farm.Location_Names(i)
                Dim Loc_Manure As New Location_Excretion(curLoc)
                ' Reference day count for the per Cycle check below. Zero means no group has set
                ' it yet in this location.
                Dim FirstNumDays As Integer = 0

                'Set Time Increment
                If TimeIncr = "per Cycle" Then
                    ' Per Cycle starts at zero because the group cycle lengths are added here and
                    ' then averaged after the group loop.
                    Loc_Manure.NumDays = 0
                Else
                    Select Case TimeIncr
                        Case "per Day"
                            Loc_Manure.NumDays = 1
                        Case "per Month"
                            Loc_Manure.NumDays = 30
                        Case "per Year"
                            Loc_Manure.NumDays = 365
                    End Select
                End If

                'Cycle Through Groups Within the Current Location
                If Farm.Locations(i).Cattle_Groups.Count > 0 Then
                    ' A location with no groups skips this block. In per Cycle mode its NumDays
                    ' stays 0, and it still counts in the farm average computed later.
                    For j = 0 To Farm.Locations(i).Cattle_Names.Count - 1
                        curName = Farm.Locations(i).Cattle_Names(j)
                        ' The group record is fetched by location and group name, and its
                        ' DaysInCycle drives per Cycle mode.
                        Dim Grp As JALNENEX.Cattle_Class_Library.clsCattle = FarmDB_Get_Cattle(curLoc, curName)

                        'Set Time Increment for Calculations
                        Dim Group_Manure As Group_Excretion
                        ' Per Month is a flat 30 days and per Year 365. Per Cycle uses each
                        ' group's own DaysInCycle, so groups in one location may cover different
                        ' spans.
                        Select Case TimeIncr
                            Case "per Day"
                                NumDays = 1
                            Case "per Month"
                                NumDays = 30
                            Case "per Year"
                                NumDays = 365
                            Case "per Cycle"
                                NumDays = Grp.DaysInCycle
                        End Select
                        ' Built from the group and the chosen day count. Its Total_ fields,
                        ' Location, Name, NumAnimals and NumDays are everything the rest of this
                        ' method reads from it.
                        Group_Manure = New Group_Excretion(Grp, NumDays)

                        'Save Location Values
                        Loc_Manure.WetFeces += Group_Manure.Total_WetFeces
                        ' The location accumulates every group it holds, selected or not, so
                        ' location rows do not depend on the group selection.
                        Loc_Manure.Urine += Group_Manure.Total_Urine
                        Loc_Manure.Manure += Group_Manure.Total_Manure
                        Loc_Manure.Fecal_N += Group_Manure.Total_Fecal_N
                        Loc_Manure.Fecal_P += Group_Manure.Total_Fecal_P
                        Loc_Manure.Fecal_K += Group_Manure.Total_Fecal_K
                        Loc_Manure.Urine_N += Group_Manure.Total_Urine_N
                        Loc_Manure.Urine_P += Group_Manure.Total_Urine_P
                        Loc_Manure.Urine_K += Group_Manure.Total_Urine_K
                        Loc_Manure.Manure_N += Group_Manure.Total_Manure_N
                        Loc_Manure.Manure_P += Group_Manure.Total_Manure_P
                        Loc_Manure.Manure_K += Group_Manure.Total_Manure_K

                        'Save Farm Totals
                        FarmObj.WetFeces += Group_Manure.Total_WetFeces
                        ' Farm totals also take every group, which is why the farm table can
                        ' differ from the sum of the group table's rows.
                        FarmObj.Urine += Group_Manure.Total_Urine
                        FarmObj.Manure += Group_Manure.Total_Manure
                        FarmObj.Fecal_N += Group_Manure.Total_Fecal_N
                        FarmObj.Fecal_P += Group_Manure.Total_Fecal_P
                        FarmObj.Fecal_K += Group_Manure.Total_Fecal_K
                        FarmObj.Urine_N += Group_Manure.Total_Urine_N
                        FarmObj.Urine_P += Group_Manure.Total_Urine_P
                        FarmObj.Urine_K += Group_Manure.Total_Urine_K
                        FarmObj.Manure_N += Group_Manure.Total_Manure_N
                        FarmObj.Manure_P += Group_Manure.Total_Manure_P
                        FarmObj.Manure_K += Group_Manure.Total_Manure_K

                        'Save Group Totals
                        For k As Integer = 0 To Groups.Count - 1
                            ' A group joins GroupArr and the group totals only when both its
                            ' location and its name equal the same selected entry.
                            If Group_Manure.Location = Locations_List(k) AndAlso Group_Manure.Name = Group_Names(k) Then
                                GroupArr.Add(Group_Manure)
                                Total_WetFeces += Group_Manure.Total_WetFeces
                                Total_Urine += Group_Manure.Total_Urine
                                Total_Manure += Group_Manure.Total_Manure
                                Total_Fecal_N += Group_Manure.Total_Fecal_N
                                Total_Fecal_P += Group_Manure.Total_Fecal_P
                                Total_Fecal_K += Group_Manure.Total_Fecal_K
                                Total_Urine_N += Group_Manure.Total_Urine_N
                                Total_Urine_P += Group_Manure.Total_Urine_P
                                Total_Urine_K += Group_Manure.Total_Urine_K
                                Total_Manure_N += Group_Manure.Total_Manure_N
                                Total_Manure_P += Group_Manure.Total_Manure_P
                                Total_Manure_K += Group_Manure.Total_Manure_K
                                ' Stops at the first match, so a group is added at most once even
                                ' if Groups lists it twice.
                                Exit For
                            End If
                        Next

                        ' Per Cycle tracks whether all groups in this location share one cycle
                        ' length and adds the lengths up. For example, groups of 120 and 180 days
                        ' set FirstNumDays to 120, clear NumDaysAllSame on 180, and leave NumDays
                        ' at 300. A first group with 0 days is not taken as the reference, so the
                        ' next group becomes it.
                        If TimeIncr = "per Cycle" Then
                            If FirstNumDays = 0 Then
                                FirstNumDays = NumDays
                            ElseIf NumDays <> FirstNumDays Then
                                Loc_Manure.NumDaysAllSame = False
                            End If
                            Loc_Manure.NumDays += NumDays
                        End If
                        ' Animal counts are added for every group in every mode, to both the
                        ' location and the farm.
                        Loc_Manure.NumAnimals += Group_Manure.NumAnimals
                        FarmObj.NumAnimals += Group_Manure.NumAnimals
                        ' One progress step per cattle group, the variable part of the bar's
                        ' total.
                        MultiGroupReport.ProgressBar.Value += 1
                    Next

                    If TimeIncr = "per Cycle" Then
                        ' Turns the summed cycle lengths into the location's average. In the
                        ' example above, 300 over 2 groups gives 150.
                        Loc_Manure.NumDays = Loc_Manure.NumDays / Farm.Locations(i).Cattle_Names.Count
                    End If
                End If

                ' Every location is kept here, including ones with no groups and ones not
                ' selected.
                AllLocArr.Add(Loc_Manure)

                'Save Location Totals
                If Locations.Contains(curLoc) Then
                    ' LocationArr follows farm order, not the order of Locations, and Contains
                    ' needs an exact string match on the name.
                    LocationArr.Add(Loc_Manure)
                    Total_LocWetFeces += Loc_Manure.WetFeces
                    Total_LocUrine += Loc_Manure.Urine
                    Total_LocManure += Loc_Manure.Manure
                    Total_LocFecal_N += Loc_Manure.Fecal_N
                    Total_LocFecal_P += Loc_Manure.Fecal_P
                    Total_LocFecal_K += Loc_Manure.Fecal_K
                    Total_LocUrine_N += Loc_Manure.Urine_N
                    Total_LocUrine_P += Loc_Manure.Urine_P
                    Total_LocUrine_K += Loc_Manure.Urine_K
                    Total_LocManure_N += Loc_Manure.Manure_N
                    Total_LocManure_P += Loc_Manure.Manure_P
                    Total_LocManure_K += Loc_Manure.Manure_K
                End If
            Next
            ' In per Cycle mode, the farm's # Days comes from the location day counts stored in
            ' AllLocArr. NumDaysAllSame is cleared when those counts differ.
            If TimeIncr = "per Cycle" Then
                ' In per Cycle mode the farm day count is the plain average of the location
                ' averages, not weighted by groups or animals. For example, locations at 150 and 0
                ' days (one with no groups) clear NumDaysAllSame and give 150 / 2 = 75.
                Dim FarmNumDays As Integer = 0
                For i = 0 To Farm.Locations.Count - 1
                    If i = 0 Then
                        FarmNumDays = AllLocArr(i).NumDays
                    ElseIf FarmNumDays <> AllLocArr(i).NumDays Then
                        FarmObj.NumDaysAllSame = False
                    End If
                    FarmObj.NumDays += AllLocArr(i).NumDays
                Next
                ' Divides by the number of locations, since the loop above added exactly one value
                ' per location.
                FarmObj.NumDays = FarmObj.NumDays / Farm.Locations.Count
            End If
            MultiGroupReport.ProgressBar.Value += 1

            'Determine Units
            If perKG_Basis = True Then
                ' The UnitDef set here is the value placed in every unit header of all three
                ' tables below.
                If My.Settings.Metric = True Then
                    UnitDef = "(" & RM.GetString("Total") & " " & RM.GetString("kg") & ")"
                Else
                    UnitDef = "(" & RM.GetString("Total") & " " & RM.GetString("lbs") & ")"
                End If
            Else
                If My.Settings.Metric = True Then
                    UnitDef = "(" & RM.GetString("Total") & " " & RM.GetString("MT") & ")"
                Else
                    UnitDef = "(" & RM.GetString("Total") & " " & RM.GetString("Tons") & ")"
                End If
            End If
            MultiGroupReport.ProgressBar.Value += 1

            ' GroupArr was filled in farm order. This pass moves entries so that GroupArr(i)
            ' matches the i-th entry of Groups, which gives the row order of the group table.
            If Group_Names.Count > 0 Then
                Dim x As Integer
                For i As Integer = 0 To Group_Names.Count - 1
                    Dim loc1 As String = Locations_List(i)
                    Dim grpName As String = Group_Names(i)

                    ' For example, if Groups is B.g2 then A.g1 and the farm visits A before B,
                    ' GroupArr starts as A.g1, B.g2. At i = 0 the entry does not match, so B.g2 is
                    ' found at j = 1 and moved to index 0. At i = 1, A.g1 already matches.
                    If GroupArr(i).Location = loc1 And GroupArr(i).Name = grpName Then
                        'correct order
                    Else
                        'switch order
                        x = -1
                        For j As Integer = 0 To GroupArr.Count - 1
                            If GroupArr(j).Location = loc1 And GroupArr(j).Name = grpName Then
                                x = j
                                Exit For
                            End If
                        Next
                        ' When no entry matches, x stays -1 and the order is left as it is.
                        If x >= 0 Then
                            Dim tempObj As Group_Excretion = GroupArr(x)
                            GroupArr.RemoveAt(x)
                            GroupArr.Insert(i, tempObj)
                        End If
                    End If
                Next
            End If

            'Report Output
            If Groups.Count > 0 Then
                ' When every selected group is in the same location, the location goes into the
                ' header once and rows show just the group name.
                Dim allLocsSame As Boolean = True
                If Groups.Count > 1 Then
                    For i As Integer = 1 To Groups.Count - 1
                        ' For example, groups in Barn1, Barn1 and Lot2 set allLocsSame to False at
                        ' i = 2, so every row is labelled location.group.
                        If GroupArr(i).Location <> GroupArr(0).Location Then
                            allLocsSame = False
                        End If
                    Next
                End If

                ' Rows 0 and 1 are the two header rows. Row starts at 1 and is increased before
                ' each write, so data begins at row 2.
                Dim row As Integer = 1

                With GrpExcretionTable
                    ' Each table uses the program's font family at 8 points.
                    .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

                    If allLocsSame = False Then
                        .Cells(0, 0).Text = RM.GetString("Group")
                    Else
                        ' For example, if all groups are in Barn1, the header is Group, a line
                        ' break, then (in Barn1).
                        .Cells(0, 0).Text = RM.GetString("Group") & vbCrLf & "(in " & GroupArr(0).Location & ")"
                    End If
                    .Cells(0, 1).Text = RM.GetString("# Animals")
                    .Cells(0, 2).Text = RM.GetString("# Days")
                    .Cells(0, 3).Text = RM.GetString("Feces") & vbCrLf & UnitDef
                    .Cells(0, 4).Text = RM.GetString("Urine") & vbCrLf & UnitDef
                    .Cells(0, 5).Text = RM.GetString("Manure") & vbCrLf & UnitDef

                    .Cells(0, 6).Text = RM.GetString("Fecal") & " " & UnitDef
                    ' Columns 6 to 8 share one header in row 0, with N, P and K below it in row 1.
                    ' Columns 9 to 11 (urine) and 12 to 14 (manure) follow the same pattern.
                    .Cells(0, 6).SpanCols = 3
                    .Cells(1, 6).Text = RM.GetString("N")
                    .Cells(1, 7).Text = RM.GetString("P")
                    .Cells(1, 8).Text = RM.GetString("K")

                    .Cells(0, 9).Text = RM.GetString("Urine") & " " & UnitDef
                    .Cells(0, 9).SpanCols = 3
                    .Cells(1, 9).Text = RM.GetString("N")
                    .Cells(1, 10).Text = RM.GetString("P")
                    .Cells(1, 11).Text = RM.GetString("K")

                    .Cells(0, 12).Text = RM.GetString("Manure") & " " & UnitDef
                    .Cells(0, 12).SpanCols = 3
                    .Cells(1, 12).Text = RM.GetString("N")
                    .Cells(1, 13).Text = RM.GetString("P")
                    .Cells(1, 14).Text = RM.GetString("K")

                    ' Columns 0 to 5 have no second-level header, so their row 0 cells span both
                    ' header rows.
                    For i = 0 To 5
                        .Cells(0, i).SpanRows = 2
                    Next

                    'Next Rows' Data
                    For i = 0 To NumGrps - 1
                        'Report Each Group
                        row += 1
                        ' Mixed locations need the location in each label, written as
                        ' location.group in the same form as the Groups entries.
                        If allLocsSame = False Then
                            .Cells(row, 0).Text = GroupArr(i).Location & "." & GroupArr(i).Name
                        Else
                            .Cells(row, 0).Text = GroupArr(i).Name
                        End If
                        .Cells(row, 1).Text = GroupArr(i).NumAnimals
                        .Cells(row, 2).Text = GroupArr(i).NumDays

                        ' Per-kg basis shows whole numbers with thousands separators. If
                        ' DisplayWeight returns 12345.6, the cell shows 12,346.
                        If perKG_Basis Then
                            .Cells(row, 3).Text = Format$(DisplayWeight(GroupArr(i).Total_WetFeces), "#,##0")
                            .Cells(row, 4).Text = Format$(DisplayWeight(GroupArr(i).Total_Urine), "#,##0")
                            .Cells(row, 5).Text = Format$(DisplayWeight(GroupArr(i).Total_Manure), "#,##0")
                            .Cells(row, 6).Text = Format$(DisplayWeight(GroupArr(i).Total_Fecal_N), "#,##0")
                            .Cells(row, 7).Text = Format$(DisplayWeight(GroupArr(i).Total_Fecal_P), "#,##0")
                            .Cells(row, 8).Text = Format$(DisplayWeight(GroupArr(i).Total_Fecal_K), "#,##0")
                            .Cells(row, 9).Text = Format$(DisplayWeight(GroupArr(i).Total_Urine_N), "#,##0")
                            .Cells(row, 10).Text = Format$(DisplayWeight(GroupArr(i).Total_Urine_P), "#,##0")
                            .Cells(row, 11).Text = Format$(DisplayWeight(GroupArr(i).Total_Urine_K), "#,##0")
                            .Cells(row, 12).Text = Format$(DisplayWeight(GroupArr(i).Total_Manure_N), "#,##0")
                            .Cells(row, 13).Text = Format$(DisplayWeight(GroupArr(i).Total_Manure_P), "#,##0")
                            .Cells(row, 14).Text = Format$(DisplayWeight(GroupArr(i).Total_Manure_K), "#,##0")
                        Else
                            ' Otherwise each value is multiplied by 0.001 before DisplayTon and
                            ' shown with two decimals. A stored 12345.6 is passed as 12.3456, and
                            ' if returned unchanged it shows as 12.35.
                            .Cells(row, 3).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_WetFeces), "0.00")
                            .Cells(row, 4).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Urine), "0.00")
                            .Cells(row, 5).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Manure), "0.00")
                            .Cells(row, 6).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Fecal_N), "0.00")
                            .Cells(row, 7).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Fecal_P), "0.00")
                            .Cells(row, 8).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Fecal_K), "0.00")
                            .Cells(row, 9).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Urine_N), "0.00")
                            .Cells(row, 10).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Urine_P), "0.00")
                            .Cells(row, 11).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Urine_K), "0.00")
                            .Cells(row, 12).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Manure_N), "0.00")
                            .Cells(row, 13).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Manure_P), "0.00")
                            .Cells(row, 14).Text = Format$(DisplayTon(0.001 * GroupArr(i).Total_Manure_K), "0.00")
                        End If
                    Next

                    ' Skipping two rows leaves one empty row between the data and the Total row.
                    ' With three groups, data fills rows 2 to 4, row 5 is blank, and Total is row
                    ' 6.
                    row += 2
                    ' The Total row leaves # Animals and # Days empty, since only amounts are
                    ' summed.
                    .Cells(row, 0).Text = RM.GetString("Total")

                    ' Group totals come from the selected-group sums, not from FarmObj.
                    If perKG_Basis Then
                        .Cells(row, 3).Text = Format$(DisplayWeight(Total_WetFeces), "#,##0")
                        .Cells(row, 4).Text = Format$(DisplayWeight(Total_Urine), "#,##0")
                        .Cells(row, 5).Text = Format$(DisplayWeight(Total_Manure), "#,##0")
                        .Cells(row, 6).Text = Format$(DisplayWeight(Total_Fecal_N), "#,##0")
                        .Cells(row, 7).Text = Format$(DisplayWeight(Total_Fecal_P), "#,##0")
                        .Cells(row, 8).Text = Format$(DisplayWeight(Total_Fecal_K), "#,##0")
                        .Cells(row, 9).Text = Format$(DisplayWeight(Total_Urine_N), "#,##0")
                        .Cells(row, 10).Text = Format$(DisplayWeight(Total_Urine_P), "#,##0")
                        .Cells(row, 11).Text = Format$(DisplayWeight(Total_Urine_K), "#,##0")
                        .Cells(row, 12).Text = Format$(DisplayWeight(Total_Manure_N), "#,##0")
                        .Cells(row, 13).Text = Format$(DisplayWeight(Total_Manure_P), "#,##0")
                        .Cells(row, 14).Text = Format$(DisplayWeight(Total_Manure_K), "#,##0")
                    Else
                        .Cells(row, 3).Text = Format$(DisplayTon(0.001 * Total_WetFeces), "0.00")
                        .Cells(row, 4).Text = Format$(DisplayTon(0.001 * Total_Urine), "0.00")
                        .Cells(row, 5).Text = Format$(DisplayTon(0.001 * Total_Manure), "0.00")
                        .Cells(row, 6).Text = Format$(DisplayTon(0.001 * Total_Fecal_N), "0.00")
                        .Cells(row, 7).Text = Format$(DisplayTon(0.001 * Total_Fecal_P), "0.00")
                        .Cells(row, 8).Text = Format$(DisplayTon(0.001 * Total_Fecal_K), "0.00")
                        .Cells(row, 9).Text = Format$(DisplayTon(0.001 * Total_Urine_N), "0.00")
                        .Cells(row, 10).Text = Format$(DisplayTon(0.001 * Total_Urine_P), "0.00")
                        .Cells(row, 11).Text = Format$(DisplayTon(0.001 * Total_Urine_K), "0.00")
                        .Cells(row, 12).Text = Format$(DisplayTon(0.001 * Total_Manure_N), "0.00")
                        .Cells(row, 13).Text = Format$(DisplayTon(0.001 * Total_Manure_P), "0.00")
                        .Cells(row, 14).Text = Format$(DisplayTon(0.001 * Total_Manure_K), "0.00")
                    End If

                    'Alignment
                    For i As Integer = 0 To .Rows.Count - 1
                        ' Rows 0 and 1 are centred headers. Below them the label column is
                        ' left-aligned and the numbers right-aligned, each with 0.1 cm padding on
                        ' the aligned side. The loop runs over .Rows.Count, which includes the
                        ' blank row.
                        For j As Integer = 0 To 14
                            If i <= 1 Then
                                .Cells(i, j).Style.TextAlignHorz = AlignHorzEnum.Center
                            Else
                                If j = 0 Then
                                    .Cells(i, j).Style.TextAlignHorz = AlignHorzEnum.Left
                                    .Cells(i, j).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
                                Else
                                    .Cells(i, j).Style.TextAlignHorz = AlignHorzEnum.Right
                                    .Cells(i, j).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
                                End If
                            End If
                            .Cells(i, j).Style.TextAlignVert = AlignVertEnum.Center
                        Next
                    Next

                    'Column Widths
                    For k As Integer = 0 To 14
                        ' The widths add up to 5.1 + 2.5 + 2 + 3 × 2 + 9 × 1.2 = 26.4 cm, the
                        ' table width set below.
                        Select Case k
                            Case 0
                                .Cols(k).Width = New Unit(5.1, UnitTypeEnum.Cm)
                            Case 1
                                .Cols(k).Width = New Unit(2.5, UnitTypeEnum.Cm)
                            Case 2
                                .Cols(k).Width = New Unit(2, UnitTypeEnum.Cm)
                            Case 3 To 5
                                .Cols(k).Width = New Unit(2, UnitTypeEnum.Cm)
                            Case Else
                                .Cols(k).Width = New Unit(1.2, UnitTypeEnum.Cm)
                        End Select
                    Next

                    'Row Height
                    Dim tableHeight As Single = 0.0
                    ' Each row is 0.5 cm and tableHeight adds them up, so three groups give seven
                    ' rows and 3.5 cm.
                    For k As Integer = 0 To .Rows.Count - 1
                        .Rows(k).Height = New Unit(0.5, UnitTypeEnum.Cm)
                        tableHeight += 0.5
                    Next

                    ' Width and height are set explicitly from the fixed sizes above.
                    .Width = New Unit(26.4, UnitTypeEnum.Cm)
                    .Height = New Unit(tableHeight, UnitTypeEnum.Cm)
                    ' Draws black grid lines on every cell edge.
                    .Style.GridLines.All = New LineDef(System.Drawing.Color.Black)
                End With
            End If
            ' Progress step after the group table, taken whether or not the table was filled.
            MultiGroupReport.ProgressBar.Value += 1

            'LOCATION MANURE TABLE
            If Locations.Count > 0 Then
                ' Same layout as the group table, with one row per selected location from
                ' LocationArr.
                Dim rowN As Integer = 1

                With LocExcretionTable
                    .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

                    .Cells(0, 0).Text = RM.GetString("Barn/Lot")
                    .Cells(0, 1).Text = RM.GetString("# Animals")
                    .Cells(0, 2).Text = RM.GetString("# Days")
                    .Cells(0, 3).Text = RM.GetString("Feces") & vbCrLf & UnitDef
                    .Cells(0, 4).Text = RM.GetString("Urine") & vbCrLf & UnitDef
                    .Cells(0, 5).Text = RM.GetString("Manure") & vbCrLf & UnitDef

                    .Cells(0, 6).Text = RM.GetString("Fecal") & " " & UnitDef
                    .Cells(0, 6).SpanCols = 3
                    .Cells(1, 6).Text = RM.GetString("N")
                    .Cells(1, 7).Text = RM.GetString("P")
                    .Cells(1, 8).Text = RM.GetString("K")

                    .Cells(0, 9).Text = RM.GetString("Urine") & " " & UnitDef
                    .Cells(0, 9).SpanCols = 3
                    .Cells(1, 9).Text = RM.GetString("N")
                    .Cells(1, 10).Text = RM.GetString("P")
                    .Cells(1, 11).Text = RM.GetString("K")

                    .Cells(0, 12).Text = RM.GetString("Manure") & " " & UnitDef
                    .Cells(0, 12).SpanCols = 3
                    .Cells(1, 12).Text = RM.GetString("N")
                    .Cells(1, 13).Text = RM.GetString("P")
                    .Cells(1, 14).Text = RM.GetString("K")

                    For j = 0 To 5
                        .Cells(0, j).SpanRows = 2
                    Next

                    'Next Rows' Data
                    For i = 0 To NumLocs - 1
                        rowN += 1

                        ' LocationArr(i) is in farm order. Its NumDays is the location's average
                        ' in per Cycle mode, or the fixed increment otherwise.
                        .Cells(rowN, 0).Text = LocationArr(i).Name
                        .Cells(rowN, 1).Text = LocationArr(i).NumAnimals
                        .Cells(rowN, 2).Text = LocationArr(i).NumDays

                        If perKG_Basis Then
                            .Cells(rowN, 3).Text = Format$(DisplayWeight(LocationArr(i).WetFeces), "#,##0")
                            .Cells(rowN, 4).Text = Format$(DisplayWeight(LocationArr(i).Urine), "#,##0")
                            .Cells(rowN, 5).Text = Format$(DisplayWeight(LocationArr(i).Manure), "#,##0")
                            .Cells(rowN, 6).Text = Format$(DisplayWeight(LocationArr(i).Fecal_N), "#,##0")
                            .Cells(rowN, 7).Text = Format$(DisplayWeight(LocationArr(i).Fecal_P), "#,##0")
                            .Cells(rowN, 8).Text = Format$(DisplayWeight(LocationArr(i).Fecal_K), "#,##0")
                            .Cells(rowN, 9).Text = Format$(DisplayWeight(LocationArr(i).Urine_N), "#,##0")
                            .Cells(rowN, 10).Text = Format$(DisplayWeight(LocationArr(i).Urine_P), "#,##0")
                            .Cells(rowN, 11).Text = Format$(DisplayWeight(LocationArr(i).Urine_K), "#,##0")
                            .Cells(rowN, 12).Text = Format$(DisplayWeight(LocationArr(i).Manure_N), "#,##0")
                            .Cells(rowN, 13).Text = Format$(DisplayWeight(LocationArr(i).Manure_P), "#,##0")
                            .Cells(rowN, 14).Text = Format$(DisplayWeight(LocationArr(i).Manure_K), "#,##0")
                        Else
                            .Cells(rowN, 3).Text = Format$(DisplayTon(0.001 * LocationArr(i).WetFeces), "0.00")
                            .Cells(rowN, 4).Text = Format$(DisplayTon(0.001 * LocationArr(i).Urine), "0.00")
                            .Cells(rowN, 5).Text = Format$(DisplayTon(0.001 * LocationArr(i).Manure), "0.00")
                            .Cells(rowN, 6).Text = Format$(DisplayTon(0.001 * LocationArr(i).Fecal_N), "0.00")
                            .Cells(rowN, 7).Text = Format$(DisplayTon(0.001 * LocationArr(i).Fecal_P), "0.00")
                            .Cells(rowN, 8).Text = Format$(DisplayTon(0.001 * LocationArr(i).Fecal_K), "0.00")
                            .Cells(rowN, 9).Text = Format$(DisplayTon(0.001 * LocationArr(i).Urine_N), "0.00")
                            .Cells(rowN, 10).Text = Format$(DisplayTon(0.001 * LocationArr(i).Urine_P), "0.00")
                            .Cells(rowN, 11).Text = Format$(DisplayTon(0.001 * LocationArr(i).Urine_K), "0.00")
                            .Cells(rowN, 12).Text = Format$(DisplayTon(0.001 * LocationArr(i).Manure_N), "0.00")
                            .Cells(rowN, 13).Text = Format$(DisplayTon(0.001 * LocationArr(i).Manure_P), "0.00")
                            .Cells(rowN, 14).Text = Format$(DisplayTon(0.001 * LocationArr(i).Manure_K), "0.00")
                        End If
                    Next

                    'Total Data
                    rowN += 2
                    ' The Total row uses the selected-location sums, and # Animals and # Days stay
                    ' empty.
                    .Cells(rowN, 0).Text = RM.GetString("Total")

                    If perKG_Basis Then
                        .Cells(rowN, 3).Text = Format$(DisplayWeight(Total_LocWetFeces), "#,##0")
                        .Cells(rowN, 4).Text = Format$(DisplayWeight(Total_LocUrine), "#,##0")
                        .Cells(rowN, 5).Text = Format$(DisplayWeight(Total_LocManure), "#,##0")
                        .Cells(rowN, 6).Text = Format$(DisplayWeight(Total_LocFecal_N), "#,##0")
                        .Cells(rowN, 7).Text = Format$(DisplayWeight(Total_LocFecal_P), "#,##0")
                        .Cells(rowN, 8).Text = Format$(DisplayWeight(Total_LocFecal_K), "#,##0")
                        .Cells(rowN, 9).Text = Format$(DisplayWeight(Total_LocUrine_N), "#,##0")
                        .Cells(rowN, 10).Text = Format$(DisplayWeight(Total_LocUrine_P), "#,##0")
                        .Cells(rowN, 11).Text = Format$(DisplayWeight(Total_LocUrine_K), "#,##0")
                        .Cells(rowN, 12).Text = Format$(DisplayWeight(Total_LocManure_N), "#,##0")
                        .Cells(rowN, 13).Text = Format$(DisplayWeight(Total_LocManure_P), "#,##0")
                        .Cells(rowN, 14).Text = Format$(DisplayWeight(Total_LocManure_K), "#,##0")
                    Else
                        .Cells(rowN, 3).Text = Format$(DisplayTon(0.001 * Total_LocWetFeces), "0.00")
                        .Cells(rowN, 4).Text = Format$(DisplayTon(0.001 * Total_LocUrine), "0.00")
                        .Cells(rowN, 5).Text = Format$(DisplayTon(0.001 * Total_LocManure), "0.00")
                        .Cells(rowN, 6).Text = Format$(DisplayTon(0.001 * Total_LocFecal_N), "0.00")
                        .Cells(rowN, 7).Text = Format$(DisplayTon(0.001 * Total_LocFecal_P), "0.00")
                        .Cells(rowN, 8).Text = Format$(DisplayTon(0.001 * Total_LocFecal_K), "0.00")
                        .Cells(rowN, 9).Text = Format$(DisplayTon(0.001 * Total_LocUrine_N), "0.00")
                        .Cells(rowN, 10).Text = Format$(DisplayTon(0.001 * Total_LocUrine_P), "0.00")
                        .Cells(rowN, 11).Text = Format$(DisplayTon(0.001 * Total_LocUrine_K), "0.00")
                        .Cells(rowN, 12).Text = Format$(DisplayTon(0.001 * Total_LocManure_N), "0.00")
                        .Cells(rowN, 13).Text = Format$(DisplayTon(0.001 * Total_LocManure_P), "0.00")
                        .Cells(rowN, 14).Text = Format$(DisplayTon(0.001 * Total_LocManure_K), "0.00")
                    End If

                    'Alignment
                    For i As Integer = 0 To .Rows.Count - 1
                        For j As Integer = 0 To 14
                            If i <= 1 Then
                                .Cells(i, j).Style.TextAlignHorz = AlignHorzEnum.Center
                            Else
                                If j = 0 Then
                                    .Cells(i, j).Style.TextAlignHorz = AlignHorzEnum.Left
                                    .Cells(i, j).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
                                Else
                                    .Cells(i, j).Style.TextAlignHorz = AlignHorzEnum.Right
                                    .Cells(i, j).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
                                End If
                            End If
                            .Cells(i, j).Style.TextAlignVert = AlignVertEnum.Center
                        Next
                    Next

                    'Column Widths
                    For k As Integer = 0 To 14
                        Select Case k
                            Case 0
                                .Cols(k).Width = New Unit(5.1, UnitTypeEnum.Cm)
                            Case 1
                                .Cols(k).Width = New Unit(2.5, UnitTypeEnum.Cm)
                            Case 2
                                .Cols(k).Width = New Unit(2, UnitTypeEnum.Cm)
                            Case 3 To 5
                                .Cols(k).Width = New Unit(2, UnitTypeEnum.Cm)
                            Case Else
                                .Cols(k).Width = New Unit(1.2, UnitTypeEnum.Cm)
                        End Select
                    Next

                    'Row Height
                    Dim tableHeight As Single = 0.0
                    ' With two selected locations the table has rows 0 to 5: headers, two data
                    ' rows, a blank row and Total. That is six rows, or 3 cm.
                    For k As Integer = 0 To .Rows.Count - 1
                        .Rows(k).Height = New Unit(0.5, UnitTypeEnum.Cm)
                        tableHeight += 0.5
                    Next

                    .Width = New Unit(26.4, UnitTypeEnum.Cm)
                    .Height = New Unit(tableHeight, UnitTypeEnum.Cm)
                    .Style.GridLines.All = New LineDef(System.Drawing.Color.Black)
                End With
            End If
            MultiGroupReport.ProgressBar.Value += 1

            'FARM DATA
            If FarmSelected = True Then
                ' The farm table has a single data row, and its headers match the other two
                ' tables.
                Dim rowF As Integer = 1

                With FarmExcretionTable
                    .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

                    ' The label header is left blank because the data row carries the farm name.
                    .Cells(0, 0).Text = ""
                    .Cells(0, 1).Text = RM.GetString("# Animals")
                    .Cells(0, 2).Text = RM.GetString("# Days")
                    .Cells(0, 3).Text = RM.GetString("Feces") & vbCrLf & UnitDef
                    .Cells(0, 4).Text = RM.GetString("Urine") & vbCrLf & UnitDef
                    .Cells(0, 5).Text = RM.GetString("Manure") & vbCrLf & UnitDef

                    .Cells(0, 6).Text = RM.GetString("Fecal") & " " & UnitDef
                    .Cells(0, 6).SpanCols = 3
                    .Cells(1, 6).Text = RM.GetString("N")
                    .Cells(1, 7).Text = RM.GetString("P")
                    .Cells(1, 8).Text = RM.GetString("K")

                    .Cells(0, 9).Text = RM.GetString("Urine") & " " & UnitDef
                    .Cells(0, 9).SpanCols = 3
                    .Cells(1, 9).Text = RM.GetString("N")
                    .Cells(1, 10).Text = RM.GetString("P")
                    .Cells(1, 11).Text = RM.GetString("K")

                    .Cells(0, 12).Text = RM.GetString("Manure") & " " & UnitDef
                    .Cells(0, 12).SpanCols = 3
                    .Cells(1, 12).Text = RM.GetString("N")
                    .Cells(1, 13).Text = RM.GetString("P")
                    .Cells(1, 14).Text = RM.GetString("K")

                    For j = 0 To 5
                        .Cells(0, j).SpanRows = 2
                    Next

                    'Next Rows' Data
                    rowF += 1

                    ' The data row is labelled with the farm name given to Farm_Excretion when it
                    ' was created.
                    .Cells(rowF, 0).Text = FarmObj.Name
                    .Cells(rowF, 1).Text = FarmObj.NumAnimals
                    ' In per Cycle mode this is the average computed after the location loop;
                    ' otherwise it is 1, 30 or 365.
                    .Cells(rowF, 2).Text = FarmObj.NumDays

                    If perKG_Basis Then
                        ' Same formatting choice as the other tables: whole numbers for per-kg
                        ' basis, scaled two-decimal values otherwise.
                        .Cells(rowF, 3).Text = Format$(DisplayWeight(FarmObj.WetFeces), "#,##0")
                        .Cells(rowF, 4).Text = Format$(DisplayWeight(FarmObj.Urine), "#,##0")
                        .Cells(rowF, 5).Text = Format$(DisplayWeight(FarmObj.Manure), "#,##0")
                        .Cells(rowF, 6).Text = Format$(DisplayWeight(FarmObj.Fecal_N), "#,##0")
                        .Cells(rowF, 7).Text = Format$(DisplayWeight(FarmObj.Fecal_P), "#,##0")
                        .Cells(rowF, 8).Text = Format$(DisplayWeight(FarmObj.Fecal_K), "#,##0")
                        .Cells(rowF, 9).Text = Format$(DisplayWeight(FarmObj.Urine_N), "#,##0")
                        .Cells(rowF, 10).Text = Format$(DisplayWeight(FarmObj.Urine_P), "#,##0")
                        .Cells(rowF, 11).Text = Format$(DisplayWeight(FarmObj.Urine_K), "#,##0")
                        .Cells(rowF, 12).Text = Format$(DisplayWeight(FarmObj.Manure_N), "#,##0")
                        .Cells(rowF, 13).Text = Format$(DisplayWeight(FarmObj.Manure_P), "#,##0")
                        .Cells(rowF, 14).Text = Format$(DisplayWeight(FarmObj.Manure_K), "#,##0")
                    Else
                        .Cells(rowF, 3).Text = Format$(DisplayTon(0.001 * FarmObj.WetFeces), "0.00")
                        .Cells(rowF, 4).Text = Format$(DisplayTon(0.001 * FarmObj.Urine), "0.00")
                        .Cells(rowF, 5).Text = Format$(DisplayTon(0.001 * FarmObj.Manure), "0.00")
                        .Cells(rowF, 6).Text = Format$(DisplayTon(0.001 * FarmObj.Fecal_N), "0.00")
                        .Cells(rowF, 7).Text = Format$(DisplayTon(0.001 * FarmObj.Fecal_P), "0.00")
                        .Cells(rowF, 8).Text = Format$(DisplayTon(0.001 * FarmObj.Fecal_K), "0.00")
                        .Cells(rowF, 9).Text = Format$(DisplayTon(0.001 * FarmObj.Urine_N), "0.00")
                        .Cells(rowF, 10).Text = Format$(DisplayTon(0.001 * FarmObj.Urine_P), "0.00")
                        .Cells(rowF, 11).Text = Format$(DisplayTon(0.001 * FarmObj.Urine_K), "0.00")
                        .Cells(rowF, 12).Text = Format$(DisplayTon(0.001 * FarmObj.Manure_N), "0.00")
                        .Cells(rowF, 13).Text = Format$(DisplayTon(0.001 * FarmObj.Manure_P), "0.00")
                        .Cells(rowF, 14).Text = Format$(DisplayTon(0.001 * FarmObj.Manure_K), "0.00")
                    End If

                    'Total Data
                    rowF += 2
                    ' With only one farm row, the Total row repeats the same FarmObj values.
                    .Cells(rowF, 0).Text = RM.GetString("Total")

                    If perKG_Basis Then
                        .Cells(rowF, 3).Text = Format$(DisplayWeight(FarmObj.WetFeces), "#,##0")
                        .Cells(rowF, 4).Text = Format$(DisplayWeight(FarmObj.Urine), "#,##0")
                        .Cells(rowF, 5).Text = Format$(DisplayWeight(FarmObj.Manure), "#,##0")
                        .Cells(rowF, 6).Text = Format$(DisplayWeight(FarmObj.Fecal_N), "#,##0")
                        .Cells(rowF, 7).Text = Format$(DisplayWeight(FarmObj.Fecal_P), "#,##0")
                        .Cells(rowF, 8).Text = Format$(DisplayWeight(FarmObj.Fecal_K), "#,##0")
                        .Cells(rowF, 9).Text = Format$(DisplayWeight(FarmObj.Urine_N), "#,##0")
                        .Cells(rowF, 10).Text = Format$(DisplayWeight(FarmObj.Urine_P), "#,##0")
                        .Cells(rowF, 11).Text = Format$(DisplayWeight(FarmObj.Urine_K), "#,##0")
                        .Cells(rowF, 12).Text = Format$(DisplayWeight(FarmObj.Manure_N), "#,##0")
                        .Cells(rowF, 13).Text = Format$(DisplayWeight(FarmObj.Manure_P), "#,##0")
                        .Cells(rowF, 14).Text = Format$(DisplayWeight(FarmObj.Manure_K), "#,##0")
                    Else
                        .Cells(rowF, 3).Text = Format$(DisplayTon(0.001 * FarmObj.WetFeces), "0.00")
                        .Cells(rowF, 4).Text = Format$(DisplayTon(0.001 * FarmObj.Urine), "0.00")
                        .Cells(rowF, 5).Text = Format$(DisplayTon(0.001 * FarmObj.Manure), "0.00")
                        .Cells(rowF, 6).Text = Format$(DisplayTon(0.001 * FarmObj.Fecal_N), "0.00")
                        .Cells(rowF, 7).Text = Format$(DisplayTon(0.001 * FarmObj.Fecal_P), "0.00")
                        .Cells(rowF, 8).Text = Format$(DisplayTon(0.001 * FarmObj.Fecal_K), "0.00")
                        .Cells(rowF, 9).Text = Format$(DisplayTon(0.001 * FarmObj.Urine_N), "0.00")
                        .Cells(rowF, 10).Text = Format$(DisplayTon(0.001 * FarmObj.Urine_P), "0.00")
                        .Cells(rowF, 11).Text = Format$(DisplayTon(0.001 * FarmObj.Urine_K), "0.00")
                        .Cells(rowF, 12).Text = Format$(DisplayTon(0.001 * FarmObj.Manure_N), "0.00")
                        .Cells(rowF, 13).Text = Format$(DisplayTon(0.001 * FarmObj.Manure_P), "0.00")
                        .Cells(rowF, 14).Text = Format$(DisplayTon(0.001 * FarmObj.Manure_K), "0.00")
                    End If

                    'Alignment
                    For i As Integer = 0 To .Rows.Count - 1
                        ' The alignment rules match the other tables. Of the five rows here, only
                        ' rows 2 and 4 hold values.
                        For j As Integer = 0 To 14
                            If i <= 1 Then
                                .Cells(i, j).Style.TextAlignHorz = AlignHorzEnum.Center
                            Else
                                If j = 0 Then
                                    .Cells(i, j).Style.TextAlignHorz = AlignHorzEnum.Left
                                    .Cells(i, j).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
                                Else
                                    .Cells(i, j).Style.TextAlignHorz = AlignHorzEnum.Right
                                    .Cells(i, j).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
                                End If
                            End If
                            .Cells(i, j).Style.TextAlignVert = AlignVertEnum.Center
                        Next
                    Next

                    'Column Widths
                    For k As Integer = 0 To 11
                        Select Case k
                            Case 0
                                .Cols(k).Width = New Unit(5.1, UnitTypeEnum.Cm)
                            Case 1
                                .Cols(k).Width = New Unit(2.5, UnitTypeEnum.Cm)
                            Case 2
                                .Cols(k).Width = New Unit(2, UnitTypeEnum.Cm)
                            Case 3 To 5
                                .Cols(k).Width = New Unit(2, UnitTypeEnum.Cm)
                            Case Else
                                .Cols(k).Width = New Unit(1.2, UnitTypeEnum.Cm)
                        End Select
                    Next

                    'Row Height
                    Dim tableHeight As Single = 0.0
                    ' The farm table has five rows (two headers, the farm row, a blank row and
                    ' Total), so its height is 2.5 cm.
                    For k As Integer = 0 To .Rows.Count - 1
                        .Rows(k).Height = New Unit(0.5, UnitTypeEnum.Cm)
                        tableHeight += 0.5
                    Next

                    .Width = New Unit(26.4, UnitTypeEnum.Cm)
                    .Height = New Unit(tableHeight, UnitTypeEnum.Cm)
                    .Style.GridLines.All = New LineDef(System.Drawing.Color.Black)
                End With
            End If
            ' Last of the ten fixed progress steps.
            MultiGroupReport.ProgressBar.Value += 1
            '************ END FARM TABLE***********
        End If
    End Sub

#End Region

#End Region

#End Region

End Module
