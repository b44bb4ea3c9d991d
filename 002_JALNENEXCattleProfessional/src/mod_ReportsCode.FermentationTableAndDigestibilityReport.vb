' Builds two parts of the cattle report. CHO_Ferm_Table returns a table with one row per singleton
' feed in C.GIT. Each row gives the carbohydrate degraded in the rumen, in total and split into
' the NDF (B3), starch (B1), soluble fiber (B2) and sugar (A4) fractions, each as a percentage and
' an amount. Ration totals, a fermentability row and optional footnotes follow the feed rows.
' PRT_Dig_Report appends a title, a summary and either the table from PRT_Dig_Table or a notice to
' a print document. Both rebuild a clsRation from C's recipe and total DM fed to inspect the
' feeds, and CHO_Ferm_Table then reads all amounts from C.GIT dictionaries keyed by feed ID.
Imports C1.C1Preview
Imports C1.Win.C1Report
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_ReportsCode
    '##############################################################################
    Public Function CHO_Ferm_Table(ByRef Doc As C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle) As RenderTable
        Dim SB As String    'simple breakdown contents
        Dim SN As String    'simple breakdown feed name
        Dim DMamt As Single
        Dim DMsum As Single
        Dim RDCpctDM As Single
        Dim RAAamt As Single
        ' Per-feed pairs: the share of each fraction's intake that is degraded in the rumen, and
        ' the degraded amount after dividing by 1000.
        Dim NFpct_B3, NF_RDCamt, B1pct_B1, B1_RDCamt, B2pct_B2, B2_RDCamt, A4pct_A4, A4_RDCamt As Single
        'the following variables are used to accumulate summary data
        'by fermentability factor
        Dim RDC_pctsum As Single = 0, RDCsum As Single = 0
        Dim NF_pctsum As Single = 0, NF_RDCsum As Single = 0
        Dim B1_pctsum As Single = 0, B1_RDCsum As Single = 0
        Dim B2_pctsum As Single = 0, B2_RDCsum As Single = 0
        Dim A4_pctsum As Single = 0, A4_RDCsum As Single = 0
        ' Values for the fermentability row, each degraded total expressed as a percentage of the
        ' ration's total DM.
        Dim RDCpct100, NFpct100, B1pct100, B2pct100, A4pct100 As Single
        '----------------------------------------------------------------------

        Dim HiLite As New Drawing.Font(My.Settings.ProgramFont, Drawing.FontStyle.Underline)
        'Protected feed highlighting variables
        Dim Prot_Feeds As New List(Of String)
        ' Prot_Feeds collects the distinct IDs of feeds found inside composites, and
        ' Non_Prot_Feeds collects those IDs that also appear as standalone feeds in the ration.
        ' Later lookups only use Contains, so a repeated entry here changes nothing.
        Dim Non_Prot_Feeds As New List(Of String)
        Dim SK As String    'simple breakdown key
        Dim constit_feed_found As Boolean = False
        Dim pwd_protected_present As Boolean = False

        Dim R As New JALNENEX.Cattle_Class_Library.clsRation(C.Ration.Recipe, C.TotalDMFed)
        ' StartPct is never assigned, so every decomposition call receives its default of zero.
        Dim StartPct As Single
        If (R IsNot Nothing) Then
            'First, find the unique feeds within the composite feeds
            For i As Integer = 0 To R.NumFeeds - 1
                ' First pass: each composite is broken into its singleton feeds, and each
                ' resulting ID is added only once.
                If (TypeOf R.Feeds(i) Is clsComposite) Then
                    Dim FeedsWithinThisComposite As New ArrayList
                    Dim FeedPctsWithinThisComposite As New List(Of Single)
                    CType(R.Feeds(i), clsComposite).DecomposeToSingletons(StartPct, FeedsWithinThisComposite, FeedPctsWithinThisComposite)
                    If (FeedsWithinThisComposite.Count > 0) Then
                        For j As Integer = 0 To FeedsWithinThisComposite.Count - 1
                            SK = DirectCast(FeedsWithinThisComposite(j), clsFeed).ID
                            If (Not Prot_Feeds.Contains(SK)) Then Prot_Feeds.Add(SK)
                        Next j
                    End If
                End If
            Next i

            'Second, find the non-composite feeds that match these unique feeds
            If (Prot_Feeds.Count > 0) Then
                ' Second pass runs only when a composite contributed IDs, since otherwise no
                ' standalone feed could match.
                For i As Integer = 0 To R.NumFeeds - 1
                    If (TypeOf R.Feeds(i) Is clsFeed) Then
                        SK = DirectCast(R.Feeds(i), clsFeed).ID
                        If (Prot_Feeds.Contains(SK)) Then Non_Prot_Feeds.Add(SK)
                    End If
                Next i
            End If
        End If
        '----------------------------------------------------------------------

        Dim MyRT As New C1.C1Preview.RenderTable
        With MyRT
            ' The base font is 8-point in the program font family; header labels use HiLite, an
            ' underlined copy of the program font at its own size.
            .Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 8, Drawing.FontStyle.Regular)

            ' Row 0 labels each nutrient over a pair of columns, percentage then amount; column 0
            ' stays empty in this row.
            .Cells(0, 1).Text = RM.GetString("Total") : .Cells(0, 1).SpanCols = 2
            .Cells(0, 3).Text = RM.GetString("aNDFom") : .Cells(0, 3).SpanCols = 2
            .Cells(0, 5).Text = RM.GetString("Starch") : .Cells(0, 5).SpanCols = 2
            .Cells(0, 7).Text = RM.GetString("Sol. Fiber") : .Cells(0, 7).SpanCols = 2
            .Cells(0, 9).Text = RM.GetString("Sugar") : .Cells(0, 9).SpanCols = 2

            .Cells(1, 0).Text = RM.GetString("Ingredient") : .Cells(1, 0).Style.Font = HiLite
            .Cells(1, 1).Text = RM.GetString("%DM") : .Cells(1, 1).Style.Font = HiLite
            ' Only the amount column labels depend on the Metric setting; the percentage labels
            ' are the same in both cases.
            If (My.Settings.Metric) Then
                .Cells(1, 2).Text = RM.GetString("kg DM")
                .Cells(1, 4).Text = RM.GetString("kg")
                .Cells(1, 6).Text = RM.GetString("kg")
                .Cells(1, 8).Text = RM.GetString("kg")
                .Cells(1, 10).Text = RM.GetString("kg")
            Else
                .Cells(1, 2).Text = RM.GetString("lbs DM")
                .Cells(1, 4).Text = RM.GetString("lbs")
                .Cells(1, 6).Text = RM.GetString("lbs")
                .Cells(1, 8).Text = RM.GetString("lbs")
                .Cells(1, 10).Text = RM.GetString("lbs")
            End If

            .Cells(1, 2).Style.Font = HiLite
            .Cells(1, 4).Style.Font = HiLite
            .Cells(1, 6).Style.Font = HiLite
            .Cells(1, 8).Style.Font = HiLite
            .Cells(1, 10).Style.Font = HiLite

            .Cells(1, 3).Text = RM.GetString("%NDF") : .Cells(1, 3).Style.Font = HiLite
            .Cells(1, 5).Text = RM.GetString("%B1") : .Cells(1, 5).Style.Font = HiLite
            .Cells(1, 7).Text = RM.GetString("%B2") : .Cells(1, 7).Style.Font = HiLite
            .Cells(1, 9).Text = RM.GetString("%A4") : .Cells(1, 9).Style.Font = HiLite

            ' Rows 0 and 1 hold the headers. L is raised before each write, so the first feed
            ' lands in row 2 and L ends on the last feed row.
            Dim L As Integer = 1
            If (R IsNot Nothing) Then
                DMsum = R.TotalDMFed
                With C.GIT
                    Dim ICount As Integer = -1
                    For Each KV As KeyValuePair(Of String, clsFeed) In .SingletonFeeds
                        SB = KV.Key
                        Dim ThisFeed As clsFeed = KV.Value
                        ICount = ICount + 1
                        SN = ThisFeed.Name
                        ' Non_Prot_Feeds is tested first because each of its IDs is also in
                        ' Prot_Feeds. A feed used both alone and inside a composite gets " ^",
                        ' while one used only inside a composite gets " *". Each marker sets the
                        ' flag that adds its footnote below the table.
                        If (Non_Prot_Feeds.Contains(SB)) Then
                            SN = SN & " ^"
                            pwd_protected_present = True
                        ElseIf (Prot_Feeds.Contains(SB)) Then
                            SN = SN & " *"
                            constit_feed_found = True
                        End If
                        DMamt = .Singleton_DMamts(SB)
                        ' The four degraded fractions are summed and divided by 1000 to give this
                        ' feed's total degraded amount. Example: A4 200, B1 3000, B2 500 and B3
                        ' 1300 sum to 5000, giving 5; with DMamt 10 the row shows 50.00 %DM. Zero
                        ' DM gives 0 instead of dividing.
                        RAAamt = (.Rumen.RDCA4(SB) + .Rumen.RDCB1(SB) + .Rumen.RDCB2(SB) + .Rumen.RDCB3(SB)) / 1000
                        If (DMamt > 0) Then
                            RDCpctDM = RAAamt / DMamt * 100
                        Else
                            RDCpctDM = 0
                        End If
                        If (.NDF_Intake(SB) > 0) Then
                            ' For NDF, the degraded amount is divided by 1000 before it is
                            ' compared with NDF intake. The B1, B2 and A4 percentages below
                            ' compare undivided degraded amounts with their intakes, and the
                            ' ration totals further down keep the same pattern. Any zero intake
                            ' yields 0.
                            NFpct_B3 = .Rumen.RDCB3(SB) / 1000 / .NDF_Intake(SB) * 100
                        Else
                            NFpct_B3 = 0
                        End If
                        NF_RDCamt = .Rumen.RDCB3(SB) / 1000
                        'B1
                        If (.CHO_B1_Intake(SB) > 0) Then
                            B1pct_B1 = .Rumen.RDCB1(SB) / .CHO_B1_Intake(SB) * 100
                        Else
                            B1pct_B1 = 0
                        End If
                        B1_RDCamt = .Rumen.RDCB1(SB) / 1000
                        'B2
                        If (.CHO_B2_Intake(SB) > 0) Then
                            B2pct_B2 = .Rumen.RDCB2(SB) / .CHO_B2_Intake(SB) * 100
                        Else
                            B2pct_B2 = 0
                        End If
                        B2_RDCamt = .Rumen.RDCB2(SB) / 1000
                        'A4
                        If (.CHO_A4_Intake(SB) > 0) Then
                            A4pct_A4 = .Rumen.RDCA4(SB) / .CHO_A4_Intake(SB) * 100
                        Else
                            A4pct_A4 = 0
                        End If
                        A4_RDCamt = .Rumen.RDCA4(SB) / 1000
                        '##########################################################
                        RDCsum = RDCsum + RAAamt
                        NF_RDCsum = NF_RDCsum + NF_RDCamt
                        B1_RDCsum = B1_RDCsum + B1_RDCamt
                        B2_RDCsum = B2_RDCsum + B2_RDCamt
                        A4_RDCsum = A4_RDCsum + A4_RDCamt

                        ' Amount columns pass through DisplayWeight before formatting, while
                        ' percentages print as computed; all values use two decimals.
                        L = L + 1
                        MyRT.Cells(L, 0).Text = SN
                        MyRT.Cells(L, 1).Text = Format(RDCpctDM, "0.00")
                        MyRT.Cells(L, 2).Text = Format(DisplayWeight(RAAamt), "0.00")
                        MyRT.Cells(L, 3).Text = Format(NFpct_B3, "0.00")
                        MyRT.Cells(L, 4).Text = Format(DisplayWeight(NF_RDCamt), "0.00")
                        MyRT.Cells(L, 5).Text = Format(B1pct_B1, "0.00")
                        MyRT.Cells(L, 6).Text = Format(DisplayWeight(B1_RDCamt), "0.00")
                        MyRT.Cells(L, 7).Text = Format(B2pct_B2, "0.00")
                        MyRT.Cells(L, 8).Text = Format(DisplayWeight(B2_RDCamt), "0.00")
                        MyRT.Cells(L, 9).Text = Format(A4pct_A4, "0.00")
                        MyRT.Cells(L, 10).Text = Format(DisplayWeight(A4_RDCamt), "0.00")
                    Next KV
                End With
            End If

            ' One blank row separates the feed rows from the totals. Example: three feeds leave L
            ' at 4, so totals go in row 6 and fermentability in row 7. Footnotes then go in rows
            ' 10 and 11, or row 10 alone when only the " ^" note applies. With neither marker,
            ' both footnote rows stay 0 but are never written.
            Dim RatTotsRow As Integer = L + 2
            Dim RatPctsRow As Integer = L + 3
            Dim LastRow As Integer = L + 4
            Dim HiliteRow1, HiliteRow2 As Integer
            If (constit_feed_found) Then
                HiliteRow1 = L + 6
                HiliteRow2 = L + 7
            ElseIf (pwd_protected_present) Then
                HiliteRow1 = -1
                HiliteRow2 = L + 6
            End If
            With C
                ' Ration percentages divide each degraded total by the matching ration-wide
                ' intake; the B1, B2 and A4 intakes are divided by 1000 first, as in the per-feed
                ' rows. Example: a B1_RDCsum of 6 against a B1 intake of 8000 gives 6 / 8 * 100 =
                ' 75.00. Zero intake gives 0.
                If (.TotalDMFed > 0) Then RDC_pctsum = RDCsum / .Ration.TotalDMFed * 100 Else RDC_pctsum = 0
                If (.GIT.Total_NDF_Intake > 0) Then NF_pctsum = NF_RDCsum / .GIT.Total_NDF_Intake * 100 Else NF_pctsum = 0
                If (.GIT.Total_CHO_B1_Intake > 0) Then B1_pctsum = B1_RDCsum / (.GIT.Total_CHO_B1_Intake / 1000) * 100 Else B1_pctsum = 0
                If (.GIT.Total_CHO_B2_Intake > 0) Then B2_pctsum = B2_RDCsum / (.GIT.Total_CHO_B2_Intake / 1000) * 100 Else B2_pctsum = 0
                If (.GIT.Total_CHO_A4_Intake > 0) Then A4_pctsum = A4_RDCsum / (.GIT.Total_CHO_A4_Intake / 1000) * 100 Else A4_pctsum = 0
            End With
            ' The fermentability row expresses each degraded total against DMsum, the rebuilt
            ' ration's total DM, and the total column reuses RDC_pctsum. Example: an NF_RDCsum of
            ' 4 with a DMsum of 20 gives 20.00.
            If (DMsum > 0) Then
                RDCpct100 = RDC_pctsum
                NFpct100 = NF_RDCsum / DMsum * 100
                B1pct100 = B1_RDCsum / DMsum * 100
                B2pct100 = B2_RDCsum / DMsum * 100
                A4pct100 = A4_RDCsum / DMsum * 100
            Else
                RDCpct100 = 0
                NFpct100 = 0
                B1pct100 = 0
                B2pct100 = 0
                A4pct100 = 0
            End If

            .Cells(RatTotsRow, 0).Text = RM.GetString("Ration")
            .Cells(RatTotsRow, 1).Text = Format(RDC_pctsum, "0.00")
            .Cells(RatTotsRow, 2).Text = Format(DisplayWeight(RDCsum), "0.00")
            .Cells(RatTotsRow, 3).Text = Format(NF_pctsum, "0.00")
            .Cells(RatTotsRow, 4).Text = Format(DisplayWeight(NF_RDCsum), "0.00")
            .Cells(RatTotsRow, 5).Text = Format(B1_pctsum, "0.00")
            .Cells(RatTotsRow, 6).Text = Format(DisplayWeight(B1_RDCsum), "0.00")
            .Cells(RatTotsRow, 7).Text = Format(B2_pctsum, "0.00")
            .Cells(RatTotsRow, 8).Text = Format(DisplayWeight(B2_RDCsum), "0.00")
            .Cells(RatTotsRow, 9).Text = Format(A4_pctsum, "0.00")
            .Cells(RatTotsRow, 10).Text = Format(DisplayWeight(A4_RDCsum), "0.00")

            .Cells(RatPctsRow, 0).Text = RM.GetString("Fermentability") & " (" & RM.GetString("%DMI") & ")"
            ' These values go in the amount columns only; the percentage columns of this row stay
            ' empty.
            .Cells(RatPctsRow, 2).Text = Format(RDCpct100, "0.00")
            .Cells(RatPctsRow, 4).Text = Format(NFpct100, "0.00")
            .Cells(RatPctsRow, 6).Text = Format(B1pct100, "0.00")
            .Cells(RatPctsRow, 8).Text = Format(B2pct100, "0.00")
            .Cells(RatPctsRow, 10).Text = Format(A4pct100, "0.00")

            If (constit_feed_found) Then
                .Cells(HiliteRow1, 0).Text = "  * " & RM.GetString("This feed is a constituent feed.")
                ' Spanning 11 columns lets the footnote run across the whole table, columns 0
                ' through 10.
                .Cells(HiliteRow1, 0).SpanCols = 11
                .Cells(HiliteRow1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            End If

            '----------------------------------------------------------------------
            'If the ration includes a feed for which the user has not paid the
            'additional fee (and thus is not compatible with the Professional
            'version or higher), we show that the report was not generated
            'for that reason.
            '----------------------------------------------------------------------
            If (pwd_protected_present) Then
                .Cells(HiliteRow2, 0).Text = "  " & RM.GetString("No_Report_w_PwdProtected_Feeds")
                .Cells(HiliteRow2, 0).SpanCols = 11
                .Cells(HiliteRow2, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            End If


            ' The first column is 6.5 inches and the other ten are 1.25 inches each, adding up to
            ' the 19-inch table width set below.
            For Col As Integer = 0 To 10
                .Cols(Col).Style.TextAlignHorz = AlignHorzEnum.Center
            Next Col
            .Cols(0).Width = New Unit(6.5, UnitTypeEnum.Inch)
            .Cols(1).Width = New Unit(1.25, UnitTypeEnum.Inch)
            .Cols(2).Width = New Unit(1.25, UnitTypeEnum.Inch)
            .Cols(3).Width = New Unit(1.25, UnitTypeEnum.Inch)
            .Cols(4).Width = New Unit(1.25, UnitTypeEnum.Inch)
            .Cols(5).Width = New Unit(1.25, UnitTypeEnum.Inch)
            .Cols(6).Width = New Unit(1.25, UnitTypeEnum.Inch)
            .Cols(7).Width = New Unit(1.25, UnitTypeEnum.Inch)
            .Cols(8).Width = New Unit(1.25, UnitTypeEnum.Inch)
            .Cols(9).Width = New Unit(1.25, UnitTypeEnum.Inch)
            .Cols(10).Width = New Unit(1.25, UnitTypeEnum.Inch)

            Dim RowTotalHeight As Single = 0
            ' Every row gets 0.5 inch, so the table height in inches is half the row count; rows
            ' exist up to the highest index written. Example: three feeds and no footnotes give
            ' rows 0 to 7, a height of 4 inches.
            For RowIndex As Integer = 0 To .Rows.Count - 1
                .Rows(RowIndex).Height = New Unit(0.5, UnitTypeEnum.Inch)
                RowTotalHeight += 0.5
            Next RowIndex

            .Width = New Unit(19, UnitTypeEnum.Inch)
            .Height = New Unit(RowTotalHeight, UnitTypeEnum.Inch)

            .Style.GridLines.All = New LineDef(Drawing.Color.Black)
        End With

        Return MyRT
    End Function
    '##############################################################################
    Public Sub PRT_Dig_Report(ByRef Doc As C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)
        With Doc
            Dim MyRT As New RenderTable
            Dim SumTable As New RenderTable

            ' Title and summary are built before the password scan and are added whatever its
            ' outcome.
            MyRT = ReportTitle(Doc, RM.GetString("Protein Digestibility"), curX, curY, -1)
            SumTable = Summary(Doc, C, curX, curY, -1)

            'When processing protein digestibility...
            Dim pwd_protected_present As Boolean = False
            Dim R As New JALNENEX.Cattle_Class_Library.clsRation(C.Ration.Recipe, C.TotalDMFed)
            If (R IsNot Nothing) Then
                'Does the ration include a feed for which the user has not paid the 
                'additional fee (and thus is not compatible with the Professional 
                'version or higher), if so, we will not generate the report.
                For i As Integer = 0 To R.NumFeeds - 1
                    ' The scan stops at the first locked feed. A singleton feed passes when it has
                    ' no password or when Feed_Password_Present returns True for it. A composite
                    ' is judged only by its own password, not by its constituents, and any other
                    ' feed type is skipped.
                    If (TypeOf R.Feeds(i) Is clsFeed) Then
                        If (DirectCast(R.Feeds(i), clsFeed).Password = "" OrElse _
                            Feed_Password_Present(DirectCast(R.Feeds(i), clsFeed).Password) = True) Then
                            'do nothing
                        Else
                            pwd_protected_present = True
                            Exit For
                        End If
                    ElseIf (TypeOf R.Feeds(i) Is clsComposite) Then
                        If (DirectCast(R.Feeds(i), clsComposite).Password <> "") Then
                            If (Feed_Password_Present(DirectCast(R.Feeds(i), clsComposite).Password) = False) Then
                                pwd_protected_present = True
                                Exit For
                            End If
                        End If
                    End If
                Next i
            End If

            ' Order in the body: title, a 0.5-inch spacer, the summary, then the table or the
            ' notice, then a closing 0.5-inch spacer.
            .Body.Children.Add(MyRT)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Inch)))
            .Body.Children.Add(SumTable)

            If (Not pwd_protected_present) Then
                Dim DT As New RenderTable
                ' curX is set to 1.295 in both branches and, being ByRef, stays changed for the
                ' caller; curY is used as passed in.
                curX = 1.295
                DT = PRT_Dig_Table(Doc, C)
                DT.X = New Unit(curX, UnitTypeEnum.Inch)
                DT.Y = New Unit(curY, UnitTypeEnum.Inch)
                .Body.Children.Add(DT)
            Else
                curX = 1.295
                ' The notice replaces the whole digestibility table, so a single locked feed
                ' suppresses it for every feed.
                Dim MT As New RenderText(RM.GetString("No_Report_w_PwdProtected_Feeds"))
                MT.X = New Unit(curX, UnitTypeEnum.Inch)
                MT.Y = New Unit(curY, UnitTypeEnum.Inch)
                .Body.Children.Add(MT)
            End If

            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Inch)))
        End With
    End Sub
    '#########################################################################################
    '#########################################################################################
    '#########################################################################################

End Module
