' Builds the carbohydrate pools and carbohydrate fermentation pages of a cattle ration report as
' C1Preview render objects appended to a print document. Each report sub first rebuilds the
' animal's ration from its recipe and total dry matter fed. It scans that ration for a feed or
' composite whose password the current session has not entered, and if one is found a localized
' notice replaces the data table. The title table and animal summary are added either way.
' CHO_Pools_Table builds the pools grid in one of three unit modes: percent of dry matter, percent
' of total carbohydrate, or grams fed. It lists one row per feed, an "n/a" row per composite, and
' a ration totals row taken from the animal's GIT intake totals rather than from adding up the
' feed rows.
Imports C1.C1Preview

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Writes the carbohydrate pools page for animal C into Doc. TableType selects the units (0 %
    ''' dry matter, 1 % carbohydrate, 2 grams) and is clamped first, so -1 becomes 0 and 5 becomes
    ''' 2. curX is ByRef, so the caller sees it set to 1.295 after either branch.
    ''' </summary>
    Public Sub CHO_Pools_Report(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As Cattle_Class_Library.clsCattle, ByVal TableType As Integer, ByRef curX As Single, ByRef curY As Single)

        '-- Create and populate Carbohydrate Pools Table
        With Doc
            '-- Carbohydrate Pools Tables
            Dim Title As String
            '-- Set table row and column numbers
            If TableType < 0 Then TableType = 0
            If TableType > 2 Then TableType = 2
            ' After the clamp above exactly one Case runs, so Title is always assigned before
            ' ReportTitle receives it.
            Select Case TableType
                Case 0
                    '-- Dry Matter table
                    Title = RM.GetString("Carbohydrate Pools") & " - " & RM.GetString("% Dry Matter")
                Case 1
                    '-- CHO table
                    Title = RM.GetString("Carbohydrate Pools") & " - " & RM.GetString("% CHO")
                Case 2
                    '-- Amount (g) table
                    Title = RM.GetString("Carbohydrate Pools") & " - " & RM.GetString("Amount") & " " & RM.GetString("(g)")
            End Select

            Dim SummaryRdrTbl As C1.C1Preview.RenderTable = ReportTitle(Doc, Title, curX, curY, -1) '-- Get C1.C1Preview.RenderTable for report summary header
            Dim Summary_Table As C1.C1Preview.RenderTable = Summary(Doc, C, curX, curY, -1) '-- Get report summary table and place into C1.C1Preview.RenderTable
            ' Set True only by the password scan below; once True the data table is not built, but
            ' the title and summary are still added.
            Dim report_protected As Boolean = False

            '-- Block report for feed password protected feeds
            Dim R As New Cattle_Class_Library.clsRation(C.Ration.Recipe, C.TotalDMFed)
            ' The same clsRation construction is used in CHO_Pools_Table, so this scan covers the
            ' entries that table lists. Each clsFeed or clsComposite with a non-empty Password is
            ' checked with Feed_Password_Present; entries of any other type are not checked.
            If Not R Is Nothing Then
                For i = 0 To R.NumFeeds - 1
                    If TypeOf (R.Feeds(i)) Is Cattle_Class_Library.clsFeed Then
                        If CType(R.Feeds(i), Cattle_Class_Library.clsFeed).Password = "" Then
                            '-- no password required
                        Else
                            '-- password required - see if it has been entered
                            If Feed_Password_Present(CType(R.Feeds(i), Cattle_Class_Library.clsFeed).Password) Then
                                '-- Current session has entered password - leave report_protected value as is
                            Else
                                '-- Current session has NOT entered password
                                report_protected = True
                                ' One missing password blocks the whole report, so the loop stops
                                ' at the first one found.
                                Exit For
                            End If
                        End If
                    ElseIf TypeOf (R.Feeds(i)) Is Cattle_Class_Library.clsComposite Then
                        ' Composites carry their own Password and are checked by the same rule as
                        ' a single feed.
                        If CType(R.Feeds(i), Cattle_Class_Library.clsComposite).Password = "" Then
                            '-- no password required
                        Else
                            '-- password required - see if it has been entered
                            If Feed_Password_Present(CType(R.Feeds(i), Cattle_Class_Library.clsComposite).Password) Then
                                '-- Current session has entered password
                            Else
                                '-- Current session has NOT entered password
                                report_protected = True
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If

            '-- Add empty vertical space lines and summary table to RenderTable, then add it to PrintDocument
            .Body.Children.Add(SummaryRdrTbl)
            ' Title, a half-line gap, then the summary are added in this order in both branches,
            ' so the page header is the same whether or not the data is blocked.
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Line)))
            .Body.Children.Add(Summary_Table)

            If Not report_protected Then
                '-- Create table and place into table Vector
                Dim CHOPoolTbl As New C1.C1Preview.RenderTable
                ' The data table and the blocked notice are both placed at X 1.295 lines and at
                ' the current curY.
                curX = 1.295
                ' The RenderTable created on the line above is replaced by the one CHO_Pools_Table
                ' returns, whose X and Y are then set here rather than inside the function.
                CHOPoolTbl = CHO_Pools_Table(Doc, C, TableType)
                CHOPoolTbl.X = New Unit(curX, UnitTypeEnum.Line)
                CHOPoolTbl.Y = New Unit(curY, UnitTypeEnum.Line)

                '-- Place table and add empty vertical space line
                .Body.Children.Add(CHOPoolTbl)
                .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Line)))
            Else
                '-- Print report blocked for protected feeds
                curX = 1.295
                ' Localized notice shown in place of the table when a ration entry has a password
                ' the session has not entered.
                Dim Blocker As New C1.C1Preview.RenderText(RM.GetString("No_Report_w_PwdProtected_Feeds"))
                With Blocker
                    .X = New Unit(curX, UnitTypeEnum.Line)
                    .Y = New Unit(curY, UnitTypeEnum.Line)
                End With
                .Body.Children.Add(Blocker)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns a 12-column grid. Column 0 holds the ingredient name, 1 the sum of eight pools, 2-7
    ''' the NFC pools, 8-9 available and unavailable NDF carbohydrate, 10 NFC and 11 NDF. Rows 0-2
    ''' hold headers and feed rows start at row 3. The ration row follows one blank row, with an
    ''' optional note two rows below it. TableType must already be 0, 1 or 2, as CHO_Pools_Report
    ''' ensures, because no Case handles other values.
    ''' </summary>
    Public Function CHO_Pools_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As Cattle_Class_Library.clsCattle, ByVal TableType As Integer) As C1.C1Preview.RenderTable

        Dim i As Integer

        '-- Create and populate Carbohydrate Pools Table
        Dim F As New Font(My.Settings.ProgramFont, FontStyle.Underline)
        Dim curr_col_hdr As String
        ' True for a composite entry, which gets "n/a" in every value column instead of numbers.
        Dim MixFdMarker As Boolean
        ' Per-entry values, rewritten for each clsFeed in the unit chosen by TableType.
        Dim curr_total As Single
        Dim curr_vfa As Single
        Dim curr_lact As Single
        Dim curr_ooa As Single
        Dim curr_sug As Single
        Dim curr_starch As Single
        Dim curr_solfiber As Single
        Dim curr_NDF_CHO As Single
        Dim curr_NDF_CHOC As Single
        Dim curr_NFC As Single
        Dim curr_NDF_F As Single
        '-- totals
        Dim tot_total As Single = 0
        Dim tot_vfa As Single = 0
        Dim tot_lact As Single = 0
        Dim tot_ooa As Single = 0
        Dim tot_sug As Single = 0
        Dim tot_starch As Single = 0
        Dim tot_solfiber As Single = 0
        Dim tot_NDF_CHO As Single = 0
        Dim tot_NDF_CHOC As Single = 0
        Dim tot_NFC As Single = 0
        Dim tot_NDF_F As Single = 0
        ' Total carbohydrate intake. It fills the Total column in the dry matter and gram tables
        ' and is the divisor in the % CHO table.
        Dim t2 As Single

        '-- Determine if checks are needed for feeds in a mixed ration
        Dim full_R As New Cattle_Class_Library.clsRation(C.Ration.Recipe, C.TotalDMFed) '-- will have full recipe details merged into ingredients
        ' True when the rebuilt ration has a different entry count from the stored recipe, or once
        ' any composite row is printed; it turns on the note under the ration row.
        Dim entry_count_mismatch As Boolean
        If C.Ration.Recipe.Feeds.Count = full_R.Feeds.Count Then
            '-- ration recipe count and display recipe count are equal, so mix children were not merged
            entry_count_mismatch = False
        Else
            '-- ration recipe count and display recipe count are not equal, so mix children were merged
            entry_count_mismatch = True '-- requires extra logic to print
        End If

        '-- Create Carbohydrate Pools Table category headers
        Dim t As Single = C.TotalDMFed
        ' Last used row index; starting at 2 puts the first feed in row 3, right below the column
        ' labels.
        Dim Row As Integer

        Dim CHOPoolsTbl As New C1.C1Preview.RenderTable
        With CHOPoolsTbl
            ' 8-point regular font in the program's font family for the body; the header cells
            ' below use the underlined program font F instead.
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular) '-- Smaller font used to get more array on a line

            .Cells(2, 0).Text = RM.GetString("Ingredient")
            .Cells(2, 0).Style.Font = F
            .Cells(2, 1).Text = RM.GetString("Total")
            .Cells(2, 1).Style.Font = F
            '-- Set table category headers and units of measure
            Select Case TableType
                Case 0
                    '-- Dry Matter table
                    .Cells(0, 2).Text = RM.GetString("Carbohydrate Pools") & " - " & RM.GetString("% Dry Matter")
                Case 1
                    '-- CHO table
                    .Cells(0, 2).Text = RM.GetString("Carbohydrate Pools") & " - " & RM.GetString("% CHO")
                Case 2
                    '-- Amount (g) table
                    .Cells(0, 2).Text = RM.GetString("Carbohydrate Pools") & " - " & RM.GetString("Amount") & " " & RM.GetString("(g)")
            End Select
            ' The row 0 title spans the eight pool columns 2-9. Row 1 groups them as NFC over
            ' columns 2-7 and NDF carbohydrate over 8-9, and columns 10-11 are spanned as a Total
            ' group.
            .Cells(0, 2).SpanCols = 8
            .Cells(1, 2).Text = RM.GetString("NFC")
            .Cells(1, 2).SpanCols = 6
            .Cells(1, 8).Text = RM.GetString("NDF CHO") & " (" & RM.GetString("Fiber") & ")"
            .Cells(1, 8).SpanCols = 2
            .Cells(0, 10).SpanCols = 2
            .Cells(1, 10).Text = RM.GetString("Total")
            .Cells(1, 10).SpanCols = 2

            .Cells(2, 1).Text = RM.GetString("Total")
            .Cells(2, 1).Style.Font = F
            .Cells(2, 2).Text = RM.GetString("VFAs")
            .Cells(2, 2).Style.Font = F
            .Cells(2, 3).Text = RM.GetString("Lactic")
            .Cells(2, 3).Style.Font = F
            .Cells(2, 4).Text = RM.GetString("OOAs")
            .Cells(2, 4).Style.Font = F
            .Cells(2, 5).Text = RM.GetString("Sugar")
            .Cells(2, 5).Style.Font = F
            .Cells(2, 6).Text = RM.GetString("Starch")
            .Cells(2, 6).Style.Font = F
            .Cells(2, 7).Text = RM.GetString("Sol. Fiber")
            .Cells(2, 7).Style.Font = F
            ' Avail (column 8) receives NDF minus CHO_C and Unavail (column 9) receives CHO_C,
            ' matching curr_NDF_CHO and curr_NDF_CHOC.
            .Cells(2, 8).Text = RM.GetString("Avail")
            .Cells(2, 8).Style.Font = F
            .Cells(2, 9).Text = RM.GetString("Unavail")
            .Cells(2, 9).Style.Font = F
            .Cells(2, 10).Text = RM.GetString("NFC")
            .Cells(2, 10).Style.Font = F
            ' Column 11, labelled NDF CHO, receives the feed's full NDF (curr_NDF_F).
            .Cells(2, 11).Text = RM.GetString("NDF CHO")
            .Cells(2, 11).Style.Font = F

            '-- Populate DM Table
            Row = 2
            If Not full_R Is Nothing Then
                ' Walks the rebuilt ration in order, adding one row per clsFeed or clsComposite;
                ' any other entry type is skipped without using a row.
                For i = 0 To full_R.NumFeeds - 1
                    '-- Get feed or composite attributes
                    If TypeOf (full_R.Feeds(i)) Is Cattle_Class_Library.clsFeed Then

                        '-- Dont roll up mixes here -- mixes are singleton clsComposite
                        Dim F1 As Cattle_Class_Library.clsFeed = CType(full_R.Feeds(i), Cattle_Class_Library.clsFeed)

                        '-- Populate variables for feed
                        Dim ID As String = F1.ID
                        Dim Name As String = F1.Name
                        MixFdMarker = False
                        ' Dry matter fed for this entry, used only by the gram table, where
                        ' multiplying by 1000 turns it into grams.
                        Dim DMFd As Single = full_R.DMFed(i)

                        '-- set values based on units of measure for this table
                        Select Case TableType
                            ' Feed values are shown as stored, in % of dry matter; the NDF
                            ' carbohydrate pool is split into NDF minus CHO_C and CHO_C.
                            Case 0
                                '-- Dry Matter table
                                curr_vfa = F1.CHO_A1
                                curr_lact = F1.CHO_A2
                                curr_ooa = F1.CHO_A3
                                curr_sug = F1.Sugar
                                curr_starch = F1.Starch
                                curr_solfiber = F1.SolFiber
                                curr_NDF_CHO = F1.NDF - F1.CHO_C
                                curr_NDF_CHOC = F1.CHO_C
                                curr_NFC = F1.NFC
                                curr_NDF_F = F1.NDF
                            Case 1
                                '-- CHO table
                                If F1.CHO > 0 Then
                                    ' Each pool is re-expressed as a share of the feed's CHO. For
                                    ' example, Sugar 5 and CHO 50 give 5 / 50 * 100 = 10.00. A CHO
                                    ' of zero or less prints zeros instead of dividing.
                                    curr_vfa = F1.CHO_A1 / F1.CHO * 100
                                    curr_lact = F1.CHO_A2 / F1.CHO * 100
                                    curr_ooa = F1.CHO_A3 / F1.CHO * 100
                                    curr_sug = F1.Sugar / F1.CHO * 100
                                    curr_starch = F1.Starch / F1.CHO * 100
                                    curr_solfiber = F1.SolFiber / F1.CHO * 100
                                    curr_NDF_CHO = (F1.NDF - F1.CHO_C) / F1.CHO * 100
                                    curr_NDF_CHOC = F1.CHO_C / F1.CHO * 100
                                    curr_NFC = F1.NFC / F1.CHO * 100
                                    curr_NDF_F = F1.NDF / F1.CHO * 100
                                Else
                                    curr_vfa = 0
                                    curr_lact = 0
                                    curr_ooa = 0
                                    curr_sug = 0
                                    curr_starch = 0
                                    curr_solfiber = 0
                                    curr_NDF_CHO = 0
                                    curr_NDF_CHOC = 0
                                    curr_NFC = 0
                                    curr_NDF_F = 0
                                End If
                            Case 2
                                '-- Amount (g) table
                                If DMFd > 0 Then
                                    ' Percent of dry matter times dry matter fed times 1000. For
                                    ' example, Sugar 5 with 2 kg fed gives 5 / 100 * 2 * 1000 =
                                    ' 100.00 g. Zero or negative intake prints zeros.
                                    curr_vfa = F1.CHO_A1 / 100 * DMFd * 1000
                                    curr_lact = F1.CHO_A2 / 100 * DMFd * 1000
                                    curr_ooa = F1.CHO_A3 / 100 * DMFd * 1000
                                    curr_sug = F1.Sugar / 100 * DMFd * 1000
                                    curr_starch = F1.Starch / 100 * DMFd * 1000
                                    curr_solfiber = F1.SolFiber / 100 * DMFd * 1000
                                    curr_NDF_CHO = (F1.NDF - F1.CHO_C) / 100 * DMFd * 1000
                                    curr_NDF_CHOC = F1.CHO_C / 100 * DMFd * 1000
                                    curr_NFC = F1.NFC / 100 * DMFd * 1000
                                    curr_NDF_F = F1.NDF / 100 * DMFd * 1000

                                Else
                                    curr_vfa = 0
                                    curr_lact = 0
                                    curr_ooa = 0
                                    curr_sug = 0
                                    curr_starch = 0
                                    curr_solfiber = 0
                                    curr_NDF_CHO = 0
                                    curr_NDF_CHOC = 0
                                    curr_NFC = 0
                                    curr_NDF_F = 0
                                End If
                        End Select
                        ' Total adds the six NFC pools and both NDF carbohydrate parts, so columns
                        ' 10 and 11 are not included. Because (NDF - CHO_C) + CHO_C = NDF, it
                        ' equals the six NFC pools plus NDF, in the table's unit.
                        curr_total = curr_vfa + curr_lact + curr_ooa + curr_sug + curr_starch + curr_solfiber + curr_NDF_CHO + curr_NDF_CHOC
                        curr_col_hdr = Name

                    ElseIf TypeOf (full_R.Feeds(i)) Is Cattle_Class_Library.clsComposite Then
                        '-- process composite or ComposAnimal entry
                        Dim CO As Cattle_Class_Library.clsComposite = CType(full_R.Feeds(i), Cattle_Class_Library.clsComposite)

                        '-- Load values for ingredient
                        Dim ID As String = CO.ID
                        Dim Name As String = CO.Name
                        ' Composites get a name row only, with no per-ingredient breakdown.
                        MixFdMarker = True

                        '-- Values show "n/a" for a composite; totals include mix contributions
                        curr_col_hdr = Name
                        ' Printing a composite row always turns on the mix contribution note, even
                        ' when the entry counts matched.
                        entry_count_mismatch = True

                    Else
                        '-- residues
                        Continue For
                    End If

                    '-- Add feed (or composite animal) name to table
                    Row = Row + 1
                    .Cells(Row, 0).Text = curr_col_hdr

                    '-- Add variables to table if they exist or show "n/a" if a composite
                    If Not MixFdMarker Then
                        ' Two-decimal "0.00" formatting uses the current culture's decimal
                        ' separator.
                        .Cells(Row, 1).Text = Format(curr_total, "0.00")
                        .Cells(Row, 2).Text = Format(curr_vfa, "0.00")
                        .Cells(Row, 3).Text = Format(curr_lact, "0.00")
                        .Cells(Row, 4).Text = Format(curr_ooa, "0.00")
                        .Cells(Row, 5).Text = Format(curr_sug, "0.00")
                        .Cells(Row, 6).Text = Format(curr_starch, "0.00")
                        .Cells(Row, 7).Text = Format(curr_solfiber, "0.00")
                        .Cells(Row, 8).Text = Format(curr_NDF_CHO, "0.00")
                        .Cells(Row, 9).Text = Format(curr_NDF_CHOC, "0.00")
                        .Cells(Row, 10).Text = Format(curr_NFC, "0.00")
                        .Cells(Row, 11).Text = Format(curr_NDF_F, "0.00")
                    Else
                        .Cells(Row, 1).Text = RM.GetString("n/a_")
                        .Cells(Row, 2).Text = RM.GetString("n/a_")
                        .Cells(Row, 3).Text = RM.GetString("n/a_")
                        .Cells(Row, 4).Text = RM.GetString("n/a_")
                        .Cells(Row, 5).Text = RM.GetString("n/a_")
                        .Cells(Row, 6).Text = RM.GetString("n/a_")
                        .Cells(Row, 7).Text = RM.GetString("n/a_")
                        .Cells(Row, 8).Text = RM.GetString("n/a_")
                        .Cells(Row, 9).Text = RM.GetString("n/a_")
                        .Cells(Row, 10).Text = RM.GetString("n/a_")
                        .Cells(Row, 11).Text = RM.GetString("n/a_")
                    End If

                Next

            End If
            '-- Add ration totals
            t2 = C.GIT.Total_CHO_A1_Intake / 1000 + C.GIT.Total_CHO_A2_Intake / 1000 + C.GIT.Total_CHO_A3_Intake / 1000 _
                + C.GIT.Total_Sugar_Intake + C.GIT.Total_Starch_Intake + C.GIT.Total_SolFiber_Intake _
                + (C.GIT.Total_NDF_Intake - C.GIT.Total_CHO_C_Intake / 1000) + C.GIT.Total_CHO_C_Intake / 1000
            ' t2 above is total carbohydrate intake in the unit of TotalDMFed. The A1, A2, A3 and
            ' CHO_C intakes are divided by 1000, while sugar, starch, soluble fiber and NDF are
            ' added as they are, and the two CHO_C terms cancel. For example, A1 500, A2 0, A3 0,
            ' sugar 1, starch 3, solfiber 0.5 and NDF 6 give t2 = 0.5 + 1 + 3 + 0.5 + 6 = 11.
            Select Case TableType
                Case 0
                    '-- Dry Matter table
                    If C.TotalDMFed > 0 Then
                        ' Each total is intake over dry matter fed times 100, and pools kept in
                        ' the smaller unit are divided by TotalDMFed * 1000 instead. For example,
                        ' 20 fed with sugar intake 1 gives 5.00, and t2 = 11 gives a Total of
                        ' 55.00. Zero dry matter fed prints zeros.
                        tot_total = t2 / C.TotalDMFed * 100
                        tot_vfa = C.GIT.Total_CHO_A1_Intake / (C.TotalDMFed * 1000) * 100
                        tot_lact = C.GIT.Total_CHO_A2_Intake / (C.TotalDMFed * 1000) * 100
                        tot_ooa = C.GIT.Total_CHO_A3_Intake / (C.TotalDMFed * 1000) * 100
                        tot_sug = C.GIT.Total_Sugar_Intake / C.TotalDMFed * 100
                        tot_starch = C.GIT.Total_Starch_Intake / C.TotalDMFed * 100
                        tot_solfiber = C.GIT.Total_SolFiber_Intake / C.TotalDMFed * 100
                        ' Available NDF carbohydrate is NDF scaled by 1000 minus CHO_C, again over
                        ' dry matter scaled by 1000.
                        tot_NDF_CHO = (C.GIT.Total_NDF_Intake * 1000 - C.GIT.Total_CHO_C_Intake) / (C.TotalDMFed * 1000) * 100
                        tot_NDF_CHOC = C.GIT.Total_CHO_C_Intake / (C.TotalDMFed * 1000) * 100
                        tot_NFC = C.GIT.Total_NFC_Intake / ((C.TotalDMFed * 1000)) * 100
                        tot_NDF_F = C.GIT.Total_NDF_Intake / C.TotalDMFed * 100
                    Else
                        tot_total = 0
                        tot_vfa = 0
                        tot_lact = 0
                        tot_ooa = 0
                        tot_sug = 0
                        tot_starch = 0
                        tot_solfiber = 0
                        tot_NDF_CHO = 0
                        tot_NDF_CHOC = 0
                        tot_NFC = 0
                        tot_NDF_F = 0
                    End If
                Case 1
                    '-- CHO table

                    If t2 > 0 Then
                        ' With t2 above zero, the Total column is always 100.00 and each pool is
                        ' its share of t2; for example, sugar 1 with t2 = 11 gives 9.09.
                        tot_total = t2 / t2 * 100
                        tot_vfa = C.GIT.Total_CHO_A1_Intake / (t2 * 1000) * 100
                        tot_lact = C.GIT.Total_CHO_A2_Intake / (t2 * 1000) * 100
                        tot_ooa = C.GIT.Total_CHO_A3_Intake / (t2 * 1000) * 100
                        tot_sug = C.GIT.Total_Sugar_Intake / t2 * 100
                        tot_starch = C.GIT.Total_Starch_Intake / t2 * 100
                        tot_solfiber = C.GIT.Total_SolFiber_Intake / t2 * 100
                        tot_NDF_CHO = (C.GIT.Total_NDF_Intake * 1000 - C.GIT.Total_CHO_C_Intake) / (t2 * 1000) * 100
                        tot_NDF_CHOC = C.GIT.Total_CHO_C_Intake / (t2 * 1000) * 100
                        tot_NFC = C.GIT.Total_NFC_Intake / (t2 * 1000) * 100
                        tot_NDF_F = C.GIT.Total_NDF_Intake / t2 * 100
                    Else
                        tot_total = 0
                        tot_vfa = 0
                        tot_lact = 0
                        tot_ooa = 0
                        tot_sug = 0
                        tot_starch = 0
                        tot_solfiber = 0
                        tot_NDF_CHO = 0
                        tot_NDF_CHOC = 0
                        tot_NFC = 0
                        tot_NDF_F = 0
                    End If

                ' The gram table needs no zero check because it only multiplies. Pools divided by
                ' 1000 in t2 are used directly, and the others are multiplied by 1000, so t2 = 11
                ' gives a Total of 11000.00.
                Case 2
                    '-- Amount (g) table

                    tot_total = t2 * 1000
                    tot_vfa = C.GIT.Total_CHO_A1_Intake
                    tot_lact = C.GIT.Total_CHO_A2_Intake
                    tot_ooa = C.GIT.Total_CHO_A3_Intake
                    tot_sug = C.GIT.Total_Sugar_Intake * 1000
                    tot_starch = C.GIT.Total_Starch_Intake * 1000
                    tot_solfiber = C.GIT.Total_SolFiber_Intake * 1000
                    tot_NDF_CHO = C.GIT.Total_NDF_Intake * 1000 - C.GIT.Total_CHO_C_Intake
                    tot_NDF_CHOC = C.GIT.Total_CHO_C_Intake
                    tot_NFC = C.GIT.Total_NFC_Intake
                    tot_NDF_F = C.GIT.Total_NDF_Intake * 1000

            End Select

            '-- Add ration totals to table
            Row = Row + 2
            ' Row + 2 leaves one empty row between the last entry and the ration totals; with no
            ' printed entries, the ration row lands at row 4.
            .Cells(Row, 0).Text = RM.GetString("Ration")
            .Cells(Row, 1).Text = Format(tot_total, "0.00")
            .Cells(Row, 2).Text = Format(tot_vfa, "0.00")
            .Cells(Row, 3).Text = Format(tot_lact, "0.00")
            .Cells(Row, 4).Text = Format(tot_ooa, "0.00")
            .Cells(Row, 5).Text = Format(tot_sug, "0.00")
            .Cells(Row, 6).Text = Format(tot_starch, "0.00")
            .Cells(Row, 7).Text = Format(tot_solfiber, "0.00")

            .Cells(Row, 8).Text = Format(tot_NDF_CHO, "0.00")
            .Cells(Row, 9).Text = Format(tot_NDF_CHOC, "0.00")
            .Cells(Row, 10).Text = Format(tot_NFC, "0.00")
            .Cells(Row, 11).Text = Format(tot_NDF_F, "0.00")

            ' The note sits two rows below the ration row, starting in column 1 and spanning the
            ' remaining 11 columns; the row-height loop below counts these extra rows too.
            If entry_count_mismatch Then
                '-- display mix contribution info stipulations
                .Cells(Row + 2, 1).Text = RM.GetString("NOTE:") & " " & " " & RM.GetString("Total values include mix contributions")
                .Cells(Row + 2, 1).SpanCols = 11
                .Cells(Row + 2, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            End If

            '-- Center align table
            For col = 0 To .Cols.Count - 1
                ' Centering runs after all cells are filled, so it covers every column, including
                ' the spanned header and note cells.
                .Cols(col).Style.TextAlignHorz = AlignHorzEnum.Center
            Next

            '-- set column widths
            .Cols(0).Width = New Unit(5, UnitTypeEnum.Line)

            ' Column widths add up to 5 + 10 * 1.25 + 1.5 = 19 lines, the width given to the table
            ' below.
            .Cols(1).Width = New Unit(1.25, UnitTypeEnum.Line)
            .Cols(2).Width = New Unit(1.25, UnitTypeEnum.Line)
            .Cols(3).Width = New Unit(1.25, UnitTypeEnum.Line)
            .Cols(4).Width = New Unit(1.25, UnitTypeEnum.Line)
            .Cols(5).Width = New Unit(1.25, UnitTypeEnum.Line)
            .Cols(6).Width = New Unit(1.25, UnitTypeEnum.Line)
            .Cols(7).Width = New Unit(1.25, UnitTypeEnum.Line)

            .Cols(8).Width = New Unit(1.25, UnitTypeEnum.Line)
            .Cols(9).Width = New Unit(1.25, UnitTypeEnum.Line)
            .Cols(10).Width = New Unit(1.25, UnitTypeEnum.Line)
            .Cols(11).Width = New Unit(1.5, UnitTypeEnum.Line)

            '-- set row heights
            Dim H As Single = 0
            ' Every row, blank ones included, is half a line high, so H is 0.5 times the row
            ' count. For example, two feeds without the note use rows 0-6 and give H = 3.5, and
            ' with the note rows 0-8 give 4.5.
            For r = 0 To .Rows.Count - 1
                .Rows(r).Height = New Unit(0.5, UnitTypeEnum.Line)
                H = H + 0.5
            Next

            '-- Size table
            .Width = New Unit(19, UnitTypeEnum.Line)
            .Height = New Unit(H, UnitTypeEnum.Line)
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)

        End With

        Return CHOPoolsTbl

    End Function


    ''' <summary>
    ''' Same flow as CHO_Pools_Report with a fixed title and no unit choice: password scan, title,
    ''' gap, summary, then either the table from CHO_Ferm_Table or the blocked notice. curX is left
    ''' at 1.295 for the caller.
    ''' </summary>
    Public Sub CHO_Ferm_Report(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As Cattle_Class_Library.clsCattle, ByRef curX As Single, ByRef curY As Single)

        '-- Create and populate Carbohydrate Fermentation Table
        With Doc
            Dim SummaryRdrTbl As C1.C1Preview.RenderTable = ReportTitle(Doc, RM.GetString("Carbohydrate Fermentation"), curX, curY, -1) '-- Get C1.C1Preview.RenderTable for report summary header
            Dim Summary_Table As C1.C1Preview.RenderTable = Summary(Doc, C, curX, curY, -1) '-- Get report summary table and place into C1.C1Preview.RenderTable
            Dim report_protected As Boolean = False

            '-- Block report for feed password protected feeds
            Dim R As New Cattle_Class_Library.clsRation(C.Ration.Recipe, C.TotalDMFed)
            ' Same rule as in CHO_Pools_Report: the first clsFeed or clsComposite whose password
            ' the session has not entered blocks the table.
            If Not R Is Nothing Then
                For i = 0 To R.NumFeeds - 1
                    If TypeOf (R.Feeds(i)) Is Cattle_Class_Library.clsFeed Then
                        If CType(R.Feeds(i), Cattle_Class_Library.clsFeed).Password = "" Then
                            '-- no password required
                        Else
                            '-- password required - see if it has been entered
                            If Feed_Password_Present(CType(R.Feeds(i), Cattle_Class_Library.clsFeed).Password) Then
                                '-- Current session has entered password - leave report_protected value as is
                            Else
                                '-- Current session has NOT entered password
                                report_protected = True
                                Exit For
                            End If
                        End If
                    ElseIf TypeOf (R.Feeds(i)) Is Cattle_Class_Library.clsComposite Then
                        If CType(R.Feeds(i), Cattle_Class_Library.clsComposite).Password = "" Then
                            '-- no password required
                        Else
                            '-- password required - see if it has been entered
                            If Feed_Password_Present(CType(R.Feeds(i), Cattle_Class_Library.clsComposite).Password) Then
                                '-- Current session has entered password
                            Else
                                '-- Current session has NOT entered password
                                report_protected = True
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If

            '-- Add empty vertical space lines and summary table to RenderTable, then add it to PrintDocument
            .Body.Children.Add(SummaryRdrTbl)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Line)))
            .Body.Children.Add(Summary_Table)

            If Not report_protected Then
                '-- Create table and place into table Vector
                Dim CHOFermTbl As New C1.C1Preview.RenderTable
                curX = 1.295
                ' Placement is set here after the call, at X 1.295 and the current curY, as in the
                ' pools report.
                CHOFermTbl = CHO_Ferm_Table(Doc, C)
                CHOFermTbl.X = New Unit(curX, UnitTypeEnum.Line)
                CHOFermTbl.Y = New Unit(curY, UnitTypeEnum.Line)

                '-- Place table and add empty vertical space line
                .Body.Children.Add(CHOFermTbl)
                .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Line)))
            Else
                '-- Print report blocked for protected feeds
                curX = 1.295
                Dim Blocker As New C1.C1Preview.RenderText(RM.GetString("No_Report_w_PwdProtected_Feeds"))
                With Blocker
                    .X = New Unit(curX, UnitTypeEnum.Line)
                    .Y = New Unit(curY, UnitTypeEnum.Line)
                End With
                .Body.Children.Add(Blocker)
            End If
        End With

    End Sub

End Module
