Imports JALNENEX.Cattle_Class_Library
Partial Module mod_RationOuputFunctions
    'Functions that are common to Ration Output Data Object
    Public Function Create_Default_Ration_Outputs() As List(Of RationOutput)
        ' Each call builds a new list, so a caller can edit the returned list or its entries
        ' without changing what the next call returns. Each output is filled in its own block and
        ' then added in the Add block at the end. The Add block, not the order of the blocks, sets
        ' each entry's position in the list. Every entry keeps SafeMinVal <= MinVal <= MaxVal <=
        ' SafeMaxVal, starts with MinColor and MaxColor at 0, and starts with Warning False. Keep
        ' all of that when adding or editing an entry.
        Dim A As New List(Of RationOutput)

        ' These locals are declared without New, which works only if RationOutput is a structure.
        ' If it were a class, the variable would be Nothing and the first assignment below would
        ' throw a NullReferenceException. Inputted and Actual Milk Production share the 0 to 100
        ' range, are hidden by default and are not optimised.
        Dim InputtedMilkProduction As RationOutput
        ' This block sets ten fields in a fixed order: Output, the four bounds, InOpt, Visible,
        ' MinColor, MaxColor and Warning. The other blocks below use the same order, so a missing
        ' field shows up when two blocks are compared line by line. This entry is the first Add
        ' call, so it sits at index 0 of the returned list.
        With InputtedMilkProduction
            ' Output is the only name an entry carries once the locals go out of scope. Its exact
            ' spelling, case and spacing are what any text match must reproduce: "Inputted NEg
            ' (Mcal/kg)" and "Inputted NEm (Mcal/Kg)" differ in case, and "ForageNDF (%BW)" and
            ' "Forage NDF (%DM)" differ in spacing.
            .Output = "Inputted Milk Production"
            ' Where SafeMinVal equals MinVal and SafeMaxVal equals MaxVal, as here, there is no
            ' margin between the target and safe ranges. A value is either inside both or outside
            ' both: 50 is inside both, 101 is outside both.
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            ' The eight entries with InOpt True are all also Visible. Setting InOpt True here,
            ' where Visible is False, would make the first entry that is optimised but hidden.
            .InOpt = False
            ' A hidden entry still takes its slot in the list. Setting Visible to False here
            ' leaves this entry at index 0 and does not move any entry after it.
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            ' Nothing in this function sets Warning to True. Any entry that later reads True was
            ' changed after the list was returned.
            .Warning = False
        End With

        ' This entry has the same range and flags as Inputted Milk Production, so the two differ
        ' only in Output text.
        Dim ActualMilkProduction As RationOutput
        With ActualMilkProduction
            ' This entry is declared and added second, right after Inputted Milk Production, so
            ' the two milk production entries sit side by side at indices 1 and 0.
            .Output = "Actual Milk Production"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            ' Both milk production entries start hidden, while IOFC after them starts shown. The
            ' first visible entry in list order is therefore IOFC at index 2.
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' IOFC, IOpurFC, Cost and PurchasedCost all run 0 to 1000 with no margin and are shown by
        ' default.
        Dim IOFC As RationOutput
        ' IOFC sits at index 2. With all four bounds at 0 and 1000, a value of 1200 is above both
        ' MaxVal and SafeMaxVal, and any value from 0 to 1000 is inside both.
        With IOFC
            .Output = "IOFC"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Output text keeps this odd name as it stands. Change it only together with anything
        ' that matches on "IOpurFC".
        Dim IOpurFC As RationOutput
        With IOpurFC
            ' IOpurFC is added directly after IOFC, at index 3. The two share every field except
            ' Output, so a check on bounds or flags alone cannot tell them apart.
            .Output = "IOpurFC"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Cost sits at index 4. Both floors are 0, so a negative cost such as -5 falls below
        ' MinVal and SafeMinVal together.
        Dim Cost As RationOutput
        With Cost
            .Output = "Cost"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Cost per ADG has Cost's 0 to 1000 range but is hidden by default, while Cost is shown.
        Dim CostPerADG As RationOutput
        ' Cost per ADG is added at index 5, between Cost and PurchasedCost. The lower-case "per"
        ' in its Output text must be kept exactly for any match on the text.
        With CostPerADG
            .Output = "Cost per ADG"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Output text "PurchasedCost" has no space, unlike "Cost per ADG" and "Urea Cost". A
        ' match on "Purchased Cost" with a space would not find this entry. It is added at index
        ' 6.
        Dim PurchasedCost As RationOutput
        With PurchasedCost
            .Output = "PurchasedCost"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' DM (%) is one of the few entries whose floor is not 0. Both ranges run 20 to 80, so 15
        ' or 85 is outside both.
        Dim DMPercent As RationOutput
        ' DM (%) is declared right after PurchasedCost but is added at index 10, after the three
        ' forage entries the Add block places between them. With safe and target bounds equal, 20
        ' and 80 are the edge values for both ranges at once, and 50 is inside both.
        With DMPercent
            .Output = "DM (%)"
            .SafeMinVal = 20
            .MinVal = 20
            .MaxVal = 80
            .SafeMaxVal = 80
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' DMI is one of only eight entries with InOpt True: DMI, ME, MP, NFC, peNDF, EE, LYS (%MP)
        ' and MET (%MP). All eight are also Visible. The other 337 entries start out of the
        ' optimisation.
        Dim DMI As RationOutput
        ' DMI sits at index 11. Its four bounds are 0, 0, 100 and 100, so this optimised entry has
        ' no soft margin: 100.5 is above MaxVal and SafeMaxVal at the same time.
        With DMI
            .Output = "DMI"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = True
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' DMI (%BW) and DMI_NRC copy DMI's 0 to 100 range but are hidden and not optimised.
        Dim DMIPctBW As RationOutput
        ' DMI (%BW) is added at index 12, directly after DMI. It is a share of body weight yet
        ' keeps DMI's 0 to 100 bounds, so its cap is not scaled to the unit.
        With DMIPctBW
            .Output = "DMI (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim DMI_NRC As RationOutput
        ' The Output "DMI_NRC" uses an underscore where "DMI (%BW)" uses a space and brackets. The
        ' three DMI entries fill indices 11 to 13 in Add order.
        With DMI_NRC
            .Output = "DMI_NRC"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' ForageNDF (%BW) has a cap of 1, far narrower than the other forage entries: 1.2 is
        ' outside both ranges here, while 1.2 would be inside Forage (%DM)'s 0 to 100.
        Dim ForageNDFPctBW As RationOutput
        ' ForageNDF (%BW) is declared before Forage (%DM) but is added after it, at index 8. A
        ' value of 0.8 is inside both of its ranges.
        With ForageNDFPctBW
            .Output = "ForageNDF (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1
            .SafeMaxVal = 1
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Forage (%DM) is a separate entry from "Forage" further down (0 to 50, hidden). The two
        ' differ only by the unit suffix in Output.
        Dim ForagePctDM As RationOutput
        ' Forage (%DM) is the first of the three forage entries in the Add block, at index 7. Its
        ' cap of 100 is twice the cap of the separate "Forage" entry at index 338.
        With ForagePctDM
            .Output = "Forage (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' ME Prod, MP Prod, ME and MP share nested ranges: target 99 to 101 inside safe 98 to 102.
        ' For example, 100 is on target, 98.5 is below target but within safe, and 97 is outside
        ' both. Of the four, only ME and MP have InOpt True.
        Dim MEProd As RationOutput
        ' ME Prod sits at index 14. Above target, 101.5 exceeds MaxVal 101 but stays under
        ' SafeMaxVal 102, so it lands in the upper margin, the mirror of the low-side case.
        With MEProd
            .Output = "ME Prod"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 101
            .SafeMaxVal = 102
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MPProd As RationOutput
        ' MP Prod's margins are even: 99 - 98 = 1 below and 102 - 101 = 1 above. Peptides, by
        ' contrast, leaves 10 below and 20 above. MP Prod sits at index 15.
        With MPProd
            .Output = "MP Prod"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 101
            .SafeMaxVal = 102
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' ME and MP carry the same ranges as ME Prod and MP Prod, so changing one pair's bounds
        ' leaves the other pair's as they are.
        Dim MEOutput As RationOutput
        ' The Output "ME" is also the start of "ME Prod", "ME Conc.", "MET (%MP)", "ME Milk:Feed"
        ' and others. Only an exact text comparison picks out this entry alone. It sits at index
        ' 16.
        With MEOutput
            .Output = "ME"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 101
            .SafeMaxVal = 102
            .InOpt = True
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MPOutput As RationOutput
        ' The Output "MP" is also the start of "MP Prod", "MP Supply (g)", "MP Milk:Feed" and
        ' others. A prefix or contains match would hit several entries. This one sits at index 17,
        ' right after ME.
        With MPOutput
            .Output = "MP"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 101
            .SafeMaxVal = 102
            .InOpt = True
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The two "req. per kg predicted DMI" entries run 0 to 100 with no margin and are hidden
        ' by default.
        Dim MEReqPerKgDMI As RationOutput
        ' ME req. per kg predicted DMI is added at index 18. Its Output text contains spaces and a
        ' period, and all of them must match exactly.
        With MEReqPerKgDMI
            .Output = "ME req. per kg predicted DMI"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MPReqPerKgDMI As RationOutput
        ' The two "req." entries are added side by side at indices 18 and 19. They follow the same
        ' ME-before-MP order as the four entries at 14 to 17.
        With MPReqPerKgDMI
            .Output = "MP req. per kg predicted DMI"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' MP Supply (g) has a floor of 500, not 0. A value of 0 is outside both ranges, and so is
        ' 3200 above the 3000 cap.
        Dim MPSupplyG As RationOutput
        ' MP Supply (g) sits at index 20. For example, 2000 is inside both ranges and 499 is just
        ' under both floors.
        With MPSupplyG
            .Output = "MP Supply (g)"
            .SafeMinVal = 500
            .MinVal = 500
            .MaxVal = 3000
            .SafeMaxVal = 3000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' MP Supply (g/DMI) keeps the generic 0 to 1000 range, so it gives no bound tied to MP
        ' Supply (g)'s 500 to 3000.
        Dim MPSupplyPerDMI As RationOutput
        ' At index 21, directly after MP Supply (g). A value of 400 is inside this entry's range
        ' but would be below the 500 floor of the gram entry.
        With MPSupplyPerDMI
            .Output = "MP Supply (g/DMI)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Rumen NH3 has a floor of 100 in both ranges, so 80 is outside both and 180 is inside
        ' both.
        Dim RumenNH3 As RationOutput
        ' Rumen NH3 sits at index 22. Its cap of 250 is shared by both ranges, so 260 is above
        ' MaxVal and SafeMaxVal together.
        With RumenNH3
            .Output = "Rumen NH3"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 250
            .SafeMaxVal = 250
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Peptides has an uneven margin: target 100 to 230 inside safe 90 to 250, which leaves 10
        ' below and 20 above. For example, 240 is over target but within safe. It is hidden by
        ' default.
        Dim Peptides As RationOutput
        ' Peptides sits at index 23. On the low side, 95 is under MinVal 100 but above SafeMinVal
        ' 90, so it falls in the lower margin.
        With Peptides
            .Output = "Peptides"
            .SafeMinVal = 90
            .MinVal = 100
            .MaxVal = 230
            .SafeMaxVal = 250
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' NFC is optimised with a cap of 40 and a floor of 0, so only its upper bound limits the
        ' result.
        Dim NFC As RationOutput
        ' NFC sits at index 24, right before peNDF, so two of the eight optimised entries are
        ' adjacent in the list. A value of 41 is above both caps of 40.
        With NFC
            .Output = "NFC"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 40
            .SafeMaxVal = 40
            .InOpt = True
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' peNDF is the only optimised entry with a floor above 0: 22 to 35 in both ranges. A
        ' ration at 20 is outside both.
        Dim peNDF As RationOutput
        ' peNDF sits at index 25. Its allowed width is 35 - 22 = 13, and 36 is above both caps.
        With peNDF
            .Output = "peNDF"
            .SafeMinVal = 22
            .MinVal = 22
            .MaxVal = 35
            .SafeMaxVal = 35
            .InOpt = True
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' peCHO C is hidden and capped at 10. It is not the same entry as CHO-C below, which has
        ' much larger bounds.
        Dim peCHOC As RationOutput
        ' peCHO C sits at index 26. Its Output has a space, "peCHO C", while the CHO-C entry uses
        ' a hyphen. The two texts are not interchangeable in a match.
        With peCHOC
            .Output = "peCHO C"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Lactic is capped at 4 in both ranges. Butyric, declared much later, uses the same 0 to
        ' 4.
        Dim Lactic As RationOutput
        ' Lactic sits at index 27. A value of 4.5 is above both caps of 4.
        With Lactic
            .Output = "Lactic"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Sugar is capped at 12 with no margin. Its cap feeds the Sugar + Starch sum noted below.
        Dim Sugar As RationOutput
        ' Sugar sits at index 28. A value of 12.5 is above both caps of 12.
        With Sugar
            .Output = "Sugar"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 12
            .SafeMaxVal = 12
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Starch has a margin above only: the target cap is 30 and the safe cap is 32, with a
        ' floor of 0 in both. For example, 31 is over target but within safe.
        Dim Starch As RationOutput
        ' Starch sits at index 29. A value of 33 is above the safe cap of 32 as well as the target
        ' cap of 30.
        With Starch
            .Output = "Starch"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 30
            .SafeMaxVal = 32
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Sugar + Starch caps are the Sugar and Starch caps added together: 12 + 30 = 42 for
        ' target and 12 + 32 = 44 for safe. A change to either Sugar or Starch does not carry over
        ' here, so edit this entry too.
        Dim SugarStarch As RationOutput
        ' Sugar + Starch sits at index 30, right after its two parts. For example, Sugar 10 plus
        ' Starch 31 gives 41, inside this entry's target cap of 42, even though 31 alone is over
        ' Starch's own target cap.
        With SugarStarch
            .Output = "Sugar + Starch"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 42
            .SafeMaxVal = 44
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Sol. Fiber is capped at 10 with no margin, the same cap as peCHO C.
        Dim SolFiber As RationOutput
        ' Sol. Fiber sits at index 31. The period after "Sol" is part of the Output text.
        With SolFiber
            .Output = "Sol. Fiber"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' CHO-C has a target cap of 2200 inside a safe cap of 2500. Its (%DM) counterpart,
        ' CHOCPctDM, runs 0 to 100, so the two do not share a scale.
        Dim CHOC As RationOutput
        ' CHO-C is declared here but added at index 52, after NEl_3X Conc. A value of 2300 is over
        ' the target cap of 2200 but under the safe cap of 2500.
        With CHOC
            .Output = "CHO-C"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2200
            .SafeMaxVal = 2500
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Ferm. CHO and most Ferm. entries below keep SafeMinVal at 0 but raise MinVal (40 here;
        ' 10, 10, 20, 20 and 5 after). A low value therefore sits in the margin rather than
        ' outside both ranges. For example, Ferm. CHO at 30 is below target but not below safe.
        ' Ferm. CHO is hidden by default, while its (%DM) form is shown.
        Dim FermCHO As RationOutput
        ' Ferm. CHO sits at index 32, first of the seven Ferm. entries at 32 to 38. A value of 75
        ' is above both caps, since MaxVal and SafeMaxVal are both 70.
        With FermCHO
            .Output = "Ferm. CHO"
            .SafeMinVal = 0
            .MinVal = 40
            .MaxVal = 70
            .SafeMaxVal = 70
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Ferm. CHO (%DM) has a target of 10 to 70 and a safe range of 0 to 70, so only the low
        ' side has a margin.
        Dim FermCHOPctDM As RationOutput
        ' Ferm. CHO (%DM) sits at index 33. A value of 5 is under MinVal 10 but not under
        ' SafeMinVal 0.
        With FermCHOPctDM
            .Output = "Ferm. CHO (%DM)"
            .SafeMinVal = 0
            .MinVal = 10
            .MaxVal = 70
            .SafeMaxVal = 70
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim FermFiberPctDM As RationOutput
        ' Ferm. Fiber (%DM) sits at index 34 and copies Ferm. CHO (%DM)'s 0/10/70/70 bounds field
        ' for field. Editing one does not change the other.
        With FermFiberPctDM
            .Output = "Ferm. Fiber (%DM)"
            .SafeMinVal = 0
            .MinVal = 10
            .MaxVal = 70
            .SafeMaxVal = 70
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Both Ferm. Starch entries have a target floor of 20. For example, 15 is below target but
        ' inside the 0 to 70 safe range.
        Dim FermStarchPctDM As RationOutput
        ' Ferm. Starch (%DM) sits at index 35.
        With FermStarchPctDM
            .Output = "Ferm. Starch (%DM)"
            .SafeMinVal = 0
            .MinVal = 20
            .MaxVal = 70
            .SafeMaxVal = 70
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim FermStarchPctStarch As RationOutput
        ' Ferm. Starch (%Starch) sits at index 36. It is measured against starch rather than dry
        ' matter, yet it has the same four bounds as the %DM entry at index 35.
        With FermStarchPctStarch
            .Output = "Ferm. Starch (%Starch)"
            .SafeMinVal = 0
            .MinVal = 20
            .MaxVal = 70
            .SafeMaxVal = 70
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Ferm. Sugar (%DM) has the lowest raised floor of the group, 5.
        Dim FermSugarPctDM As RationOutput
        ' Ferm. Sugar (%DM) sits at index 37. A value of 3 is under the target floor of 5 but
        ' above the safe floor of 0.
        With FermSugarPctDM
            .Output = "Ferm. Sugar (%DM)"
            .SafeMinVal = 0
            .MinVal = 5
            .MaxVal = 70
            .SafeMaxVal = 70
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Ferm. Sol. Fiber (%DM) is the one Ferm. entry whose target floor is 0, so it has no
        ' margin at all.
        Dim FermSolFiberPctDM As RationOutput
        ' Ferm. Sol. Fiber (%DM) closes the Ferm. group at index 38, and EE follows at 39.
        With FermSolFiberPctDM
            .Output = "Ferm. Sol. Fiber (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 70
            .SafeMaxVal = 70
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' DTC_BCS is declared here but added much later in the list, after the vitamin entries.
        Dim DTC_BCS As RationOutput
        ' DTC_BCS is added at index 109, far from where it is declared. Its 0 to 1000 range and
        ' hidden state match CostPerADG.
        With DTC_BCS
            .Output = "DTC_BCS"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' MUN runs 0 to 20 and is shown by default. Milk Urea (mg/dl), further down, is a separate
        ' hidden entry capped at 100.
        Dim MUN As RationOutput
        ' MUN is added at index 53, right after CHO-C. A value of 25 is above both caps of 20.
        With MUN
            .Output = "MUN"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 20
            .SafeMaxVal = 20
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Urea Cost is capped at 1, much lower than Cost's 1000, and is hidden by default.
        Dim UreaCost As RationOutput
        ' Urea Cost is added at index 110, directly after DTC_BCS. A value of 1.5 is above both
        ' caps of 1.
        With UreaCost
            .Output = "Urea Cost"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1
            .SafeMaxVal = 1
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' EE and LCFA share the 0 to 6.5 cap, but only EE is optimised and shown.
        Dim EE As RationOutput
        ' EE sits at index 39. Its cap of 6.5 is a fractional value, so the bound fields must hold
        ' non-integer numbers. A value of 7 is above both caps.
        With EE
            .Output = "EE"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 6.5
            .SafeMaxVal = 6.5
            .InOpt = True
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim LCFA As RationOutput
        ' LCFA sits at index 40. It is a separate entry from "LCFA Intake (g)" at index 266, which
        ' caps at 100 instead of 6.5.
        With LCFA
            .Output = "LCFA"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 6.5
            .SafeMaxVal = 6.5
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Total UNSAT is capped at 3 with no margin.
        Dim TotalUNSAT As RationOutput
        ' Total UNSAT sits at index 41. A value of 3.5 is above both caps.
        With TotalUNSAT
            .Output = "Total UNSAT"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 3
            .SafeMaxVal = 3
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' LYS (%MP) is capped at 7.6 and MET (%MP) at 2.4. Their ratio at the caps, 7.6 / 2.4 ≈
        ' 3.17, falls inside the LYS:MET range of 2.8 to 4 set below. Both entries are optimised.
        Dim LYSPctMP As RationOutput
        ' LYS (%MP) is added at index 44, after LYS (%Rqd) at 42 and LYS (g) at 43, not in
        ' declaration order.
        With LYSPctMP
            .Output = "LYS (%MP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 7.6
            .SafeMaxVal = 7.6
            .InOpt = True
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim METPctMP As RationOutput
        ' MET (%MP) is added at index 47. A value of 2.5 is above both caps of 2.4.
        With METPctMP
            .Output = "MET (%MP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2.4
            .SafeMaxVal = 2.4
            .InOpt = True
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' LYS:MET has a floor of 2.8, not 0. For example, 2.5 is outside both ranges, while 3.17
        ' is inside both.
        Dim LYSMET As RationOutput
        ' LYS:MET sits at index 48. A ration can pass both amino acid caps and still miss this
        ' floor: LYS 6.0 with MET 2.4 gives 6.0 / 2.4 = 2.5, under 2.8.
        With LYSMET
            .Output = "LYS:MET"
            .SafeMinVal = 2.8
            .MinVal = 2.8
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The amino acid %Rqd entries run 100 to 200 with no margin, so 95 is outside both ranges.
        ' The mineral and vitamin %Rqd entries further down use the narrow 98/99/100/101 ranges
        ' instead.
        Dim LYSPctRqd As RationOutput
        ' LYS (%Rqd) is declared after the %MP entries but added first of the LYS group, at index
        ' 42. A value of 210 is above both caps of 200.
        With LYSPctRqd
            .Output = "LYS (%Rqd)"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim METPctRqd As RationOutput
        ' MET (%Rqd) is added at index 45, first of the MET group.
        With METPctRqd
            .Output = "MET (%Rqd)"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' LYS (g) is capped at 300 and MET (g) at 80, with no margin.
        Dim LYSG As RationOutput
        ' LYS (g) sits at index 43. A value of 320 is above both caps of 300.
        With LYSG
            .Output = "LYS (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 300
            .SafeMaxVal = 300
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim METG As RationOutput
        ' MET (g) sits at index 46. Its cap of 80 is about a quarter of LYS (g)'s 300.
        With METG
            .Output = "MET (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 80
            .SafeMaxVal = 80
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Predicted and Actual Milk True Protein (g) share the 2500 cap, so their bounds line up
        ' for comparison.
        Dim PredictedMilkTrueProtein As RationOutput
        ' Predicted Milk True Protein (g) is added at index 117, after Ash.
        With PredictedMilkTrueProtein
            .Output = "Predicted Milk True Protein (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2500
            .SafeMaxVal = 2500
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ActualMilkTrueProtein As RationOutput
        ' Actual Milk True Protein (g) follows at index 118, so the predicted and actual protein
        ' entries stay adjacent in the list.
        With ActualMilkTrueProtein
            .Output = "Actual Milk True Protein (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2500
            .SafeMaxVal = 2500
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Actual Milk Fat (g) is capped at 3000.
        Dim ActualMilkFat As RationOutput
        ' Actual Milk Fat (g) sits at index 119. A value of 3100 is above both caps.
        With ActualMilkFat
            .Output = "Actual Milk Fat (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 3000
            .SafeMaxVal = 3000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Predicted Milk Fat (%) is capped at 5 and is hidden, while Actual Milk Fat (g) is shown.
        Dim PredictedMilkFatPct As RationOutput
        ' Predicted Milk Fat (%) sits at index 120. A value of 5.5 is above both caps of 5.
        With PredictedMilkFatPct
            .Output = "Predicted Milk Fat (%)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 5
            .SafeMaxVal = 5
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Component Yield cap is the true protein cap plus the milk fat cap: 2500 + 3000 =
        ' 5500. Changing either of those does not carry over here.
        Dim ComponentYield As RationOutput
        ' Component Yield sits at index 121. For example, 2400 g protein plus 2900 g fat gives
        ' 5300, under the 5500 cap, and each part is also under its own cap.
        With ComponentYield
            .Output = "Component Yield (Fat+Protein)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 5500
            .SafeMaxVal = 5500
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The %BW form of Component Yield is capped at 10, the same cap as the other %BW milk
        ' entries further down.
        Dim ComponentYieldPctBW As RationOutput
        ' The %BW form of Component Yield sits at index 122, directly after the gram form.
        With ComponentYieldPctBW
            .Output = "Component Yield (Fat+Protein) %BW"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' These two yields are shown by default with separate caps: 2000 for casein and 50 for
        ' cheddar.
        Dim CaseinYield As RationOutput
        ' The Output text carries a prefix word before "Casein Yield", so a match on "Casein
        ' Yield" alone would have to allow for it. This entry sits at index 123.
        With CaseinYield
            .Output = "JALNENEX Casein Yield"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2000
            .SafeMaxVal = 2000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CheddarYield As RationOutput
        ' The cheddar yield entry sits at index 124. A value of 55 is above both caps of 50.
        With CheddarYield
            .Output = "JALNENEX VS Cheddar Yield"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 50
            .SafeMaxVal = 50
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' There are two rumen pH entries with the same 5 to 7 range. They are kept apart only by
        ' their Output text.
        Dim CNCPSRumenPH As RationOutput
        ' This rumen pH entry is added first of the pair, at index 125. A value of 7.2 is above
        ' both caps of 7.
        With CNCPSRumenPH
            .Output = "CNCPS Rumen pH"
            .SafeMinVal = 5
            .MinVal = 5
            .MaxVal = 7
            .SafeMaxVal = 7
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim RumenPH As RationOutput
        ' The second rumen pH entry sits at index 126. For example, 6.2 is inside both ranges and
        ' 4.8 is below both floors.
        With RumenPH
            .Output = "JALNENEX Rumen pH"
            .SafeMinVal = 5
            .MinVal = 5
            .MaxVal = 7
            .SafeMaxVal = 7
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The cap of 24 matches the hours in a day, and the floor is 0.
        Dim RumenPHBelow58Hrs As RationOutput
        ' This entry sits at index 127. Its Output text contains the characters "<" and "5.8", and
        ' both must match exactly. A value of 25 is above both caps of 24.
        With RumenPHBelow58Hrs
            .Output = "JALNENEX Rumen pH < 5.8 Hrs"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 24
            .SafeMaxVal = 24
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The local is SolubleProtein, but the entry carries only "SP" in Output. It runs 20 to
        ' 40, so 15 is outside both ranges.
        Dim SolubleProtein As RationOutput
        ' The entry with Output "SP" is added at index 111, after Urea Cost. A value of 45 is
        ' above both caps of 40.
        With SolubleProtein
            .Output = "SP"
            .SafeMinVal = 20
            .MinVal = 20
            .MaxVal = 40
            .SafeMaxVal = 40
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The four energy concentration entries (ME, NEl, NEg, NEm) all run 0 to 1000 and are
        ' hidden by default.
        Dim MEConc As RationOutput
        ' The four Conc. entries are added at indices 112 to 115 in the order ME, NEl, NEg, NEm.
        ' Each Output ends with a period, "ME Conc.", while "NEl_3X Conc" has none.
        With MEConc
            .Output = "ME Conc."
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NElConc As RationOutput
        ' NEl Conc. sits at index 113. Its bounds are identical to ME Conc., so only the Output
        ' text tells the four Conc. entries apart.
        With NElConc
            .Output = "NEl Conc."
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NEgConc As RationOutput
        ' NEg Conc. sits at index 114, and NEm Conc. follows at 115.
        With NEgConc
            .Output = "NEg Conc."
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NEmConc As RationOutput
        With NEmConc
            .Output = "NEm Conc."
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Ash is capped at 10 and hidden.
        Dim Ash As RationOutput
        ' Ash sits at index 116. A value of 12 is above both caps of 10.
        With Ash
            .Output = "Ash"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' ForageNDF (%NDF) is a separate entry from ForageNDF (%BW) and Forage NDF (%DM), each
        ' with its own cap (100, 1 and 100).
        Dim ForageNDFPctNDF As RationOutput
        ' ForageNDF (%NDF) is declared far down but added at index 9, between ForageNDF (%BW) and
        ' DM (%).
        With ForageNDFPctNDF
            .Output = "ForageNDF (%NDF)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NDFPctDM As RationOutput
        ' NDF (%DM) and ADF (%DM) are added side by side at indices 128 and 129, after the rumen
        ' pH hours entry.
        With NDFPctDM
            .Output = "NDF (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ADFPctDM As RationOutput
        ' ADF (%DM) has NDF (%DM)'s full 0 to 100 range, so no bound here keeps ADF below NDF.
        With ADFPctDM
            .Output = "ADF (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' TDN (%) is hidden. NDF and ADF (%DM) above are shown.
        Dim TDNPct As RationOutput
        ' TDN (%) sits at index 130, right after ADF (%DM).
        With TDNPct
            .Output = "TDN (%)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' CP (%) runs 10 to 30 in both ranges, so 8 is outside both.
        Dim CPPct As RationOutput
        ' CP (%) is declared much later than LYS:MET but added right after it, at index 49. A
        ' value of 31 is above both caps.
        With CPPct
            .Output = "CP (%)"
            .SafeMinVal = 10
            .MinVal = 10
            .MaxVal = 30
            .SafeMaxVal = 30
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' NEl_3X has the widest margin in the list: target 50 to 100 inside safe 0 to 500, which
        ' leaves 50 below and 400 above. For example, 300 is off target but still within safe.
        Dim NEl3X As RationOutput
        ' NEl_3X sits at index 50. A value of 40 is under the target floor of 50 but above the
        ' safe floor of 0.
        With NEl3X
            .Output = "NEl_3X"
            .SafeMinVal = 0
            .MinVal = 50
            .MaxVal = 100
            .SafeMaxVal = 500
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' NEl_3X Conc has a target cap of 5 inside a safe cap of 10, with a floor of 0 in both.
        Dim NEl3XConc As RationOutput
        ' NEl_3X Conc sits at index 51. A value of 7 is over the target cap of 5 but within the
        ' safe cap of 10.
        With NEl3XConc
            .Output = "NEl_3X Conc"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 5
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Monensin entries are capped at 350 mg/day and 50 ppm. Both are shown, unlike
        ' Lasalocid and Chlortetracycline, which are hidden.
        Dim MonensinMgDay As RationOutput
        ' Monensin (mg/day) sits at index 54, after MUN. A value of 400 is above both caps of 350.
        With MonensinMgDay
            .Output = "Monensin (mg/day)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 350
            .SafeMaxVal = 350
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MonensinPpm As RationOutput
        ' Monensin (ppm) sits at index 55, directly after the mg/day form.
        With MonensinPpm
            .Output = "Monensin (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 50
            .SafeMaxVal = 50
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' DCAD1 and DCAD2 are the only entries with negative bounds, -200 to 500. No rule that
        ' range values are non-negative holds across this list.
        Dim DCAD1 As RationOutput
        ' DCAD1 is added at index 57, after DCAD2 at 56. For example, -250 is below both floors, 0
        ' is inside both ranges, and the full width is 500 - (-200) = 700.
        With DCAD1
            .Output = "DCAD1 (meq/kg)"
            .SafeMinVal = -200
            .MinVal = -200
            .MaxVal = 500
            .SafeMaxVal = 500
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' All %Rqd entries from Ca to Vit-E share target 99 to 100 inside safe 98 to 101. For
        ' example, 99.5 is on target, 100.5 is over target but within safe, and 102 is outside
        ' both.
        Dim CaPctRqd As RationOutput
        ' Ca (%Rqd) opens the run of seventeen %Rqd entries at indices 75 to 91. Each side has a
        ' margin of 1: 99 - 98 below and 101 - 100 above.
        With CaPctRqd
            .Output = "Ca (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PPctRqd As RationOutput
        ' P (%Rqd) sits at index 76. These %Rqd entries cap their target at 100, where ME Prod
        ' caps at 101, so 100.5 is over target here but on target for ME Prod.
        With PPctRqd
            .Output = "P (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim KPctRqd As RationOutput
        With KPctRqd
            .Output = "K (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MgPctRqd As RationOutput
        With MgPctRqd
            .Output = "Mg (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim SPctRqd As RationOutput
        With SPctRqd
            .Output = "S (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NaPctRqd As RationOutput
        With NaPctRqd
            .Output = "Na (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ClPctRqd As RationOutput
        With ClPctRqd
            .Output = "Cl (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim FePctRqd As RationOutput
        ' Fe (%Rqd) sits at index 82 and starts the trace mineral part of the %Rqd run, which goes
        ' Fe, Zn, Co, I, Mn, Se, Cu.
        With FePctRqd
            .Output = "Fe (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ZnPctRqd As RationOutput
        With ZnPctRqd
            .Output = "Zn (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CoPctRqd As RationOutput
        With CoPctRqd
            .Output = "Co (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim IPctRqd As RationOutput
        With IPctRqd
            .Output = "I (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MnPctRqd As RationOutput
        With MnPctRqd
            .Output = "Mn (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim SePctRqd As RationOutput
        With SePctRqd
            .Output = "Se (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CuPctRqd As RationOutput
        With CuPctRqd
            .Output = "Cu (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitAPctRqd As RationOutput
        ' Vit-A (%Rqd) sits at index 89. The three vitamin %Rqd entries at 89 to 91 close the %Rqd
        ' run, and Ca (g) follows at 92.
        With VitAPctRqd
            .Output = "Vit-A (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitDPctRqd As RationOutput
        With VitDPctRqd
            .Output = "Vit-D (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitEPctRqd As RationOutput
        With VitEPctRqd
            .Output = "Vit-E (%Rqd)"
            .SafeMinVal = 98
            .MinVal = 99
            .MaxVal = 100
            .SafeMaxVal = 101
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Ca through Cl (%DM) all cap at 2 with no margin. The matching Added (%DM) entries
        ' further down use 0 to 100 instead.
        Dim CaPctDM As RationOutput
        ' Ca (%DM) sits at index 58, first of the seven %DM minerals at 58 to 64. A value of 2.5
        ' is above both caps of 2.
        With CaPctDM
            .Output = "Ca (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2
            .SafeMaxVal = 2
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PPctDM As RationOutput
        With PPctDM
            .Output = "P (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2
            .SafeMaxVal = 2
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim KPctDM As RationOutput
        With KPctDM
            .Output = "K (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2
            .SafeMaxVal = 2
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MgPctDM As RationOutput
        With MgPctDM
            .Output = "Mg (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2
            .SafeMaxVal = 2
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim SPctDM As RationOutput
        With SPctDM
            .Output = "S (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2
            .SafeMaxVal = 2
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NaPctDM As RationOutput
        With NaPctDM
            .Output = "Na (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2
            .SafeMaxVal = 2
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ClPctDM As RationOutput
        With ClPctDM
            .Output = "Cl (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2
            .SafeMaxVal = 2
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The ppm caps differ by element: Fe 100, Zn 50, Co 1, I 1, Mn 100, Se 0.4, Cu 17. The
        ' Added (ppm) entries all use 100.
        Dim FePpm As RationOutput
        ' Fe (ppm) opens the seven ppm minerals at indices 65 to 71, in the order Fe, Zn, Co, I,
        ' Mn, Se, Cu.
        With FePpm
            .Output = "Fe (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ZnPpm As RationOutput
        With ZnPpm
            .Output = "Zn (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 50
            .SafeMaxVal = 50
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CoPpm As RationOutput
        ' Co (ppm) sits at index 67. A value of 1.2 is above both caps of 1, which I (ppm) at
        ' index 68 shares.
        With CoPpm
            .Output = "Co (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1
            .SafeMaxVal = 1
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim IPpm As RationOutput
        With IPpm
            .Output = "I (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1
            .SafeMaxVal = 1
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MnPpm As RationOutput
        With MnPpm
            .Output = "Mn (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Se (ppm) cap of 0.4 is the smallest nonzero cap in the list.
        Dim SePpm As RationOutput
        ' Se (ppm) sits at index 70. A value of 0.5 is above both caps. A value of 0.4 equals
        ' MaxVal and SafeMaxVal together.
        With SePpm
            .Output = "Se (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 0.4
            .SafeMaxVal = 0.4
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CuPpm As RationOutput
        ' Cu (ppm) sits at index 71. A value of 20 is above both caps of 17.
        With CuPpm
            .Output = "Cu (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 17
            .SafeMaxVal = 17
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Vit-A, Vit-D and Vit-E with no unit run 0 to 200. The KIU/IU entries below carry other
        ' caps (110, 50 and 3000).
        Dim VitA As RationOutput
        ' The three unitless vitamin entries are added at indices 72 to 74, right after Cu (ppm)
        ' and before the %Rqd run.
        With VitA
            .Output = "Vit-A"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitD As RationOutput
        ' Vit-D sits at index 73 with the same 0 to 200 bounds as Vit-A and Vit-E.
        With VitD
            .Output = "Vit-D"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitE As RationOutput
        With VitE
            .Output = "Vit-E"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The mineral g and mg caps here (Ca 200, P 100, K 400, Mg 75, S 60, Na 125, Cl 125, Fe
        ' 6000, Zn 2000, Co 10, I 15, Mn 1500, Se 9, Cu 350) are repeated exactly on the matching
        ' Added (g/mg) entries. A change here does not carry over there.
        Dim CaG As RationOutput
        ' Ca (g) sits at index 92, first of fourteen mineral amounts at 92 to 105. A value of 210
        ' is above both caps of 200.
        With CaG
            .Output = "Ca (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PG As RationOutput
        With PG
            .Output = "P (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim KG As RationOutput
        With KG
            .Output = "K (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 400
            .SafeMaxVal = 400
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MgG As RationOutput
        With MgG
            .Output = "Mg (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 75
            .SafeMaxVal = 75
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim SG As RationOutput
        With SG
            .Output = "S (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 60
            .SafeMaxVal = 60
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NaG As RationOutput
        With NaG
            .Output = "Na (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 125
            .SafeMaxVal = 125
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ClG As RationOutput
        With ClG
            .Output = "Cl (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 125
            .SafeMaxVal = 125
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim FeMg As RationOutput
        ' Fe (mg) sits at index 99. Here the unit changes from grams for the seven major minerals
        ' to milligrams for the seven trace minerals.
        With FeMg
            .Output = "Fe (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 6000
            .SafeMaxVal = 6000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ZnMg As RationOutput
        With ZnMg
            .Output = "Zn (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2000
            .SafeMaxVal = 2000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CoMg As RationOutput
        With CoMg
            .Output = "Co (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim IMg As RationOutput
        With IMg
            .Output = "I (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 15
            .SafeMaxVal = 15
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MnMg As RationOutput
        With MnMg
            .Output = "Mn (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1500
            .SafeMaxVal = 1500
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim SeMg As RationOutput
        With SeMg
            .Output = "Se (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 9
            .SafeMaxVal = 9
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CuMg As RationOutput
        With CuMg
            .Output = "Cu (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 350
            .SafeMaxVal = 350
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The vitamin caps of 110 KIU, 50 KIU and 3000 IU are also repeated on the Vit Added
        ' entries further down.
        Dim VitAKIU As RationOutput
        ' Vit-A (KIU) is added at index 106, and Vit-D (KIU) and Vit-E (IU) follow at 107 and 108.
        With VitAKIU
            .Output = "Vit-A (KIU)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 110
            .SafeMaxVal = 110
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitDKIU As RationOutput
        ' Vit-D (KIU) sits at index 107. A value of 60 is above both caps of 50.
        With VitDKIU
            .Output = "Vit-D (KIU)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 50
            .SafeMaxVal = 50
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitEIU As RationOutput
        With VitEIU
            .Output = "Vit-E (IU)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 3000
            .SafeMaxVal = 3000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' From here, the Biotin, Niacin, Chromium and Choline entries are hidden by default.
        ' Niacin (%DM) and Chromium (ppm) cap at 0.5.
        Dim BiotinPpm As RationOutput
        ' Biotin (ppm) is added at index 131, right after TDN (%).
        With BiotinPpm
            .Output = "Biotin (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NiacinPctDM As RationOutput
        ' Niacin (%DM) sits at index 132. A value of 0.6 is above both caps of 0.5.
        With NiacinPctDM
            .Output = "Niacin (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 0.5
            .SafeMaxVal = 0.5
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ChromiumPpm As RationOutput
        ' Chromium (ppm) sits at index 133. Org_Chromium (%Chromium), at index 145, is a separate
        ' entry that caps at 100 rather than 0.5.
        With ChromiumPpm
            .Output = "Chromium (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 0.5
            .SafeMaxVal = 0.5
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CholinePpm As RationOutput
        With CholinePpm
            .Output = "Choline (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Lasalocid has a 200 mg/day cap and Chlortetracycline a 500 mg/day cap. Both ppm forms
        ' cap at 50, the same as Monensin (ppm).
        Dim LasalocidMgDay As RationOutput
        ' Lasalocid (mg/day) sits at index 135. A value of 250 is above both caps of 200.
        With LasalocidMgDay
            .Output = "Lasalocid (mg/day)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim LasalocidPpm As RationOutput
        With LasalocidPpm
            .Output = "Lasalocid (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 50
            .SafeMaxVal = 50
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ChlortetracyclineMgDay As RationOutput
        ' Chlortetracycline (mg/day) sits at index 137, followed by its ppm form at 138.
        With ChlortetracyclineMgDay
            .Output = "Chlortetracycline (mg/day)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 500
            .SafeMaxVal = 500
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ChlortetracyclinePpm As RationOutput
        With ChlortetracyclinePpm
            .Output = "Chlortetracycline (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 50
            .SafeMaxVal = 50
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Salt (%DM) is capped at 1 and hidden.
        Dim SaltPctDM As RationOutput
        ' Salt (%DM) sits at index 139. A value of 1.2 is above both caps.
        With SaltPctDM
            .Output = "Salt (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1
            .SafeMaxVal = 1
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' DCAD2 has the same -200 to 500 range as DCAD1 but is hidden, while DCAD1 is shown. In
        ' the Add block, DCAD2 is added ahead of DCAD1.
        Dim DCAD2 As RationOutput
        ' DCAD2 is declared after DCAD1 but added first, at index 56. Any code that reads these
        ' two by index sees DCAD2 before DCAD1.
        With DCAD2
            .Output = "DCAD2 (meq/kg)"
            .SafeMinVal = -200
            .MinVal = -200
            .MaxVal = 500
            .SafeMaxVal = 500
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Org_ entries are percentages of their element and all run 0 to 100, hidden.
        Dim OrgZn As RationOutput
        ' The six Org_ entries sit at indices 140 to 145 in the order Zn, Se, Co, Mn, Cu,
        ' Chromium. This differs from the Fe, Zn, Co, I, Mn, Se, Cu order of the mineral groups.
        With OrgZn
            .Output = "Org_Zn (%Zn)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim OrgSe As RationOutput
        With OrgSe
            .Output = "Org_Se (%Se)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim OrgCo As RationOutput
        With OrgCo
            .Output = "Org_Co (%Co)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim OrgMn As RationOutput
        With OrgMn
            .Output = "Org_Mn (%Mn)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim OrgCu As RationOutput
        With OrgCu
            .Output = "Org_Cu (%Cu)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim OrgChromium As RationOutput
        With OrgChromium
            .Output = "Org_Chromium (%Chromium)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The amino acid %MP caps are ARG 6, THR 6, LEU 8.7, ILE 5, VAL 7, HIS 3.5, PHE 5.1 and
        ' TRP 1.4. None of these is optimised, unlike LYS and MET.
        Dim ARGPctMP As RationOutput
        ' ARG (%MP) opens the eight %MP amino acid entries at indices 146 to 153. A value of 6.5
        ' is above both caps of 6.
        With ARGPctMP
            .Output = "ARG (%MP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 6
            .SafeMaxVal = 6
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim THRPctMP As RationOutput
        With THRPctMP
            .Output = "THR (%MP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 6
            .SafeMaxVal = 6
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim LEUPctMP As RationOutput
        With LEUPctMP
            .Output = "LEU (%MP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 8.7
            .SafeMaxVal = 8.7
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ILEPctMP As RationOutput
        With ILEPctMP
            .Output = "ILE (%MP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 5
            .SafeMaxVal = 5
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VALPctMP As RationOutput
        With VALPctMP
            .Output = "VAL (%MP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 7
            .SafeMaxVal = 7
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim HISPctMP As RationOutput
        With HISPctMP
            .Output = "HIS (%MP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 3.5
            .SafeMaxVal = 3.5
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PHEPctMP As RationOutput
        With PHEPctMP
            .Output = "PHE (%MP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 5.1
            .SafeMaxVal = 5.1
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TRPPctMP As RationOutput
        ' TRP (%MP) sits at index 153. A value of 1.5 is above both caps of 1.4.
        With TRPPctMP
            .Output = "TRP (%MP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1.4
            .SafeMaxVal = 1.4
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' These %Rqd entries have the same 100 to 200 range as LYS and MET (%Rqd).
        Dim ARGPctRqd As RationOutput
        ' ARG (%Rqd) opens the %Rqd amino acid block at indices 154 to 161. A value of 95 is below
        ' both floors of 100.
        With ARGPctRqd
            .Output = "ARG (%Rqd)"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim THRPctRqd As RationOutput
        With THRPctRqd
            .Output = "THR (%Rqd)"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim LEUPctRqd As RationOutput
        With LEUPctRqd
            .Output = "LEU (%Rqd)"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ILEPctRqd As RationOutput
        With ILEPctRqd
            .Output = "ILE (%Rqd)"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VALPctRqd As RationOutput
        With VALPctRqd
            .Output = "VAL (%Rqd)"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim HISPctRqd As RationOutput
        With HISPctRqd
            .Output = "HIS (%Rqd)"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PHEPctRqd As RationOutput
        With PHEPctRqd
            .Output = "PHE (%Rqd)"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TRPPctRqd As RationOutput
        With TRPPctRqd
            .Output = "TRP (%Rqd)"
            .SafeMinVal = 100
            .MinVal = 100
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The amino acid g caps are ARG 300, THR 150, LEU 350, ILE 200, VAL 250, HIS 150, PHE 200
        ' and TRP 50.
        Dim ARGG As RationOutput
        ' ARG (g) opens the gram amino acid block at indices 162 to 169.
        With ARGG
            .Output = "ARG (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 300
            .SafeMaxVal = 300
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim THRG As RationOutput
        With THRG
            .Output = "THR (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 150
            .SafeMaxVal = 150
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim LEUG As RationOutput
        With LEUG
            .Output = "LEU (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 350
            .SafeMaxVal = 350
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ILEG As RationOutput
        With ILEG
            .Output = "ILE (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VALG As RationOutput
        With VALG
            .Output = "VAL (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 250
            .SafeMaxVal = 250
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim HISG As RationOutput
        With HISG
            .Output = "HIS (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 150
            .SafeMaxVal = 150
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PHEG As RationOutput
        With PHEG
            .Output = "PHE (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TRPG As RationOutput
        With TRPG
            .Output = "TRP (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 50
            .SafeMaxVal = 50
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Milk Fever Risk (%) runs 0 to 100 and is shown by default.
        Dim MilkFeverRisk As RationOutput
        ' Milk Fever Risk (%) sits at index 170, right after TRP (g).
        With MilkFeverRisk
            .Output = "Milk Fever Risk (%)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Both water intake entries run 0 to 1000, as do the two manure entries after them.
        Dim DrinkingWaterIntake As RationOutput
        ' Drinking Water Intake sits at index 171, and Total Water Intake follows at 172. Their
        ' bounds are equal, so neither bound keeps drinking water at or below total water.
        With DrinkingWaterIntake
            .Output = "Drinking Water Intake"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TotalWaterIntake As RationOutput
        With TotalWaterIntake
            .Output = "Total Water Intake"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TotalManureN As RationOutput
        ' Total Manure N (g) sits at index 173, and Total Manure P (g) follows at 174.
        With TotalManureN
            .Output = "Total Manure N (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TotalManureP As RationOutput
        With TotalManureP
            .Output = "Total Manure P (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Added g/mg/KIU/IU entries copy the caps of their total counterparts. For example, Ca
        ' Added (g) 200 matches Ca (g) 200, and Fe Added (mg) 6000 matches Fe (mg) 6000. All of
        ' them are hidden.
        Dim CaAddedG As RationOutput
        ' Ca Added (g) opens the fourteen Added mineral amounts at indices 175 to 188. That is the
        ' same element order as the totals at 92 to 105, offset by 83.
        With CaAddedG
            .Output = "Ca Added (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 200
            .SafeMaxVal = 200
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PAddedG As RationOutput
        With PAddedG
            .Output = "P Added (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim KAddedG As RationOutput
        With KAddedG
            .Output = "K Added (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 400
            .SafeMaxVal = 400
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MgAddedG As RationOutput
        With MgAddedG
            .Output = "Mg Added (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 75
            .SafeMaxVal = 75
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim SAddedG As RationOutput
        With SAddedG
            .Output = "S Added (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 60
            .SafeMaxVal = 60
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NaAddedG As RationOutput
        With NaAddedG
            .Output = "Na Added (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 125
            .SafeMaxVal = 125
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ClAddedG As RationOutput
        With ClAddedG
            .Output = "Cl Added (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 125
            .SafeMaxVal = 125
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim FeAddedMg As RationOutput
        ' Fe Added (mg) sits at index 182, where the Added run switches from grams to milligrams.
        With FeAddedMg
            .Output = "Fe Added (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 6000
            .SafeMaxVal = 6000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ZnAddedMg As RationOutput
        With ZnAddedMg
            .Output = "Zn Added (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2000
            .SafeMaxVal = 2000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CoAddedMg As RationOutput
        With CoAddedMg
            .Output = "Co Added (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim IAddedMg As RationOutput
        With IAddedMg
            .Output = "I Added (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 15
            .SafeMaxVal = 15
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MnAddedMg As RationOutput
        With MnAddedMg
            .Output = "Mn Added (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1500
            .SafeMaxVal = 1500
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim SeAddedMg As RationOutput
        With SeAddedMg
            .Output = "Se Added (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 9
            .SafeMaxVal = 9
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CuAddedMg As RationOutput
        With CuAddedMg
            .Output = "Cu Added (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 350
            .SafeMaxVal = 350
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitAAddedKIU As RationOutput
        ' Vit-A Added (KIU) sits at index 189. With Vit-D and Vit-E Added it fills 189 to 191.
        With VitAAddedKIU
            .Output = "Vit-A Added (KIU)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 110
            .SafeMaxVal = 110
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitDAddedKIU As RationOutput
        With VitDAddedKIU
            .Output = "Vit-D Added (KIU)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 50
            .SafeMaxVal = 50
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitEAddedIU As RationOutput
        With VitEAddedIU
            .Output = "Vit-E Added (IU)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 3000
            .SafeMaxVal = 3000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Inputted RUP/RDP entries all run 0 to 100, whether the unit is g or a percentage.
        Dim InputtedRUPG As RationOutput
        ' The six Inputted RUP/RDP entries fill indices 192 to 197 in the order RUP (g), RDP (g),
        ' RUP (%CP), RUP (%DM), RDP (%CP), RDP (%DM).
        With InputtedRUPG
            .Output = "Inputted RUP (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedRDPG As RationOutput
        With InputtedRDPG
            .Output = "Inputted RDP (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedRUPPctCP As RationOutput
        With InputtedRUPPctCP
            .Output = "Inputted RUP (%CP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedRUPPctDM As RationOutput
        With InputtedRUPPctDM
            .Output = "Inputted RUP (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedRDPPctCP As RationOutput
        With InputtedRDPPctCP
            .Output = "Inputted RDP (%CP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedRDPPctDM As RationOutput
        With InputtedRDPPctDM
            .Output = "Inputted RDP (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Urea (g) runs 0 to 100. Urea (kg), further down, is a separate entry with the same
        ' range, so the two bounds do not convert into each other.
        Dim UreaG As RationOutput
        ' Urea (g) sits at index 198, and Vegetable Fat (g) and Animal Protein (g) follow at 199
        ' and 200.
        With UreaG
            .Output = "Urea (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VegetableFatG As RationOutput
        ' Vegetable Fat (g) sits at index 199.
        With VegetableFatG
            .Output = "Vegetable Fat (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim AnimalProteinG As RationOutput
        With AnimalProteinG
            .Output = "Animal Protein (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Inputted NEg (Mcal/kg) is capped at 1000, while the Inputted NEm and NEl (Mcal/Kg)
        ' entries cap at 100.
        Dim InputtedNEgMcal As RationOutput
        ' The Output here ends "(Mcal)", with no per-kg part. This entry sits at index 201 and
        ' caps at 100, while the per-kg NEg entry right after it caps at 1000.
        With InputtedNEgMcal
            .Output = "Inputted NEg (Mcal)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedNEgMcalKg As RationOutput
        ' Inputted NEg (Mcal/kg) sits at index 202. A value of 500 is inside this entry's range
        ' but above the 100 cap of every other Inputted NE entry.
        With InputtedNEgMcalKg
            .Output = "Inputted NEg (Mcal/kg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 1000
            .SafeMaxVal = 1000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedNEmMcal As RationOutput
        With InputtedNEmMcal
            .Output = "Inputted NEm (Mcal)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedNEmMcalKg As RationOutput
        ' This Output spells "Mcal/Kg" with a capital K, while the NEg form uses "Mcal/kg". It
        ' sits at index 204.
        With InputtedNEmMcalKg
            .Output = "Inputted NEm (Mcal/Kg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedNElMcal As RationOutput
        With InputtedNElMcal
            .Output = "Inputted NEl (Mcal)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedNElMcalKg As RationOutput
        With InputtedNElMcalKg
            .Output = "Inputted NEl (Mcal/Kg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Inputted TDN (g) and (%DM) share 0 to 100, hidden.
        Dim InputtedTDNG As RationOutput
        ' Inputted TDN (g) sits at index 207, and Inputted TDN (%DM) follows at 208.
        With InputtedTDNG
            .Output = "Inputted TDN (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim InputtedTDNPctDM As RationOutput
        With InputtedTDNPctDM
            .Output = "Inputted TDN (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' From Organic Fe through Citrinin, every entry uses the generic hidden 0 to 100 range
        ' with no margin and no optimisation.
        Dim OrganicFeMg As RationOutput
        ' Organic Fe (mg) sits at index 209. It is separate from Fe (mg) and Fe Added (mg), which
        ' both cap at 6000 rather than 100.
        With OrganicFeMg
            .Output = "Organic Fe (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CaroteneMg As RationOutput
        With CaroteneMg
            .Output = "Carotene (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim BetaCaroteneMg As RationOutput
        With BetaCaroteneMg
            .Output = "Beta Carotene (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ThiamineMg As RationOutput
        With ThiamineMg
            .Output = "Thiamine (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim AmproliumMg As RationOutput
        ' Amprolium (mg) sits at index 213, inside the run of hidden 0 to 100 entries from index
        ' 209 to 227.
        With AmproliumMg
            .Output = "Amprolium (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim BambermycinMg As RationOutput
        With BambermycinMg
            .Output = "Bambermycin (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim FenbendazoleMg As RationOutput
        With FenbendazoleMg
            .Output = "Fenbendazole (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MGAMg As RationOutput
        With MGAMg
            .Output = "MGA (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NeomycinBaseMg As RationOutput
        With NeomycinBaseMg
            .Output = "Neomycin Base (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim RabonMg As RationOutput
        With RabonMg
            .Output = "Rabon (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim RumatelMg As RationOutput
        With RumatelMg
            .Output = "Rumatel (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TylosinMg As RationOutput
        With TylosinMg
            .Output = "Tylosin (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TilmicosinMg As RationOutput
        With TilmicosinMg
            .Output = "Tilmicosin (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim EDDIMg As RationOutput
        With EDDIMg
            .Output = "EDDI (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim AltosidMg As RationOutput
        With AltosidMg
            .Output = "Altosid (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ClariflyMg As RationOutput
        With ClariflyMg
            .Output = "Clarifly (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ZilpaterolMg As RationOutput
        With ZilpaterolMg
            .Output = "Zilpaterol (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Natural Vit E (IU) caps at 100, unlike Vit-E (IU) at 3000.
        Dim NaturalVitEIU As RationOutput
        With NaturalVitEIU
            .Output = "Natural Vit E (IU)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim GosypolMg As RationOutput
        ' The Output is spelt "Gosypol" as it stands. Any match has to use that exact spelling. It
        ' sits at index 227.
        With GosypolMg
            .Output = "Gosypol (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' DHA, EPA, the DHA:EPA ratio and DPA all run 0 to 100.
        Dim DHAG As RationOutput
        With DHAG
            .Output = "DHA (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim EPAG As RationOutput
        With EPAG
            .Output = "EPA (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim DHAEPARatio As RationOutput
        ' DHA:EPA Ratio sits at index 230. It is a ratio, yet it keeps the same 0 to 100 cap as
        ' the gram entries on either side of it.
        With DHAEPARatio
            .Output = "DHA:EPA Ratio"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim DPAG As RationOutput
        With DPAG
            .Output = "DPA (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Molybdenum (mg) caps at 100, while Molybdenum (ppm), near the end, caps at 10000.
        Dim MolybdenumMg As RationOutput
        With MolybdenumMg
            .Output = "Molybdenum (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The mycotoxin entries from here to Citrinin share the hidden 0 to 100 range.
        Dim AflatoxinB1Mg As RationOutput
        With AflatoxinB1Mg
            .Output = "Aflatoxin B1 (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim AflatoxinB2Mg As RationOutput
        With AflatoxinB2Mg
            .Output = "Aflatoxin B2 (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim AflatoxinG1Mg As RationOutput
        With AflatoxinG1Mg
            .Output = "Aflatoxin G1 (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim AflatoxinG2Mg As RationOutput
        With AflatoxinG2Mg
            .Output = "Aflatoxin G2 (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VomitoxinMg As RationOutput
        With VomitoxinMg
            .Output = "Vomitoxin (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim DON3AcetylMg As RationOutput
        ' DON 3-Acetyl (mg) sits at index 238, and DON 15-Acetyl (mg) follows at 239.
        With DON3AcetylMg
            .Output = "DON 3-Acetyl (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim DON15AcetylMg As RationOutput
        With DON15AcetylMg
            .Output = "DON 15-Acetyl (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ZearalenoneMg As RationOutput
        With ZearalenoneMg
            .Output = "Zearalenone (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim OchratoxinMg As RationOutput
        With OchratoxinMg
            .Output = "Ochratoxin (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim T2Mg As RationOutput
        With T2Mg
            .Output = "T2 (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim FumonisinB1Mg As RationOutput
        With FumonisinB1Mg
            .Output = "Fumonisin B1 (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim FumonisinB2Mg As RationOutput
        With FumonisinB2Mg
            .Output = "Fumonisin B2 (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim FumonisinB3Mg As RationOutput
        With FumonisinB3Mg
            .Output = "Fumonisin B3 (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Mold and Citrinin carry CFU in their Output text, but their range is the same as the mg
        ' entries around them.
        Dim MoldCFU As RationOutput
        With MoldCFU
            .Output = "Mold (CFU)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ErgotMg As RationOutput
        With ErgotMg
            .Output = "Ergot (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim SlaframineMg As RationOutput
        With SlaframineMg
            .Output = "Slaframine (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PatulinMg As RationOutput
        With PatulinMg
            .Output = "Patulin (mg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CitrininCFU As RationOutput
        ' Citrinin (CFU) closes the mycotoxin run at index 250, and Inputted P Avail (g) follows
        ' at 251.
        With CitrininCFU
            .Output = "Citrinin (CFU)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Inputted P Avail (g) runs 0 to 100, hidden.
        Dim InputtedPAvailG As RationOutput
        With InputtedPAvailG
            .Output = "Inputted P Avail (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' uNDF (g) runs 0 to 100, hidden.
        Dim UNDFG As RationOutput
        With UNDFG
            .Output = "uNDF (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The fatty acid intake entries, from C12:0 through RUFAL, all run 0 to 100 and are
        ' hidden.
        Dim C12_0IntakeG As RationOutput
        With C12_0IntakeG
            .Output = "C12:0 Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim C14_0IntakeG As RationOutput
        With C14_0IntakeG
            .Output = "C14:0 Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim C16_0IntakeG As RationOutput
        With C16_0IntakeG
            .Output = "C16:0 Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim C16_1IntakeG As RationOutput
        With C16_1IntakeG
            .Output = "C16:1 Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim C18_0IntakeG As RationOutput
        With C18_0IntakeG
            .Output = "C18:0 Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim C18_1TransIntakeG As RationOutput
        ' Two Outputs differ only in their last word, "C18:1 Trans Intake (g)" at index 258 and
        ' "C18:1 Cis Intake (g)" at 259.
        With C18_1TransIntakeG
            .Output = "C18:1 Trans Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim C18_1CisIntakeG As RationOutput
        With C18_1CisIntakeG
            .Output = "C18:1 Cis Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim C18_2IntakeG As RationOutput
        With C18_2IntakeG
            .Output = "C18:2 Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim C18_3IntakeG As RationOutput
        With C18_3IntakeG
            .Output = "C18:3 Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim C18_4IntakeG As RationOutput
        With C18_4IntakeG
            .Output = "C18:4 Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Output text spells out "(c+t)". Keep that exact text if the entry is matched by
        ' name.
        Dim C16ToC18_1Intake As RationOutput
        With C16ToC18_1Intake
            .Output = "C16:0 to C18:1 (c+t) Intake"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim OtherLipidIntakeG As RationOutput
        With OtherLipidIntakeG
            .Output = "Other Lipid Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim IntTFAIntakeG As RationOutput
        With IntTFAIntakeG
            .Output = "IntTFA Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim LCFAIntakeG As RationOutput
        ' LCFA Intake (g) sits at index 266. Its cap of 100 is far above LCFA's 6.5 at index 40.
        With LCFAIntakeG
            .Output = "LCFA Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim RUFALIntakeG As RationOutput
        With RUFALIntakeG
            .Output = "RUFAL Intake (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim UreaKg As RationOutput
        ' Urea (kg) sits at index 268, after RUFAL Intake (g) and ahead of the six RUP/RDP
        ' entries.
        With UreaKg
            .Output = "Urea (kg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' RUP and RDP (g, %CP, %DM) repeat the 0 to 100 range of their Inputted counterparts.
        Dim RUPG As RationOutput
        ' RUP (g) opens the six RUP/RDP entries at indices 269 to 274. They follow the same order
        ' as the Inputted set at 192 to 197.
        With RUPG
            .Output = "RUP (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim RDPG As RationOutput
        With RDPG
            .Output = "RDP (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim RUPPctCP As RationOutput
        With RUPPctCP
            .Output = "RUP (%CP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim RUPPctDM As RationOutput
        With RUPPctDM
            .Output = "RUP (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim RDPPctCP As RationOutput
        With RDPPctCP
            .Output = "RDP (%CP)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim RDPPctDM As RationOutput
        With RDPPctDM
            .Output = "RDP (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Forage NDF (%DM), Lignin (%DM) and uNDF (%DM) run 0 to 100, hidden.
        Dim ForageNDFPctDM As RationOutput
        ' Forage NDF (%DM) sits at index 275, with Lignin (%DM) and uNDF (%DM) at 276 and 277.
        With ForageNDFPctDM
            .Output = "Forage NDF (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim LigninPctDM As RationOutput
        ' Lignin (%DM) sits at index 276.
        With LigninPctDM
            .Output = "Lignin (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim UNDFPctDM As RationOutput
        With UNDFPctDM
            .Output = "uNDF (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Added (%DM) entries use 0 to 100, not the cap of 2 set on Ca through Cl (%DM). A
        ' value of 3 passes here but would be out of range there.
        Dim CaAddedPctDM As RationOutput
        ' Ca Added (%DM) opens the seven Added %DM entries at indices 278 to 284, in the same Ca
        ' to Cl order as the %DM totals at 58 to 64.
        With CaAddedPctDM
            .Output = "Ca Added (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PAddedPctDM As RationOutput
        With PAddedPctDM
            .Output = "P Added (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim KAddedPctDM As RationOutput
        With KAddedPctDM
            .Output = "K Added (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MgAddedPctDM As RationOutput
        With MgAddedPctDM
            .Output = "Mg Added (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim SAddedPctDM As RationOutput
        With SAddedPctDM
            .Output = "S Added (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim NaAddedPctDM As RationOutput
        With NaAddedPctDM
            .Output = "Na Added (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ClAddedPctDM As RationOutput
        With ClAddedPctDM
            .Output = "Cl Added (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Added (ppm) entries all cap at 100, unlike the ppm totals (for example Se at 0.4).
        Dim FeAddedPpm As RationOutput
        ' Fe Added (ppm) opens the seven Added ppm entries at indices 285 to 291. For example, 50
        ' passes Cu Added (ppm) at 290 but is over the 17 cap of Cu (ppm).
        With FeAddedPpm
            .Output = "Fe Added (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ZnAddedPpm As RationOutput
        With ZnAddedPpm
            .Output = "Zn Added (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CoAddedPpm As RationOutput
        With CoAddedPpm
            .Output = "Co Added (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim IAddedPpm As RationOutput
        With IAddedPpm
            .Output = "I Added (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MnAddedPpm As RationOutput
        With MnAddedPpm
            .Output = "Mn Added (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim SeAddedPpm As RationOutput
        With SeAddedPpm
            .Output = "Se Added (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim CuAddedPpm As RationOutput
        With CuAddedPpm
            .Output = "Cu Added (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Added per-kg vitamin entries run 0 to 100, hidden.
        Dim VitAAddedKIUKg As RationOutput
        ' Vit-A Added (KIU/kg) sits at index 292. A value of 105 is over this entry's 100 cap,
        ' though it is under Vit-A Added (KIU)'s 110.
        With VitAAddedKIUKg
            .Output = "Vit-A Added (KIU/kg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitDAddedKIUKg As RationOutput
        With VitDAddedKIUKg
            .Output = "Vit-D Added (KIU/kg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VitEAddedIUKg As RationOutput
        With VitEAddedIUKg
            .Output = "Vit-E Added (IU/kg)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Milk Urea (mg/dl) is capped at 100 and hidden, while MUN above is capped at 20 and
        ' shown.
        Dim MilkUrea As RationOutput
        ' Milk Urea (mg/dl) sits at index 295, after the three per-kg Added vitamins.
        With MilkUrea
            .Output = "Milk Urea (mg/dl)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Total NDF (%BW) is capped at 10 and shown. uNDF (%BW), further down, is capped at 100
        ' and hidden.
        Dim TotalNDFPctBW As RationOutput
        ' Total NDF (%BW) sits at index 296. A value of 12 is above both caps.
        With TotalNDFPctBW
            .Output = "Total NDF (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' MET:ME and LYS:ME are the two amino acid to ME ratios shown by default. Their ranges are
        ' narrow with no margin: 1 to 1.2 and 2.9 to 3.1. For example, 1.25 is outside MET:ME's
        ' range on both counts.
        Dim METME As RationOutput
        ' MET:ME sits at index 297. A value of 0.9 is below both floors of 1.
        With METME
            .Output = "MET:ME"
            .SafeMinVal = 1
            .MinVal = 1
            .MaxVal = 1.2
            .SafeMaxVal = 1.2
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim LYSME As RationOutput
        ' LYS:ME sits at index 298. Its width is 3.1 - 2.9 = 0.2, so 3.0 is inside both ranges and
        ' 3.15 is above both.
        With LYSME
            .Output = "LYS:ME"
            .SafeMinVal = 2.9
            .MinVal = 2.9
            .MaxVal = 3.1
            .SafeMaxVal = 3.1
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' ARG:ME through EAA:ME share a 0.5 to 4 range and are hidden.
        Dim ARGME As RationOutput
        ' ARG:ME opens nine hidden ratio entries at indices 299 to 307, ending with EAA:ME. A
        ' value of 0.4 is below both floors, and 4.5 is above both caps.
        With ARGME
            .Output = "ARG:ME"
            .SafeMinVal = 0.5
            .MinVal = 0.5
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim THRME As RationOutput
        With THRME
            .Output = "THR:ME"
            .SafeMinVal = 0.5
            .MinVal = 0.5
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim LEUME As RationOutput
        With LEUME
            .Output = "LEU:ME"
            .SafeMinVal = 0.5
            .MinVal = 0.5
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ILEME As RationOutput
        With ILEME
            .Output = "ILE:ME"
            .SafeMinVal = 0.5
            .MinVal = 0.5
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim VALME As RationOutput
        With VALME
            .Output = "VAL:ME"
            .SafeMinVal = 0.5
            .MinVal = 0.5
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim HISME As RationOutput
        With HISME
            .Output = "HIS:ME"
            .SafeMinVal = 0.5
            .MinVal = 0.5
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PHEME As RationOutput
        With PHEME
            .Output = "PHE:ME"
            .SafeMinVal = 0.5
            .MinVal = 0.5
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TRPME As RationOutput
        With TRPME
            .Output = "TRP:ME"
            .SafeMinVal = 0.5
            .MinVal = 0.5
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim EAAME As RationOutput
        With EAAME
            .Output = "EAA:ME"
            .SafeMinVal = 0.5
            .MinVal = 0.5
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Milk Production (%BW) and ECM (%BW) are capped at 10, and ECM at 100.
        Dim MilkProductionPctBW As RationOutput
        ' Milk Production (%BW) sits at index 308, followed by ECM at 309 and ECM (%BW) at 310.
        With MilkProductionPctBW
            .Output = "Milk Production (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ECM As RationOutput
        ' ECM sits at index 309. A value of 120 is above both caps of 100.
        With ECM
            .Output = "ECM"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ECMPctBW As RationOutput
        With ECMPctBW
            .Output = "ECM (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Feed Efficiency is capped at 5 and hidden.
        Dim FeedEfficiency As RationOutput
        ' Feed Efficiency sits at index 311. A value of 6 is above both caps of 5.
        With FeedEfficiency
            .Output = "Feed Efficiency"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 5
            .SafeMaxVal = 5
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Concentrate Intake (%BW) is capped at 10 and shown.
        Dim ConcentrateIntakePctBW As RationOutput
        ' Concentrate Intake (%BW) sits at index 312.
        With ConcentrateIntakePctBW
            .Output = "Concentrate Intake (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = True
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' EAA (g) and Total EAA Req. (g) share the 2000 cap.
        Dim EAAG As RationOutput
        ' EAA (g) sits at index 313, and Total EAA Req. (g) follows at 314.
        With EAAG
            .Output = "EAA (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2000
            .SafeMaxVal = 2000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TotalEAAReqG As RationOutput
        ' Total EAA Req. (g) sits at index 314. Its cap equals EAA (g)'s, so the bounds alone
        ' never flag EAA supply as above requirement.
        With TotalEAAReqG
            .Output = "Total EAA Req. (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2000
            .SafeMaxVal = 2000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' CH4 (Mcal) is capped at 2000 and hidden.
        Dim CH4Mcal As RationOutput
        With CH4Mcal
            .Output = "CH4 (Mcal)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 2000
            .SafeMaxVal = 2000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' There are three Butyric entries with different caps: 4 with no unit, 4000 g and 100 %DM.
        Dim Butyric As RationOutput
        With Butyric
            .Output = "Butyric"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 4
            .SafeMaxVal = 4
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ButyricG As RationOutput
        ' Butyric (g) sits at index 317, between the unitless Butyric at 316 and Butyric (%DM) at
        ' 318.
        With ButyricG
            .Output = "Butyric (g)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 4000
            .SafeMaxVal = 4000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ButyricPctDM As RationOutput
        With ButyricPctDM
            .Output = "Butyric (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Acetic and Propionic (%DM) run 0 to 100, hidden.
        Dim AceticPctDM As RationOutput
        With AceticPctDM
            .Output = "Acetic (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim PropionicPctDM As RationOutput
        With PropionicPctDM
            .Output = "Propionic (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim UNDFPctBW As RationOutput
        ' uNDF (%BW) sits at index 321, after Propionic (%DM).
        With UNDFPctBW
            .Output = "uNDF (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' CHO-C (%DM) runs 0 to 100 and is separate from CHO-C's 2200/2500 caps.
        Dim CHOCPctDM As RationOutput
        With CHOCPctDM
            .Output = "CHO-C (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The dNDF hour entries are labelled %NDF and the uNDF hour entries %BW. All of them run 0
        ' to 100.
        Dim DNDF12HR As RationOutput
        With DNDF12HR
            .Output = "dNDF-12HR (%NDF)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim DNDF30HR As RationOutput
        With DNDF30HR
            .Output = "dNDF-30HR (%NDF)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim DNDF72HR As RationOutput
        With DNDF72HR
            .Output = "dNDF-72HR (%NDF)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim DNDF120HR As RationOutput
        With DNDF120HR
            .Output = "dNDF-120HR (%NDF)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim DNDF240HR As RationOutput
        With DNDF240HR
            .Output = "dNDF-240HR (%NDF)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim UNDF12HR As RationOutput
        ' uNDF-12HR (%BW) opens the five uNDF hour entries at indices 328 to 332, right after the
        ' five dNDF hour entries at 323 to 327.
        With UNDF12HR
            .Output = "uNDF-12HR (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim UNDF30HR As RationOutput
        With UNDF30HR
            .Output = "uNDF-30HR (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim UNDF72HR As RationOutput
        With UNDF72HR
            .Output = "uNDF-72HR (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim UNDF120HR As RationOutput
        With UNDF120HR
            .Output = "uNDF-120HR (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim UNDF240HR As RationOutput
        With UNDF240HR
            .Output = "uNDF-240HR (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 100
            .SafeMaxVal = 100
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Molybdenum (ppm) has the largest cap in the list, 10000.
        Dim MolybdenumPpm As RationOutput
        With MolybdenumPpm
            .Output = "Molybdenum (ppm)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10000
            .SafeMaxVal = 10000
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Allowable Milk (%BW) is capped at 10, like the other %BW milk entries.
        Dim AllowableMilkPctBW As RationOutput
        With AllowableMilkPctBW
            .Output = "Allowable Milk (%BW)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' aNDFom caps at 50 and TFA (%DM) at 10. Both are hidden.
        Dim aNDFom As RationOutput
        With aNDFom
            .Output = "aNDFom"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 50
            .SafeMaxVal = 50
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim TFAPctDM As RationOutput
        With TFAPctDM
            .Output = "TFA (%DM)"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 10
            .SafeMaxVal = 10
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Forage uNDF-30HR and Forage dNDF-30HR both cap at 20, hidden.
        Dim ForageUNDF30HR As RationOutput
        With ForageUNDF30HR
            .Output = "Forage uNDF-30HR"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 20
            .SafeMaxVal = 20
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' "Forage" runs 0 to 50 and is separate from Forage (%DM).
        Dim Forage As RationOutput
        With Forage
            .Output = "Forage"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 50
            .SafeMaxVal = 50
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' Microbial MP (%MP) has a floor of 30, not 0. For example, 25 is outside both ranges.
        Dim MicrobialMPPctMP As RationOutput
        With MicrobialMPPctMP
            .Output = "Microbial MP (%MP)"
            .SafeMinVal = 30
            .MinVal = 30
            .MaxVal = 80
            .SafeMaxVal = 80
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim ForageDNDF30HR As RationOutput
        ' Forage dNDF-30HR is added at index 340. It is not next to Forage uNDF-30HR at 337,
        ' because Forage and Microbial MP (%MP) sit between them.
        With ForageDNDF30HR
            .Output = "Forage dNDF-30HR"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 20
            .SafeMaxVal = 20
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Milk:Feed and ADG + Preg entries for ME and MP all run 0 to 20, hidden.
        Dim MEMilkFeed As RationOutput
        With MEMilkFeed
            .Output = "ME Milk:Feed"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 20
            .SafeMaxVal = 20
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MPMilkFeed As RationOutput
        With MPMilkFeed
            .Output = "MP Milk:Feed"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 20
            .SafeMaxVal = 20
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MEADGPreg As RationOutput
        With MEADGPreg
            .Output = "ME ADG + Preg"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 20
            .SafeMaxVal = 20
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        Dim MPADGPreg As RationOutput
        ' MP ADG + Preg is the last Add call, at index 344, the final position in the list.
        With MPADGPreg
            .Output = "MP ADG + Preg"
            .SafeMinVal = 0
            .MinVal = 0
            .MaxVal = 20
            .SafeMaxVal = 20
            .InOpt = False
            .Visible = False
            .MinColor = 0
            .MaxColor = 0
            .Warning = False
        End With

        ' The Add order sets each entry's position in the returned list and does not follow the
        ' declaration order. Any code that reads entries by index depends on this sequence, so
        ' insert new entries at the intended position.
        A.Add(InputtedMilkProduction)
        A.Add(ActualMilkProduction)
        A.Add(IOFC)
        A.Add(IOpurFC)
        A.Add(Cost)
        A.Add(CostPerADG)
        A.Add(PurchasedCost)
        ' ForagePctDM is added ahead of ForageNDFPctBW, the reverse of their declaration order.
        ' ForageNDFPctNDF, declared much later, joins them here before DMPercent.
        A.Add(ForagePctDM)
        A.Add(ForageNDFPctBW)
        A.Add(ForageNDFPctNDF)
        A.Add(DMPercent)
        ' DMI and its two variants fill indices 11 to 13. The ME/MP block then runs from 14 to 21,
        ' ME before MP in each pair.
        A.Add(DMI)
        A.Add(DMIPctBW)
        A.Add(DMI_NRC)
        A.Add(MEProd)
        A.Add(MPProd)
        A.Add(MEOutput)
        A.Add(MPOutput)
        A.Add(MEReqPerKgDMI)
        A.Add(MPReqPerKgDMI)
        A.Add(MPSupplyG)
        A.Add(MPSupplyPerDMI)
        A.Add(RumenNH3)
        A.Add(Peptides)
        ' NFC and peNDF are added at indices 24 and 25. They are the only two optimised entries
        ' that sit next to each other, apart from the pairs ME/MP and LYS/MET (%MP), which are not
        ' adjacent.
        A.Add(NFC)
        A.Add(peNDF)
        A.Add(peCHOC)
        A.Add(Lactic)
        A.Add(Sugar)
        A.Add(Starch)
        A.Add(SugarStarch)
        A.Add(SolFiber)
        A.Add(FermCHO)
        A.Add(FermCHOPctDM)
        A.Add(FermFiberPctDM)
        A.Add(FermStarchPctDM)
        A.Add(FermStarchPctStarch)
        A.Add(FermSugarPctDM)
        A.Add(FermSolFiberPctDM)
        A.Add(EE)
        A.Add(LCFA)
        A.Add(TotalUNSAT)
        ' LYS and MET are grouped per acid in the order %Rqd, g, %MP, with LYS:MET after them. The
        ' other amino acids, further down, are grouped by measure instead.
        A.Add(LYSPctRqd)
        A.Add(LYSG)
        A.Add(LYSPctMP)
        A.Add(METPctRqd)
        A.Add(METG)
        A.Add(METPctMP)
        A.Add(LYSMET)
        ' CP (%) is pulled up from its late declaration to index 49, straight after LYS:MET.
        A.Add(CPPct)
        A.Add(NEl3X)
        A.Add(NEl3XConc)
        ' CHOC and MUN are pulled forward to sit after NEl_3X Conc.
        A.Add(CHOC)
        A.Add(MUN)
        A.Add(MonensinMgDay)
        A.Add(MonensinPpm)
        ' DCAD2 goes in before DCAD1.
        A.Add(DCAD2)
        A.Add(DCAD1)
        ' The %DM minerals are added at 58 to 64, directly after DCAD1, followed by the ppm
        ' minerals at 65 to 71.
        A.Add(CaPctDM)
        A.Add(PPctDM)
        A.Add(KPctDM)
        A.Add(MgPctDM)
        A.Add(SPctDM)
        A.Add(NaPctDM)
        A.Add(ClPctDM)
        A.Add(FePpm)
        A.Add(ZnPpm)
        A.Add(CoPpm)
        A.Add(IPpm)
        A.Add(MnPpm)
        A.Add(SePpm)
        A.Add(CuPpm)
        A.Add(VitA)
        A.Add(VitD)
        A.Add(VitE)
        ' The seventeen %Rqd mineral and vitamin entries take indices 75 to 91 in one unbroken
        ' run.
        A.Add(CaPctRqd)
        A.Add(PPctRqd)
        A.Add(KPctRqd)
        A.Add(MgPctRqd)
        A.Add(SPctRqd)
        A.Add(NaPctRqd)
        A.Add(ClPctRqd)
        A.Add(FePctRqd)
        A.Add(ZnPctRqd)
        A.Add(CoPctRqd)
        A.Add(IPctRqd)
        A.Add(MnPctRqd)
        A.Add(SePctRqd)
        A.Add(CuPctRqd)
        A.Add(VitAPctRqd)
        A.Add(VitDPctRqd)
        A.Add(VitEPctRqd)
        ' The fourteen mineral amounts take indices 92 to 105: seven in grams, then seven in
        ' milligrams.
        A.Add(CaG)
        A.Add(PG)
        A.Add(KG)
        A.Add(MgG)
        A.Add(SG)
        A.Add(NaG)
        A.Add(ClG)
        A.Add(FeMg)
        A.Add(ZnMg)
        A.Add(CoMg)
        A.Add(IMg)
        A.Add(MnMg)
        A.Add(SeMg)
        A.Add(CuMg)
        A.Add(VitAKIU)
        A.Add(VitDKIU)
        A.Add(VitEIU)
        ' DTC_BCS and UreaCost, declared among the early carbohydrate entries, land here after
        ' Vit-E (IU).
        A.Add(DTC_BCS)
        A.Add(UreaCost)
        ' The entry with Output "SP" lands at index 111, between Urea Cost and ME Conc.
        A.Add(SolubleProtein)
        A.Add(MEConc)
        A.Add(NElConc)
        A.Add(NEgConc)
        A.Add(NEmConc)
        A.Add(Ash)
        A.Add(PredictedMilkTrueProtein)
        A.Add(ActualMilkTrueProtein)
        A.Add(ActualMilkFat)
        A.Add(PredictedMilkFatPct)
        A.Add(ComponentYield)
        A.Add(ComponentYieldPctBW)
        A.Add(CaseinYield)
        A.Add(CheddarYield)
        A.Add(CNCPSRumenPH)
        A.Add(RumenPH)
        A.Add(RumenPHBelow58Hrs)
        A.Add(NDFPctDM)
        A.Add(ADFPctDM)
        A.Add(TDNPct)
        ' Biotin through Salt fill indices 131 to 139, all hidden by default.
        A.Add(BiotinPpm)
        A.Add(NiacinPctDM)
        A.Add(ChromiumPpm)
        A.Add(CholinePpm)
        A.Add(LasalocidMgDay)
        A.Add(LasalocidPpm)
        A.Add(ChlortetracyclineMgDay)
        A.Add(ChlortetracyclinePpm)
        A.Add(SaltPctDM)
        A.Add(OrgZn)
        A.Add(OrgSe)
        A.Add(OrgCo)
        A.Add(OrgMn)
        A.Add(OrgCu)
        A.Add(OrgChromium)
        ' These amino acids are grouped by measure: all %MP, then all %Rqd, then all g, in the
        ' same ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP order each time.
        A.Add(ARGPctMP)
        A.Add(THRPctMP)
        A.Add(LEUPctMP)
        A.Add(ILEPctMP)
        A.Add(VALPctMP)
        A.Add(HISPctMP)
        A.Add(PHEPctMP)
        A.Add(TRPPctMP)
        A.Add(ARGPctRqd)
        A.Add(THRPctRqd)
        A.Add(LEUPctRqd)
        A.Add(ILEPctRqd)
        A.Add(VALPctRqd)
        A.Add(HISPctRqd)
        A.Add(PHEPctRqd)
        A.Add(TRPPctRqd)
        A.Add(ARGG)
        A.Add(THRG)
        A.Add(LEUG)
        A.Add(ILEG)
        A.Add(VALG)
        A.Add(HISG)
        A.Add(PHEG)
        A.Add(TRPG)
        ' Milk Fever Risk (%) at index 170 starts a shown run that ends with Total Manure P (g) at
        ' 174. The hidden Added entries start at 175.
        A.Add(MilkFeverRisk)
        A.Add(DrinkingWaterIntake)
        A.Add(TotalWaterIntake)
        A.Add(TotalManureN)
        A.Add(TotalManureP)
        ' The Added g/mg entries run from 175 to 188 in the same element order as the totals.
        ' Keeping the two runs in step keeps the offset between them at 83.
        A.Add(CaAddedG)
        A.Add(PAddedG)
        A.Add(KAddedG)
        A.Add(MgAddedG)
        A.Add(SAddedG)
        A.Add(NaAddedG)
        A.Add(ClAddedG)
        A.Add(FeAddedMg)
        A.Add(ZnAddedMg)
        A.Add(CoAddedMg)
        A.Add(IAddedMg)
        A.Add(MnAddedMg)
        A.Add(SeAddedMg)
        A.Add(CuAddedMg)
        A.Add(VitAAddedKIU)
        A.Add(VitDAddedKIU)
        A.Add(VitEAddedIU)
        A.Add(InputtedRUPG)
        A.Add(InputtedRDPG)
        A.Add(InputtedRUPPctCP)
        A.Add(InputtedRUPPctDM)
        A.Add(InputtedRDPPctCP)
        A.Add(InputtedRDPPctDM)
        A.Add(UreaG)
        A.Add(VegetableFatG)
        A.Add(AnimalProteinG)
        A.Add(InputtedNEgMcal)
        A.Add(InputtedNEgMcalKg)
        A.Add(InputtedNEmMcal)
        A.Add(InputtedNEmMcalKg)
        A.Add(InputtedNElMcal)
        A.Add(InputtedNElMcalKg)
        A.Add(InputtedTDNG)
        A.Add(InputtedTDNPctDM)
        ' Organic Fe (mg) through Gosypol (mg) take indices 209 to 227. All are hidden with the 0
        ' to 100 range.
        A.Add(OrganicFeMg)
        A.Add(CaroteneMg)
        A.Add(BetaCaroteneMg)
        A.Add(ThiamineMg)
        A.Add(AmproliumMg)
        A.Add(BambermycinMg)
        A.Add(FenbendazoleMg)
        A.Add(MGAMg)
        A.Add(NeomycinBaseMg)
        A.Add(RabonMg)
        A.Add(RumatelMg)
        A.Add(TylosinMg)
        A.Add(TilmicosinMg)
        A.Add(EDDIMg)
        A.Add(AltosidMg)
        A.Add(ClariflyMg)
        A.Add(ZilpaterolMg)
        A.Add(NaturalVitEIU)
        A.Add(GosypolMg)
        A.Add(DHAG)
        A.Add(EPAG)
        A.Add(DHAEPARatio)
        A.Add(DPAG)
        A.Add(MolybdenumMg)
        ' The mycotoxin entries run from index 233 to 250, Aflatoxin B1 first and Citrinin last.
        A.Add(AflatoxinB1Mg)
        A.Add(AflatoxinB2Mg)
        A.Add(AflatoxinG1Mg)
        A.Add(AflatoxinG2Mg)
        A.Add(VomitoxinMg)
        A.Add(DON3AcetylMg)
        A.Add(DON15AcetylMg)
        A.Add(ZearalenoneMg)
        A.Add(OchratoxinMg)
        A.Add(T2Mg)
        A.Add(FumonisinB1Mg)
        A.Add(FumonisinB2Mg)
        A.Add(FumonisinB3Mg)
        A.Add(MoldCFU)
        A.Add(ErgotMg)
        A.Add(SlaframineMg)
        A.Add(PatulinMg)
        A.Add(CitrininCFU)
        A.Add(InputtedPAvailG)
        A.Add(UNDFG)
        ' The fatty acid intake entries run from index 253 to 267, C12:0 first and RUFAL last.
        A.Add(C12_0IntakeG)
        A.Add(C14_0IntakeG)
        A.Add(C16_0IntakeG)
        A.Add(C16_1IntakeG)
        A.Add(C18_0IntakeG)
        A.Add(C18_1TransIntakeG)
        A.Add(C18_1CisIntakeG)
        A.Add(C18_2IntakeG)
        A.Add(C18_3IntakeG)
        A.Add(C18_4IntakeG)
        A.Add(C16ToC18_1Intake)
        A.Add(OtherLipidIntakeG)
        A.Add(IntTFAIntakeG)
        A.Add(LCFAIntakeG)
        A.Add(RUFALIntakeG)
        A.Add(UreaKg)
        A.Add(RUPG)
        A.Add(RDPG)
        A.Add(RUPPctCP)
        A.Add(RUPPctDM)
        A.Add(RDPPctCP)
        A.Add(RDPPctDM)
        A.Add(ForageNDFPctDM)
        A.Add(LigninPctDM)
        A.Add(UNDFPctDM)
        ' The Added %DM, Added ppm and Added per-kg vitamin runs fill indices 278 to 294 back to
        ' back.
        A.Add(CaAddedPctDM)
        A.Add(PAddedPctDM)
        A.Add(KAddedPctDM)
        A.Add(MgAddedPctDM)
        A.Add(SAddedPctDM)
        A.Add(NaAddedPctDM)
        A.Add(ClAddedPctDM)
        A.Add(FeAddedPpm)
        A.Add(ZnAddedPpm)
        A.Add(CoAddedPpm)
        A.Add(IAddedPpm)
        A.Add(MnAddedPpm)
        A.Add(SeAddedPpm)
        A.Add(CuAddedPpm)
        A.Add(VitAAddedKIUKg)
        A.Add(VitDAddedKIUKg)
        A.Add(VitEAddedIUKg)
        A.Add(MilkUrea)
        A.Add(TotalNDFPctBW)
        ' The eleven ME ratio entries take indices 297 to 307. MET:ME and LYS:ME come first, in
        ' MET-before-LYS order, which reverses the LYS-before-MET order used for LYS:MET.
        A.Add(METME)
        A.Add(LYSME)
        A.Add(ARGME)
        A.Add(THRME)
        A.Add(LEUME)
        A.Add(ILEME)
        A.Add(VALME)
        A.Add(HISME)
        A.Add(PHEME)
        A.Add(TRPME)
        A.Add(EAAME)
        A.Add(MilkProductionPctBW)
        A.Add(ECM)
        A.Add(ECMPctBW)
        A.Add(FeedEfficiency)
        A.Add(ConcentrateIntakePctBW)
        A.Add(EAAG)
        A.Add(TotalEAAReqG)
        A.Add(CH4Mcal)
        A.Add(Butyric)
        A.Add(ButyricG)
        A.Add(ButyricPctDM)
        A.Add(AceticPctDM)
        A.Add(PropionicPctDM)
        A.Add(UNDFPctBW)
        A.Add(CHOCPctDM)
        ' The ten hour-based fibre entries take indices 323 to 332: five dNDF, then five uNDF,
        ' each by rising hours.
        A.Add(DNDF12HR)
        A.Add(DNDF30HR)
        A.Add(DNDF72HR)
        A.Add(DNDF120HR)
        A.Add(DNDF240HR)
        A.Add(UNDF12HR)
        A.Add(UNDF30HR)
        A.Add(UNDF72HR)
        A.Add(UNDF120HR)
        A.Add(UNDF240HR)
        A.Add(MolybdenumPpm)
        A.Add(AllowableMilkPctBW)
        A.Add(aNDFom)
        A.Add(TFAPctDM)
        A.Add(ForageUNDF30HR)
        A.Add(Forage)
        A.Add(MicrobialMPPctMP)
        A.Add(ForageDNDF30HR)
        A.Add(MEMilkFeed)
        A.Add(MPMilkFeed)
        A.Add(MEADGPreg)
        ' This last Add gives the list its final entry at index 344. An entry added after it would
        ' take index 345 and leave every earlier index unchanged.
        A.Add(MPADGPreg)

        ' The list holds 345 entries, one per Add call. Each local declared above is added exactly
        ' once, so a new output needs both its own block and an Add line to reach the list.
        Return A
    End Function

End Module
