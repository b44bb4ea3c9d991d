' Builds the list of nutrient constraints that the linear ration optimizer works from, using an
' animal's recipe output rows. It reads the intake range first, and while it reads requirements it
' temporarily pads the ration with a filler feed up to the target intake. It converts each
' included row into one of two kinds of entry: one that keeps a base value for the optimizer to
' scale, or one with absolute limits already worked out from the intake range.
' Amino-acid-to-energy ratios and the lysine-to-methionine pairing replace the matching direct
' amino-acid rows with derived gram or %MP entries. The filler feed is removed before returning.
Partial Module mod_LinearOptimizer
    ''' <summary>
    ''' Replaces NCs with a new list whose first entry, when C has any recipe output rows, is the
    ''' intake constraint. It changes C while it runs: it adds and then removes the filler feed, and
    ''' it edits zero-amount feeds. Those feed edits are not undone at the end. With no recipe
    ''' output rows, NCs comes back empty, apart from any feed edits.
    ''' </summary>
    Public Sub Initialize_Nutrient_Constraint_Values(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByRef NCs As List(Of linNC))
        Dim MetMP_Min, MetMP_Max As Single
        Dim Lys_perMin, Lys_perMax As Single
        Dim feedID As String
        Dim Name As String = ""
        ' -999 marks a limit that no row has supplied. The `>= 0` base guards further down also
        ' rely on this sentinel to skip rows that have no base.
        Dim Min_DMI As Single = -999
        Dim Max_DMI As Single = -999
        Dim Base_DMI As Single = 0
        ' Each ratio flag records that its row is visible and included in the optimization. Each
        ' flag is paired with the Min/Max values read from that row and with the gram limits later
        ' derived from it.
        Dim MetObj As Boolean = False
        Dim Met_perMin As Single = -999
        Dim Met_perMax As Single = -999
        Dim LysObj As Boolean = False
        Dim MtoE As Boolean = False
        Dim Met_MtoE_Min As Single = -999
        Dim Met_MtoE_Max As Single = -999
        Dim Met_perMP_Min As Single = -999
        Dim Met_perMP_Max As Single = -999
        Dim LtoE As Boolean = False
        Dim Lys_LtoE_Min As Single = -999
        Dim Lys_LtoE_Max As Single = -999
        Dim Lys_perMP_Min As Single = -999
        Dim Lys_perMP_Max As Single = -999
        Dim RtoE As Boolean = False
        Dim Arg_RtoE_Min As Single = -999
        Dim Arg_RtoE_Max As Single = -999
        Dim Arg_perMP_Min As Single = -999
        Dim Arg_perMP_Max As Single = -999
        Dim TtoE As Boolean = False
        Dim Thr_TtoE_Min As Single = -999
        Dim Thr_TtoE_Max As Single = -999
        Dim Thr_perMP_Min As Single = -999
        Dim Thr_perMP_Max As Single = -999
        Dim LLtoE As Boolean = False
        Dim Leu_LtoE_Min As Single = -999
        Dim Leu_LtoE_Max As Single = -999
        Dim Leu_perMP_Min As Single = -999
        Dim Leu_perMP_Max As Single = -999
        Dim ILtoE As Boolean = False
        Dim Ile_ILtoE_Min As Single = -999
        Dim Ile_ILtoE_Max As Single = -999
        Dim Ile_perMP_Min As Single = -999
        Dim Ile_perMP_Max As Single = -999
        Dim VtoE As Boolean = False
        Dim Val_VtoE_Min As Single = -999
        Dim Val_VtoE_Max As Single = -999
        Dim Val_perMP_Min As Single = -999
        Dim Val_perMP_Max As Single = -999
        Dim HtoE As Boolean = False
        Dim His_HtoE_Min As Single = -999
        Dim His_HtoE_Max As Single = -999
        Dim His_perMP_Min As Single = -999
        Dim His_perMP_Max As Single = -999
        Dim FtoE As Boolean = False
        Dim Phe_FtoE_Min As Single = -999
        Dim Phe_FtoE_Max As Single = -999
        Dim Phe_perMP_Min As Single = -999
        Dim Phe_perMP_Max As Single = -999
        Dim WtoE As Boolean = False
        Dim Trp_WtoE_Min As Single = -999
        Dim Trp_WtoE_Max As Single = -999
        Dim Trp_perMP_Min As Single = -999
        Dim Trp_perMP_Max As Single = -999
        ' Set only by a visible, included "ME" row. Its limits become percentages of the total
        ' energy requirement, and every ratio-to-ME conversion below depends on them.
        Dim [ME] As Boolean = False
        Dim ME_Min As Single = -999
        Dim ME_Max As Single = -999
        Dim perCP As Boolean = False
        Dim perSP As Boolean = False
        Dim tmrAdded As Boolean = False

        ' A fresh list is assigned, so any list the caller passed in is dropped rather than
        ' extended.
        NCs = New List(Of linNC)

        If C.RecipeOutputs.Count > 0 Then
            For i As Integer = 0 To C.RecipeOutputs.Count - 1
                ' Only the first included "DMI" or "DMI_NRC" row counts, because Exit For stops
                ' the search at that row. Rows not included in the optimization are passed over
                ' even if they come earlier.
                If C.RecipeOutputs(i).Output = "DMI" Then
                    If C.RecipeOutputs(i).InOpt = True Then
                        Name = "DMI"
                        Min_DMI = C.RecipeOutputs(i).MinVal
                        Max_DMI = C.RecipeOutputs(i).MaxVal
                        ' The base intake is the midpoint of the range. For example, DMI 20..24
                        ' gives a base of 22.
                        Base_DMI = (Min_DMI + Max_DMI) / 2
                        Exit For
                    End If
                ElseIf C.RecipeOutputs(i).Output = "DMI_NRC" Then
                    If C.RecipeOutputs(i).InOpt = True Then
                        Name = "DMI_NRC"
                        Min_DMI = C.RecipeOutputs(i).MinVal
                        Max_DMI = C.RecipeOutputs(i).MaxVal
                        Base_DMI = (Min_DMI + Max_DMI) / 2
                        Exit For
                    End If
                End If
            Next

            ' If no DMI row was found, Name stays "" and the entry keeps both limits at -999. The
            ' base then falls back to the predicted intake, and the same fallback applies whenever
            ' min + max is 0. The intake limits used by the DM-based conversions below become
            ' that predicted intake.
            If Base_DMI = 0 Then Base_DMI = C.PredDMI

            ' The intake entry is always added first, even when no intake row was found. Later
            ' code rebuilds the list from NCs(0) on the assumption that it is this entry.
            NCs.Add(New_linNC(Name, Min_DMI, Max_DMI, Base_DMI, False, -1, -1))
            If Name = "" Then Min_DMI = Base_DMI : Max_DMI = Base_DMI
        End If

        Dim DryMatterIntake As Single
        Dim DMI_TMR_Comp As Single = 0

        ' Every feed whose dry-matter amount at the current total fed is zero is edited with the
        ' values 0 and 0.01. These edits stay in C after the method returns.
        If C.Ration.Recipe.Feeds.Count > 0 Then
            For h As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
                feedID = C.Ration.Recipe.FeedID(h)
                If C.Ration.Recipe.Get_DMamt(h, C.TotalDMFed) = 0 Then
                    C.Edit_Ration_Feed_DM_Amount(feedID, 0, 0.01, My.Settings.UserID, True)
                End If
            Next
        End If

        ' This is the gap between the target base intake and what the ration already supplies. For
        ' example, a base of 22 with 18 already fed leaves 4.
        DryMatterIntake = Base_DMI - C.TotalDMFed

        ' The filler feed is added only when the ration falls short of the base intake. A zero or
        ' negative gap adds nothing, and the removal at the end is then skipped.
        If DryMatterIntake > 0 Then
            ' The filler stays in the ration while the loops below read C's requirements and
            ' supplies. It is removed only after every entry has been built.
            C.Add_Ration_Feed(linOpt_TMR_Comp, DryMatterIntake)
            tmrAdded = True
        End If

        ' This first pass only sets flags and captures the ratio limits. It adds nothing to NCs.
        ' Unlike the intake search, each row must be both visible and included.
        If C.RecipeOutputs.Count > 0 Then
            For i As Integer = 0 To C.RecipeOutputs.Count - 1
                Dim output As String = C.RecipeOutputs(i).Output
                Select Case output
                    Case "MET:ME"
                        ' If a ratio name appears on more than one qualifying row, the last one
                        ' read wins, because each match overwrites the stored limits.
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            MtoE = True
                            Met_MtoE_Min = C.RecipeOutputs(i).MinVal
                            Met_MtoE_Max = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "LYS:MET"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            MetObj = True
                            Met_perMin = C.RecipeOutputs(i).MinVal
                            Met_perMax = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "LYS (%MP)"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            LysObj = True
                            Lys_perMin = C.RecipeOutputs(i).MinVal
                            Lys_perMax = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "ME"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            [ME] = True
                            ' Energy limits are percentages of the total energy requirement. For
                            ' example, a row of 95..110 with a requirement of 30 gives 28.5..33.
                            ME_Min = (C.RecipeOutputs(i).MinVal / 100) * C.MEng_Total_Req
                            ME_Max = (C.RecipeOutputs(i).MaxVal / 100) * C.MEng_Total_Req
                        End If
                    Case "LYS:ME"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            LtoE = True
                            Lys_LtoE_Min = C.RecipeOutputs(i).MinVal
                            Lys_LtoE_Max = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "ARG:ME"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            RtoE = True
                            Arg_RtoE_Min = C.RecipeOutputs(i).MinVal
                            Arg_RtoE_Max = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "THR:ME"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            TtoE = True
                            Thr_TtoE_Min = C.RecipeOutputs(i).MinVal
                            Thr_TtoE_Max = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "LEU:ME"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            LLtoE = True
                            Leu_LtoE_Min = C.RecipeOutputs(i).MinVal
                            Leu_LtoE_Max = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "ILE:ME"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            ILtoE = True
                            Ile_ILtoE_Min = C.RecipeOutputs(i).MinVal
                            Ile_ILtoE_Max = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "VAL:ME"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            VtoE = True
                            Val_VtoE_Min = C.RecipeOutputs(i).MinVal
                            Val_VtoE_Max = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "HIS:ME"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            HtoE = True
                            His_HtoE_Min = C.RecipeOutputs(i).MinVal
                            His_HtoE_Max = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "PHE:ME"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            FtoE = True
                            Phe_FtoE_Min = C.RecipeOutputs(i).MinVal
                            Phe_FtoE_Max = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "TRP:ME"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            WtoE = True
                            Trp_WtoE_Min = C.RecipeOutputs(i).MinVal
                            Trp_WtoE_Max = C.RecipeOutputs(i).MaxVal
                        End If
                    Case "CP (%)"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            perCP = True
                        End If
                    Case "SP (%CP)"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            perSP = True
                        End If
                    ' Both "SP" and "SP (%CP)" set the same flag. The soluble protein entry is
                    ' built only later, after the CP entry exists.
                    Case "SP"
                        If C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                            perSP = True
                        End If
                End Select
            Next i
        End If

        ' A ratio to ME becomes gram limits by multiplying each bound by the matching energy
        ' bound. For example, MET:ME 0.9..1.1 with energy 28.5..33 gives 25.65..36.3. Without an
        ' included ME row, the ratio flag is cleared, so that amino acid's direct rows are handled
        ' normally below.
        If MtoE Then
            If [ME] Then
                Met_perMP_Min = Met_MtoE_Min * ME_Min
                Met_perMP_Max = Met_MtoE_Max * ME_Max
            Else
                MtoE = False
            End If
        End If
        ' This follows the same conversion as methionine: without an ME row the flag is dropped
        ' and the direct lysine rows stay active.
        If LtoE Then
            If [ME] Then
                Lys_perMP_Min = Lys_LtoE_Min * ME_Min
                Lys_perMP_Max = Lys_LtoE_Max * ME_Max
            Else
                LtoE = False
            End If
        End If

        If RtoE Then
            If [ME] Then
                Arg_perMP_Min = Arg_RtoE_Min * ME_Min
                Arg_perMP_Max = Arg_RtoE_Max * ME_Max
            Else
                RtoE = False
            End If
        End If

        If TtoE Then
            If [ME] Then
                Thr_perMP_Min = Thr_TtoE_Min * ME_Min
                Thr_perMP_Max = Thr_TtoE_Max * ME_Max
            Else
                TtoE = False
            End If
        End If

        If LLtoE Then
            If [ME] Then
                Leu_perMP_Min = Leu_LtoE_Min * ME_Min
                Leu_perMP_Max = Leu_LtoE_Max * ME_Max
            Else
                LLtoE = False
            End If
        End If

        If ILtoE Then
            If [ME] Then
                Ile_perMP_Min = Ile_ILtoE_Min * ME_Min
                Ile_perMP_Max = Ile_ILtoE_Max * ME_Max
            Else
                ILtoE = False
            End If
        End If

        If VtoE Then
            If [ME] Then
                Val_perMP_Min = Val_VtoE_Min * ME_Min
                Val_perMP_Max = Val_VtoE_Max * ME_Max
            Else
                VtoE = False
            End If
        End If

        If HtoE Then
            If [ME] Then
                His_perMP_Min = His_HtoE_Min * ME_Min
                His_perMP_Max = His_HtoE_Max * ME_Max
            Else
                HtoE = False
            End If
        End If
        If FtoE Then
            If [ME] Then
                Phe_perMP_Min = Phe_FtoE_Min * ME_Min
                Phe_perMP_Max = Phe_FtoE_Max * ME_Max
            Else
                FtoE = False
            End If
        End If
        If WtoE Then
            If [ME] Then
                Trp_perMP_Min = Trp_WtoE_Min * ME_Min
                Trp_perMP_Max = Trp_WtoE_Max * ME_Max
            Else
                WtoE = False
            End If
        End If

        ' A methionine or lysine energy ratio takes priority over the lysine-to-methionine
        ' pairing, so the derived MET (%MP) entry is then not built.
        If (MtoE = True) Or (LtoE = True) Then
            MetObj = False
        End If

        If MetObj Then
            If LysObj Then
                ' The lysine %MP range divided by the LYS:MET range, taking opposite bounds, gives
                ' the widest MET %MP range. For example, LYS 6.6..7.0 %MP with a ratio of 2.9..3.1
                ' gives 6.6/3.1 ≈ 2.13 and 7.0/2.9 ≈ 2.41.
                MetMP_Min = Lys_perMin / Met_perMax
                MetMP_Max = Lys_perMax / Met_perMin
            End If
        End If

        Dim tempLinNC As linNC
        ' This rebuilds the list so it holds only the intake entry, with its base set to Base_DMI.
        ' Nothing else has been added at this point, and an empty list is left alone.
        If NCs.Count > 0 Then
            tempLinNC = NCs(0)
            tempLinNC.Base = Base_DMI
            NCs.Clear()
            NCs.Add(tempLinNC)
        End If

        Dim include_bs As Boolean
        Dim includePending As Boolean
        Dim isPerDMItemMG As Boolean
        Dim base_val As Double = 0

        If C.RecipeOutputs.Count > 0 Then
            For k As Integer = 0 To C.RecipeOutputs.Count - 1
                ' These are reset for every row so that one row's classification cannot carry over
                ' into the next. base_val starts at -999, which means the row has no base.
                include_bs = True
                includePending = True
                isPerDMItemMG = False
                base_val = -999
                ' Only visible, included rows produce entries. The first Select chooses a base for
                ' each row, and the second decides how to add it.
                If (C.RecipeOutputs(k).Visible = True) And (C.RecipeOutputs(k).InOpt = True) Then
                    Select Case C.RecipeOutputs(k).Output
                        ' Rows expressed as a percent of dry matter use the base intake as their
                        ' base. Most of them reach Case Else below and become absolute limits
                        ' through the percent branch.
                        Case "NFC", "peNDF", "Lactic", "Sugar", "Starch", "Sol. Fiber", "EE", "NDF (%DM)", "ADF (%DM)", "DM (%)", "CP (%)", "Forage (%DM)", "ForageNDF (%NDF)",
                             "Org_Zn (%Zn)", "Org_Se (%Se)", "Org_Co (%Co)", "Org_Mn (%Mn)", "Org_Cu (%Cu)", "Org_Chromium (%Chromium)",
                             "Ferm. CHO (%DM)", "Ferm. Fiber (%DM)", "Ferm. Starch (%DM)", "Ferm. Sugar (%DM)", "Ferm. Sol. Fiber (%DM)",
                             "RUP (%DM)", "Forage NDF (%DM)", "Lignin (%DM)", "uNDF (%DM)", "Salt (%DM)", "TFA (%DM)"
                            base_val = Base_DMI
                        ' The %DM minerals get a base of intake times 1000, but their own case
                        ' below computes gram limits directly instead of using this base.
                        Case "Ca (%DM)", "P (%DM)", "K (%DM)", "Mg (%DM)", "S (%DM)", "Na (%DM)", "Cl (%DM)", "Ca Added (%DM)", "P Added (%DM)", "K Added (%DM)", "Mg Added (%DM)", "S Added (%DM)", "Na Added (%DM)", "Cl Added (%DM)"
                            base_val = Base_DMI * 1000
                        Case "ForageNDF (%BW)"
                            base_val = C.FBW
                        ' Parts-per-million rows clear includePending. In Case Else, each bound is
                        ' then multiplied directly by the intake limit instead of first being
                        ' divided by 100.
                        Case "Fe (ppm)", "Zn (ppm)", "Co (ppm)", "I (ppm)", "Mn (ppm)", "Se (ppm)", "Cu (ppm)", "Monensin (ppm)", "Fe Added (ppm)", "Zn Added (ppm)", "Co Added (ppm)", "I Added (ppm)", "Mn Added (ppm)", "Se Added (ppm)", "Cu Added (ppm)"
                            base_val = Base_DMI
                            includePending = False
                        ' Vitamin and DCAD rows are marked so that, in Case Else, each bound first
                        ' goes through RetrievePerWeight before being multiplied by the intake
                        ' limit.
                        Case "Vit-A", "Vit-D", "Vit-E", "DCAD1 (meq/kg)", "DCAD2 (meq/kg)", "Vit-A Added (KIU/kg)", "Vit-D Added (KIU/kg)", "Vit-E Added (IU/kg)"
                            base_val = Base_DMI
                            includePending = False
                            isPerDMItemMG = True
                        ' Daily-amount rows get a base of 1 with include_bs False, so their limits
                        ' are passed through without scaling by any requirement.
                        Case "Monensin (mg/day)", "NEl_3X",
                             "Ca (g)", "P (g)", "K (g)", "Mg (g)", "S (g)", "Na (g)", "Cl (g)", "Fe (mg)", "Zn (mg)", "Co (mg)", "I (mg)", "Mn (mg)", "Se (mg)", "Cu (mg)", "Vit-A (KIU)", "Vit-D (KIU)", "Vit-E (IU)",
                             "Ca Added (g)", "P Added (g)", "K Added (g)", "Mg Added (g)", "S Added (g)", "Na Added (g)", "Cl Added (g)", "Fe Added (mg)", "Zn Added (mg)", "Co Added (mg)", "I Added (mg)", "Mn Added (mg)", "Se Added (mg)", "Cu Added (mg)", "Vit-A Added (KIU)", "Vit-D Added (KIU)", "Vit-E Added (IU)",
                             "MET (g)", "LYS (g)", "ARG (g)", "THR (g)", "LEU (g)", "ILE (g)", "VAL (g)", "HIS (g)", "PHE (g)", "TRP (g)", "MP Supply (g)", "RUP (g)", "Urea (g)", "Vegetable Fat (g)", "Animal Protein (g)",
                             "Inputted NEg (Mcal)", "Inputted NEm (Mcal)", "Inputted TDN (g)",
                             "Organic Fe (mg)", "Carotene (mg)", "Beta Carotene (mg)", "Thiamine (mg)", "Amprolium (mg)", "Bambermycin (mg)", "Fenbendazole (mg)", "MGA (mg)", "Neomycin Base (mg)", "Rabon (mg)", "Rumatel (mg)", "Tylosin (mg)", "Tilmicosin (mg)", "EDDI (mg)", "Altosid (mg)", "Clarifly (mg)", "Zilpaterol (mg)", "Natural Vit E (IU)",
                             "Gosypol (mg)", "DHA (g)", "EPA (g)",
                             "Molybdenum (mg)", "Aflatoxin B1 (mg)", "Aflatoxin B2 (mg)", "Aflatoxin G1 (mg)", "Aflatoxin G2 (mg)", "Vomitoxin (mg)", "DON 3-Acetyl (mg)", "DON 15-Acetyl (mg)", "Zearalenone (mg)", "Ochratoxin (mg)", "T2 (mg)", "Fumonisin B1 (mg)", "Fumonisin B2 (mg)", "Fumonisin B3 (mg)", "Mold (CFU)", "Ergot (mg)", "Slaframine (mg)", "Patulin (mg)", "Citrinin (CFU)", "Inputted P Avail (g)", "uNDF (g)",
                             "C12:0 Intake (g)", "C14:0 Intake (g)", "C16:0 Intake (g)", "C16:1 Intake (g)", "C18:0 Intake (g)", "C18:1 Trans Intake (g)", "C18:1 Cis Intake (g)", "C18:2 Intake (g)", "C18:3 Intake (g)", "C18:4 Intake (g)", "IntTFA Intake (g)", "LCFA Intake (g)", "RUFAL Intake (g)", "Urea (kg)",
                             "CHO-C", "aNDFom", "Forage"
                            base_val = 1
                            include_bs = False
                        ' The ME row's base is the total energy requirement. It matches the
                        ' requirement used to turn the ME percentages into the limits used by the
                        ' ratio conversions above.
                        Case "ME"
                            base_val = C.MEng_Total_Req
                        Case "MP"
                            base_val = C.MP_Total_Req
                        Case "Rumen NH3"
                            base_val = C.GIT.Rumen.NH3_Required
                        ' The requirement array is indexed in the order MET, LYS, ARG, THR, LEU,
                        ' ILE, VAL, HIS, PHE, TRP, as read by the cases that follow.
                        Case "MET (%Rqd)"
                            base_val = C.AA_MP_Req(0)
                        Case "LYS (%Rqd)"
                            base_val = C.AA_MP_Req(1)
                        Case "ARG (%Rqd)"
                            base_val = C.AA_MP_Req(2)
                        Case "THR (%Rqd)"
                            base_val = C.AA_MP_Req(3)
                        Case "LEU (%Rqd)"
                            base_val = C.AA_MP_Req(4)
                        Case "ILE (%Rqd)"
                            base_val = C.AA_MP_Req(5)
                        Case "VAL (%Rqd)"
                            base_val = C.AA_MP_Req(6)
                        Case "HIS (%Rqd)"
                            base_val = C.AA_MP_Req(7)
                        Case "PHE (%Rqd)"
                            base_val = C.AA_MP_Req(8)
                        Case "TRP (%Rqd)"
                            base_val = C.AA_MP_Req(9)
                        ' Every %MP row uses the current total protein supply as its base, so its
                        ' value depends on the ration as it stands, with the filler feed included.
                        Case "MET (%MP)", "LYS (%MP)", "ARG (%MP)", "THR (%MP)", "LEU (%MP)", "ILE (%MP)", "VAL (%MP)", "HIS (%MP)", "PHE (%MP)", "TRP (%MP)"
                            base_val = C.MP_Total_Supply
                        Case "Ca (%Rqd)"
                            base_val = C.Total_Ca_Req
                        Case "P (%Rqd)"
                            base_val = C.Total_P_Req
                        Case "K (%Rqd)"
                            base_val = C.Total_K_Req
                        Case "Mg (%Rqd)"
                            base_val = C.Total_Mg_Req
                        Case "S (%Rqd)"
                            base_val = C.Total_S_Req
                        Case "Na (%Rqd)"
                            base_val = C.Total_Na_Req
                        Case "Cl (%Rqd)"
                            base_val = C.Total_Cl_Req
                        Case "Fe (%Rqd)"
                            base_val = C.Total_Fe_Req
                        Case "Zn (%Rqd)"
                            base_val = C.Total_Zn_Req
                        Case "Co (%Rqd)"
                            base_val = C.Total_Co_Req
                        Case "I (%Rqd)"
                            base_val = C.Total_I_Req
                        Case "Mn (%Rqd)"
                            base_val = C.Total_Mn_Req
                        Case "Se (%Rqd)"
                            base_val = C.Total_Se_Req
                        Case "Cu (%Rqd)"
                            base_val = C.Total_Cu_Req
                        Case "Vit-A (%Rqd)"
                            base_val = C.Total_VitA_Req
                        Case "Vit-D (%Rqd)"
                            base_val = C.Total_VitD_Req
                        Case "Vit-E (%Rqd)"
                            base_val = C.Total_VitE_Req
                    End Select

                    ' The second Select decides whether and how each row becomes an entry. Rows
                    ' that fall through with base_val still at -999 add nothing.
                    Select Case C.RecipeOutputs(k).Output
                        ' Soluble protein rows add nothing here. Their single entry is built after
                        ' this loop from the CP entry.
                        Case "SP", "SP (%CP)"

                        ' Each direct amino-acid row is skipped when its ratio to ME is active.
                        ' The derived gram entry added after the loop takes its place.
                        Case "MET (g)", "MET (%Rqd)"
                            If Not MtoE AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        Case "LYS (g)", "LYS (MP)", "LYS (%Rqd)", "LYS (%MP)"
                            If Not LtoE AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        Case "ARG (g)", "ARG (MP)", "ARG (%Rqd)", "ARG (%MP)"
                            If Not RtoE AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        Case "THR (g)", "THR (MP)", "THR (%Rqd)", "THR (%MP)"
                            If Not TtoE AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        Case "LEU (g)", "LEU (MP)", "LEU (%Rqd)", "LEU (%MP)"
                            If Not LLtoE AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        Case "ILE (g)", "ILE (MP)", "ILE (%Rqd)", "ILE (%MP)"
                            If Not ILtoE AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        Case "VAL (g)", "VAL (MP)", "VAL (%Rqd)", "VAL (%MP)"
                            If Not VtoE AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        Case "HIS (g)", "HIS (MP)", "HIS (%Rqd)", "HIS (%MP)"
                            If Not HtoE AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        Case "PHE (g)", "PHE (MP)", "PHE (%Rqd)", "PHE (%MP)"
                            If Not FtoE AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        Case "TRP (g)", "TRP (MP)", "TRP (%Rqd)", "TRP (%MP)"
                            If Not WtoE AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        ' The MET (%MP) row is also skipped when both LYS:MET and LYS (%MP) are
                        ' active. The entry derived from that pair is added at the end instead.
                        Case "MET (%MP)"
                            If (Not MtoE And Not (MetObj And LysObj)) AndAlso base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                        ' The ratio rows act only through the flags set in the first pass and
                        ' produce no entry of their own.
                        Case "LYS:MET", "MET:ME", "LYS:ME", "ARG:ME", "THR:ME", "LEU:ME", "ILE:ME", "VAL:ME", "HIS:ME", "PHE:ME", "TRP:ME"

                        ' The ME entry is added with the energy requirement as its base, without
                        ' the `>= 0` check that other rows use.
                        Case "ME"
                            NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                        Case "DM (%)"
                            ' The intake limits are converted to total weight at the given
                            ' dry-matter percent, pairing Min_DMI with the DM maximum and Max_DMI
                            ' with the DM minimum. For example, DMI 20..24 and DM 45..50 give
                            ' 20/0.50 = 40 and 24/0.45 ≈ 53.3.
                            Dim DM_fromMax As Single = Min_DMI / (C.RecipeOutputs(k).MaxVal / 100)
                            Dim DM_fromMin As Single = Max_DMI / (C.RecipeOutputs(k).MinVal / 100)
                            NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, -999, False, DM_fromMax, DM_fromMin))
                        ' Percent-of-DM minerals become gram limits across the intake range. For
                        ' example, Ca 0.6..0.8 %DM with DMI 20..24 gives 0.006×20×1000 = 120 and
                        ' 0.008×24×1000 = 192.
                        Case "Ca (%DM)", "P (%DM)", "K (%DM)", "Mg (%DM)", "S (%DM)", "Na (%DM)", "Cl (%DM)", "Ca Added (%DM)", "P Added (%DM)", "K Added (%DM)", "Mg Added (%DM)", "S Added (%DM)", "Na Added (%DM)", "Cl Added (%DM)"
                            Dim Min_perDM_g As Single = C.RecipeOutputs(k).MinVal / 100 * Min_DMI * 1000
                            Dim Max_perDM_g As Single = C.RecipeOutputs(k).MaxVal / 100 * Max_DMI * 1000
                            NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, -999, False, Min_perDM_g, Max_perDM_g))
                        ' Rows whose base equals the base intake get absolute limits computed over
                        ' the intake range, with a base of -999 and UseBase False. Other rows with
                        ' a non-negative base keep that base and carry -1, -1 in the last two
                        ' arguments.
                        Case Else
                            If base_val = Base_DMI Then
                                Dim tmp_min As Single
                                Dim tmp_max As Single
                                If includePending Then
                                    ' For a percent row, each bound is paired with the same side
                                    ' of the intake range. For example, NDF 28..32 % with DMI
                                    ' 20..24 gives 5.6 and 7.68.
                                    tmp_min = (C.RecipeOutputs(k).MinVal / 100) * Min_DMI
                                    tmp_max = (C.RecipeOutputs(k).MaxVal / 100) * Max_DMI
                                ElseIf isPerDMItemMG = False Then
                                    ' For a ppm row, the bounds are multiplied by intake without
                                    ' dividing by 100. For example, 60..80 with DMI 20..24 gives
                                    ' 1200 and 1920.
                                    tmp_min = C.RecipeOutputs(k).MinVal * Min_DMI
                                    tmp_max = C.RecipeOutputs(k).MaxVal * Max_DMI
                                Else
                                    tmp_min = RetrievePerWeight(C.RecipeOutputs(k).MinVal) * Min_DMI
                                    tmp_max = RetrievePerWeight(C.RecipeOutputs(k).MaxVal) * Max_DMI
                                End If
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, -999, False, tmp_min, tmp_max))
                            ElseIf base_val >= 0 Then
                                NCs.Add(New_linNC(C.RecipeOutputs(k).Output, C.RecipeOutputs(k).MinVal, C.RecipeOutputs(k).MaxVal, base_val, include_bs, -1, -1))
                            End If
                    End Select

                End If
            Next k
        End If

        ' A soluble protein entry is built only when both a soluble protein row and an included
        ' "CP (%)" row exist. Without CP, soluble protein rows produce no constraint at all.
        If perSP Then
            If perCP Then
                Dim CP_Idx As Integer = -1
                Dim SP_Idx As Integer = -1

                ' This finds the first visible, included soluble protein row, whose MinVal/MaxVal
                ' become the percentages applied to CP.
                For i As Integer = 0 To C.RecipeOutputs.Count - 1
                    If (C.RecipeOutputs(i).Output = "SP" Or C.RecipeOutputs(i).Output = "SP (%CP)") And C.RecipeOutputs(i).Visible And C.RecipeOutputs(i).InOpt = True Then
                        CP_Idx = i
                        Exit For
                    End If
                Next i
                ' This finds the CP entry already added to NCs, located by its name.
                For i As Integer = 0 To NCs.Count - 1
                    If NCs(i).Name = "CP (%)" Then
                        SP_Idx = i
                        Exit For
                    End If
                Next

                If CP_Idx >= 0 And SP_Idx >= 0 Then
                    Dim Nc As New linNC
                    Nc.Name = "SP"
                    Nc.perMin = C.RecipeOutputs(CP_Idx).MinVal 'This should be the SP (% CP) constraint values!
                    Nc.perMax = C.RecipeOutputs(CP_Idx).MaxVal
                    Nc.Base = -999
                    Nc.UseBase = False
                    ' The CP entry's Min and Max are scaled by the soluble protein percentages.
                    ' For example, if they are 3.2 and 4.32 and the row is 30..35, the limits are
                    ' 0.96 and 1.512.
                    Nc.minVal = NCs(SP_Idx).Min * (C.RecipeOutputs(CP_Idx).MinVal / 100)
                    Nc.maxVal = NCs(SP_Idx).Max * (C.RecipeOutputs(CP_Idx).MaxVal / 100)
                    NCs.Add(Nc)
                End If
            End If
        End If
        ' Each active ratio adds a gram entry under the direct amino-acid name, using the limits
        ' derived from energy. Its base is 1 and UseBase is False, so the optimizer gets these
        ' limits unscaled.
        If MtoE = True Then
            base_val = 1
            include_bs = False
            NCs.Add(New_linNC("MET (g)", Met_perMP_Min, Met_perMP_Max, base_val, False, -1, -1))
        End If
        If LtoE = True Then
            base_val = 1
            include_bs = False
            NCs.Add(New_linNC("LYS (g)", Lys_perMP_Min, Lys_perMP_Max, base_val, False, -1, -1))
        End If
        If RtoE Then
            base_val = 1
            include_bs = False
            NCs.Add(New_linNC("ARG (g)", Arg_perMP_Min, Arg_perMP_Max, base_val, False, -1, -1))
        End If
        If TtoE Then
            base_val = 1
            include_bs = False
            NCs.Add(New_linNC("THR (g)", Thr_perMP_Min, Thr_perMP_Max, base_val, False, -1, -1))
        End If
        If LLtoE Then
            base_val = 1
            include_bs = False
            NCs.Add(New_linNC("LEU (g)", Leu_perMP_Min, Leu_perMP_Max, base_val, False, -1, -1))
        End If
        If ILtoE Then
            base_val = 1
            include_bs = False
            NCs.Add(New_linNC("ILE (g)", Ile_perMP_Min, Ile_perMP_Max, base_val, False, -1, -1))
        End If
        If VtoE Then
            base_val = 1
            include_bs = False
            NCs.Add(New_linNC("VAL (g)", Val_perMP_Min, Val_perMP_Max, base_val, False, -1, -1))
        End If
        If HtoE Then
            base_val = 1
            include_bs = False
            NCs.Add(New_linNC("HIS (g)", His_perMP_Min, His_perMP_Max, base_val, False, -1, -1))
        End If
        If FtoE Then
            base_val = 1
            include_bs = False
            NCs.Add(New_linNC("PHE (g)", Phe_perMP_Min, Phe_perMP_Max, base_val, False, -1, -1))
        End If

        If WtoE Then
            base_val = 1
            include_bs = False
            NCs.Add(New_linNC("TRP (g)", Trp_perMP_Min, Trp_perMP_Max, base_val, False, -1, -1))
        End If

        ' The MET (%MP) entry derived from the LYS:MET and LYS (%MP) pair uses the total protein
        ' supply as its base, with UseBase True.
        If MetObj Then
            If LysObj Then
                base_val = C.MP_Total_Supply
                NCs.Add(New_linNC("MET (%MP)", MetMP_Min, MetMP_Max, base_val, True, -1, -1))
            End If
        End If

        ' The filler feed is removed in three places, from the ration feeds, the optimizer feed
        ' constraints and the recipe, so that it does not remain in C after the constraints are
        ' built.
        If tmrAdded Then
            C.Remove_Ration_Feed(linOpt_TMR_Comp.ID)
            C.Remove_Opt_Feed_Constraint(linOpt_TMR_Comp.ID)
            C.Ration.Recipe.RemoveFeed(linOpt_TMR_Comp.ID)
        End If


    End Sub


End Module
