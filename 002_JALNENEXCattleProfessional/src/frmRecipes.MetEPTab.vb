' Fills the "Met, Energy & Protein" output sheet (sheet index 6 of fpOutputs) on frmRecipes from
' the current animal calculation held in workingC. The routine works in three passes: it turns
' workingC values into display strings with unit suffixes, then builds the localized caption
' strings through RM.GetString, then writes both into a fixed 35-row by 10-column grid and sizes
' the columns. The unit suffixes come from My.Settings.Metric and My.Settings.EnergyUnits, and
' values go through DisplayEnergy, DisplayWeight and DisplayPerWeight before formatting. When
' workingC is Nothing the value strings stay empty, so the sheet still shows its captions with
' blank values.
Imports ADODB
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Set Up Tab Procedures"


    ''' <summary>
    ''' Rebuilds the whole tab each time it is called: all text is recomputed and the sheet is
    ''' cleared before it is refilled, so the routine can be called again whenever workingC changes.
    ''' </summary>
    Sub SetUp_Met_E_P_Tab()

        ' Every caption and value string starts as "" so that any cell whose value is not computed
        ' (for example when workingC is Nothing) is written as blank text rather than causing an
        ' error.
        Dim strMEngLabel As String = ""
        Dim strMPLabel As String = ""
        Dim strAvailLabel As String = ""
        Dim strRqdLabel As String = ""
        Dim strDiffLabel As String = ""
        Dim strTotalLabel As String = ""
        Dim strMaintLabel As String = ""
        Dim strPregLabel As String = ""
        Dim strLactLabel As String = ""
        Dim strGrowthLabel As String = ""
        Dim strReservesLabel As String = ""

        Dim strDMIPredLabel As String = ""
        Dim strDMIActLabel As String = ""
        Dim strPredRuminalpH As String = ""

        Dim strPAmmBalLabel As String = ""
        Dim strPeptBalLabel As String = ""
        Dim strUreaCostLabel As String = ""
        Dim strTargetGrowthLabel As String = ""
        Dim strInputGrowthLabel As String = ""
        Dim strMEAllowGrowthLabel As String = ""
        Dim strMPAllowGrowthLabel As String = ""
        Dim strAAAllowGrowthLabel As String = ""
        Dim strConceptusWtLabel As String = ""
        Dim strConceptusGainLabel As String = ""

        Dim strTargetMilkLabel As String = ""
        Dim strMEAllowMilkLabel As String = ""
        Dim strMPAllowMilkLabel As String = ""
        Dim strAAAllowMilkLabel As String = ""

        Dim strpeNDFRqdLabel As String = ""
        Dim strpeNDFSuppLabel As String = ""
        Dim strpeNDFCapLabel As String = ""

        Dim strNDFRationLabel As String = ""
        Dim strNFCRationLabel As String = ""
        Dim strMEDietLabel As String = ""
        Dim strNElDietLabel As String = ""
        Dim strNEmDietLabel As String = ""
        Dim strNEgDietLabel As String = ""
        Dim strMPBactLabel As String = ""
        Dim strMPRUPLabel As String = ""
        Dim strCPDietLabel As String = ""
        Dim strRDPLabel As String = ""
        Dim strRDP_NHb_Label As String = ""
        Dim strSolProtLabel As String = ""
        Dim strPUNLabel As String = ""
        Dim strMUNLabel As String = ""

        Dim iRow As Integer
        ' Value strings for the ME and MP tables, one Avail/Rqd/Diff triple per row (Total, Maint,
        ' Preg, Lact, Growth, Reserves); they are filled only inside the workingC block below.
        Dim lMetE_Total_ME_Avail As String = ""
        Dim lMetE_Total_ME_Rqd As String = ""
        Dim lMetE_Total_ME_Diff As String = ""
        Dim lMetE_Maint_ME_Avail As String = ""
        Dim lMetE_Maint_ME_Rqd As String = ""
        Dim lMetE_Maint_ME_Diff As String = ""
        Dim lMetE_Preg_ME_Avail As String = ""
        Dim lMetE_Preg_ME_Rqd As String = ""
        Dim lMetE_Preg_ME_Diff As String = ""
        Dim lMetE_Lact_ME_Avail As String = ""
        Dim lMetE_Lact_ME_Rqd As String = ""
        Dim lMetE_Lact_ME_Diff As String = ""
        Dim lMetE_Growth_ME_Avail As String = ""
        Dim lMetE_Growth_ME_Rqd As String = ""
        Dim lMetE_Growth_ME_Diff As String = ""
        Dim lMetE_Reserve_ME_Avail As String = ""
        Dim lMetE_Reserve_ME_Rqd As String = ""
        Dim lMetE_Reserve_ME_Diff As String = ""

        Dim lMetE_Total_MP_Avail As String = ""
        Dim lMetE_Total_MP_Rqd As String = ""
        Dim lMetE_Total_MP_Diff As String = ""
        Dim lMetE_Maint_MP_Avail As String = ""
        Dim lMetE_Maint_MP_Rqd As String = ""
        Dim lMetE_Maint_MP_Diff As String = ""
        Dim lMetE_Preg_MP_Avail As String = ""
        Dim lMetE_Preg_MP_Rqd As String = ""
        Dim lMetE_Preg_MP_Diff As String = ""
        Dim lMetE_Lact_MP_Avail As String = ""
        Dim lMetE_Lact_MP_Rqd As String = ""
        Dim lMetE_Lact_MP_Diff As String = ""
        Dim lMetE_Growth_MP_Avail As String = ""
        Dim lMetE_Growth_MP_Rqd As String = ""
        Dim lMetE_Growth_MP_Diff As String = ""
        Dim lMetE_Reserve_MP_Avail As String = ""
        Dim lMetE_Reserve_MP_Rqd As String = ""
        Dim lMetE_Reserve_MP_Diff As String = ""

        Dim lMetE_Rumen_pH As String = ""
        Dim lMetE_RumenNH3Bal As String = ""
        Dim lMetE_RumenPepBal As String = ""
        Dim lMetE_RumenNH3ReqPct As String = ""
        Dim lMetE_RumenPepReqPct As String = ""
        Dim lMetE_UreaCost As String = ""
        Dim lMetE_TargetGrowth As String = ""
        Dim lMetE_InputGrowth As String = ""
        Dim lMetE_ME_Growth As String = ""
        Dim lMetE_MP_Growth As String = ""
        Dim lMetE_PredDMI As String = ""
        Dim lMetE_ActDMI As String = ""

        Dim lMetE_TargetMilk As String = ""
        Dim lMetE_ME_MilkProd As String = ""
        Dim lMetE_MP_MilkProd As String = ""
        Dim lMetE_UterusWt As String = ""
        Dim lMetE_UterusADG As String = ""

        Dim lMetE_WC_Reserves As String = ""
        Dim lMetE_DT_BCS As String = ""

        Dim lMetE_peNDFRqd As String = ""
        Dim lMetE_peNDFCap As String = ""
        Dim lMetE_peNDFSupp As String = ""
        Dim lMetE_peNDFRqdBW As String = ""
        Dim lMetE_peNDFSuppBW As String = ""
        Dim lMetE_peNDFCapBW As String = ""

        Dim lMetE_NDFPerRation As String = ""
        Dim lMetE_NFCPerRation As String = ""

        Dim lMetE_MEConcDiet As String = ""
        Dim lMetE_NElConcDiet As String = ""
        Dim lMetE_NEmConcDiet As String = ""
        Dim lMetE_NEgConcDiet As String = ""

        Dim lMetE_MPBact As String = ""
        Dim lMetE_MPRUP As String = ""
        Dim lMetE_CPDiet As String = ""
        Dim lMetE_RDPDiet As String = ""
        Dim lMetE_RDP_NHb_Diet As String = ""
        Dim lMetE_SPDiet As String = ""
        Dim lMetE_MUN As String = ""

        If Not IsNothing(workingC) Then
            Dim TotalDMFed As Single = workingC.TotalDMFed
        End If

        ' Underlined font used only for the Avail/Rqd/Diff sub-header row of both tables.
        Dim fontULine As New System.Drawing.Font(My.Settings.ProgramFont, Drawing.FontStyle.Underline)

        Dim MetCattleUnit As String
        Dim MetFeedCostUnit As String
        Dim EnergyCostUnit As String
        ' Picks the unit suffixes once, for use by every weight and energy string below; each
        ' suffix starts with a space so it can be appended directly after the formatted number.
        ' Any EnergyUnits value other than "Mcal" falls through to the MJ wording.
        If My.Settings.Metric = True Then
            MetCattleUnit = " " & RM.GetString("kg/day")
            ' MetFeedCostUnit is a plain mass unit with no per-day part; below it is used only for
            ' the conceptus weight.
            MetFeedCostUnit = " " & RM.GetString("kg")
            If My.Settings.EnergyUnits = "Mcal" Then
                EnergyCostUnit = " " & RM.GetString("Mcal/kg DM")
            Else
                EnergyCostUnit = " " & RM.GetString("MJ/kg DM")
            End If
        Else
            MetCattleUnit = " " & RM.GetString("lbs/day")
            MetFeedCostUnit = " " & RM.GetString("lbs")
            If My.Settings.EnergyUnits = "Mcal" Then
                EnergyCostUnit = " " & RM.GetString("Mcal/lb DM")
            Else
                EnergyCostUnit = " " & RM.GetString("MJ/lb DM")
            End If
        End If

        ' All value strings depend on workingC, so this guard is what leaves them empty when no
        ' calculation is loaded.
        If Not IsNothing(workingC) Then
            With workingC
                ' ME figures go through DisplayEnergy before being formatted to one decimal, so
                ' they follow the Mcal/MJ setting that the table heading also uses.
                lMetE_Total_ME_Avail = Format(DisplayEnergy(.MEng_Total_Supply), "0.0")
                lMetE_Total_ME_Rqd = Format(DisplayEnergy(.MEng_Total_Req), "0.0")
                lMetE_Total_ME_Diff = Format(DisplayEnergy(.MEng_Total_Bal), "0.0")
                ' The Maint row's Avail column reuses the total ME supply, so it shows the same
                ' number as the Total row's Avail column.
                lMetE_Maint_ME_Avail = Format(DisplayEnergy(.MEng_Total_Supply), "0.0")
                lMetE_Maint_ME_Rqd = Format(DisplayEnergy(.MEng_Maint_Req), "0.0")
                lMetE_Maint_ME_Diff = Format(DisplayEnergy(.MEng_Maint_Bal), "0.0")
                lMetE_Preg_ME_Avail = Format(DisplayEnergy(.MEng_Preg_Supply), "0.0")
                lMetE_Preg_ME_Rqd = Format(DisplayEnergy(.MEng_Preg_Req), "0.0")
                lMetE_Preg_ME_Diff = Format(DisplayEnergy(.MEng_Preg_Bal), "0.0")
                lMetE_Lact_ME_Avail = Format(DisplayEnergy(.MEng_Lact_Supply), "0.0")
                lMetE_Lact_ME_Rqd = Format(DisplayEnergy(.MEng_Lact_Req), "0.0")
                lMetE_Lact_ME_Diff = Format(DisplayEnergy(.MEng_Lact_Bal), "0.0")
                lMetE_Growth_ME_Avail = Format(DisplayEnergy(.MEng_Growth_Supply), "0.0")
                lMetE_Growth_ME_Rqd = Format(DisplayEnergy(.MEng_Growth_Req), "0.0")
                lMetE_Growth_ME_Diff = Format(DisplayEnergy(.MEng_Growth_Bal), "0.0")

                ' Reserves row is derived from the growth balance rather than read directly. When
                ' the balance is zero or negative, nothing is available and the deficit is added
                ' to the desired reserve requirement; e.g. Growth_Bal -3 and Des_Reserves_Req 2
                ' give Avail 0.0, Rqd 5.0, Diff -3.0.
                If .MEng_Growth_Bal <= 0 Then
                    lMetE_Reserve_ME_Avail = Format(0, "0.0")
                    lMetE_Reserve_ME_Rqd = Format(DisplayEnergy(Math.Abs(.MEng_Growth_Bal) + .MEng_Des_Reserves_Req), "0.0")
                    lMetE_Reserve_ME_Diff = Format(DisplayEnergy(.MEng_Growth_Bal), "0.0")
                Else
                    ' Positive growth balance becomes the energy available to reserves; e.g.
                    ' Growth_Bal 4 and Des_Reserves_Req 1 give Avail 4.0, Rqd 1.0, Diff 3.0.
                    lMetE_Reserve_ME_Avail = Format(DisplayEnergy(.MEng_Growth_Bal), "0.0")
                    lMetE_Reserve_ME_Rqd = Format(DisplayEnergy(.MEng_Des_Reserves_Req), "0.0")
                    lMetE_Reserve_ME_Diff = Format(DisplayEnergy(.MEng_Growth_Bal - .MEng_Des_Reserves_Req), "0.0")
                End If

                ' MP figures are formatted to whole numbers as they stand, with no DisplayWeight
                ' or DisplayEnergy call, so they do not change with the Metric setting; the
                ' heading labels them g/day.
                lMetE_Total_MP_Avail = Format(workingC.MP_Total_Supply, "0")
                lMetE_Total_MP_Rqd = Format(workingC.MP_Total_Req, "0")
                lMetE_Total_MP_Diff = Format(.MP_Total_Bal, "0")
                ' As on the ME side, the Maint row's Avail column shows the total MP supply.
                lMetE_Maint_MP_Avail = Format(.MP_Total_Supply, "0")
                lMetE_Maint_MP_Rqd = Format(.MP_Maint_Req, "0")
                lMetE_Maint_MP_Diff = Format(.MP_Maint_Bal, "0")
                lMetE_Preg_MP_Avail = Format(.MP_Preg_Supply, "0")
                lMetE_Preg_MP_Rqd = Format(.MP_Preg_Req, "0")
                lMetE_Preg_MP_Diff = Format(.MP_Preg_Bal, "0")

                lMetE_Lact_MP_Avail = Format(.MP_Lact_Supply, "0")
                lMetE_Lact_MP_Rqd = Format(.MP_Lact_Req, "0")
                lMetE_Lact_MP_Diff = Format(.MP_Lact_Bal, "0")

                lMetE_Growth_MP_Avail = Format(.MP_Growth_Supply, "0")
                lMetE_Growth_MP_Rqd = Format(.MP_Growth_Req, "0")
                lMetE_Growth_MP_Diff = Format(.MP_Growth_Bal, "0")

                ' Same reserve derivation as for ME: a non-positive MP growth balance gives zero
                ' available, and its absolute value is added to MP_Des_Reserves_Req; e.g. -150 and
                ' 100 give Avail 0, Rqd 250, Diff -150.
                If .MP_Growth_Bal <= 0 Then
                    lMetE_Reserve_MP_Avail = Format(0, "0")
                    lMetE_Reserve_MP_Rqd = Format(Math.Abs(.MP_Growth_Bal) + .MP_Des_Reserves_Req, "0")
                    lMetE_Reserve_MP_Diff = Format(.MP_Growth_Bal, "0")
                Else
                    lMetE_Reserve_MP_Avail = Format(.MP_Growth_Bal, "0")
                    lMetE_Reserve_MP_Rqd = Format(.MP_Des_Reserves_Req, "0")
                    lMetE_Reserve_MP_Diff = Format(.MP_Growth_Bal - .MP_Des_Reserves_Req, "0")
                End If

                ' Dry matter intakes are converted with DisplayWeight and carry the per-day mass
                ' suffix chosen above.
                lMetE_PredDMI = Format(DisplayWeight(.PredDMI), "0.00") & MetCattleUnit
                lMetE_ActDMI = Format(DisplayWeight(.TotalDMFed), "0.00") & MetCattleUnit
                lMetE_Rumen_pH = Format(.GIT.Rumen.pH, "0.00")
                ' Rumen nitrogen balances are shown as whole grams per day with no unit
                ' conversion, and the percent-of-requirement values are shown next to them in a
                ' separate column.
                lMetE_RumenNH3Bal = Format(workingC.GIT.Rumen.FCBact_NH3_Balance, "0") & " " & RM.GetString("g/d")
                lMetE_RumenPepBal = Format(workingC.GIT.Rumen.DailyPep_N_Balance, "0") & " " & RM.GetString("g/d")
                lMetE_RumenNH3ReqPct = Format(workingC.GIT.Rumen.perNH3Req, "0") & "%"
                lMetE_RumenPepReqPct = Format(workingC.GIT.Rumen.perPepReq, "0") & "%"
                ' Urea cost is treated as an energy value: it goes through DisplayEnergy, and the
                ' per-day energy unit is appended in the branch below.
                lMetE_UreaCost = Format(DisplayEnergy(.Urea_Cost), "0.00")

                If My.Settings.EnergyUnits = "Mcal" Then
                    lMetE_UreaCost = lMetE_UreaCost & " " & RM.GetString("Mcal/d")
                Else
                    lMetE_UreaCost = lMetE_UreaCost & " " & RM.GetString("MJ/d")
                End If
                ' Target, input and ME/MP-allowable growth share the same conversion and suffix so
                ' that they can be compared in one column.
                lMetE_TargetGrowth = Format(DisplayWeight(.Target_SWG), "0.00") & MetCattleUnit
                lMetE_InputGrowth = Format(DisplayWeight(.ADG), "0.00") & MetCattleUnit
                lMetE_ME_Growth = Format(DisplayWeight(.ME_AllowableGain), "0.00") & MetCattleUnit
                lMetE_MP_Growth = Format(DisplayWeight(.MP_AllowableGain), "0.00") & MetCattleUnit

                ' Conceptus weight uses the plain mass suffix, while the conceptus gain is scaled
                ' by 1/1000 before DisplayWeight and gets the per-day suffix; e.g. an Uterus.ADG
                ' of 450 is passed as 0.45.
                lMetE_UterusWt = Format(DisplayWeight(.Uterus.CW), "0.00") & MetFeedCostUnit
                lMetE_UterusADG = Format(DisplayWeight(.Uterus.ADG / 1000), "0.00") & MetCattleUnit

                lMetE_TargetMilk = Format(DisplayWeight(.MilkProduction), "0.0") & MetCattleUnit
                ' Allowable milk can be NaN; in that case the localized "N/A" text is shown
                ' instead of a number, and no unit suffix is added.
                If Not Double.IsNaN(.ME_AllowableMilk) Then
                    lMetE_ME_MilkProd = Format(DisplayWeight(.ME_AllowableMilk), "0.0") & MetCattleUnit
                Else
                    lMetE_ME_MilkProd = RM.GetString("N/A")
                End If
                If Not Double.IsNaN(workingC.MP_AllowableMilk) Then
                    lMetE_MP_MilkProd = Format(DisplayWeight(.MP_AllowableMilk), "0.0") & MetCattleUnit
                Else
                    lMetE_MP_MilkProd = RM.GetString("N/A")
                End If

                ' peNDF amounts are shown twice: as converted per-day weights here, and as percent
                ' of FBW below.
                lMetE_peNDFRqd = Format(DisplayWeight(.peNDF_Req), "0.00") & MetCattleUnit
                lMetE_peNDFSupp = Format(DisplayWeight(.GIT.Total_peNDF_Intake), "0.00") & MetCattleUnit
                lMetE_peNDFCap = Format(DisplayWeight(.peNDF_Capacity), "0.00") & MetCattleUnit
                ' Percent of body weight is computed from the raw values before any display
                ' conversion; e.g. peNDF_Req 5 with FBW 600 gives 0.83 %BW.
                lMetE_peNDFRqdBW = Format(.peNDF_Req / .FBW * 100, "0.00") & " " & RM.GetString("%BW")
                lMetE_peNDFSuppBW = Format(.GIT.Total_peNDF_Intake / .FBW * 100, "0.00") & " " & RM.GetString("%BW")
                lMetE_peNDFCapBW = Format(.peNDF_Capacity / .FBW * 100, "0.00") & " " & RM.GetString("%BW")

                ' NDF share of the ration is Total_NDF_Intake / TotalDMFed * 100. NFC intake is
                ' divided by an extra 1000 first; e.g. NFC 8000 with TotalDMFed 20 gives
                ' 8000/1000/20*100 = 40.0 %DM.
                lMetE_NDFPerRation = Format(.GIT.Total_NDF_Intake / .TotalDMFed * 100, "0.0") & " " & RM.GetString("%DM")
                lMetE_NFCPerRation = Format(.GIT.Total_NFC_Intake / 1000 / .TotalDMFed * 100, "0.0") & " " & RM.GetString("%DM")

                'DisplayPerWeight added to convert to 'per lb' units
                lMetE_MEConcDiet = Format(DisplayEnergy(DisplayPerWeight(.GIT.ME_Conc)), "0.00") & EnergyCostUnit
                ' Each net energy concentration follows the same path as diet ME:
                ' DisplayPerWeight, then DisplayEnergy, then the per-DM energy suffix.
                lMetE_NElConcDiet = Format(DisplayEnergy(DisplayPerWeight(.GIT.NEl_Conc)), "0.00") & EnergyCostUnit
                lMetE_NEmConcDiet = Format(DisplayEnergy(DisplayPerWeight(.GIT.NEm_Conc)), "0.00") & EnergyCostUnit
                lMetE_NEgConcDiet = Format(DisplayEnergy(DisplayPerWeight(.GIT.NEg_Conc)), "0.00") & EnergyCostUnit

                ' Bacterial MP is read directly, and MP from RUP is derived as the remainder of
                ' total MP; e.g. MP_Total 2000 and MP_Bact 1200 give 800 g/day.
                lMetE_MPBact = Format(.GIT.MP_Bact, "0") & " " & RM.GetString("g/day")
                lMetE_MPRUP = Format(.GIT.MP_Total - .GIT.MP_Bact, "0") & " " & RM.GetString("g/day")
                ' Diet protein values are held as fractions and are scaled by 100 for display;
                ' e.g. 0.165 becomes 16.50 %DM. Two RDP figures are produced, one relative to CP
                ' and one relative to DM.
                lMetE_CPDiet = Format(.GIT.DietCPConc * 100, "0.00") & " " & RM.GetString("%DM")
                lMetE_RDPDiet = Format(.GIT.per_RDP_of_CP * 100, "0.00") & " " & RM.GetString("%CP")
                lMetE_RDP_NHb_Diet = Format(.GIT.per_RDP_of_DM * 100, "0.00") & " " & RM.GetString("%DM")
                lMetE_SPDiet = Format(.GIT.DietSPConc * 100, "0.00") & " " & RM.GetString("%CP")
                lMetE_MUN = Format(.MUN, "0.0") & " " & RM.GetString("mg/dl")

                ' Weight change due to reserves is computed here rather than read from workingC:
                ' the energy left after the reserve requirement (TW) is multiplied by the factor
                ' kT and divided by LBW, and the result is converted with DisplayWeight.
                Dim TW As Single = workingC.MEng_Growth_Bal - workingC.MEng_Reserves_Req
                Dim kT As Single
                ' kT depends on an exact match of AnimalType with "Lactating Dairy Cow"; any other
                ' type string, including a different spelling, gets 0.6. For that type, the sign
                ' of MEng_Growth_Bal chooses between the two constants.
                If workingC.AnimalType = "Lactating Dairy Cow" Then
                    If workingC.MEng_Growth_Bal >= 0 Then
                        kT = 0.75
                    Else
                        kT = 0.7853659
                    End If
                Else
                    kT = 0.6
                End If        'for Lactating dairy cows
                ' LBW is linear in BCS9; e.g. BCS9 5 gives 0.5381*5 + 3.2855 = 5.976. With TW 1
                ' and kT 0.75, TW*kT/LBW is about 0.1255 before DisplayWeight.
                Dim LBW As Single = (0.5381 * workingC.BCS9) + 3.2855
                Dim WC As Single = DisplayWeight(TW * kT / LBW)
                lMetE_WC_Reserves = RM.GetString("Weight Change due to Reserves") & ": " & Format(WC, "0.00") & MetCattleUnit
                ' The sign of MEng_Balance picks both the wording and the order of subtraction, so
                ' the milk amount shown is the gap between ME-allowable and actual milk; e.g.
                ' allowable 32 and production 30 read "increase milk production: 2.0".
                If .MEng_Balance >= 0 Then
                    lMetE_DT_BCS = RM.GetString("Days to Change 1 BCS") & ": " & Format(.Days_To_Change_BCS, "0") & " " & RM.GetString("or increase milk production") & ": " & Format(.ME_AllowableMilk - .MilkProduction, "0.0") & MetCattleUnit
                Else
                    lMetE_DT_BCS = RM.GetString("Days to Change 1 BCS") & ": " & Format(.Days_To_Change_BCS, "0") & " " & RM.GetString("or decrease milk production") & ": " & Format(.MilkProduction - .ME_AllowableMilk, "0.0") & MetCattleUnit
                End If
            End With
        End If

        'Heading titles
        If My.Settings.EnergyUnits = "Mcal" Then
            ' Heading for the ME table; its unit follows the same EnergyUnits test as the values,
            ' so the caption and the numbers agree.
            strMEngLabel = RM.GetString("Metab Energy") & " (" & RM.GetString("Mcal/day") & ")"
        Else
            strMEngLabel = RM.GetString("Metab Energy") & " (" & RM.GetString("MJ/day") & ")"
        End If
        ' Caption strings are looked up in the resource manager, so what is displayed depends on
        ' the current language resources.
        strMPLabel = RM.GetString("Metab Protein") & " " & RM.GetString("(g/day)")
        strAvailLabel = RM.GetString("Avail")
        strRqdLabel = RM.GetString("Rqd")
        strDiffLabel = RM.GetString("Diff")
        strTotalLabel = RM.GetString("Total")
        strMaintLabel = RM.GetString("Maint")
        strPregLabel = RM.GetString("Preg")
        strLactLabel = RM.GetString("Lact")
        strGrowthLabel = RM.GetString("Growth")
        strReservesLabel = RM.GetString("Reserves")
        strDMIPredLabel = RM.GetString("DMI Predicted")
        strDMIActLabel = RM.GetString("DMI Actual")
        strPredRuminalpH = RM.GetString("Predicted Ruminal pH")
        strPAmmBalLabel = RM.GetString("Pept & NH3 Bal")
        strPeptBalLabel = RM.GetString("Pept Bal")
        strUreaCostLabel = RM.GetString("Urea Cost")
        strTargetGrowthLabel = RM.GetString("Target Growth")
        strInputGrowthLabel = RM.GetString("Inputted Growth")
        strMEAllowGrowthLabel = RM.GetString("ME Allowable Growth")
        strMPAllowGrowthLabel = RM.GetString("MP Allowable Growth")
        strAAAllowGrowthLabel = RM.GetString("AA Allowable Growth")
        strConceptusWtLabel = RM.GetString("Conceptus Weight")
        strConceptusGainLabel = RM.GetString("Conceptus Gain")

        strTargetMilkLabel = RM.GetString("Target Milk")
        strMEAllowMilkLabel = RM.GetString("ME Allowable Milk")
        strMPAllowMilkLabel = RM.GetString("MP Allowable Milk")
        strAAAllowMilkLabel = RM.GetString("AA Allowable Milk")

        strpeNDFRqdLabel = RM.GetString("peNDF Rqd")
        strpeNDFSuppLabel = RM.GetString("peNDF Supp")
        strpeNDFCapLabel = RM.GetString("peNDF Cap")

        strNDFRationLabel = RM.GetString("NDF in Ration")
        strNFCRationLabel = RM.GetString("NFC in Ration")
        strMEDietLabel = RM.GetString("Diet ME")
        strNElDietLabel = RM.GetString("Diet NEl")
        strNEmDietLabel = RM.GetString("Diet NEm")
        strNEgDietLabel = RM.GetString("Diet NEg")
        strMPBactLabel = RM.GetString("MP from Bact")
        strMPRUPLabel = RM.GetString("MP from RUP")
        strCPDietLabel = RM.GetString("Diet CP")
        strRDPLabel = RM.GetString("RDP")
        ' The same "RDP" caption is used for two rows; only the value suffix (%CP versus %DM)
        ' tells them apart.
        strRDP_NHb_Label = RM.GetString("RDP")
        strSolProtLabel = RM.GetString("Soluble Protein")
        strPUNLabel = RM.GetString("Predicted PUN")
        strMUNLabel = RM.GetString("Predicted MUN")

        '***********************
        'Met, Energy & Protein*
        '***********************
        With fpOutputs.Sheets(6)
            'Clear the previous contents
            .ColumnHeader.Visible = False
            ' Headers are hidden because the first two grid rows act as the table headings.
            .RowHeader.Visible = False
            ' The grid is fixed at 35 rows by 10 columns. The last row written below is index 31
            ' and the widest span ends at column 9, so new rows or columns need these counts
            ' raised.
            .Rows.Count = 35      'CY 10/01/2015
            .Columns.Count = 10
            ' The full grid is cleared before refilling so that no text from an earlier call is
            ' left in cells that this call leaves blank.
            .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)

            ' Layout: column 0 holds row captions, columns 1-3 hold the ME Avail/Rqd/Diff values,
            ' column 4 is a narrow gap, and columns 5-7 hold the MP values.
            iRow = 0
            .Cells(iRow, 1).Text = strMEngLabel
            ' Each table heading spans its three value columns and is centred over them.
            .Cells(iRow, 1).ColumnSpan = 3
            .Cells(iRow, 1).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(iRow, 5).Text = strMPLabel
            .Cells(iRow, 5).ColumnSpan = 3
            .Cells(iRow, 5).HorizontalAlignment = CellHorizontalAlignment.Center

            iRow = iRow + 1
            .Cells(iRow, 1).Text = strAvailLabel
            .Cells(iRow, 1).Font = fontULine
            .Cells(iRow, 2).Text = strRqdLabel
            .Cells(iRow, 2).Font = fontULine
            .Cells(iRow, 3).Text = strDiffLabel
            .Cells(iRow, 3).Font = fontULine
            .Cells(iRow, 5).Text = strAvailLabel
            .Cells(iRow, 5).Font = fontULine
            .Cells(iRow, 6).Text = strRqdLabel
            .Cells(iRow, 6).Font = fontULine
            .Cells(iRow, 7).Text = strDiffLabel
            .Cells(iRow, 7).Font = fontULine

            ' Whole-row centring is applied after the cells are filled; the lower sections instead
            ' set Left alignment cell by cell.
            .Rows(iRow).HorizontalAlignment = CellHorizontalAlignment.Center

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strTotalLabel
            .Cells(iRow, 1).Text = lMetE_Total_ME_Avail
            .Cells(iRow, 2).Text = lMetE_Total_ME_Rqd
            .Cells(iRow, 3).Text = lMetE_Total_ME_Diff

            .Cells(iRow, 5).Text = lMetE_Total_MP_Avail
            .Cells(iRow, 6).Text = lMetE_Total_MP_Rqd
            .Cells(iRow, 7).Text = lMetE_Total_MP_Diff

            .Rows(iRow).HorizontalAlignment = CellHorizontalAlignment.Center

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strMaintLabel
            .Cells(iRow, 1).Text = lMetE_Maint_ME_Avail
            .Cells(iRow, 2).Text = lMetE_Maint_ME_Rqd
            .Cells(iRow, 3).Text = lMetE_Maint_ME_Diff

            .Cells(iRow, 5).Text = lMetE_Maint_MP_Avail
            .Cells(iRow, 6).Text = lMetE_Maint_MP_Rqd
            .Cells(iRow, 7).Text = lMetE_Maint_MP_Diff

            .Rows(iRow).HorizontalAlignment = CellHorizontalAlignment.Center

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strPregLabel
            .Cells(iRow, 1).Text = lMetE_Preg_ME_Avail
            .Cells(iRow, 2).Text = lMetE_Preg_ME_Rqd
            .Cells(iRow, 3).Text = lMetE_Preg_ME_Diff

            .Cells(iRow, 5).Text = lMetE_Preg_MP_Avail
            .Cells(iRow, 6).Text = lMetE_Preg_MP_Rqd
            .Cells(iRow, 7).Text = lMetE_Preg_MP_Diff

            .Rows(iRow).HorizontalAlignment = CellHorizontalAlignment.Center

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strLactLabel
            .Cells(iRow, 1).Text = lMetE_Lact_ME_Avail
            .Cells(iRow, 2).Text = lMetE_Lact_ME_Rqd
            .Cells(iRow, 3).Text = lMetE_Lact_ME_Diff

            .Cells(iRow, 5).Text = lMetE_Lact_MP_Avail
            .Cells(iRow, 6).Text = lMetE_Lact_MP_Rqd
            .Cells(iRow, 7).Text = lMetE_Lact_MP_Diff

            .Rows(iRow).HorizontalAlignment = CellHorizontalAlignment.Center

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strGrowthLabel
            .Cells(iRow, 1).Text = lMetE_Growth_ME_Avail
            .Cells(iRow, 2).Text = lMetE_Growth_ME_Rqd
            .Cells(iRow, 3).Text = lMetE_Growth_ME_Diff

            .Cells(iRow, 5).Text = lMetE_Growth_MP_Avail
            .Cells(iRow, 6).Text = lMetE_Growth_MP_Rqd
            .Cells(iRow, 7).Text = lMetE_Growth_MP_Diff

            .Rows(iRow).HorizontalAlignment = CellHorizontalAlignment.Center

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strReservesLabel
            .Cells(iRow, 1).Text = lMetE_Reserve_ME_Avail
            .Cells(iRow, 2).Text = lMetE_Reserve_ME_Rqd
            .Cells(iRow, 3).Text = lMetE_Reserve_ME_Diff

            .Cells(iRow, 5).Text = lMetE_Reserve_MP_Avail
            .Cells(iRow, 6).Text = lMetE_Reserve_MP_Rqd
            .Cells(iRow, 7).Text = lMetE_Reserve_MP_Diff

            .Rows(iRow).HorizontalAlignment = CellHorizontalAlignment.Center

            ' Skipping two rows leaves a blank separator between the ME/MP tables and the
            ' intake/rumen section; the later +2 steps do the same for each new section.
            iRow = iRow + 2
            .Cells(iRow, 0).Text = strDMIPredLabel
            .Cells(iRow, 0).ColumnSpan = 2
            .Cells(iRow, 2).Text = lMetE_PredDMI
            .Cells(iRow, 2).ColumnSpan = 2
            .Cells(iRow, 2).HorizontalAlignment = CellHorizontalAlignment.Left
            ' The right-hand side of this section puts captions in columns 5-6, the balance in
            ' column 7 and the percent-of-requirement in column 8.
            .Cells(iRow, 5).Text = strPAmmBalLabel
            .Cells(iRow, 5).ColumnSpan = 2
            .Cells(iRow, 7).Text = lMetE_RumenNH3Bal
            .Cells(iRow, 7).HorizontalAlignment = CellHorizontalAlignment.Left
            .Cells(iRow, 8).Text = lMetE_RumenNH3ReqPct
            .Cells(iRow, 8).HorizontalAlignment = CellHorizontalAlignment.Left

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strDMIActLabel
            .Cells(iRow, 0).ColumnSpan = 2
            .Cells(iRow, 2).Text = lMetE_ActDMI
            .Cells(iRow, 2).ColumnSpan = 2
            .Cells(iRow, 2).HorizontalAlignment = CellHorizontalAlignment.Left
            .Cells(iRow, 5).Text = strPeptBalLabel
            .Cells(iRow, 5).ColumnSpan = 2
            .Cells(iRow, 7).Text = lMetE_RumenPepBal
            .Cells(iRow, 7).HorizontalAlignment = CellHorizontalAlignment.Left
            .Cells(iRow, 8).Text = lMetE_RumenPepReqPct
            .Cells(iRow, 8).HorizontalAlignment = CellHorizontalAlignment.Left

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strPredRuminalpH
            .Cells(iRow, 0).ColumnSpan = 2
            .Cells(iRow, 2).Text = lMetE_Rumen_pH
            .Cells(iRow, 2).ColumnSpan = 2
            .Cells(iRow, 2).HorizontalAlignment = CellHorizontalAlignment.Left
            .Cells(iRow, 5).Text = strUreaCostLabel
            .Cells(iRow, 5).ColumnSpan = 2
            .Cells(iRow, 7).Text = lMetE_UreaCost
            .Cells(iRow, 7).HorizontalAlignment = CellHorizontalAlignment.Left

            iRow = iRow + 2
            .Cells(iRow, 0).Text = strTargetGrowthLabel
            .Cells(iRow, 0).ColumnSpan = 2
            .Cells(iRow, 2).Text = lMetE_TargetGrowth
            .Cells(iRow, 2).ColumnSpan = 2
            .Cells(iRow, 2).HorizontalAlignment = CellHorizontalAlignment.Left
            .Cells(iRow, 5).Text = strTargetMilkLabel
            .Cells(iRow, 5).ColumnSpan = 2
            .Cells(iRow, 7).Text = lMetE_TargetMilk
            .Cells(iRow, 7).ColumnSpan = 2
            .Cells(iRow, 7).HorizontalAlignment = CellHorizontalAlignment.Left

            ' No milk counterpart is written on this row, so columns 5-8 stay blank.
            iRow = iRow + 1
            .Cells(iRow, 0).Text = strInputGrowthLabel
            .Cells(iRow, 0).ColumnSpan = 2
            .Cells(iRow, 2).Text = lMetE_InputGrowth
            .Cells(iRow, 2).ColumnSpan = 2
            .Cells(iRow, 2).HorizontalAlignment = CellHorizontalAlignment.Left

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strMEAllowGrowthLabel
            .Cells(iRow, 0).ColumnSpan = 2
            .Cells(iRow, 2).Text = lMetE_ME_Growth
            .Cells(iRow, 2).ColumnSpan = 2
            .Cells(iRow, 2).HorizontalAlignment = CellHorizontalAlignment.Left
            .Cells(iRow, 5).Text = strMEAllowMilkLabel
            .Cells(iRow, 5).ColumnSpan = 2
            .Cells(iRow, 7).Text = lMetE_ME_MilkProd
            .Cells(iRow, 7).ColumnSpan = 2
            .Cells(iRow, 7).HorizontalAlignment = CellHorizontalAlignment.Left

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strMPAllowGrowthLabel
            .Cells(iRow, 0).ColumnSpan = 2
            .Cells(iRow, 2).Text = lMetE_MP_Growth
            .Cells(iRow, 2).ColumnSpan = 2
            .Cells(iRow, 2).HorizontalAlignment = CellHorizontalAlignment.Left
            .Cells(iRow, 5).Text = strMPAllowMilkLabel
            .Cells(iRow, 5).ColumnSpan = 2
            .Cells(iRow, 7).Text = lMetE_MP_MilkProd
            .Cells(iRow, 7).ColumnSpan = 2
            .Cells(iRow, 7).HorizontalAlignment = CellHorizontalAlignment.Left

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strConceptusWtLabel
            .Cells(iRow, 0).ColumnSpan = 2
            .Cells(iRow, 2).Text = lMetE_UterusWt
            .Cells(iRow, 2).ColumnSpan = 2
            .Cells(iRow, 2).HorizontalAlignment = CellHorizontalAlignment.Left

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strConceptusGainLabel
            .Cells(iRow, 0).ColumnSpan = 2
            .Cells(iRow, 2).Text = lMetE_UterusADG
            .Cells(iRow, 2).ColumnSpan = 2
            .Cells(iRow, 2).HorizontalAlignment = CellHorizontalAlignment.Left

            ' The reserve and BCS sentences already contain their own captions, so each is placed
            ' in column 0 and spans nine columns.
            iRow = iRow + 2
            .Cells(iRow, 0).Text = lMetE_WC_Reserves
            .Cells(iRow, 0).ColumnSpan = 9

            iRow = iRow + 1
            .Cells(iRow, 0).Text = lMetE_DT_BCS
            .Cells(iRow, 0).ColumnSpan = 9

            ' In the peNDF rows, the converted amount spans columns 1-2 and the %BW figure sits in
            ' column 3; the protein captions on the right start at column 6, with values in column
            ' 8.
            iRow = iRow + 2
            .Cells(iRow, 0).Text = strpeNDFRqdLabel
            .Cells(iRow, 1).Text = lMetE_peNDFRqd
            .Cells(iRow, 1).ColumnSpan = 2
            ' CY - 11/22/13 changed to percent BW
            .Cells(iRow, 3).Text = lMetE_peNDFRqdBW
            .Cells(iRow, 6).Text = strMPBactLabel
            .Cells(iRow, 6).ColumnSpan = 2
            .Cells(iRow, 8).Text = lMetE_MPBact

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strpeNDFSuppLabel
            .Cells(iRow, 1).Text = lMetE_peNDFSupp
            .Cells(iRow, 1).ColumnSpan = 2
            ' CY - 11/22/13 changed to percent BW
            .Cells(iRow, 3).Text = lMetE_peNDFSuppBW
            .Cells(iRow, 6).Text = strMPRUPLabel
            .Cells(iRow, 6).ColumnSpan = 2
            .Cells(iRow, 8).Text = lMetE_MPRUP

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strpeNDFCapLabel
            .Cells(iRow, 1).Text = lMetE_peNDFCap
            .Cells(iRow, 1).ColumnSpan = 2
            ' CY - 11/22/13 changed to percent BW
            .Cells(iRow, 3).Text = lMetE_peNDFCapBW

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strNDFRationLabel
            ' The NDF and NFC percentages go straight to column 3, leaving columns 1-2 empty on
            ' these rows.
            .Cells(iRow, 3).Text = lMetE_NDFPerRation
            .Cells(iRow, 6).Text = strCPDietLabel
            .Cells(iRow, 6).ColumnSpan = 2
            .Cells(iRow, 8).Text = lMetE_CPDiet

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strNFCRationLabel
            .Cells(iRow, 3).Text = lMetE_NFCPerRation
            .Cells(iRow, 6).Text = strRDPLabel
            .Cells(iRow, 6).ColumnSpan = 2
            .Cells(iRow, 8).Text = lMetE_RDPDiet

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strMEDietLabel
            ' Diet energy concentrations span columns 1-3 because their text includes the longer
            ' per-DM energy unit.
            .Cells(iRow, 1).Text = lMetE_MEConcDiet
            .Cells(iRow, 1).ColumnSpan = 3
            .Cells(iRow, 6).Text = strRDP_NHb_Label
            .Cells(iRow, 6).ColumnSpan = 2
            .Cells(iRow, 8).Text = lMetE_RDP_NHb_Diet

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strNElDietLabel
            .Cells(iRow, 1).Text = lMetE_NElConcDiet
            .Cells(iRow, 1).ColumnSpan = 3
            .Cells(iRow, 6).Text = strSolProtLabel
            .Cells(iRow, 6).ColumnSpan = 2
            .Cells(iRow, 8).Text = lMetE_SPDiet

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strNEmDietLabel
            .Cells(iRow, 1).Text = lMetE_NEmConcDiet
            .Cells(iRow, 1).ColumnSpan = 3

            iRow = iRow + 1
            .Cells(iRow, 0).Text = strNEgDietLabel
            .Cells(iRow, 1).Text = lMetE_NEgConcDiet
            .Cells(iRow, 1).ColumnSpan = 3
            .Cells(iRow, 6).Text = strMUNLabel
            .Cells(iRow, 6).ColumnSpan = 2
            .Cells(iRow, 8).Text = lMetE_MUN
            ' This span covers columns 8-9, the last two of the ten columns set above.
            .Cells(iRow, 8).ColumnSpan = 2 'PS - 05/2021 Changed to 2 from 1

            ' Widths scale with the sheet font size so that the layout grows with larger fonts;
            ' e.g. at size 10, column 0 is 114 and columns 1-3 and 5-8 are 95 each. Column 4 stays
            ' at a fixed 10 as the gap between the ME and MP tables.
            .Columns(0).Width = CInt(11.4 * fpOutputs.Font.Size)
            .Columns(1).Width = CInt(9.5 * fpOutputs.Font.Size)
            .Columns(2).Width = CInt(9.5 * fpOutputs.Font.Size)
            .Columns(3).Width = CInt(9.5 * fpOutputs.Font.Size)
            .Columns(4).Width = 10
            .Columns(5).Width = CInt(9.5 * fpOutputs.Font.Size)
            .Columns(6).Width = CInt(9.5 * fpOutputs.Font.Size)
            .Columns(7).Width = CInt(9.5 * fpOutputs.Font.Size)
            .Columns(8).Width = CInt(9.5 * fpOutputs.Font.Size)

            ' The final filled row (index 31 in this layout) is tagged "Last Row"; adding rows
            ' after it moves the tag with iRow.
            .Rows(iRow).Tag = "Last Row"
        End With

        ' Called only after the column widths are set, and it receives the same sheet index 6 that
        ' this routine fills.
        Call ExtendColumn(fpOutputs, 999, 6, False)
    End Sub
#End Region

End Class
