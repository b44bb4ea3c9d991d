Option Strict Off
Option Explicit On

Partial Module mod_MixOutputFunctions

    ''' <summary>
    ''' Builds the default MixOutput for one Mix_Outputs_Enum member. The defaults are its Output
    ''' name, its safe and allowed minimum and maximum, whether it takes part in optimization
    ''' (InOpt) and whether it is shown. Each call creates a new instance, so changing the object
    ''' from one call leaves the object from any other call untouched.
    ''' </summary>
    Public Function Create_Mix_Output(ByVal MO_Enum As Mix_Outputs_Enum, Optional ByVal Visible As Boolean = True) As JALNENEX.Cattle_Class_Library.MixOutput

        ' Assigning to the function name sets the return value. The New must come before the
        ' Select because every Case writes properties on this instance and would otherwise
        ' dereference Nothing.
        Create_Mix_Output = New JALNENEX.Cattle_Class_Library.MixOutput

        ' There is no Case Else. An enum value with no matching Case still returns the instance
        ' built above, with only the constructor's defaults and no Output name. A new enum member
        ' therefore needs its own Case here.
        Select Case MO_Enum
            ' In every case below, MinVal equals SafeMinVal and MaxVal equals SafeMaxVal, so each
            ' default allowed range starts as wide as its safe range. Only Price, DM, Forage and
            ' CP get InOpt = True and Visible = True. Every other entry starts hidden and out of
            ' the optimization.
            Case Mix_Outputs_Enum.Price
                ' In every case, the Output string repeats the enum member's name letter for
                ' letter. Renaming one without the other breaks that match.
                Create_Mix_Output.Output = "Price"
                ' Price's SafeMinVal and MinVal are both 0, so a price of -5 lies below both
                ' floors from the moment the object is returned.
                Create_Mix_Output.SafeMinVal = 0
                ' Price is the only entry bounded in money per ton. Its 0 to 10000 range accepts
                ' any ton price up to 10000.
                Create_Mix_Output.MinVal = 0 '$/ton
                Create_Mix_Output.MaxVal = 10000
                ' Price's range is 10000 - 0 = 10000 wide, a hundred times the width of the 0–100
                ' entries that follow, which keeps any ton price up to 10000 inside the defaults.
                Create_Mix_Output.SafeMaxVal = 10000
                ' Each Case assigns InOpt itself rather than leaving it to the MixOutput
                ' constructor, so the InOpt a handled member returns with does not depend on what
                ' the constructor sets.
                Create_Mix_Output.InOpt = True
                ' This True is only the Case default. The closing statement ANDs it with the
                ' Visible argument, so Create_Mix_Output(Mix_Outputs_Enum.Price, False) evaluates
                ' True And False and still returns Price hidden.
                Create_Mix_Output.Visible = True
            ' DM, Forage and CP share the 0–100 percent range with most entries. They differ from
            ' the hidden percent entries only in being optimized and shown.
            Case Mix_Outputs_Enum.DM
                Create_Mix_Output.Output = "DM"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                ' A DM of exactly 100 equals this MaxVal and is not above it. A DM of 100.5 is
                ' above both MaxVal and SafeMaxVal.
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                ' The function has no parameter for InOpt, so taking DM out of the optimization
                ' means changing InOpt on the object it returns.
                Create_Mix_Output.InOpt = True
                Create_Mix_Output.Visible = True
            ' Conc has the same bounds as DM but is hidden and not optimized. The note on TFA_DM
            ' makes Conc's maximum depend on a nonzero TFA_DM minimum. With TFA_DM's default
            ' minimum at 0, the 100 here is not restricted.
            Case Mix_Outputs_Enum.Conc
                Create_Mix_Output.Output = "Conc"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                ' Conc and TFA_DM are built by separate calls, so this Case has no TFA_DM value to
                ' look at and writes 100 whatever a later caller does with TFA_DM's minimum.
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                ' Conc's bounds match DM's, yet InOpt starts False here, so Conc stays out of the
                ' optimization until InOpt is changed on the returned object.
                Create_Mix_Output.InOpt = False
                ' Because this default is False, the Visible argument cannot show Conc: False And
                ' True gives False. Only the four entries that default to visible can end up
                ' visible after the closing And.
                Create_Mix_Output.Visible = False
            ' Select Case picks a block by value, not by position, so reordering these blocks does
            ' not change the result as long as each enum value appears in one Case. If two members
            ' shared a value, only the first matching block would run.
            Case Mix_Outputs_Enum.Forage
                Create_Mix_Output.Output = "Forage"
                Create_Mix_Output.SafeMinVal = 0
                ' Forage's allowed range runs from 0 to 100, so a Forage of 45 lies inside it and
                ' one of 110 lies above MaxVal.
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = True
                ' Forage ends visible when the caller omits Visible, because the Optional
                ' parameter defaults to True and True And True is True; passing False hides it.
                Create_Mix_Output.Visible = True
            Case Mix_Outputs_Enum.CP
                Create_Mix_Output.Output = "CP"
                Create_Mix_Output.SafeMinVal = 0
                ' The note puts CP on a DNB basis, while DM and Forage carry a plain %. The
                ' numbers 0 and 100 are the same, so the basis is recorded only in the note.
                Create_Mix_Output.MinVal = 0 '% DNB
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                ' CP is the last Case that sets InOpt to True. Every Case after this one sets
                ' InOpt to False.
                Create_Mix_Output.InOpt = True
                Create_Mix_Output.Visible = True
            ' SP, NPN and NH3_DM use the plain 0–100 range and stay hidden and out of the
            ' optimization.
            Case Mix_Outputs_Enum.SP
                ' SP, NPN and NH3_DM receive the same six values, so among the fields set here the
                ' returned objects differ only in Output.
                Create_Mix_Output.Output = "SP"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                ' SP starts with both InOpt and Visible False, so a caller that wants it optimized
                ' and shown has to change both fields on the returned object; the Visible argument
                ' alone cannot turn it on.
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.NPN
                Create_Mix_Output.Output = "NPN"
                Create_Mix_Output.SafeMinVal = 0
                ' NPN carries a %DM note where SP carries a plain %. The bound values match, so
                ' only the notes record the difference in basis.
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.NH3_DM
                Create_Mix_Output.Output = "NH3_DM"
                Create_Mix_Output.SafeMinVal = 0
                ' An NH3_DM of 1.2 lies well inside 0–100. Only a value below 0 or above 100 falls
                ' outside these defaults.
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' ADIP is noted as % of CP, while ADIP_DM is % of the sample. They share 0–100 bounds
            ' but measure on different bases, so a limit set for one does not carry over to the
            ' other.
            Case Mix_Outputs_Enum.ADIP
                Create_Mix_Output.Output = "ADIP"
                Create_Mix_Output.SafeMinVal = 0
                ' On the % of CP basis, an ADIP of 10 with CP at 15 corresponds to 10 × 15 / 100 =
                ' 1.5 on a sample basis, which is the kind of figure ADIP_DM holds under its own
                ' 0–100 range.
                Create_Mix_Output.MinVal = 0 '% of CP
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.ADIP_DM
                Create_Mix_Output.Output = "ADIP_DM"
                Create_Mix_Output.SafeMinVal = 0
                ' ADIP_DM's ceiling of 100 bounds a sample-basis amount while ADIP's 100 bounds a
                ' share of CP, so neither ceiling is tighter than the other in any fixed way.
                Create_Mix_Output.MinVal = 0 '% of Samp
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' NDIP and NDIP_DM follow the same split as ADIP and ADIP_DM: % of CP here, % of the
            ' sample in the next case.
            Case Mix_Outputs_Enum.NDIP
                Create_Mix_Output.Output = "NDIP"
                Create_Mix_Output.SafeMinVal = 0
                ' With NDIP at 30 % of CP and CP at 16, the sample-basis figure is 30 × 16 / 100 =
                ' 4.8. Both 30 and 4.8 lie inside the 0–100 defaults.
                Create_Mix_Output.MinVal = 0 '% of CP
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.NDIP_DM
                Create_Mix_Output.Output = "NDIP_DM"
                Create_Mix_Output.SafeMinVal = 0
                ' NDIP_DM and ADIP_DM carry the same % of Samp note and identical values, so only
                ' Output separates the two returned objects.
                Create_Mix_Output.MinVal = 0 '% of Samp
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' NFC through Ash are each bounded 0–100 on their own.
            Case Mix_Outputs_Enum.NFC
                Create_Mix_Output.Output = "NFC"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                ' NFC starts out of the optimization, so no NFC limit takes part in it until InOpt
                ' is changed on the returned object.
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Acetic, Propionic and Butyric are each noted as % VFA. Each is bounded 0–100
            ' separately, and nothing in this function limits their sum.
            Case Mix_Outputs_Enum.Acetic
                Create_Mix_Output.Output = "Acetic"
                Create_Mix_Output.SafeMinVal = 0
                ' For example, Acetic at 70, Propionic at 40 and Butyric at 30 each pass their own
                ' 0–100 bounds even though the three add to 140 % VFA.
                Create_Mix_Output.MinVal = 0 '% VFA
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Propionic
                Create_Mix_Output.Output = "Propionic"
                Create_Mix_Output.SafeMinVal = 0
                ' Propionic shares the % VFA note with Acetic, so a pair such as Acetic 60 and
                ' Propionic 20, a 3 to 1 ratio, is on one basis; no ratio between them is bounded
                ' here.
                Create_Mix_Output.MinVal = 0 '% VFA
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Butyric
                Create_Mix_Output.Output = "Butyric"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% VFA
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Lactic and OtherOas carry plain percent bounds, not the % VFA basis of the three
            ' acids above.
            Case Mix_Outputs_Enum.Lactic
                Create_Mix_Output.Output = "Lactic"
                Create_Mix_Output.SafeMinVal = 0
                ' Lactic is noted in plain %, so a Lactic of 5 is on a different basis from an
                ' Acetic of 5 % VFA even though both pass 0–100.
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.OtherOas
                Create_Mix_Output.Output = "OtherOas"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Sugar, Starch and SolFiber are each bounded 0–100 separately. These defaults place
            ' no combined limit on them.
            Case Mix_Outputs_Enum.Sugar
                Create_Mix_Output.Output = "Sugar"
                Create_Mix_Output.SafeMinVal = 0
                ' For example, Sugar 40, Starch 50 and SolFiber 30 each stay inside 0–100 while
                ' together reaching 120.
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Starch
                Create_Mix_Output.Output = "Starch"
                Create_Mix_Output.SafeMinVal = 0
                ' Starch uses the plain % note like Sugar. The dStarch2 and dStarch7 entries
                ' further down are separate objects with no note and their own 0–100 bounds.
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.SolFiber
                Create_Mix_Output.Output = "SolFiber"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' ADF, NDF and peNDF each get the full 0–100 range. No ordering between them is set
            ' here.
            Case Mix_Outputs_Enum.ADF
                Create_Mix_Output.Output = "ADF"
                Create_Mix_Output.SafeMinVal = 0
                ' An ADF of 40 with an NDF of 30 passes both defaults, because each value is
                ' compared only with its own 0 and 100.
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.NDF
                Create_Mix_Output.Output = "NDF"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.peNDF
                Create_Mix_Output.Output = "peNDF"
                Create_Mix_Output.SafeMinVal = 0
                ' peNDF has the same 0–100 range as NDF, so a peNDF of 35 next to an NDF of 30 is
                ' not rejected by these defaults.
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Lignin
                Create_Mix_Output.Output = "Lignin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Lignin and Lignin_DM have identical defaults and the same % note. They remain
            ' separate entries, each with its own name.
            Case Mix_Outputs_Enum.Lignin_DM
                Create_Mix_Output.Output = "Lignin_DM"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Ash closes the run of plain % entries from NFC. Its 0–100 range is set without
            ' reference to the fiber or carbohydrate entries above.
            Case Mix_Outputs_Enum.Ash
                Create_Mix_Output.Output = "Ash"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Met through Trp are noted as % of feed protein, so their 0–100 bounds are shares of
            ' protein, not of the ration.
            Case Mix_Outputs_Enum.Met
                Create_Mix_Output.Output = "Met"
                Create_Mix_Output.SafeMinVal = 0
                ' At 2 % of feed protein in a ration with CP at 16, Met would be 2 × 16 / 100 =
                ' 0.32 of the ration. The 0–100 bound here checks the 2, not the 0.32.
                Create_Mix_Output.MinVal = 0 '% of feed protein
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Lys
                Create_Mix_Output.Output = "Lys"
                Create_Mix_Output.SafeMinVal = 0
                ' A Lys of 6.5 % of feed protein with CP at 16 works out to 6.5 × 16 / 100 = 1.04
                ' of the ration; only the 6.5 is compared with these bounds.
                Create_Mix_Output.MinVal = 0 '% of feed protein
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Arg
                Create_Mix_Output.Output = "Arg"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% of feed protein
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Thr
                Create_Mix_Output.Output = "Thr"
                Create_Mix_Output.SafeMinVal = 0
                ' Met, Lys, Arg and Thr are written with identical values, so nothing in their
                ' defaults ranks one amino acid above another.
                Create_Mix_Output.MinVal = 0 '% of feed protein
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Leu, Ile and Val are the % of feed protein forms. The separate Leucine, Isoleucine
            ' and Valine entries further down carry a plain % note. A bound set on one form does
            ' not apply to the other.
            Case Mix_Outputs_Enum.Leu
                Create_Mix_Output.Output = "Leu"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% of feed protein
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Ile
                Create_Mix_Output.Output = "Ile"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% of feed protein
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Val
                Create_Mix_Output.Output = "Val"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% of feed protein
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' His, like each entry from Met to Trp, accepts any value up to 100 % of feed protein,
            ' so a His of 100 sits exactly on MaxVal and still passes.
            Case Mix_Outputs_Enum.His
                Create_Mix_Output.Output = "His"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% of feed protein
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Phe
                Create_Mix_Output.Output = "Phe"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% of feed protein
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Trp is the last of the ten % of feed protein entries, Met through Trp, and all ten
            ' start hidden and out of the optimization.
            Case Mix_Outputs_Enum.Trp
                Create_Mix_Output.Output = "Trp"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% of feed protein
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Leucine, Isoleucine and Valine are distinct outputs from Leu, Ile and Val above and
            ' are noted in plain %.
            Case Mix_Outputs_Enum.Leucine
                Create_Mix_Output.Output = "Leucine"
                Create_Mix_Output.SafeMinVal = 0
                ' Leucine carries a plain % note, so its ceiling of 100 is not a share of feed
                ' protein as Leu's is.
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Isoleucine
                Create_Mix_Output.Output = "Isoleucine"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Valine
                Create_Mix_Output.Output = "Valine"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' EE is the base that TFA_EE and Pigment are expressed against.
            Case Mix_Outputs_Enum.EE
                Create_Mix_Output.Output = "EE"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                ' EE is bounded 0–100 on its own. Its value does not scale the bounds of TFA_EE or
                ' Pigment, which keep their fixed 0 and 100 whatever EE is.
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' TFA_EE is % of ether extract, while TFA_DM is % of sample. For example, a TFA_EE of
            ' 60 in an ether extract that is 5% of the sample equals a TFA_DM of 3. The bounds
            ' here apply to each basis separately.
            Case Mix_Outputs_Enum.TFA_EE
                Create_Mix_Output.Output = "TFA_EE"
                Create_Mix_Output.SafeMinVal = 0
                ' TFA_EE can sit at its ceiling while TFA_DM stays low: TFA_EE 100 with EE at 2
                ' gives a TFA_DM of 100 × 2 / 100 = 2, since the two use different bases.
                Create_Mix_Output.MinVal = 0 '% of Ether Extract
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.TFA_DM
                Create_Mix_Output.Output = "TFA_DM"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% of Sample (if Min<>0 than Conc max MUST be <1
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Glycerol has plain percent bounds.
            Case Mix_Outputs_Enum.Glycerol
                Create_Mix_Output.Output = "Glycerol"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Pigment is noted as % of EE, so its 0–100 range is a share of the ether extract, not
            ' of the ration.
            Case Mix_Outputs_Enum.Pigment
                Create_Mix_Output.Output = "Pigment"
                Create_Mix_Output.SafeMinVal = 0
                ' With EE at 4, a Pigment of 25 % of EE stands for 25 × 4 / 100 = 1 on the sample
                ' scale. The 0–100 bound checks the 25.
                Create_Mix_Output.MinVal = 0 '% of EE
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' C12_0 through OtherLipid are each noted as % Total. Each is bounded 0–100 on its
            ' own, and nothing here requires them to sum to 100.
            Case Mix_Outputs_Enum.C12_0
                Create_Mix_Output.Output = "C12_0"
                Create_Mix_Output.SafeMinVal = 0
                ' For example, C16_0 at 30, C18_1_Cis at 40 and C18_2 at 45 each pass their own
                ' bounds although they sum to 115 % Total.
                Create_Mix_Output.MinVal = 0 '% Total
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.C14_0
                Create_Mix_Output.Output = "C14_0"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Total
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.C16_0
                Create_Mix_Output.Output = "C16_0"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Total
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.C16_1
                Create_Mix_Output.Output = "C16_1"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Total
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.C18_0
                Create_Mix_Output.Output = "C18_0"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Total
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.C18_1_Trans
                Create_Mix_Output.Output = "C18_1_Trans"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Total
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' C18_1_Trans and C18_1_Cis are bounded apart, so Trans at 5 and Cis at 98 each pass
            ' even though together they exceed 100.
            Case Mix_Outputs_Enum.C18_1_Cis
                Create_Mix_Output.Output = "C18_1_Cis"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Total
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.C18_2
                Create_Mix_Output.Output = "C18_2"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Total
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.C18_3
                Create_Mix_Output.Output = "C18_3"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Total
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' OtherLipid is the tenth and last % Total entry in the run that starts at C12_0.
            Case Mix_Outputs_Enum.OtherLipid
                Create_Mix_Output.Output = "OtherLipid"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Total
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' NEl_3X has a ceiling of 1000, ten times that of the percent entries. It is the only
            ' nutrient outside the medication group with that wider range.
            Case Mix_Outputs_Enum.NEl_3X
                Create_Mix_Output.Output = "NEl_3X"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                ' With MaxVal at 1000, an NEl_3X of 250, which would exceed the 100 ceiling of the
                ' percent entries, still lies inside its range.
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Ca
                Create_Mix_Output.Output = "Ca"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.P
                Create_Mix_Output.Output = "P"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Mg
                Create_Mix_Output.Output = "Mg"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.K
                Create_Mix_Output.Output = "K"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.S
                Create_Mix_Output.Output = "S"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Na
                Create_Mix_Output.Output = "Na"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Cl
                Create_Mix_Output.Output = "Cl"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Fe
                Create_Mix_Output.Output = "Fe"
                Create_Mix_Output.SafeMinVal = 0
                ' Fe here, Fe_Added and Organic_Fe further down are three separate objects, each
                ' bounded 0–100 on its own. This function never adds their values together.
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Zn
                Create_Mix_Output.Output = "Zn"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Cu
                Create_Mix_Output.Output = "Cu"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Mn
                Create_Mix_Output.Output = "Mn"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Se is on a % DM basis and Org_Selenium on mg/kg, both with a ceiling of 100. Since 1
            ' % is 10000 mg/kg, Org_Selenium's 100 mg/kg equals only 0.01 %.
            Case Mix_Outputs_Enum.Se
                Create_Mix_Output.Output = "Se"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Co
                Create_Mix_Output.Output = "Co"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.I
                Create_Mix_Output.Output = "I"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' VitA, VitD and VitE also carry the % DM note and the 0–100 range.
            Case Mix_Outputs_Enum.VitA
                Create_Mix_Output.Output = "VitA"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.VitD
                Create_Mix_Output.Output = "VitD"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' VitE here, VitE_Added and Natural_Vit_E are three entries with the same 0 and 100
            ' bounds. A VitE of 60 and a Natural_Vit_E of 60 are checked separately.
            Case Mix_Outputs_Enum.VitE
                Create_Mix_Output.Output = "VitE"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Monensin through Zinc_Bacitracin are noted in mg/lb with a 0–1000 range. Their
            ' ceiling is ten times that of the percent entries, so a dose above 1000 mg/lb falls
            ' outside the safe bounds.
            Case Mix_Outputs_Enum.Monensin
                ' Monensin and Lasalocid are separate entries, so a Monensin of 300 and a
                ' Lasalocid of 300 each pass their own 1000 ceiling; nothing here caps the two
                ' together.
                Create_Mix_Output.Output = "Monensin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                ' The mg/lb group holds eleven entries, Monensin through Zinc_Bacitracin, and
                ' every one of them is written with the same 0, 0, 1000 and 1000.
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Lasalocid
                Create_Mix_Output.Output = "Lasalocid"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Decoquinate
                Create_Mix_Output.Output = "Decoquinate"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Yeast sits in the mg/lb group with the 1000 ceiling, while Enzymes and Toxin_Binders
            ' further down have no unit noted and stop at 100.
            Case Mix_Outputs_Enum.Yeast
                Create_Mix_Output.Output = "Yeast"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Beta_Agonist is bounded 0–1000 mg/lb, while Zilpaterol further down has no note and
            ' a ceiling of 100. The two are independent entries, each with its own bounds.
            Case Mix_Outputs_Enum.Beta_Agonist
                Create_Mix_Output.Output = "Beta_Agonist"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Virginiamycin
                Create_Mix_Output.Output = "Virginiamycin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Aureomycin
                Create_Mix_Output.Output = "Aureomycin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Chlortetracycline
                Create_Mix_Output.Output = "Chlortetracycline"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Chlortetracycline and Oxytetracycline each get the full 0–1000 range, so values of
            ' 700 for both pass although they add to 1400 mg/lb.
            Case Mix_Outputs_Enum.Oxytetracycline
                Create_Mix_Output.Output = "Oxytetracycline"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Salinomycin
                Create_Mix_Output.Output = "Salinomycin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Zinc_Bacitracin is bounded in mg/lb like the rest of its group and has no tie to Zn
            ' or Zn_Added, which carry % DM with a ceiling of 100.
            Case Mix_Outputs_Enum.Zinc_Bacitracin
                Create_Mix_Output.Output = "Zinc_Bacitracin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/lb
                Create_Mix_Output.MaxVal = 1000
                Create_Mix_Output.SafeMaxVal = 1000
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Niacin and Biotin have no unit noted and use the 0–100 range.
            Case Mix_Outputs_Enum.Niacin
                Create_Mix_Output.Output = "Niacin"
                Create_Mix_Output.SafeMinVal = 0
                ' Niacin's MinVal has no unit note, unlike Niacin_Added's %DM, so the same number
                ' 50 would be read on different bases for the two.
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Biotin receives the same six values as Niacin and has no unit note either, so only
            ' Output separates the two returned objects.
            Case Mix_Outputs_Enum.Biotin
                Create_Mix_Output.Output = "Biotin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Choline through Org_Cobalt are noted in mg/kg with a ceiling of 100, which works out
            ' to about 45 mg/lb. That is much lower than the 1000 mg/lb ceiling of the medication
            ' group above.
            Case Mix_Outputs_Enum.Choline
                Create_Mix_Output.Output = "Choline"
                Create_Mix_Output.SafeMinVal = 0
                ' A Choline of 100 mg/kg is 0.01 %, since 1 % is 10000 mg/kg. This ceiling
                ' therefore stands for a far smaller share than the 100 of the % entries.
                Create_Mix_Output.MinVal = 0 ' mg/kg
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Chromium
                Create_Mix_Output.Output = "Chromium"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/kg
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Chromium and Org_Chromium share the mg/kg range but are separate entries, so 60 of
            ' each passes even though together they reach 120 mg/kg.
            Case Mix_Outputs_Enum.Org_Chromium
                Create_Mix_Output.Output = "Org_Chromium"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/kg
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Org_Zinc is in mg/kg while Zn is in % DM, so the same ceiling of 100 stands for
            ' amounts ten thousand times apart on the two entries.
            Case Mix_Outputs_Enum.Org_Zinc
                Create_Mix_Output.Output = "Org_Zinc"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/kg
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Org_Copper
                Create_Mix_Output.Output = "Org_Copper"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/kg
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Org_Manganese
                Create_Mix_Output.Output = "Org_Manganese"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/kg
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Org_Selenium
                Create_Mix_Output.Output = "Org_Selenium"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/kg
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Org_Cobalt is the eighth and last mg/kg entry in the run that starts at Choline.
            Case Mix_Outputs_Enum.Org_Cobalt
                Create_Mix_Output.Output = "Org_Cobalt"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 ' mg/kg
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Enzymes, Toxin_Binders and Flavor have no unit noted and share the 0–100 range.
            Case Mix_Outputs_Enum.Enzymes
                Create_Mix_Output.Output = "Enzymes"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Toxin_Binders is bounded apart from every toxin entry further down. A Toxin_Binders
            ' value sets no limit on Aflatoxin_B1 or Vomitoxin.
            Case Mix_Outputs_Enum.Toxin_Binders
                Create_Mix_Output.Output = "Toxin_Binders"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Flavor
                Create_Mix_Output.Output = "Flavor"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' DCAD1 and DCAD2 are the only entries whose bounds go below zero: -200 to 500
            ' mEq/100g DM. A value of -50 passes here but would fall under the 0 floor of
            ' Inputted_DCAD1.
            Case Mix_Outputs_Enum.DCAD1
                Create_Mix_Output.Output = "DCAD1"
                ' SafeMinVal here is -200 rather than 0, and MinVal matches it, so a DCAD1 of -150
                ' lies inside both the SafeMinVal–SafeMaxVal and the MinVal–MaxVal pair.
                Create_Mix_Output.SafeMinVal = -200
                Create_Mix_Output.MinVal = -200 'mEq/100g DM
                ' From -200 up to 500 the range spans 700 mEq/100g DM, seven times the width of a
                ' 0–100 entry.
                Create_Mix_Output.MaxVal = 500
                Create_Mix_Output.SafeMaxVal = 500
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' DCAD2 repeats DCAD1's values exactly. Each call builds its own object, so a limit
            ' later set on a DCAD1 object does not appear on a DCAD2 object.
            Case Mix_Outputs_Enum.DCAD2
                Create_Mix_Output.Output = "DCAD2"
                Create_Mix_Output.SafeMinVal = -200
                Create_Mix_Output.MinVal = -200 'mEq/100g DM
                Create_Mix_Output.MaxVal = 500
                Create_Mix_Output.SafeMaxVal = 500
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Inputted_DCAD1 and Inputted_DCAD2 are noted in plain mEq with a floor of 0 and a
            ' ceiling of 100. They differ in both unit and range from DCAD1 and DCAD2, so limits
            ' cannot be moved between the two pairs.
            Case Mix_Outputs_Enum.Inputted_DCAD1
                Create_Mix_Output.Output = "Inputted_DCAD1"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 'mEq
                ' An Inputted_DCAD1 of 120 exceeds this ceiling of 100, while a DCAD1 of 120 lies
                ' inside its -200 to 500 range.
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Inputted_DCAD2 mirrors Inputted_DCAD1: floor 0, ceiling 100, hidden and out of the
            ' optimization.
            Case Mix_Outputs_Enum.Inputted_DCAD2
                Create_Mix_Output.Output = "Inputted_DCAD2"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 'mEq
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Ca_Added through VitE_Added are separate entries from the base mineral and vitamin
            ' entries above. Both sets exist side by side, each bounded 0–100 % DM.
            Case Mix_Outputs_Enum.Ca_Added
                Create_Mix_Output.Output = "Ca_Added"
                Create_Mix_Output.SafeMinVal = 0
                ' Ca at 0.8 and Ca_Added at 0.3 can be held at the same time, and each object is
                ' checked only against its own 0–100.
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.P_Added
                Create_Mix_Output.Output = "P_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Mg_Added
                Create_Mix_Output.Output = "Mg_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.K_Added
                Create_Mix_Output.Output = "K_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.S_Added
                Create_Mix_Output.Output = "S_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Na_Added
                Create_Mix_Output.Output = "Na_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Cl_Added
                Create_Mix_Output.Output = "Cl_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0  '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Fe_Added
                Create_Mix_Output.Output = "Fe_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Zn_Added
                Create_Mix_Output.Output = "Zn_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Cu_Added
                Create_Mix_Output.Output = "Cu_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Mn_Added
                Create_Mix_Output.Output = "Mn_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Se_Added
                Create_Mix_Output.Output = "Se_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Co_Added
                Create_Mix_Output.Output = "Co_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.I_Added
                Create_Mix_Output.Output = "I_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.VitA_Added
                Create_Mix_Output.Output = "VitA_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.VitD_Added
                Create_Mix_Output.Output = "VitD_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' VitE_Added closes the _Added run. With VitA_Added and VitD_Added it pairs with VitA,
            ' VitD and VitE, and the two sets carry identical values.
            Case Mix_Outputs_Enum.VitE_Added
                Create_Mix_Output.Output = "VitE_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Niacin_Added is separate from Niacin and carries a % DM note where Niacin has none.
            Case Mix_Outputs_Enum.Niacin_Added
                Create_Mix_Output.Output = "Niacin_Added"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '%DM
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Choline_Added
                Create_Mix_Output.Output = "Choline_Added"
                Create_Mix_Output.SafeMinVal = 0
                ' Choline_Added is noted as a % pseudo nutrient while Choline is noted in mg/kg,
                ' so the same ceiling of 100 does not describe the same amount on the two entries.
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for calculating TDN, NEm, NEg of ind ingredients during Peel
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' From here through Neomycin_Base, the notes mark pseudo nutrients used for Mix
            ' Outputs creation. They get the same hidden, non-optimized 0–100 defaults as real
            ' nutrients, so only the notes set them apart, not the field values.
            Case Mix_Outputs_Enum.Inputted_RUP
                Create_Mix_Output.Output = "Inputted_RUP"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Urea here and NPN above are separate entries with separate 0–100 ranges. A Urea of 1
            ' places no bound on NPN.
            Case Mix_Outputs_Enum.Urea
                Create_Mix_Output.Output = "Urea"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Vegetable_Fat is bounded apart from EE and the fatty-acid entries, and none of their
            ' values feeds into its 0 and 100.
            Case Mix_Outputs_Enum.Vegetable_Fat
                Create_Mix_Output.Output = "Vegetable_Fat"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Animal_Protein is a % pseudo nutrient kept apart from CP, so an Animal_Protein of 5
            ' places no bound on CP.
            Case Mix_Outputs_Enum.Animal_Protein
                Create_Mix_Output.Output = "Animal_Protein"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Inputted_NEg, Inputted_NEm and Inputted_TDN share the 0–100 bounds of the percent
            ' entries.
            Case Mix_Outputs_Enum.Inputted_NEg
                ' Inputted_NEg, Inputted_NEm and Inputted_TDN stop at 100 while NEl_3X reaches
                ' 1000, so a value of 150 passes NEl_3X's range but not these.
                Create_Mix_Output.Output = "Inputted_NEg"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Inputted_NEm
                Create_Mix_Output.Output = "Inputted_NEm"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Inputted_TDN
                Create_Mix_Output.Output = "Inputted_TDN"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Salt is bounded separately from Na and Cl and from Na_Added and Cl_Added. A Salt of
            ' 1 sets no limit on any of them.
            Case Mix_Outputs_Enum.Salt
                Create_Mix_Output.Output = "Salt"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Organic_Fe is its own entry, apart from Fe and Fe_Added.
            Case Mix_Outputs_Enum.Organic_Fe
                Create_Mix_Output.Output = "Organic_Fe"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Carotene and Beta_Carotene are two distinct entries with identical defaults.
            Case Mix_Outputs_Enum.Carotene
                Create_Mix_Output.Output = "Carotene"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Beta_Carotene
                Create_Mix_Output.Output = "Beta_Carotene"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Thiamine
                Create_Mix_Output.Output = "Thiamine"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Amprolium through Neomycin_Base are bounded 0–100. They do not get the 0–1000 mg/lb
            ' range of the Monensin group.
            Case Mix_Outputs_Enum.Amprolium
                Create_Mix_Output.Output = "Amprolium"
                Create_Mix_Output.SafeMinVal = 0
                ' A value of 200 would pass Monensin's 0–1000 range but lies above Amprolium's
                ' ceiling of 100.
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Bambermycin
                Create_Mix_Output.Output = "Bambermycin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Fenbendazole
                Create_Mix_Output.Output = "Fenbendazole"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.MGA
                Create_Mix_Output.Output = "MGA"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Neomycin_Base ends the run of % pseudo nutrient notes. The Cases after it carry no
            ' unit note on MinVal.
            Case Mix_Outputs_Enum.Neomycin_Base
                Create_Mix_Output.Output = "Neomycin_Base"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0 '% Psuedo nutrient for Mix Outputs Creation
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Rabon through CHO_C carry no unit note. All of them are bounded 0–100, hidden and
            ' out of the optimization.
            Case Mix_Outputs_Enum.Rabon
                Create_Mix_Output.Output = "Rabon"
                Create_Mix_Output.SafeMinVal = 0
                ' MinVal has no unit note here, so the 0 and 100 bounds in this block carry no
                ' stated basis.
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Rumatel
                Create_Mix_Output.Output = "Rumatel"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Tylosin and Tilmicosin get 0–100 here, not the 0–1000 mg/lb of the Monensin group,
            ' so a value of 300 would pass there and fail here.
            Case Mix_Outputs_Enum.Tylosin
                Create_Mix_Output.Output = "Tylosin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Tilmicosin
                Create_Mix_Output.Output = "Tilmicosin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.EDDI
                Create_Mix_Output.Output = "EDDI"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Altosid
                Create_Mix_Output.Output = "Altosid"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Clarifly
                Create_Mix_Output.Output = "Clarifly"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Zilpaterol
                Create_Mix_Output.Output = "Zilpaterol"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Natural_Vit_E is separate from VitE and VitE_Added and keeps its own bounds.
            Case Mix_Outputs_Enum.Natural_Vit_E
                Create_Mix_Output.Output = "Natural_Vit_E"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.TSI
                Create_Mix_Output.Output = "TSI"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' The Output string spells Gosypol exactly as the enum member does. Changing only one
            ' of the two would break the match.
            Case Mix_Outputs_Enum.Gosypol
                Create_Mix_Output.Output = "Gosypol"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' DHA and EPA can each reach 100 on their own: DHA 60 and EPA 60 both pass although
            ' they sum to 120.
            Case Mix_Outputs_Enum.DHA
                Create_Mix_Output.Output = "DHA"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' DHA and EPA are not part of the % Total fatty acid group above and have no basis
            ' noted.
            Case Mix_Outputs_Enum.EPA
                Create_Mix_Output.Output = "EPA"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Molybdenum is kept apart from the trace mineral block and has no unit noted.
            Case Mix_Outputs_Enum.Molybdenum
                Create_Mix_Output.Output = "Molybdenum"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Aflatoxin_B1 through Citrinin have no unit noted. Each is bounded 0–100 separately,
            ' and no combined limit across them is set here.
            Case Mix_Outputs_Enum.Aflatoxin_B1
                ' For example, Aflatoxin_B1 at 50 and Aflatoxin_B2 at 60 each pass alone although
                ' they add to 110.
                Create_Mix_Output.Output = "Aflatoxin_B1"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Aflatoxin_B2
                Create_Mix_Output.Output = "Aflatoxin_B2"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Aflatoxin_G1
                Create_Mix_Output.Output = "Aflatoxin_G1"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Aflatoxin_G2
                Create_Mix_Output.Output = "Aflatoxin_G2"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Vomitoxin, DON_3_Acetyl and DON_15_Acetyl are three separate entries, each with its
            ' own bounds.
            Case Mix_Outputs_Enum.Vomitoxin
                Create_Mix_Output.Output = "Vomitoxin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.DON_3_Acetyl
                Create_Mix_Output.Output = "DON_3_Acetyl"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.DON_15_Acetyl
                Create_Mix_Output.Output = "DON_15_Acetyl"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Zearalenone
                Create_Mix_Output.Output = "Zearalenone"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Ochratoxin
                Create_Mix_Output.Output = "Ochratoxin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.T2
                Create_Mix_Output.Output = "T2"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Fumonisin_B1, B2 and B3 each get 0–100 separately, so B1 80, B2 30 and B3 10 pass
            ' even though they total 120.
            Case Mix_Outputs_Enum.Fumonisin_B1
                Create_Mix_Output.Output = "Fumonisin_B1"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Fumonisin_B2
                Create_Mix_Output.Output = "Fumonisin_B2"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Fumonisin_B3
                Create_Mix_Output.Output = "Fumonisin_B3"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Mold is bounded separately from every named toxin entry, and its 0–100 range does
            ' not depend on theirs.
            Case Mix_Outputs_Enum.Mold
                Create_Mix_Output.Output = "Mold"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Ergot
                Create_Mix_Output.Output = "Ergot"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Slaframine
                Create_Mix_Output.Output = "Slaframine"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Patulin
                Create_Mix_Output.Output = "Patulin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.Citrinin
                Create_Mix_Output.Output = "Citrinin"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' P_Avail is separate from P and P_Added and has its own 0–100 range.
            Case Mix_Outputs_Enum.P_Avail
                ' A P_Avail of 0.9 next to a P of 0.4 is not rejected here, since P_Avail is
                ' compared only with its own 0 and 100 and never with P.
                Create_Mix_Output.Output = "P_Avail"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' uNDF is separate from NDF and the dNDF entries.
            Case Mix_Outputs_Enum.uNDF
                ' A uNDF of 20 and an NDF of 15 both pass. Nothing here requires uNDF to stay at
                ' or below NDF.
                Create_Mix_Output.Output = "uNDF"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' Each digestion-time entry from dNDF_x through dNDF_240HR is bounded on its own.
            ' Nothing here orders them, for example by requiring dNDF_12HR to stay at or below
            ' dNDF_240HR.
            Case Mix_Outputs_Enum.dNDF_x
                Create_Mix_Output.Output = "dNDF_x"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' dStarch2 and dStarch7 are two independent entries with identical defaults.
            Case Mix_Outputs_Enum.dStarch2
                Create_Mix_Output.Output = "dStarch2"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.dStarch7
                Create_Mix_Output.Output = "dStarch7"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.dNDF_12HR
                Create_Mix_Output.Output = "dNDF_12HR"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.dNDF_30HR
                Create_Mix_Output.Output = "dNDF_30HR"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.dNDF_72HR
                Create_Mix_Output.Output = "dNDF_72HR"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.dNDF_120HR
                Create_Mix_Output.Output = "dNDF_120HR"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' dNDF_240HR gets no wider range than dNDF_12HR; both stop at 100.
            Case Mix_Outputs_Enum.dNDF_240HR
                Create_Mix_Output.Output = "dNDF_240HR"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' This entry and the next are two independent outputs with identical 0–100 defaults
            ' and no unit note. Only their Output strings tell them apart.
            Case Mix_Outputs_Enum.RUN_Ross
                Create_Mix_Output.Output = "RUN_Ross"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            Case Mix_Outputs_Enum.IUN_Ross
                Create_Mix_Output.Output = "IUN_Ross"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                Create_Mix_Output.Visible = False
            ' CHO_C is the last case handled. Any enum member added after it returns with
            ' constructor defaults until a Case is written for it.
            Case Mix_Outputs_Enum.CHO_C
                Create_Mix_Output.Output = "CHO_C"
                Create_Mix_Output.SafeMinVal = 0
                Create_Mix_Output.MinVal = 0
                Create_Mix_Output.MaxVal = 100
                Create_Mix_Output.SafeMaxVal = 100
                Create_Mix_Output.InOpt = False
                ' After this last Case, control reaches the closing And. For CHO_C the result is
                ' False whatever Visible the caller passed, because False And True is False.
                Create_Mix_Output.Visible = False
        End Select

        ' A caller passing Visible = False hides the output even where the case default shows it.
        Create_Mix_Output.Visible = Create_Mix_Output.Visible And Visible

    End Function
End Module
