Imports C1.C1Preview

Partial Module mod_ReportsCode

#Region "One Page Summary Report Sections"

    ''' <summary>
    ''' Returns a three-column table (nutrient with unit, balance, percent of requirement) for
    ''' eleven nutrients in a fixed order. The Doc argument is not read here, and the table is
    ''' created without it.
    ''' </summary>
    Friend Function OPSNutrientBalances(ByRef Doc As C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle) As RenderTable
        Dim rt As New RenderTable

        ' These four lists must receive exactly one Add per nutrient block, because the fill loop
        ' below indexes all of them with the same I. A missing Add would shift every later row or
        ' raise an index error.
        Dim Nutrient As New List(Of String)
        Dim Balance As New List(Of String)
        Dim UnitLabel As New List(Of String)
        Dim PercentReq As New List(Of String)

        Nutrient.Add(RM.GetString("ME"))
        Balance.Add(Format(DisplayEnergy(C.MEng_Total_Bal), "0.0"))
        UnitLabel.Add(Get_Energy_Units)
        ' The percent is supply divided by requirement, times 100, rounded to a whole number. For
        ' example, supply 30 and requirement 25 give "120". A zero or negative requirement shows
        ' "0" instead of dividing.
        If C.MEng_Total_Req > 0 Then
            PercentReq.Add(Format((C.MEng_Total_Supply / C.MEng_Total_Req) * 100, "0"))
        Else
            PercentReq.Add("0")
        End If

        Nutrient.Add(RM.GetString("MP"))
        Balance.Add(Format(C.MP_Total_Bal, "0"))
        UnitLabel.Add(RM.GetString("(g)"))
        If C.MP_Total_Req > 0 Then
            PercentReq.Add(Format((C.MP_Total_Supply / C.MP_Total_Req) * 100, "0"))
        Else
            PercentReq.Add("0")
        End If

        Nutrient.Add(RM.GetString("NH3-N"))
        Balance.Add(Format(C.GIT.Rumen.FCBact_NH3_Balance, "0"))
        UnitLabel.Add(RM.GetString("(g)"))
        ' The NH3, peptide and peNDF percents come from the rumen model already as percentages, so
        ' they are formatted directly without the *100 used for ME, MP and minerals.
        PercentReq.Add(Format(C.GIT.Rumen.perNH3Req, "0"))

        Nutrient.Add(RM.GetString("Peptide-N"))
        Balance.Add(Format(C.GIT.Rumen.DailyPep_N_Balance, "0"))
        UnitLabel.Add(RM.GetString("(g)"))
        PercentReq.Add(Format(C.GIT.Rumen.perPepReq, "0"))

        Nutrient.Add(RM.GetString("peNDF"))
        Balance.Add(Format(DisplayWeight(C.peNDF_Balance), "0.0"))
        UnitLabel.Add(kgORlbs())
        PercentReq.Add(Format(C.per_peNDF_Req, "0"))

        Nutrient.Add(RM.GetString("LYS"))
        ' The amino acid arrays are indexed by position: index 1 fills the LYS row and index 0
        ' fills the MET row, so the rows follow the array layout, not the display order.
        Balance.Add(Format(C.AA_MP_Balance(1), "0.0"))
        UnitLabel.Add(RM.GetString("(g)"))
        PercentReq.Add(Format(C.AA_per_Req(1), "0.0"))

        Nutrient.Add(RM.GetString("MET"))
        Balance.Add(Format(C.AA_MP_Balance(0), "0.0"))
        UnitLabel.Add(RM.GetString("(g)"))
        PercentReq.Add(Format(C.AA_per_Req(0), "0.0"))

        Nutrient.Add(RM.GetString("Ca"))
        Balance.Add(Format(C.Ca_Balance, "0.00"))
        UnitLabel.Add(RM.GetString("(g)"))
        ' The mineral per_X_Req values are multiplied by 100, so they are held as fractions. For
        ' example, 1.12 is shown as "112".
        PercentReq.Add(Format(C.per_Ca_Req * 100, "0"))

        Nutrient.Add(RM.GetString("P"))
        Balance.Add(Format(C.P_Balance, "0.00"))
        UnitLabel.Add(RM.GetString("(g)"))
        PercentReq.Add(Format(C.per_P_Req * 100, "0"))

        Nutrient.Add(RM.GetString("Mg"))
        Balance.Add(Format(C.Mg_Balance, "0.00"))
        UnitLabel.Add(RM.GetString("(g)"))
        PercentReq.Add(Format(C.per_Mg_Req * 100, "0"))

        Nutrient.Add(RM.GetString("K"))
        Balance.Add(Format(C.K_Balance, "0.00"))
        UnitLabel.Add(RM.GetString("(g)"))
        PercentReq.Add(Format(C.per_K_Req * 100, "0"))

        With rt
            'Set some base style parameters
            .Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            'Make a easy-to-read header for the table
            .Cells(0, 0).Text = RM.GetString("Nutrient Balances")
            ' The title occupies rows 0 and 1 across all three columns. Row 2 holds the column
            ' headings, which is why the data loop starts at row 3.
            .Cells(0, 0).SpanCols = 3
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(0, 0).Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            .Cells(2, 0).Text = RM.GetString("Nutrient")
            .Cells(2, 1).Text = RM.GetString("Balance")
            .Cells(2, 2).Text = RM.GetString("%Rqd")
            .Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(2, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(2, 2).Style.TextAlignHorz = AlignHorzEnum.Center

            ' Row I+3 takes the nutrient name and its unit joined by a space. With eleven
            ' nutrients the data fill rows 3 through 13.
            For I = 0 To Nutrient.Count - 1
                .Cells(I + 3, 0).Text = String.Concat(Nutrient(I), " ", UnitLabel(I))
                .Cells(I + 3, 1).Text = Balance(I)
                .Cells(I + 3, 2).Text = PercentReq(I)
            Next

            'Set some base style parameters
            .Rows(0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Rows(1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Rows(2).Style.TextAlignHorz = AlignHorzEnum.Center

            ' The column widths 2.5 + 1.75 + 1.25 add up to the 5.5-inch table width set below.
            .Cols(0).Width = New Unit(2.5, UnitTypeEnum.Inch)
            .Cols(1).Width = New Unit(1.75, UnitTypeEnum.Inch)
            .Cols(2).Width = New Unit(1.25, UnitTypeEnum.Inch)

            'Set some base text alignments
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right

            .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)
            .Cols(1).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)
            .Cols(2).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)

            ' Only row 1, the lower half of the merged title, is 0.25 inch high; every other row
            ' is 0.5. With 14 rows the total is 13 × 0.5 + 0.25 = 6.75 inches.
            Dim TableHeight As Single = 0
            For i = 0 To .Rows.Count - 1
                If i = 1 Then
                    .Rows(i).Height = New Unit(0.25, UnitTypeEnum.Inch)
                    TableHeight = TableHeight + 0.25
                Else
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    TableHeight = TableHeight + 0.5
                End If
            Next
            .Width = New Unit(5.5, UnitTypeEnum.Inch)
            .Height = New Unit(TableHeight, UnitTypeEnum.Inch)

            'Place borders just like Excel
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        Return rt
    End Function

    ''' <summary>
    ''' Returns a two-column table of diet results with no title row. Its rows depend on
    ''' C.AnimalType, so the row count and table height change by animal type.
    ''' </summary>
    Friend Function OPSDietValues(ByRef Doc As C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle) As RenderTable
        Dim rt As New RenderTable(Doc)

        Dim Header As New List(Of String)
        Dim Stat As New List(Of String)
        Dim Units As New List(Of String)

        Header.Add(RM.GetString("Total ME Avail."))
        Stat.Add(Format(C.GIT.Total_ME, "0.00"))
        Units.Add(RM.GetString("Mcal/day"))

        ' Lactating types show milk allowed by ME and growing types show gain allowed by ME, both
        ' as weight per day. Any other type, Dry Cow included, shows the ME balance in energy
        ' units.
        Select Case C.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose"
                Header.Add(RM.GetString("ME Milk Prod"))
                Stat.Add(Format(DisplayWeight(C.ME_AllowableMilk), "0.0"))
                Units.Add(kgORlbs() & RM.GetString("/day"))
            Case "Replacement Heifer", "Growing/Finishing"
                Header.Add(RM.GetString("ME Gain Prod"))
                Stat.Add(Format(DisplayWeight(C.ME_AllowableGain), "0.0"))
                Units.Add(kgORlbs() & RM.GetString("/day"))
            Case Else
                Header.Add(RM.GetString("ME Bal"))
                Stat.Add(Format(DisplayEnergy(C.MEng_Balance), "0.0"))
                Units.Add(Get_Energy_Units)
        End Select
        ' This choice mirrors the ME one for MP. Only the three lactating types also get a MUN
        ' row.
        Select Case C.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose"
                Header.Add(RM.GetString("MP Milk Prod"))
                Stat.Add(Format(DisplayWeight(C.MP_AllowableMilk), "0.0"))
                Units.Add(kgORlbs() & RM.GetString("/day"))
                Header.Add(RM.GetString("MUN"))
                Stat.Add(Format(C.MUN, "0.0"))
                Units.Add(RM.GetString("(mg/dl)"))
            Case "Replacement Heifer", "Growing/Finishing"
                Header.Add(RM.GetString("MP Gain Prod"))
                Stat.Add(Format(DisplayWeight(C.MP_AllowableGain), "0.0"))
                Units.Add(kgORlbs() & RM.GetString("/day"))
            Case Else
                Header.Add(RM.GetString("MP Bal"))
                Stat.Add(Format(C.MP_Total_Bal, "0.0"))
                Units.Add(RM.GetString("(g)"))
        End Select

        Header.Add(RM.GetString("Urea Cost"))
        Stat.Add(Format(DisplayEnergy(C.Urea_Cost), "0.00"))
        Units.Add(Get_Energy_Units)

        Header.Add(RM.GetString("Rumen pH"))
        Stat.Add(Format(C.GIT.Rumen.pH, "0.00"))
        ' An empty unit tells the fill loop to show the bare header with no parentheses.
        Units.Add("")

        ' Growing types get Feed:Gain and Dry Cow gets no ratio row. Every other type, including
        ' Lactating Beef Cow and Dual Purpose, gets Milk:Feed.
        Select Case C.AnimalType
            Case "Replacement Heifer", "Growing/Finishing"
                Header.Add(RM.GetString("Feed:Gain"))
                ' Gain is limited by the lower of ME- and MP-allowable gain. For example, 9.0 DM
                ' fed with gains of 1.5 and 1.2 gives 9.0 / 1.2 = "7.50". A limiting gain of zero
                ' or less shows "0.00".
                If Math.Min(C.ME_AllowableGain, C.MP_AllowableGain) > 0 Then
                    Stat.Add(Format(C.TotalDMFed / Math.Min(C.ME_AllowableGain, C.MP_AllowableGain), "0.00"))
                Else
                    Stat.Add("0.00")
                End If
                Units.Add("")
            Case "Dry Cow"
                'do nothing
            Case Else
                Header.Add(RM.GetString("Milk:Feed"))
                If C.TotalDMFed > 0 Then
                    ' Milk is limited by the lower of ME- and MP-allowable milk. For example,
                    ' min(35, 32) / 22 DM fed gives "1.45".
                    Stat.Add(Format(Math.Min(C.ME_AllowableMilk, C.MP_AllowableMilk) / C.TotalDMFed, "0.00"))
                Else
                    Stat.Add("0.00")
                End If
                Units.Add("")
        End Select

        ' Income-over-feed rows appear only for these three types and read their prices and animal
        ' value from the module-level Farm settings. Lactating Beef Cow and Dual Purpose get no
        ' IOFC rows.
        Select Case C.AnimalType
            Case "Lactating Dairy Cow", "Replacement Heifer", "Growing/Finishing"
                Header.Add(RM.GetString("IOFC"))
                Stat.Add(Format(C.IOFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue), "0.00"))
                Units.Add(My.Settings.CurrencyUnits & RM.GetString("/hd"))
                Header.Add(RM.GetString("IOpurFC"))
                Stat.Add(Format(C.IOpurFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue), "0.00"))
                Units.Add(My.Settings.CurrencyUnits & RM.GetString("/hd"))
        End Select

        With rt
            'Set some base style parameters
            .Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            For I = 0 To Header.Count - 1
                If Units(I) <> "" Then
                    If Units(I).Contains("(") Then
                        .Cells(I, 0).Text = Header(I) & " " & Units(I)
                    Else
                        .Cells(I, 0).Text = Header(I) & " (" & Units(I) & ")"
                    End If
                Else
                    .Cells(I, 0).Text = Header(I)
                End If

                .Cells(I, 1).Text = Stat(I)
            Next

            .Cols(0).Width = New Unit(4, UnitTypeEnum.Inch)
            .Cols(1).Width = New Unit(1.5, UnitTypeEnum.Inch)

            'Set some base text alignments
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right

            .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)
            .Cols(1).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)

            Dim TableHeight As Single = 0
            ' Every row is 0.5 inch high. A lactating dairy cow gets nine rows (Total ME, ME milk,
            ' MP milk, MUN, urea cost, pH, Milk:Feed, IOFC, IOpurFC), so its table is 4.5 inches
            ' high.
            For i = 0 To .Rows.Count - 1
                .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                TableHeight = TableHeight + 0.5
            Next
            .Width = New Unit(5.5, UnitTypeEnum.Inch)
            .Height = New Unit(TableHeight, UnitTypeEnum.Inch)

            'Place borders just like Excel
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        Return rt
    End Function

    ''' <summary>
    ''' Returns a two-column excretion table under a two-row title: manure weights, nitrogen
    ''' figures, phosphorus figures and methane, separated by blank spacer rows. The Doc argument is
    ''' not read here.
    ''' </summary>
    Friend Function OPSExcretion(ByRef Doc As C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle) As RenderTable
        Dim rt As New RenderTable

        Dim Header As New List(Of String)
        Dim Stat As New List(Of String)
        Dim Units As New List(Of String)

        Header.Add(RM.GetString("Fecal"))
        Stat.Add(Format(DisplayWeight(C.WetFecalProduction), "0"))
        Units.Add(kgORlbs())
        Header.Add(RM.GetString("Urine"))
        Stat.Add(Format(DisplayWeight(C.UrineProduction), "0"))
        Units.Add(kgORlbs())
        Header.Add(RM.GetString("Total Manure"))
        ' Fecal and urine weights are added in model units first and then converted once by
        ' DisplayWeight.
        Stat.Add(Format(DisplayWeight(C.WetFecalProduction + C.UrineProduction), "0"))
        Units.Add(kgORlbs())

        ' These empty entries become thin spacer rows. Their list positions (3, 10 and 16) must
        ' stay in step with the hard-coded row numbers in the height loop below.
        Header.Add("")
        Stat.Add("")
        Units.Add("")

        Header.Add(RM.GetString("Fecal N"))
        Stat.Add(Format(C.Fecal_N, "0"))
        Units.Add(RM.GetString("(g)"))
        Header.Add(RM.GetString("Urine N"))
        Stat.Add(Format(C.Urinary_N, "0"))
        Units.Add(RM.GetString("(g)"))
        Header.Add(RM.GetString("Total Manure N"))
        Stat.Add(Format(C.Fecal_N + C.Urinary_N, "0"))
        Units.Add(RM.GetString("(g)"))

        Header.Add(RM.GetString("Productive N:Total N"))
        If C.Total_N_Intake > 0 Then
            ' The ratio is productive N over N intake, written as "x:1". For example, 150 / 500
            ' gives "0.30:1". When intake is zero the cell shows plain "0" with no ":1".
            Stat.Add(Format(C.Productive_N / C.Total_N_Intake, "0.00") & ":1")
        Else
            Stat.Add("0")
        End If
        Units.Add("")
        Header.Add(RM.GetString("Productive N:Urinary N"))
        If C.Urinary_N > 0 Then
            Stat.Add(Format(C.Productive_N / C.Urinary_N, "0.00") & ":1")
        Else
            Stat.Add("0")
        End If
        Units.Add("")
        Header.Add(RM.GetString("Manure N:Total N"))
        If C.Total_N_Intake > 0 Then
            ' The manure share is intake minus productive N, over intake. For example, (500 − 150)
            ' / 500 gives "0.70:1". This share is worked out from intake, not from the Fecal_N +
            ' Urinary_N total shown above.
            Stat.Add(Format((C.Total_N_Intake - C.Productive_N) / C.Total_N_Intake, "0.00") & ":1")
        Else
            Stat.Add("0")
        End If
        Units.Add("")

        Header.Add("")
        Stat.Add("")
        Units.Add("")

        Header.Add(RM.GetString("Fecal P"))
        Stat.Add(Format(C.Fecal_P, "0.0"))
        Units.Add(RM.GetString("(g)"))
        Header.Add(RM.GetString("Urine P"))
        Stat.Add(Format(C.Urine_P_Req, "0.0"))
        Units.Add(RM.GetString("(g)"))
        Header.Add(RM.GetString("Total Manure P"))
        Stat.Add(Format(C.Manure_P, "0.0"))
        Units.Add(RM.GetString("(g)"))

        Header.Add(RM.GetString("Productive P:Total P"))
        If C.Total_P_Intake > 0 Then
            Stat.Add(Format(C.Productive_P / C.Total_P_Intake, "0.00") & ":1")
        Else
            Stat.Add("0")
        End If
        Units.Add("")
        Header.Add(RM.GetString("Manure P:Total P"))
        If C.Total_P_Intake > 0 Then
            Stat.Add(Format((C.Total_P_Intake - C.Productive_P) / C.Total_P_Intake, "0.00") & ":1")
        Else
            Stat.Add("0")
        End If
        Units.Add("")

        Header.Add("")
        Stat.Add("")
        Units.Add("")

        ' The unit is written into the header text itself, so Units is left empty and the fill
        ' loop adds no parentheses. Methane volume in liters is shown in both cases.
        If My.Settings.EnergyUnits = "Mcal" Then
            Header.Add(RM.GetString("CH4 (Mcal) / CH4 (L)"))
            Stat.Add(Format(C.CH4_Mcal, "0.00") & " / " & Format(C.CH4_L, "0.00"))
        Else
            Header.Add(RM.GetString("CH4 (MJ) / CH4 (L)"))
            Stat.Add(Format(C.CH4_MJ, "0.00") & " / " & Format(C.CH4_L, "0.00"))
        End If
        Units.Add("")

        With rt
            'Set some base style parameters
            .Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            'Make a easy-to-read header for the table
            .Cells(0, 0).Text = RM.GetString("Excretion")
            .Cells(0, 0).SpanCols = 2
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(0, 0).Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            For I = 0 To Header.Count - 1
                If Units(I) <> "" Then
                    If Units(I).Contains("(") Then
                        .Cells(I + 2, 0).Text = Header(I) & " " & Units(I)
                    Else
                        .Cells(I + 2, 0).Text = Header(I) & " (" & Units(I) & ")"
                    End If
                Else
                    .Cells(I + 2, 0).Text = Header(I)
                End If

                .Cells(I + 2, 1).Text = Stat(I)
            Next

            .Cols(0).Width = New Unit(3.5, UnitTypeEnum.Inch)
            .Cols(1).Width = New Unit(2.5, UnitTypeEnum.Inch)

            'Set some base text alignments
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right

            .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)
            .Cols(1).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)

            Dim TableHeight As Single = 0
            For i = 0 To .Rows.Count - 1
                Select Case i
                    ' Row 1 is the lower half of the title, and rows 5, 12 and 18 hold the spacer
                    ' entries at list positions 3, 10 and 16 (each +2). Adding or removing a list
                    ' entry above a spacer requires these numbers to change.
                    Case 1, 5, 12, 18
                        .Rows(i).Height = New Unit(0.15, UnitTypeEnum.Inch)
                        TableHeight = TableHeight + 0.15
                    Case Else
                        .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                        TableHeight = TableHeight + 0.5
                End Select
            Next
            .Width = New Unit(5.5, UnitTypeEnum.Inch)
            ' Four thin rows at 0.15 and sixteen rows at 0.5 give 0.6 + 8.0 = 8.6 inches.
            .Height = New Unit(TableHeight, UnitTypeEnum.Inch)

            'Place borders just like Excel
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        Return rt
    End Function

#End Region


    'End of Module
End Module
