' Builds a printable evaluation summary for one animal as a six-column C1 RenderTable. It works in
' three passes. First it reads intake, cost, energy and protein balances, diet composition, rumen
' nitrogen, amino acid and milk figures from the animal object and formats each as number text.
' Then it prefixes each number with a localized label and unit from RM. Finally it places the
' strings in fixed grid cells, with 3-inch columns and 0.5-inch rows, and returns the table for
' the caller to insert.
Option Strict Off
Imports C1.C1Preview

Partial Module mod_ReportsCode
    ''' <summary>
    ''' Columns 0-1 and 2-3 are used as spanned pairs for the balance figures, and columns 4-5 hold
    ''' the ration composition list down the right side. Each row is addressed by a running iRow
    ''' counter, so inserting a row shifts every row after it.
    ''' </summary>
    Public Function CNCPS_Evaluation_Table(ByRef Doc As C1PrintDocument, ByVal C As Cattle_Class_Library.clsCattle) As RenderTable
        Dim RT As New RenderTable
        ' Each string first holds the bare formatted number and is later overwritten with the
        ' labelled display text. A value must therefore be formatted before its label step runs.
        Dim strCredit As String, strCredit2 As String, strDMI As String, strModelDMI As String, strPercentModel As String, strMEBal As String, strMPBal As String, strNE_MP As String, strPercentBioMP As String, strCP As String, strRUP As String, strLcfa As String
        Dim strEE As String, strNDF As String, strForageNDF As String, strPeNDF As String, strLignin_perDM As String, strLignin_perNDF As String, strNFC As String, strSilacid As String, strSugar As String, strStarch As String, strSolFiber As String
        Dim strLys_Met As String, strTitle2 As String, strTitle3 As String, strPep As String, strPerPepReq As String, strNH3 As String, strPerNH3Req As String, strMetBal As String, strPerMetReq As String, strPerMetMP As String, strLysBal As String, strPerLysReq As String
        Dim strPerLysMP As String, strTitle4 As String, strTitle4a As String, strMP As String, strMilkFat As String, strMilkP As String, strTitle5 As String, strTitle6 As String, strMEMilk As String, strMPMilk As String
        Dim strMilkCP As String, strMilkFatTitle As String, strMilkPTitle As String
        ' fntUnderline is the underlined version of the program font, used only for the section
        ' titles. It keeps the font's own size, while the table body is set to 8 points.
        Dim iRow As Integer, y As Single, sngTDMI As Single, fntUnderline As New System.Drawing.Font(My.Settings.ProgramFont, FontStyle.Underline)
        Dim strActDMI As String, strPerCP As String, strLys_Met_Req As String, strPercentFermentableC As String, strPercentFermentableCHO As String, strPercentForageDM As String, strForageConc As String

        ' Total dry matter fed is read once and reused for the cost and as the divisor for several
        ' percent-of-DM values. Because VB's / is floating-point division, a zero intake gives
        ' Infinity or NaN text rather than an exception.
        sngTDMI = C.TotalDMFed

        With C
            ' Cost is for the whole day's intake, since the recipe total is asked for at sngTDMI.
            strCredit = Format(.Ration.Recipe.TotalCost(sngTDMI), "0.00")
            ' Income over feed cost takes every pricing input from the global Farm settings, so
            ' the figure shown depends on the current farm as well as the animal.
            strCredit2 = Format(.IOFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue), "0.00")
            strActDMI = Format(DisplayWeight(sngTDMI), "0.00")
            strModelDMI = Format(DisplayWeight(.PredDMI), "0.00")
            ' Actual intake as a percent of predicted: 24 fed against 25 predicted gives 24 / 25 *
            ' 100 = 96.0.
            strPercentModel = Format(sngTDMI / .PredDMI * 100, "0.0")
            strMEBal = Format(DisplayEnergy(.MEng_Balance), "0.0")
            strMPBal = Format(.MP_Total_Bal, "0.0")
            strNE_MP = Format(.Maint_NP_to_MP * 100, "0.0")
            ' Bacterial MP as a share of total MP, shown to two decimals. A zero total MP shows
            ' NaN or Infinity text.
            strPercentBioMP = Format(.GIT.MP_Bact / .GIT.MP_Total * 100, "0.00")
            strCP = Format(C.GIT.DietCPConc * 100, "0.0")
            strRUP = Format(C.GIT.per_RUP_of_CP * 100, "0.0")
            ' LCFA and EE intakes are divided by 1000 before dividing by dry matter, which puts
            ' them on the same scale as TotalDMFed. For example, 600 / 1000 / 25 * 100 = 2.4. NDF
            ' on the next lines is divided without that scaling.
            strLcfa = Format(C.GIT.Total_LCFA_Intake / 1000 / C.TotalDMFed * 100, "0.0")
            strEE = Format(C.GIT.Total_EE_Intake / 1000 / C.TotalDMFed * 100, "0.0")
            strNDF = Format(C.GIT.Total_NDF_Intake / C.TotalDMFed * 100, "0.0")
            ' Forage NDF is reported twice: as a share of total NDF here, and as a share of dry
            ' matter on the next line, which is labelled Forage NDF (%DM).
            strForageNDF = Format(C.GIT.Total_ForageNDF_Intake / C.GIT.Total_NDF_Intake * 100, "0.0")
            strPercentForageDM = Format(C.GIT.Total_ForageNDF_Intake / sngTDMI * 100, "0.0")
            ' The ...Conc members are fractions, so multiplying by 100 turns 0.285 into 28.5.
            strPeNDF = Format(C.GIT.peNDFConc * 100, "0.0")
            strLignin_perDM = Format(C.GIT.Lignin_perDM_Conc * 100, "0.0")
            strLignin_perNDF = Format(C.GIT.LigninConc * 100, "0.0")
            strNFC = Format(C.GIT.DietNFCConc * 100, "0.0")
            strSilacid = Format(C.GIT.SilAcidConc * 100, "0.0")
            strSugar = Format(C.GIT.SugarConc * 100, "0.0")
            strStarch = Format(C.GIT.StarchConc * 100, "0.0")
            strSolFiber = Format(C.GIT.SolFiberConc * 100, "0.0")
            ' Fermentable carbohydrate is scaled by 1000 like LCFA. It is then expressed once
            ' against total CHO intake and once against dry matter, both to two decimals.
            strPercentFermentableC = Format(C.GIT.Rumen.Total_FermentableCHO / 1000 / C.GIT.Total_CHO_Intake * 100, "0.00")
            strPercentFermentableCHO = Format(C.GIT.Rumen.Total_FermentableCHO / 1000 / C.TotalDMFed * 100, "0.00")
            ' The LYS:MET ratio divides the two amino acids' percent-of-MP values; 6.6 / 2.2 gives
            ' 3.00.
            strLys_Met_Req = Format(C.GIT.AA_to_MP(Cattle_Class_Library.AA.LYS) / C.GIT.AA_to_MP(Cattle_Class_Library.AA.MET), "0.00")

            ' Rumen peptide and peptide-plus-NH3 balances and their percent-required values are
            ' shown as whole numbers.
            strPep = Format(C.GIT.Rumen.DailyPep_N_Balance, "0")
            strPerPepReq = Format(C.GIT.Rumen.perPepReq, "0")
            strNH3 = Format(C.GIT.Rumen.FCBact_NH3_Balance, "0")
            strPerNH3Req = Format(C.GIT.Rumen.perNH3Req, "0")

            ' For MET and then LYS, three figures are shown: the MP balance in grams, the percent
            ' of requirement, and the percent of MP.
            strMetBal = Format(C.AA_MP_Balance(Cattle_Class_Library.AA.MET), "0.0")
            strPerMetReq = Format(C.AA_per_Req(Cattle_Class_Library.AA.MET), "0")
            strPerMetMP = Format(C.GIT.AA_to_MP(Cattle_Class_Library.AA.MET), "0.0")
            strLysBal = Format(C.AA_MP_Balance(Cattle_Class_Library.AA.LYS), "0.0")
            strPerLysReq = Format(C.AA_per_Req(Cattle_Class_Library.AA.LYS), "0")
            strPerLysMP = Format(C.GIT.AA_to_MP(Cattle_Class_Library.AA.LYS), "0.0")

            ' strMilkCP holds the milk yield converted by DisplayWeight. Fat and protein are shown
            ' as stored, to two decimals.
            strMilkCP = Format(DisplayWeight(.MilkProduction), "0.0")
            strMilkFat = Format(.MilkFat, "0.00")
            strMilkP = Format(.MilkProtein, "0.00")

            ' strPerCP holds the ration's dry matter percent, dry matter over as-fed weight. For
            ' example, 25 DM of 50 as-fed gives 50.00. It is later labelled Ration DM (%).
            strPerCP = Format(100 * (C.Ration.TotalDMFed / C.Ration.TotalAsFed), "0.00")

            ' The allowable-milk values can be NaN. In that case the localized N/A text is shown
            ' instead of letting Format print NaN.
            If Not Double.IsNaN(.ME_AllowableMilk) Then
                strMEMilk = Format(DisplayWeight(.ME_AllowableMilk), "0.0")
            Else
                strMEMilk = RM.GetString("N/A")
            End If

            If Not Double.IsNaN(.MP_AllowableMilk) Then
                strMPMilk = Format(DisplayWeight(.MP_AllowableMilk), "0.0")
            Else
                strMPMilk = RM.GetString("N/A")
            End If

            strForageConc = Format(.GIT.ForageConc * 100, "0.00")
        End With

        ' Each value is labelled as a leading space, a localized label, an optional unit in
        ' parentheses, a colon and two spaces, then the number. Currency comes from
        ' My.Settings.CurrencyUnits.
        strCredit = " " & RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & "):  " & strCredit
        strCredit2 = " " & RM.GetString("IOFC") & " (" & My.Settings.CurrencyUnits & "):  " & strCredit2
        ' Only the unit label is chosen here from My.Settings.Metric. The number was already
        ' passed through DisplayWeight, so both must agree on which unit system is active.
        If My.Settings.Metric Then strDMI = " " & RM.GetString("DMI") & " " & RM.GetString("(kg/day)") & ":  " & strActDMI Else strDMI = " " & RM.GetString("DMI") & " " & RM.GetString("(lbs/day)") & ":  " & strActDMI
        strModelDMI = " " & RM.GetString("Model") & ":  " & strModelDMI
        strPercentModel = " " & RM.GetString("% Model") & ":  " & strPercentModel
        ' The energy unit text comes from Get_Energy_Units, paired with the DisplayEnergy
        ' conversion applied to the ME balance.
        strMEBal = " " & RM.GetString("ME Bal") & " (" & Get_Energy_Units() & ")" & ":  " & strMEBal
        strMPBal = " " & RM.GetString("MP Bal") & " " & RM.GetString("(g)") & ":  " & strMPBal
        strNE_MP = " " & RM.GetString("NP/MP") & " " & RM.GetString("(%)") & ":  " & strNE_MP
        strPercentBioMP = " " & RM.GetString("Bact. MP") & " " & RM.GetString("(%MP)") & ":  " & strPercentBioMP
        strCP = " " & RM.GetString("CP") & " " & RM.GetString("(%)") & ":  " & strCP
        strRUP = " " & RM.GetString("RUP") & " " & RM.GetString("(%CP)") & ":  " & strRUP
        strLcfa = " " & RM.GetString("LCFA") & " " & RM.GetString("(%)") & ":  " & strLcfa
        strEE = " " & RM.GetString("EE") & " " & RM.GetString("(%)") & ":  " & strEE
        strNDF = " " & RM.GetString("aNDFom") & " " & RM.GetString("(%DM)") & ":  " & strNDF
        strForageNDF = " " & RM.GetString("Forage NDF") & " " & RM.GetString("(%NDF)") & ":  " & strForageNDF
        strPercentForageDM = " " & RM.GetString("Forage NDF") & " " & RM.GetString("(%DM)") & ":  " & strPercentForageDM
        strPeNDF = " " & RM.GetString("peNDF") & " " & RM.GetString("(%)") & ":  " & strPeNDF
        strLignin_perDM = " " & RM.GetString("Lignin") & " " & RM.GetString("(%DM)") & ":  " & strLignin_perDM
        strLignin_perNDF = " " & RM.GetString("Lignin") & " " & RM.GetString("(%NDF)") & ":  " & strLignin_perNDF
        strNFC = " " & RM.GetString("NFC") & " " & RM.GetString("(%)") & ":  " & strNFC
        strSilacid = " " & RM.GetString("Silage Acids") & " " & RM.GetString("(%)") & ":  " & strSilacid
        strSugar = " " & RM.GetString("Sugar") & " " & RM.GetString("(%)") & ":  " & strSugar
        strStarch = " " & RM.GetString("Starch") & " " & RM.GetString("(%)") & ":  " & strStarch
        strSolFiber = " " & RM.GetString("Sol. Fiber") & " " & RM.GetString("(%)") & ":  " & strSolFiber
        strPercentFermentableC = " " & RM.GetString("Fermentable CHO (%CHO)") & ":  " & strPercentFermentableC
        strPercentFermentableCHO = " " & RM.GetString("Fermentable CHO (%DM)") & ":  " & strPercentFermentableCHO
        strLys_Met = " " & RM.GetString("LYS:MET") & ":  " & strLys_Met_Req
        ' Section titles carry no leading space or colon, because they are centered and underlined
        ' in their own cells.
        strTitle2 = RM.GetString("Rumen N Balance")
        strPep = " " & RM.GetString("Pept") & " " & RM.GetString("(g)") & ":  " & strPep
        strPerPepReq = " " & RM.GetString("% Rqd") & ":  " & strPerPepReq
        strNH3 = " " & RM.GetString("Pept & NH3") & " " & RM.GetString("(g)") & ":  " & strNH3
        strPerNH3Req = " " & RM.GetString("% Rqd") & ":  " & strPerNH3Req
        strTitle3 = RM.GetString("Amino Acid Balance")
        strMetBal = " " & RM.GetString("MET") & " " & RM.GetString("(g)") & ":  " & strMetBal
        strPerMetReq = " " & RM.GetString("MET") & " " & RM.GetString("(%Rqd)") & ":  " & strPerMetReq
        strPerMetMP = " " & RM.GetString("MET") & " " & RM.GetString("(%MP)") & ":  " & strPerMetMP
        strLysBal = " " & RM.GetString("LYS") & " " & RM.GetString("(g)") & ":  " & strLysBal
        strPerLysReq = " " & RM.GetString("LYS") & " " & RM.GetString("(%Rqd)") & ":  " & strPerLysReq
        strPerLysMP = " " & RM.GetString("LYS") & " " & RM.GetString("(%MP)") & ":  " & strPerLysMP
        strTitle4 = RM.GetString("ME & MP Production")
        ' The milk block's column headers: yield with a unit chosen by the metric setting, then
        ' fat and true protein percentages.
        If My.Settings.Metric Then strMP = RM.GetString("Milk") & " " & RM.GetString("(kg)") Else strMP = RM.GetString("Milk") & " " & RM.GetString("(lbs)")
        strMilkFatTitle = RM.GetString("Fat") & " " & RM.GetString("(%)")
        strMilkPTitle = RM.GetString("TP") & " " & RM.GetString("(%)")
        ' Row headers for the milk block: target, ME-allowable and MP-allowable. The MP header
        ' takes its colon from RM rather than a literal.
        strTitle4a = RM.GetString("Trg") & ": "
        strTitle5 = RM.GetString("ME") & ": "
        strTitle6 = RM.GetString("MP") & RM.GetString(": ")
        strPerCP = " " & RM.GetString("Ration DM") & " " & RM.GetString("(%)") & ":  " & strPerCP
        strForageConc = " " & RM.GetString("Forage DM") & " " & RM.GetString("(%)") & ":  " & strForageConc
        'Build CNCPS evaluation table
        With RT
            ' The 8-point table font applies to every cell unless a cell sets its own font, as the
            ' section titles do.
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            iRow = 0
            .Cells(iRow, 0).Text = strCredit
            .Cells(iRow, 0).SpanCols = 2
            .Cells(iRow, 2).Text = strCredit2
            .Cells(iRow, 2).SpanCols = 2
            ' Empty cells are still spanned so that each row divides into the same three column
            ' pairs.
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            .Cells(iRow, 0).Text = strDMI
            .Cells(iRow, 0).SpanCols = 2
            .Cells(iRow, 2).Text = strModelDMI
            .Cells(iRow, 2).SpanCols = 2
            .Cells(iRow, 4).Text = strPercentModel
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            ' An empty full-width row separates intake and cost from the nutrient figures.
            .Cells(iRow, 0).SpanCols = 6

            iRow += 1
            .Cells(iRow, 0).Text = strMEBal
            .Cells(iRow, 0).SpanCols = 2
            .Cells(iRow, 2).Text = strCP
            .Cells(iRow, 2).SpanCols = 2
            .Cells(iRow, 4).Text = strNDF
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            .Cells(iRow, 0).Text = strMPBal
            .Cells(iRow, 0).SpanCols = 2
            .Cells(iRow, 2).Text = strRUP
            .Cells(iRow, 2).SpanCols = 2
            .Cells(iRow, 4).Text = strForageNDF
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            .Cells(iRow, 0).Text = strNE_MP
            .Cells(iRow, 0).SpanCols = 2
            .Cells(iRow, 2).Text = strLcfa
            .Cells(iRow, 2).SpanCols = 2
            .Cells(iRow, 4).Text = strPercentForageDM
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            .Cells(iRow, 0).Text = strPercentBioMP
            .Cells(iRow, 0).SpanCols = 2
            .Cells(iRow, 2).Text = strEE
            .Cells(iRow, 2).SpanCols = 2
            .Cells(iRow, 4).Text = strPeNDF
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            ' The left four columns are merged and left empty while the right column continues the
            ' composition list with the two lignin figures.
            .Cells(iRow, 0).SpanCols = 4
            .Cells(iRow, 4).Text = strLignin_perDM
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            .Cells(iRow, 0).SpanCols = 4
            .Cells(iRow, 4).Text = strLignin_perNDF
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            ' The two underlined titles sit over the left and middle pairs. The cells below them
            ' split into single columns, one per nitrogen or amino acid figure.
            .Cells(iRow, 0).Text = strTitle2
            .Cells(iRow, 0).SpanCols = 2
            .Cells(iRow, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 0).Style.Font = fntUnderline

            .Cells(iRow, 2).Text = strTitle3
            .Cells(iRow, 2).SpanCols = 2
            .Cells(iRow, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 2).Style.Font = fntUnderline

            .Cells(iRow, 4).Text = strNFC
            .Cells(iRow, 4).SpanCols = 2

            ' Under the titles, column 0 holds peptide, column 1 peptide and NH3, column 2 MET and
            ' column 3 LYS. This row holds grams and the next holds percent required.
            iRow += 1
            .Cells(iRow, 0).Text = strPep
            .Cells(iRow, 1).Text = strNH3
            .Cells(iRow, 2).Text = strMetBal
            .Cells(iRow, 3).Text = strLysBal
            .Cells(iRow, 4).Text = strSilacid
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            .Cells(iRow, 0).Text = strPerPepReq
            .Cells(iRow, 1).Text = strPerNH3Req
            .Cells(iRow, 2).Text = strPerMetReq
            .Cells(iRow, 3).Text = strPerLysReq
            .Cells(iRow, 4).Text = strSugar
            .Cells(iRow, 4).SpanCols = 2

            ' The percent-of-MP row for MET and LYS, followed by the LYS:MET ratio placed under
            ' the MET column.
            iRow += 1
            .Cells(iRow, 0).SpanCols = 2
            .Cells(iRow, 2).Text = strPerMetMP
            .Cells(iRow, 3).Text = strPerLysMP
            .Cells(iRow, 4).Text = strStarch
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            .Cells(iRow, 0).SpanCols = 2
            .Cells(iRow, 2).Text = strLys_Met
            .Cells(iRow, 4).Text = strSolFiber
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            ' The last two composition rows use only the right pair; the other columns stay
            ' unspanned and empty.
            .Cells(iRow, 4).Text = strPercentFermentableC
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            .Cells(iRow, 4).Text = strPercentFermentableCHO
            .Cells(iRow, 4).SpanCols = 2

            iRow += 1
            ' A second full-width blank row separates the nutrient section from the milk
            ' production block.
            .Cells(iRow, 0).SpanCols = 6

            iRow += 1
            .Cells(iRow, 0).Text = strTitle4
            .Cells(iRow, 0).Style.Font = fntUnderline
            .Cells(iRow, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 0).SpanCols = 4
            .Cells(iRow, 4).SpanCols = 2

            ' Column 0 is left blank here, so it lines up with the row labels below.
            iRow += 1
            .Cells(iRow, 1).Text = strMP
            .Cells(iRow, 2).Text = strMilkFatTitle
            .Cells(iRow, 3).Text = strMilkPTitle
            .Cells(iRow, 4).Text = strPerCP
            .Cells(iRow, 4).SpanCols = 2
            .Cells(iRow, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 3).Style.TextAlignHorz = AlignHorzEnum.Center

            iRow += 1
            ' Row labels are right-aligned so they sit against the values in column 1. The right
            ' pair continues with forage DM on this row only.
            .Cells(iRow, 0).Text = strTitle4a & " "
            .Cells(iRow, 1).Text = strMilkCP
            .Cells(iRow, 2).Text = strMilkFat
            .Cells(iRow, 3).Text = strMilkP
            .Cells(iRow, 4).Text = strForageConc
            .Cells(iRow, 4).SpanCols = 2
            .Cells(iRow, 0).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells(iRow, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 3).Style.TextAlignHorz = AlignHorzEnum.Center

            iRow += 1
            ' The ME- and MP-allowable rows show milk yield only. Their fat and protein cells are
            ' always the N/A text.
            .Cells(iRow, 0).Text = strTitle5 & " "
            .Cells(iRow, 1).Text = strMEMilk
            .Cells(iRow, 2).Text = RM.GetString("N/A")
            .Cells(iRow, 3).Text = RM.GetString("N/A")
            .Cells(iRow, 4).SpanCols = 2
            .Cells(iRow, 0).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells(iRow, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 3).Style.TextAlignHorz = AlignHorzEnum.Center

            iRow += 1
            .Cells(iRow, 0).Text = strTitle6 & " "
            .Cells(iRow, 1).Text = strMPMilk
            .Cells(iRow, 2).Text = RM.GetString("N/A")
            .Cells(iRow, 3).Text = RM.GetString("N/A")
            .Cells(iRow, 4).SpanCols = 2
            .Cells(iRow, 0).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells(iRow, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(iRow, 3).Style.TextAlignHorz = AlignHorzEnum.Center

            ' Six columns of 3 inches each make up the 18-inch table width set below.
            .Cols(0).Width = New Unit(3, UnitTypeEnum.Inch)
            .Cols(1).Width = New Unit(3, UnitTypeEnum.Inch)
            .Cols(2).Width = New Unit(3, UnitTypeEnum.Inch)
            .Cols(3).Width = New Unit(3, UnitTypeEnum.Inch)
            .Cols(4).Width = New Unit(3, UnitTypeEnum.Inch)
            .Cols(5).Width = New Unit(3, UnitTypeEnum.Inch)
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(3).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(4).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(5).Style.TextAlignHorz = AlignHorzEnum.Left
            y = 0
            ' iRow is reused as the loop counter over every row addressed above. With the current
            ' layout that is 22 rows, so y ends at 22 * 0.5 = 11 inches, which becomes the table
            ' height.
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Height = New Unit(0.5, UnitTypeEnum.Inch)
                y += 0.5
            Next
            .Width = New Unit(18, UnitTypeEnum.Inch)
            .Height = New Unit(y, UnitTypeEnum.Inch)
            ' Black grid lines are drawn on all cell borders, including the empty spacer cells.
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        ' The returned table is not added to Doc here; placing it is left to the caller.
        Return RT
    End Function

End Module
