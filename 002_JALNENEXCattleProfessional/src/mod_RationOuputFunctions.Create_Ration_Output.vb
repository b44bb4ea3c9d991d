Partial Module mod_RationOuputFunctions

    ''' <summary>
    ''' Builds the settings for one ration output: a display label, a safe range (SafeMinVal to
    ''' SafeMaxVal), a target range (MinVal to MaxVal), whether the optimiser uses it (InOpt) and
    ''' whether it is shown. Every branch here keeps SafeMinVal &lt;= MinVal &lt;= MaxVal &lt;=
    ''' SafeMaxVal, so the target range always lies inside the safe range; an edit that breaks this
    ''' order would be the only branch to do so. The Visible argument only takes effect in branches
    ''' that assign RO.Visible = Visible; branches that assign a literal True or False ignore it.
    ''' </summary>
    Function Create_Ration_Output(ByVal RO_Enum As Ration_Outputs_Enum, Optional ByVal Visible As Boolean = True) As JALNENEX.Cattle_Class_Library.RationOutput
        ' RO is declared without New. Each branch writes only the members it names; any member a
        ' branch leaves out keeps the value RO has at declaration, and that value is what gets
        ' returned.
        Dim RO As JALNENEX.Cattle_Class_Library.RationOutput
        ' There is no Case Else. An enum value with no matching Case returns RO with none of its
        ' members set here and raises no error, so a new Ration_Outputs_Enum member needs its own
        ' Case to get a label and ranges. VB runs only the first matching Case, so a value listed
        ' twice would never reach its second block.
        Select Case RO_Enum
            ' Both milk production rows are hidden whatever Visible the caller passes.
            Case Ration_Outputs_Enum.Inputted_Milk_Production
                ' Output holds the display label for this row. Labels are plain string literals
                ' here, so a search for the enum member name will not find the text a user sees;
                ' search for the label string instead.
                RO.Output = "Inputted Milk Production"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                ' Both milk production rows cap at 100 in both bands, while Pred_Milk_Yield
                ' further down caps at 50. A predicted figure of 60 would be above that row's
                ' limits but inside the limits of these two rows.
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                ' InOpt stays False for both milk production rows, so neither one takes part in
                ' optimisation even though their ranges are fully set.
                RO.InOpt = False
                RO.Visible = False
                ' Assigning Nothing sets MinColor and MaxColor to the default value of their type,
                ' so no colour is chosen for either bound here. The same two assignments recur in
                ' most branches.
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                ' Every branch that sets Warning sets it to False; nothing in this function turns
                ' it on.
                RO.Warning = False
            ' Actual_Milk_Production copies every value of Inputted_Milk_Production except the
            ' label. The two branches are independent, so a range change meant for both has to be
            ' typed into each.
            Case Ration_Outputs_Enum.Actual_Milk_Production
                RO.Output = "Actual Milk Production"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' IOFC, IOpurFC, Cost, Cost_Per_ADG and PurchasedCost all use 0 to 1000 with equal
            ' safe and target limits. With the bands equal, no value can be safe yet outside the
            ' target.
            Case Ration_Outputs_Enum.IOFC
                ' The IOFC label is the enum name unchanged. Visible comes from the caller, so
                ' passing False hides this row while its 0 to 1000 limits stay as set.
                RO.Output = "IOFC"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' IOpurFC repeats the IOFC values exactly. A value of 1200 lies above the 1000 ceiling
            ' in both bands for either row, because MaxVal and SafeMaxVal match.
            Case Ration_Outputs_Enum.IOpurFC
                RO.Output = "IOpurFC"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Cost shares the 0 to 1000 span of IOFC. Since SafeMinVal is 0, a negative cost falls
            ' below both bands at once rather than into a lower margin.
            Case Ration_Outputs_Enum.Cost
                RO.Output = "Cost"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Cost_Per_ADG is hidden whatever Visible the caller passes, unlike the other cost
            ' rows around it, which pass the argument through.
            Case Ration_Outputs_Enum.Cost_Per_ADG
                RO.Output = "Cost per ADG"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' This label has no space between its words, unlike the "Cost per ADG" label just
            ' above. Only this literal decides the shown text, so the two cost labels can be
            ' styled differently without any other change.
            Case Ration_Outputs_Enum.PurchasedCost
                RO.Output = "PurchasedCost"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' DM is one of the few rows with a non-zero lower limit. Both ranges run from 20 to
            ' 80, so a value of 15 is outside both at once.
            Case Ration_Outputs_Enum.perDM
                ' The label puts the unit after the name as "DM (%)", whereas most percentage rows
                ' further down use the form "name (%DM)". A DM value of 85 lies above the shared
                ' 80 ceiling.
                RO.Output = "DM (%)"
                RO.SafeMinVal = 20
                RO.MinVal = 20
                RO.MaxVal = 80
                RO.SafeMaxVal = 80
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' DMI is one of only eight outputs created here with InOpt True: DMI, MEng, MP, NFC,
            ' peNDF, EE, LYS_perMP and MET_perMP. DMI_NRC and DMI_per_BW have the same 0 to 100
            ' span but are not used by the optimiser.
            Case Ration_Outputs_Enum.DMI
                ' The label is the enum name, and Visible comes from the caller. With both bands
                ' at 0 to 100, a value of 101 is above the target and the safe limits together.
                RO.Output = "DMI"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                ' This True is what separates DMI from DMI_NRC below; the two branches otherwise
                ' differ only in their labels.
                RO.InOpt = True
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' DMI_per_BW is hidden whatever Visible the caller passes, while DMI and DMI_NRC pass
            ' it through.
            Case Ration_Outputs_Enum.DMI_per_BW
                RO.Output = "DMI (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' DMI_NRC repeats the DMI limits but keeps InOpt False. A caller that builds both rows
            ' gets two outputs with the same ranges and only one of them flagged for the
            ' optimiser.
            Case Ration_Outputs_Enum.DMI_NRC
                RO.Output = "DMI_NRC"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The upper limit of 1 here is far tighter than the 0 to 100 span of the ForageNDF
            ' (%NDF) and Forage (%DM) rows, although all three are percentage rows.
            Case Ration_Outputs_Enum.ForageNDF_perBW
                ' With both maxima at 1, a value of 0.8 lies inside both bands and 1.2 lies above
                ' both. There is no margin above target on this row.
                RO.Output = "ForageNDF (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1
                RO.SafeMaxVal = 1
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Forage (%DM) shares 0 to 100 with NDF (%DM) and ADF (%DM) further down. Each of the
            ' three sets its numbers in its own branch, so nothing keeps them equal.
            Case Ration_Outputs_Enum.Forage
                RO.Output = "Forage (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' MEProd, MPProd, MEng and MP share a two-band pattern: target 99 to 101 inside safe
            ' 98 to 102. A value of 101.5 is above the target maximum but still within the safe
            ' maximum; 97.5 is outside both ranges.
            Case Ration_Outputs_Enum.MEProd
                ' ME Prod takes Visible from the caller. A value of 98.5 falls between SafeMinVal
                ' 98 and MinVal 99, so it is within the safe band but under target.
                RO.Output = "ME Prod"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 101
                RO.SafeMaxVal = 102
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' MP Prod carries the same four limits as ME Prod; the label is the only value that
            ' differs between the two branches.
            Case Ration_Outputs_Enum.MPProd
                RO.Output = "MP Prod"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 101
                RO.SafeMaxVal = 102
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Of the four rows with the 98/99/101/102 limits, only MEng and MP have InOpt True.
            ' MEProd and MPProd carry the same limits without being used by the optimiser.
            Case Ration_Outputs_Enum.MEng
                ' The label is "ME" although the enum member is MEng. A value of 100 sits in the
                ' middle of the 99 to 101 target band, one point from either edge.
                RO.Output = "ME"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 101
                RO.SafeMaxVal = 102
                RO.InOpt = True
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' MP has InOpt True like MEng, and its limits equal those of MP Prod. MP and MP Prod
            ' therefore differ only in InOpt and label.
            Case Ration_Outputs_Enum.MP
                RO.Output = "MP"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 101
                RO.SafeMaxVal = 102
                RO.InOpt = True
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The label spells the name out in words, unlike the abbreviated enum name. Both bands
            ' run from 0 to 100 with no margin, so 105 is above both.
            Case Ration_Outputs_Enum.ME_req_perDMI
                RO.Output = "ME req. per kg predicted DMI"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' MP_req_perDMI mirrors ME_req_perDMI value for value apart from the label. Each
            ' branch has to be edited on its own if their limits are to change together.
            Case Ration_Outputs_Enum.MP_req_perDMI
                RO.Output = "MP req. per kg predicted DMI"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' MPSupp has a safe and target minimum of 500, so a supply of zero falls below both
            ' ranges rather than sitting at their edge.
            Case Ration_Outputs_Enum.MPSupp
                ' The label names grams. A supply of 3200 lies above the 3000 ceiling of both
                ' bands at once, since SafeMaxVal equals MaxVal.
                RO.Output = "MP Supply (g)"
                RO.SafeMinVal = 500
                RO.MinVal = 500
                RO.MaxVal = 3000
                RO.SafeMaxVal = 3000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The per-DMI row has a floor of 0 and a ceiling of 1000, set independently of the 500
            ' to 3000 used by MPSupp. Changing one of these two rows does not touch the other.
            Case Ration_Outputs_Enum.MPSupp_per_DMI
                RO.Output = "MP Supply (g/DMI)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Rumen NH3 has equal bands of 100 to 250. A value of 90 is below both and 260 is
            ' above both; no value here can fall in a margin between target and safe limits.
            Case Ration_Outputs_Enum.RumenNH3
                RO.Output = "Rumen NH3"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 250
                RO.SafeMaxVal = 250
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Peptides has a margin on both sides: safe 90 to 250 around target 100 to 230. A
            ' value of 95 is in the safe range but below target; 240 is in the safe range but
            ' above target.
            Case Ration_Outputs_Enum.Peptides
                ' The margins are uneven: the lower one spans 10 points (90 to 100) while the
                ' upper one spans 20 (230 to 250).
                RO.Output = "Peptides"
                RO.SafeMinVal = 90
                RO.MinVal = 100
                RO.MaxVal = 230
                RO.SafeMaxVal = 250
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' NFC is used by the optimiser, and both ranges cap it at 40.
            Case Ration_Outputs_Enum.NFC
                ' A value of 45 exceeds the shared 40 ceiling and so lies outside both bands. As
                ' an optimiser row, NFC has no margin between MaxVal and SafeMaxVal.
                RO.Output = "NFC"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 40
                RO.SafeMaxVal = 40
                RO.InOpt = True
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' peNDF is used by the optimiser, and both ranges hold it between 22 and 35. A value
            ' of 20 is below both ranges at once.
            Case Ration_Outputs_Enum.peNDF
                ' The 13-point band from 22 to 35 is the same for target and safe limits. A value
                ' of 36 is above both bands.
                RO.Output = "peNDF"
                RO.SafeMinVal = 22
                RO.MinVal = 22
                RO.MaxVal = 35
                RO.SafeMaxVal = 35
                RO.InOpt = True
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' peCHO C caps at 10, while CHO-C further down caps at 2200 target and 2500 safe.
            ' Nothing in this code ties the two rows together.
            Case Ration_Outputs_Enum.peCHO_C
                RO.Output = "peCHO C"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10
                RO.SafeMaxVal = 10
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Lactic caps at 4 in both bands, the same ceiling Butyric and Butyric (g) use near
            ' the end. A value of 4.5 is above both bands.
            Case Ration_Outputs_Enum.Lactic
                RO.Output = "Lactic"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Sugar's ceiling of 12 is one of the two addends behind the Sugar_plus_Starch limits,
            ' so check that branch before changing this one.
            Case Ration_Outputs_Enum.Sugar
                RO.Output = "Sugar"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 12
                RO.SafeMaxVal = 12
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Starch differs from its neighbours by having a margin above the target: target
            ' maximum 30 and safe maximum 32. A value of 31 is above target but still safe.
            Case Ration_Outputs_Enum.Starch
                ' The MaxVal of 30 and SafeMaxVal of 32 here are the starch halves of the
                ' Sugar_plus_Starch sums.
                RO.Output = "Starch"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 30
                RO.SafeMaxVal = 32
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' These limits are the sums of the Sugar and Starch rows above: target maximum 12 + 30
            ' = 42 and safe maximum 12 + 32 = 44. Changing the Sugar or Starch limits without this
            ' row breaks that sum.
            Case Ration_Outputs_Enum.Sugar_plus_Starch
                ' A value of 43 lies above target 42 but within safe maximum 44; 45 is above both
                ' bands.
                RO.Output = "Sugar + Starch"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 42
                RO.SafeMaxVal = 44
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Sol. Fiber uses 0 to 10 in both bands, like peCHO C. Ferm. Sol. Fiber further down
            ' uses 0 to 70 and is set separately.
            Case Ration_Outputs_Enum.SolFiber
                RO.Output = "Sol. Fiber"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10
                RO.SafeMaxVal = 10
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The target maximum of 2200 sits under a safe maximum of 2500, so values between the
            ' two are above target but still safe.
            Case Ration_Outputs_Enum.CHO_C
                ' CHO-C (%DM) near the end of this function uses 0 to 100, so the two CHO-C rows
                ' have unrelated limits. A value of 2300 lies above target but within 2500.
                RO.Output = "CHO-C"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2200
                RO.SafeMaxVal = 2500
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The safe minimum stays at 0 while the target minimum is 40. Any value from 0 up to
            ' just under 40 is inside the safe range but below target. The Ferm rows that follow
            ' use the same pattern with target minimums 10, 10, 20, 20 and 5; Ferm. Sol. Fiber
            ' alone has a target minimum of 0.
            Case Ration_Outputs_Enum.Ferm_CHO
                ' Ferm. CHO has no margin above target, since MaxVal and SafeMaxVal are both 70. A
                ' value of 75 is above both bands, while 35 is within the safe band but below
                ' target.
                RO.Output = "Ferm. CHO"
                RO.SafeMinVal = 0
                RO.MinVal = 40
                RO.MaxVal = 70
                RO.SafeMaxVal = 70
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' A value of 8 lies below the target minimum of 10 yet above SafeMinVal 0, so it lands
            ' in the lower margin.
            Case Ration_Outputs_Enum.Ferm_CHO_DM
                RO.Output = "Ferm. CHO (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 10
                RO.MaxVal = 70
                RO.SafeMaxVal = 70
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Ferm. Fiber repeats the Ferm. CHO (%DM) limits exactly. A value of 71 lies above
            ' both bands.
            Case Ration_Outputs_Enum.Ferm_Fiber_DM
                RO.Output = "Ferm. Fiber (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 10
                RO.MaxVal = 70
                RO.SafeMaxVal = 70
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' A value of 15 is under the target minimum of 20 but not under SafeMinVal 0, so it
            ' falls in the lower margin.
            Case Ration_Outputs_Enum.Ferm_Starch_DM
                RO.Output = "Ferm. Starch (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 20
                RO.MaxVal = 70
                RO.SafeMaxVal = 70
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' This %Starch row uses the same 20 to 70 target as the %DM starch row above, although
            ' their labels name different bases. Each branch holds its own copy of the numbers.
            Case Ration_Outputs_Enum.Ferm_Starch_Starch
                RO.Output = "Ferm. Starch (%Starch)"
                RO.SafeMinVal = 0
                RO.MinVal = 20
                RO.MaxVal = 70
                RO.SafeMaxVal = 70
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' With a target minimum of 5, a sugar figure of 3 sits in the lower margin, and 80
            ' lies above both bands.
            Case Ration_Outputs_Enum.Ferm_Sugar_DM
                RO.Output = "Ferm. Sugar (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 5
                RO.MaxVal = 70
                RO.SafeMaxVal = 70
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' With MinVal equal to SafeMinVal at 0, this row has no lower margin; only a value
            ' above 70 leaves its bands.
            Case Ration_Outputs_Enum.Ferm_SolFiber_DM
                RO.Output = "Ferm. Sol. Fiber (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 70
                RO.SafeMaxVal = 70
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The label is the enum name unchanged, and both bands run from 0 to 1000, so 1100 is
            ' above both.
            Case Ration_Outputs_Enum.DTC_BCS
                RO.Output = "DTC_BCS"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' MUN caps at 20 in both bands, while Milk Urea (mg/dl) near the end caps at 100. The
            ' two branches share no value.
            Case Ration_Outputs_Enum.MUN
                RO.Output = "MUN"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 20
                RO.SafeMaxVal = 20
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Urea Cost caps at 1, far below the 0 to 1000 used by the other cost rows near the
            ' top of this function. A value of 1.5 is above both bands.
            Case Ration_Outputs_Enum.UreaCost
                RO.Output = "Urea Cost"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1
                RO.SafeMaxVal = 1
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' EE and LCFA share the same 0 to 6.5 limits, but only EE has InOpt True.
            Case Ration_Outputs_Enum.EE
                ' A value of 7 is above the 6.5 ceiling of EE in both bands. EE is an optimiser
                ' row, so its range has no margin above target.
                RO.Output = "EE"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 6.5
                RO.SafeMaxVal = 6.5
                RO.InOpt = True
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' LCFA Intake (g) further down uses 0 to 100, so this row's 6.5 ceiling is not shared
            ' with it.
            Case Ration_Outputs_Enum.LCFA
                RO.Output = "LCFA"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 6.5
                RO.SafeMaxVal = 6.5
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Total UNSAT caps at 3; a value of 3.2 lies above both bands.
            Case Ration_Outputs_Enum.TotalUNSAT
                RO.Output = "Total UNSAT"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 3
                RO.SafeMaxVal = 3
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' LYS_perMP and MET_perMP are the only amino-acid rows the optimiser uses. Their upper
            ' limits are 7.6 and 2.4; the other per-MP amino-acid rows keep InOpt False.
            Case Ration_Outputs_Enum.LYS_perMP
                ' The 7.6 ceiling is set independently of LYS (%Rqd) and LYS (g), which use 100 to
                ' 200 and 0 to 300.
                RO.Output = "LYS (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 7.6
                RO.SafeMaxVal = 7.6
                RO.InOpt = True
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Dividing the LYS (%MP) ceiling of 7.6 by this 2.4 ceiling gives about 3.17, which
            ' lies inside the LYS:MET band of 2.8 to 4. No code here checks that relation, so
            ' editing either ceiling can move the quotient outside it.
            Case Ration_Outputs_Enum.MET_perMP
                RO.Output = "MET (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2.4
                RO.SafeMaxVal = 2.4
                RO.InOpt = True
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Both ranges have a floor of 2.8, so a ratio of 2.5 is below both at once.
            Case Ration_Outputs_Enum.LYStoMET
                ' A ratio of 4.2 is above both bands, and 3.5 is inside both.
                RO.Output = "LYS:MET"
                RO.SafeMinVal = 2.8
                RO.MinVal = 2.8
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The %Rqd amino-acid rows, here and from ARG_perReq to TRP_perReq, all run from 100
            ' to 200 with equal safe and target limits. A value under 100 is therefore below both
            ' ranges at once.
            Case Ration_Outputs_Enum.LYS_perReq
                ' A value of 150 lies inside both bands.
                RO.Output = "LYS (%Rqd)"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' MET (%Rqd) matches LYS (%Rqd) exactly; 210 is above both bands.
            Case Ration_Outputs_Enum.MET_perReq
                RO.Output = "MET (%Rqd)"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The gram row caps at 300, the same as ARG (g) later; a value of 310 is above both
            ' bands.
            Case Ration_Outputs_Enum.LYS
                RO.Output = "LYS (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 300
                RO.SafeMaxVal = 300
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' MET (g) caps at 80, lower than any other amino-acid gram row except TRP (g) at 50.
            Case Ration_Outputs_Enum.MET
                RO.Output = "MET (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 80
                RO.SafeMaxVal = 80
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The protein and fat rows cap at 2500 g and 3000 g. The Component_Yield row further
            ' down uses their sum, 5500, so changing these ceilings puts that sum out of step.
            Case Ration_Outputs_Enum.Pred_Milk_True_Protein_Yield_g
                ' Predicted and actual true protein grams share the 2500 ceiling. Each branch sets
                ' its own numbers, so changing one leaves the other as it was.
                RO.Output = "Predicted Milk True Protein (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2500
                RO.SafeMaxVal = 2500
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Actual Milk True Protein (g) matches its predicted counterpart value for value; only
            ' the label differs.
            Case Ration_Outputs_Enum.Actual_Milk_True_Protein_Yield_g
                RO.Output = "Actual Milk True Protein (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2500
                RO.SafeMaxVal = 2500
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The percentage row caps at 4, independent of the 2500 g ceiling of the gram rows
            ' above.
            Case Ration_Outputs_Enum.Pred_Milk_True_Protein_Yield_per
                RO.Output = "Predicted Milk True Protein (%)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Predicted Milk Fat (g) caps at 3000, 500 above the protein gram rows.
            Case Ration_Outputs_Enum.Pred_Milk_Fat_Yield_g
                RO.Output = "Predicted Milk Fat (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 3000
                RO.SafeMaxVal = 3000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Actual Milk Fat (g) repeats the predicted fat gram limits in a separate branch.
            Case Ration_Outputs_Enum.Actual_Milk_Fat_Yield_g
                RO.Output = "Actual Milk Fat (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 3000
                RO.SafeMaxVal = 3000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Fat percentage caps at 5 while protein percentage caps at 4. A figure of 4.5 sits
            ' inside the fat bands but would be above both bands on the protein row.
            Case Ration_Outputs_Enum.Pred_Milk_Fat_Yield_per
                RO.Output = "Predicted Milk Fat (%)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 5
                RO.SafeMaxVal = 5
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Predicted Milk Production caps at 50, half the 100 used by the two milk production
            ' rows at the top.
            Case Ration_Outputs_Enum.Pred_Milk_Yield
                RO.Output = "Predicted Milk Production"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 50
                RO.SafeMaxVal = 50
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The 5500 ceiling is the sum of the two predicted yield ceilings above: 2500 g true
            ' protein plus 3000 g fat. Both Component_Yield rows are hidden whatever Visible the
            ' caller passes.
            Case Ration_Outputs_Enum.Component_Yield
                ' A combined yield of 5000 g sits inside both bands; 5600 is above both.
                RO.Output = "Component Yield (Fat+Protein)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 5500
                RO.SafeMaxVal = 5500
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The %BW component row caps at 10, like Milk Production (%BW) and ECM (%BW) further
            ' down.
            Case Ration_Outputs_Enum.Component_Yield_perBW
                RO.Output = "Component Yield (Fat+Protein) %BW"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10
                RO.SafeMaxVal = 10
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Casein yield caps at 2000, and Visible comes from the caller, unlike the two
            ' component yield rows just above.
            Case Ration_Outputs_Enum.JALNENEX_Casein_Yield
                RO.Output = "JALNENEX Casein Yield"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2000
                RO.SafeMaxVal = 2000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The cheddar yield row caps at 50; a value of 55 is above both bands.
            Case Ration_Outputs_Enum.JALNENEX_VS_Cheddar_Yield
                RO.Output = "JALNENEX VS Cheddar Yield"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 50
                RO.SafeMaxVal = 50
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Both rumen pH rows use 5 to 7 for the safe and target ranges alike.
            Case Ration_Outputs_Enum.CNCPS_Rumen_pH
                ' A pH of 4.8 is below both bands and 7.3 is above both; with equal limits there
                ' is no margin on either side.
                RO.Output = "CNCPS Rumen pH"
                RO.SafeMinVal = 5
                RO.MinVal = 5
                RO.MaxVal = 7
                RO.SafeMaxVal = 7
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The second pH row repeats the first row's limits in its own branch, so each must be
            ' edited separately.
            Case Ration_Outputs_Enum.JALNENEX_Rumen_pH
                RO.Output = "JALNENEX Rumen pH"
                RO.SafeMinVal = 5
                RO.MinVal = 5
                RO.MaxVal = 7
                RO.SafeMaxVal = 7
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The 0 to 24 span covers the hours of one day.
            Case Ration_Outputs_Enum.JALNENEX_Rumen_pH_Hrs_Below_5_8
                ' A count of 25 hours would be above both bands.
                RO.Output = "JALNENEX Rumen pH < 5.8 Hrs"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 24
                RO.SafeMaxVal = 24
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The label here is "SP", not the enum name. Labels come only from these strings, so
            ' renaming an enum member does not change what is displayed.
            Case Ration_Outputs_Enum.SolP
                RO.Output = "SP"
                ' SP is held between 20 and 40 in both bands; 15 is below both.
                RO.SafeMinVal = 20
                RO.MinVal = 20
                RO.MaxVal = 40
                RO.SafeMaxVal = 40
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The four energy concentration rows from ME Conc. to NEm Conc. all use 0 to 1000,
            ' each in its own branch.
            Case Ration_Outputs_Enum.MEConc
                RO.Output = "ME Conc."
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' NEl Conc. matches ME Conc.; a value of 1200 is above both bands.
            Case Ration_Outputs_Enum.NElConc
                RO.Output = "NEl Conc."
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' NEg Conc. keeps the same 0 to 1000 limits as its neighbours.
            Case Ration_Outputs_Enum.NEgConc
                RO.Output = "NEg Conc."
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' NEm Conc. closes the run of four concentration rows with identical limits.
            Case Ration_Outputs_Enum.NEmConc
                RO.Output = "NEm Conc."
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Ash caps at 10; a value of 12 is above both bands.
            Case Ration_Outputs_Enum.Ash
                RO.Output = "Ash"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10
                RO.SafeMaxVal = 10
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' ForageNDF (%NDF) uses 0 to 100, while ForageNDF (%BW) near the top caps at 1.
            Case Ration_Outputs_Enum.ForageNDF_perNDF
                RO.Output = "ForageNDF (%NDF)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' NDF (%DM) caps at 100, while Total NDF (%BW) near the end caps at 10; the two are
            ' set separately.
            Case Ration_Outputs_Enum.NDF
                RO.Output = "NDF (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' ADF (%DM) repeats the NDF (%DM) limits in its own branch.
            Case Ration_Outputs_Enum.ADF
                RO.Output = "ADF (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The label shows a percentage, yet both maxima are 1000, so a value of 150 sits
            ' inside both bands.
            Case Ration_Outputs_Enum.TDN
                RO.Output = "TDN (%)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' CP has a floor of 10 in both bands; 8 is below both and 32 is above both.
            Case Ration_Outputs_Enum.CP
                RO.Output = "CP (%)"
                RO.SafeMinVal = 10
                RO.MinVal = 10
                RO.MaxVal = 30
                RO.SafeMaxVal = 30
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' This row has the widest gap between its bands: safe 0 to 500 around target 50 to
            ' 100. A value of 200 is inside the safe range but above target; 30 is safe but below
            ' target.
            Case Ration_Outputs_Enum.NEl_3X
                RO.Output = "NEl_3X"
                RO.SafeMinVal = 0
                RO.MinVal = 50
                RO.MaxVal = 100
                RO.SafeMaxVal = 500
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Target maximum 5 sits under a safe maximum of 10, so values between 5 and 10 are
            ' above target but still safe.
            Case Ration_Outputs_Enum.NEl_3X_Conc
                RO.Output = "NEl_3X Conc"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 5
                RO.SafeMaxVal = 10
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The mg/day and ppm rows for the same additive are separate branches with independent
            ' limits. Nothing here converts one to the other, so editing one leaves the other
            ' unchanged. The same holds for Lasalocid and Chlortetracycline.
            Case Ration_Outputs_Enum.Monensin
                RO.Output = "Monensin (mg/day)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                ' The mg/day ceiling is 350; a value of 400 is above both bands.
                RO.MaxVal = 350
                RO.SafeMaxVal = 350
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The ppm ceiling of 50 matches Lasalocid (ppm) and Chlortetracycline (ppm) further
            ' down.
            Case Ration_Outputs_Enum.Monensin_ppm
                RO.Output = "Monensin (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 50
                RO.SafeMaxVal = 50
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' DCAD1 and DCAD2 are the only rows with negative lower limits. Both run from -200 to
            ' 500 in both ranges, so a value at zero sits well inside them.
            Case Ration_Outputs_Enum.DCAD1
                RO.Output = "DCAD1 (meq/kg)"
                ' DCAD2 near the end repeats these four limits in its own branch; editing one
                ' leaves the other unchanged.
                RO.SafeMinVal = -200
                RO.MinVal = -200
                RO.MaxVal = 500
                RO.SafeMaxVal = 500
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Ca_Rqd through VitE_Rqd all use target 99 to 100 inside safe 98 to 101. The target
            ' band is one point wide, narrower than the 99 to 101 of the ME and MP rows. A value
            ' of 100.5 is above target but safe; 101.5 is outside both ranges; 98.5 is safe but
            ' below target.
            Case Ration_Outputs_Enum.Ca_Rqd
                RO.Output = "Ca (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' P (%Rqd) uses the Ca (%Rqd) limits. A value of 100 sits on the target maximum and
            ' below SafeMaxVal 101.
            Case Ration_Outputs_Enum.P_Rqd
                RO.Output = "P (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' K (%Rqd) uses the same four limits. Changing this shared pattern means editing every
            ' branch from Ca_Rqd to VitE_Rqd.
            Case Ration_Outputs_Enum.K_Rqd
                RO.Output = "K (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' A value of 97 is below SafeMinVal 98 and so outside both bands.
            Case Ration_Outputs_Enum.Mg_Rqd
                RO.Output = "Mg (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' S (%Rqd) keeps the same 98, 99, 100 and 101 limits as the rows above.
            Case Ration_Outputs_Enum.S_Rqd
                RO.Output = "S (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' A value of 99.5 sits inside the one-point target band for Na (%Rqd).
            Case Ration_Outputs_Enum.Na_Rqd
                RO.Output = "Na (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Cl (%Rqd) closes the run from Ca to Cl with identical limits.
            Case Ration_Outputs_Enum.Cl_Rqd
                RO.Output = "Cl (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Fe to Cu use the same %Rqd limits as Ca to Cl above; each row holds its own copy.
            Case Ration_Outputs_Enum.Fe_Rqd
                RO.Output = "Fe (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' A value of 102 is above SafeMaxVal 101 and so outside both bands for Zn (%Rqd).
            Case Ration_Outputs_Enum.Zn_Rqd
                RO.Output = "Zn (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Co (%Rqd) keeps the shared limits.
            Case Ration_Outputs_Enum.Co_Rqd
                RO.Output = "Co (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' I (%Rqd) keeps the shared limits; 98.2 lies within the safe band but under target.
            Case Ration_Outputs_Enum.I_Rqd
                RO.Output = "I (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Mn (%Rqd) keeps the shared limits.
            Case Ration_Outputs_Enum.Mn_Rqd
                RO.Output = "Mn (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Se (%Rqd) keeps the shared limits; 100.8 lies above target but within the safe band.
            Case Ration_Outputs_Enum.Se_Rqd
                RO.Output = "Se (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Cu (%Rqd) is the last mineral row in this pattern.
            Case Ration_Outputs_Enum.Cu_Rqd
                RO.Output = "Cu (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The vitamin %Rqd rows use the mineral %Rqd limits unchanged.
            Case Ration_Outputs_Enum.VitA_Rqd
                RO.Output = "Vit-A (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Vit-D (%Rqd) keeps the same four limits as Vit-A (%Rqd).
            Case Ration_Outputs_Enum.VitD_Rqd
                RO.Output = "Vit-D (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Vit-E (%Rqd) is the last row with the 98 to 101 safe band.
            Case Ration_Outputs_Enum.VitE_Rqd
                RO.Output = "Vit-E (%Rqd)"
                RO.SafeMinVal = 98
                RO.MinVal = 99
                RO.MaxVal = 100
                RO.SafeMaxVal = 101
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The %DM mineral rows from Ca_DM through Cl_DM all run from 0 to 2 in both ranges.
            Case Ration_Outputs_Enum.Ca_DM
                RO.Output = "Ca (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2
                RO.SafeMaxVal = 2
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' P (%DM) matches Ca (%DM); a value of 2.5 is above both bands.
            Case Ration_Outputs_Enum.P_DM
                RO.Output = "P (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2
                RO.SafeMaxVal = 2
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' K (%DM) keeps the shared 0 to 2.
            Case Ration_Outputs_Enum.K_DM
                RO.Output = "K (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2
                RO.SafeMaxVal = 2
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Mg (%DM) keeps the shared 0 to 2.
            Case Ration_Outputs_Enum.Mg_DM
                RO.Output = "Mg (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2
                RO.SafeMaxVal = 2
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' S (%DM) keeps the shared 0 to 2.
            Case Ration_Outputs_Enum.S_DM
                RO.Output = "S (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2
                RO.SafeMaxVal = 2
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Na (%DM) keeps the shared 0 to 2; Salt (%DM) further down caps at 1 and is set
            ' separately.
            Case Ration_Outputs_Enum.Na_DM
                RO.Output = "Na (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2
                RO.SafeMaxVal = 2
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Cl (%DM) closes the %DM mineral run.
            Case Ration_Outputs_Enum.Cl_DM
                RO.Output = "Cl (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2
                RO.SafeMaxVal = 2
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Each ppm row has its own ceiling: Fe 100, Zn 50, Co 1, I 1, Mn 100, Se 0.4 and Cu
            ' 17.
            Case Ration_Outputs_Enum.Fe_ppm
                RO.Output = "Fe (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Zn (ppm) caps at 50; a value of 60 is above both bands.
            Case Ration_Outputs_Enum.Zn_ppm
                RO.Output = "Zn (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 50
                RO.SafeMaxVal = 50
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Co (ppm) caps at 1.
            Case Ration_Outputs_Enum.Co_ppm
                RO.Output = "Co (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1
                RO.SafeMaxVal = 1
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' I (ppm) shares the ceiling of 1 with Co (ppm).
            Case Ration_Outputs_Enum.I_ppm
                RO.Output = "I (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1
                RO.SafeMaxVal = 1
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Mn (ppm) shares the 100 ceiling with Fe (ppm).
            Case Ration_Outputs_Enum.Mn_ppm
                RO.Output = "Mn (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Se (ppm) has the lowest ppm ceiling at 0.4; a value of 0.5 is above both bands.
            Case Ration_Outputs_Enum.Se_ppm
                RO.Output = "Se (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 0.4
                RO.SafeMaxVal = 0.4
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Cu (ppm) caps at 17.
            Case Ration_Outputs_Enum.Cu_ppm
                RO.Output = "Cu (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 17
                RO.SafeMaxVal = 17
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The label carries no unit although the enum name does. VitA_KIU_kg, VitD_KIU_kg and
            ' VitE_IU_kg all share 0 to 200.
            Case Ration_Outputs_Enum.VitA_KIU_kg
                RO.Output = "Vit-A"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Vit-D also has no unit in its label; it caps at 200.
            Case Ration_Outputs_Enum.VitD_KIU_kg
                RO.Output = "Vit-D"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Vit-E also has no unit in its label; it caps at 200.
            Case Ration_Outputs_Enum.VitE_IU_kg
                RO.Output = "Vit-E"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The total mineral and vitamin rows from Ca to VitE set the ranges that the later
            ' Added rows copy value for value.
            Case Ration_Outputs_Enum.Ca
                RO.Output = "Ca (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' P (g) caps at 100, half the Ca (g) ceiling.
            Case Ration_Outputs_Enum.P
                RO.Output = "P (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' K (g) has the largest ceiling among Ca to Cl, at 400.
            Case Ration_Outputs_Enum.K
                RO.Output = "K (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 400
                RO.SafeMaxVal = 400
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Mg (g) caps at 75.
            Case Ration_Outputs_Enum.Mg
                RO.Output = "Mg (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 75
                RO.SafeMaxVal = 75
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' S (g) caps at 60, the smallest ceiling among Ca to Cl.
            Case Ration_Outputs_Enum.S
                RO.Output = "S (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 60
                RO.SafeMaxVal = 60
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Na (g) and Cl (g) share a 125 ceiling.
            Case Ration_Outputs_Enum.Na
                RO.Output = "Na (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 125
                RO.SafeMaxVal = 125
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Cl (g) matches Na (g).
            Case Ration_Outputs_Enum.Cl
                RO.Output = "Cl (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 125
                RO.SafeMaxVal = 125
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The labels switch from grams to milligrams here. Fe (mg) caps at 6000, the largest
            ' of the mg rows.
            Case Ration_Outputs_Enum.Fe
                RO.Output = "Fe (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 6000
                RO.SafeMaxVal = 6000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Zn (mg) caps at 2000.
            Case Ration_Outputs_Enum.Zn
                RO.Output = "Zn (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2000
                RO.SafeMaxVal = 2000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Co (mg) caps at 10.
            Case Ration_Outputs_Enum.Co
                RO.Output = "Co (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10
                RO.SafeMaxVal = 10
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' I (mg) caps at 15.
            Case Ration_Outputs_Enum.I
                RO.Output = "I (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 15
                RO.SafeMaxVal = 15
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Mn (mg) caps at 1500.
            Case Ration_Outputs_Enum.Mn
                RO.Output = "Mn (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1500
                RO.SafeMaxVal = 1500
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Se (mg) caps at 9, the smallest mg ceiling.
            Case Ration_Outputs_Enum.Se
                RO.Output = "Se (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 9
                RO.SafeMaxVal = 9
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Cu (mg) caps at 350.
            Case Ration_Outputs_Enum.Cu
                RO.Output = "Cu (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 350
                RO.SafeMaxVal = 350
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Vit-A (KIU) caps at 110, while Vit-A without a unit in its label caps at 200.
            Case Ration_Outputs_Enum.VitA
                RO.Output = "Vit-A (KIU)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 110
                RO.SafeMaxVal = 110
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Vit-D (KIU) caps at 50.
            Case Ration_Outputs_Enum.VitD
                RO.Output = "Vit-D (KIU)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 50
                RO.SafeMaxVal = 50
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Vit-E (IU) caps at 3000.
            Case Ration_Outputs_Enum.VitE
                RO.Output = "Vit-E (IU)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 3000
                RO.SafeMaxVal = 3000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Biotin (ppm) caps at 100.
            Case Ration_Outputs_Enum.Biotin
                RO.Output = "Biotin (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Niacin (%DM) caps at 0.5; a value of 0.6 is above both bands.
            Case Ration_Outputs_Enum.Niacin
                RO.Output = "Niacin (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 0.5
                RO.SafeMaxVal = 0.5
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Chromium (ppm) shares the 0.5 ceiling with Niacin.
            Case Ration_Outputs_Enum.Chromium
                RO.Output = "Chromium (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 0.5
                RO.SafeMaxVal = 0.5
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Choline (ppm) caps at 100.
            Case Ration_Outputs_Enum.Choline
                RO.Output = "Choline (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Lasalocid (mg/day) caps at 200, below the 350 of Monensin (mg/day).
            Case Ration_Outputs_Enum.Lasalocid
                RO.Output = "Lasalocid (mg/day)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Lasalocid (ppm) caps at 50.
            Case Ration_Outputs_Enum.Lasalocid_ppm
                RO.Output = "Lasalocid (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 50
                RO.SafeMaxVal = 50
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Chlortetracycline (mg/day) caps at 500, the highest of the mg/day additive rows.
            Case Ration_Outputs_Enum.Chlortetracycline
                RO.Output = "Chlortetracycline (mg/day)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 500
                RO.SafeMaxVal = 500
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Chlortetracycline (ppm) caps at 50.
            Case Ration_Outputs_Enum.Chlortetracycline_ppm
                RO.Output = "Chlortetracycline (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 50
                RO.SafeMaxVal = 50
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Salt (%DM) caps at 1; a value of 1.2 is above both bands.
            Case Ration_Outputs_Enum.Salt
                RO.Output = "Salt (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1
                RO.SafeMaxVal = 1
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' DCAD2 repeats DCAD1's limits; a value of -250 is below both bands.
            Case Ration_Outputs_Enum.DCAD2
                RO.Output = "DCAD2 (meq/kg)"
                RO.SafeMinVal = -200
                RO.MinVal = -200
                RO.MaxVal = 500
                RO.SafeMaxVal = 500
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The Org rows from Org_Zn to Org_Chromium each run from 0 to 100, and each label
            ' names its element in parentheses.
            Case Ration_Outputs_Enum.Org_Zn
                RO.Output = "Org_Zn (%Zn)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Org_Se keeps 0 to 100.
            Case Ration_Outputs_Enum.Org_Se
                RO.Output = "Org_Se (%Se)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Org_Co keeps 0 to 100.
            Case Ration_Outputs_Enum.Org_Co
                RO.Output = "Org_Co (%Co)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Org_Mn keeps 0 to 100.
            Case Ration_Outputs_Enum.Org_Mn
                RO.Output = "Org_Mn (%Mn)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Org_Cu keeps 0 to 100.
            Case Ration_Outputs_Enum.Org_Cu
                RO.Output = "Org_Cu (%Cu)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Org_Chromium closes the Org run.
            Case Ration_Outputs_Enum.Org_Chromium
                RO.Output = "Org_Chromium (%Chromium)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' ARG (%MP) caps at 6.
            Case Ration_Outputs_Enum.ARG_perMP
                RO.Output = "ARG (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 6
                RO.SafeMaxVal = 6
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' THR (%MP) shares the ceiling of 6 with ARG (%MP).
            Case Ration_Outputs_Enum.THR_perMP
                RO.Output = "THR (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 6
                RO.SafeMaxVal = 6
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' LEU (%MP) has the highest per-MP ceiling at 8.7.
            Case Ration_Outputs_Enum.LEU_perMP
                RO.Output = "LEU (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 8.7
                RO.SafeMaxVal = 8.7
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' ILE (%MP) caps at 5.
            Case Ration_Outputs_Enum.ILE_perMP
                RO.Output = "ILE (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 5
                RO.SafeMaxVal = 5
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' VAL (%MP) caps at 7.
            Case Ration_Outputs_Enum.VAL_perMP
                RO.Output = "VAL (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 7
                RO.SafeMaxVal = 7
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' HIS (%MP) caps at 3.5.
            Case Ration_Outputs_Enum.HIS_perMP
                RO.Output = "HIS (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 3.5
                RO.SafeMaxVal = 3.5
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' PHE (%MP) caps at 5.1.
            Case Ration_Outputs_Enum.PHE_perMP
                RO.Output = "PHE (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 5.1
                RO.SafeMaxVal = 5.1
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' TRP (%MP) has the lowest per-MP ceiling at 1.4.
            Case Ration_Outputs_Enum.TRP_perMP
                RO.Output = "TRP (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1.4
                RO.SafeMaxVal = 1.4
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' ARG (%Rqd) uses 100 to 200; a value of 90 is below both bands.
            Case Ration_Outputs_Enum.ARG_perReq
                RO.Output = "ARG (%Rqd)"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' THR (%Rqd) keeps 100 to 200.
            Case Ration_Outputs_Enum.THR_perReq
                RO.Output = "THR (%Rqd)"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' LEU (%Rqd) keeps 100 to 200.
            Case Ration_Outputs_Enum.LEU_perReq
                RO.Output = "LEU (%Rqd)"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' ILE (%Rqd) keeps 100 to 200.
            Case Ration_Outputs_Enum.ILE_perReq
                RO.Output = "ILE (%Rqd)"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' VAL (%Rqd) keeps 100 to 200.
            Case Ration_Outputs_Enum.VAL_perReq
                RO.Output = "VAL (%Rqd)"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' HIS (%Rqd) keeps 100 to 200.
            Case Ration_Outputs_Enum.HIS_perReq
                RO.Output = "HIS (%Rqd)"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' PHE (%Rqd) keeps 100 to 200.
            Case Ration_Outputs_Enum.PHE_perReq
                RO.Output = "PHE (%Rqd)"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' TRP (%Rqd) keeps 100 to 200.
            Case Ration_Outputs_Enum.TRP_perReq
                RO.Output = "TRP (%Rqd)"
                RO.SafeMinVal = 100
                RO.MinVal = 100
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' ARG (g) caps at 300, like LYS (g).
            Case Ration_Outputs_Enum.ARG
                RO.Output = "ARG (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 300
                RO.SafeMaxVal = 300
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' THR (g) caps at 150.
            Case Ration_Outputs_Enum.THR
                RO.Output = "THR (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 150
                RO.SafeMaxVal = 150
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' LEU (g) has the highest amino-acid gram ceiling at 350.
            Case Ration_Outputs_Enum.LEU
                RO.Output = "LEU (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 350
                RO.SafeMaxVal = 350
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' ILE (g) caps at 200.
            Case Ration_Outputs_Enum.ILE
                RO.Output = "ILE (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The enum member is Val, while the label is upper case.
            Case Ration_Outputs_Enum.Val
                RO.Output = "VAL (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 250
                RO.SafeMaxVal = 250
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' HIS (g) caps at 150.
            Case Ration_Outputs_Enum.HIS
                RO.Output = "HIS (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 150
                RO.SafeMaxVal = 150
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' PHE (g) caps at 200.
            Case Ration_Outputs_Enum.PHE
                RO.Output = "PHE (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' TRP (g) has the lowest amino-acid gram ceiling at 50.
            Case Ration_Outputs_Enum.TRP
                RO.Output = "TRP (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 50
                RO.SafeMaxVal = 50
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The 0 to 100 span matches the percent in the label; 105 would be above both bands.
            Case Ration_Outputs_Enum.MilkFeverRisk
                RO.Output = "Milk Fever Risk (%)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Drinking Water Intake caps at 1000.
            Case Ration_Outputs_Enum.DrinkingWaterIntake
                RO.Output = "Drinking Water Intake"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Total Water Intake shares the 1000 ceiling with Drinking Water Intake.
            Case Ration_Outputs_Enum.TotalWaterIntake
                RO.Output = "Total Water Intake"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Total Manure N (g) caps at 1000.
            Case Ration_Outputs_Enum.Total_Manure_N
                RO.Output = "Total Manure N (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Total Manure P (g) caps at 1000.
            Case Ration_Outputs_Enum.Total_Manure_P
                RO.Output = "Total Manure P (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1000
                RO.SafeMaxVal = 1000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Ca_Added through VitE_Added repeat the ranges of the matching total rows above
            ' exactly: Ca 200, P 100, K 400, Mg 75, S 60, Na 125 and Cl 125 in g; Fe 6000, Zn
            ' 2000, Co 10, I 15, Mn 1500, Se 9 and Cu 350 in mg; Vit-A 110, Vit-D 50 and Vit-E
            ' 3000. Nothing here links the two sets, so both must be edited if they are to stay
            ' equal.
            Case Ration_Outputs_Enum.Ca_Added
                RO.Output = "Ca Added (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 200
                RO.SafeMaxVal = 200
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' P Added (g) caps at 100; a value of 120 is above both bands.
            Case Ration_Outputs_Enum.P_Added
                RO.Output = "P Added (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' K Added (g) caps at 400.
            Case Ration_Outputs_Enum.K_Added
                RO.Output = "K Added (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 400
                RO.SafeMaxVal = 400
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Mg Added (g) caps at 75.
            Case Ration_Outputs_Enum.Mg_Added
                RO.Output = "Mg Added (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 75
                RO.SafeMaxVal = 75
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' S Added (g) caps at 60.
            Case Ration_Outputs_Enum.S_Added
                RO.Output = "S Added (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 60
                RO.SafeMaxVal = 60
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Na Added (g) caps at 125.
            Case Ration_Outputs_Enum.Na_Added
                RO.Output = "Na Added (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 125
                RO.SafeMaxVal = 125
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Cl Added (g) caps at 125.
            Case Ration_Outputs_Enum.Cl_Added
                RO.Output = "Cl Added (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 125
                RO.SafeMaxVal = 125
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Fe Added (mg) caps at 6000.
            Case Ration_Outputs_Enum.Fe_Added
                RO.Output = "Fe Added (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 6000
                RO.SafeMaxVal = 6000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Zn Added (mg) caps at 2000.
            Case Ration_Outputs_Enum.Zn_Added
                RO.Output = "Zn Added (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2000
                RO.SafeMaxVal = 2000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Co Added (mg) caps at 10.
            Case Ration_Outputs_Enum.Co_Added
                RO.Output = "Co Added (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10
                RO.SafeMaxVal = 10
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' I Added (mg) caps at 15.
            Case Ration_Outputs_Enum.I_Added
                RO.Output = "I Added (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 15
                RO.SafeMaxVal = 15
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Mn Added (mg) caps at 1500.
            Case Ration_Outputs_Enum.Mn_Added
                RO.Output = "Mn Added (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 1500
                RO.SafeMaxVal = 1500
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Se Added (mg) caps at 9.
            Case Ration_Outputs_Enum.Se_Added
                RO.Output = "Se Added (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 9
                RO.SafeMaxVal = 9
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Cu Added (mg) caps at 350.
            Case Ration_Outputs_Enum.Cu_Added
                RO.Output = "Cu Added (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 350
                RO.SafeMaxVal = 350
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Vit-A Added (KIU) caps at 110.
            Case Ration_Outputs_Enum.VitA_Added
                RO.Output = "Vit-A Added (KIU)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 110
                RO.SafeMaxVal = 110
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Vit-D Added (KIU) caps at 50.
            Case Ration_Outputs_Enum.VitD_Added
                RO.Output = "Vit-D Added (KIU)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 50
                RO.SafeMaxVal = 50
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Vit-E Added (IU) caps at 3000.
            Case Ration_Outputs_Enum.VitE_Added
                RO.Output = "Vit-E Added (IU)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 3000
                RO.SafeMaxVal = 3000
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Every row from Inputted_RUP through Citrinin uses the same 0 to 100 range, whatever
            ' unit its label names (g, %CP, %DM, Mcal, Mcal/kg, mg, IU or CFU). None of these rows
            ' has a limit of its own.
            Case Ration_Outputs_Enum.Inputted_RUP
                RO.Output = "Inputted RUP (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Inputted RDP (g) keeps 0 to 100.
            Case Ration_Outputs_Enum.Inputted_RDP
                RO.Output = "Inputted RDP (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Inputted RUP (%CP) keeps 0 to 100.
            Case Ration_Outputs_Enum.Inputted_RUP_CP
                RO.Output = "Inputted RUP (%CP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Inputted_RUP_DM
                RO.Output = "Inputted RUP (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Inputted_RDP_CP
                RO.Output = "Inputted RDP (%CP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Inputted_RDP_DM
                RO.Output = "Inputted RDP (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Urea (g) caps at 100, while Urea (kg) further down also caps at 100 and is hidden.
            Case Ration_Outputs_Enum.Urea
                RO.Output = "Urea (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Vegetable_Fat
                RO.Output = "Vegetable Fat (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Animal_Protein
                RO.Output = "Animal Protein (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The Mcal and Mcal/kg NEg rows share 0 to 100 although their labels name different
            ' units.
            Case Ration_Outputs_Enum.Inputted_NEg
                RO.Output = "Inputted NEg (Mcal)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Inputted NEg (Mcal/kg) keeps 0 to 100.
            Case Ration_Outputs_Enum.Inputted_NEg_Conc
                RO.Output = "Inputted NEg (Mcal/kg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Inputted NEm (Mcal) keeps 0 to 100.
            Case Ration_Outputs_Enum.Inputted_NEm
                RO.Output = "Inputted NEm (Mcal)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Inputted_NEm_perKg
                RO.Output = "Inputted NEm (Mcal/Kg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Inputted NEl (Mcal) keeps 0 to 100.
            Case Ration_Outputs_Enum.Inputted_NEl
                RO.Output = "Inputted NEl (Mcal)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Inputted_NEl_perKg
                RO.Output = "Inputted NEl (Mcal/Kg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Inputted TDN (g) keeps 0 to 100.
            Case Ration_Outputs_Enum.Inputted_TDN
                RO.Output = "Inputted TDN (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Inputted_TDN_perDM
                RO.Output = "Inputted TDN (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Organic Fe (mg) keeps 0 to 100.
            Case Ration_Outputs_Enum.Organic_Fe
                RO.Output = "Organic Fe (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Carotene
                RO.Output = "Carotene (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Beta_Carotene
                RO.Output = "Beta Carotene (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Thiamine
                RO.Output = "Thiamine (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Amprolium (mg) keeps 0 to 100.
            Case Ration_Outputs_Enum.Amprolium
                RO.Output = "Amprolium (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Bambermycin
                RO.Output = "Bambermycin (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Fenbendazole
                RO.Output = "Fenbendazole (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.MGA
                RO.Output = "MGA (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Neomycin_Base
                RO.Output = "Neomycin Base (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Rabon
                RO.Output = "Rabon (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Rumatel
                RO.Output = "Rumatel (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Tylosin
                RO.Output = "Tylosin (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Tilmicosin
                RO.Output = "Tilmicosin (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.EDDI
                RO.Output = "EDDI (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Altosid
                RO.Output = "Altosid (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Clarifly
                RO.Output = "Clarifly (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Zilpaterol
                RO.Output = "Zilpaterol (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Natural_Vit_E
                RO.Output = "Natural Vit E (IU)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Gosypol
                RO.Output = "Gosypol (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' DHA (g) keeps 0 to 100.
            Case Ration_Outputs_Enum.DHA
                RO.Output = "DHA (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.EPA
                RO.Output = "EPA (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' DHA:EPA Ratio keeps 0 to 100.
            Case Ration_Outputs_Enum.DHA_EPA_Ratio
                RO.Output = "DHA:EPA Ratio"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.DPA
                RO.Output = "DPA (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Molybdenum
                RO.Output = "Molybdenum (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Aflatoxin B1 (mg) keeps 0 to 100.
            Case Ration_Outputs_Enum.Aflatoxin_B1
                RO.Output = "Aflatoxin B1 (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Aflatoxin_B2
                RO.Output = "Aflatoxin B2 (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Aflatoxin_G1
                RO.Output = "Aflatoxin G1 (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Aflatoxin_G2
                RO.Output = "Aflatoxin G2 (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Vomitoxin
                RO.Output = "Vomitoxin (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.DON_3_Acetyl
                RO.Output = "DON 3-Acetyl (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.DON_15_Acetyl
                RO.Output = "DON 15-Acetyl (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Zearalenone
                RO.Output = "Zearalenone (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Ochratoxin
                RO.Output = "Ochratoxin (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.T2
                RO.Output = "T2 (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Fumonisin_B1
                RO.Output = "Fumonisin B1 (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Fumonisin_B2
                RO.Output = "Fumonisin B2 (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Fumonisin_B3
                RO.Output = "Fumonisin B3 (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Mold (CFU) keeps 0 to 100.
            Case Ration_Outputs_Enum.Mold
                RO.Output = "Mold (CFU)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Ergot
                RO.Output = "Ergot (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Slaframine
                RO.Output = "Slaframine (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Patulin
                RO.Output = "Patulin (mg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.Citrinin
                RO.Output = "Citrinin (CFU)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' The label begins with "Inputted" although the enum name does not.
            Case Ration_Outputs_Enum.P_Avail
                RO.Output = "Inputted P Avail (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' uNDF (g) caps at 100.
            Case Ration_Outputs_Enum.uNDF
                RO.Output = "uNDF (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' C12:0 Intake (g) keeps 0 to 100.
            Case Ration_Outputs_Enum.C12_0_Intake
                RO.Output = "C12:0 Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.C14_0_Intake
                RO.Output = "C14:0 Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.C16_0_Intake
                RO.Output = "C16:0 Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.C16_1_Intake
                RO.Output = "C16:1 Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.C18_0_Intake
                RO.Output = "C18:0 Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.C18_1_Trans_Intake
                RO.Output = "C18:1 Trans Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.C18_1_Cis_Intake
                RO.Output = "C18:1 Cis Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.C18_2_Intake
                RO.Output = "C18:2 Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.C18_3_Intake
                RO.Output = "C18:3 Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.C18_4_Intake
                RO.Output = "C18:4 Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' C16:0 to C18:1 (c+t) Intake keeps 0 to 100.
            Case Ration_Outputs_Enum.C16_to_C18_Intake
                RO.Output = "C16:0 to C18:1 (c+t) Intake"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.OtherLipid_Intake
                RO.Output = "Other Lipid Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.IntTFA_Intake
                RO.Output = "IntTFA Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            Case Ration_Outputs_Enum.LCFA_Intake
                RO.Output = "LCFA Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' RUFAL Intake (g) keeps 0 to 100.
            Case Ration_Outputs_Enum.RUFAL_Intake
                RO.Output = "RUFAL Intake (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' From here through Molybdenum_ppm the branches set no MinColor, MaxColor or Warning,
            ' so those members keep their declaration values instead of being set to Nothing and
            ' False as in most other branches. RDP_DM is the one exception in this run.
            Case Ration_Outputs_Enum.Urea_kg
                RO.Output = "Urea (kg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                ' Visible is a literal False here and in each row through RDP_CP, so the caller's
                ' argument has no effect on them.
                RO.Visible = False
            ' RUP (g) repeats the Inputted RUP (g) limits. RUP (g) is hidden by a literal False,
            ' while the Inputted row follows the caller.
            Case Ration_Outputs_Enum.RUP
                RO.Output = "RUP (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.RDP
                RO.Output = "RDP (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.RUP_CP
                RO.Output = "RUP (%CP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.RUP_DM
                RO.Output = "RUP (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.RDP_CP
                RO.Output = "RDP (%CP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' RDP (%DM) keeps the same 0 to 100 as its neighbours.
            Case Ration_Outputs_Enum.RDP_DM
                RO.Output = "RDP (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                ' RDP_DM is the only row in this run that passes the Visible argument through and
                ' also sets the colours and Warning; its neighbours do neither.
                RO.Visible = Visible
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Forage NDF (%DM) caps at 100 and leaves the colours and Warning unset.
            Case Ration_Outputs_Enum.Forage_NDF_DM
                RO.Output = "Forage NDF (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                ' Forage_NDF_DM through Milk_Urea_mg_dl are hidden whatever Visible the caller
                ' passes.
                RO.Visible = False
            Case Ration_Outputs_Enum.Lignin_DM
                RO.Output = "Lignin (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.uNDF_DM
                RO.Output = "uNDF (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' The %DM Added rows from Ca to Cl cap at 100, unlike the gram Added rows which carry
            ' per-element ceilings.
            Case Ration_Outputs_Enum.Ca_Added_perDM
                RO.Output = "Ca Added (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.P_Added_perDM
                RO.Output = "P Added (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.K_Added_perDM
                RO.Output = "K Added (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.Mg_Added_perDM
                RO.Output = "Mg Added (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.S_Added_perDM
                RO.Output = "S Added (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.Na_Added_perDM
                RO.Output = "Na Added (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.Cl_Added_perDM
                RO.Output = "Cl Added (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' The ppm Added rows from Fe to Cu all use 0 to 100, while the plain ppm rows cap
            ' individually, for example Se (ppm) at 0.4.
            Case Ration_Outputs_Enum.Fe_Added_ppm
                RO.Output = "Fe Added (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.Zn_Added_ppm
                RO.Output = "Zn Added (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.Co_Added_ppm
                RO.Output = "Co Added (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.I_Added_ppm
                RO.Output = "I Added (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.Mn_Added_ppm
                RO.Output = "Mn Added (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.Se_Added_ppm
                RO.Output = "Se Added (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.Cu_Added_ppm
                RO.Output = "Cu Added (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' The KIU/kg and IU/kg Added vitamin rows all cap at 100.
            Case Ration_Outputs_Enum.VitA_Added_KIU_kg
                RO.Output = "Vit-A Added (KIU/kg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.VitD_Added_KIU_kg
                RO.Output = "Vit-D Added (KIU/kg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.VitE_Added_IU_kg
                RO.Output = "Vit-E Added (IU/kg)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' Milk Urea (mg/dl) caps at 100, independent of MUN at 20.
            Case Ration_Outputs_Enum.Milk_Urea_mg_dl
                RO.Output = "Milk Urea (mg/dl)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' Total NDF (%BW) caps at 10, while NDF (%DM) caps at 100.
            Case Ration_Outputs_Enum.Total_NDF_perBW
                RO.Output = "Total NDF (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10
                RO.SafeMaxVal = 10
                RO.InOpt = False
                ' Total_NDF_perBW and the rows after it up to Concentrate_Intake_perBW assign a
                ' literal True, so they are shown even when the caller passes Visible as False.
                ' Feed_Efficiency, in the middle of that run, is the exception and is always
                ' hidden.
                RO.Visible = True
            ' MET:ME runs from 1 to 1.2 and LYS:ME from 2.9 to 3.1, far narrower than the 0.5 to 4
            ' shared by the other :ME rows.
            Case Ration_Outputs_Enum.MET_to_ME
                RO.Output = "MET:ME"
                RO.SafeMinVal = 1
                RO.MinVal = 1
                RO.MaxVal = 1.2
                RO.SafeMaxVal = 1.2
                RO.InOpt = False
                RO.Visible = True
            ' The band is only 0.2 wide. A ratio of 3.15 is above both ranges, and 2.85 is below
            ' both.
            Case Ration_Outputs_Enum.LYS_to_ME
                RO.Output = "LYS:ME"
                RO.SafeMinVal = 2.9
                RO.MinVal = 2.9
                RO.MaxVal = 3.1
                RO.SafeMaxVal = 3.1
                RO.InOpt = False
                RO.Visible = True
            ' ARG:ME through EAA:ME all share 0.5 to 4, with equal safe and target limits.
            Case Ration_Outputs_Enum.ARG_to_ME
                RO.Output = "ARG:ME"
                RO.SafeMinVal = 0.5
                RO.MinVal = 0.5
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = True
            Case Ration_Outputs_Enum.THR_to_ME
                RO.Output = "THR:ME"
                RO.SafeMinVal = 0.5
                RO.MinVal = 0.5
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = True
            Case Ration_Outputs_Enum.LEU_to_ME
                RO.Output = "LEU:ME"
                RO.SafeMinVal = 0.5
                RO.MinVal = 0.5
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = True
            Case Ration_Outputs_Enum.ILE_to_ME
                RO.Output = "ILE:ME"
                RO.SafeMinVal = 0.5
                RO.MinVal = 0.5
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = True
            Case Ration_Outputs_Enum.VAL_to_ME
                RO.Output = "VAL:ME"
                RO.SafeMinVal = 0.5
                RO.MinVal = 0.5
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = True
            Case Ration_Outputs_Enum.HIS_to_ME
                RO.Output = "HIS:ME"
                RO.SafeMinVal = 0.5
                RO.MinVal = 0.5
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = True
            Case Ration_Outputs_Enum.PHE_to_ME
                RO.Output = "PHE:ME"
                RO.SafeMinVal = 0.5
                RO.MinVal = 0.5
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = True
            Case Ration_Outputs_Enum.TRP_to_ME
                RO.Output = "TRP:ME"
                RO.SafeMinVal = 0.5
                RO.MinVal = 0.5
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = True
            Case Ration_Outputs_Enum.EAA_to_ME
                RO.Output = "EAA:ME"
                RO.SafeMinVal = 0.5
                RO.MinVal = 0.5
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = True
            ' Milk Production (%BW) is shown by a literal True and caps at 10, like ECM (%BW).
            Case Ration_Outputs_Enum.Milk_Production_perBW
                RO.Output = "Milk Production (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10
                RO.SafeMaxVal = 10
                RO.InOpt = False
                RO.Visible = True
            ' ECM caps at 100.
            Case Ration_Outputs_Enum.ECM
                RO.Output = "ECM"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = True
            ' ECM (%BW) caps at 10.
            Case Ration_Outputs_Enum.ECM_perBW
                RO.Output = "ECM (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10
                RO.SafeMaxVal = 10
                RO.InOpt = False
                RO.Visible = True
            ' Feed Efficiency caps at 5.
            Case Ration_Outputs_Enum.Feed_Efficiency
                RO.Output = "Feed Efficiency"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 5
                RO.SafeMaxVal = 5
                RO.InOpt = False
                ' Feed_Efficiency is always hidden, unlike the rows on either side of it, which
                ' are always shown.
                RO.Visible = False
            ' Concentrate Intake (%BW) caps at 10.
            Case Ration_Outputs_Enum.Concentrate_Intake_perBW
                RO.Output = "Concentrate Intake (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10
                RO.SafeMaxVal = 10
                RO.InOpt = False
                RO.Visible = True
            ' EAA (g) and Total EAA Req. (g) share a 2000 ceiling, each set in its own branch.
            Case Ration_Outputs_Enum.EAA
                RO.Output = "EAA (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2000
                RO.SafeMaxVal = 2000
                RO.InOpt = False
                ' EAA and every row after it in this function are hidden whatever Visible the
                ' caller passes.
                RO.Visible = False
            Case Ration_Outputs_Enum.Total_EAA_Rqd
                RO.Output = "Total EAA Req. (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2000
                RO.SafeMaxVal = 2000
                RO.InOpt = False
                RO.Visible = False
            ' CH4 (Mcal) caps at 2000.
            Case Ration_Outputs_Enum.CH4
                RO.Output = "CH4 (Mcal)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 2000
                RO.SafeMaxVal = 2000
                RO.InOpt = False
                RO.Visible = False
            ' Butyric shares the 0 to 4 range used by Lactic.
            Case Ration_Outputs_Enum.Butyric
                RO.Output = "Butyric"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = False
            ' Butyric (g) uses the same 0 to 4 limits as Butyric, although its label names grams.
            Case Ration_Outputs_Enum.Butyric_g
                RO.Output = "Butyric (g)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 4
                RO.SafeMaxVal = 4
                RO.InOpt = False
                RO.Visible = False
            ' Butyric (%DM) caps at 100.
            Case Ration_Outputs_Enum.Butyric_perDM
                RO.Output = "Butyric (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' Acetic (%DM) caps at 100.
            Case Ration_Outputs_Enum.Acetic_perDM
                RO.Output = "Acetic (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' Propionic (%DM) caps at 100.
            Case Ration_Outputs_Enum.Propionic_perDM
                RO.Output = "Propionic (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' uNDF (%BW) caps at 100.
            Case Ration_Outputs_Enum.uNDF_per_BW
                RO.Output = "uNDF (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' CHO-C (%DM) caps at 100.
            Case Ration_Outputs_Enum.CHO_C_per_DM
                RO.Output = "CHO-C (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' The dNDF hour rows from 12HR to 240HR all use 0 to 100.
            Case Ration_Outputs_Enum.dNDF_12HR
                RO.Output = "dNDF-12HR (%NDF)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.dNDF_30HR
                RO.Output = "dNDF-30HR (%NDF)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.dNDF_72HR
                RO.Output = "dNDF-72HR (%NDF)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.dNDF_120HR
                RO.Output = "dNDF-120HR (%NDF)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.dNDF_240HR
                RO.Output = "dNDF-240HR (%NDF)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' The uNDF hour %BW rows from 12HR to 240HR all use 0 to 100.
            Case Ration_Outputs_Enum.uNDF_12HR_perBW
                RO.Output = "uNDF-12HR (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.uNDF_30HR_perBW
                RO.Output = "uNDF-30HR (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.uNDF_72HR_perBW
                RO.Output = "uNDF-72HR (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.uNDF_120HR_perBW
                RO.Output = "uNDF-120HR (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            Case Ration_Outputs_Enum.uNDF_240HR_perBW
                RO.Output = "uNDF-240HR (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
            ' This ppm ceiling of 10000 is independent of the 0 to 100 used by the Molybdenum (mg)
            ' row.
            Case Ration_Outputs_Enum.Molybdenum_ppm
                RO.Output = "Molybdenum (ppm)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 10000
                RO.SafeMaxVal = 10000
                RO.InOpt = False
                RO.Visible = False
            ' Allowable Milk (%BW) caps at 100.
            Case Ration_Outputs_Enum.Allowable_Milk_perBW
                RO.Output = "Allowable Milk (%BW)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
                ' From Allowable_Milk_perBW to the end, branches set the colours and Warning
                ' again, unlike the run just above.
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' aNDFom caps at 100.
            Case Ration_Outputs_Enum.aNDFom_kg
                RO.Output = "aNDFom"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' TFA (%DM) caps at 100.
            Case Ration_Outputs_Enum.TFA_perDM
                RO.Output = "TFA (%DM)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Forage uNDF-30HR caps at 100.
            Case Ration_Outputs_Enum.Forage_uNDF_30HR_kg
                RO.Output = "Forage uNDF-30HR"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Forage dNDF-30HR caps at 100.
            Case Ration_Outputs_Enum.Forage_dNDF_30HR_kg
                RO.Output = "Forage dNDF-30HR"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Forage caps at 100.
            Case Ration_Outputs_Enum.Forage_kg
                RO.Output = "Forage"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' Microbial MP (%MP) caps at 100.
            Case Ration_Outputs_Enum.Microbial_MP_perMP
                RO.Output = "Microbial MP (%MP)"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 100
                RO.SafeMaxVal = 100
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' ME Milk:Feed caps at 20, like the other three rows after it.
            Case Ration_Outputs_Enum.ME_Milk_to_Feed
                RO.Output = "ME Milk:Feed"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 20
                RO.SafeMaxVal = 20
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' MP Milk:Feed caps at 20.
            Case Ration_Outputs_Enum.MP_Milk_to_Feed
                RO.Output = "MP Milk:Feed"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 20
                RO.SafeMaxVal = 20
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' ME ADG + Preg caps at 20.
            Case Ration_Outputs_Enum.ME_ADG_plus_Preg
                RO.Output = "ME ADG + Preg"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 20
                RO.SafeMaxVal = 20
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
            ' MP ADG + Preg caps at 20.
            Case Ration_Outputs_Enum.MP_ADG_plus_Preg
                RO.Output = "MP ADG + Preg"
                RO.SafeMinVal = 0
                RO.MinVal = 0
                RO.MaxVal = 20
                RO.SafeMaxVal = 20
                RO.InOpt = False
                RO.Visible = False
                RO.MinColor = Nothing
                RO.MaxColor = Nothing
                RO.Warning = False
        End Select
        ' RO is returned as the matching branch left it. Members that branch did not assign, or
        ' every member when no Case matched, keep their declaration values.
        Return RO
    End Function

End Module
