' Checks a solved ration against a list of nutrient constraints and builds a localized text
' verdict. EvaluateSolution first computes, for each constraint, the value the solution actually
' achieves. A large Select Case on the constraint's name reads that value from the optimized
' animal object and its GIT and Rumen sub-objects. Each value is compared to the constraint's min
' and max with a tolerance taken from My.Settings.Optimizer_Sensitivity. Any violations are
' gathered into two parallel lists, which are then joined into the returned report. Labels and
' messages come from Get_NC_Label and the resource manager RM.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Partial Module mod_LinearOptimizer

    ''' <summary>
    ''' Returns "NO SOLUTION" when no solution object is given. If any constraint is broken beyond
    ''' tolerance, it returns a sub-optimal header followed by one line per broken constraint.
    ''' Otherwise it returns the localized all-constraints-met message.
    ''' </summary>
    Public Function EvaluateSolution(ByVal optC As clsCattle, ByVal NCs As List(Of linNC)) As String

        Dim tmpStr As String
        Dim tmpStr2 As String
        Dim Result As String
        ' Every Case branch, including Case Else, assigns ncValue, so a value from the previous
        ' constraint never leaks into the next comparison.
        Dim ncValue As Single
        Dim ncValue_Min As Single
        Dim ncValue_Max As Single

        ' These two lists are filled in step: index i of SubOptVolatiles holds the label, and
        ' index i of SubOptVolatiles_Viz holds the formatted comparison. The report loop relies on
        ' both having the same count.
        Dim SubOptVolatiles As New List(Of String)
        Dim SubOptVolatiles_Viz As New List(Of String)

        Dim C1Constraints As New List(Of String)
        Dim Constraints1 As New List(Of String)

        tmpStr = ""
        tmpStr2 = ""
        Result = ""

        ' This early exit guards every optC member access below; NCs is not read at all in this
        ' case.
        If optC Is Nothing Then
            EvaluateSolution = "NO SOLUTION"
            Exit Function
        End If

        ' An empty constraint list adds nothing to the violation lists, so the function returns
        ' the all-constraints-met message.
        For nn = 0 To NCs.Count - 1

            ' The display label comes from Get_NC_Label; Case Else replaces it with the raw
            ' constraint name.
            tmpStr = Get_NC_Label(NCs(nn).Name)

            ' The bounds are converted to Single so that they compare in the same precision as
            ' ncValue.
            ncValue_Min = CSng(NCs(nn).perMin)
            ncValue_Max = CSng(NCs(nn).perMax)

            ' Names are matched as exact strings. "VAL (g)" and "Val (g)" each have their own
            ' branch, and both compute the same value.
            Select Case NCs(nn).Name
                Case "DMI"
                    ' Both the intake and its bounds pass through DisplayWeight, so the comparison
                    ' happens in display units.
                    ncValue = DisplayWeight(optC.TotalDMFed)

                    ncValue_Min = DisplayWeight(ncValue_Min)
                    ncValue_Max = DisplayWeight(ncValue_Max)

                Case "DM (%)"
                    ' Dry matter divided by the as-fed total from the recipe, as a percent. For
                    ' example, 20 kg DM against 40 kg as-fed gives 50. When there is no feed or no
                    ' recipe, the value is -999. With a non-negative min and a sensitivity of at
                    ' most 100, that value is always reported as below the minimum.
                    If optC.TotalDMFed > 0 AndAlso optC.Ration.Recipe IsNot Nothing Then
                        ncValue = (optC.TotalDMFed / optC.Ration.Recipe.Get_TotalAsFed(optC.TotalDMFed)) * 100
                    Else
                        ncValue = -999
                    End If

                Case "ME"
                    ' Supply as a percent of requirement. For example, 45 supplied against 50
                    ' required gives 90.
                    ncValue = (optC.MEng_Total_Supply / optC.MEng_Total_Req) * 100


                Case "MP"
                    ncValue = (optC.MP_Total_Supply / optC.MP_Total_Req) * 100


                Case "MP Supply (g)"
                    ncValue = optC.MP_Total_Supply
                Case "Rumen NH3"
                    ncValue = optC.GIT.Rumen.perNH3Req
                Case "Peptides"
                    ncValue = optC.GIT.Rumen.perPepReq

                Case "NFC"
                    ' The NFC intake is divided by 1000 before being divided by dry matter fed,
                    ' while the peNDF intake below is divided directly. For example, 6000 / 1000 /
                    ' 20 * 100 gives 30.
                    ncValue = (optC.GIT.Total_NFC_Intake / 1000 / optC.TotalDMFed) * 100
                Case "peNDF"
                    ncValue = (optC.GIT.Total_peNDF_Intake / optC.TotalDMFed) * 100

                Case "NDF (%DM)"
                    ' The -999 sentinel replaces the ratio when no dry matter is fed.
                    If optC.TotalDMFed > 0 Then
                        ncValue = (optC.GIT.Total_NDF_Intake / optC.TotalDMFed) * 100
                    Else
                        ncValue = -999
                    End If

                Case "Lactic"
                    ncValue = (optC.GIT.Total_Lactic_Intake / optC.TotalDMFed) * 100

                Case "Sugar"
                    ncValue = (optC.GIT.Total_Sugar_Intake / optC.TotalDMFed) * 100

                Case "Starch"
                    ncValue = (optC.GIT.Total_Starch_Intake / optC.TotalDMFed) * 100

                Case "Sol. Fiber"
                    ncValue = (optC.GIT.Total_SolFiber_Intake / optC.TotalDMFed) * 100

                Case "CHO-C"
                    ' For CHO-C the guard tests the intake itself, so a zero or negative total
                    ' becomes -999 rather than being compared as is.
                    If optC.GIT.Total_CHO_C_Intake > 0 Then
                        ncValue = optC.GIT.Total_CHO_C_Intake
                    Else
                        ncValue = -999
                    End If


                Case "EE"
                    ncValue = (optC.GIT.Total_EE_Intake / 1000 / optC.TotalDMFed) * 100
                Case "MET (%Rqd)"
                    ' Indexes 0 to 9 follow the order MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE,
                    ' TRP. The %MP, gram and ratio-to-ME branches below use the same order.
                    ncValue = optC.AA_per_Req(0)
                Case "LYS (%Rqd)"
                    ncValue = optC.AA_per_Req(1)
                Case "ARG (%Rqd)"
                    ncValue = optC.AA_per_Req(2)
                Case "THR (%Rqd)"
                    ncValue = optC.AA_per_Req(3)
                Case "LEU (%Rqd)"
                    ncValue = optC.AA_per_Req(4)
                Case "ILE (%Rqd)"
                    ncValue = optC.AA_per_Req(5)
                Case "VAL (%Rqd)"
                    ncValue = optC.AA_per_Req(6)
                Case "HIS (%Rqd)"
                    ncValue = optC.AA_per_Req(7)
                Case "PHE (%Rqd)"
                    ncValue = optC.AA_per_Req(8)
                Case "TRP (%Rqd)"
                    ncValue = optC.AA_per_Req(9)
                Case "MET (%MP)"
                    ncValue = optC.GIT.AA_to_MP(0)
                Case "LYS (%MP)"
                    ncValue = optC.GIT.AA_to_MP(1)
                Case "ARG (%MP)"
                    ncValue = optC.GIT.AA_to_MP(2)
                Case "THR (%MP)"
                    ncValue = optC.GIT.AA_to_MP(3)
                Case "LEU (%MP)"
                    ncValue = optC.GIT.AA_to_MP(4)
                Case "ILE (%MP)"
                    ncValue = optC.GIT.AA_to_MP(5)
                Case "VAL (%MP)"
                    ncValue = optC.GIT.AA_to_MP(6)
                Case "HIS (%MP)"
                    ncValue = optC.GIT.AA_to_MP(7)
                Case "PHE (%MP)"
                    ncValue = optC.GIT.AA_to_MP(8)
                Case "TRP (%MP)"
                    ncValue = optC.GIT.AA_to_MP(9)
                Case "MET (g)"
                    ' Grams come from the amino acid's percent of MP times total MP supply. For
                    ' example, 2.2 % of 2000 g gives 44 g.
                    ncValue = (optC.GIT.AA_to_MP(0) / 100) * optC.MP_Total_Supply
                Case "LYS (g)"
                    ncValue = (optC.GIT.AA_to_MP(1) / 100) * optC.MP_Total_Supply
                Case "ARG (g)"
                    ncValue = (optC.GIT.AA_to_MP(2) / 100) * optC.MP_Total_Supply
                Case "THR (g)"
                    ncValue = (optC.GIT.AA_to_MP(3) / 100) * optC.MP_Total_Supply
                Case "LEU (g)"
                    ncValue = (optC.GIT.AA_to_MP(4) / 100) * optC.MP_Total_Supply
                Case "ILE (g)"
                    ncValue = (optC.GIT.AA_to_MP(5) / 100) * optC.MP_Total_Supply
                Case "VAL (g)"
                    ncValue = (optC.GIT.AA_to_MP(6) / 100) * optC.MP_Total_Supply
                Case "Val (g)"
                    ncValue = (optC.GIT.AA_to_MP(6) / 100) * optC.MP_Total_Supply
                Case "HIS (g)"
                    ncValue = (optC.GIT.AA_to_MP(7) / 100) * optC.MP_Total_Supply
                Case "PHE (g)"
                    ncValue = (optC.GIT.AA_to_MP(8) / 100) * optC.MP_Total_Supply
                Case "TRP (g)"
                    ncValue = (optC.GIT.AA_to_MP(9) / 100) * optC.MP_Total_Supply

                Case "Ash"
                    ' AshConc is multiplied by 100, so it is read as a fraction. For example, 0.08
                    ' becomes 8.
                    ncValue = optC.GIT.AshConc * 100
                Case "Forage (%DM)"
                    ncValue = (optC.GIT.Total_Forage_Intake / optC.TotalDMFed) * 100
                Case "ForageNDF (%NDF)"
                    ' Forage NDF is expressed as a share of total NDF intake, with -999 when there
                    ' is no NDF intake.
                    If optC.GIT.Total_NDF_Intake > 0 Then
                        ncValue = (optC.GIT.Total_ForageNDF_Intake / optC.GIT.Total_NDF_Intake) * 100
                    Else
                        ncValue = -999
                    End If


                Case "ForageNDF (%BW)"
                    ' Forage NDF intake is expressed relative to FBW, with -999 when FBW is not
                    ' positive.
                    If optC.FBW > 0 Then
                        ncValue = (optC.GIT.Total_ForageNDF_Intake / optC.FBW) * 100
                    Else
                        ncValue = -999
                    End If

                Case "NDF"
                    If optC.TotalDMFed > 0 Then
                        ncValue = (optC.GIT.Total_NDF_Intake / optC.TotalDMFed) * 100
                    Else
                        ncValue = -999
                    End If


                Case "CP (%)"
                    If optC.TotalDMFed > 0 Then
                        ncValue = (optC.GIT.Total_CP_Intake / optC.TotalDMFed) * 100
                    Else
                        ncValue = -999
                    End If

                Case "SP (%CP)"
                    ' This branch tests SP intake, so zero SP gives -999 even when CP intake is
                    ' positive. The "SP" branch below tests CP intake instead.
                    If optC.GIT.Total_SP_Intake > 0 Then
                        ncValue = (optC.GIT.Total_SP_Intake / optC.GIT.Total_CP_Intake) * 100
                    Else
                        ncValue = -999
                    End If

                Case "SP"
                    If optC.GIT.Total_CP_Intake > 0 Then
                        ncValue = (optC.GIT.Total_SP_Intake / optC.GIT.Total_CP_Intake) * 100
                    Else
                        ncValue = -999
                    End If

                Case "Ca (%DM)"
                    ncValue = optC.GIT.per_Ca_Total

                Case "P (%DM)"
                    ncValue = optC.GIT.per_P_Total

                Case "K (%DM)"
                    ncValue = optC.GIT.per_K_Total

                Case "Mg (%DM)"
                    ncValue = optC.GIT.per_Mg_Total

                Case "S (%DM)"
                    ncValue = optC.GIT.per_S_Total

                Case "Na (%DM)"
                    ncValue = optC.GIT.per_Na_Total

                Case "Cl (%DM)"
                    ncValue = optC.GIT.per_Cl_Total

                Case "Fe (ppm)"
                    ncValue = optC.GIT.ppm_Fe_Total

                Case "Zn (ppm)"
                    ncValue = optC.GIT.ppm_Zn_Total

                Case "Co (ppm)"
                    ncValue = optC.GIT.ppm_Co_Total

                Case "I (ppm)"
                    ncValue = optC.GIT.ppm_I_Total

                Case "Mn (ppm)"
                    ncValue = optC.GIT.ppm_Mn_Total

                Case "Se (ppm)"
                    ncValue = optC.GIT.ppm_Se_Total

                Case "Cu (ppm)"
                    ncValue = optC.GIT.ppm_Cu_Total

                Case "Vit-A"
                    ' The vitamin concentrations are passed through DisplayPerWeight before
                    ' comparison.
                    ncValue = DisplayPerWeight(optC.GIT.KIU_kg_VitA_Total)

                Case "Vit-D"
                    ncValue = DisplayPerWeight(optC.GIT.KIU_kg_VitD_Total)

                Case "Vit-E"
                    ncValue = DisplayPerWeight(optC.GIT.IU_kg_VitE_Total)

                Case "Ca (g)"
                    ncValue = optC.GIT.Ca_Total

                Case "P (g)"
                    ncValue = optC.GIT.P_Total

                Case "K (g)"
                    ncValue = optC.GIT.K_Total

                Case "Mg (g)"
                    ncValue = optC.GIT.Mg_Total

                Case "S (g)"
                    ncValue = optC.GIT.S_Total

                Case "Na (g)"
                    ncValue = optC.GIT.Na_Total

                Case "Cl (g)"
                    ncValue = optC.GIT.Cl_Total

                Case "Fe (mg)"
                    ncValue = optC.GIT.Fe_Total

                Case "Zn (mg)"
                    ncValue = optC.GIT.Zn_Total

                Case "Co (mg)"
                    ncValue = optC.GIT.Co_Total

                Case "I (mg)"
                    ncValue = optC.GIT.I_Total

                Case "Mn (mg)"
                    ncValue = optC.GIT.Mn_Total

                Case "Se (mg)"
                    ncValue = optC.GIT.Se_Total

                Case "Cu (mg)"
                    ncValue = optC.GIT.Cu_Total

                Case "Vit-A (KIU)"
                    ' A per-kg concentration times kg of dry matter fed gives a daily total. For
                    ' example, 10 KIU/kg × 20 kg gives 200 KIU.
                    ncValue = optC.GIT.KIU_kg_VitA_Total * optC.TotalDMFed

                Case "Vit-D (KIU)"
                    ncValue = optC.GIT.KIU_kg_VitD_Total * optC.TotalDMFed

                Case "Vit-E (IU)"
                    ncValue = optC.GIT.IU_kg_VitE_Total * optC.TotalDMFed

                Case "Biotin (ppm)"
                    ncValue = optC.GIT.Biotin_DietConc

                Case "Niacin (%DM)"
                    ncValue = optC.GIT.per_Niacin_Total

                Case "Chromium (ppm)"
                    ncValue = optC.GIT.Chromium_DietConc

                Case "Choline (ppm)"
                    ncValue = optC.GIT.Choline_DietConc

                Case "Monensin (mg/day)"
                    ncValue = optC.GIT.Monensin_Total


                Case "Monensin (ppm)"
                    ' Daily mg divided by kg of dry matter gives mg/kg, which is ppm. For example,
                    ' 400 mg / 20 kg gives 20.
                    ncValue = optC.GIT.Monensin_Total / optC.TotalDMFed

                Case "DCAD1 (meq/kg)"
                    ncValue = optC.DCAD1

                Case "DCAD2 (meq/kg)"
                    ncValue = optC.DCAD2

                Case "Org_Zn (%Zn)"
                    ncValue = optC.GIT.per_Org_Zinc

                Case "Org_Se (%Se)"
                    ncValue = optC.GIT.per_Org_Selenium

                Case "Org_Co (%Co)"
                    ncValue = optC.GIT.per_Org_Cobalt

                Case "Org_Mn (%Mn)"
                    ncValue = optC.GIT.per_Org_Manganese

                Case "Org_Cu (%Cu)"
                    ncValue = optC.GIT.per_Org_Copper

                Case "Org_Chromium (%Chromium)"
                    ncValue = optC.GIT.per_Org_Chromium

                Case "Ca (%Rqd)"
                    ' The per_*_Req values are multiplied by 100, so 0.95 becomes 95 % of
                    ' requirement.
                    ncValue = optC.per_Ca_Req * 100

                Case "P (%Rqd)"
                    ncValue = optC.per_P_Req * 100

                Case "K (%Rqd)"
                    ncValue = optC.per_K_Req * 100

                Case "Mg (%Rqd)"
                    ncValue = optC.per_Mg_Req * 100

                Case "S (%Rqd)"
                    ncValue = optC.per_S_Req * 100

                Case "Na (%Rqd)"
                    ncValue = optC.per_Na_Req * 100

                Case "Cl (%Rqd)"
                    ncValue = optC.per_Cl_Req * 100

                Case "Fe (%Rqd)"
                    ncValue = optC.per_Fe_Req * 100

                Case "Zn (%Rqd)"
                    ncValue = optC.per_Zn_Req * 100

                Case "Co (%Rqd)"
                    ncValue = optC.per_Co_Req * 100

                Case "I (%Rqd)"
                    ncValue = optC.per_I_Req * 100

                Case "Mn (%Rqd)"
                    ncValue = optC.per_Mn_Req * 100

                Case "Se (%Rqd)"
                    ncValue = optC.per_Se_Req * 100

                Case "Cu (%Rqd)"
                    ncValue = optC.per_Cu_Req * 100

                Case "Vit-A (%Rqd)"
                    ncValue = optC.per_VitA_Req * 100

                Case "Vit-D (%Rqd)"
                    ncValue = optC.per_VitD_Req * 100

                Case "Vit-E (%Rqd)"
                    ncValue = optC.per_VitE_Req * 100

                Case "Ferm. CHO (%DM)"
                    ' Fermentable carbohydrate sums the four rumen pools that the next four
                    ' branches report singly: A4 for sugar, B1 for starch, B2 for soluble fiber
                    ' and B3 for fiber. The sum is divided by 1000 and then taken as a percent of
                    ' dry matter.
                    ncValue = (optC.GIT.Rumen.TotalRDCA4 + optC.GIT.Rumen.TotalRDCB1 + optC.GIT.Rumen.TotalRDCB2 + optC.GIT.Rumen.TotalRDCB3) / 1000 / optC.TotalDMFed * 100
                Case "Ferm. Fiber (%DM)"
                    ncValue = (optC.GIT.Rumen.TotalRDCB3) / 1000 / optC.TotalDMFed * 100
                Case "Ferm. Starch (%DM)"
                    ncValue = (optC.GIT.Rumen.TotalRDCB1) / 1000 / optC.TotalDMFed * 100
                Case "Ferm. Sugar (%DM)"
                    ncValue = (optC.GIT.Rumen.TotalRDCA4) / 1000 / optC.TotalDMFed * 100
                Case "Ferm. Sol. Fiber (%DM)"
                    ncValue = (optC.GIT.Rumen.TotalRDCB2) / 1000 / optC.TotalDMFed * 100
                Case "Ca Added (g)"
                    ncValue = optC.GIT.Ca_Added
                Case "P Added (g)"
                    ncValue = optC.GIT.P_Added
                Case "K Added (g)"
                    ncValue = optC.GIT.K_Added
                Case "Mg Added (g)"
                    ncValue = optC.GIT.Mg_Added
                Case "S Added (g)"
                    ncValue = optC.GIT.S_Added
                Case "Na Added (g)"
                    ncValue = optC.GIT.Na_Added
                Case "Cl Added (g)"
                    ncValue = optC.GIT.Cl_Added
                Case "Fe Added (mg)"
                    ncValue = optC.GIT.Fe_Added
                Case "Zn Added (mg)"
                    ncValue = optC.GIT.Zn_Added
                Case "Co Added (mg)"
                    ncValue = optC.GIT.Co_Added
                Case "I Added (mg)"
                    ncValue = optC.GIT.I_Added
                Case "Mn Added (mg)"
                    ncValue = optC.GIT.Mn_Added
                Case "Se Added (mg)"
                    ncValue = optC.GIT.Se_Added
                Case "Cu Added (mg)"
                    ncValue = optC.GIT.Cu_Added
                Case "Vit-A Added (KIU)"
                    ncValue = optC.GIT.VitA_Added
                Case "Vit-D Added (KIU)"
                    ncValue = optC.GIT.VitD_Added
                Case "Vit-E Added (IU)"
                    ncValue = optC.GIT.VitE_Added
                Case "C18:2 Intake (g)"
                    ncValue = optC.GIT.Total_C18_2_Intake
                Case "C18:3 Intake (g)"
                    ncValue = optC.GIT.Total_C18_3_Intake
                Case "RUFAL Intake (g)"
                    ' The RUFAL total is the sum of the cis and trans C18:1, C18:2 and C18:3
                    ' intakes.
                    ncValue = optC.GIT.Total_C18_1_Cis_Intake + optC.GIT.Total_C18_1_Trans_Intake + optC.GIT.Total_C18_2_Intake + optC.GIT.Total_C18_3_Intake
                Case "Urea (kg)"
                    ' The urea total is divided by 1000 to give kilograms.
                    ncValue = optC.GIT.Urea_Total / 1000
                Case "RUP (%DM)"
                    ncValue = optC.GIT.per_RUP_of_DM * 100
                Case "RDP (%CP)"
                    ncValue = optC.GIT.per_RDP_of_CP * 100
                Case "RUP (%CP)"
                    ncValue = optC.GIT.per_RUP_of_CP * 100
                Case "Forage NDF (%DM)"
                    ncValue = optC.GIT.ForageNDFConc * 100
                Case "Lignin (%DM)"
                    ncValue = optC.GIT.Lignin_perDM_Conc * 100
                Case "uNDF (%DM)"
                    ncValue = optC.GIT.per_uNDF
                Case "Ca Added (%DM)"
                    ' The added amount in grams is divided by dry matter converted from kg to g.
                    ' For example, 100 g / (20 × 1000) × 100 gives 0.5 % DM.
                    ncValue = (optC.GIT.Ca_Added / (optC.TotalDMFed * 1000)) * 100
                Case "P Added (%DM)"
                    ncValue = (optC.GIT.P_Added / (optC.TotalDMFed * 1000)) * 100
                Case "K Added (%DM)"
                    ncValue = (optC.GIT.K_Added / (optC.TotalDMFed * 1000)) * 100
                Case "Mg Added (%DM)"
                    ncValue = (optC.GIT.Mg_Added / (optC.TotalDMFed * 1000)) * 100
                Case "S Added (%DM)"
                    ncValue = (optC.GIT.S_Added / (optC.TotalDMFed * 1000)) * 100
                Case "Na Added (%DM)"
                    ncValue = (optC.GIT.Na_Added / (optC.TotalDMFed * 1000)) * 100
                Case "Cl Added (%DM)"
                    ncValue = (optC.GIT.Cl_Added / (optC.TotalDMFed * 1000)) * 100

                Case "Fe Added (ppm)"
                    ' Added mg divided by kg of dry matter gives ppm. For example, 40 mg / 20 kg
                    ' gives 2.
                    ncValue = (optC.GIT.Fe_Added / optC.TotalDMFed)
                Case "Zn Added (ppm)"
                    ncValue = (optC.GIT.Zn_Added / optC.TotalDMFed)
                Case "Co Added (ppm)"
                    ncValue = (optC.GIT.Co_Added / optC.TotalDMFed)
                Case "I Added (ppm)"
                    ncValue = (optC.GIT.I_Added / optC.TotalDMFed)
                Case "Mn Added (ppm)"
                    ncValue = (optC.GIT.Mn_Added / optC.TotalDMFed)
                Case "Se Added (ppm)"
                    ncValue = (optC.GIT.Se_Added / optC.TotalDMFed)
                Case "Cu Added (ppm)"
                    ncValue = (optC.GIT.Cu_Added / optC.TotalDMFed)
                Case "Vit-A Added (KIU/kg)"
                    ncValue = (optC.GIT.VitA_Added / optC.TotalDMFed)
                Case "Vit-D Added (KIU/kg)"
                    ncValue = (optC.GIT.VitD_Added / optC.TotalDMFed)
                Case "Vit-E Added (IU/kg)"
                    ncValue = (optC.GIT.VitE_Added / optC.TotalDMFed)
                Case "Vit-E Added (KIU)"
                    ' The added IU are divided by 1000 to express them in KIU.
                    ncValue = (optC.GIT.VitE_Added / 1000)
                Case "Milk Urea (mg/dl)"
                    ncValue = optC.Milk_Urea
                Case "ADF (%DM)"
                    ncValue = optC.GIT.ADFConc * 100
                Case "Salt (%DM)"
                    ncValue = optC.GIT.per_Salt

                Case "MET:ME"
                    ' Grams of amino acid per unit of ME supply. For example, 2.2 / 100 × 2000 /
                    ' 45 gives about 0.978.
                    ncValue = optC.GIT.AA_to_MP(0) / 100 * optC.MP_Total_Supply / optC.MEng_Total_Supply
                Case "LYS:ME"
                    ncValue = optC.GIT.AA_to_MP(1) / 100 * optC.MP_Total_Supply / optC.MEng_Total_Supply
                Case "ARG:ME"
                    ncValue = optC.GIT.AA_to_MP(2) / 100 * optC.MP_Total_Supply / optC.MEng_Total_Supply
                Case "THR:ME"
                    ncValue = optC.GIT.AA_to_MP(3) / 100 * optC.MP_Total_Supply / optC.MEng_Total_Supply
                Case "LEU:ME"
                    ncValue = optC.GIT.AA_to_MP(4) / 100 * optC.MP_Total_Supply / optC.MEng_Total_Supply
                Case "ILE:ME"
                    ncValue = optC.GIT.AA_to_MP(5) / 100 * optC.MP_Total_Supply / optC.MEng_Total_Supply
                Case "VAL:ME"
                    ncValue = optC.GIT.AA_to_MP(6) / 100 * optC.MP_Total_Supply / optC.MEng_Total_Supply
                Case "HIS:ME"
                    ncValue = optC.GIT.AA_to_MP(7) / 100 * optC.MP_Total_Supply / optC.MEng_Total_Supply
                Case "PHE:ME"
                    ncValue = optC.GIT.AA_to_MP(8) / 100 * optC.MP_Total_Supply / optC.MEng_Total_Supply
                Case "TRP:ME"
                    ncValue = optC.GIT.AA_to_MP(9) / 100 * optC.MP_Total_Supply / optC.MEng_Total_Supply

                ' An unknown name shows its raw text with value 0 and range 0 to 100. Because 0 is
                ' neither below 0 nor above 100, it always lands in the within-range branch.
                Case Else
                    tmpStr = NCs(nn).Name
                    ncValue = 0
                    ncValue_Min = 0
                    ncValue_Max = 100

            End Select


            ' A value counts as too low only when it falls short of min by more than Sensitivity
            ' percent of min. For example, with sensitivity 5 and min 20 the tolerance is 1.0, so
            ' 19.2 passes and 18.5 is flagged. When min is 0 the tolerance is 0, so any negative
            ' value is flagged.
            If ncValue < ncValue_Min And ncValue_Min - ncValue > CSng(My.Settings.Optimizer_Sensitivity / 100) * ncValue_Min Then

                SubOptVolatiles.Add(tmpStr)
                ' The detail shows the achieved value and the bound to three decimals, followed by
                ' the localized "Min" tag.
                tmpStr2 = Format(ncValue, "0.000") + " < " + Format(ncValue_Min, "0.000") + " (" + RM.GetString("Min") + ")"
                SubOptVolatiles_Viz.Add(tmpStr2)
            ElseIf ncValue > ncValue_Max And ncValue - ncValue_Max > CSng(My.Settings.Optimizer_Sensitivity / 100) * ncValue_Max Then

                SubOptVolatiles.Add(tmpStr)
                tmpStr2 = Format(ncValue, "0.000") + " > " + Format(ncValue_Max, "0.000") + " (" + RM.GetString("Max") + ")"
                SubOptVolatiles_Viz.Add(tmpStr2)

            Else

                C1Constraints.Add(tmpStr)
                tmpStr2 = Format(ncValue_Min, "0.000") + " (" + RM.GetString("Min") + ")" + " >= " + Format(ncValue, "0.000") + " <= " + Format(ncValue_Max, "0.000") + " (" + RM.GetString("Max") + ")"
                Constraints1.Add(tmpStr2)
            End If

        Next nn


        ' The report is built as a header, a blank line, the intro sentence and a blank line. Each
        ' violation follows as "label:  detail", taking the label and the detail from the same
        ' index of the two parallel lists.
        If SubOptVolatiles.Count > 0 Then

            Result = Result + RM.GetString("SUB-OPTIMAL SOLUTION") + vbCrLf + vbCrLf
            Result = Result + RM.GetString("This solution violates the following constraints:") + vbCrLf + vbCrLf

            For i = 0 To SubOptVolatiles.Count - 1

                Result = Result + SubOptVolatiles(i) + ":  " + SubOptVolatiles_Viz(i)
                ' Line breaks go only between entries, so the report ends without a trailing
                ' newline.
                If i < SubOptVolatiles.Count - 1 Then
                    Result = Result + vbCrLf
                End If
            Next
        End If

        ' This test and the one above are mutually exclusive. This one runs only when Result is
        ' still empty, so assigning the message here loses nothing.
        If SubOptVolatiles.Count = 0 Then
            Result = RM.GetString("This solution meets all of the specified constraints.")
        End If

        Return Result

    End Function

End Module
