''' <summary>
''' Read-only copy of one clsRumen result set. Every field is set only in New, and no member writes
''' it afterwards, so an instance never changes once built. Each value is a Single held in the field
''' itself. Later changes to the source object do not reach this copy, so take a new snapshot to see
''' them.
''' </summary>
Public Class clsCR_Rumen
    ''' <summary>
    ''' Adding a value takes three edits kept in step: a field here, a ReadOnly property below and
    ''' an assignment in New. A field left out of New stays at the Single default of 0, and a report
    ''' cannot tell that apart from a real zero result.
    ''' </summary>
    Private _kpForage As Single
    ''' <summary>
    ''' The fields carry no ReadOnly modifier, so the language does not stop a later method of this
    ''' class from assigning one. The snapshot stays fixed only while New remains the sole writer.
    ''' Any new member that assigns a field would let a report see a value the source never held
    ''' when the snapshot was taken.
    ''' </summary>
    Private _kpConc As Single
    ''' <summary>
    ''' The class declares no Equals, GetHashCode or comparison member. Two snapshots holding
    ''' identical numbers are therefore still different objects to Equals and to Is, so comparing
    ''' two result sets means comparing their properties one by one.
    ''' </summary>
    Private _kpLiquid As Single
    ''' <summary>
    ''' _pH holds whatever the source's pH member returned when New ran. It is one stored Single,
    ''' not a series, so if the source's pH changes after this instance is built, _pH keeps the
    ''' earlier figure.
    ''' </summary>
    Private _pH As Single
    Private _FC_kd_Adj As Single
    Private _PepUptakeCoef As Single
    ''' <summary>
    ''' The degraded RDC fields run A1 to A4, B1, B2, the pool B3 and C. The undegraded RUC fields
    ''' further down run A1 to A4, B1, B2, B3 and C. The degraded side has two B3 figures
    ''' (_TotalPool_RDCB3 here and _TotalRDCB3 after the nitrogen totals), while the undegraded side
    ''' has one.
    ''' </summary>
    Private _TotalRDCA1 As Single
    Private _TotalRDCA2 As Single
    Private _TotalRDCA3 As Single
    Private _TotalRDCA4 As Single
    Private _TotalRDCB1 As Single
    Private _TotalRDCB2 As Single
    Private _TotalPool_RDCB3 As Single
    Private _TotalRDCC As Single
    ''' <summary>
    ''' _TotalRDPA starts the degraded protein block: A, three B fractions in both unadjusted and
    ''' plain form, C, EP and the overall _TotalRDP. The undegraded block has only A, B1 to B3 and
    ''' C, with no EP, no unadjusted pair and no overall total, so a report that pairs the two sides
    ''' row by row has gaps to fill itself.
    ''' </summary>
    Private _TotalRDPA As Single
    Private _TotalRDPB1_UnAdj As Single
    Private _TotalRDPB2_UnAdj As Single
    Private _TotalRDPB3_UnAdj As Single
    Private _TotalRDPB1 As Single
    Private _TotalRDPB2 As Single
    Private _TotalRDPB3 As Single
    Private _TotalRDPC As Single
    ''' <summary>
    ''' _TotalRDPEP has two relatives held separately, _TotalRDPEP_NFC_Avail and _TotalRDPEP_v5Pep.
    ''' All three are copied from distinct source members, so the property a report reads decides
    ''' which source figure it shows.
    ''' </summary>
    Private _TotalRDPEP As Single
    ''' <summary>
    ''' In the field list and in New, _TotalRDP comes straight after _TotalRDPEP. The TotalRDP
    ''' property, however, is declared later, after three of the _v5Pep properties. When checking
    ''' that field, property and assignment all exist for a value, match them by name, not by
    ''' position.
    ''' </summary>
    Private _TotalRDP As Single
    ''' <summary>
    ''' The four _NFC_Avail fields cover B1, B2, B3 and EP only, with none for A or C. A loop over
    ''' all RDP fractions that expects an _NFC_Avail companion for each will find none for those
    ''' two.
    ''' </summary>
    Private _TotalRDPB1_NFC_Avail As Single
    Private _TotalRDPB2_NFC_Avail As Single
    Private _TotalRDPB3_NFC_Avail As Single
    Private _TotalRDPEP_NFC_Avail As Single
    ''' <summary>
    ''' _PepRawRatio and _PepCorrectedRatio are two separate copied figures. Nothing here computes
    ''' the corrected one from the raw one, so a snapshot can show any pair of values the source
    ''' reports, with no relation enforced between them.
    ''' </summary>
    Private _PepRawRatio As Single
    Private _PepCorrectedRatio As Single
    Private _PepIMP As Single
    Private _YldNFC_Adj As Single
    ''' <summary>
    ''' The three energy-allowance fields (FCBact, NFCBact and Bact) are each copied and never
    ''' summed here. If the source reports 5 and 3 for the first two and 8.4 for Bact, the snapshot
    ''' keeps 8.4, not 8.
    ''' </summary>
    Private _Total_EnergyAllow_FCBact As Single
    Private _Total_EnergyAllow_NFCBact As Single
    Private _TotalNFCBact_v5Pep As Single
    Private _TotalNFCBactPepUptake_v5Pep As Single
    Private _TotalRDPEP_v5Pep As Single
    Private _LiqGrowthRate_v5Pep As Single
    Private _DisappearanceTime_v5Pep As Single
    Private _Total_EnergyAllow_Bact As Single
    ''' <summary>
    ''' These eleven peptide fields form two sets with parallel names plus two per-prefixed figures.
    ''' The DailyPep_ set holds uptake, passage, account and an N uptake, required and balance. The
    ''' plain Pep set holds uptake, required and balance. perPepUptake and perPepReq stand apart.
    ''' Each is read from its own source member, so a report must pick the set it means.
    ''' </summary>
    Private _perPepUptake As Single
    Private _DailyPepUptake As Single
    Private _DailyPepPassage As Single
    Private _DailyPepAccount As Single
    Private _DailyPep_N_Uptake As Single
    Private _DailyPep_N_Required As Single
    Private _DailyPep_N_Balance As Single
    ''' <summary>
    ''' _PepUptake, _PepRequired and _PepBalance form a triple, but the balance is read from the
    ''' source, not worked out as uptake minus required. For example, a source reporting 10 and 8
    ''' with a balance of 1.5 gives a snapshot that shows exactly 10, 8 and 1.5.
    ''' </summary>
    Private _PepUptake As Single
    Private _PepRequired As Single
    Private _PepBalance As Single
    Private _perPepReq As Single
    ''' <summary>
    ''' The ammonia block copies supply pieces (_Peptide_NH3, _Diet_NH3, _Recycled_NH3), a supply
    ''' total, requirement figures and a per-prefixed ratio as separate values. _NH3_Supply is not
    ''' rebuilt here from the three pieces, so their sum and the stored total differ by whatever gap
    ''' the source leaves.
    ''' </summary>
    Private _NFCBact_NH3_Required As Single
    Private _Peptide_NH3 As Single
    Private _Diet_NH3 As Single
    Private _Recycled_NH3 As Single
    Private _N_Allowable_Bact As Single
    Private _NH3_Supply As Single
    Private _NH3_Required As Single
    Private _perNH3Req As Single
    ''' <summary>
    ''' The FCBact_NH3 triple (available, required, balance) and the four Total_N_ fields below
    ''' follow the same rule. Each member, including the balance and the _Per figure, is a stored
    ''' copy, so a later change to any one of them in the source reaches a report only through a new
    ''' snapshot.
    ''' </summary>
    Private _FCBact_NH3_Available As Single
    Private _FCBact_NH3_Required As Single
    Private _FCBact_NH3_Balance As Single
    Private _Total_N_Available As Single
    Private _Total_N_Required As Single
    Private _Total_N_Balance As Single
    Private _Total_N_Balance_Per As Single
    ''' <summary>
    ''' _Total_N_Limit_RDCB3 is assigned just before _TotalRDCB3 in New, but both are plain reads.
    ''' This class applies no limit from one to the other, so _TotalRDCB3 can exceed the limit
    ''' figure if the source reports it that way.
    ''' </summary>
    Private _Total_N_Limit_RDCB3 As Single
    Private _TotalRDCB3 As Single
    'Rumen Undegraded Balances
    Private _TotalRUCA1 As Single
    ''' <summary>
    ''' The undegraded carbohydrate fields (RUC A1 to A4, B1 to B3 and C) and protein fields (RUP A,
    ''' B1 to B3 and C) each hold one copied figure. No field in this group holds a sum across
    ''' fractions, so a caller needing a total must add the parts itself.
    ''' </summary>
    Private _TotalRUCA2 As Single
    Private _TotalRUCA3 As Single
    Private _TotalRUCA4 As Single
    Private _TotalRUCB1 As Single
    Private _TotalRUCB2 As Single
    Private _TotalRUCB3 As Single
    Private _TotalRUCC As Single
    Private _TotalRUPA As Single
    Private _TotalRUPB1 As Single
    Private _TotalRUPB2 As Single
    Private _TotalRUPB3 As Single
    Private _TotalRUPC As Single
    Private _TotalFCBact As Single
    Private _TotalNFCBact As Single
    Private _TotalBact As Single
    Private _Total_EE_RumenDeg As Single
    ''' <summary>
    ''' The Af and Biohyd_Kb fields are declared five each, with the same suffixes in the same
    ''' order: 161, 181_Trans, 181_Cis, 182 and 183. Adding an acid to one family without the other
    ''' breaks that one-to-one pairing.
    ''' </summary>
    Private _Af161 As Single
    Private _Af181_Trans As Single
    Private _Af181_Cis As Single
    Private _Af182 As Single
    Private _Af183 As Single
    Private _Biohyd_Kb161 As Single
    Private _Biohyd_Kb181_Trans As Single
    Private _Biohyd_Kb181_Cis As Single
    Private _Biohyd_Kb182 As Single
    Private _Biohyd_Kb183 As Single
    ''' <summary>
    ''' Lipolysis totals cover ten acid labels (C12_0 through C18_3, then Other), followed by two
    ''' more totals, _Total_Lipolysis_RumenFFA and _Total_Lipolysis_RFTC18. Those two are source
    ''' members in their own right. This class does not add up the ten to produce either of them.
    ''' </summary>
    Private _Total_Lipolysis_C12_0 As Single
    Private _Total_Lipolysis_C14_0 As Single
    Private _Total_Lipolysis_C16_0 As Single
    Private _Total_Lipolysis_C16_1 As Single
    Private _Total_Lipolysis_C18_0 As Single
    Private _Total_Lipolysis_C18_1_Trans As Single
    Private _Total_Lipolysis_C18_1_Cis As Single
    Private _Total_Lipolysis_C18_2 As Single
    Private _Total_Lipolysis_C18_3 As Single
    Private _Total_Lipolysis_Other As Single
    Private _Total_Lipolysis_RumenFFA As Single
    Private _Total_Lipolysis_RFTC18 As Single
    ''' <summary>
    ''' _Total_FermentableCHO sits between the lipolysis and de novo groups and is the only
    ''' carbohydrate figure in this stretch. It is copied like the rest and is not linked here to
    ''' _CHO_Degraded or to the fermentation fields further down.
    ''' </summary>
    Private _Total_FermentableCHO As Single
    Private _Total_Denovo_C16_0 As Single
    Private _Total_Denovo_C16_1 As Single
    Private _Total_Denovo_Other As Single
    ''' <summary>
    ''' The Total_Biohyd_ fields here list nine labels and leave out C18_0, which is declared after
    ''' the de novo C18_0 totals and is followed by _Total_Biohyd_TotalTFA. Code that walks these
    ''' fields in declaration order meets C18_0 out of place.
    ''' </summary>
    Private _Total_Biohyd_C12_0 As Single
    Private _Total_Biohyd_C14_0 As Single
    Private _Total_Biohyd_C16_0 As Single
    Private _Total_Biohyd_C16_1 As Single
    Private _Total_Biohyd_C18_1_Trans As Single
    Private _Total_Biohyd_C18_1_Cis As Single
    Private _Total_Biohyd_C18_2 As Single
    Private _Total_Biohyd_C18_3 As Single
    Private _Total_Biohyd_Other As Single
    Private _Total_Denovo_RFC18_0 As Single
    Private _Total_Denovo_C18_0 As Single
    Private _Total_Biohyd_C18_0 As Single
    Private _Total_Biohyd_TotalTFA As Single
    Private _Total_Glycerol_Degraded As Single
    Private _Total_Pigment_Degraded As Single
    ''' <summary>
    ''' The composition block has intake figures for Ash, EE, CHO and Protein plus a
    ''' _Total_Mass_Intake, then Degraded, Escape and Balance figures for the same four with no
    ''' total. A report that wants a total for those three groups must add the four parts itself,
    ''' with the small rounding that summing Single values brings.
    ''' </summary>
    Private _Ash_Intake As Single
    Private _EE_Intake As Single
    Private _CHO_Intake As Single
    Private _Protein_Intake As Single
    Private _Total_Mass_Intake As Single
    Private _Ash_Degraded As Single
    Private _EE_Degraded As Single
    Private _CHO_Degraded As Single
    Private _Protein_Degraded As Single
    Private _Ash_Escape As Single
    Private _EE_Escape As Single
    Private _CHO_Escape As Single
    Private _Protein_Escape As Single
    Private _Ash_Balance As Single
    Private _EE_Balance As Single
    Private _CHO_Balance As Single
    Private _Protein_Balance As Single
    ''' <summary>
    ''' The nitrogen inputs (_Diet_N_Intake, _Recycled_N and _N_Intake) and outputs (the bacterial N
    ''' figures, the five RUN_ fractions, _RUP_N and _N_Output) are all copied values. None of them
    ''' is computed from the others in this class.
    ''' </summary>
    Private _Diet_N_Intake As Single
    Private _Recycled_N As Single
    Private _N_Intake As Single
    Private _Bact_FC_N As Single
    Private _Bact_NFC_N As Single
    Private _Bacterial_N As Single
    ''' <summary>
    ''' RUN_ has A, B1, B2, B3 and C, matching the RUP fraction labels. _RUP_N is a separate copied
    ''' figure, not a sum of these five made here.
    ''' </summary>
    Private _RUN_A As Single
    Private _RUN_B1 As Single
    Private _RUN_B2 As Single
    Private _RUN_B3 As Single
    Private _RUN_C As Single
    Private _RUP_N As Single
    Private _N_Output As Single
    Private _N_Balance As Single
    ''' <summary>
    ''' Five per-acid families follow, each over the same ten labels in the same order: Lipolized,
    ''' DeNovo, Biohyd, Escape and Balance. Escape and Balance each add Glycerol and Pigment, giving
    ''' twelve members each. Lipolized, DeNovo and Biohyd stop at Other, giving ten each.
    ''' </summary>
    Private _C12_0_Lipolized As Single
    Private _C14_0_Lipolized As Single
    Private _C16_0_Lipolized As Single
    Private _C16_1_Lipolized As Single
    Private _C18_0_Lipolized As Single
    Private _C18_1_Trans_Lipolized As Single
    Private _C18_1_Cis_Lipolized As Single
    Private _C18_2_Lipolized As Single
    Private _C18_3_Lipolized As Single
    Private _Other_Lipolized As Single
    Private _C12_0_DeNovo As Single
    Private _C14_0_DeNovo As Single
    Private _C16_0_DeNovo As Single
    Private _C16_1_DeNovo As Single
    Private _C18_0_DeNovo As Single
    Private _C18_1_Trans_DeNovo As Single
    Private _C18_1_Cis_DeNovo As Single
    Private _C18_2_DeNovo As Single
    Private _C18_3_DeNovo As Single
    Private _Other_DeNovo As Single
    Private _C12_0_Biohyd As Single
    Private _C14_0_Biohyd As Single
    Private _C16_0_Biohyd As Single
    Private _C16_1_Biohyd As Single
    Private _C18_0_Biohyd As Single
    Private _C18_1_Trans_Biohyd As Single
    Private _C18_1_Cis_Biohyd As Single
    Private _C18_2_Biohyd As Single
    Private _C18_3_Biohyd As Single
    Private _Other_Biohyd As Single
    ''' <summary>
    ''' _Glycerol_Degrd and _Pigment_Degrd sit between the Biohyd and Escape families. Glycerol and
    ''' pigment thus have a degraded figure, an escape figure and a balance, but no lipolized, de
    ''' novo or biohydrogenated one.
    ''' </summary>
    Private _Glycerol_Degrd As Single
    Private _Pigment_Degrd As Single
    Private _C12_0_Escape As Single
    Private _C14_0_Escape As Single
    Private _C16_0_Escape As Single
    Private _C16_1_Escape As Single
    Private _C18_0_Escape As Single
    Private _C18_1_Trans_Escape As Single
    Private _C18_1_Cis_Escape As Single
    Private _C18_2_Escape As Single
    Private _C18_3_Escape As Single
    Private _Other_Escape As Single
    Private _Glycerol_Escape As Single
    Private _Pigment_Escape As Single
    ''' <summary>
    ''' The Balance fields mirror the Escape list one for one, twelve each, in the same order.
    ''' Keeping the two lists aligned lets code that pairs Escape and Balance values by position
    ''' line up acid with acid.
    ''' </summary>
    Private _C12_0_Balance As Single
    Private _C14_0_Balance As Single
    Private _C16_0_Balance As Single
    Private _C16_1_Balance As Single
    Private _C18_0_Balance As Single
    Private _C18_1_Trans_Balance As Single
    Private _C18_1_Cis_Balance As Single
    Private _C18_2_Balance As Single
    Private _C18_3_Balance As Single
    Private _Other_Balance As Single
    Private _Glycerol_Balance As Single
    Private _Pigment_Balance As Single
    Private _FC_RE_TP As Single
    Private _FC_RE_CW As Single
    Private _FC_RE_NA As Single
    Private _FC_RE_Sugar As Single
    Private _FC_RE_StarchLike As Single
    Private _FC_RE_CHO As Single
    Private _FC_RE_EE As Single
    Private _FC_RE_Ash As Single
    Private _NFC_RE_TP As Single
    Private _NFC_RE_CW As Single
    Private _NFC_RE_NA As Single
    Private _NFC_RE_Sugar As Single
    Private _NFC_RE_StarchLike As Single
    Private _NFC_RE_CHO As Single
    Private _NFC_RE_EE As Single
    Private _NFC_RE_Ash As Single
    Private _Micro_RE_TP As Single
    Private _Micro_RE_CW As Single
    Private _Micro_RE_NA As Single
    Private _Micro_RE_Sugar As Single
    Private _Micro_RE_StarchLike As Single
    Private _Micro_RE_CHO As Single
    Private _Micro_RE_EE As Single
    Private _Micro_RE_Ash As Single
    Private _CHO_Ferm_perDM As Single
    Private _CHO_Ferm_perCHO As Single
    Private _NDF_Ferm_perDM As Single
    Private _NDF_Ferm_perNDF As Single
    Private _Starch_Ferm_perDM As Single
    Private _Starch_Ferm_perStarch As Single
    Private _SolFiber_Ferm_perDM As Single
    Private _SolFiber_Ferm_perSolFiber As Single
    Private _Sugar_Ferm_perDM As Single
    Private _Sugar_Ferm_perSugar As Single
    ''' <summary>
    ''' _RDSG stands alone between the fermentation pairs and the two JALNENEX fields. It has no
    ''' companion field and is copied as a single value.
    ''' </summary>
    Private _RDSG As Single
    ''' <summary>
    ''' _JALNENEX_pH is a second pH figure held beside _pH. _JALNENEX_pH_Hrs_Below_5_8 is a Single,
    ''' so a fractional value such as 3.25 is kept as it is rather than rounded to a whole number.
    ''' </summary>
    Private _JALNENEX_pH As Single
    Private _JALNENEX_pH_Hrs_Below_5_8 As Single
    ''' <summary>
    ''' Getters only return the stored field and never go back to the source clsRumen. Reading one
    ''' is cheap and gives the same answer every time.
    ''' </summary>
    Public ReadOnly Property kpForage() As Single
        Get
            Return _kpForage
        End Get
    End Property
    ''' <summary>
    ''' Every property below has the same shape: a ReadOnly Get that returns the field with the same
    ''' name plus a leading underscore. There is no Set, so code outside the class cannot assign a
    ''' value, and Visual Basic reports a compile error if it tries.
    ''' </summary>
    Public ReadOnly Property kpConc() As Single
        Get
            Return _kpConc
        End Get
    End Property
    Public ReadOnly Property kpLiquid() As Single
        Get
            Return _kpLiquid
        End Get
    End Property
    ''' <summary>
    ''' pH returns only the copied _pH. The second pH figure is JALNENEX_pH near the end of this
    ''' list. This class never swaps, averages or otherwise combines the two.
    ''' </summary>
    Public ReadOnly Property pH() As Single
        Get
            Return _pH
        End Get
    End Property
    Public ReadOnly Property FC_kd_Adj() As Single
        Get
            Return _FC_kd_Adj
        End Get
    End Property
    Public ReadOnly Property PepUptakeCoef() As Single
        Get
            Return _PepUptakeCoef
        End Get
    End Property
    ''' <summary>
    ''' Renaming a property changes what callers must write. Yet the field and the New line can keep
    ''' their old names and still compile, so a rename can leave the three names for one value out
    ''' of step without any error.
    ''' </summary>
    Public ReadOnly Property TotalRDCA1() As Single
        Get
            Return _TotalRDCA1
        End Get
    End Property
    Public ReadOnly Property TotalRDCA2() As Single
        Get
            Return _TotalRDCA2
        End Get
    End Property
    Public ReadOnly Property TotalRDCA3() As Single
        Get
            Return _TotalRDCA3
        End Get
    End Property
    Public ReadOnly Property TotalRDCA4() As Single
        Get
            Return _TotalRDCA4
        End Get
    End Property
    Public ReadOnly Property TotalRDCB1() As Single
        Get
            Return _TotalRDCB1
        End Get
    End Property
    Public ReadOnly Property TotalRDCB2() As Single
        Get
            Return _TotalRDCB2
        End Get
    End Property
    ''' <summary>
    ''' TotalPool_RDCB3 and TotalRDCB3 are both public and return different fields. A caller that
    ''' wants a B3 figure must choose one on purpose, because the two can hold different numbers.
    ''' </summary>
    Public ReadOnly Property TotalPool_RDCB3() As Single
        Get
            Return _TotalPool_RDCB3
        End Get
    End Property
    Public ReadOnly Property TotalRDCC() As Single
        Get
            Return _TotalRDCC
        End Get
    End Property
    Public ReadOnly Property TotalRDPA() As Single
        Get
            Return _TotalRDPA
        End Get
    End Property
    ''' <summary>
    ''' The _UnAdj properties return the source's unadjusted members, and TotalRDPB1 to TotalRDPB3
    ''' further on return the plain ones. For example, if the source reports 1.2 unadjusted and 0.9
    ''' plain for B1, TotalRDPB1_UnAdj returns 1.2 and TotalRDPB1 returns 0.9.
    ''' </summary>
    Public ReadOnly Property TotalRDPB1_UnAdj() As Single
        Get
            Return _TotalRDPB1_UnAdj
        End Get
    End Property
    Public ReadOnly Property TotalRDPB2_UnAdj() As Single
        Get
            Return _TotalRDPB2_UnAdj
        End Get
    End Property
    Public ReadOnly Property TotalRDPB3_UnAdj() As Single
        Get
            Return _TotalRDPB3_UnAdj
        End Get
    End Property
    Public ReadOnly Property TotalRDPB1() As Single
        Get
            Return _TotalRDPB1
        End Get
    End Property
    Public ReadOnly Property TotalRDPB2() As Single
        Get
            Return _TotalRDPB2
        End Get
    End Property
    Public ReadOnly Property TotalRDPB3() As Single
        Get
            Return _TotalRDPB3
        End Get
    End Property
    Public ReadOnly Property TotalRDPC() As Single
        Get
            Return _TotalRDPC
        End Get
    End Property
    Public ReadOnly Property TotalRDPEP() As Single
        Get
            Return _TotalRDPEP
        End Get
    End Property
    ''' <summary>
    ''' These four getters return copies that were never checked against anything. An _NFC_Avail
    ''' value above its matching TotalRDP figure is returned as it is, because no comparison runs in
    ''' this class.
    ''' </summary>
    Public ReadOnly Property TotalRDPB1_NFC_Avail() As Single
        Get
            Return _TotalRDPB1_NFC_Avail
        End Get
    End Property
    Public ReadOnly Property TotalRDPB2_NFC_Avail() As Single
        Get
            Return _TotalRDPB2_NFC_Avail
        End Get
    End Property
    Public ReadOnly Property TotalRDPB3_NFC_Avail() As Single
        Get
            Return _TotalRDPB3_NFC_Avail
        End Get
    End Property
    Public ReadOnly Property TotalRDPEP_NFC_Avail() As Single
        Get
            Return _TotalRDPEP_NFC_Avail
        End Get
    End Property
    ''' <summary>
    ''' These three _v5Pep properties are declared here, ahead of TotalRDP and so out of field
    ''' order. The other two _v5Pep properties, TotalNFCBact_v5Pep and TotalNFCBactPepUptake_v5Pep,
    ''' come later, after Total_EnergyAllow_NFCBact.
    ''' </summary>
    Public ReadOnly Property TotalRDPEP_v5Pep() As Single
        Get
            Return _TotalRDPEP_v5Pep
        End Get
    End Property
    Public ReadOnly Property LiqGrowthRate_v5Pep() As Single
        Get
            Return _LiqGrowthRate_v5Pep
        End Get
    End Property
    Public ReadOnly Property DisappearanceTime_v5Pep() As Single
        Get
            Return _DisappearanceTime_v5Pep
        End Get
    End Property
    ''' <summary>
    ''' TotalRDP returns the stored overall figure and is not recomputed from TotalRDPA, the three B
    ''' fractions, TotalRDPC and TotalRDPEP. With parts of 1, 2, 3, 0.5 and 0.5 and a stored total
    ''' of 7.2, this property still returns 7.2.
    ''' </summary>
    Public ReadOnly Property TotalRDP() As Single
        Get
            Return _TotalRDP
        End Get
    End Property
    Public ReadOnly Property PepRawRatio() As Single
        Get
            Return _PepRawRatio
        End Get
    End Property
    Public ReadOnly Property PepCorrectedRatio() As Single
        Get
            Return _PepCorrectedRatio
        End Get
    End Property
    Public ReadOnly Property PepIMP() As Single
        Get
            Return _PepIMP
        End Get
    End Property
    Public ReadOnly Property YldNFC_Adj() As Single
        Get
            Return _YldNFC_Adj
        End Get
    End Property
    Public ReadOnly Property Total_EnergyAllow_FCBact() As Single
        Get
            Return _Total_EnergyAllow_FCBact
        End Get
    End Property
    Public ReadOnly Property Total_EnergyAllow_NFCBact() As Single
        Get
            Return _Total_EnergyAllow_NFCBact
        End Get
    End Property
    Public ReadOnly Property TotalNFCBact_v5Pep() As Single
        Get
            Return _TotalNFCBact_v5Pep
        End Get
    End Property
    Public ReadOnly Property TotalNFCBactPepUptake_v5Pep() As Single
        Get
            Return _TotalNFCBactPepUptake_v5Pep
        End Get
    End Property
    Public ReadOnly Property Total_EnergyAllow_Bact() As Single
        Get
            Return _Total_EnergyAllow_Bact
        End Get
    End Property
    ''' <summary>
    ''' perPepUptake is returned without scaling or clamping. Whatever convention the source uses, a
    ''' fraction such as 0.8 or a figure such as 80, reaches the caller unchanged, so code that
    ''' formats it must know how the source expresses it.
    ''' </summary>
    Public ReadOnly Property perPepUptake() As Single
        Get
            Return _perPepUptake
        End Get
    End Property
    Public ReadOnly Property DailyPepUptake() As Single
        Get
            Return _DailyPepUptake
        End Get
    End Property
    Public ReadOnly Property DailyPepPassage() As Single
        Get
            Return _DailyPepPassage
        End Get
    End Property
    Public ReadOnly Property DailyPepAccount() As Single
        Get
            Return _DailyPepAccount
        End Get
    End Property
    Public ReadOnly Property DailyPep_N_Uptake() As Single
        Get
            Return _DailyPep_N_Uptake
        End Get
    End Property
    Public ReadOnly Property DailyPep_N_Required() As Single
        Get
            Return _DailyPep_N_Required
        End Get
    End Property
    Public ReadOnly Property DailyPep_N_Balance() As Single
        Get
            Return _DailyPep_N_Balance
        End Get
    End Property
    Public ReadOnly Property PepUptake() As Single
        Get
            Return _PepUptake
        End Get
    End Property
    Public ReadOnly Property PepRequired() As Single
        Get
            Return _PepRequired
        End Get
    End Property
    Public ReadOnly Property PepBalance() As Single
        Get
            Return _PepBalance
        End Get
    End Property
    Public ReadOnly Property perPepReq() As Single
        Get
            Return _perPepReq
        End Get
    End Property
    Public ReadOnly Property NFCBact_NH3_Required() As Single
        Get
            Return _NFCBact_NH3_Required
        End Get
    End Property
    Public ReadOnly Property Peptide_NH3() As Single
        Get
            Return _Peptide_NH3
        End Get
    End Property
    Public ReadOnly Property Diet_NH3() As Single
        Get
            Return _Diet_NH3
        End Get
    End Property
    Public ReadOnly Property Recycled_NH3() As Single
        Get
            Return _Recycled_NH3
        End Get
    End Property
    Public ReadOnly Property N_Allowable_Bact() As Single
        Get
            Return _N_Allowable_Bact
        End Get
    End Property
    Public ReadOnly Property NH3_Supply() As Single
        Get
            Return _NH3_Supply
        End Get
    End Property
    Public ReadOnly Property NH3_Required() As Single
        Get
            Return _NH3_Required
        End Get
    End Property
    ''' <summary>
    ''' perNH3Req is likewise returned without scaling or clamping. A negative value, or one above
    ''' any expected ceiling, passes straight through, because this Get only returns _perNH3Req.
    ''' </summary>
    Public ReadOnly Property perNH3Req() As Single
        Get
            Return _perNH3Req
        End Get
    End Property
    Public ReadOnly Property FCBact_NH3_Available() As Single
        Get
            Return _FCBact_NH3_Available
        End Get
    End Property
    Public ReadOnly Property FCBact_NH3_Required() As Single
        Get
            Return _FCBact_NH3_Required
        End Get
    End Property
    Public ReadOnly Property FCBact_NH3_Balance() As Single
        Get
            Return _FCBact_NH3_Balance
        End Get
    End Property
    Public ReadOnly Property Total_N_Available() As Single
        Get
            Return _Total_N_Available
        End Get
    End Property
    Public ReadOnly Property Total_N_Required() As Single
        Get
            Return _Total_N_Required
        End Get
    End Property
    Public ReadOnly Property Total_N_Balance() As Single
        Get
            Return _Total_N_Balance
        End Get
    End Property
    ''' <summary>
    ''' Total_N_Balance_Per is a separate stored value. This Get does not divide Total_N_Balance by
    ''' Total_N_Required, so when Total_N_Required is zero, the source alone decides what this
    ''' property holds, and no division happens here that could fail.
    ''' </summary>
    Public ReadOnly Property Total_N_Balance_Per() As Single
        Get
            Return _Total_N_Balance_Per
        End Get
    End Property
    Public ReadOnly Property Total_N_Limit_RDCB3() As Single
        Get
            Return _Total_N_Limit_RDCB3
        End Get
    End Property
    Public ReadOnly Property TotalRDCB3() As Single
        Get
            Return _TotalRDCB3
        End Get
    End Property
    ''' <summary>
    ''' The RU properties return fields copied in the same New call as the RD properties, one read
    ''' after another from the same source object. Degraded and undegraded figures for one fraction
    ''' therefore belong to one snapshot.
    ''' </summary>
    Public ReadOnly Property TotalRUCA1() As Single
        Get
            Return _TotalRUCA1
        End Get
    End Property
    Public ReadOnly Property TotalRUCA2() As Single
        Get
            Return _TotalRUCA2
        End Get
    End Property
    Public ReadOnly Property TotalRUCA3() As Single
        Get
            Return _TotalRUCA3
        End Get
    End Property
    Public ReadOnly Property TotalRUCA4() As Single
        Get
            Return _TotalRUCA4
        End Get
    End Property
    Public ReadOnly Property TotalRUCB1() As Single
        Get
            Return _TotalRUCB1
        End Get
    End Property
    Public ReadOnly Property TotalRUCB2() As Single
        Get
            Return _TotalRUCB2
        End Get
    End Property
    Public ReadOnly Property TotalRUCB3() As Single
        Get
            Return _TotalRUCB3
        End Get
    End Property
    Public ReadOnly Property TotalRUCC() As Single
        Get
            Return _TotalRUCC
        End Get
    End Property
    Public ReadOnly Property TotalRUPA() As Single
        Get
            Return _TotalRUPA
        End Get
    End Property
    ''' <summary>
    ''' The undegraded protein properties have no _UnAdj or _NFC_Avail variants. Each fraction has
    ''' only its plain figure, so code written for the RDP properties cannot be reused name for name
    ''' on this side.
    ''' </summary>
    Public ReadOnly Property TotalRUPB1() As Single
        Get
            Return _TotalRUPB1
        End Get
    End Property
    Public ReadOnly Property TotalRUPB2() As Single
        Get
            Return _TotalRUPB2
        End Get
    End Property
    Public ReadOnly Property TotalRUPB3() As Single
        Get
            Return _TotalRUPB3
        End Get
    End Property
    Public ReadOnly Property TotalRUPC() As Single
        Get
            Return _TotalRUPC
        End Get
    End Property
    Public ReadOnly Property TotalFCBact() As Single
        Get
            Return _TotalFCBact
        End Get
    End Property
    Public ReadOnly Property TotalNFCBact() As Single
        Get
            Return _TotalNFCBact
        End Get
    End Property
    Public ReadOnly Property TotalBact() As Single
        Get
            Return _TotalBact
        End Get
    End Property
    Public ReadOnly Property Total_EE_RumenDeg() As Single
        Get
            Return _Total_EE_RumenDeg
        End Get
    End Property
    ''' <summary>
    ''' The Af properties appear in the same acid order as the Biohyd_Kb properties that follow
    ''' (161, 181_Trans, 181_Cis, 182, 183). The n-th Af property pairs with the n-th Biohyd_Kb
    ''' property.
    ''' </summary>
    Public ReadOnly Property Af161() As Single
        Get
            Return _Af161
        End Get
    End Property
    Public ReadOnly Property Af181_Trans() As Single
        Get
            Return _Af181_Trans
        End Get
    End Property
    Public ReadOnly Property Af181_Cis() As Single
        Get
            Return _Af181_Cis
        End Get
    End Property
    Public ReadOnly Property Af182() As Single
        Get
            Return _Af182
        End Get
    End Property
    Public ReadOnly Property Af183() As Single
        Get
            Return _Af183
        End Get
    End Property
    Public ReadOnly Property Biohyd_Kb161() As Single
        Get
            Return _Biohyd_Kb161
        End Get
    End Property
    Public ReadOnly Property Biohyd_Kb181_Trans() As Single
        Get
            Return _Biohyd_Kb181_Trans
        End Get
    End Property
    Public ReadOnly Property Biohyd_Kb181_Cis() As Single
        Get
            Return _Biohyd_Kb181_Cis
        End Get
    End Property
    Public ReadOnly Property Biohyd_Kb182() As Single
        Get
            Return _Biohyd_Kb182
        End Get
    End Property
    Public ReadOnly Property Biohyd_Kb183() As Single
        Get
            Return _Biohyd_Kb183
        End Get
    End Property
    ''' <summary>
    ''' The ten per-acid lipolysis totals are separate properties with no indexer or collection
    ''' behind them. Code that loops over acids must name each property or use reflection, and
    ''' reflection then depends on these exact names staying as they are.
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C12_0() As Single
        Get
            Return _Total_Lipolysis_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C14_0() As Single
        Get
            Return _Total_Lipolysis_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C16_0() As Single
        Get
            Return _Total_Lipolysis_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C16_1() As Single
        Get
            Return _Total_Lipolysis_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C18_0() As Single
        Get
            Return _Total_Lipolysis_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C18_1_Trans() As Single
        Get
            Return _Total_Lipolysis_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C18_1_Cis() As Single
        Get
            Return _Total_Lipolysis_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C18_2() As Single
        Get
            Return _Total_Lipolysis_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C18_3() As Single
        Get
            Return _Total_Lipolysis_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_Other() As Single
        Get
            Return _Total_Lipolysis_Other
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_RumenFFA() As Single
        Get
            Return _Total_Lipolysis_RumenFFA
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_RFTC18() As Single
        Get
            Return _Total_Lipolysis_RFTC18
        End Get
    End Property
    Public ReadOnly Property Total_FermentableCHO() As Single
        Get
            Return _Total_FermentableCHO
        End Get
    End Property
    Public ReadOnly Property Total_Denovo_C16_0() As Single
        Get
            Return _Total_Denovo_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_Denovo_C16_1() As Single
        Get
            Return _Total_Denovo_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_Denovo_Other() As Single
        Get
            Return _Total_Denovo_Other
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C12_0() As Single
        Get
            Return _Total_Biohyd_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C14_0() As Single
        Get
            Return _Total_Biohyd_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C16_0() As Single
        Get
            Return _Total_Biohyd_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C16_1() As Single
        Get
            Return _Total_Biohyd_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C18_1_Trans() As Single
        Get
            Return _Total_Biohyd_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C18_1_Cis() As Single
        Get
            Return _Total_Biohyd_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C18_2() As Single
        Get
            Return _Total_Biohyd_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C18_3() As Single
        Get
            Return _Total_Biohyd_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_Other() As Single
        Get
            Return _Total_Biohyd_Other
        End Get
    End Property
    Public ReadOnly Property Total_Denovo_RFC18_0() As Single
        Get
            Return _Total_Denovo_RFC18_0
        End Get
    End Property
    Public ReadOnly Property Total_Denovo_C18_0() As Single
        Get
            Return _Total_Denovo_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C18_0() As Single
        Get
            Return _Total_Biohyd_C18_0
        End Get
    End Property
    ''' <summary>
    ''' Total_Biohyd_TotalTFA is its own stored figure and is not summed here from the ten per-acid
    ''' Total_Biohyd_ properties. If those ten add up to 4.9 and the source stored 5.0, this
    ''' property returns 5.0.
    ''' </summary>
    Public ReadOnly Property Total_Biohyd_TotalTFA() As Single
        Get
            Return _Total_Biohyd_TotalTFA
        End Get
    End Property
    Public ReadOnly Property Total_Glycerol_Degraded() As Single
        Get
            Return _Total_Glycerol_Degraded
        End Get
    End Property
    Public ReadOnly Property Total_Pigment_Degraded() As Single
        Get
            Return _Total_Pigment_Degraded
        End Get
    End Property
    Public ReadOnly Property Ash_Intake() As Single
        Get
            Return _Ash_Intake
        End Get
    End Property
    Public ReadOnly Property EE_Intake() As Single
        Get
            Return _EE_Intake
        End Get
    End Property
    Public ReadOnly Property CHO_Intake() As Single
        Get
            Return _CHO_Intake
        End Get
    End Property
    Public ReadOnly Property Protein_Intake() As Single
        Get
            Return _Protein_Intake
        End Get
    End Property
    ''' <summary>
    ''' Total_Mass_Intake returns the stored total, not Ash_Intake + EE_Intake + CHO_Intake +
    ''' Protein_Intake worked out here. Intakes of 1, 2, 10 and 3 with a stored total of 16.1 give
    ''' 16.1.
    ''' </summary>
    Public ReadOnly Property Total_Mass_Intake() As Single
        Get
            Return _Total_Mass_Intake
        End Get
    End Property
    Public ReadOnly Property Ash_Degraded() As Single
        Get
            Return _Ash_Degraded
        End Get
    End Property
    Public ReadOnly Property EE_Degraded() As Single
        Get
            Return _EE_Degraded
        End Get
    End Property
    Public ReadOnly Property CHO_Degraded() As Single
        Get
            Return _CHO_Degraded
        End Get
    End Property
    Public ReadOnly Property Protein_Degraded() As Single
        Get
            Return _Protein_Degraded
        End Get
    End Property
    Public ReadOnly Property Ash_Escape() As Single
        Get
            Return _Ash_Escape
        End Get
    End Property
    Public ReadOnly Property EE_Escape() As Single
        Get
            Return _EE_Escape
        End Get
    End Property
    Public ReadOnly Property CHO_Escape() As Single
        Get
            Return _CHO_Escape
        End Get
    End Property
    Public ReadOnly Property Protein_Escape() As Single
        Get
            Return _Protein_Escape
        End Get
    End Property
    ''' <summary>
    ''' Ash_Balance returns its copied figure. With an intake of 1.0, a degraded figure of 0.2, an
    ''' escape figure of 0.8 and a stored balance of 0.05, it returns 0.05, so a caller testing for
    ''' a zero balance sees whatever remainder the source left.
    ''' </summary>
    Public ReadOnly Property Ash_Balance() As Single
        Get
            Return _Ash_Balance
        End Get
    End Property
    Public ReadOnly Property EE_Balance() As Single
        Get
            Return _EE_Balance
        End Get
    End Property
    Public ReadOnly Property CHO_Balance() As Single
        Get
            Return _CHO_Balance
        End Get
    End Property
    Public ReadOnly Property Protein_Balance() As Single
        Get
            Return _Protein_Balance
        End Get
    End Property
    Public ReadOnly Property Diet_N_Intake() As Single
        Get
            Return _Diet_N_Intake
        End Get
    End Property
    Public ReadOnly Property Recycled_N() As Single
        Get
            Return _Recycled_N
        End Get
    End Property
    Public ReadOnly Property N_Intake() As Single
        Get
            Return _N_Intake
        End Get
    End Property
    Public ReadOnly Property Bact_FC_N() As Single
        Get
            Return _Bact_FC_N
        End Get
    End Property
    Public ReadOnly Property Bact_NFC_N() As Single
        Get
            Return _Bact_NFC_N
        End Get
    End Property
    Public ReadOnly Property Bacterial_N() As Single
        Get
            Return _Bacterial_N
        End Get
    End Property
    ''' <summary>
    ''' RUN_A through RUN_C return five separate fields, and there is no property for their sum.
    ''' RUP_N is a stored copy, so a caller that adds up the five may get a different figure from
    ''' RUP_N.
    ''' </summary>
    Public ReadOnly Property RUN_A() As Single
        Get
            Return _RUN_A
        End Get
    End Property
    Public ReadOnly Property RUN_B1() As Single
        Get
            Return _RUN_B1
        End Get
    End Property
    Public ReadOnly Property RUN_B2() As Single
        Get
            Return _RUN_B2
        End Get
    End Property
    Public ReadOnly Property RUN_B3() As Single
        Get
            Return _RUN_B3
        End Get
    End Property
    Public ReadOnly Property RUN_C() As Single
        Get
            Return _RUN_C
        End Get
    End Property
    Public ReadOnly Property RUP_N() As Single
        Get
            Return _RUP_N
        End Get
    End Property
    Public ReadOnly Property N_Output() As Single
        Get
            Return _N_Output
        End Get
    End Property
    ''' <summary>
    ''' N_Balance returns _N_Balance only. With N_Intake at 500 and N_Output at 480, it returns
    ''' whatever the source stored, for example 19.7, not 20.
    ''' </summary>
    Public ReadOnly Property N_Balance() As Single
        Get
            Return _N_Balance
        End Get
    End Property
    Public ReadOnly Property C12_0_Lipolized() As Single
        Get
            Return _C12_0_Lipolized
        End Get
    End Property
    Public ReadOnly Property C14_0_Lipolized() As Single
        Get
            Return _C14_0_Lipolized
        End Get
    End Property
    Public ReadOnly Property C16_0_Lipolized() As Single
        Get
            Return _C16_0_Lipolized
        End Get
    End Property
    Public ReadOnly Property C16_1_Lipolized() As Single
        Get
            Return _C16_1_Lipolized
        End Get
    End Property
    Public ReadOnly Property C18_0_Lipolized() As Single
        Get
            Return _C18_0_Lipolized
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Lipolized() As Single
        Get
            Return _C18_1_Trans_Lipolized
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Lipolized() As Single
        Get
            Return _C18_1_Cis_Lipolized
        End Get
    End Property
    Public ReadOnly Property C18_2_Lipolized() As Single
        Get
            Return _C18_2_Lipolized
        End Get
    End Property
    Public ReadOnly Property C18_3_Lipolized() As Single
        Get
            Return _C18_3_Lipolized
        End Get
    End Property
    Public ReadOnly Property Other_Lipolized() As Single
        Get
            Return _Other_Lipolized
        End Get
    End Property
    Public ReadOnly Property C12_0_DeNovo() As Single
        Get
            Return _C12_0_DeNovo
        End Get
    End Property
    Public ReadOnly Property C14_0_DeNovo() As Single
        Get
            Return _C14_0_DeNovo
        End Get
    End Property
    Public ReadOnly Property C16_0_DeNovo() As Single
        Get
            Return _C16_0_DeNovo
        End Get
    End Property
    Public ReadOnly Property C16_1_DeNovo() As Single
        Get
            Return _C16_1_DeNovo
        End Get
    End Property
    Public ReadOnly Property C18_0_DeNovo() As Single
        Get
            Return _C18_0_DeNovo
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_DeNovo() As Single
        Get
            Return _C18_1_Trans_DeNovo
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_DeNovo() As Single
        Get
            Return _C18_1_Cis_DeNovo
        End Get
    End Property
    Public ReadOnly Property C18_2_DeNovo() As Single
        Get
            Return _C18_2_DeNovo
        End Get
    End Property
    Public ReadOnly Property C18_3_DeNovo() As Single
        Get
            Return _C18_3_DeNovo
        End Get
    End Property
    Public ReadOnly Property Other_DeNovo() As Single
        Get
            Return _Other_DeNovo
        End Get
    End Property
    Public ReadOnly Property C12_0_Biohyd() As Single
        Get
            Return _C12_0_Biohyd
        End Get
    End Property
    Public ReadOnly Property C14_0_Biohyd() As Single
        Get
            Return _C14_0_Biohyd
        End Get
    End Property
    Public ReadOnly Property C16_0_Biohyd() As Single
        Get
            Return _C16_0_Biohyd
        End Get
    End Property
    Public ReadOnly Property C16_1_Biohyd() As Single
        Get
            Return _C16_1_Biohyd
        End Get
    End Property
    Public ReadOnly Property C18_0_Biohyd() As Single
        Get
            Return _C18_0_Biohyd
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Biohyd() As Single
        Get
            Return _C18_1_Trans_Biohyd
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Biohyd() As Single
        Get
            Return _C18_1_Cis_Biohyd
        End Get
    End Property
    Public ReadOnly Property C18_2_Biohyd() As Single
        Get
            Return _C18_2_Biohyd
        End Get
    End Property
    Public ReadOnly Property C18_3_Biohyd() As Single
        Get
            Return _C18_3_Biohyd
        End Get
    End Property
    Public ReadOnly Property Other_Biohyd() As Single
        Get
            Return _Other_Biohyd
        End Get
    End Property
    ''' <summary>
    ''' Glycerol_Degrd and Total_Glycerol_Degraded are both public and return different fields. A
    ''' report must choose between them, and the two can disagree because neither is derived from
    ''' the other in this class.
    ''' </summary>
    Public ReadOnly Property Glycerol_Degrd() As Single
        Get
            Return _Glycerol_Degrd
        End Get
    End Property
    Public ReadOnly Property Pigment_Degrd() As Single
        Get
            Return _Pigment_Degrd
        End Get
    End Property
    ''' <summary>
    ''' The Escape properties cover the ten acids plus Glycerol_Escape and Pigment_Escape, twelve in
    ''' all. They return the stored figures with no clamp at zero, so a negative escape from the
    ''' source shows as negative.
    ''' </summary>
    Public ReadOnly Property C12_0_Escape() As Single
        Get
            Return _C12_0_Escape
        End Get
    End Property
    Public ReadOnly Property C14_0_Escape() As Single
        Get
            Return _C14_0_Escape
        End Get
    End Property
    Public ReadOnly Property C16_0_Escape() As Single
        Get
            Return _C16_0_Escape
        End Get
    End Property
    Public ReadOnly Property C16_1_Escape() As Single
        Get
            Return _C16_1_Escape
        End Get
    End Property
    Public ReadOnly Property C18_0_Escape() As Single
        Get
            Return _C18_0_Escape
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Escape() As Single
        Get
            Return _C18_1_Trans_Escape
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Escape() As Single
        Get
            Return _C18_1_Cis_Escape
        End Get
    End Property
    Public ReadOnly Property C18_2_Escape() As Single
        Get
            Return _C18_2_Escape
        End Get
    End Property
    Public ReadOnly Property C18_3_Escape() As Single
        Get
            Return _C18_3_Escape
        End Get
    End Property
    Public ReadOnly Property Other_Escape() As Single
        Get
            Return _Other_Escape
        End Get
    End Property
    Public ReadOnly Property Glycerol_Escape() As Single
        Get
            Return _Glycerol_Escape
        End Get
    End Property
    Public ReadOnly Property Pigment_Escape() As Single
        Get
            Return _Pigment_Escape
        End Get
    End Property
    Public ReadOnly Property C12_0_Balance() As Single
        Get
            Return _C12_0_Balance
        End Get
    End Property
    Public ReadOnly Property C14_0_Balance() As Single
        Get
            Return _C14_0_Balance
        End Get
    End Property
    Public ReadOnly Property C16_0_Balance() As Single
        Get
            Return _C16_0_Balance
        End Get
    End Property
    Public ReadOnly Property C16_1_Balance() As Single
        Get
            Return _C16_1_Balance
        End Get
    End Property
    Public ReadOnly Property C18_0_Balance() As Single
        Get
            Return _C18_0_Balance
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Balance() As Single
        Get
            Return _C18_1_Trans_Balance
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Balance() As Single
        Get
            Return _C18_1_Cis_Balance
        End Get
    End Property
    Public ReadOnly Property C18_2_Balance() As Single
        Get
            Return _C18_2_Balance
        End Get
    End Property
    Public ReadOnly Property C18_3_Balance() As Single
        Get
            Return _C18_3_Balance
        End Get
    End Property
    Public ReadOnly Property Other_Balance() As Single
        Get
            Return _Other_Balance
        End Get
    End Property
    Public ReadOnly Property Glycerol_Balance() As Single
        Get
            Return _Glycerol_Balance
        End Get
    End Property
    Public ReadOnly Property Pigment_Balance() As Single
        Get
            Return _Pigment_Balance
        End Get
    End Property

    ''' <summary>
    ''' The properties from FC_RE_TP through Micro_RE_Ash run in three blocks of eight with matching
    ''' suffixes in matching order. The n-th property of one block pairs with the n-th property of
    ''' each of the other two.
    ''' </summary>
    Public ReadOnly Property FC_RE_TP() As Single
        Get
            Return _FC_RE_TP
        End Get
    End Property
    Public ReadOnly Property FC_RE_CW() As Single
        Get
            Return _FC_RE_CW
        End Get
    End Property
    Public ReadOnly Property FC_RE_NA() As Single
        Get
            Return _FC_RE_NA
        End Get
    End Property
    Public ReadOnly Property FC_RE_Sugar() As Single
        Get
            Return _FC_RE_Sugar
        End Get
    End Property
    Public ReadOnly Property FC_RE_StarchLike() As Single
        Get
            Return _FC_RE_StarchLike
        End Get
    End Property
    Public ReadOnly Property FC_RE_CHO() As Single
        Get
            Return _FC_RE_CHO
        End Get
    End Property
    Public ReadOnly Property FC_RE_EE() As Single
        Get
            Return _FC_RE_EE
        End Get
    End Property
    Public ReadOnly Property FC_RE_Ash() As Single
        Get
            Return _FC_RE_Ash
        End Get
    End Property
    Public ReadOnly Property NFC_RE_TP() As Single
        Get
            Return _NFC_RE_TP
        End Get
    End Property
    Public ReadOnly Property NFC_RE_CW() As Single
        Get
            Return _NFC_RE_CW
        End Get
    End Property
    Public ReadOnly Property NFC_RE_NA() As Single
        Get
            Return _NFC_RE_NA
        End Get
    End Property
    Public ReadOnly Property NFC_RE_Sugar() As Single
        Get
            Return _NFC_RE_Sugar
        End Get
    End Property
    Public ReadOnly Property NFC_RE_StarchLike() As Single
        Get
            Return _NFC_RE_StarchLike
        End Get
    End Property
    Public ReadOnly Property NFC_RE_CHO() As Single
        Get
            Return _NFC_RE_CHO
        End Get
    End Property
    Public ReadOnly Property NFC_RE_EE() As Single
        Get
            Return _NFC_RE_EE
        End Get
    End Property
    Public ReadOnly Property NFC_RE_Ash() As Single
        Get
            Return _NFC_RE_Ash
        End Get
    End Property
    ''' <summary>
    ''' The Micro_RE_ getters are not built from the FC_RE_ and NFC_RE_ values. Each returns its own
    ''' field, so with TP figures of 2.0 for FC and 3.0 for NFC beside a stored 4.5, Micro_RE_TP
    ''' returns 4.5.
    ''' </summary>
    Public ReadOnly Property Micro_RE_TP() As Single
        Get
            Return _Micro_RE_TP
        End Get
    End Property
    Public ReadOnly Property Micro_RE_CW() As Single
        Get
            Return _Micro_RE_CW
        End Get
    End Property
    Public ReadOnly Property Micro_RE_NA() As Single
        Get
            Return _Micro_RE_NA
        End Get
    End Property
    Public ReadOnly Property Micro_RE_Sugar() As Single
        Get
            Return _Micro_RE_Sugar
        End Get
    End Property
    Public ReadOnly Property Micro_RE_StarchLike() As Single
        Get
            Return _Micro_RE_StarchLike
        End Get
    End Property
    Public ReadOnly Property Micro_RE_CHO() As Single
        Get
            Return _Micro_RE_CHO
        End Get
    End Property
    Public ReadOnly Property Micro_RE_EE() As Single
        Get
            Return _Micro_RE_EE
        End Get
    End Property
    Public ReadOnly Property Micro_RE_Ash() As Single
        Get
            Return _Micro_RE_Ash
        End Get
    End Property
    ''' <summary>
    ''' The ten fermentation properties return stored values, and no per-fraction figure is
    ''' recomputed from its perDM partner. If the source's fraction is zero, whatever the source
    ''' stored for the per-fraction value is exactly what a caller gets.
    ''' </summary>
    Public ReadOnly Property CHO_Ferm_perDM() As Single
        Get
            Return _CHO_Ferm_perDM
        End Get
    End Property
    Public ReadOnly Property CHO_Ferm_perCHO() As Single
        Get
            Return _CHO_Ferm_perCHO
        End Get
    End Property
    Public ReadOnly Property NDF_Ferm_perDM() As Single
        Get
            Return _NDF_Ferm_perDM
        End Get
    End Property
    Public ReadOnly Property NDF_Ferm_perNDF() As Single
        Get
            Return _NDF_Ferm_perNDF
        End Get
    End Property
    Public ReadOnly Property Starch_Ferm_perDM() As Single
        Get
            Return _Starch_Ferm_perDM
        End Get
    End Property
    Public ReadOnly Property Starch_Ferm_perStarch() As Single
        Get
            Return _Starch_Ferm_perStarch
        End Get
    End Property
    Public ReadOnly Property SolFiber_Ferm_perDM() As Single
        Get
            Return _SolFiber_Ferm_perDM
        End Get
    End Property
    Public ReadOnly Property SolFiber_Ferm_perSolFiber() As Single
        Get
            Return _SolFiber_Ferm_perSolFiber
        End Get
    End Property
    Public ReadOnly Property Sugar_Ferm_perDM() As Single
        Get
            Return _Sugar_Ferm_perDM
        End Get
    End Property
    Public ReadOnly Property Sugar_Ferm_perSugar() As Single
        Get
            Return _Sugar_Ferm_perSugar
        End Get
    End Property
    ''' <summary>
    ''' RDSG returns its field like every other Get here. No other member of this class refers to it
    ''' or uses it in any calculation.
    ''' </summary>
    Public ReadOnly Property RDSG() As Single
        Get
            Return _RDSG
        End Get
    End Property
    ''' <summary>
    ''' JALNENEX_pH and pH are both public properties, each returning its own field. Callers must
    ''' pick the one they mean, because this class offers no combined or preferred pH.
    ''' </summary>
    Public ReadOnly Property JALNENEX_pH() As Single
        Get
            Return _JALNENEX_pH
        End Get
    End Property
    ''' <summary>
    ''' This is the last value New sets. If any earlier source read throws, New never gets here, and
    ''' the caller receives the exception instead of an instance. New hands Me to no other code, so
    ''' no half-filled snapshot can escape.
    ''' </summary>
    Public ReadOnly Property JALNENEX_pH_Hrs_Below_5_8() As Single
        Get
            Return _JALNENEX_pH_Hrs_Below_5_8
        End Get
    End Property
    ''' <summary>
    ''' Copies each same-named member of Rumen into its own field, one line per value, in the same
    ''' order as the field declarations. No check for Nothing is made here, so Rumen must refer to
    ''' an object, and the first read (kpForage) is where a missing one fails. No value is
    ''' validated, clamped or recomputed: negatives, zeros and NaN pass through exactly as the
    ''' source reports them.
    ''' </summary>
    Public Sub New(Rumen As Cattle_Class_Library.clsRumen)
        ' A Single keeps about seven significant digits. If a source member is wider, a value such
        ' as 1234.56789 is held as 1234.568, so totals rebuilt from these fields can differ from
        ' the model's own in the last places.
        _kpForage = Rumen.kpForage
        ' If a source member is a Double, Option Strict On would require an explicit CSng on its
        ' line. A Double beyond the range of Single becomes positive or negative infinity when
        ' converted, rather than raising an error.
        _kpConc = Rumen.kpConc
        ' Each field is assigned once in this constructor, from the member of the same name. A
        ' source member that is computed on demand is therefore evaluated once per snapshot, and
        ' every later read of the property returns that single result.
        _kpLiquid = Rumen.kpLiquid
        ' pH and JALNENEX_pH (set at the end of New) are two distinct source members. Neither is
        ' derived from the other here.
        _pH = Rumen.pH
        ' The reads run top to bottom, and nothing in this class depends on that order, so lines
        ' can be regrouped. Each dropped line, though, leaves its field at 0 without any warning.
        _FC_kd_Adj = Rumen.FC_kd_Adj
        _PepUptakeCoef = Rumen.PepUptakeCoef
        ' As a worked case, suppose a snapshot is built while the source reports TotalRDCA1 = 2.5,
        ' and the source later recomputes it to 3.0. This instance's TotalRDCA1 still returns 2.5,
        ' and only a new snapshot shows 3.0.
        _TotalRDCA1 = Rumen.TotalRDCA1
        _TotalRDCA2 = Rumen.TotalRDCA2
        _TotalRDCA3 = Rumen.TotalRDCA3
        _TotalRDCA4 = Rumen.TotalRDCA4
        _TotalRDCB1 = Rumen.TotalRDCB1
        _TotalRDCB2 = Rumen.TotalRDCB2
        ' TotalPool_RDCB3 and TotalRDCB3 (set after Total_N_Limit_RDCB3 near the end of this
        ' block) are separate source members. Keep each mapped to its own field rather than
        ' merging them.
        _TotalPool_RDCB3 = Rumen.TotalPool_RDCB3
        _TotalRDCC = Rumen.TotalRDCC
        _TotalRDPA = Rumen.TotalRDPA
        ' The _UnAdj members and the plain TotalRDPB1, TotalRDPB2 and TotalRDPB3 below are
        ' distinct source members. Swapping a pair would put the wrong figure under a label and
        ' raise no error.
        _TotalRDPB1_UnAdj = Rumen.TotalRDPB1_UnAdj
        _TotalRDPB2_UnAdj = Rumen.TotalRDPB2_UnAdj
        _TotalRDPB3_UnAdj = Rumen.TotalRDPB3_UnAdj
        _TotalRDPB1 = Rumen.TotalRDPB1
        _TotalRDPB2 = Rumen.TotalRDPB2
        _TotalRDPB3 = Rumen.TotalRDPB3
        _TotalRDPC = Rumen.TotalRDPC
        _TotalRDPEP = Rumen.TotalRDPEP
        _TotalRDP = Rumen.TotalRDP
        ' The _NFC_Avail values are read from their own source members and are not derived here
        ' from the RDP values above.
        _TotalRDPB1_NFC_Avail = Rumen.TotalRDPB1_NFC_Avail
        _TotalRDPB2_NFC_Avail = Rumen.TotalRDPB2_NFC_Avail
        _TotalRDPB3_NFC_Avail = Rumen.TotalRDPB3_NFC_Avail
        _TotalRDPEP_NFC_Avail = Rumen.TotalRDPEP_NFC_Avail
        _PepRawRatio = Rumen.PepRawRatio
        _PepCorrectedRatio = Rumen.PepCorrectedRatio
        _PepIMP = Rumen.PepIMP
        _YldNFC_Adj = Rumen.YldNFC_Adj
        _Total_EnergyAllow_FCBact = Rumen.Total_EnergyAllow_FCBact
        _Total_EnergyAllow_NFCBact = Rumen.Total_EnergyAllow_NFCBact
        ' The _v5Pep values sit beside TotalNFCBact, TotalRDPEP and the other plain figures, but
        ' nothing here reconciles the two sets. Each is copied on its own.
        _TotalNFCBact_v5Pep = Rumen.TotalNFCBact_v5Pep
        _TotalNFCBactPepUptake_v5Pep = Rumen.TotalNFCBactPepUptake_v5Pep
        _TotalRDPEP_v5Pep = Rumen.TotalRDPEP_v5Pep
        _LiqGrowthRate_v5Pep = Rumen.LiqGrowthRate_v5Pep
        _DisappearanceTime_v5Pep = Rumen.DisappearanceTime_v5Pep
        _Total_EnergyAllow_Bact = Rumen.Total_EnergyAllow_Bact
        ' A NaN in a source member is copied as NaN. Because NaN = NaN is False, comparing two
        ' snapshots value by value reports a difference at that value even when both came from
        ' identical source states.
        _perPepUptake = Rumen.perPepUptake
        _DailyPepUptake = Rumen.DailyPepUptake
        _DailyPepPassage = Rumen.DailyPepPassage
        _DailyPepAccount = Rumen.DailyPepAccount
        ' DailyPep_N_Balance is copied, not formed from DailyPep_N_Uptake and DailyPep_N_Required.
        ' With 40 and 35 stored beside a balance of 5.3, all three values come through exactly as
        ' stored.
        _DailyPep_N_Uptake = Rumen.DailyPep_N_Uptake
        _DailyPep_N_Required = Rumen.DailyPep_N_Required
        _DailyPep_N_Balance = Rumen.DailyPep_N_Balance
        _PepUptake = Rumen.PepUptake
        _PepRequired = Rumen.PepRequired
        _PepBalance = Rumen.PepBalance
        _perPepReq = Rumen.perPepReq
        ' The ammonia supply and requirement values are read from the same source object during
        ' one constructor call. A snapshot never mixes them with figures read at a different time.
        _NFCBact_NH3_Required = Rumen.NFCBact_NH3_Required
        _Peptide_NH3 = Rumen.Peptide_NH3
        _Diet_NH3 = Rumen.Diet_NH3
        _Recycled_NH3 = Rumen.Recycled_NH3
        _N_Allowable_Bact = Rumen.N_Allowable_Bact
        _NH3_Supply = Rumen.NH3_Supply
        _NH3_Required = Rumen.NH3_Required
        _perNH3Req = Rumen.perNH3Req
        _FCBact_NH3_Available = Rumen.FCBact_NH3_Available
        ' The FCBact_NH3 balance is read, not computed. An available figure of 12 and a required
        ' figure of 9 with a stored balance of 2.8 give a snapshot that shows 2.8.
        _FCBact_NH3_Required = Rumen.FCBact_NH3_Required
        _FCBact_NH3_Balance = Rumen.FCBact_NH3_Balance
        _Total_N_Available = Rumen.Total_N_Available
        _Total_N_Required = Rumen.Total_N_Required
        _Total_N_Balance = Rumen.Total_N_Balance
        _Total_N_Balance_Per = Rumen.Total_N_Balance_Per
        _Total_N_Limit_RDCB3 = Rumen.Total_N_Limit_RDCB3
        _TotalRDCB3 = Rumen.TotalRDCB3
        'Rumen Undegraded Balances
        _TotalRUCA1 = Rumen.TotalRUCA1
        _TotalRUCA2 = Rumen.TotalRUCA2
        _TotalRUCA3 = Rumen.TotalRUCA3
        _TotalRUCA4 = Rumen.TotalRUCA4
        _TotalRUCB1 = Rumen.TotalRUCB1
        _TotalRUCB2 = Rumen.TotalRUCB2
        _TotalRUCB3 = Rumen.TotalRUCB3
        _TotalRUCC = Rumen.TotalRUCC
        _TotalRUPA = Rumen.TotalRUPA
        _TotalRUPB1 = Rumen.TotalRUPB1
        _TotalRUPB2 = Rumen.TotalRUPB2
        _TotalRUPB3 = Rumen.TotalRUPB3
        _TotalRUPC = Rumen.TotalRUPC
        ' TotalFCBact, TotalNFCBact and TotalBact are three separate reads. With source values of
        ' 4, 6 and 10.2, TotalBact here is 10.2, not 10.
        _TotalFCBact = Rumen.TotalFCBact
        _TotalNFCBact = Rumen.TotalNFCBact
        _TotalBact = Rumen.TotalBact
        _Total_EE_RumenDeg = Rumen.Total_EE_RumenDeg
        ' The Af and Biohyd_Kb values exist for five acids only: 161, 181_Trans, 181_Cis, 182 and
        ' 183. A report looping over all ten acids will find no such value for the rest.
        _Af161 = Rumen.Af161
        _Af181_Trans = Rumen.Af181_Trans
        _Af181_Cis = Rumen.Af181_Cis
        _Af182 = Rumen.Af182
        _Af183 = Rumen.Af183
        _Biohyd_Kb161 = Rumen.Biohyd_Kb161
        _Biohyd_Kb181_Trans = Rumen.Biohyd_Kb181_Trans
        _Biohyd_Kb181_Cis = Rumen.Biohyd_Kb181_Cis
        _Biohyd_Kb182 = Rumen.Biohyd_Kb182
        _Biohyd_Kb183 = Rumen.Biohyd_Kb183
        _Total_Lipolysis_C12_0 = Rumen.Total_Lipolysis_C12_0
        _Total_Lipolysis_C14_0 = Rumen.Total_Lipolysis_C14_0
        _Total_Lipolysis_C16_0 = Rumen.Total_Lipolysis_C16_0
        _Total_Lipolysis_C16_1 = Rumen.Total_Lipolysis_C16_1
        _Total_Lipolysis_C18_0 = Rumen.Total_Lipolysis_C18_0
        _Total_Lipolysis_C18_1_Trans = Rumen.Total_Lipolysis_C18_1_Trans
        _Total_Lipolysis_C18_1_Cis = Rumen.Total_Lipolysis_C18_1_Cis
        _Total_Lipolysis_C18_2 = Rumen.Total_Lipolysis_C18_2
        _Total_Lipolysis_C18_3 = Rumen.Total_Lipolysis_C18_3
        _Total_Lipolysis_Other = Rumen.Total_Lipolysis_Other
        _Total_Lipolysis_RumenFFA = Rumen.Total_Lipolysis_RumenFFA
        _Total_Lipolysis_RFTC18 = Rumen.Total_Lipolysis_RFTC18
        _Total_FermentableCHO = Rumen.Total_FermentableCHO
        ' Of the Total_Denovo_ totals, only C16_0, C16_1, Other, RFC18_0 and C18_0 exist. The
        ' per-acid _DeNovo fields further down cover all ten acids and come from different source
        ' members.
        _Total_Denovo_C16_0 = Rumen.Total_Denovo_C16_0
        _Total_Denovo_C16_1 = Rumen.Total_Denovo_C16_1
        _Total_Denovo_Other = Rumen.Total_Denovo_Other
        _Total_Biohyd_C12_0 = Rumen.Total_Biohyd_C12_0
        _Total_Biohyd_C14_0 = Rumen.Total_Biohyd_C14_0
        _Total_Biohyd_C16_0 = Rumen.Total_Biohyd_C16_0
        _Total_Biohyd_C16_1 = Rumen.Total_Biohyd_C16_1
        _Total_Biohyd_C18_1_Trans = Rumen.Total_Biohyd_C18_1_Trans
        _Total_Biohyd_C18_1_Cis = Rumen.Total_Biohyd_C18_1_Cis
        _Total_Biohyd_C18_2 = Rumen.Total_Biohyd_C18_2
        _Total_Biohyd_C18_3 = Rumen.Total_Biohyd_C18_3
        _Total_Biohyd_Other = Rumen.Total_Biohyd_Other
        _Total_Denovo_RFC18_0 = Rumen.Total_Denovo_RFC18_0
        _Total_Denovo_C18_0 = Rumen.Total_Denovo_C18_0
        ' Total_Biohyd_C18_0 is set here beside the C18_0 de novo totals rather than with the
        ' other Total_Biohyd_ entries above. Look here when checking that every acid is covered.
        _Total_Biohyd_C18_0 = Rumen.Total_Biohyd_C18_0
        _Total_Biohyd_TotalTFA = Rumen.Total_Biohyd_TotalTFA
        _Total_Glycerol_Degraded = Rumen.Total_Glycerol_Degraded
        _Total_Pigment_Degraded = Rumen.Total_Pigment_Degraded
        ' The composition reads come in four passes (Intake, Degraded, Escape and Balance), each
        ' in the order Ash, EE, CHO, Protein, with Total_Mass_Intake only after the intakes.
        ' Keeping that pattern makes a dropped or doubled line easy to spot when editing.
        _Ash_Intake = Rumen.Ash_Intake
        _EE_Intake = Rumen.EE_Intake
        _CHO_Intake = Rumen.CHO_Intake
        _Protein_Intake = Rumen.Protein_Intake
        _Total_Mass_Intake = Rumen.Total_Mass_Intake
        _Ash_Degraded = Rumen.Ash_Degraded
        _EE_Degraded = Rumen.EE_Degraded
        _CHO_Degraded = Rumen.CHO_Degraded
        _Protein_Degraded = Rumen.Protein_Degraded
        _Ash_Escape = Rumen.Ash_Escape
        _EE_Escape = Rumen.EE_Escape
        _CHO_Escape = Rumen.CHO_Escape
        _Protein_Escape = Rumen.Protein_Escape
        ' The balances are copied, not worked out here from the intake, degraded and escape values
        ' above. This class checks no equality among those groups, so a mismatch from the source
        ' shows up unchanged.
        _Ash_Balance = Rumen.Ash_Balance
        _EE_Balance = Rumen.EE_Balance
        _CHO_Balance = Rumen.CHO_Balance
        _Protein_Balance = Rumen.Protein_Balance
        _Diet_N_Intake = Rumen.Diet_N_Intake
        _Recycled_N = Rumen.Recycled_N
        _N_Intake = Rumen.N_Intake
        _Bact_FC_N = Rumen.Bact_FC_N
        _Bact_NFC_N = Rumen.Bact_NFC_N
        _Bacterial_N = Rumen.Bacterial_N
        _RUN_A = Rumen.RUN_A
        _RUN_B1 = Rumen.RUN_B1
        _RUN_B2 = Rumen.RUN_B2
        _RUN_B3 = Rumen.RUN_B3
        _RUN_C = Rumen.RUN_C
        _RUP_N = Rumen.RUP_N
        _N_Output = Rumen.N_Output
        ' N_Intake, N_Output and N_Balance are likewise copied as given and not rebalanced from
        ' the bacterial and RUN_ values above.
        _N_Balance = Rumen.N_Balance
        ' The per-acid reads run family by family: Lipolized, DeNovo, Biohyd, the two Degrd
        ' values, Escape, then Balance, with each family in the same acid order. A new acid needs
        ' a line in every family, plus its fields and properties. Otherwise its value in the
        ' skipped family reads 0.
        _C12_0_Lipolized = Rumen.C12_0_Lipolized
        _C14_0_Lipolized = Rumen.C14_0_Lipolized
        _C16_0_Lipolized = Rumen.C16_0_Lipolized
        _C16_1_Lipolized = Rumen.C16_1_Lipolized
        _C18_0_Lipolized = Rumen.C18_0_Lipolized
        _C18_1_Trans_Lipolized = Rumen.C18_1_Trans_Lipolized
        _C18_1_Cis_Lipolized = Rumen.C18_1_Cis_Lipolized
        _C18_2_Lipolized = Rumen.C18_2_Lipolized
        _C18_3_Lipolized = Rumen.C18_3_Lipolized
        _Other_Lipolized = Rumen.Other_Lipolized
        _C12_0_DeNovo = Rumen.C12_0_DeNovo
        _C14_0_DeNovo = Rumen.C14_0_DeNovo
        _C16_0_DeNovo = Rumen.C16_0_DeNovo
        _C16_1_DeNovo = Rumen.C16_1_DeNovo
        _C18_0_DeNovo = Rumen.C18_0_DeNovo
        _C18_1_Trans_DeNovo = Rumen.C18_1_Trans_DeNovo
        _C18_1_Cis_DeNovo = Rumen.C18_1_Cis_DeNovo
        _C18_2_DeNovo = Rumen.C18_2_DeNovo
        _C18_3_DeNovo = Rumen.C18_3_DeNovo
        _Other_DeNovo = Rumen.Other_DeNovo
        _C12_0_Biohyd = Rumen.C12_0_Biohyd
        _C14_0_Biohyd = Rumen.C14_0_Biohyd
        _C16_0_Biohyd = Rumen.C16_0_Biohyd
        _C16_1_Biohyd = Rumen.C16_1_Biohyd
        _C18_0_Biohyd = Rumen.C18_0_Biohyd
        _C18_1_Trans_Biohyd = Rumen.C18_1_Trans_Biohyd
        _C18_1_Cis_Biohyd = Rumen.C18_1_Cis_Biohyd
        _C18_2_Biohyd = Rumen.C18_2_Biohyd
        _C18_3_Biohyd = Rumen.C18_3_Biohyd
        _Other_Biohyd = Rumen.Other_Biohyd
        ' Glycerol_Degrd and Pigment_Degrd are separate members from Total_Glycerol_Degraded and
        ' Total_Pigment_Degraded copied above, despite the similar names.
        _Glycerol_Degrd = Rumen.Glycerol_Degrd
        _Pigment_Degrd = Rumen.Pigment_Degrd
        _C12_0_Escape = Rumen.C12_0_Escape
        _C14_0_Escape = Rumen.C14_0_Escape
        _C16_0_Escape = Rumen.C16_0_Escape
        _C16_1_Escape = Rumen.C16_1_Escape
        _C18_0_Escape = Rumen.C18_0_Escape
        _C18_1_Trans_Escape = Rumen.C18_1_Trans_Escape
        _C18_1_Cis_Escape = Rumen.C18_1_Cis_Escape
        _C18_2_Escape = Rumen.C18_2_Escape
        _C18_3_Escape = Rumen.C18_3_Escape
        _Other_Escape = Rumen.Other_Escape
        _Glycerol_Escape = Rumen.Glycerol_Escape
        _Pigment_Escape = Rumen.Pigment_Escape
        ' Fatty acid, glycerol and pigment balances are copied as given. Nothing here ties them to
        ' the lipolized, de novo, biohydrogenated and escape values for the same acid.
        _C12_0_Balance = Rumen.C12_0_Balance
        _C14_0_Balance = Rumen.C14_0_Balance
        _C16_0_Balance = Rumen.C16_0_Balance
        _C16_1_Balance = Rumen.C16_1_Balance
        _C18_0_Balance = Rumen.C18_0_Balance
        _C18_1_Trans_Balance = Rumen.C18_1_Trans_Balance
        _C18_1_Cis_Balance = Rumen.C18_1_Cis_Balance
        _C18_2_Balance = Rumen.C18_2_Balance
        _C18_3_Balance = Rumen.C18_3_Balance
        _Other_Balance = Rumen.Other_Balance
        _Glycerol_Balance = Rumen.Glycerol_Balance
        _Pigment_Balance = Rumen.Pigment_Balance
        ' The FC_, NFC_ and Micro_ RE groups each carry the same eight items: TP, CW, NA, Sugar,
        ' StarchLike, CHO, EE and Ash. When one group gains or loses an item, the other two and
        ' their properties need the same change.
        _FC_RE_TP = Rumen.FC_RE_TP
        _FC_RE_CW = Rumen.FC_RE_CW
        _FC_RE_NA = Rumen.FC_RE_NA
        _FC_RE_Sugar = Rumen.FC_RE_Sugar
        _FC_RE_StarchLike = Rumen.FC_RE_StarchLike
        _FC_RE_CHO = Rumen.FC_RE_CHO
        _FC_RE_EE = Rumen.FC_RE_EE
        _FC_RE_Ash = Rumen.FC_RE_Ash
        _NFC_RE_TP = Rumen.NFC_RE_TP
        _NFC_RE_CW = Rumen.NFC_RE_CW
        _NFC_RE_NA = Rumen.NFC_RE_NA
        _NFC_RE_Sugar = Rumen.NFC_RE_Sugar
        _NFC_RE_StarchLike = Rumen.NFC_RE_StarchLike
        _NFC_RE_CHO = Rumen.NFC_RE_CHO
        _NFC_RE_EE = Rumen.NFC_RE_EE
        _NFC_RE_Ash = Rumen.NFC_RE_Ash
        _Micro_RE_TP = Rumen.Micro_RE_TP
        _Micro_RE_CW = Rumen.Micro_RE_CW
        _Micro_RE_NA = Rumen.Micro_RE_NA
        _Micro_RE_Sugar = Rumen.Micro_RE_Sugar
        _Micro_RE_StarchLike = Rumen.Micro_RE_StarchLike
        _Micro_RE_CHO = Rumen.Micro_RE_CHO
        _Micro_RE_EE = Rumen.Micro_RE_EE
        _Micro_RE_Ash = Rumen.Micro_RE_Ash
        ' Each fermentation figure comes as a pair, one perDM and one per its own fraction. Both
        ' are read from the source, and neither is derived from the other here.
        _CHO_Ferm_perDM = Rumen.CHO_Ferm_perDM
        _CHO_Ferm_perCHO = Rumen.CHO_Ferm_perCHO
        _NDF_Ferm_perDM = Rumen.NDF_Ferm_perDM
        _NDF_Ferm_perNDF = Rumen.NDF_Ferm_perNDF
        _Starch_Ferm_perDM = Rumen.Starch_Ferm_perDM
        _Starch_Ferm_perStarch = Rumen.Starch_Ferm_perStarch
        _SolFiber_Ferm_perDM = Rumen.SolFiber_Ferm_perDM
        _SolFiber_Ferm_perSolFiber = Rumen.SolFiber_Ferm_perSolFiber
        _Sugar_Ferm_perDM = Rumen.Sugar_Ferm_perDM
        _Sugar_Ferm_perSugar = Rumen.Sugar_Ferm_perSugar
        _RDSG = Rumen.RDSG
        _JALNENEX_pH = Rumen.JALNENEX_pH
        _JALNENEX_pH_Hrs_Below_5_8 = Rumen.JALNENEX_pH_Hrs_Below_5_8
    End Sub
End Class
