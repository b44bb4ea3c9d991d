' Builds sheet 11 of fpOutputs, a per-ingredient protein digestion table for the ration held in
' workingC. SetUp_PRT_Dig_Tab first scans the ration feeds. It breaks composites into singleton
' feed IDs and stops if a feed's password is not present. A second pass finds plain feeds that
' also occur inside a composite. It then sizes and clears the sheet and writes two header rows,
' one row per entry of workingC.GIT.SingletonFeeds built from the rumen RDP and RUP fractions, a
' totals row, and footnotes for the * and ^ markers. Last it sets alignment, widths and row tags.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

''' <summary>
''' Reads workingC.Ration and workingC.GIT, which must already hold computed figures. When workingC
''' or its Ration is Nothing, only the headers and formatting are written, on a 7-row sheet.
''' </summary>
Public Sub SetUp_PRT_Dig_Tab()

    Dim feedName As String
    Dim feedID As String
    Dim iRow As Integer
    Dim numRows As Integer
    Dim dicFeed As clsFeed
    Dim DMI As Single
    Dim CPI As Single
    Dim RDPI As Single
    Dim DuoPrt_Flow As Single
    Dim DuoPrt_Digested As Single
    Dim TotalDMI_Kg As Single
    Dim CPI_Tot As Single = 0
    Dim RDPI_Tot As Single = 0
    Dim DuoPrt_Flow_Tot As Single = 0
    Dim DuoPrt_Digested_Tot As Single = 0
    Dim RDPI_As_Pct_DMI As Single
    Dim RUPA_as_Pct_DMI As Single
    Dim RDPPct_CP_I As Single
    Dim RUPA_as_Pct_CP_I As Single
    Dim Duoprt_digested_as_Pct_RUPA As Single
    Dim fntUnderline As Font = New Font(My.Settings.ProgramFont, FontStyle.Underline)
    Dim blnShowUnderlinedInstructions As Boolean = False
    Dim blnFeed_As_Cptd As Boolean = False
    Dim blnFeed_Also_As_Cptd As Boolean = False
    ' Drives the width of column 0. It stays 0 when no feed rows are written, which gives that
    ' column zero width.
    Dim lngHighestFeedNameLength As Integer = 0

    'used in detecting presence of constituent feeds
    Dim lstFeedsUsedInDiets As List(Of String) = New List(Of String)
    ' lstFeedsUsedInDiets holds each singleton ID found inside any composite. This list keeps only
    ' the IDs of plain ration feeds that are also in that list.
    Dim lstFeedsAlsoDisplayed As List(Of String) = New List(Of String)
    Dim lstFeeds As List(Of String) = New List(Of String)
    Dim strFID As String
    ' Once set, the sheet shows only a message in cell (1,0) instead of headers and figures.
    Dim blnPasswordProtectedFeeds As Boolean = False

    Dim cmpFeed As clsComposite
    Dim lstFeedsInRation As ArrayList
    Dim sngCompDMper As Single
    ' DecomposeToSingletons fills this list and sngCompDMper, but only the feed IDs in
    ' lstFeedsInRation are used here.
    Dim lstFeedsAmounts As List(Of Single)

    If Not IsNothing(workingC) Then
        If Not workingC.Ration Is Nothing Then
            For feedCtr = 0 To workingC.Ration.NumFeeds - 1

                'Decompose the clsComposite into clsFeeds
                If TypeOf (workingC.Ration.Feeds(feedCtr)) Is clsComposite Then

                    ' New lists for each composite, so one composite's decomposition does not add
                    ' to the previous one's.
                    lstFeedsInRation = New ArrayList
                    lstFeedsAmounts = New List(Of Single)

                    cmpFeed = workingC.Ration.Feeds(feedCtr)

                    'Check to see if the password for the composite is present
                    If cmpFeed.Password <> "" Then
                        ' A feed or composite with a non-empty password blocks the whole sheet
                        ' unless Feed_Password_Present accepts that password.
                        If Not Feed_Password_Present(cmpFeed.Password) Then
                            'quit current processing
                            'display a message in solitary cell 1,0
                            blnPasswordProtectedFeeds = True

                            ' Leaves the scan at the first blocked feed, so lstFeedsUsedInDiets
                            ' may be incomplete. It is not used afterwards because the flag is
                            ' set.
                            Exit For
                        End If
                    End If

                    'Find the amount of each singleton in the Composite
                    cmpFeed.DecomposeToSingletons(sngCompDMper, lstFeedsInRation, lstFeedsAmounts)

                    If lstFeedsInRation.Count > 0 Then
                        For singletonCtr = 0 To lstFeedsInRation.Count - 1
                            strFID = CType(lstFeedsInRation(singletonCtr), clsFeed).ID
                            ' De-duplicates, so an ingredient found in two composites is recorded
                            ' once.
                            If Not lstFeedsUsedInDiets.Contains(strFID) Then
                                lstFeedsUsedInDiets.Add(strFID)
                            End If
                        Next
                    End If


                ElseIf TypeOf (workingC.Ration.Feeds(feedCtr)) Is clsFeed Then

                    'Check to see if the password for the feed is present
                    If workingC.Ration.Feeds(feedCtr).Password <> "" Then
                        If Not Feed_Password_Present(workingC.Ration.Feeds(feedCtr).Password) Then
                            'quit current processing
                            'display a message in solitary cell 1,0
                            blnPasswordProtectedFeeds = True

                            Exit For
                        End If
                    End If

                End If
            Next

        End If

        ' The second pass runs only when no feed was blocked and at least one composite gave
        ' singletons.
        If blnPasswordProtectedFeeds = False Then
            If lstFeedsUsedInDiets.Count > 0 Then
                For feedCtr = 0 To workingC.Ration.NumFeeds - 1

                    If TypeOf (workingC.Ration.Feeds(feedCtr)) Is clsFeed Then
                        strFID = CType(workingC.Ration.Feeds(feedCtr), clsFeed).ID

                        If lstFeedsUsedInDiets.Contains(strFID) Then

                            ' A feed listed directly in the ration and also inside a composite is
                            ' later marked " ^" rather than " *".
                            lstFeedsAlsoDisplayed.Add(strFID)
                        End If
                    End If
                Next

            End If
        End If
    End If


    With fpOutputs.Sheets(11)

        .ColumnHeader.Visible = False
        .RowHeader.Visible = False

        If blnPasswordProtectedFeeds = False Then
            If Not IsNothing(workingC) Then
                If Not workingC.Ration Is Nothing Then
                    ' Row plan: rows 0-1 are headers, rows 2 to count+1 are feeds, count+2 is
                    ' blank, count+3 is totals, count+4 is blank, and count+5 and count+6 are
                    ' footnotes. With 4 singletons that is 11 rows, totals at row 7, footnotes at
                    ' rows 9 and 10.
                    numRows = workingC.GIT.SingletonFeeds.Count + 7
                Else
                    numRows = 7
                End If
            Else
                numRows = 7
            End If
        Else
            numRows = 7
        End If


        .Rows.Count = numRows
        .Columns.Count = 15
        .FrozenColumnCount = 1
        ' Keeps the ingredient column and both header rows in view while scrolling.
        .FrozenRowCount = 2

        ' Wipes whatever a previous call wrote, since this routine rebuilds the sheet each time it
        ' runs.
        .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)

        If blnPasswordProtectedFeeds = False Then

            .Cells(0, 1).Text = RM.GetString("CP Intake")
            .Cells(1, 1).Text = RM.GetString("g/d")

            .Cells(0, 3).Text = RM.GetString("RDP")
            .Cells(1, 3).Text = RM.GetString("g/d")

            .Cells(0, 5).Text = RM.GetString("Duo. Prt. Flow")
            .Cells(1, 5).Text = RM.GetString("g/d")

            .Cells(0, 6).Text = RM.GetString("Duo. Prt. Dig.")
            .Cells(1, 6).Text = RM.GetString("g/d")

            .Cells(0, 8).Text = RM.GetString("RDP")
            .Cells(1, 8).Text = RM.GetString("%DM")

            .Cells(0, 9).Text = RM.GetString("RUP")
            .Cells(1, 9).Text = RM.GetString("%DM")

            .Cells(0, 11).Text = RM.GetString("CP Digest.")
            .Cells(1, 11).Text = RM.GetString("%CP")

            .Cells(0, 12).Text = RM.GetString("RUP Digest.")
            ' "RUP Digest." spans columns 12 and 13, which carry %CP and %RUP sub-headings in row
            ' 1.
            .Cells(0, 12).ColumnSpan = 2
            .Cells(1, 12).Text = RM.GetString("%CP")
            .Cells(1, 13).Text = RM.GetString("%RUP")

            .Cells(1, 0).Text = RM.GetString("Ingredient")


            .Cells(1, 0).Font = fntUnderline
            .Cells(1, 1).Font = fntUnderline
            .Cells(1, 3).Font = fntUnderline
            .Cells(1, 5).Font = fntUnderline
            .Cells(1, 6).Font = fntUnderline
            .Cells(1, 8).Font = fntUnderline
            .Cells(1, 9).Font = fntUnderline
            .Cells(1, 11).Font = fntUnderline
            .Cells(1, 12).Font = fntUnderline
            .Cells(1, 13).Font = fntUnderline

            If Not IsNothing(workingC) Then
                If Not workingC.Ration Is Nothing Then

                    ' Scaled by 1000 like the per-feed DMI, so totals percentages use the same
                    ' units. It comes from the ration total rather than from a sum of per-feed
                    ' DMI.
                    TotalDMI_Kg = workingC.Ration.TotalDMFed * 1000
                    ' Starts at -1 because it is incremented before use, so the first feed gets
                    ' iRow 0 and lands on sheet row 2.
                    iRow = -1

                    For Each kvp As KeyValuePair(Of String, clsFeed) In workingC.GIT.SingletonFeeds

                        feedID = kvp.Key
                        dicFeed = kvp.Value
                        iRow += 1

                        'get the feed info for presentation
                        feedName = dicFeed.Name


                        'For presentation purposes at this time, we are showing components of 
                        'Composite Feeds as we bring in old diets with need to have calibr var
                        'set.
                        If lstFeedsAlsoDisplayed.Contains(feedID) Then
                            ' The ^ test comes first, so a feed in both lists gets only the ^
                            ' marker.
                            feedName &= " ^"
                            blnFeed_Also_As_Cptd = True
                        ElseIf lstFeedsUsedInDiets.Contains(feedID) Then
                            feedName &= " *"
                            blnFeed_As_Cptd = True
                        End If

                        ' Measured after the marker is appended, so " ^" or " *" counts toward
                        ' column 0's width.
                        If feedName.Length > lngHighestFeedNameLength Then
                            lngHighestFeedNameLength = feedName.Length
                        End If

                        'Get the needed figures for display
                        'Note workingC.GIT figures are all per cow
                        DMI = workingC.GIT.Singleton_DMamts(feedID) * 1000
                        ' DMI and CPI are scaled by 1000 to match the g/d headings. The RDP and
                        ' RUP fractions below are used unscaled.
                        CPI = workingC.GIT.CP_Intake(feedID) * 1000
                        RDPI = workingC.GIT.Rumen.RDPA(feedID) + workingC.GIT.Rumen.RDPB1(feedID) + workingC.GIT.Rumen.RDPB2(feedID) + workingC.GIT.Rumen.RDPB3(feedID)
                        ' Duodenal flow includes the RUPC fraction, which the digested figure
                        ' below leaves out. So digested is never more than flow unless a
                        ' digestibility exceeds 100.
                        DuoPrt_Flow = workingC.GIT.Rumen.RUPA(feedID) + workingC.GIT.Rumen.RUPB1(feedID) + workingC.GIT.Rumen.RUPB2(feedID) + workingC.GIT.Rumen.RUPB3(feedID) + workingC.GIT.Rumen.RUPC(feedID)
                        ' Each RUP fraction is weighted by its percentage digestibility. For
                        ' example, RUPA 100 at Prot_A_ID 90 gives 90, and RUPB1 50 at Prot_B1_ID
                        ' 80 gives 40, for 130 in total.
                        DuoPrt_Digested = workingC.GIT.Rumen.RUPA(feedID) * (dicFeed.Prot_A_ID / 100) + workingC.GIT.Rumen.RUPB1(feedID) * (dicFeed.Prot_B1_ID / 100) + workingC.GIT.Rumen.RUPB2(feedID) * (dicFeed.Prot_B2_ID / 100) + workingC.GIT.Rumen.RUPB3(feedID) * (dicFeed.Prot_B3_ID / 100)
                        'Calculate the additional figures needed for display
                        If DMI > 0.0 Then
                            ' Zero DMI gives 0 rather than a division by zero. The same guard is
                            ' repeated for each ratio below.
                            RDPI_As_Pct_DMI = RDPI / DMI * 100
                        Else
                            RDPI_As_Pct_DMI = 0.0
                        End If

                        If DMI > 0.0 Then
                            RUPA_as_Pct_DMI = DuoPrt_Flow / DMI * 100
                        Else
                            RUPA_as_Pct_DMI = 0.0

                        End If

                        If CPI > 0.0 Then
                            ' Treats all RDP as digested and adds digested RUP. For example, RDP
                            ' 300 plus digested RUP 100 over CP 500 gives 80 for column 11.
                            RDPPct_CP_I = (RDPI + DuoPrt_Digested) / CPI * 100
                        Else
                            RDPPct_CP_I = 0.0

                        End If

                        If CPI > 0.0 Then
                            RUPA_as_Pct_CP_I = DuoPrt_Digested / CPI * 100
                        Else
                            RUPA_as_Pct_CP_I = 0.0

                        End If

                        If DuoPrt_Flow > 0 Then
                            ' Share of duodenal protein flow that is digested. For example, 130
                            ' digested from a flow of 200 gives 65.
                            Duoprt_digested_as_Pct_RUPA = DuoPrt_Digested / DuoPrt_Flow * 100
                        Else
                            Duoprt_digested_as_Pct_RUPA = 0.0

                        End If


                        'summate values for totals at bottom of page
                        CPI_Tot += CPI
                        ' Totals add the raw g/d values. The totals-row percentages are then
                        ' recomputed from these sums, not averaged over rows.
                        RDPI_Tot += RDPI
                        DuoPrt_Flow_Tot += DuoPrt_Flow
                        DuoPrt_Digested_Tot += DuoPrt_Digested


                        'Now that computations are done, Put values on Spreadsheet
                        .Cells(iRow + 2, 0).Text = feedName
                        ' The +2 offset skips the two header rows.
                        .Cells(iRow + 2, 1).Text = Format(CPI, "0.00")
                        .Cells(iRow + 2, 1).CellType = Decimal2Cell
                        .Cells(iRow + 2, 3).Text = Format(RDPI, "0.00")
                        .Cells(iRow + 2, 3).CellType = Decimal2Cell
                        .Cells(iRow + 2, 5).Text = Format(DuoPrt_Flow, "0.00")
                        .Cells(iRow + 2, 5).CellType = Decimal2Cell
                        .Cells(iRow + 2, 6).Text = Format(DuoPrt_Digested, "0.00")
                        .Cells(iRow + 2, 6).CellType = Decimal2Cell

                        .Cells(iRow + 2, 8).Text = Format(RDPI_As_Pct_DMI, "0.00")
                        .Cells(iRow + 2, 8).CellType = Decimal2Cell
                        .Cells(iRow + 2, 9).Text = Format(RUPA_as_Pct_DMI, "0.00")
                        .Cells(iRow + 2, 9).CellType = Decimal2Cell

                        .Cells(iRow + 2, 11).Text = Format(RDPPct_CP_I, "0.00")
                        .Cells(iRow + 2, 11).CellType = Decimal2Cell
                        .Cells(iRow + 2, 12).Text = Format(RUPA_as_Pct_CP_I, "0.00")
                        .Cells(iRow + 2, 12).CellType = Decimal2Cell
                        .Cells(iRow + 2, 13).Text = Format(Duoprt_digested_as_Pct_RUPA, "0.00")
                        .Cells(iRow + 2, 13).CellType = Decimal2Cell

                    Next

                    'write the totals row
                    Dim lastFeedRow As Integer = workingC.GIT.SingletonFeeds.Count + 3
                    Dim firstInstructionRow As Integer
                    Dim lastInstructionRow As Integer


                    ' When * footnotes exist, the * line goes on row count+5 and any ^ line on
                    ' count+6. When only ^ is used, it moves up to count+5. The -1 row is never
                    ' written because blnFeed_As_Cptd is False in that branch.
                    If blnFeed_As_Cptd Then
                        firstInstructionRow = workingC.GIT.SingletonFeeds.Count + 5
                        lastInstructionRow = workingC.GIT.SingletonFeeds.Count + 6
                    ElseIf blnFeed_Also_As_Cptd Then
                        firstInstructionRow = -1
                        lastInstructionRow = workingC.GIT.SingletonFeeds.Count + 5
                    End If


                    ' Uses the same formulas as the per-feed rows, but on the summed values and
                    ' the ration's total DM.
                    If TotalDMI_Kg > 0.0 Then
                        RDPI_As_Pct_DMI = RDPI_Tot / TotalDMI_Kg * 100
                    Else
                        RDPI_As_Pct_DMI = 0.0
                    End If

                    If TotalDMI_Kg > 0.0 Then
                        RUPA_as_Pct_DMI = DuoPrt_Flow_Tot / TotalDMI_Kg * 100
                    Else
                        RUPA_as_Pct_DMI = 0.0
                    End If

                    If CPI_Tot > 0.0 Then
                        RDPPct_CP_I = (RDPI_Tot + DuoPrt_Digested_Tot) / CPI_Tot * 100
                    Else
                        RDPPct_CP_I = 0.0
                    End If

                    If CPI_Tot > 0.0 Then
                        RUPA_as_Pct_CP_I = DuoPrt_Digested_Tot / CPI_Tot * 100
                    Else
                        RUPA_as_Pct_CP_I = 0.0
                    End If

                    If DuoPrt_Flow_Tot > 0 Then
                        Duoprt_digested_as_Pct_RUPA = DuoPrt_Digested_Tot / DuoPrt_Flow_Tot * 100
                    Else
                        Duoprt_digested_as_Pct_RUPA = 0.0
                    End If


                    ' Written as a literal, unlike the headers, which go through RM.GetString.
                    .Cells(lastFeedRow, 0).Text = "Totals"

                    .Cells(lastFeedRow, 1).Text = Format(CPI_Tot, "0.00")
                    .Cells(lastFeedRow, 1).CellType = Decimal2Cell
                    .Cells(lastFeedRow, 3).Text = Format(RDPI_Tot, "0.00")
                    .Cells(lastFeedRow, 3).CellType = Decimal2Cell
                    .Cells(lastFeedRow, 5).Text = Format(DuoPrt_Flow_Tot, "0.00")
                    .Cells(lastFeedRow, 5).CellType = Decimal2Cell
                    .Cells(lastFeedRow, 6).Text = Format(DuoPrt_Digested_Tot, "0.00")
                    .Cells(lastFeedRow, 6).CellType = Decimal2Cell

                    .Cells(lastFeedRow, 8).Text = Format(RDPI_As_Pct_DMI, "0.00")
                    .Cells(lastFeedRow, 8).CellType = Decimal2Cell
                    .Cells(lastFeedRow, 9).Text = Format(RUPA_as_Pct_DMI, "0.00")
                    .Cells(lastFeedRow, 9).CellType = Decimal2Cell

                    .Cells(lastFeedRow, 11).Text = Format(RDPPct_CP_I, "0.00")
                    .Cells(lastFeedRow, 11).CellType = Decimal2Cell
                    .Cells(lastFeedRow, 12).Text = Format(RUPA_as_Pct_CP_I, "0.00")
                    .Cells(lastFeedRow, 12).CellType = Decimal2Cell
                    .Cells(lastFeedRow, 13).Text = Format(Duoprt_digested_as_Pct_RUPA, "0.00")
                    .Cells(lastFeedRow, 13).CellType = Decimal2Cell

                    If blnFeed_As_Cptd Then
                        .Cells(firstInstructionRow, 0).Text = "* " & RM.GetString("This feed is a constituent feed.")
                        ' Spans columns 0-13 so the long footnote text is not clipped by the
                        ' narrow cells next to it.
                        .Cells(firstInstructionRow, 0).ColumnSpan = 14
                    End If
                    If blnFeed_Also_As_Cptd Then
                        .Cells(lastInstructionRow, 0).Text = "^ " & RM.GetString("This feed exists independently within the ration and is also a constituent feed.")
                        .Cells(lastInstructionRow, 0).ColumnSpan = 14
                    End If

                End If

            End If

        Else
            ' Shown on row 1 in place of all headers and figures, with the same 14-column span as
            ' the footnotes.
            .Cells(1, 0).Text = RM.GetString("No_Tab_w_PwdProtected_Feeds")
            .Cells(1, 0).ColumnSpan = 14

        End If

        ''format the figures in the cells_Set Column widths & alignments
        For n As Integer = 0 To 13
            'Cells: Left Justify
            If n = 0 Then
                ' Column 0 holds ingredient names and is left-aligned. All figure columns are
                ' centred.
                .Columns(n).HorizontalAlignment = CellHorizontalAlignment.Left
            Else

                .Columns(n).HorizontalAlignment = CellHorizontalAlignment.Center

            End If

        Next

        ''format the column width
        For n As Integer = 0 To 13
            Select Case n
                Case 0
                    ' Sized from the longest name, not the cell content. For example, 20
                    ' characters at a font size of 9 gives 1.1 × 20 × 9 = 198.
                    .Columns(n).Width = 1.1 * lngHighestFeedNameLength * fpOutputs.Font.Size

                    'designated narrow columns
                Case 2, 4, 7, 10
                    ' Spacer columns that never receive text, used to group the g/d, %DM and %CP
                    ' blocks.
                    .Columns(n).Width = 10.0
                Case Else
                    ' GetPreferredWidth measures the cells written above, so this loop must run
                    ' after the figures and headers are filled in.
                    .Columns(n).Width = 1.1 * .Columns(n).GetPreferredWidth()

            End Select
        Next


        ' Tags every row except the last with an empty string. Only the final row, a footnote slot
        ' or a blank one, is tagged "Last Row".
        .Rows(0, numRows - 2).Tag = ""
        .Rows(numRows - 1).Tag = "Last Row"

    End With


    ''extend column widths to width of sheet
    ExtendColumn(fpOutputs, 999, 11, False)

End Sub

End Class
