' Builds the version-1 summary results report for one clsCattle into a C1PrintDocument, spread
' over two pages. Version_1_Summary_Results_Report first reads C's computed values and formats
' each into a display string. These cover intakes, diet concentrations, requirements and balances,
' minerals, N and P flows, and additives. Where a divisor is zero, or a value does not apply to
' C.AnimalType or to a non-milking animal, the string becomes RM.GetString("N/A") or a dash. The
' second half builds RenderTable objects and places them in a left column at x 2.75 and a right
' column near x 12 by explicit X and Y values, tracking vertical position with curY, curY2 and
' RightAdjustedY. The tables are appended to Doc.Body only after all are built, with a page break
' between the first-page and second-page groups.
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview

Partial Module mod_ReportsCode

#Region "Version 1 Summary"

    ''' <summary>
    ''' Doc, curX and curY are passed ByRef. When the method returns, curY holds the bottom of
    ''' rTbl16 plus a half-inch gap. All strings are formatted before any table is built, so every
    ''' table can read any string. AddPageBreak only appends a trailing break after this report's
    ''' content.
    ''' </summary>
    Sub Version_1_Summary_Results_Report(ByRef Doc As C1PrintDocument, C As clsCattle, ByRef curX As Single, ByRef curY As Single, _
                                         Optional ByVal AddPageBreak As Boolean = False)

        ' The scalar strings start empty and are overwritten in the formatting section below. Each
        ' gets either a formatted number or the localized N/A text when its value does not apply
        ' or its divisor is zero.
        Dim strDMFed As String = ""
        Dim strPredDMI As String = ""
        Dim strDMIFed As String = ""
        Dim strDMPcntofAF As String = ""
        Dim strCostPerHeadPerDay As String = ""
        Dim strCostPerUnit As String = ""
        Dim strECMFG As String = ""
        Dim strCostPerGain As String = ""
        Dim strIOFC As String = ""
        Dim strMilkFeed As String = ""
        Dim strECMFeed As String = ""
        Dim strFeedGain As String = ""
        Dim strCP As String = ""
        Dim strSP As String = ""
        Dim strRDP As String = ""
        Dim strEE As String = ""
        Dim strNFC As String = ""
        Dim strCHO_ferm As String = ""
        Dim strLCFA As String = ""
        Dim strTotalUnsat As String = ""
        Dim strAsh As String = ""
        Dim strForage As String = ""
        Dim strNDF As String = ""
        Dim strForageNDF As String = ""
        Dim strForageNDFperNDF As String = ""
        Dim strForageNDFperBW As String = ""
        Dim strMEng As String = ""
        Dim strNEl As String = ""
        Dim strNEm As String = ""
        Dim strNEg As String = ""
        ' Indices 0 to 7 hold carbohydrate pools and 8 to 12 hold protein pools, in the row order
        ' rTbl7 writes them. staAADeficient gets each pool's intake and staAAPerMet its
        ' concentration times 100.
        Dim staAADeficient(13) As String
        Dim staAAPerMet(13) As String
        Dim strMEng_Total_Supply As String = ""
        Dim strMP_Total_Supply As String = ""
        Dim strMEng_Req As String = ""
        Dim strMP_Req As String = ""
        Dim strMEng_Uterus_Req As String = ""
        Dim strMP_Uterus_Req As String = ""
        Dim strMEng_MG_Req As String = ""
        Dim strMP_MG_Req As String = ""
        Dim strMEng_Growth_Req As String = ""
        Dim strMP_Growth_Req As String = ""
        Dim strMEng_Bal As String = ""
        Dim strMP_Bal As String = ""
        Dim strMEng_Per_Req As String = ""
        Dim strMP_Per_Req As String = ""
        Dim strInMilk As String = ""
        Dim strInECM As String = ""
        Dim strInMilkFG As String = ""
        Dim strInMilkAllowable As String = ""
        Dim strExMilkAllowable As String = ""
        Dim strMilkFG As String = ""
        Dim strAAAllowableMilk As String = ""
        Dim strDaysToChangeBCS As String = ""
        Dim strPep_Req As String = ""
        Dim strNH3_Req As String = ""
        Dim strpH As String = ""
        Dim strpeNDF As String = ""
        Dim strMP_from_Bac As String = ""
        Dim strMUN As String = ""
        Dim strUreaCost As String = ""
        Dim strMetPrctRqd As String = ""
        Dim strMetPrctMP As String = ""
        Dim strLysPrctRqd As String = ""
        Dim strLysPrctMP As String = ""
        Dim strHisPrctRqd As String = ""
        Dim strHisPrctMP As String = ""
        Dim strLysToMet As String = ""
        ' These 23 labels define the index scheme shared with staDietMin, staDietReq, staDietOrg
        ' and the 0 To 22 loops. Adding or reordering a mineral means changing all of them
        ' together.
        Dim staMineralNames As String() = {RM.GetString("Ca"), RM.GetString("P"), RM.GetString("Mg"), RM.GetString("K"), _
                                            RM.GetString("S"), RM.GetString("Na"), RM.GetString("Cl"), RM.GetString("Fe"), _
                                            RM.GetString("Mn"), RM.GetString("Cu"), RM.GetString("Zn"), RM.GetString("I"), _
                                            RM.GetString("Se"), RM.GetString("Co"), RM.GetString("Vit-A"), RM.GetString("Vit-D"), _
                                            RM.GetString("Vit-E"), RM.GetString("DCAD1"), RM.GetString("DCAD2"), _
                                            RM.GetString("Niacin"), RM.GetString("Biotin"), RM.GetString("Choline"), RM.GetString("Chromium")}
        Dim staDietMin(23) As String 'Minerals
        Dim staDietReq(23) As String 'Minerals Req
        Dim staDietOrg(23) As String 'Minerals Organic
        Dim strNIntake As String = ""
        Dim strPIntake As String = ""
        Dim strNProduction As String = ""
        Dim strPProduction As String = ""
        Dim strNUrine As String = ""
        Dim strPUrine As String = ""
        Dim strNFeces As String = ""
        Dim strPFeces As String = ""
        Dim strNEfficiency As String = ""
        Dim strPEfficiency As String = ""
        Dim strFecalWatProd As String = ""
        Dim strUrineWatProd As String = ""
        Dim strTotalWetProduction As String = ""
        Dim strNtoProdN As String = ""
        Dim strNtoUrineN As String = ""
        Dim strNtoUN As String = ""
        Dim strPtoProdP As String = ""
        Dim strPUN As String = ""
        ' These 14 additive labels are indexed 0 to 13, matching staDietMedsMin and staDietMedsMax
        ' and the 0 To 13 loop that fills rTbl16.
        Dim staDietMedsMinDescriptors As String() = {RM.GetString("Monensin"), RM.GetString("Lasalocid"), RM.GetString("Decoquinate"), RM.GetString("Yeast"), _
                                            RM.GetString("Beta Agonist"), RM.GetString("Virginiamycin"), RM.GetString("Aureomycin"), RM.GetString("Chlortetracycline"), _
                                            RM.GetString("Oxytetracycline"), RM.GetString("Salinomycin"), RM.GetString("Zinc Bacitracin"), RM.GetString("Enzymes"), _
                                            RM.GetString("Toxin Binders"), RM.GetString("Flavor")}
        ' At each index, Min holds the formatted *_Total value and Max the *_DietConc value.
        ' rTbl16 shows them under the Total and Diet Conc. headers.
        Dim staDietMedsMin(14) As String
        Dim staDietMedsMax(14) As String

        strDMFed = Format(DisplayWeight(C.TotalDMFed), "0.000")
        ' Lactating cows show a range built from two predictions: PredDMI 21.5 and PredDMI_NRC
        ' 23.0 give "21.500 - 23.000". Other types show PredDMI alone. The ratio below always
        ' divides by PredDMI, the first number of that range.
        If C.AnimalType = "Lactating Dairy Cow" Then
            strPredDMI = Format(DisplayWeight(C.PredDMI), "0.000") & " - " & Format(DisplayWeight(C.PredDMI_NRC), "0.000")
        Else
            strPredDMI = Format(DisplayWeight(C.PredDMI), "0.000")
        End If
        ' This is DM fed over predicted DMI as a percentage: 22 fed over 20 predicted gives 110.0.
        ' A zero or negative prediction gives N/A instead of a division.
        If C.PredDMI > 0 Then
            strDMIFed = Format(C.TotalDMFed / C.PredDMI * 100, "0.0")
        Else
            strDMIFed = RM.GetString("N/A")
        End If
        ' Without a recipe, DM%, cost per head and both cost-per-unit strings become N/A. DM%
        ' divides DM fed by the recipe's as-fed total for that DM, so 22 over 44 gives 50.0.
        If C.Ration.Recipe IsNot Nothing Then
            strDMPcntofAF = Format(C.TotalDMFed / C.Ration.Recipe.Get_TotalAsFed(C.TotalDMFed) * 100, "0.0")
            If C.Ration.Recipe IsNot Nothing Then
                ' Cost per head is the recipe's TotalCost for the DM fed, prefixed with the
                ' currency text from My.Settings.CurrencyUnits.
                strCostPerHeadPerDay = My.Settings.CurrencyUnits & " " & Format(C.Ration.Recipe.TotalCost(C.TotalDMFed), "0.00")
                ' Milking animals are costed per 100 units of milk and of energy-corrected milk.
                ' Otherwise the same two strings carry cost per unit of gain. The rTbl5 labels
                ' switch on the same MilkProduction test.
                If C.MilkProduction > 0 Then
                    ' The metric branch divides milk by 100 and the imperial branch by 45.4 before
                    ' the cost is divided by the result. With cost 6.00 and milk 30, metric gives
                    ' 6 / 0.30 = 20.00 and imperial gives 6 / (30 / 45.4) = 9.08. MilkProduction
                    ' is used here without DisplayWeight.
                    If My.Settings.Metric Then
                        strCostPerUnit = My.Settings.CurrencyUnits & " " & Format(C.Ration.Recipe.TotalCost(C.TotalDMFed) / (C.MilkProduction / 100), "0.00")
                        strECMFG = My.Settings.CurrencyUnits & " " & Format(C.Ration.Recipe.TotalCost(C.TotalDMFed) / (C.MG.Energy_Corrected_Milk / 100), "0.00")
                    Else
                        strCostPerUnit = My.Settings.CurrencyUnits & " " & Format(C.Ration.Recipe.TotalCost(C.TotalDMFed) / (C.MilkProduction / 45.4), "0.00")
                        strECMFG = My.Settings.CurrencyUnits & " " & Format(C.Ration.Recipe.TotalCost(C.TotalDMFed) / (C.MG.Energy_Corrected_Milk / 45.4), "0.00")
                    End If
                Else
                    ' Inputted gain cost is cost divided by DisplayWeight(ADG), so 6.00 over a
                    ' displayed gain of 1.5 gives 4.00. A zero or negative ADG gives N/A.
                    If C.ADG > 0 Then
                        strCostPerUnit = My.Settings.CurrencyUnits & " " & Format(C.Ration.Recipe.TotalCost(C.TotalDMFed) / DisplayWeight(C.ADG), "0.00")
                    Else
                        strCostPerUnit = RM.GetString("N/A")
                    End If
                    ' Limiting gain is the smaller of ME_AllowableGain and MP_AllowableGain. Cost
                    ' over its DisplayWeight value fills strECMFG, which the gain branch of rTbl5
                    ' labels as the Limiting cost per gain.
                    If Math.Min(C.ME_AllowableGain, C.MP_AllowableGain) > 0 Then
                        strECMFG = My.Settings.CurrencyUnits & " " & Format(C.Ration.Recipe.TotalCost(C.TotalDMFed) / DisplayWeight(Math.Min(C.ME_AllowableGain, C.MP_AllowableGain)), "0.00")
                    Else
                        strECMFG = RM.GetString("N/A")
                    End If
                End If
            Else
                strCostPerHeadPerDay = RM.GetString("N/A")
                strCostPerUnit = RM.GetString("N/A")
                strECMFG = RM.GetString("N/A")
            End If
        Else
            strDMPcntofAF = RM.GetString("N/A")
            strCostPerHeadPerDay = RM.GetString("N/A")
            strCostPerUnit = RM.GetString("N/A")
            strECMFG = RM.GetString("N/A")
        End If
        ' Only these three types get income figures; every other type, Dry Cow included, gets N/A.
        ' strCostPerGain receives C.IOFC and fills the IOFC row, and strIOFC receives C.IOpurFC
        ' and fills the IOpurFC row. Both calls take the same nine Farm arguments in the same
        ' order.
        Select Case C.AnimalType
            Case "Lactating Dairy Cow", "Replacement Heifer", "Growing/Finishing"
                strCostPerGain = My.Settings.CurrencyUnits & " " & Format(C.IOFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue), "0.00")
                strIOFC = My.Settings.CurrencyUnits & " " & Format(C.IOpurFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue), "0.00")
            Case Else
                strCostPerGain = RM.GetString("N/A")
                strIOFC = RM.GetString("N/A")
        End Select
        ' Growing types get Feed:Gain, Dry Cow gets no ratio, and every other type, lactating cows
        ' included, gets Milk:Feed and ECM:Feed. rTbl5 picks its rows by MilkProduction instead,
        ' so a Case Else animal with zero milk shows a Feed:Gain row holding N/A.
        Select Case C.AnimalType
            Case "Replacement Heifer", "Growing/Finishing"
                strMilkFeed = RM.GetString("N/A")
                strECMFeed = RM.GetString("N/A")
                ' This is DM fed over the limiting allowable gain, with no DisplayWeight on either
                ' side: 8 over min(1.2, 1.0) gives 8.00.
                If Math.Min(C.ME_AllowableGain, C.MP_AllowableGain) > 0 Then
                    strFeedGain = Format(C.TotalDMFed / Math.Min(C.ME_AllowableGain, C.MP_AllowableGain), "0.00")
                Else
                    strFeedGain = RM.GetString("N/A")
                End If
            Case "Dry Cow"
                strMilkFeed = RM.GetString("N/A")
                strECMFeed = RM.GetString("N/A")
                strFeedGain = RM.GetString("N/A")
            Case Else
                If C.TotalDMFed > 0 Then
                    ' This is limiting allowable milk over DM fed: min(40, 36) / 24 = 1.50. The
                    ' ECM ratio uses ME_AllowableECM and MP_AllowableECM the same way.
                    strMilkFeed = Format(Math.Min(C.ME_AllowableMilk, C.MP_AllowableMilk) / C.TotalDMFed, "0.00")
                    strECMFeed = Format(Math.Min(C.ME_AllowableECM, C.MP_AllowableECM) / C.TotalDMFed, "0.00")
                Else
                    strMilkFeed = RM.GetString("N/A")
                    strECMFeed = RM.GetString("N/A")
                End If
                strFeedGain = RM.GetString("N/A")
        End Select
        ' All diet composition values share one zero-DM guard. CP divides directly by TotalDMFed,
        ' while EE, NFC and LCFA intakes are first divided by 1000, so those intakes sit on a
        ' scale 1000 times that of TotalDMFed.
        If C.TotalDMFed > 0 Then
            strCP = Format(C.GIT.Total_CP_Intake / C.TotalDMFed * 100, "0.0")
            ' RDP and ash arrive as fractions of DM and are only multiplied by 100. They do not
            ' use TotalDMFed, although they still fall to N/A under its guard.
            strRDP = Format(C.GIT.per_RDP_of_DM * 100, "0.00")
            ' Total_EE_Intake 1100 with 22 DM fed gives 1100 / 1000 / 22 * 100 = 5.0.
            strEE = Format(C.GIT.Total_EE_Intake / 1000 / C.TotalDMFed * 100, "0.0")
            strNFC = Format(C.GIT.Total_NFC_Intake / 1000 / C.TotalDMFed * 100, "0.0")
            strLCFA = Format(C.GIT.Total_LCFA_Intake / 1000 / C.TotalDMFed * 100, "0.0")
            ' Five fatty acid intakes are summed and shown as an absolute amount, labelled g/day
            ' in rTbl6, not as a percent of DM.
            strTotalUnsat = Format(C.GIT.Total_C16_1_Intake + C.GIT.Total_C18_1_Trans_Intake + C.GIT.Total_C18_1_Cis_Intake + C.GIT.Total_C18_2_Intake + C.GIT.Total_C18_3_Intake, "0.0")
            strAsh = Format(C.GIT.AshConc * 100, "0.00")
            strForage = Format(C.GIT.Total_Forage_Intake / C.TotalDMFed * 100, "0.0")
            strNDF = Format(C.GIT.Total_NDF_Intake / C.TotalDMFed * 100, "0.00")
            strForageNDF = Format(C.GIT.Total_ForageNDF_Intake / C.TotalDMFed * 100, "0.00")
        Else
            strCP = RM.GetString("N/A")
            strRDP = RM.GetString("N/A")
            strEE = RM.GetString("N/A")
            strNFC = RM.GetString("N/A")
            strLCFA = RM.GetString("N/A")
            strTotalUnsat = RM.GetString("N/A")
            strAsh = RM.GetString("N/A")
            strForage = RM.GetString("N/A")
            strNDF = RM.GetString("N/A")
            strForageNDF = RM.GetString("N/A")
        End If
        ' Soluble protein is shown as a whole-number percent of CP: 1200 of 3600 gives 33. It is
        ' guarded on CP intake, not on DM fed.
        If C.GIT.Total_CP_Intake > 0 Then
            strSP = Format(C.GIT.Total_SP_Intake / C.GIT.Total_CP_Intake * 100, "0")
        Else
            strSP = RM.GetString("N/A")
        End If
        ' Energy concentrations pass through DisplayPerWeight first and DisplayEnergy second.
        ' rTbl6 labels them with Get_Energy_Units() and perkgORlb() to match.
        strMEng = Format(DisplayEnergy(DisplayPerWeight(C.GIT.ME_Conc)), "0.00")
        strNEl = Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEl_Conc)), "0.00")
        strNEm = Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEm_Conc)), "0.00")
        strNEg = Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEg_Conc)), "0.00")
        ' Fermentable carbohydrate from the rumen object is divided by 1000, like the EE and NFC
        ' intakes, and shown as a percent of total carbohydrate intake.
        If C.GIT.Total_CHO_Intake > 0 Then
            strCHO_ferm = Format(C.GIT.Rumen.Total_FermentableCHO / 1000 / C.GIT.Total_CHO_Intake * 100, "0.0")
        Else
            strCHO_ferm = RM.GetString("N/A")
        End If
        ' Forage NDF is shown as a share of total NDF: 6 of 9 gives 66.67.
        If C.GIT.Total_NDF_Intake > 0 Then
            strForageNDFperNDF = Format(C.GIT.Total_ForageNDF_Intake / C.GIT.Total_NDF_Intake * 100, "0.00")
        Else
            strForageNDFperNDF = RM.GetString("N/A")
        End If
        ' Forage NDF is shown relative to C.FBW times 100; a zero or negative FBW gives N/A.
        If C.FBW > 0 Then
            strForageNDFperBW = Format(C.GIT.Total_ForageNDF_Intake / C.FBW * 100, "0.00")
        Else
            strForageNDFperBW = RM.GetString("N/A")
        End If
        ' Each pool intake is formatted to one decimal. The rTbl7 loop writes index i into row i +
        ' 1, below the header row.
        staAADeficient(0) = Format(C.GIT.Total_CHO_A1_Intake, "0.0")
        staAADeficient(1) = Format(C.GIT.Total_CHO_A2_Intake, "0.0")
        staAADeficient(2) = Format(C.GIT.Total_CHO_A3_Intake, "0.0")
        staAADeficient(3) = Format(C.GIT.Total_CHO_A4_Intake, "0.0")
        staAADeficient(4) = Format(C.GIT.Total_CHO_B1_Intake, "0.0")
        staAADeficient(5) = Format(C.GIT.Total_CHO_B2_Intake, "0.0")
        staAADeficient(6) = Format(C.GIT.Total_CHO_B3_Intake, "0.0")
        staAADeficient(7) = Format(C.GIT.Total_CHO_C_Intake, "0.0")
        staAADeficient(8) = Format(C.GIT.Total_Prot_A_Intake, "0.0")
        staAADeficient(9) = Format(C.GIT.Total_Prot_B1_Intake, "0.0")
        staAADeficient(10) = Format(C.GIT.Total_Prot_B2_Intake, "0.0")
        staAADeficient(11) = Format(C.GIT.Total_Prot_B3_Intake, "0.0")
        staAADeficient(12) = Format(C.GIT.Total_Prot_C_Intake, "0.0")
        ' Pool concentrations are fractions scaled by 100 for the %DM column, so 0.045 becomes
        ' 4.5.
        staAAPerMet(0) = Format(C.GIT.CHO_A1_Conc * 100, "0.0")
        staAAPerMet(1) = Format(C.GIT.CHO_A2_Conc * 100, "0.0")
        staAAPerMet(2) = Format(C.GIT.CHO_A3_Conc * 100, "0.0")
        staAAPerMet(3) = Format(C.GIT.CHO_A4_Conc * 100, "0.0")
        staAAPerMet(4) = Format(C.GIT.CHO_B1_Conc * 100, "0.0")
        staAAPerMet(5) = Format(C.GIT.CHO_B2_Conc * 100, "0.0")
        staAAPerMet(6) = Format(C.GIT.CHO_B3_Conc * 100, "0.0")
        staAAPerMet(7) = Format(C.GIT.CHO_C_Conc * 100, "0.0")
        staAAPerMet(8) = Format(C.GIT.Prot_A_Conc * 100, "0.0")
        staAAPerMet(9) = Format(C.GIT.Prot_B1_Conc * 100, "0.0")
        staAAPerMet(10) = Format(C.GIT.Prot_B2_Conc * 100, "0.0")
        staAAPerMet(11) = Format(C.GIT.Prot_B3_Conc * 100, "0.0")
        staAAPerMet(12) = Format(C.GIT.Prot_C_Conc * 100, "0.0")
        ' ME values pass through DisplayEnergy and show one decimal. MP values are shown without
        ' conversion: supply and maintenance as whole numbers, the other MP rows with one decimal.
        strMEng_Total_Supply = Format(DisplayEnergy(C.MEng_Total_Supply), "0.0")
        strMP_Total_Supply = Format(C.MP_Total_Supply, "0")
        strMEng_Req = Format(DisplayEnergy(C.ME_Req), "0.0")
        strMP_Req = Format(C.MP_Maint_Req, "0")
        strMEng_Uterus_Req = Format(DisplayEnergy(C.Uterus.MEng_Req), "0.0")
        strMP_Uterus_Req = Format(C.Uterus.MP_Req, "0.0")
        strMEng_MG_Req = Format(DisplayEnergy(C.MG.MEng_Req), "0.0")
        strMP_MG_Req = Format(C.MG.MP_Req, "0.0")
        strMEng_Growth_Req = Format(DisplayEnergy(C.Growth.MEng_Req), "0.0")
        strMP_Growth_Req = Format(C.Growth.MP_Req, "0.0")
        strMEng_Bal = Format(DisplayEnergy(C.MEng_Balance), "0.0")
        strMP_Bal = Format(C.MP_Total_Bal, "0.0")
        ' Supply is shown as a whole-number percent of total requirement, so 60 supplied against
        ' 50 required gives 120. The ratio uses raw values, not DisplayEnergy results.
        strMEng_Per_Req = Format((C.MEng_Total_Supply / C.MEng_Total_Req) * 100, "0")
        strMP_Per_Req = Format((C.MP_Total_Supply / C.MP_Total_Req) * 100, "0")
        ' With milk, the inputted and allowable milk strings are filled and the gain strings
        ' become N/A; without milk, the reverse. strMilkFG carries ME_AllowableGain and
        ' strAAAllowableMilk carries MP_AllowableGain, both to three decimals, and strInMilkFG
        ' carries ADG.
        If C.MilkProduction > 0 Then
            strInMilk = Format(DisplayWeight(C.MilkProduction), "0.00")
            strInECM = Format(DisplayWeight(C.MG.Energy_Corrected_Milk), "0.00")
            strInMilkFG = RM.GetString("N/A")
            strInMilkAllowable = Format(DisplayWeight(C.ME_AllowableMilk), "0.00")
            strExMilkAllowable = Format(DisplayWeight(C.MP_AllowableMilk), "0.00")
            strMilkFG = RM.GetString("N/A")
            strAAAllowableMilk = RM.GetString("N/A")
        Else
            strInMilk = RM.GetString("N/A")
            strInECM = RM.GetString("N/A")
            strInMilkFG = Format(DisplayWeight(C.ADG), "0.00")
            strInMilkAllowable = RM.GetString("N/A")
            strExMilkAllowable = RM.GetString("N/A")
            strMilkFG = Format(DisplayWeight(C.ME_AllowableGain), "0.000")
            strAAAllowableMilk = Format(DisplayWeight(C.MP_AllowableGain), "0.000")
        End If
        ' Days to change body condition is shown as a whole number. rTbl10 words it as gain or
        ' lose by the sign of MEng_Balance_Pre_Reserves, not by this value.
        strDaysToChangeBCS = Format(C.Days_To_Change_BCS, "0")
        ' Rumen peptide and NH3 supply are shown as whole-number percents of requirement, and
        ' rumen pH to two decimals. All three are read directly from C.GIT.Rumen.
        strPep_Req = Format(C.GIT.Rumen.perPepReq, "0")
        strNH3_Req = Format(C.GIT.Rumen.perNH3Req, "0")
        strpH = Format(C.GIT.Rumen.pH, "0.00")
        ' peNDF is shown as a percent of DM, with its own zero-DM guard repeating the test used
        ' for the composition block.
        If C.TotalDMFed > 0 Then
            strpeNDF = Format(C.GIT.Total_peNDF_Intake / C.TotalDMFed * 100, "0.0")
        Else
            strpeNDF = RM.GetString("N/A")
        End If
        ' This is the bacterial share of total MP: 1200 of 2400 gives 50.0. A zero total gives
        ' N/A.
        If C.GIT.MP_Total > 0 Then
            strMP_from_Bac = Format(C.GIT.MP_Bact / C.GIT.MP_Total * 100, "0.0")
        Else
            strMP_from_Bac = RM.GetString("N/A")
        End If
        ' MUN is produced only for lactating cows, matching the row that rTbl10 adds only for that
        ' type.
        If C.AnimalType = "Lactating Dairy Cow" Then
            strMUN = Format(C.MUN, "0.0")
        Else
            strMUN = RM.GetString("N/A")
        End If
        ' Urea cost passes through DisplayEnergy, and its row in rTbl10 is labelled with the
        ' energy units.
        strUreaCost = Format(DisplayEnergy(C.Urea_Cost), "0.00")
        ' AA_per_Req and AA_to_MP are read at indices 0, 1 and 7 for the MET, LYS and HIS rows of
        ' rTbl8. The %MP strings get a literal percent sign appended, while the %Rqd strings do
        ' not.
        strMetPrctRqd = Format(C.AA_per_Req(0), "0.0")
        strMetPrctMP = Format(C.GIT.AA_to_MP(0), "0.00") & "%"
        strLysPrctRqd = Format(C.AA_per_Req(1), "0.0")
        strLysPrctMP = Format(C.GIT.AA_to_MP(1), "0.00") & "%"
        strHisPrctRqd = Format(C.AA_per_Req(7), "0.0")
        strHisPrctMP = Format(C.GIT.AA_to_MP(7), "0.00") & "%"
        ' LYS:MET divides the index-1 share by the index-0 share, so 6.6 over 2.2 gives 3.00. A
        ' zero or negative index-0 share gives N/A.
        If C.GIT.AA_to_MP(0) > 0 Then
            strLysToMet = Format(C.GIT.AA_to_MP(1) / C.GIT.AA_to_MP(0), "0.00")
        Else
            strLysToMet = RM.GetString("N/A")
        End If
        ' Organic shares start as dashes for all 23 rows. Only the Mn, Cu, Zn, Se, Co and Chromium
        ' entries are overwritten below.
        For i As Integer = 0 To 22
            staDietOrg(i) = "-"
        Next
        ' Indices 0 to 6 use per_ totals, 7 to 13 ppm totals, 14 to 16 vitamin totals through
        ' DisplayPerWeight, 17 and 18 the two DCAD values, and 19 to 22 other diet concentrations.
        ' Requirement shares are fractions turned into whole percents, so per_Ca_Req 1.15 shows as
        ' 115.
        staDietMin(0) = Format(C.GIT.per_Ca_Total, "0.00")
        staDietReq(0) = Format(C.per_Ca_Req * 100, "0")
        staDietMin(1) = Format(C.GIT.per_P_Total, "0.00")
        staDietReq(1) = Format(C.per_P_Req * 100, "0")
        staDietMin(2) = Format(C.GIT.per_Mg_Total, "0.00")
        staDietReq(2) = Format(C.per_Mg_Req * 100, "0")
        staDietMin(3) = Format(C.GIT.per_K_Total, "0.00")
        staDietReq(3) = Format(C.per_K_Req * 100, "0")
        staDietMin(4) = Format(C.GIT.per_S_Total, "0.00")
        staDietReq(4) = Format(C.per_S_Req * 100, "0")
        staDietMin(5) = Format(C.GIT.per_Na_Total, "0.00")
        staDietReq(5) = Format(C.per_Na_Req * 100, "0")
        staDietMin(6) = Format(C.GIT.per_Cl_Total, "0.00")
        staDietReq(6) = Format(C.per_Cl_Req * 100, "0")
        staDietMin(7) = Format(C.GIT.ppm_Fe_Total, "0.00")
        staDietReq(7) = Format(C.per_Fe_Req * 100, "0")
        staDietMin(8) = Format(C.GIT.ppm_Mn_Total, "0.00")
        staDietReq(8) = Format(C.per_Mn_Req * 100, "0")
        staDietOrg(8) = Format(C.GIT.per_Org_Manganese, "0.00")
        staDietMin(9) = Format(C.GIT.ppm_Cu_Total, "0.00")
        staDietReq(9) = Format(C.per_Cu_Req * 100, "0")
        staDietOrg(9) = Format(C.GIT.per_Org_Copper, "0.00")
        staDietMin(10) = Format(C.GIT.ppm_Zn_Total, "0.00")
        staDietReq(10) = Format(C.per_Zn_Req * 100, "0")
        staDietOrg(10) = Format(C.GIT.per_Org_Zinc, "0.00")
        staDietMin(11) = Format(C.GIT.ppm_I_Total, "0.00")
        staDietReq(11) = Format(C.per_I_Req * 100, "0")
        staDietMin(12) = Format(C.GIT.ppm_Se_Total, "0.00")
        staDietReq(12) = Format(C.per_Se_Req * 100, "0")
        staDietOrg(12) = Format(C.GIT.per_Org_Selenium, "0.00")
        staDietMin(13) = Format(C.GIT.ppm_Co_Total, "0.00")
        staDietReq(13) = Format(C.per_Co_Req * 100, "0")
        staDietOrg(13) = Format(C.GIT.per_Org_Cobalt, "0.00")
        staDietMin(14) = Format(DisplayPerWeight(C.GIT.KIU_kg_VitA_Total), "0.0")
        staDietReq(14) = Format(C.per_VitA_Req * 100, "0")
        staDietMin(15) = Format(DisplayPerWeight(C.GIT.KIU_kg_VitD_Total), "0.0")
        staDietReq(15) = Format(C.per_VitD_Req * 100, "0")
        staDietMin(16) = Format(DisplayPerWeight(C.GIT.IU_kg_VitE_Total), "0.0")
        staDietReq(16) = Format(C.per_VitE_Req * 100, "0")
        ' DCAD rows are whole numbers. Index 17 gets an empty requirement cell, while indices 18
        ' to 22 get a dash.
        staDietMin(17) = Format(C.DCAD1, "0")
        staDietReq(17) = ""
        staDietMin(18) = Format(C.DCAD2, "0")
        staDietReq(18) = "-"
        staDietMin(19) = Format(C.GIT.per_Niacin_Total, "0.00")
        staDietReq(19) = "-"
        staDietMin(20) = Format(C.GIT.Biotin_DietConc, "0.00")
        staDietReq(20) = "-"
        staDietMin(21) = Format(C.GIT.Choline_DietConc, "0.00")
        staDietReq(21) = "-"
        staDietMin(22) = Format(C.GIT.Chromium_DietConc, "0.00")
        staDietReq(22) = "-"
        staDietOrg(22) = Format(C.GIT.per_Org_Chromium, "0.00")
        ' N and P balance values are whole numbers, labelled as grams in rTbl13.
        strNIntake = Format(C.Total_N_Intake, "0")
        strPIntake = Format(C.Total_P_Intake, "0")
        strNProduction = Format(C.Productive_N, "0")
        strPProduction = Format(C.Productive_P, "0")
        strNUrine = Format(C.Urinary_N, "0")
        strPUrine = Format(C.Urine_P_Req, "0")
        strNFeces = Format(C.Fecal_N, "0")
        strPFeces = Format(C.Fecal_P, "0")
        ' Manure totals are fecal plus urinary amounts, so 250 fecal and 200 urinary N give 450.
        ' They fill the Total Manure row. P uses Urine_P_Req as its urinary part, the same
        ' property shown on the P urine row.
        strNEfficiency = Format(C.Fecal_N + C.Urinary_N, "0")
        strPEfficiency = Format(C.Fecal_P + C.Urine_P_Req, "0")
        ' Wet fecal output, urine and their sum pass through DisplayWeight. The sum is converted
        ' as one value, not as two converted parts.
        strFecalWatProd = Format(DisplayWeight(C.WetFecalProduction), "0")
        strUrineWatProd = Format(DisplayWeight(C.UrineProduction), "0")
        strTotalWetProduction = Format(DisplayWeight(C.WetFecalProduction + C.UrineProduction), "0")
        ' With 600 N intake and 180 productive N, the productive row shows 30% and the manure row
        ' 100 - 30 = 70%. Zero intake shows 0% on both rows instead of dividing.
        If C.Total_N_Intake > 0 Then
            strNtoProdN = Format(C.Productive_N / C.Total_N_Intake * 100, "0") & "%"
            strNtoUN = Format(100 - (C.Productive_N / C.Total_N_Intake * 100), "0") & "%"
        Else
            strNtoProdN = "0%"
            strNtoUN = "0%"
        End If
        ' Productive N over urinary N: 180 over 200 gives 90%. Zero urinary N gives 0%.
        If C.Urinary_N > 0 Then
            strNtoUrineN = Format(C.Productive_N / C.Urinary_N * 100, "0") & "%"
        Else
            strNtoUrineN = "0%"
        End If
        ' P uses the same split as N: 40 intake and 12 productive give 30% and 70%.
        If C.Total_P_Intake > 0 Then
            strPtoProdP = Format(C.Productive_P / C.Total_P_Intake * 100, "0") & "%"
            strPUN = Format(100 - (C.Productive_P / C.Total_P_Intake * 100), "0") & "%"
        Else
            strPtoProdP = "0%"
            strPUN = "0%"
        End If
        ' Each additive fills Min with its *_Total and Max with its *_DietConc, in the order of
        ' staDietMedsMinDescriptors.
        staDietMedsMin(0) = Format(C.GIT.Monensin_Total, "0.00")
        staDietMedsMax(0) = Format(C.GIT.Monensin_DietConc, "0.00")
        staDietMedsMin(1) = Format(C.GIT.Lasalocid_Total, "0.00")
        staDietMedsMax(1) = Format(C.GIT.Lasalocid_DietConc, "0.00")
        staDietMedsMin(2) = Format(C.GIT.Decoquinate_Total, "0.00")
        staDietMedsMax(2) = Format(C.GIT.Decoquinate_DietConc, "0.00")
        staDietMedsMin(3) = Format(C.GIT.Yeast_Total, "0.00")
        staDietMedsMax(3) = Format(C.GIT.Yeast_DietConc, "0.00")
        staDietMedsMin(4) = Format(C.GIT.Beta_Agonist_Total, "0.00")
        staDietMedsMax(4) = Format(C.GIT.Beta_Agonist_DietConc, "0.00")
        staDietMedsMin(5) = Format(C.GIT.Virginiamycin_Total, "0.00")
        staDietMedsMax(5) = Format(C.GIT.Virginiamycin_DietConc, "0.00")
        staDietMedsMin(6) = Format(C.GIT.Aureomycin_Total, "0.00")
        staDietMedsMax(6) = Format(C.GIT.Aureomycin_DietConc, "0.00")
        staDietMedsMin(7) = Format(C.GIT.Chlortetracycline_Total, "0.00")
        staDietMedsMax(7) = Format(C.GIT.Chlortetracycline_DietConc, "0.00")
        staDietMedsMin(8) = Format(C.GIT.Oxytetracycline_Total, "0.00")
        staDietMedsMax(8) = Format(C.GIT.Oxytetracycline_DietConc, "0.00")
        staDietMedsMin(9) = Format(C.GIT.Salinomycin_Total, "0.00")
        staDietMedsMax(9) = Format(C.GIT.Salinomycin_DietConc, "0.00")
        staDietMedsMin(10) = Format(C.GIT.Zinc_Bacitracin_Total, "0.00")
        staDietMedsMax(10) = Format(C.GIT.Zinc_Bacitracin_DietConc, "0.00")
        staDietMedsMin(11) = Format(C.GIT.Enzymes_Total, "0.00")
        staDietMedsMax(11) = Format(C.GIT.Enzymes_DietConc, "0.00")
        staDietMedsMin(12) = Format(C.GIT.Toxin_Binders_Total, "0.00")
        staDietMedsMax(12) = Format(C.GIT.Toxin_Binders_DietConc, "0.00")
        staDietMedsMin(13) = Format(C.GIT.Flavor_Total, "0.00")
        staDietMedsMax(13) = Format(C.GIT.Flavor_DietConc, "0.00")
        ' The two extra milk figures are computed only when milk is produced. Otherwise they are
        ' dashes, and rTbl5_2 is left out of the document.
        Dim strExMilk As String
        Dim strExMilkPtn As String
        If C.MilkProduction > 0 Then
            ' These values are copied into Single locals for the protein calculation below.
            Dim dblMilkPtn As Single = C.MilkProduction
            Dim dblMP_AllowMilk As Single = C.MP_AllowableMilk
            Dim dblMilkProtein As Single = C.MilkProtein

            If My.Settings.Metric Then
                strExMilk = Format(DisplayWeight(dblMP_AllowMilk), "0.0") & " " & RM.GetString("kg")
            Else
                strExMilk = Format(DisplayWeight(dblMP_AllowMilk), "0.0") & " " & RM.GetString("lbs")
            End If
            ' MP-allowable milk is multiplied by protein per unit of inputted milk: 36 * (3.1 /
            ' 40) = 2.79, shown as 2.79%. The MilkProduction > 0 test guards the division.
            strExMilkPtn = Format(dblMP_AllowMilk * (dblMilkProtein / dblMilkPtn), "0.00") & "%"
        Else
            strExMilk = "-"
            strExMilkPtn = "-"
        End If

        ' r is the running row index and is reset to 0 before each table. Where a blank spacer row
        ' is wanted, r is advanced by 2 instead of 1.
        Dim r As Integer
        r = 0

        ' Tables are built inside this block but appended to Doc.Body only at the end. Their order
        ' in Body is therefore the Children.Add order, not the order of construction.
        With Doc
            Dim rTbl As New RenderTable
            Dim rTbl2 As New RenderTable
            ' ReportTitle and Summary return the title and summary tables, which are added first,
            ' separated by a half-inch RenderEmpty.
            rTbl2 = ReportTitle(Doc, RM.GetString("Summary Results") & " (" & C.Name & ")", curX, curY, -1)
            rTbl = Summary(Doc, C, curX, curY, -1)
            .Body.Children.Add(rTbl2)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Inch)))
            .Body.Children.Add(rTbl)
            ' RightAdjustedY is curY less the summary table height and a half-inch gap; rTbl2_2
            ' and rTbl16 both start from it. curY2 keeps the starting Y so that both first-page
            ' columns begin at the same height.
            Dim RightAdjustedY As Single = curY - (rTbl.Height.Value + 0.5)
            Dim curY2 As Single = curY
            Dim HeightTemp As Single = 0

            ' The intake and economics table opens the left column. It has 11 rows when milk is
            ' produced and 10 otherwise, whatever the animal type.
            Dim rTbl5 As New RenderTable
            With rTbl5
                If My.Settings.Metric Then
                    .Cells(r, 0).Text = RM.GetString("Inputted DMI") & " (" & RM.GetString("kg/day") & ")"
                Else
                    .Cells(r, 0).Text = RM.GetString("Inputted DMI") & " (" & RM.GetString("lbs/day") & ")"
                End If
                .Cells(r, 1).Text = strDMFed
                r += 1
                ' Lactating cows get Min-Max labels for the range string; other types get
                ' Predicted labels. Both branches add two rows.
                If C.AnimalType = "Lactating Dairy Cow" Then
                    If My.Settings.Metric Then
                        .Cells(r, 0).Text = RM.GetString("Min-Max Expected DMI") & " (" & RM.GetString("kg/day") & ")"
                    Else
                        .Cells(r, 0).Text = RM.GetString("Min-Max Expected DMI") & " (" & RM.GetString("lbs/day") & ")"
                    End If
                    .Cells(r, 1).Text = strPredDMI
                    r += 1
                    .Cells(r, 0).Text = RM.GetString("Inputted/Min Expected DMI")
                    .Cells(r, 1).Text = strDMIFed
                    r += 1
                Else
                    If My.Settings.Metric Then
                        .Cells(r, 0).Text = RM.GetString("Predicted DMI") & " (" & RM.GetString("kg/day") & ")"
                    Else
                        .Cells(r, 0).Text = RM.GetString("Predicted DMI") & " (" & RM.GetString("lbs/day") & ")"
                    End If
                    .Cells(r, 1).Text = strPredDMI
                    r += 1
                    .Cells(r, 0).Text = RM.GetString("Inputted/Predicted DMI")
                    .Cells(r, 1).Text = strDMIFed
                    r += 1
                End If
                .Cells(r, 0).Text = RM.GetString("DM") & " " & RM.GetString("(%)")
                .Cells(r, 1).Text = strDMPcntofAF
                r += 1
                .Cells(r, 0).Text = RM.GetString("Cost/head")
                .Cells(r, 1).Text = strCostPerHeadPerDay
                r += 1
                ' These labels switch on MilkProduction to match how strCostPerUnit and strECMFG
                ' were filled.
                If C.MilkProduction > 0 Then
                    If My.Settings.Metric Then
                        .Cells(r, 0).Text = RM.GetString("Cost/100 kg Milk")
                    Else
                        .Cells(r, 0).Text = RM.GetString("Cost/100 lbs Milk")
                    End If
                    .Cells(r, 1).Text = strCostPerUnit
                    r += 1
                    If My.Settings.Metric Then
                        .Cells(r, 0).Text = RM.GetString("Cost/100 kg ECM")
                    Else
                        .Cells(r, 0).Text = RM.GetString("Cost/100 lbs ECM")
                    End If
                    .Cells(r, 1).Text = strECMFG
                    r += 1
                Else
                    If My.Settings.Metric Then
                        .Cells(r, 0).Text = RM.GetString("Cost/kg Gain") & " (" & RM.GetString("Inputted") & ")"
                    Else
                        .Cells(r, 0).Text = RM.GetString("Cost/lb Gain") & " (" & RM.GetString("Inputted") & ")"
                    End If
                    .Cells(r, 1).Text = strCostPerUnit
                    r += 1
                    If My.Settings.Metric Then
                        .Cells(r, 0).Text = RM.GetString("Cost/kg Gain") & " (" & RM.GetString("Limiting") & ")"
                    Else
                        .Cells(r, 0).Text = RM.GetString("Cost/lb Gain") & " (" & RM.GetString("Limiting") & ")"
                    End If
                    .Cells(r, 1).Text = strECMFG
                    r += 1
                End If
                .Cells(r, 0).Text = RM.GetString("IOFC")
                .Cells(r, 1).Text = strCostPerGain
                r += 1
                .Cells(r, 0).Text = RM.GetString("IOpurFC")
                .Cells(r, 1).Text = strIOFC
                r += 1
                ' r is not advanced after the last row, so the row count ends at the final written
                ' row and the height loop below covers exactly those rows.
                If C.MilkProduction > 0 Then
                    .Cells(r, 0).Text = RM.GetString("Milk:Feed")
                    .Cells(r, 1).Text = strMilkFeed
                    r += 1
                    .Cells(r, 0).Text = RM.GetString("ECM:Feed")
                    .Cells(r, 1).Text = strECMFeed
                Else
                    .Cells(r, 0).Text = RM.GetString("Feed:Gain")
                    .Cells(r, 1).Text = strFeedGain
                End If
                ' The two columns, 5.1 and 2.7 inches wide, add up to the 7.8-inch table width.
                .Width = New Unit(7.8, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(5.1, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2.7, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                ' Padding is set per cell for the rows present at this point, so all rows must be
                ' written before this loop runs.
                For i As Integer = 0 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                ' Each row is fixed at 0.5 inch and HeightTemp sums them, so 11 rows give 5.5
                ' inches. The table height is set from that sum, and curY below depends on it.
                HeightTemp = 0
                For i As Integer = 0 To .Rows.Count - 1
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                ' X 2.75 is the left column, shared by rTbl5, rTbl6, rTbl10, rTbl2_2, rTbl13,
                ' rTbl12 and rTbl9. The right-column tables use 12.
                .X = New Unit(2.75, UnitTypeEnum.Inch)
                .Y = New Unit(curY2, UnitTypeEnum.Inch)
                ' The next left-column table starts half an inch below this one: with curY2 at 1.0
                ' and 5.5 inches of rows, curY becomes 7.0.
                curY = curY2 + rTbl5.Height.Value + 0.5
            End With
            ' The diet composition table sits below rTbl5 in the left column, with 18 rows at 0.5
            ' inch for 9.0 inches.
            Dim rTbl6 As New RenderTable
            r = 0
            With rTbl6
                .Cells(r, 0).Text = RM.GetString("CP") & " " & RM.GetString("(%DM)")
                .Cells(r, 1).Text = strCP
                r += 1
                .Cells(r, 0).Text = RM.GetString("SP") & " " & RM.GetString("(%CP)")
                .Cells(r, 1).Text = strSP
                r += 1
                .Cells(r, 0).Text = RM.GetString("RDP") & " " & RM.GetString("(%DM)")
                .Cells(r, 1).Text = strRDP
                r += 1
                .Cells(r, 0).Text = RM.GetString("Ether Extract") & " " & RM.GetString("(%DM)")
                .Cells(r, 1).Text = strEE
                r += 1
                .Cells(r, 0).Text = RM.GetString("LCFA") & " " & RM.GetString("(%DM)")
                .Cells(r, 1).Text = strLCFA
                r += 1
                .Cells(r, 0).Text = RM.GetString("Total Unsaturate") & " " & RM.GetString("(g/day)")
                .Cells(r, 1).Text = strTotalUnsat
                r += 1
                .Cells(r, 0).Text = RM.GetString("NFC") & " " & RM.GetString("(%DM)")
                .Cells(r, 1).Text = strNFC
                r += 1
                .Cells(r, 0).Text = RM.GetString("Total Ferm. CHO") & " " & RM.GetString("(%CHO)")
                .Cells(r, 1).Text = strCHO_ferm
                r += 1
                .Cells(r, 0).Text = RM.GetString("Ash") & " " & RM.GetString("(%DM)")
                .Cells(r, 1).Text = strAsh
                r += 1
                .Cells(r, 0).Text = RM.GetString("Forage") & " " & RM.GetString("(%DM)")
                .Cells(r, 1).Text = strForage
                r += 1
                .Cells(r, 0).Text = RM.GetString("aNDFom") & " " & RM.GetString("(%DM)")
                .Cells(r, 1).Text = strNDF
                r += 1
                .Cells(r, 0).Text = RM.GetString("Forage NDF") & " " & RM.GetString("(%DM)")
                .Cells(r, 1).Text = strForageNDF
                r += 1
                .Cells(r, 0).Text = RM.GetString("Forage NDF") & " " & RM.GetString("(%NDF)")
                .Cells(r, 1).Text = strForageNDFperNDF
                r += 1
                .Cells(r, 0).Text = RM.GetString("Forage NDF") & " " & RM.GetString("(%BW)")
                .Cells(r, 1).Text = strForageNDFperBW
                r += 1
                ' Energy row labels join the energy unit text and the per-weight suffix, matching
                ' the conversions applied to the values.
                .Cells(r, 0).Text = RM.GetString("ME") & " (" & Get_Energy_Units() & perkgORlb() & ")"
                .Cells(r, 1).Text = strMEng
                r += 1
                .Cells(r, 0).Text = RM.GetString("NEl") & " (" & Get_Energy_Units() & perkgORlb() & ")"
                .Cells(r, 1).Text = strNEl
                r += 1
                .Cells(r, 0).Text = RM.GetString("NEm") & " (" & Get_Energy_Units() & perkgORlb() & ")"
                .Cells(r, 1).Text = strNEm
                r += 1
                .Cells(r, 0).Text = RM.GetString("NEg") & " (" & Get_Energy_Units() & perkgORlb() & ")"
                .Cells(r, 1).Text = strNEg
                .Width = New Unit(7.8, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(5.4, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2.4, UnitTypeEnum.Inch)
                HeightTemp = 0
                For i As Integer = 0 To .Rows.Count - 1
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                .X = New Unit(2.75, UnitTypeEnum.Inch)
                .Y = New Unit(curY, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                For i As Integer = 0 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                ' This advances curY past the table so rTbl10 starts half an inch below it.
                curY = curY + (rTbl6.Height.Value + 0.5)
            End With
            ' The rumen and nitrogen indicator table is last in the left column. It has six fixed
            ' rows, plus a BCS row for types other than Replacement Heifer and Growing/Finishing,
            ' plus a MUN row for lactating cows.
            Dim rTbl10 As New RenderTable
            r = 0
            With rTbl10
                If C.AnimalType <> "Replacement Heifer" _
                    AndAlso C.AnimalType <> "Growing/Finishing" Then
                    ' A positive MEng_Balance_Pre_Reserves gives the gain label; zero or negative
                    ' gives the lose label.
                    If C.MEng_Balance_Pre_Reserves > 0 Then
                        .Cells(r, 0).Text = RM.GetString("Days to Gain 1 BCS")
                    Else
                        .Cells(r, 0).Text = RM.GetString("Days to Lose 1 BCS")
                    End If
                    .Cells(r, 1).Text = strDaysToChangeBCS
                    r += 1
                End If
                .Cells(r, 0).Text = RM.GetString("Peptides") & " " & RM.GetString("(%Rqd)")
                .Cells(r, 1).Text = strPep_Req
                r += 1
                .Cells(r, 0).Text = RM.GetString("Rumen NH3") & " " & RM.GetString("(%Rqd)")
                .Cells(r, 1).Text = strNH3_Req
                r += 1
                .Cells(r, 0).Text = RM.GetString("peNDF") & " " & RM.GetString("(%DM)")
                .Cells(r, 1).Text = strpeNDF
                r += 1
                .Cells(r, 0).Text = RM.GetString("Rumen pH")
                .Cells(r, 1).Text = strpH
                r += 1
                .Cells(r, 0).Text = RM.GetString("MP from Bact") & " " & RM.GetString("(%)")
                .Cells(r, 1).Text = strMP_from_Bac
                r += 1
                If C.AnimalType = "Lactating Dairy Cow" Then
                    .Cells(r, 0).Text = RM.GetString("MUN") & " " & RM.GetString("(mg/dl)")
                    .Cells(r, 1).Text = strMUN
                    r += 1
                End If
                .Cells(r, 0).Text = RM.GetString("Urea Cost") & " (" & Get_Energy_Units() & ")"
                .Cells(r, 1).Text = strUreaCost
                .Width = New Unit(7.8, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(5.4, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2.4, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                For i As Integer = 0 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                HeightTemp = 0
                For i As Integer = 0 To .Rows.Count - 1
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                .X = New Unit(2.75, UnitTypeEnum.Inch)
                ' curY is not advanced after this table, because rTbl14 restarts the right column
                ' from curY2.
                .Y = New Unit(curY, UnitTypeEnum.Inch)
            End With
            ' The energy and protein balance table heads the right column. Column 0 of row 0 is
            ' left blank above the row labels, and the ME and MP headers are centered over their
            ' columns.
            Dim rTbl14 As New RenderTable
            r = 0
            With rTbl14
                Dim strSystemUnits As String = ""
                If My.Settings.Metric Then
                    strSystemUnits = " " & RM.GetString("kg/day")
                Else
                    strSystemUnits = " " & RM.GetString("lbs/day")
                End If
                .Cells(r, 1).Text = RM.GetString("ME")
                .Cells(r, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(r, 2).Text = RM.GetString("MP")
                .Cells(r, 2).Style.TextAlignHorz = AlignHorzEnum.Center
                r += 1
                .Cells(r, 0).Text = RM.GetString("Supply")
                .Cells(r, 1).Text = strMEng_Total_Supply
                .Cells(r, 2).Text = strMP_Total_Supply
                r += 1
                .Cells(r, 0).Text = RM.GetString("Maintenance")
                .Cells(r, 1).Text = strMEng_Req
                .Cells(r, 2).Text = strMP_Req
                r += 1
                .Cells(r, 0).Text = RM.GetString("Pregnancy")
                .Cells(r, 1).Text = strMEng_Uterus_Req
                .Cells(r, 2).Text = strMP_Uterus_Req
                r += 1
                .Cells(r, 0).Text = RM.GetString("Lactation")
                .Cells(r, 1).Text = strMEng_MG_Req
                .Cells(r, 2).Text = strMP_MG_Req
                r += 1
                .Cells(r, 0).Text = RM.GetString("Growth")
                .Cells(r, 1).Text = strMEng_Growth_Req
                .Cells(r, 2).Text = strMP_Growth_Req
                r += 1
                .Cells(r, 0).Text = RM.GetString("Balance")
                .Cells(r, 1).Text = strMEng_Bal
                .Cells(r, 2).Text = strMP_Bal
                r += 1
                .Cells(r, 0).Text = RM.GetString("% Required")
                .Cells(r, 1).Text = strMEng_Per_Req
                .Cells(r, 2).Text = strMP_Per_Req
                ' The skip by 2 leaves row 8 blank as a spacer, and the allowable row goes to row
                ' 9. The next skip makes row 10 a second spacer, with the inputted rows starting
                ' at row 11.
                r += 2
                If C.MilkProduction > 0 Then
                    .Cells(r, 0).Text = RM.GetString("Allowable Milk") & strSystemUnits
                    .Cells(r, 1).Text = strInMilkAllowable
                    .Cells(r, 2).Text = strExMilkAllowable
                    r += 2
                Else
                    .Cells(r, 0).Text = RM.GetString("Allowable Gain") & strSystemUnits
                    .Cells(r, 1).Text = strMilkFG
                    .Cells(r, 2).Text = strAAAllowableMilk
                    r += 2
                End If
                ' Milk adds two inputted rows (11 and 12) and gain adds one (11), so the table has
                ' 13 or 12 rows. Column 2 is set empty because only one value applies.
                If C.MilkProduction > 0 Then
                    .Cells(r, 0).Text = RM.GetString("Inputted Milk") & strSystemUnits
                    .Cells(r, 1).Text = strInMilk
                    .Cells(r, 2).Text = ""
                    r += 1
                    .Cells(r, 0).Text = RM.GetString("Inputted ECM") & strSystemUnits
                    .Cells(r, 1).Text = strInECM
                    .Cells(r, 2).Text = ""
                    r += 1
                Else
                    .Cells(r, 0).Text = RM.GetString("Inputted Gain") & strSystemUnits
                    .Cells(r, 1).Text = strInMilkFG
                    .Cells(r, 2).Text = ""
                    r += 1
                End If
                .Width = New Unit(7, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(4, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(1.5, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(1.5, UnitTypeEnum.Inch)
                HeightTemp = 0
                For i As Integer = 0 To .Rows.Count - 1
                    ' Rows 8 and 10 are the blank spacers and get 0.4 inch; all other rows get
                    ' 0.6. With milk that is 11 × 0.6 + 2 × 0.4 = 7.4 inches. Changing the row
                    ' layout above means moving these indices too.
                    If i = 8 OrElse i = 10 Then
                        .Rows(i).Height = New Unit(0.4, UnitTypeEnum.Inch)
                        HeightTemp = HeightTemp + 0.4
                    Else
                        .Rows(i).Height = New Unit(0.6, UnitTypeEnum.Inch)
                        HeightTemp = HeightTemp + 0.6
                    End If
                Next
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
                For i As Integer = 0 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 2).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                ' The right column starts at curY2, the same top as rTbl5, and curY is restarted
                ' from there.
                .X = New Unit(12, UnitTypeEnum.Inch)
                .Y = New Unit(curY2, UnitTypeEnum.Inch)
                curY = curY2 + rTbl14.Height.Value + 0.5
            End With

            ' The pool sizes table sits below rTbl14, with one header row and 13 pool rows.
            Dim rTbl7 As New RenderTable
            r = 0
            With rTbl7
                .Cells(r, 0).Text = RM.GetString("Pool Sizes")
                .Cells(r, 1).Text = RM.GetString("^^Grams")
                .Cells(r, 2).Text = RM.GetString("%DM")
                r += 1
                ' offset records the first data row (1), so the fill loop can pair array index i
                ' with row offset + i after the labels are written.
                Dim offset As Integer = r
                .Cells(r, 0).Text = RM.GetString("CHO_A1_VFAs")
                r += 1
                .Cells(r, 0).Text = RM.GetString("CHO_A2_Lactic")
                r += 1
                .Cells(r, 0).Text = RM.GetString("CHO_A3_OtherOAs")
                r += 1
                .Cells(r, 0).Text = RM.GetString("CHO_A4_Sugar")
                r += 1
                .Cells(r, 0).Text = RM.GetString("CHO_B1_Starch")
                r += 1
                .Cells(r, 0).Text = RM.GetString("CHO_B2_SolFiber")
                r += 1
                .Cells(r, 0).Text = RM.GetString("CHO_B3_AvailNDF")
                r += 1
                .Cells(r, 0).Text = RM.GetString("CHO_C_2_4_Lig")
                r += 1
                .Cells(r, 0).Text = RM.GetString("Prt_A1_NH3")
                r += 1
                .Cells(r, 0).Text = RM.GetString("Prt_A2_TrueSol")
                r += 1
                .Cells(r, 0).Text = RM.GetString("Prt_B1_TruePrt")
                r += 1
                .Cells(r, 0).Text = RM.GetString("Prt_B2_NDIN_ADIN")
                r += 1
                .Cells(r, 0).Text = RM.GetString("Prt_C_ADIN")
                r += 1
                ' This writes grams and %DM for indices 0 to 12 into rows 1 to 13, and r ends on
                ' the last data row.
                For i As Integer = 0 To 12
                    .Cells(offset + i, 1).Text = staAADeficient(i)
                    .Cells(offset + i, 2).Text = staAAPerMet(i)
                    r = offset + i
                Next
                .Width = New Unit(7, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(4, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(1.5, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(1.5, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                For i As Integer = 0 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                HeightTemp = 0
                ' Heights are set for rows 0 to 13, 7.0 inches in all. This bound must match the
                ' 14 rows written above.
                For i As Integer = 0 To 13
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                .X = New Unit(12, UnitTypeEnum.Inch)
                .Y = New Unit(curY, UnitTypeEnum.Inch)
                curY = curY + (rTbl7.Height.Value + 0.5)
            End With
            ' The amino acid table has a header, MET, LYS and HIS, a blank row 4 from the skip by
            ' 2, then LYS:MET in row 5 with column 2 empty. The fixed 0 To 5 height loop covers
            ' these six rows.
            Dim rTbl8 As New RenderTable
            r = 0
            With rTbl8
                .Cells(r, 1).Text = RM.GetString("%Rqd")
                .Cells(r, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(r, 2).Text = RM.GetString("%MP")
                .Cells(r, 2).Style.TextAlignHorz = AlignHorzEnum.Center
                r += 1
                .Cells(r, 0).Text = RM.GetString("MET")
                .Cells(r, 1).Text = strMetPrctRqd
                .Cells(r, 2).Text = strMetPrctMP
                r += 1
                .Cells(r, 0).Text = RM.GetString("LYS")
                .Cells(r, 1).Text = strLysPrctRqd
                .Cells(r, 2).Text = strLysPrctMP
                r += 1
                .Cells(r, 0).Text = RM.GetString("HIS")
                .Cells(r, 1).Text = strHisPrctRqd
                .Cells(r, 2).Text = strHisPrctMP
                r += 2
                .Cells(r, 0).Text = RM.GetString("LYS:MET")
                .Cells(r, 1).Text = strLysToMet
                .Width = New Unit(7, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(3, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(2, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
                For i As Integer = 0 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 2).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                HeightTemp = 0
                For i As Integer = 0 To 5
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                .X = New Unit(12, UnitTypeEnum.Inch)
                .Y = New Unit(curY, UnitTypeEnum.Inch)
                curY = curY + (rTbl8.Height.Value + 0.5)
            End With

            ' The mineral and vitamin table opens the second-page left column. Row 0 holds three
            ' headers and rows 1 to 23 the indexed values: 24 rows at 0.5 inch, 12.0 inches in
            ' all.
            Dim rTbl2_2 As New RenderTable
            With rTbl2_2
                .Cells(0, 1).Text = RM.GetString("Diet Conc.")
                .Cells(0, 2).Text = RM.GetString("%Rqd")
                .Cells(0, 3).Text = RM.GetString("Organic") & " " & RM.GetString("(% Total)")
                ' The loop bound 22 must equal the last index of staMineralNames. Row i + 1 takes
                ' the name, concentration, requirement share and organic share at index i.
                For i As Integer = 0 To 22
                    .Cells(i + 1, 0).Text = staMineralNames(i)
                    .Cells(i + 1, 1).Text = staDietMin(i)
                    .Cells(i + 1, 2).Text = staDietReq(i)
                    .Cells(i + 1, 3).Text = staDietOrg(i)
                Next
                .Width = New Unit(8, UnitTypeEnum.Inch)
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(2, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(1.5, UnitTypeEnum.Inch)
                .Cols(3).Width = New Unit(2.5, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cols(3).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(0, 2).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(0, 3).Style.TextAlignHorz = AlignHorzEnum.Center
                ' Padding starts at row 1, so the centered header row gets none.
                For i As Integer = 1 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 2).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 3).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                HeightTemp = 0
                For i As Integer = 0 To .Rows.Count - 1
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                .X = New Unit(2.75, UnitTypeEnum.Inch)
                ' This table is placed at RightAdjustedY instead of the running curY. rTbl16 uses
                ' the same Y, so the two second-page tables start level.
                .Y = New Unit(RightAdjustedY, UnitTypeEnum.Inch)
                curY = RightAdjustedY + rTbl2_2.Height.Value + 0.5
            End With

            ' The N and P flow table sits below rTbl2_2, with a header and five data rows and no
            ' spacer.
            Dim rTbl13 As New RenderTable
            r = 0
            With rTbl13
                .Cells(r, 1).Text = RM.GetString("N")
                .Cells(r, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(r, 2).Text = RM.GetString("P")
                .Cells(r, 2).Style.TextAlignHorz = AlignHorzEnum.Center
                r += 1
                .Cells(r, 0).Text = RM.GetString("Intake") & RM.GetString("(g)")
                .Cells(r, 1).Text = strNIntake
                .Cells(r, 2).Text = strPIntake
                r += 1
                .Cells(r, 0).Text = RM.GetString("Productive") & RM.GetString("(g)")
                .Cells(r, 1).Text = strNProduction
                .Cells(r, 2).Text = strPProduction
                r += 1
                .Cells(r, 0).Text = RM.GetString("Urine") & RM.GetString("(g)")
                .Cells(r, 1).Text = strNUrine
                .Cells(r, 2).Text = strPUrine
                r += 1
                .Cells(r, 0).Text = RM.GetString("Fecal") & RM.GetString("(g)")
                .Cells(r, 1).Text = strNFeces
                .Cells(r, 2).Text = strPFeces
                r += 1
                ' The Total Manure row shows the fecal plus urinary sums held in strNEfficiency
                ' and strPEfficiency.
                .Cells(r, 0).Text = RM.GetString("Total Manure") & RM.GetString("(g)")
                .Cells(r, 1).Text = strNEfficiency
                .Cells(r, 2).Text = strPEfficiency
                .Width = New Unit(7, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(3, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(2, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
                For i As Integer = 0 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 2).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                HeightTemp = 0
                For i As Integer = 0 To 5
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                .X = New Unit(2.75, UnitTypeEnum.Inch)
                .Y = New Unit(curY, UnitTypeEnum.Inch)
                curY = curY + (rTbl13.Height.Value + 0.5)
            End With
            ' The wet manure table has three rows, and its height loop bound of 2 matches them.
            Dim rTbl12 As New RenderTable
            r = 0
            With rTbl12
                If My.Settings.Metric Then
                    .Cells(r, 0).Text = RM.GetString("Total Fecal") & " (" & RM.GetString("kg") & ")"
                Else
                    .Cells(r, 0).Text = RM.GetString("Total Fecal") & " (" & RM.GetString("lbs") & ")"
                End If
                .Cells(r, 1).Text = strFecalWatProd
                r += 1
                If My.Settings.Metric Then
                    .Cells(r, 0).Text = RM.GetString("Total Urine") & " (" & RM.GetString("kg") & ")"
                Else
                    .Cells(r, 0).Text = RM.GetString("Total Urine") & " (" & RM.GetString("lbs") & ")"
                End If
                .Cells(r, 1).Text = strUrineWatProd
                r += 1
                If My.Settings.Metric Then
                    .Cells(r, 0).Text = RM.GetString("Total Wet Manure") & " (" & RM.GetString("kg") & ")"
                Else
                    .Cells(r, 0).Text = RM.GetString("Total Wet Manure") & " (" & RM.GetString("lbs") & ")"
                End If
                .Cells(r, 1).Text = strTotalWetProduction
                .Width = New Unit(7, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(5, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2, UnitTypeEnum.Inch)
                HeightTemp = 0
                For i As Integer = 0 To 2
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                .X = New Unit(2.75, UnitTypeEnum.Inch)
                .Y = New Unit(curY, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                For i As Integer = 0 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                curY = curY + (rTbl12.Height.Value + 0.5)
            End With
            ' The efficiency table has three N rows, a blank row 3 from the skip by 2, then two P
            ' rows. That makes six rows for the 0 To 5 height loop.
            Dim rTbl9 As New RenderTable
            r = 0
            With rTbl9
                .Cells(r, 0).Text = RM.GetString("Productive N/Total N")
                .Cells(r, 1).Text = strNtoProdN
                r += 1
                .Cells(r, 0).Text = RM.GetString("Productive N/Urinary N")
                .Cells(r, 1).Text = strNtoUrineN
                r += 1
                .Cells(r, 0).Text = RM.GetString("Manure N/Total N")
                .Cells(r, 1).Text = strNtoUN
                r += 2
                .Cells(r, 0).Text = RM.GetString("Productive P/Total P")
                .Cells(r, 1).Text = strPtoProdP
                r += 1
                .Cells(r, 0).Text = RM.GetString("Manure P/Total P")
                .Cells(r, 1).Text = strPUN
                r += 1
                .Width = New Unit(7, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(5, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                For i As Integer = 0 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                HeightTemp = 0
                For i As Integer = 0 To 5
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                .X = New Unit(2.75, UnitTypeEnum.Inch)
                .Y = New Unit(curY, UnitTypeEnum.Inch)
                curY = curY + (rTbl9.Height.Value + 0.5)
            End With
            ' The feed additive table sits at x 12 opposite rTbl2_2, with a header and 14 additive
            ' rows: 15 rows at 0.5 inch for 7.5 inches.
            Dim rTbl16 As New RenderTable
            r = 0
            With rTbl16
                .Cells(r, 1).Text = RM.GetString("Total")
                .Cells(r, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(r, 2).Text = RM.GetString("Diet Conc.")
                .Cells(r, 2).Style.TextAlignHorz = AlignHorzEnum.Center
                ' Rows 1 to 14 take additive indices 0 to 13.
                For i As Integer = 0 To 13
                    .Cells(i + 1, 0).Text = staDietMedsMinDescriptors(i)
                    .Cells(i + 1, 1).Text = staDietMedsMin(i)
                    .Cells(i + 1, 2).Text = staDietMedsMax(i)
                Next
                .Width = New Unit(7, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(3, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(2, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
                For i As Integer = 1 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 2).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                HeightTemp = 0
                For i As Integer = 0 To .Rows.Count - 1
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                .X = New Unit(12, UnitTypeEnum.Inch)
                .Y = New Unit(RightAdjustedY, UnitTypeEnum.Inch)
                ' curY's final value for the caller is set here, because rTbl5_2 below does not
                ' advance it.
                curY = RightAdjustedY + rTbl16.Height.Value + 0.5
            End With

            ' The extra milk table is placed at curY, just below rTbl16. It is always built but
            ' appended only when milk is produced.
            Dim rTbl5_2 As New RenderTable
            r = 0
            With rTbl5_2
                .Cells(r, 0).Text = RM.GetString("Milk (const. milk prt.)")
                .Cells(r, 1).Text = strExMilk
                r += 1
                .Cells(r, 0).Text = RM.GetString("Pred. Milk prt. (const. milk prod.)")
                .Cells(r, 1).Text = strExMilkPtn
                r += 1
                .Width = New Unit(9, UnitTypeEnum.Inch)
                .Style.TextAlignHorz = AlignHorzEnum.Center
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cols(0).Width = New Unit(7, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2, UnitTypeEnum.Inch)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
                For i As Integer = 0 To .Rows.Count - 1
                    .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                    .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                Next
                HeightTemp = 0
                For i As Integer = 0 To .Rows.Count - 1
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                    HeightTemp = HeightTemp + 0.5
                Next
                .Height = New Unit(HeightTemp, UnitTypeEnum.Inch)
                ' It starts at x 11.5 with a 9-inch width, unlike the 7-inch tables at x 12.
                .X = New Unit(11.5, UnitTypeEnum.Inch)
                .Y = New Unit(curY, UnitTypeEnum.Inch)
            End With

            ' Append order is the six first-page tables, then a RenderEmpty with BreakBefore set
            ' to Page, then the second-page tables.
            .Body.Children.Add(rTbl5)
            .Body.Children.Add(rTbl6)
            .Body.Children.Add(rTbl10)
            .Body.Children.Add(rTbl14)
            .Body.Children.Add(rTbl7)
            .Body.Children.Add(rTbl8)
            Dim PageBreak As New RenderEmpty
            PageBreak.BreakBefore = BreakEnum.Page
            .Body.Children.Add(PageBreak)
            .Body.Children.Add(rTbl2_2)
            .Body.Children.Add(rTbl13)
            .Body.Children.Add(rTbl12)
            .Body.Children.Add(rTbl9)
            .Body.Children.Add(rTbl16)
            If C.MilkProduction > 0 Then
                .Body.Children.Add(rTbl5_2)
            End If
            ' The signature block is appended only when the Signature_Version_1_Summary setting is
            ' on. The fixed arguments 13 and 23 are passed to Signature_Block.
            If My.Settings.Signature_Version_1_Summary Then
                Dim rptSignature As New RenderTable
                rptSignature = Signature_Block(Doc, 13, 23)
                .Body.Children.Add(rptSignature)
            End If

            ' The optional trailing break sets BreakAfter on an empty object, so the next content
            ' added to Doc begins on a new page.
            If AddPageBreak Then
                Dim newPageBreak As New RenderEmpty
                newPageBreak.BreakAfter = BreakEnum.Page
                Doc.Body.Children.Add(newPageBreak)
            End If

        End With
    End Sub

#End Region

End Module
