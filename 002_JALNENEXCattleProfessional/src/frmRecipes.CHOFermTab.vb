' Fills sheet 10 of fpOutputs with a rumen carbohydrate fermentation table for workingC's ration:
' one row per singleton feed, then a ration totals row, a row giving fermentation as a percent of
' dry matter intake, and optional footnotes. SetUp_CHO_Ferm_Tab first scans the ration for
' password-locked feeds and for feeds that sit inside composites. It then reads per-feed fermented
' amounts (RDCA4, RDCB1, RDCB2, RDCB3) from workingC.GIT.Rumen and intakes from workingC.GIT.
' Those amounts are summed while the feed rows are written, so the totals can only be placed after
' the feed loop. Alignment, column widths, row tags and ExtendColumn come last, once all text is
' in place.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports C1.C1Report
Imports C1.Win.C1Report
Imports C1.Win.C1Chart
Imports System.Data.OleDb
Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form



#Region "Tab Development Routines"
    ''' <summary>
    ''' Builds the whole tab in one call and clears the sheet first, so calling it again redraws
    ''' from the current workingC data. Column 0 holds names. Columns 1, 4, 7, 10 and 13 are narrow
    ''' spacers. The pairs 2-3, 5-6, 8-9, 11-12 and 14-15 each hold a percent and a weight, for
    ''' Total, aNDFom, Starch, Sol. Fiber and Sugar. Column 16 is counted but never written.
    ''' </summary>
    Public Sub SetUp_CHO_Ferm_Tab()

        Dim CurrentFeedID As String
        Dim CurrentFeedName As String
        Dim RowsNeeded As Integer
        Dim CurrentDMFed As Single
        Dim AllTotalDMFed As Single
        Dim CurrentNDF As Single
        Dim CurrentKDNDF As Single
        Dim CurrentB3 As Single
        Dim CurrentKDB3 As Single
        Dim CurrentB1 As Single
        Dim AllB1_Fermentabilities As Single
        Dim CurrentB2 As Single
        Dim AllB2_Fermentabilities As Single
        Dim CurrentA4 As Single
        Dim AllA4_Fermentabilities As Single

        Dim AllTotalDMFermentability As Single = 0
        Dim AllKDNDF As Single = 0
        Dim AllNDFFermentability As Single = 0
        Dim AllKDTB3_Intake As Single = 0
        Dim AllB1Fermentability As Single = 0
        Dim AllKDB1_Fermentabilities As Single = 0
        Dim AllB2Fermentability As Single = 0
        Dim AllKDB2_Fermentabilities As Single = 0
        Dim AllA4Fermentability As Single = 0
        Dim AllKDTA4_Intake As Single = 0

        Dim AllTDM_Intake As Single
        Dim AllTNDF_Intake As Single
        Dim AllTB1_Intake As Single
        Dim AllTB2_Intake As Single
        Dim AllTA4_Intake As Single

        ' Header labels use the program font with underline style.
        Dim TD_Bold_Font As New Font(My.Settings.ProgramFont, FontStyle.Underline)

        ' Collects the ID of every singleton found inside any composite in the ration, each ID
        ' once.
        Dim tempFeedList As New List(Of String)
        ' Holds IDs of feeds that are listed directly in the ration and are also found inside a
        ' composite.
        Dim affectedFeedIDs As New List(Of String)
        Dim thisID As String
        ' Set when some feed row gets the " *" marker (constituent only), which turns on the "*"
        ' footnote.
        Dim anyPWProtectedFeedisActuallyComposite As Boolean = False
        ' Set when some feed row gets the " ^" marker (listed directly and also a constituent),
        ' which turns on the "^" footnote.
        Dim anyAffectedFeedisActuallyComposite As Boolean = False
        ' Set when a feed's password is not present; the table is then replaced by a single
        ' message.
        Dim anyFeedHasPassWordProtection As Boolean = False
        ' Tracks the longest character count written to column 0, so that column can be sized to
        ' fit.
        Dim MaxLength As Integer = 0 'used for fill out column widths

        If Not IsNothing(workingC) Then

            If Not workingC.Ration Is Nothing Then
                For i = 0 To workingC.Ration.NumFeeds - 1
                    If TypeOf workingC.Ration.Feeds(i) Is clsComposite Then
                        Dim cRecipeFraction As Single
                        Dim cRecipeSingletons As New ArrayList
                        Dim cRecipePercents As New List(Of Single)
                        ' The password is checked before decomposing. A locked feed ends the scan
                        ' through Exit For, leaving tempFeedList partial, and no feed rows are
                        ' drawn in that case.
                        If Not DirectCast(workingC.Ration.Feeds(i), clsComposite).Password = "" Then
                            If Not Feed_Password_Present(DirectCast(workingC.Ration.Feeds(i), clsComposite).Password) Then
                                anyFeedHasPassWordProtection = True
                                Exit For
                            End If
                        End If
                        ' Only the clsFeed items returned in cRecipeSingletons are used here. The
                        ' fraction and percent outputs are not read.
                        DirectCast(workingC.Ration.Feeds(i), clsComposite).DecomposeToSingletons(cRecipeFraction, cRecipeSingletons, cRecipePercents)

                        'cycle through the ingredients and add them to the array if they are not already found.
                        If cRecipeSingletons.Count > 0 Then

                            For ii = 0 To cRecipeSingletons.Count - 1
                                thisID = DirectCast(cRecipeSingletons(ii), clsFeed).ID
                                ' The Contains check keeps an ingredient that is shared by two
                                ' composites from being listed twice.
                                If Not tempFeedList.Contains(thisID) Then tempFeedList.Add(thisID)
                            Next ii


                        End If
                    ElseIf TypeOf workingC.Ration.Feeds(i) Is clsFeed Then
                        ' Plain feeds get the same password check, and the same early exit.
                        If Not DirectCast(workingC.Ration.Feeds(i), clsFeed).Password = "" Then
                            If Not Feed_Password_Present(DirectCast(workingC.Ration.Feeds(i), clsFeed).Password) Then
                                anyFeedHasPassWordProtection = True
                                Exit For
                            End If
                        End If
                    End If
                Next i
            End If

            'Second Pass - See if any feed in the ration is flagged.
            If Not anyFeedHasPassWordProtection Then
                ' Second pass: if feed X appears directly in the ration and also inside a
                ' composite, X goes into affectedFeedIDs. A repeat entry does no harm because the
                ' list is only queried with Contains.
                If tempFeedList.Count > 0 Then
                    For i = 0 To workingC.Ration.NumFeeds - 1
                        If TypeOf workingC.Ration.Feeds(i) Is clsFeed Then
                            thisID = DirectCast(workingC.Ration.Feeds(i), clsFeed).ID
                            If tempFeedList.Contains(thisID) Then
                                affectedFeedIDs.Add(thisID)
                            End If
                        End If
                    Next i
                End If
            End If
        End If

        'Set up the spreadsheet object within the tab
        With fpOutputs.Sheets(10)


            .ColumnHeader.Visible = False
            .RowHeader.Visible = False
            If Not anyFeedHasPassWordProtection Then
                If Not IsNothing(workingC) Then
                    If Not workingC.Ration Is Nothing Then
                        ' Adds 9 rows for the singleton rows: two header rows, a blank, totals,
                        ' the %DMI row, two empty rows and two footnote rows. With 4 singletons
                        ' that is 13 rows, with totals on row 7 and footnotes on rows 11 and 12.
                        RowsNeeded = workingC.GIT.SingletonFeeds.Count + 9
                    Else
                        ' Without a ration only the header rows are shown, so 9 rows are enough.
                        RowsNeeded = 9
                    End If
                Else
                    RowsNeeded = 9
                End If
            Else
                ' The password message needs only the fixed 9 rows.
                RowsNeeded = 9
            End If
            .Rows.Count = RowsNeeded
            .Columns.Count = 17
            ' Freezing the name column and the two header rows keeps them visible while the
            ' numbers scroll.
            .FrozenColumnCount = 1
            .FrozenRowCount = 2
            ' The sheet is reused on every call, so old content is cleared before any cell is
            ' written.
            .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)

            If Not anyFeedHasPassWordProtection Then

                ' Each group title in row 0 spans its percent column and its weight column.
                .Cells(0, 2).Text = RM.GetString("Total")
                .Cells(0, 2).ColumnSpan = 2
                .Cells(0, 5).Text = RM.GetString("aNDFom")
                .Cells(0, 5).ColumnSpan = 2
                .Cells(0, 8).Text = RM.GetString("Starch")
                .Cells(0, 8).ColumnSpan = 2
                .Cells(0, 11).Text = RM.GetString("Sol. Fiber")
                .Cells(0, 11).ColumnSpan = 2
                .Cells(0, 14).Text = RM.GetString("Sugar")
                .Cells(0, 14).ColumnSpan = 2

                .Cells(1, 0).Text = RM.GetString("Ingredient")
                .Cells(1, 0).Font = TD_Bold_Font

                ' The header text counts toward the width of column 0.
                If RM.GetString("Ingredient").Length > MaxLength Then MaxLength = RM.GetString("Ingredient").Length

                .Cells(1, 2).Text = RM.GetString("%DM")
                .Cells(1, 2).Font = TD_Bold_Font

                ' Only the unit labels follow the Metric setting. The weight values themselves
                ' pass through DisplayWeight below.
                If My.Settings.Metric Then
                    .Cells(1, 3).Text = RM.GetString("kg DM")
                    .Cells(1, 6).Text = RM.GetString("kg")
                    .Cells(1, 9).Text = RM.GetString("kg")
                    .Cells(1, 12).Text = RM.GetString("kg")
                    .Cells(1, 15).Text = RM.GetString("kg")
                Else
                    .Cells(1, 3).Text = RM.GetString("lbs DM")
                    .Cells(1, 6).Text = RM.GetString("lbs")
                    .Cells(1, 9).Text = RM.GetString("lbs")
                    .Cells(1, 12).Text = RM.GetString("lbs")
                    .Cells(1, 15).Text = RM.GetString("lbs")
                End If

                .Cells(1, 3).Font = TD_Bold_Font
                .Cells(1, 6).Font = TD_Bold_Font
                .Cells(1, 9).Font = TD_Bold_Font
                .Cells(1, 12).Font = TD_Bold_Font
                .Cells(1, 15).Font = TD_Bold_Font

                .Cells(1, 5).Text = RM.GetString("%NDF")
                .Cells(1, 5).Font = TD_Bold_Font
                .Cells(1, 8).Text = RM.GetString("%B1")
                .Cells(1, 8).Font = TD_Bold_Font
                .Cells(1, 11).Text = RM.GetString("%B2")
                .Cells(1, 11).Font = TD_Bold_Font
                .Cells(1, 14).Text = RM.GetString("%A4")
                .Cells(1, 14).Font = TD_Bold_Font



                If Not IsNothing(workingC) Then
                    If Not workingC.Ration Is Nothing Then

                        ' This ration total is the divisor for the %DMI row. The totals row
                        ' divides by workingC.TotalDMFed instead.
                        AllTotalDMFed = workingC.Ration.TotalDMFed


                        ' Starts at -1 so the first increment gives 0 and the first feed lands on
                        ' row 2, just under the headers.
                        Dim FeedCounter As Integer = -1

                        For Each kvp In workingC.GIT.SingletonFeeds
                            Dim k = kvp.Key
                            Dim f = kvp.Value


                            FeedCounter += 1

                            CurrentFeedID = k
                            CurrentFeedName = f.Name

                            ' "^" takes precedence: a feed in affectedFeedIDs is never also marked
                            ' "*".
                            If affectedFeedIDs.Contains(CurrentFeedID) Then
                                CurrentFeedName &= " ^"
                                anyAffectedFeedisActuallyComposite = True
                            Else
                                If tempFeedList.Contains(CurrentFeedID) Then
                                    CurrentFeedName &= " *"
                                    anyPWProtectedFeedisActuallyComposite = True
                                End If
                            End If

                            ' Marked names are measured with their marker included.
                            If CurrentFeedName.Length > MaxLength Then MaxLength = CurrentFeedName.Length

                            ' Singleton_DMamts is keyed by the same ID as SingletonFeeds. This
                            ' value is used only as the divisor for column 2.
                            CurrentDMFed = workingC.GIT.Singleton_DMamts.Item(CurrentFeedID)

                            ' Despite its name, this is the sum of all four fermented pools (A4,
                            ' B1, B2, B3), divided by 1000 before it is compared with
                            ' CurrentDMFed. It fills the Total group.
                            CurrentKDNDF = (workingC.GIT.Rumen.RDCA4(CurrentFeedID) + workingC.GIT.Rumen.RDCB1(CurrentFeedID) + workingC.GIT.Rumen.RDCB2(CurrentFeedID) + workingC.GIT.Rumen.RDCB3(CurrentFeedID)) / 1000

                            If CurrentDMFed > 0 Then
                                ' For example, fermented pools summing to 3000 give 3.0, and with
                                ' 6 DM fed the cell shows 50.00. Zero DM fed shows 0 instead of
                                ' dividing.
                                CurrentNDF = CurrentKDNDF / CurrentDMFed * 100
                            Else
                                CurrentNDF = 0
                            End If

                            ' The B3 amount is divided by 1000 before dividing by NDF_Intake, so
                            ' NDF intake is taken on that scaled basis, whereas B1, B2 and A4
                            ' intakes pair with the raw RDC values. Example: RDCB3 1200 gives 1.2;
                            ' with NDF_Intake 4 this gives 30.00.
                            If workingC.GIT.NDF_Intake(CurrentFeedID) > 0 Then
                                CurrentB3 = workingC.GIT.Rumen.RDCB3(CurrentFeedID) / 1000 / workingC.GIT.NDF_Intake(CurrentFeedID) * 100
                            Else
                                CurrentB3 = 0
                            End If

                            CurrentKDB3 = workingC.GIT.Rumen.RDCB3(CurrentFeedID) / 1000

                            ' Zero intake yields 0 rather than a division by zero. Example: RDCB1
                            ' 800 and CHO_B1_Intake 1000 give 80.00.
                            If workingC.GIT.CHO_B1_Intake(CurrentFeedID) > 0 Then
                                CurrentB1 = workingC.GIT.Rumen.RDCB1(CurrentFeedID) / workingC.GIT.CHO_B1_Intake(CurrentFeedID) * 100
                            Else
                                CurrentB1 = 0
                            End If

                            ' Despite the plural name, this holds one feed's B1 fermented amount
                            ' after the /1000 scaling. It is shown in column 9 and added into the
                            ' ration sum.
                            AllB1_Fermentabilities = (workingC.GIT.Rumen.RDCB1(CurrentFeedID) / 1000)

                            If workingC.GIT.CHO_B2_Intake(CurrentFeedID) > 0 Then
                                CurrentB2 = workingC.GIT.Rumen.RDCB2(CurrentFeedID) / workingC.GIT.CHO_B2_Intake(CurrentFeedID) * 100
                            Else
                                CurrentB2 = 0
                            End If

                            ' One feed's scaled B2 amount, for column 12 and the ration sum.
                            AllB2_Fermentabilities = (workingC.GIT.Rumen.RDCB2(CurrentFeedID) / 1000)

                            If workingC.GIT.CHO_A4_Intake(CurrentFeedID) > 0 Then
                                CurrentA4 = workingC.GIT.Rumen.RDCA4(CurrentFeedID) / workingC.GIT.CHO_A4_Intake(CurrentFeedID) * 100
                            Else
                                CurrentA4 = 0
                            End If

                            ' One feed's scaled A4 amount, for column 15 and the ration sum.
                            AllA4_Fermentabilities = (workingC.GIT.Rumen.RDCA4(CurrentFeedID) / 1000)

                            'Add up the fermentability values as we loop through the feeds
                            AllKDNDF += CurrentKDNDF
                            ' These sums exist only after every feed has been visited, so the
                            ' totals section below must follow this loop.
                            AllKDTB3_Intake += CurrentKDB3
                            AllKDB1_Fermentabilities += AllB1_Fermentabilities
                            AllKDB2_Fermentabilities += AllB2_Fermentabilities
                            AllKDTA4_Intake += AllA4_Fermentabilities

                            'Populate the cells now
                            .Cells(FeedCounter + 2, 0).Text = CurrentFeedName

                            ' Column 2 shows CurrentNDF, which holds the total fermented percent
                            ' of this feed's DM.
                            .Cells(FeedCounter + 2, 2).Text = Format(CurrentNDF, "0.00")
                            .Cells(FeedCounter + 2, 2).CellType = Decimal2Cell
                            .Cells(FeedCounter + 2, 3).Text = Format(DisplayWeight(CurrentKDNDF), "0.00")
                            .Cells(FeedCounter + 2, 3).CellType = Decimal2Cell

                            ' The pools map to the header groups as B3 to aNDFom, B1 to Starch, B2
                            ' to Sol. Fiber and A4 to Sugar.
                            .Cells(FeedCounter + 2, 5).Text = Format(CurrentB3, "0.00")
                            .Cells(FeedCounter + 2, 5).CellType = Decimal2Cell
                            .Cells(FeedCounter + 2, 6).Text = Format(DisplayWeight(CurrentKDB3), "0.00")
                            .Cells(FeedCounter + 2, 6).CellType = Decimal2Cell

                            .Cells(FeedCounter + 2, 8).Text = Format(CurrentB1, "0.00")
                            .Cells(FeedCounter + 2, 8).CellType = Decimal2Cell
                            .Cells(FeedCounter + 2, 9).Text = Format(DisplayWeight(AllB1_Fermentabilities), "0.00")
                            .Cells(FeedCounter + 2, 9).CellType = Decimal2Cell
                            .Cells(FeedCounter + 2, 11).Text = Format(CurrentB2, "0.00")
                            .Cells(FeedCounter + 2, 11).CellType = Decimal2Cell
                            .Cells(FeedCounter + 2, 12).Text = Format(DisplayWeight(AllB2_Fermentabilities), "0.00")
                            .Cells(FeedCounter + 2, 12).CellType = Decimal2Cell
                            .Cells(FeedCounter + 2, 14).Text = Format(CurrentA4, "0.00")
                            .Cells(FeedCounter + 2, 14).CellType = Decimal2Cell
                            .Cells(FeedCounter + 2, 15).Text = Format(DisplayWeight(AllA4_Fermentabilities), "0.00")
                            .Cells(FeedCounter + 2, 15).CellType = Decimal2Cell

                        Next kvp
                    End If

                    ' Row count+2 stays blank between the feeds and the totals. IntakeRow is
                    ' computed, but no cell is written to it.
                    Dim TotalsRow As Integer = workingC.GIT.SingletonFeeds.Count + 3
                    Dim FermRow As Integer = workingC.GIT.SingletonFeeds.Count + 4
                    Dim IntakeRow As Integer = workingC.GIT.SingletonFeeds.Count + 5

                    Dim DaggersRow As Integer
                    Dim StarsRow As Integer

                    ' With both markers, "*" goes on row count+7 and "^" on row count+8. With only
                    ' "^", it moves up to count+7. DaggersRow carries the "*" text and is used
                    ' only when that flag is set.
                    If anyPWProtectedFeedisActuallyComposite Then
                        DaggersRow = workingC.GIT.SingletonFeeds.Count + 7
                        StarsRow = workingC.GIT.SingletonFeeds.Count + 8
                    Else
                        If anyAffectedFeedisActuallyComposite Then
                            DaggersRow = -1
                            StarsRow = workingC.GIT.SingletonFeeds.Count + 7
                        End If
                    End If


                    'Calculate and Place Ration Totals
                    If workingC.TotalDMFed > 0 Then
                        ' The totals-row percent uses workingC.TotalDMFed, guarded against zero.
                        AllTotalDMFermentability = AllKDNDF / workingC.TotalDMFed * 100
                    Else
                        AllTotalDMFermentability = 0
                    End If

                    If workingC.GIT.Total_NDF_Intake > 0 Then
                        ' As in the per-feed column, the scaled B3 sum is divided by the NDF
                        ' intake as it stands.
                        AllNDFFermentability = AllKDTB3_Intake / workingC.GIT.Total_NDF_Intake * 100
                    Else
                        AllNDFFermentability = 0
                    End If

                    If workingC.GIT.Total_CHO_B1_Intake > 0 Then
                        ' The intake is divided by 1000 to match the scaled sums. Example: a
                        ' summed B1 of 2.4 and Total_CHO_B1_Intake of 3000 give 2.4 / 3.0 × 100 =
                        ' 80.00.
                        AllB1Fermentability = AllKDB1_Fermentabilities / (workingC.GIT.Total_CHO_B1_Intake / 1000) * 100
                    Else
                        AllB1Fermentability = 0
                    End If

                    If workingC.GIT.Total_CHO_B2_Intake > 0 Then
                        AllB2Fermentability = AllKDB2_Fermentabilities / (workingC.GIT.Total_CHO_B2_Intake / 1000) * 100
                    Else
                        AllB2Fermentability = 0
                    End If

                    If workingC.GIT.Total_CHO_A4_Intake > 0 Then
                        AllA4Fermentability = AllKDTA4_Intake / (workingC.GIT.Total_CHO_A4_Intake / 1000) * 100
                    Else
                        AllA4Fermentability = 0
                    End If

                    'Not dependent upon being able to figure the Ferm values from the GIT!
                    If AllTotalDMFed > 0 Then
                        ' AllTDM_Intake reuses the totals-row percent, so it divides by
                        ' workingC.TotalDMFed. The other four divide by AllTotalDMFed. Example: a
                        ' summed B1 of 2.0 over 20 DM fed gives 10.00.
                        AllTDM_Intake = AllTotalDMFermentability
                        AllTNDF_Intake = AllKDTB3_Intake / AllTotalDMFed * 100
                        AllTB1_Intake = AllKDB1_Fermentabilities / AllTotalDMFed * 100
                        AllTB2_Intake = AllKDB2_Fermentabilities / AllTotalDMFed * 100
                        AllTA4_Intake = AllKDTA4_Intake / AllTotalDMFed * 100
                    Else
                        AllTDM_Intake = 0
                        AllTNDF_Intake = 0
                        AllTB1_Intake = 0
                        AllTB2_Intake = 0
                        AllTA4_Intake = 0
                    End If
                    .Cells(TotalsRow, 0).Text = RM.GetString("Ration")

                    ' The totals row has the same column layout as the feed rows: percents in 2,
                    ' 5, 8, 11 and 14, and weights through DisplayWeight in the next column of
                    ' each pair.
                    .Cells(TotalsRow, 2).Text = Format(AllTotalDMFermentability, "0.00")
                    .Cells(TotalsRow, 2).CellType = Decimal2Cell
                    .Cells(TotalsRow, 3).Text = Format(DisplayWeight(AllKDNDF), "0.00")
                    .Cells(TotalsRow, 3).CellType = Decimal2Cell

                    .Cells(TotalsRow, 5).Text = Format(AllNDFFermentability, "0.00")
                    .Cells(TotalsRow, 5).CellType = Decimal2Cell
                    .Cells(TotalsRow, 6).Text = Format(DisplayWeight(AllKDTB3_Intake), "0.00")
                    .Cells(TotalsRow, 6).CellType = Decimal2Cell

                    .Cells(TotalsRow, 8).Text = Format(AllB1Fermentability, "0.00")
                    .Cells(TotalsRow, 8).CellType = Decimal2Cell
                    .Cells(TotalsRow, 9).Text = Format(DisplayWeight(AllKDB1_Fermentabilities), "0.00")
                    .Cells(TotalsRow, 9).CellType = Decimal2Cell
                    .Cells(TotalsRow, 11).Text = Format(AllB2Fermentability, "0.00")
                    .Cells(TotalsRow, 11).CellType = Decimal2Cell
                    .Cells(TotalsRow, 12).Text = Format(DisplayWeight(AllKDB2_Fermentabilities), "0.00")
                    .Cells(TotalsRow, 12).CellType = Decimal2Cell
                    .Cells(TotalsRow, 14).Text = Format(AllA4Fermentability, "0.00")
                    .Cells(TotalsRow, 14).CellType = Decimal2Cell
                    .Cells(TotalsRow, 15).Text = Format(DisplayWeight(AllKDTA4_Intake), "0.00")
                    .Cells(TotalsRow, 15).CellType = Decimal2Cell

                    ' This row fills only the weight columns (3, 6, 9, 12, 15). Its values are
                    ' percents, so they skip DisplayWeight.
                    .Cells(FermRow, 0).Text = RM.GetString("Fermentability") & " (" & RM.GetString("%DMI") & ")"
                    ' The combined label is measured so that column 0 is wide enough for it.
                    If (RM.GetString("Fermentability") & " (" & RM.GetString("%DMI") & ")").Length > MaxLength Then MaxLength = (RM.GetString("Fermentability") & " (" & RM.GetString("%DMI") & ")").Length

                    .Cells(FermRow, 3).Text = Format(AllTDM_Intake, "0.00")
                    .Cells(FermRow, 3).CellType = Decimal2Cell
                    .Cells(FermRow, 6).Text = Format(AllTNDF_Intake, "0.00")
                    .Cells(FermRow, 6).CellType = Decimal2Cell
                    .Cells(FermRow, 9).Text = Format(AllTB1_Intake, "0.00")
                    .Cells(FermRow, 9).CellType = Decimal2Cell
                    .Cells(FermRow, 12).Text = Format(AllTB2_Intake, "0.00")
                    .Cells(FermRow, 12).CellType = Decimal2Cell
                    .Cells(FermRow, 15).Text = Format(AllTA4_Intake, "0.00")
                    .Cells(FermRow, 15).CellType = Decimal2Cell

                    If anyPWProtectedFeedisActuallyComposite Then
                        ' The "*" note is written to DaggersRow. Spanning 14 columns lets the long
                        ' sentence run across the data columns.
                        .Cells(DaggersRow, 0).Text = "* " & RM.GetString("This feed is a constituent feed.")
                        .Cells(DaggersRow, 0).ColumnSpan = 14
                    End If

                    If anyAffectedFeedisActuallyComposite Then
                        ' The "^" note always uses StarsRow, whose position depends on whether the
                        ' "*" note is also shown.
                        .Cells(StarsRow, 0).Text = "^ " & RM.GetString("This feed exists independently within the ration and is also a constituent feed.")
                        .Cells(StarsRow, 0).ColumnSpan = 14
                    End If
                End If

            Else
                ' In the password case, this message is the only content on the sheet.
                .Cells(1, 0).Text = RM.GetString("No_Tab_w_PwdProtected_Feeds")
                .Cells(1, 0).ColumnSpan = 14
            End If

            'Align cells so values are centered
            Dim counter As Integer
            ' Names are aligned left and numbers centered. Column 16 is left as it is.
            For counter = 0 To 15
                If counter = 0 Then
                    .Columns(counter).HorizontalAlignment = CellHorizontalAlignment.Left
                    'Left Justify the column with Feeds listed in it.
                Else
                    .Columns(counter).HorizontalAlignment = CellHorizontalAlignment.Center
                End If
            Next


            'Extend the column widths so the titles fit.
            For counter = 0 To 15
                Select Case counter
                    Case 0
                        ' The width scales with character count times font size. For example,
                        ' MaxLength 20 at font size 8.25 gives 173.25.
                        .Columns(counter).Width = CSng(1.05 * MaxLength * fpOutputs.Font.Size)
                    Case 1, 4, 7, 10, 13
                        ' Spacer columns stay narrow to separate the five groups.
                        .Columns(counter).Width = 10
                    Case Else
                        ' GetPreferredWidth measures the content already in the column, so this
                        ' has to run after every cell is filled.
                        .Columns(counter).Width = CSng(1.1 * .Columns(counter).GetPreferredWidth)
                End Select
            Next


            ' Every row except the last gets an empty tag, so only the final row carries "Last
            ' Row".
            fpOutputs.Sheets(10).Rows.Item(0, RowsNeeded - 2).Tag = ""
            fpOutputs.Sheets(10).Rows.Item(RowsNeeded - 1).Tag = "Last Row"

        End With


        ' Runs after the sheet is filled and sized.
        AppearanceFunctions.ExtendColumn(Me.fpOutputs, 999, 10, False)


    End Sub

#End Region


End Class
