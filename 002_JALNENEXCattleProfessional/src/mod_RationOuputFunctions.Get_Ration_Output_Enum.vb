' Turns an output's display label into its Ration_Outputs_Enum member by comparing the text
' against a long Select Case of literal labels, one of which is partly built from RM.GetString
' results. Labels carry a unit or basis in parentheses, so one nutrient maps to different members
' depending on that suffix, as with "Ca (g)", "Ca (%DM)", "Ca (%Rqd)" and "Ca Added (g)". Text
' that matches no label falls through to a numeric conversion, so a caller may also pass the
' enum's value written as digits.
Partial Module mod_RationOuputFunctions

    ''' <summary>
    ''' The first Case whose label equals OutputName decides the result. Comparison is by literal
    ''' text under the module's Option Compare setting; with the default binary comparison, case,
    ''' spacing and punctuation must match exactly. Most branches apply CInt to the member and
    ''' return that Integer, which VB narrows back to the enum return type implicitly (this compiles
    ''' only with Option Strict Off). The value does not change on the way, so the caller receives
    ''' the member itself. Nothing is cached, so every call compares labels in order until one
    ''' matches.
    ''' </summary>
    Public Function Get_Ration_Output_Enum(ByVal OutputName As String) As Ration_Outputs_Enum

        ' Labels are tested in source order, so a label near the end such as "MP ADG + Preg" is
        ' reached only after every earlier comparison has failed. A new label that repeated an
        ' earlier one would never be chosen, because the earlier Case is taken first.
        Select Case OutputName


            Case "Inputted Milk Production"
                ' The "Inputted", "Actual" and (further down) "Predicted" prefixes select three
                ' different milk production members, so a caller must pass the exact prefix it
                ' shows.
                Return CInt(Ration_Outputs_Enum.Inputted_Milk_Production)

            Case "Actual Milk Production"
                Return CInt(Ration_Outputs_Enum.Actual_Milk_Production)

            Case "IOFC"
                ' "IOFC" and "IOpurFC" differ only by the inner "pur" and map to separate members.
                Return CInt(Ration_Outputs_Enum.IOFC)
            Case "IOpurFC"
                ' This branch, "Total UNSAT" and "LYS:MET" return the member without CInt; because
                ' the return type is the enum itself, the result is the same as for the CInt
                ' branches.
                Return Ration_Outputs_Enum.IOpurFC
            Case "Cost"
                Return CInt(Ration_Outputs_Enum.Cost)

            Case "Cost per ADG"
                ' The label spells "per" in lower case while the member is Cost_Per_ADG; under
                ' binary comparison, "Cost Per ADG" would miss this branch and fall to Case Else,
                ' where it raises an error because it is not numeric.
                Return CInt(Ration_Outputs_Enum.Cost_Per_ADG)

            Case "PurchasedCost"
                Return CInt(Ration_Outputs_Enum.PurchasedCost)

            Case "DM (%)"
                ' The label "DM (%)" maps to perDM, not to any member named after the label, so
                ' callers must supply the label text and not the member name.
                Return CInt(Ration_Outputs_Enum.perDM)

            Case "DMI"
                Return CInt(Ration_Outputs_Enum.DMI)

            Case "DMI (%BW)"
                ' The parenthetical basis picks the member: "DMI" gives DMI, while "DMI (%BW)"
                ' gives DMI_per_BW.
                Return CInt(Ration_Outputs_Enum.DMI_per_BW)

            Case "DMI_NRC"
                Return CInt(Ration_Outputs_Enum.DMI_NRC)

            Case "ForageNDF (%BW)"
                ' "ForageNDF (%BW)" has no space, whereas "Forage NDF (%DM)" further down has one
                ' and maps to Forage_NDF_DM, so the spacing alone tells the two labels apart.
                Return CInt(Ration_Outputs_Enum.ForageNDF_perBW)

            Case "Forage (%DM)"
                ' "Forage (%DM)" returns Forage, while the bare label "Forage" near the end
                ' returns Forage_kg; the suffix, not the leading word, decides which member comes
                ' back.
                Return CInt(Ration_Outputs_Enum.Forage)

            Case "ME Prod"
                Return CInt(Ration_Outputs_Enum.MEProd)

            Case "MP Prod"
                Return CInt(Ration_Outputs_Enum.MPProd)

            Case "ME"
                ' The bare "ME" maps to MEng. "ME Prod", "ME Conc." and "ME req. per kg predicted
                ' DMI" are separate labels with their own members, so trimming a suffix off a
                ' label changes the result.
                Return CInt(Ration_Outputs_Enum.MEng)

            Case "MP"
                Return CInt(Ration_Outputs_Enum.MP)

            Case "ME req. per kg predicted DMI"
                Return CInt(Ration_Outputs_Enum.ME_req_perDMI)

            Case "MP req. per kg predicted DMI"
                Return CInt(Ration_Outputs_Enum.MP_req_perDMI)

            Case "MP Supply (g)"
                ' "MP Supply (g)" and "MP Supply (g/DMI)" are distinct literals; only the unit
                ' text separates MPSupp from MPSupp_per_DMI.
                Return CInt(Ration_Outputs_Enum.MPSupp)

            Case "MP Supply (g/DMI)"
                Return CInt(Ration_Outputs_Enum.MPSupp_per_DMI)

            Case "Rumen NH3"
                Return CInt(Ration_Outputs_Enum.RumenNH3)

            Case "Peptides"
                Return CInt(Ration_Outputs_Enum.Peptides)

            Case "NFC"
                Return CInt(Ration_Outputs_Enum.NFC)

            Case "peNDF"
                Return CInt(Ration_Outputs_Enum.peNDF)

            Case "peCHO C"
                Return CInt(Ration_Outputs_Enum.peCHO_C)

            Case "Lactic"
                Return CInt(Ration_Outputs_Enum.Lactic)

            Case "Sugar"
                Return CInt(Ration_Outputs_Enum.Sugar)

            Case "Starch"
                Return CInt(Ration_Outputs_Enum.Starch)

            Case "Sugar + Starch"
                ' "Sugar + Starch" has its own member. It does not combine the "Sugar" and
                ' "Starch" branches, and the spaces around the plus sign belong to the label.
                Return CInt(Ration_Outputs_Enum.Sugar_plus_Starch)

            Case "Sol. Fiber"
                Return CInt(Ration_Outputs_Enum.SolFiber)

            Case "CHO-C"
                Return CInt(Ration_Outputs_Enum.CHO_C)

            Case "Ferm. CHO"
                ' "Ferm. CHO" and "Ferm. CHO (%DM)" map to Ferm_CHO and Ferm_CHO_DM; every "Ferm."
                ' label keeps the period after the abbreviation.
                Return CInt(Ration_Outputs_Enum.Ferm_CHO)

            Case "Ferm. CHO (%DM)"
                Return CInt(Ration_Outputs_Enum.Ferm_CHO_DM)

            Case "Ferm. Fiber (%DM)"
                Return CInt(Ration_Outputs_Enum.Ferm_Fiber_DM)

            Case "Ferm. Starch (%DM)"
                Return CInt(Ration_Outputs_Enum.Ferm_Starch_DM)

            Case "Ferm. Starch (%Starch)"
                Return CInt(Ration_Outputs_Enum.Ferm_Starch_Starch)

            Case "Ferm. Sugar (%DM)"
                Return CInt(Ration_Outputs_Enum.Ferm_Sugar_DM)

            Case "Ferm. Sol. Fiber (%DM)"
                Return CInt(Ration_Outputs_Enum.Ferm_SolFiber_DM)

            Case "DTC_BCS"
                Return CInt(Ration_Outputs_Enum.DTC_BCS)

            Case "MUN"
                Return CInt(Ration_Outputs_Enum.MUN)

            Case "Urea Cost"
                Return CInt(Ration_Outputs_Enum.UreaCost)

            Case "EE"
                Return CInt(Ration_Outputs_Enum.EE)

            Case "LCFA"
                Return CInt(Ration_Outputs_Enum.LCFA)
            Case "Total UNSAT"
                Return Ration_Outputs_Enum.TotalUNSAT

            Case "LYS (%MP)"
                ' LYS and MET each come in four forms: "(%MP)", "(%Rqd)", "(g)" and, later, ":ME".
                ' "LYS:MET" is a fifth label, a ratio between the two. The other amino acids
                ' further down repeat the same pattern of suffixes.
                Return CInt(Ration_Outputs_Enum.LYS_perMP)

            Case "MET (%MP)"
                Return CInt(Ration_Outputs_Enum.MET_perMP)
            Case "LYS:MET"
                Return Ration_Outputs_Enum.LYStoMET

            Case "LYS (%Rqd)"
                Return CInt(Ration_Outputs_Enum.LYS_perReq)

            Case "MET (%Rqd)"
                Return CInt(Ration_Outputs_Enum.MET_perReq)

            Case "LYS (g)"
                Return CInt(Ration_Outputs_Enum.LYS)

            Case "MET (g)"
                Return CInt(Ration_Outputs_Enum.MET)

            Case "Predicted Milk True Protein (g)"
                ' Milk protein and fat each have a predicted and an actual grams label and a
                ' predicted percent label, so "(g)" versus "(%)" picks the _g or _per member.
                Return CInt(Ration_Outputs_Enum.Pred_Milk_True_Protein_Yield_g)

            Case "Actual Milk True Protein (g)"
                Return CInt(Ration_Outputs_Enum.Actual_Milk_True_Protein_Yield_g)

            Case "Predicted Milk True Protein (%)"
                Return CInt(Ration_Outputs_Enum.Pred_Milk_True_Protein_Yield_per)

            Case "Predicted Milk Fat (g)"
                Return CInt(Ration_Outputs_Enum.Pred_Milk_Fat_Yield_g)

            Case "Actual Milk Fat (g)"
                Return CInt(Ration_Outputs_Enum.Actual_Milk_Fat_Yield_g)

            Case "Predicted Milk Fat (%)"
                Return CInt(Ration_Outputs_Enum.Pred_Milk_Fat_Yield_per)
            Case "Predicted Milk Production"
                ' "Predicted Milk Production" maps to Pred_Milk_Yield; the member name says Yield
                ' while the label says Production.
                Return CInt(Ration_Outputs_Enum.Pred_Milk_Yield)
            Case "Component Yield (Fat+Protein)"
                Return CInt(Ration_Outputs_Enum.Component_Yield)

            Case "Component Yield (Fat+Protein) %BW"
                Return CInt(Ration_Outputs_Enum.Component_Yield_perBW)

            Case "JALNENEX Casein Yield"
                ' The two JALNENEX yield labels and the rumen pH labels that follow begin with the
                ' literal word JALNENEX, which must be present for a match.
                Return CInt(Ration_Outputs_Enum.JALNENEX_Casein_Yield)

            Case "JALNENEX VS Cheddar Yield"
                Return CInt(Ration_Outputs_Enum.JALNENEX_VS_Cheddar_Yield)

            Case "CNCPS Rumen pH"
                Return CInt(Ration_Outputs_Enum.CNCPS_Rumen_pH)

            Case "JALNENEX Rumen pH"
                Return CInt(Ration_Outputs_Enum.JALNENEX_Rumen_pH)

            Case "JALNENEX Rumen pH < 5.8 Hrs"
                ' The label includes the "<" sign and "5.8" with spaces around the sign; the
                ' member writes this as Below_5_8. A label without the sign or with different
                ' spacing does not match.
                Return CInt(Ration_Outputs_Enum.JALNENEX_Rumen_pH_Hrs_Below_5_8)

            Case "RDP (%DM)"
                Return CInt(Ration_Outputs_Enum.RDP_DM)

            Case "SP"
                ' "SP" maps to SolP; the short label and the member name differ.
                Return CInt(Ration_Outputs_Enum.SolP)

                'TDN, NE


            Case "ME Conc."
                ' These four concentration labels end in "Conc." with a period, while "NEl_3X
                ' Conc" below has none; each form is its own literal.
                Return CInt(Ration_Outputs_Enum.MEConc)

            Case "NEl Conc."
                Return CInt(Ration_Outputs_Enum.NElConc)

            Case "NEg Conc."
                Return CInt(Ration_Outputs_Enum.NEgConc)

            Case "NEm Conc."
                Return CInt(Ration_Outputs_Enum.NEmConc)


                'Composition


            Case "Ash"
                Return CInt(Ration_Outputs_Enum.Ash)

            Case "ForageNDF (%NDF)"
                ' "ForageNDF (%NDF)" is a third basis for forage NDF, next to "(%BW)" above and
                ' "Forage NDF (%DM)" below.
                Return CInt(Ration_Outputs_Enum.ForageNDF_perNDF)

            Case "NDF (%DM)"
                Return CInt(Ration_Outputs_Enum.NDF)

            Case "ADF (%DM)"
                Return CInt(Ration_Outputs_Enum.ADF)

            Case "TDN (%)"
                ' "TDN (%)" returns TDN; the separate "Inputted TDN (g)" and "Inputted TDN (%DM)"
                ' labels near the end return the Inputted_TDN members.
                Return CInt(Ration_Outputs_Enum.TDN)

            Case "CP (%)"
                Return CInt(Ration_Outputs_Enum.CP)

            Case "NEl_3X"
                ' The underscore in "NEl_3X" belongs to the label text itself, unlike most labels,
                ' which use spaces.
                Return CInt(Ration_Outputs_Enum.NEl_3X)

            Case "NEl_3X Conc"
                Return CInt(Ration_Outputs_Enum.NEl_3X_Conc)


                'Supplementation


            Case "Monensin (mg/day)"
                ' Monensin has a mg/day label and a ppm label; the unit text in parentheses
                ' chooses Monensin or Monensin_ppm.
                Return CInt(Ration_Outputs_Enum.Monensin)

            Case "Monensin (ppm)"
                Return CInt(Ration_Outputs_Enum.Monensin_ppm)


            Case "DCAD1 (meq/kg)"
                ' "DCAD1 (meq/kg)" maps to DCAD1, while "DCAD2 (meq/kg)" under Additives maps to
                ' DCAD2; the digit alone separates them.
                Return CInt(Ration_Outputs_Enum.DCAD1)


                'Minerals


            Case "Ca (%Rqd)"
                ' In the "(%Rqd)" block each mineral's element symbol starts the label, and the
                ' member is the symbol followed by _Rqd.
                Return CInt(Ration_Outputs_Enum.Ca_Rqd)


            Case "P (%Rqd)"
                Return CInt(Ration_Outputs_Enum.P_Rqd)


            Case "K (%Rqd)"
                Return CInt(Ration_Outputs_Enum.K_Rqd)


            Case "Mg (%Rqd)"
                Return CInt(Ration_Outputs_Enum.Mg_Rqd)


            Case "S (%Rqd)"
                Return CInt(Ration_Outputs_Enum.S_Rqd)


            Case "Na (%Rqd)"
                Return CInt(Ration_Outputs_Enum.Na_Rqd)


            Case "Cl (%Rqd)"
                Return CInt(Ration_Outputs_Enum.Cl_Rqd)


            Case "Fe (%Rqd)"
                Return CInt(Ration_Outputs_Enum.Fe_Rqd)


            Case "Zn (%Rqd)"
                Return CInt(Ration_Outputs_Enum.Zn_Rqd)


            Case "Co (%Rqd)"
                Return CInt(Ration_Outputs_Enum.Co_Rqd)


            Case "I (%Rqd)"
                Return CInt(Ration_Outputs_Enum.I_Rqd)


            Case "Mn (%Rqd)"
                Return CInt(Ration_Outputs_Enum.Mn_Rqd)


            Case "Se (%Rqd)"
                Return CInt(Ration_Outputs_Enum.Se_Rqd)


            Case "Cu (%Rqd)"
                Return CInt(Ration_Outputs_Enum.Cu_Rqd)


            Case "Vit-A (%Rqd)"
                ' Vitamin requirement labels keep a hyphen ("Vit-A") that the members drop
                ' (VitA_Rqd).
                Return CInt(Ration_Outputs_Enum.VitA_Rqd)


            Case "Vit-D (%Rqd)"
                Return CInt(Ration_Outputs_Enum.VitD_Rqd)


            Case "Vit-E (%Rqd)"
                Return CInt(Ration_Outputs_Enum.VitE_Rqd)

                'Mineral Composition


            Case "Ca (%DM)"
                ' Macro minerals are labelled "(%DM)" and map to _DM members; the trace minerals
                ' that follow use "(ppm)" and map to _ppm members.
                Return CInt(Ration_Outputs_Enum.Ca_DM)

            Case "P (%DM)"
                Return CInt(Ration_Outputs_Enum.P_DM)

            Case "K (%DM)"
                Return CInt(Ration_Outputs_Enum.K_DM)

            Case "Mg (%DM)"
                Return CInt(Ration_Outputs_Enum.Mg_DM)

            Case "S (%DM)"
                Return CInt(Ration_Outputs_Enum.S_DM)

            Case "Na (%DM)"
                Return CInt(Ration_Outputs_Enum.Na_DM)

            Case "Cl (%DM)"
                Return CInt(Ration_Outputs_Enum.Cl_DM)

            Case "Fe (ppm)"
                Return CInt(Ration_Outputs_Enum.Fe_ppm)

            Case "Zn (ppm)"
                Return CInt(Ration_Outputs_Enum.Zn_ppm)

            Case "Co (ppm)"
                Return CInt(Ration_Outputs_Enum.Co_ppm)

            Case "I (ppm)"
                Return CInt(Ration_Outputs_Enum.I_ppm)

            Case "Mn (ppm)"
                Return CInt(Ration_Outputs_Enum.Mn_ppm)

            Case "Se (ppm)"
                Return CInt(Ration_Outputs_Enum.Se_ppm)

            Case "Cu (ppm)"
                Return CInt(Ration_Outputs_Enum.Cu_ppm)

                'Vitamin composition


            Case "Vit-A"
                ' The bare "Vit-A" maps to VitA_KIU_kg, while "Vit-A (KIU)" under Vitamin Intake
                ' maps to VitA; the label without a unit therefore picks the per-kg member.
                Return CInt(Ration_Outputs_Enum.VitA_KIU_kg)

            Case "Vit-D"
                Return CInt(Ration_Outputs_Enum.VitD_KIU_kg)

            Case "Vit-E"
                Return CInt(Ration_Outputs_Enum.VitE_IU_kg)


                'Other Mineral Detail


            Case "Ca (g)"
                ' In the intake block, "Ca (g)" returns the plain member Ca. Macro minerals use
                ' grams and trace minerals use milligrams, so "Fe (mg)" returns Fe.
                Return CInt(Ration_Outputs_Enum.Ca)

            Case "P (g)"
                Return CInt(Ration_Outputs_Enum.P)

            Case "K (g)"
                Return CInt(Ration_Outputs_Enum.K)

            Case "Mg (g)"
                Return CInt(Ration_Outputs_Enum.Mg)

            Case "S (g)"
                Return CInt(Ration_Outputs_Enum.S)

            Case "Na (g)"
                Return CInt(Ration_Outputs_Enum.Na)

            Case "Cl (g)"
                Return CInt(Ration_Outputs_Enum.Cl)

            Case "Fe (mg)"
                Return CInt(Ration_Outputs_Enum.Fe)

            Case "Zn (mg)"
                Return CInt(Ration_Outputs_Enum.Zn)

            Case "Co (mg)"
                Return CInt(Ration_Outputs_Enum.Co)

            Case "I (mg)"
                Return CInt(Ration_Outputs_Enum.I)

            Case "Mn (mg)"
                Return CInt(Ration_Outputs_Enum.Mn)

            Case "Se (mg)"
                Return CInt(Ration_Outputs_Enum.Se)

            Case "Cu (mg)"
                Return CInt(Ration_Outputs_Enum.Cu)

                'Vitamin Intake


            Case "Vit-A (KIU)"
                ' Vitamin intake labels give KIU for A and D but IU for E, and each unit is part
                ' of the literal that must match.
                Return CInt(Ration_Outputs_Enum.VitA)

            Case "Vit-D (KIU)"
                Return CInt(Ration_Outputs_Enum.VitD)

            Case "Vit-E (IU)"
                Return CInt(Ration_Outputs_Enum.VitE)

            Case "Biotin (ppm)"
                ' Units differ within this group ("(ppm)" for Biotin, "(%DM)" for Niacin), and
                ' each label keeps its own unit text.
                Return CInt(Ration_Outputs_Enum.Biotin)

            Case "Niacin (%DM)"
                Return CInt(Ration_Outputs_Enum.Niacin)


            Case "Chromium (ppm)"
                Return CInt(Ration_Outputs_Enum.Chromium)

            Case "Choline (ppm)"
                Return CInt(Ration_Outputs_Enum.Choline)


                'Additives


            Case "Lasalocid (mg/day)"
                ' Lasalocid and Chlortetracycline follow the Monensin pattern: "(mg/day)" gives
                ' the base member and "(ppm)" gives the _ppm member.
                Return CInt(Ration_Outputs_Enum.Lasalocid)


            Case "Lasalocid (ppm)"
                Return CInt(Ration_Outputs_Enum.Lasalocid_ppm)

            Case "Chlortetracycline (mg/day)"
                Return CInt(Ration_Outputs_Enum.Chlortetracycline)

            Case "Chlortetracycline (ppm)"
                Return CInt(Ration_Outputs_Enum.Chlortetracycline_ppm)

            Case "Salt (%DM)"
                Return CInt(Ration_Outputs_Enum.Salt)

            Case "DCAD2 (meq/kg)"
                Return CInt(Ration_Outputs_Enum.DCAD2)

            Case "Org_Zn (%Zn)"
                ' The Org_ labels keep the underscore and put the element or name inside the
                ' parentheses, for example "Org_Zn (%Zn)" giving Org_Zn.
                Return CInt(Ration_Outputs_Enum.Org_Zn)
            Case "Org_Se (%Se)"
                Return CInt(Ration_Outputs_Enum.Org_Se)
            Case "Org_Co (%Co)"
                Return CInt(Ration_Outputs_Enum.Org_Co)
            Case "Org_Mn (%Mn)"
                Return CInt(Ration_Outputs_Enum.Org_Mn)
            Case "Org_Cu (%Cu)"
                Return CInt(Ration_Outputs_Enum.Org_Cu)
            Case "Org_Chromium (%Chromium)"
                Return CInt(Ration_Outputs_Enum.Org_Chromium)

            Case "ARG (%MP)"
                ' Amino acids as a share of MP; LYS and MET were handled earlier, so only the
                ' remaining eight appear here.
                Return CInt(Ration_Outputs_Enum.ARG_perMP)
            Case "THR (%MP)"
                Return CInt(Ration_Outputs_Enum.THR_perMP)
            Case "LEU (%MP)"
                Return CInt(Ration_Outputs_Enum.LEU_perMP)
            Case "ILE (%MP)"
                Return CInt(Ration_Outputs_Enum.ILE_perMP)

            Case "VAL (%MP)"
                Return CInt(Ration_Outputs_Enum.VAL_perMP)
            Case "HIS (%MP)"
                Return CInt(Ration_Outputs_Enum.HIS_perMP)
            Case "PHE (%MP)"
                Return CInt(Ration_Outputs_Enum.PHE_perMP)
            Case "TRP (%MP)"
                Return CInt(Ration_Outputs_Enum.TRP_perMP)
                'lys and met above

            Case "ARG (%Rqd)"
                ' The same eight amino acids as a percent of requirement, mapping to the _perReq
                ' members.
                Return CInt(Ration_Outputs_Enum.ARG_perReq)
            Case "THR (%Rqd)"
                Return CInt(Ration_Outputs_Enum.THR_perReq)
            Case "LEU (%Rqd)"
                Return CInt(Ration_Outputs_Enum.LEU_perReq)
            Case "ILE (%Rqd)"
                Return CInt(Ration_Outputs_Enum.ILE_perReq)

            Case "VAL (%Rqd)"
                Return CInt(Ration_Outputs_Enum.VAL_perReq)
            Case "HIS (%Rqd)"
                Return CInt(Ration_Outputs_Enum.HIS_perReq)
            Case "PHE (%Rqd)"
                Return CInt(Ration_Outputs_Enum.PHE_perReq)
            Case "TRP (%Rqd)"
                Return CInt(Ration_Outputs_Enum.TRP_perReq)

            Case "ARG (g)"
                ' Grams of each amino acid map to the bare member names.
                Return CInt(Ration_Outputs_Enum.ARG)
            Case "THR (g)"
                Return CInt(Ration_Outputs_Enum.THR)
            Case "LEU (g)"
                Return CInt(Ration_Outputs_Enum.LEU)
            Case "ILE (g)"
                Return CInt(Ration_Outputs_Enum.ILE)

            Case "VAL (g)"
                ' VB identifiers are case-insensitive, so Ration_Outputs_Enum.Val names the same
                ' member however the enum spells it. Only the quoted labels are compared by text.
                Return CInt(Ration_Outputs_Enum.Val)
            Case "HIS (g)"
                Return CInt(Ration_Outputs_Enum.HIS)
            Case "PHE (g)"
                Return CInt(Ration_Outputs_Enum.PHE)
            Case "TRP (g)"
                Return CInt(Ration_Outputs_Enum.TRP)
            Case "Milk Fever Risk (%)"
                ' Risk, water intake and manure labels map one to one to their members; the units
                ' stay in the literal, as with "Total Manure N (g)".
                Return CInt(Ration_Outputs_Enum.MilkFeverRisk)
            Case "Drinking Water Intake"
                Return CInt(Ration_Outputs_Enum.DrinkingWaterIntake)
            Case "Total Water Intake"
                Return CInt(Ration_Outputs_Enum.TotalWaterIntake)
            Case "Total Manure N (g)"
                Return CInt(Ration_Outputs_Enum.Total_Manure_N)
            Case "Total Manure P (g)"
                Return CInt(Ration_Outputs_Enum.Total_Manure_P)

            Case "Ca Added (g)"
                ' In the "Added" block, macro minerals are in grams and trace minerals in
                ' milligrams, matching the intake block above but with "Added" before the unit.
                Return CInt(Ration_Outputs_Enum.Ca_Added)
            Case "P Added (g)"
                Return CInt(Ration_Outputs_Enum.P_Added)
            Case "K Added (g)"
                Return CInt(Ration_Outputs_Enum.K_Added)
            Case "Mg Added (g)"
                Return CInt(Ration_Outputs_Enum.Mg_Added)
            Case "S Added (g)"
                Return CInt(Ration_Outputs_Enum.S_Added)
            Case "Na Added (g)"
                Return CInt(Ration_Outputs_Enum.Na_Added)
            Case "Cl Added (g)"
                Return CInt(Ration_Outputs_Enum.Cl_Added)
            Case "Fe Added (mg)"
                Return CInt(Ration_Outputs_Enum.Fe_Added)
            Case "Zn Added (mg)"
                Return CInt(Ration_Outputs_Enum.Zn_Added)
            Case "Co Added (mg)"
                Return CInt(Ration_Outputs_Enum.Co_Added)
            Case "I Added (mg)"
                Return CInt(Ration_Outputs_Enum.I_Added)
            Case "Mn Added (mg)"
                Return CInt(Ration_Outputs_Enum.Mn_Added)
            Case "Se Added (mg)"
                Return CInt(Ration_Outputs_Enum.Se_Added)
            Case "Cu Added (mg)"
                Return CInt(Ration_Outputs_Enum.Cu_Added)

            Case "Vit-A Added (KIU)"
                ' Added vitamins use the same KIU/IU units as the intake labels, with "Added"
                ' inserted before the parentheses.
                Return CInt(Ration_Outputs_Enum.VitA_Added)
            Case "Vit-D Added (KIU)"
                Return CInt(Ration_Outputs_Enum.VitD_Added)
            Case "Vit-E Added (IU)"
                Return CInt(Ration_Outputs_Enum.VitE_Added)
            Case "Inputted RUP (g)"
                ' The "Inputted" RUP and RDP labels map to Inputted_ members, separate from the
                ' plain "RUP (g)" and "RDP (g)" labels further down.
                Return CInt(Ration_Outputs_Enum.Inputted_RUP)
            Case "Inputted RDP (g)"
                Return CInt(Ration_Outputs_Enum.Inputted_RDP)
            Case "Inputted RUP (%CP)"
                Return CInt(Ration_Outputs_Enum.Inputted_RUP_CP)
            Case "Inputted RUP (%DM)"
                Return CInt(Ration_Outputs_Enum.Inputted_RUP_DM)
            Case "Inputted RDP (%CP)"
                Return CInt(Ration_Outputs_Enum.Inputted_RDP_CP)
            Case "Inputted RDP (%DM)"
                Return CInt(Ration_Outputs_Enum.Inputted_RDP_DM)
            Case "Urea (g)"
                ' "Urea (g)" returns Urea, "Urea (kg)" later returns Urea_kg and "Urea Cost"
                ' earlier returns UreaCost, so the unit picks among three members.
                Return CInt(Ration_Outputs_Enum.Urea)
            Case "Vegetable Fat (g)"
                Return CInt(Ration_Outputs_Enum.Vegetable_Fat)
            Case "Animal Protein (g)"
                Return CInt(Ration_Outputs_Enum.Animal_Protein)
            Case "Inputted NEg (Mcal)"
                ' "Inputted NEg (Mcal/kg)" uses a lower-case k, while the NEm and NEl per-kg
                ' labels below use "Mcal/Kg" with a capital K. Under binary comparison a caller
                ' must reproduce each spelling exactly.
                Return CInt(Ration_Outputs_Enum.Inputted_NEg)
            Case "Inputted NEg (Mcal/kg)"
                Return CInt(Ration_Outputs_Enum.Inputted_NEg_Conc)
            Case "Inputted NEm (Mcal)"
                Return CInt(Ration_Outputs_Enum.Inputted_NEm)
            Case "Inputted NEm (Mcal/Kg)"
                Return CInt(Ration_Outputs_Enum.Inputted_NEm_perKg)
            Case "Inputted NEl (Mcal)"
                Return CInt(Ration_Outputs_Enum.Inputted_NEl)
            Case "Inputted NEl (Mcal/Kg)"
                Return CInt(Ration_Outputs_Enum.Inputted_NEl_perKg)
            Case "Inputted TDN (g)"
                Return CInt(Ration_Outputs_Enum.Inputted_TDN)
            Case "Inputted TDN (%DM)"
                Return CInt(Ration_Outputs_Enum.Inputted_TDN_perDM)

            Case "Organic Fe (mg)"
                ' From here the labels name individual ingredients, additives and toxins, each in
                ' its own unit, and each maps to a member of the same name with spaces turned into
                ' underscores.
                Return CInt(Ration_Outputs_Enum.Organic_Fe)
            Case "Carotene (mg)"
                Return CInt(Ration_Outputs_Enum.Carotene)
            Case "Beta Carotene (mg)"
                Return CInt(Ration_Outputs_Enum.Beta_Carotene)
            Case "Thiamine (mg)"
                Return CInt(Ration_Outputs_Enum.Thiamine)
            Case "Amprolium (mg)"
                Return CInt(Ration_Outputs_Enum.Amprolium)
            Case "Bambermycin (mg)"
                Return CInt(Ration_Outputs_Enum.Bambermycin)
            Case "Fenbendazole (mg)"
                Return CInt(Ration_Outputs_Enum.Fenbendazole)
            Case "MGA (mg)"
                Return CInt(Ration_Outputs_Enum.MGA)
            Case "Neomycin Base (mg)"
                Return CInt(Ration_Outputs_Enum.Neomycin_Base)
            Case "Rabon (mg)"
                Return CInt(Ration_Outputs_Enum.Rabon)
            Case "Rumatel (mg)"
                Return CInt(Ration_Outputs_Enum.Rumatel)
            Case "Tylosin (mg)"
                Return CInt(Ration_Outputs_Enum.Tylosin)
            Case "Tilmicosin (mg)"
                Return CInt(Ration_Outputs_Enum.Tilmicosin)
            Case "EDDI (mg)"
                Return CInt(Ration_Outputs_Enum.EDDI)
            Case "Altosid (mg)"
                Return CInt(Ration_Outputs_Enum.Altosid)
            Case "Clarifly (mg)"
                Return CInt(Ration_Outputs_Enum.Clarifly)
            Case "Zilpaterol (mg)"
                Return CInt(Ration_Outputs_Enum.Zilpaterol)
            Case "Natural Vit E (IU)"
                Return CInt(Ration_Outputs_Enum.Natural_Vit_E)
            Case "Gosypol (mg)"
                ' "Gosypol" is spelled the same way in the label and the member, and a caller must
                ' use that spelling.
                Return CInt(Ration_Outputs_Enum.Gosypol)
            Case "DHA (g)"
                Return CInt(Ration_Outputs_Enum.DHA)
            Case "EPA (g)"
                Return CInt(Ration_Outputs_Enum.EPA)
            Case "DHA:EPA Ratio"
                ' "DHA:EPA Ratio" has no unit and maps to DHA_EPA_Ratio, apart from the separate
                ' DHA and EPA gram labels.
                Return CInt(Ration_Outputs_Enum.DHA_EPA_Ratio)
            Case "DPA (g)"
                Return CInt(Ration_Outputs_Enum.DPA)
            Case "Molybdenum (mg)"
                Return CInt(Ration_Outputs_Enum.Molybdenum)
            Case "Aflatoxin B1 (mg)"
                Return CInt(Ration_Outputs_Enum.Aflatoxin_B1)
            Case "Aflatoxin B2 (mg)"
                Return CInt(Ration_Outputs_Enum.Aflatoxin_B2)
            Case "Aflatoxin G1 (mg)"
                Return CInt(Ration_Outputs_Enum.Aflatoxin_G1)
            Case "Aflatoxin G2 (mg)"
                Return CInt(Ration_Outputs_Enum.Aflatoxin_G2)
            Case "Vomitoxin (mg)"
                Return CInt(Ration_Outputs_Enum.Vomitoxin)
            Case "DON 3-Acetyl (mg)"
                Return CInt(Ration_Outputs_Enum.DON_3_Acetyl)
            Case "DON 15-Acetyl (mg)"
                Return CInt(Ration_Outputs_Enum.DON_15_Acetyl)
            Case "Zearalenone (mg)"
                Return CInt(Ration_Outputs_Enum.Zearalenone)
            Case "Ochratoxin (mg)"
                Return CInt(Ration_Outputs_Enum.Ochratoxin)
            Case "T2 (mg)"
                Return CInt(Ration_Outputs_Enum.T2)
            Case "Fumonisin B1 (mg)"
                Return CInt(Ration_Outputs_Enum.Fumonisin_B1)
            Case "Fumonisin B2 (mg)"
                Return CInt(Ration_Outputs_Enum.Fumonisin_B2)
            Case "Fumonisin B3 (mg)"
                Return CInt(Ration_Outputs_Enum.Fumonisin_B3)
            Case "Mold (CFU)"
                ' "Mold" and "Citrinin" are labelled in CFU, not mg, and the unit text must match
                ' for the branch to be taken.
                Return CInt(Ration_Outputs_Enum.Mold)
            Case "Ergot (mg)"
                Return CInt(Ration_Outputs_Enum.Ergot)
            Case "Slaframine (mg)"
                Return CInt(Ration_Outputs_Enum.Slaframine)
            Case "Patulin (mg)"
                Return CInt(Ration_Outputs_Enum.Patulin)
            Case "Citrinin (CFU)"
                Return CInt(Ration_Outputs_Enum.Citrinin)

            Case "Inputted P Avail (g)"
                ' "Inputted P Avail (g)" maps to P_Avail; the member drops the Inputted prefix the
                ' label carries.
                Return CInt(Ration_Outputs_Enum.P_Avail)
            Case "uNDF (g)"
                ' "uNDF (g)" is one of several uNDF labels; "(%DM)", "(%BW)" and the hour-stamped
                ' "uNDF-30HR (%BW)" forms each map to a different member.
                Return CInt(Ration_Outputs_Enum.uNDF)

            Case "C12:0 Intake (g)"
                ' The colon in fatty acid labels such as "C12:0" becomes an underscore in the
                ' member, C12_0_Intake.
                Return CInt(Ration_Outputs_Enum.C12_0_Intake)
            Case "C14:0 Intake (g)"
                Return CInt(Ration_Outputs_Enum.C14_0_Intake)
            Case "C16:0 Intake (g)"
                Return CInt(Ration_Outputs_Enum.C16_0_Intake)
            Case "C16:1 Intake (g)"
                Return CInt(Ration_Outputs_Enum.C16_1_Intake)
            Case "C18:0 Intake (g)"
                Return CInt(Ration_Outputs_Enum.C18_0_Intake)
            Case "C18:1 Trans Intake (g)"
                Return CInt(Ration_Outputs_Enum.C18_1_Trans_Intake)
            Case "C18:1 Cis Intake (g)"
                Return CInt(Ration_Outputs_Enum.C18_1_Cis_Intake)
            Case "C18:2 Intake (g)"
                Return CInt(Ration_Outputs_Enum.C18_2_Intake)
            Case "C18:3 Intake (g)"
                Return CInt(Ration_Outputs_Enum.C18_3_Intake)
            Case "C18:4 Intake (g)"
                Return CInt(Ration_Outputs_Enum.C18_4_Intake)
            Case "C16:0 to C18:1 (c+t) Intake"
                ' This label has no "(g)" suffix and contains "(c+t)" in the middle; it maps to
                ' C16_to_C18_Intake.
                Return CInt(Ration_Outputs_Enum.C16_to_C18_Intake)
            Case "Other Lipid Intake (g)"
                Return CInt(Ration_Outputs_Enum.OtherLipid_Intake)
            Case "IntTFA Intake (g)"
                Return CInt(Ration_Outputs_Enum.IntTFA_Intake)
            Case "LCFA Intake (g)"
                Return CInt(Ration_Outputs_Enum.LCFA_Intake)
            Case "RUFAL Intake (g)"
                Return CInt(Ration_Outputs_Enum.RUFAL_Intake)
            Case "Urea (kg)"
                Return CInt(Ration_Outputs_Enum.Urea_kg)
            Case "RUP (g)"
                ' The plain RUP and RDP labels mirror the Inputted ones above: grams, "%CP" and
                ' "%DM" each select their own member.
                Return CInt(Ration_Outputs_Enum.RUP)
            Case "RDP (g)"
                Return CInt(Ration_Outputs_Enum.RDP)
            Case "RUP (%CP)"
                Return CInt(Ration_Outputs_Enum.RUP_CP)
            Case "RUP (%DM)"
                Return CInt(Ration_Outputs_Enum.RUP_DM)
            Case "RDP (%CP)"
                Return CInt(Ration_Outputs_Enum.RDP_CP)
            Case "RDP (%DM)"
                Return CInt(Ration_Outputs_Enum.RDP_DM)

            Case "Forage NDF (%DM)"
                ' "Forage NDF (%DM)", with a space, is the %DM basis for forage NDF and is not the
                ' "ForageNDF" labels above.
                Return CInt(Ration_Outputs_Enum.Forage_NDF_DM)
            Case "Lignin (%DM)"
                Return CInt(Ration_Outputs_Enum.Lignin_DM)
            Case "uNDF (%DM)"
                Return CInt(Ration_Outputs_Enum.uNDF_DM)

            Case "Ca Added (%DM)"
                ' "Added" minerals expressed as a share of diet: macro minerals as "(%DM)" giving
                ' _Added_perDM, trace minerals as "(ppm)" giving _Added_ppm.
                Return CInt(Ration_Outputs_Enum.Ca_Added_perDM)
            Case "P Added (%DM)"
                Return CInt(Ration_Outputs_Enum.P_Added_perDM)
            Case "K Added (%DM)"
                Return CInt(Ration_Outputs_Enum.K_Added_perDM)
            Case "Mg Added (%DM)"
                Return CInt(Ration_Outputs_Enum.Mg_Added_perDM)
            Case "S Added (%DM)"
                Return CInt(Ration_Outputs_Enum.S_Added_perDM)
            Case "Na Added (%DM)"
                Return CInt(Ration_Outputs_Enum.Na_Added_perDM)
            Case "Cl Added (%DM)"
                Return CInt(Ration_Outputs_Enum.Cl_Added_perDM)
            Case "Fe Added (ppm)"
                Return CInt(Ration_Outputs_Enum.Fe_Added_ppm)
            Case "Zn Added (ppm)"
                Return CInt(Ration_Outputs_Enum.Zn_Added_ppm)
            Case "Co Added (ppm)"
                Return CInt(Ration_Outputs_Enum.Co_Added_ppm)
            Case "I Added (ppm)"
                Return CInt(Ration_Outputs_Enum.I_Added_ppm)
            Case "Mn Added (ppm)"
                Return CInt(Ration_Outputs_Enum.Mn_Added_ppm)
            Case "Se Added (ppm)"
                Return CInt(Ration_Outputs_Enum.Se_Added_ppm)
            Case "Cu Added (ppm)"
                Return CInt(Ration_Outputs_Enum.Cu_Added_ppm)
            Case "Vit-A Added (KIU/kg)"
                ' Added vitamin concentrations use "/kg" in the unit and map to the _KIU_kg or
                ' _IU_kg members.
                Return CInt(Ration_Outputs_Enum.VitA_Added_KIU_kg)
            Case "Vit-D Added (KIU/kg)"
                Return CInt(Ration_Outputs_Enum.VitD_Added_KIU_kg)
            Case "Vit-E Added (IU/kg)"
                Return CInt(Ration_Outputs_Enum.VitE_Added_IU_kg)
            Case "Milk Urea (mg/dl)"
                Return CInt(Ration_Outputs_Enum.Milk_Urea_mg_dl)
            Case "Total NDF (%BW)"
                Return CInt(Ration_Outputs_Enum.Total_NDF_perBW)
            Case "MET:ME"
                ' The ":ME" ratios pair each amino acid with ME; "MET:ME" is a different label
                ' from "LYS:MET" above.
                Return CInt(Ration_Outputs_Enum.MET_to_ME)
            Case "LYS:ME"
                Return CInt(Ration_Outputs_Enum.LYS_to_ME)
            Case "ARG:ME"
                Return CInt(Ration_Outputs_Enum.ARG_to_ME)
            Case "THR:ME"
                Return CInt(Ration_Outputs_Enum.THR_to_ME)
            Case "LEU:ME"
                Return CInt(Ration_Outputs_Enum.LEU_to_ME)
            Case "ILE:ME"
                Return CInt(Ration_Outputs_Enum.ILE_to_ME)
            Case "VAL:ME"
                Return CInt(Ration_Outputs_Enum.VAL_to_ME)
            Case "HIS:ME"
                Return CInt(Ration_Outputs_Enum.HIS_to_ME)
            Case "PHE:ME"
                Return CInt(Ration_Outputs_Enum.PHE_to_ME)
            Case "TRP:ME"
                Return CInt(Ration_Outputs_Enum.TRP_to_ME)
            Case "EAA:ME"
                ' "EAA:ME" closes the ratio set; "EAA (g)" and "Total EAA Req. (g)" below are
                ' separate gram labels.
                Return CInt(Ration_Outputs_Enum.EAA_to_ME)
            Case "Milk Production (%BW)"
                Return CInt(Ration_Outputs_Enum.Milk_Production_perBW)
            ' This Case lists three values and matches if any one equals OutputName. The last two
            ' are built at run time by joining RM.GetString results with " (" and ")": if
            ' RM.GetString("ECM") returned "ECM" and RM.GetString("kg/day") returned "kg/day", the
            ' second value would be "ECM (kg/day)". All three return ECM, so both the bare label
            ' and a unit-suffixed one reach this branch.
            Case "ECM", RM.GetString("ECM") & " (" & RM.GetString("kg/day") & ")", RM.GetString("ECM") & " (" & RM.GetString("lbs/day") & ")"
                Return CInt(Ration_Outputs_Enum.ECM)
            Case "ECM (%BW)"
                ' "ECM (%BW)" is a fixed literal and is not built from RM strings like the Case
                ' above.
                Return CInt(Ration_Outputs_Enum.ECM_perBW)
            Case "Feed Efficiency"
                Return CInt(Ration_Outputs_Enum.Feed_Efficiency)
            Case "Concentrate Intake (%BW)"
                Return CInt(Ration_Outputs_Enum.Concentrate_Intake_perBW)
            Case "EAA (g)"
                Return CInt(Ration_Outputs_Enum.EAA)
            Case "Total EAA Req. (g)"
                Return CInt(Ration_Outputs_Enum.Total_EAA_Rqd)
            Case "CH4 (Mcal)"
                ' "CH4 (Mcal)" carries an energy unit, and its text must match exactly.
                Return CInt(Ration_Outputs_Enum.CH4)
            Case "Butyric"
                ' "Butyric", "Butyric (g)" and "Butyric (%DM)" give three different members, so
                ' the suffix matters here as elsewhere.
                Return CInt(Ration_Outputs_Enum.Butyric)
            Case "Butyric (g)"
                Return CInt(Ration_Outputs_Enum.Butyric_g)
            Case "Butyric (%DM)"
                Return CInt(Ration_Outputs_Enum.Butyric_perDM)
            Case "Acetic (%DM)"
                Return CInt(Ration_Outputs_Enum.Acetic_perDM)
            Case "Propionic (%DM)"
                Return CInt(Ration_Outputs_Enum.Propionic_perDM)
            Case "uNDF (%BW)"
                Return CInt(Ration_Outputs_Enum.uNDF_per_BW)
            Case "CHO-C (%DM)"
                ' "CHO-C (%DM)" maps to CHO_C_per_DM, while the bare "CHO-C" earlier maps to
                ' CHO_C.
                Return CInt(Ration_Outputs_Enum.CHO_C_per_DM)
            Case "dNDF-12HR (%NDF)"
                ' The hour counts in the dNDF labels (12, 30, 72, 120, 240) are part of the text,
                ' and each selects its own member.
                Return CInt(Ration_Outputs_Enum.dNDF_12HR)
            Case "dNDF-30HR (%NDF)"
                Return CInt(Ration_Outputs_Enum.dNDF_30HR)
            Case "dNDF-72HR (%NDF)"
                Return CInt(Ration_Outputs_Enum.dNDF_72HR)
            Case "dNDF-120HR (%NDF)"
                Return CInt(Ration_Outputs_Enum.dNDF_120HR)
            Case "dNDF-240HR (%NDF)"
                Return CInt(Ration_Outputs_Enum.dNDF_240HR)

            Case "uNDF-12HR (%BW)"
                ' The uNDF hour labels use "(%BW)", not "(%NDF)" as the dNDF labels do, and map to
                ' _perBW members.
                Return CInt(Ration_Outputs_Enum.uNDF_12HR_perBW)
            Case "uNDF-30HR (%BW)"
                Return CInt(Ration_Outputs_Enum.uNDF_30HR_perBW)
            Case "uNDF-72HR (%BW)"
                Return CInt(Ration_Outputs_Enum.uNDF_72HR_perBW)
            Case "uNDF-120HR (%BW)"
                Return CInt(Ration_Outputs_Enum.uNDF_120HR_perBW)
            Case "uNDF-240HR (%BW)"
                Return CInt(Ration_Outputs_Enum.uNDF_240HR_perBW)
            Case "Molybdenum (ppm)"
                ' "Molybdenum (ppm)" maps to Molybdenum_ppm, while "Molybdenum (mg)" above maps to
                ' Molybdenum.
                Return CInt(Ration_Outputs_Enum.Molybdenum_ppm)
            Case "Allowable Milk (%BW)"
                Return CInt(Ration_Outputs_Enum.Allowable_Milk_perBW)

            Case "aNDFom"
                ' "aNDFom" has no unit in the label, yet it maps to aNDFom_kg.
                Return CInt(Ration_Outputs_Enum.aNDFom_kg)
            Case "TFA (%DM)"
                Return CInt(Ration_Outputs_Enum.TFA_perDM)

            Case "Forage uNDF-30HR"
                ' The forage 30-hour labels and "Forage" carry no unit, while their members end in
                ' _kg.
                Return CInt(Ration_Outputs_Enum.Forage_uNDF_30HR_kg)
            Case "Forage dNDF-30HR"
                Return CInt(Ration_Outputs_Enum.Forage_dNDF_30HR_kg)
            Case "Forage"
                Return CInt(Ration_Outputs_Enum.Forage_kg)
            Case "Microbial MP (%MP)"
                Return CInt(Ration_Outputs_Enum.Microbial_MP_perMP)
            Case "ME Milk:Feed"
                ' The Milk:Feed labels have a colon and no unit; "ME" or "MP" at the front selects
                ' the member.
                Return CInt(Ration_Outputs_Enum.ME_Milk_to_Feed)
            Case "MP Milk:Feed"
                Return CInt(Ration_Outputs_Enum.MP_Milk_to_Feed)

            Case "ME ADG + Preg"
                ' The plus sign and the spaces around it are part of both ADG + Preg labels.
                Return CInt(Ration_Outputs_Enum.ME_ADG_plus_Preg)
            Case "MP ADG + Preg"
                Return CInt(Ration_Outputs_Enum.MP_ADG_plus_Preg)


            Case Else
                ' Text that matched no label is converted as a number, not looked up as a member
                ' name. A string such as "17" gives the enum value 17 even if no member has that
                ' value. A member name like "perDM" raises InvalidCastException, which leaves this
                ' function. Fractional text is rounded as CInt rounds, so "2.5" gives 2. A Nothing
                ' argument matches no label and converts to 0.
                Return (CType(OutputName, Ration_Outputs_Enum))


        End Select

    End Function

End Module
