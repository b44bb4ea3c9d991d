' Builds a new clsRumen from an existing one as a copy constructor. It first gives every MIN/MAX
' bound member the fixed range 0 to 100000 and clears BadInputs. Inside a With block it then
' copies the source's scalar settings and totals by plain assignment. It gives the copy its own
' Feeds list and a shallow Clone of each per-feed Hashtable input. Every other Hashtable member
' starts as a new empty table. Finally, a non-empty BadInputs is reformatted into one message line
' ending in a line break.
Option Strict On

Partial Public Class clsRumen

    ''' <summary>
    ''' ExistingRumen must not be Nothing. Its Feeds and every Hashtable it exposes (DMFed through
    ''' FA_Pigment) must also be non-Nothing, because each is read or has Clone called on it, and a
    ''' Nothing member throws a NullReferenceException partway through construction.
    ''' </summary>
    Public Sub New(ByVal ExistingRumen As clsRumen)
        ' BadInputs is cleared before any other assignment and cleared again after the bounds are
        ' set, so the check at the end of the constructor only sees text added after the second
        ' reset.
        BadInputs = ""

        'Set all the Min/Max to default values
        N_Feed_Constant_MIN = 0
        ' The bounds are set to fixed values and are not read from ExistingRumen. If the source
        ' had FBW_MAX changed to 500, the copy still gets 0 and 100000 here.
        N_Feed_Constant_MAX = 100000
        N_Micro_Constant_MIN = 0
        N_Micro_Constant_MAX = 100000
        FC_Micro_CP_MIN = 0
        FC_Micro_CP_MAX = 100000
        NFC_Micro_CP_MIN = 0
        NFC_Micro_CP_MAX = 100000
        FC_Micro_TP_MIN = 0
        FC_Micro_TP_MAX = 100000
        NFC_Micro_TP_MIN = 0
        NFC_Micro_TP_MAX = 100000
        FC_Micro_CW_MIN = 0
        FC_Micro_CW_MAX = 100000
        NFC_Micro_CW_MIN = 0
        NFC_Micro_CW_MAX = 100000
        FC_Micro_NA_MIN = 0
        FC_Micro_NA_MAX = 100000
        NFC_Micro_NA_MIN = 0
        NFC_Micro_NA_MAX = 100000
        FC_Micro_Sugar_MIN = 0
        FC_Micro_Sugar_MAX = 100000
        NFC_Micro_Sugar_MIN = 0
        NFC_Micro_Sugar_MAX = 100000
        FC_Micro_StarchLike_MIN = 0
        FC_Micro_StarchLike_MAX = 100000
        NFC_Micro_StarchLike_MIN = 0
        NFC_Micro_StarchLike_MAX = 100000
        FC_Micro_CHO_MIN = 0
        FC_Micro_CHO_MAX = 100000
        NFC_Micro_CHO_MIN = 0
        NFC_Micro_CHO_MAX = 100000
        FC_Micro_Fat_MIN = 0
        FC_Micro_Fat_MAX = 100000
        NFC_Micro_Fat_MIN = 0
        NFC_Micro_Fat_MAX = 100000
        FC_Micro_Ash_MIN = 0
        FC_Micro_Ash_MAX = 100000
        NFC_Micro_Ash_MIN = 0
        NFC_Micro_Ash_MAX = 100000
        kmFC_MIN = 0
        kmFC_MAX = 100000
        kmNFC_MIN = 0
        kmNFC_MAX = 100000
        YldFC_Default_MIN = 0
        YldFC_Default_MAX = 100000
        YldNFC_Default_MIN = 0
        YldNFC_Default_MAX = 100000
        ' Each MIN/MAX pair from here to the end of the block uses the same pattern, 0 then
        ' 100000, so a range check against these bounds would accept any value from 0 to 100000
        ' inclusive.
        FBW_MIN = 0
        FBW_MAX = 100000
        TotalDMFed_MIN = 0
        TotalDMFed_MAX = 100000
        DietCPConc_MIN = 0
        DietCPConc_MAX = 100000
        TotalDietNDF_MIN = 0
        TotalDietNDF_MAX = 100000
        TotalDietCP_MIN = 0
        TotalDietCP_MAX = 100000
        TotalDietForage_MIN = 0
        TotalDietForage_MAX = 100000
        TotalDietConc_MIN = 0
        TotalDietConc_MAX = 100000
        TotalDietForageADF_MIN = 0
        TotalDietForageADF_MAX = 100000
        peNDFConc_MIN = 0
        peNDFConc_MAX = 100000
        ForageConc_MIN = 0
        ForageConc_MAX = 100000
        Denovo_C16_0_FtCHO_MIN = 0
        Denovo_C16_0_FtCHO_MAX = 100000
        Denovo_C16_0_RumenFA_MIN = 0
        Denovo_C16_0_RumenFA_MAX = 100000
        Denovo_C16_1_FtCHO_MIN = 0
        Denovo_C16_1_FtCHO_MAX = 100000
        Denovo_C16_1_RumenFA_MIN = 0
        Denovo_C16_1_RumenFA_MAX = 100000
        Denovo_C18_0_FtCHO_MIN = 0
        Denovo_C18_0_FtCHO_MAX = 100000
        Denovo_C18_0_RumenFA_MIN = 0
        Denovo_C18_0_RumenFA_MAX = 100000
        Denovo_Other_FtCHO_MIN = 0
        Denovo_Other_FtCHO_MAX = 100000
        Denovo_Other_RumenFA_MIN = 0
        Denovo_Other_RumenFA_MAX = 100000
        Kb161_A_MIN = 0
        Kb161_A_MAX = 100000
        Kb161_B_MIN = 0
        Kb161_B_MAX = 100000
        Kb181_Trans_A_MIN = 0
        Kb181_Trans_A_MAX = 100000
        Kb181_Trans_B_MIN = 0
        Kb181_Trans_B_MAX = 100000
        Kb181_Cis_A_MIN = 0
        Kb181_Cis_A_MAX = 100000
        Kb181_Cis_B_MIN = 0
        Kb181_Cis_B_MAX = 100000
        Kb182_A_MIN = 0
        Kb182_A_MAX = 100000
        Kb182_B_MIN = 0
        Kb182_B_MAX = 100000
        Kb183_A_MIN = 0
        Kb183_A_MAX = 100000
        Kb183_B_MIN = 0
        Kb183_B_MAX = 100000
        Glycerol_Rumen_kd_MIN = 0
        Glycerol_Rumen_kd_MAX = 100000
        Pigment_Rumen_kd_MIN = 0
        Pigment_Rumen_kd_MAX = 100000
        TotalAshIntake_MIN = 0
        TotalAshIntake_MAX = 100000
        TotalEEIntake_MIN = 0
        TotalEEIntake_MAX = 100000
        TotalCHOIntake_MIN = 0
        TotalCHOIntake_MAX = 100000
        Total_C12_0_Intake_MIN = 0
        Total_C12_0_Intake_MAX = 100000
        Total_C14_0_Intake_MIN = 0
        Total_C14_0_Intake_MAX = 100000
        Total_C16_0_Intake_MIN = 0
        Total_C16_0_Intake_MAX = 100000
        Total_C16_1_Intake_MIN = 0
        Total_C16_1_Intake_MAX = 100000
        Total_C18_0_Intake_MIN = 0
        Total_C18_0_Intake_MAX = 100000
        Total_C18_1_Trans_Intake_MIN = 0
        Total_C18_1_Trans_Intake_MAX = 100000
        Total_C18_1_Cis_Intake_MIN = 0
        Total_C18_1_Cis_Intake_MAX = 100000
        Total_C18_2_Intake_MIN = 0
        Total_C18_2_Intake_MAX = 100000
        Total_C18_3_Intake_MIN = 0
        Total_C18_3_Intake_MAX = 100000
        Total_Other_Intake_MIN = 0
        Total_Other_Intake_MAX = 100000
        Total_Glycerol_Intake_MIN = 0
        Total_Glycerol_Intake_MAX = 100000
        Total_Pigment_Intake_MIN = 0
        Total_Pigment_Intake_MAX = 100000
        ' These bounds carry the same names as the Hashtable members cloned further down (DMFed,
        ' CHOA1 through FA_Pigment), one MIN/MAX pair for each of those tables.
        DMFed_MIN = 0
        DMFed_MAX = 100000
        CHOA1_MIN = 0
        CHOA1_MAX = 100000
        CHOA2_MIN = 0
        CHOA2_MAX = 100000
        CHOA3_MIN = 0
        CHOA3_MAX = 100000
        CHOA4_MIN = 0
        CHOA4_MAX = 100000
        CHOB1_MIN = 0
        CHOB1_MAX = 100000
        CHOB2_MIN = 0
        CHOB2_MAX = 100000
        CHOB3_MIN = 0
        CHOB3_MAX = 100000
        CHOC_MIN = 0
        CHOC_MAX = 100000
        PRTA_MIN = 0
        PRTA_MAX = 100000
        PRTB1_MIN = 0
        PRTB1_MAX = 100000
        PRTB2_MIN = 0
        PRTB2_MAX = 100000
        PRTB3_MIN = 0
        PRTB3_MAX = 100000
        PRTC_MIN = 0
        PRTC_MAX = 100000
        CP_MIN = 0
        CP_MAX = 100000
        NDIP_MIN = 0
        NDIP_MAX = 100000
        ADIP_MIN = 0
        ADIP_MAX = 100000
        grams_EE_MIN = 0
        grams_EE_MAX = 100000
        Fat_kd_MIN = 0
        Fat_kd_MAX = 100000
        IntTFA_MIN = 0
        IntTFA_MAX = 100000
        FA_C12_0_MIN = 0
        FA_C12_0_MAX = 100000
        FA_C14_0_MIN = 0
        FA_C14_0_MAX = 100000
        FA_C16_0_MIN = 0
        FA_C16_0_MAX = 100000
        FA_C16_1_MIN = 0
        FA_C16_1_MAX = 100000
        FA_C18_0_MIN = 0
        FA_C18_0_MAX = 100000
        FA_C18_1_Trans_MIN = 0
        FA_C18_1_Trans_MAX = 100000
        FA_C18_1_Cis_MIN = 0
        FA_C18_1_Cis_MAX = 100000
        FA_C18_2_MIN = 0
        FA_C18_2_MAX = 100000
        FA_C18_3_MIN = 0
        FA_C18_3_MAX = 100000
        FA_Other_MIN = 0
        FA_Other_MAX = 100000
        FA_Glycerol_MIN = 0
        FA_Glycerol_MAX = 100000
        FA_Pigment_MIN = 0
        FA_Pigment_MAX = 100000

        ' This second reset discards anything written to BadInputs while the bounds above were
        ' being assigned.
        BadInputs = ""

        ' Inside this block, a leading dot refers to ExistingRumen. Every value is written to the
        ' underscore members of Me rather than through the properties, so whatever the property
        ' setters do is not run for these copies.
        With ExistingRumen
            Me._AnimalType = .AnimalType
            Me._UseVersion5PeptideModel = .UseVersion5PeptideModel
            Me._Use_Pitt_CHO_B3_kd_Adj = .Use_Pitt_CHO_B3_kd_Adj
            ' The copy gets its own List, so later adds or removes on either object's Feeds list
            ' leave the other list unchanged. The loop adds each element as it stands in the
            ' source list and does not rebuild any clsFeed.
            Me._Feeds = New List(Of clsFeed)
            ' The list is iterated directly from ExistingRumen, which is the same object the With
            ' block names. An empty source list gives an empty list here.
            For Each f As clsFeed In ExistingRumen.Feeds
                Me._Feeds.Add(f)
            Next
            ' Additive, the flags above, and the constants below are taken over by plain
            ' assignment. No range check or recalculation runs on them in this constructor.
            Me._Additive = .Additive
            Me._N_Feed_Constant = .N_Feed_Constant
            Me._N_Micro_Constant = .N_Micro_Constant
            Me._FC_Micro_CP = .FC_Micro_CP
            Me._NFC_Micro_CP = .NFC_Micro_CP
            Me._FC_Micro_TP = .FC_Micro_TP
            Me._NFC_Micro_TP = .NFC_Micro_TP
            Me._FC_Micro_CW = .FC_Micro_CW
            Me._NFC_Micro_CW = .NFC_Micro_CW
            Me._FC_Micro_NA = .FC_Micro_NA
            Me._NFC_Micro_NA = .NFC_Micro_NA
            Me._FC_Micro_Sugar = .FC_Micro_Sugar
            Me._NFC_Micro_Sugar = .NFC_Micro_Sugar
            Me._FC_Micro_StarchLike = .FC_Micro_StarchLike
            Me._NFC_Micro_StarchLike = .NFC_Micro_StarchLike
            Me._FC_Micro_CHO = .FC_Micro_CHO
            Me._NFC_Micro_CHO = .NFC_Micro_CHO
            Me._FC_Micro_Fat = .FC_Micro_Fat
            Me._NFC_Micro_Fat = .NFC_Micro_Fat
            Me._FC_Micro_Ash = .FC_Micro_Ash
            Me._NFC_Micro_Ash = .NFC_Micro_Ash
            ' PrtB3kd and PsgRateEquation get no MIN/MAX pair in the block above, unlike most of
            ' the neighbouring constants.
            Me._PrtB3kd = .PrtB3kd
            Me._kmFC = .kmFC
            Me._kmNFC = .kmNFC
            Me._YldFC_Default = .YldFC_Default
            Me._YldNFC_Default = .YldNFC_Default
            ' PsgRateEquation is copied as is, so the copy uses the same choice recorded on the
            ' source object.
            Me._PsgRateEquation = .PsgRateEquation
            Me._FBW = .FBW
            'Now input positions are taken care of, so to set other properties such that errors aren't thrown
            'do not use real rumen feed properties!!!
            Me._TotalDMFed = .TotalDMFed         '= total DM fed (kg/d)
            Me._DietCPConc = .DietCPConc         '  = CP concentration of total diet
            Me._TotalDietNDF = .TotalDietNDF         '  = total NDF of diet (kg)
            Me._TotalDietCP = .TotalDietCP         '  = total CP of diet (kg)
            Me._TotalDietForage = .TotalDietForage         '  = total forage in diet (kg)
            Me._TotalDietConc = .TotalDietConc         '  = total concentrate in diet (kg)
            Me._TotalDietForageADF = .TotalDietForageADF   '  = total ADF yielded by forage (kg)
            Me._peNDFConc = .peNDFConc             '  = total physically effective NDF concentration
            Me._ForageConc = .ForageConc           '  = forage concentration (%)
            ' These members and the Kb pairs below are copied one for one from the source. Their
            ' bounds above are reset to 0 and 100000 rather than copied.
            Me._Denovo_C16_0_FtCHO = .Denovo_C16_0_FtCHO
            Me._Denovo_C16_0_RumenFA = .Denovo_C16_0_RumenFA
            Me._Denovo_C16_1_FtCHO = .Denovo_C16_1_FtCHO
            Me._Denovo_C16_1_RumenFA = .Denovo_C16_1_RumenFA
            Me._Denovo_C18_0_FtCHO = .Denovo_C18_0_FtCHO
            Me._Denovo_C18_0_RumenFA = .Denovo_C18_0_RumenFA
            Me._Denovo_Other_FtCHO = .Denovo_Other_FtCHO
            Me._Denovo_Other_RumenFA = .Denovo_Other_RumenFA
            ' Each A/B pair is copied together, so the copy keeps whatever pairing the source
            ' held.
            Me._Kb161_A = .Kb161_A
            Me._Kb161_B = .Kb161_B
            Me._Kb181_Trans_A = .Kb181_Trans_A
            Me._Kb181_Trans_B = .Kb181_Trans_B
            Me._Kb181_Cis_A = .Kb181_Cis_A
            Me._Kb181_Cis_B = .Kb181_Cis_B
            Me._Kb182_A = .Kb182_A
            Me._Kb182_B = .Kb182_B
            Me._Kb183_A = .Kb183_A
            Me._Kb183_B = .Kb183_B
            Me._Glycerol_Rumen_kd = .Glycerol_Rumen_kd
            Me._Pigment_Rumen_kd = .Pigment_Rumen_kd
            ' The diet intake totals are copied as stored values from the source and are not
            ' recomputed from the copied Feeds list.
            Me._TotalAshIntake = .TotalAshIntake
            Me._TotalEEIntake = .TotalEEIntake
            Me._TotalCHOIntake = .TotalCHOIntake
            Me._Total_C12_0_Intake = .Total_C12_0_Intake
            Me._Total_C14_0_Intake = .Total_C14_0_Intake
            Me._Total_C16_0_Intake = .Total_C16_0_Intake
            Me._Total_C16_1_Intake = .Total_C16_1_Intake
            Me._Total_C18_0_Intake = .Total_C18_0_Intake
            Me._Total_C18_1_Trans_Intake = .Total_C18_1_Trans_Intake
            Me._Total_C18_1_Cis_Intake = .Total_C18_1_Cis_Intake
            Me._Total_C18_2_Intake = .Total_C18_2_Intake
            Me._Total_C18_3_Intake = .Total_C18_3_Intake
            Me._Total_Other_Intake = .Total_Other_Intake
            Me._Total_Glycerol_Intake = .Total_Glycerol_Intake
            Me._Total_Pigment_Intake = .Total_Pigment_Intake
            ' MVA_kp_Switch, Total_CHO_B3 and Total_CHO_C have no MIN/MAX pair in the block above.
            ' They are taken over by plain assignment like the other scalars.
            Me._MVA_kp_Switch = .MVA_kp_Switch
            Me._Total_CHO_B3 = .Total_CHO_B3
            Me._Total_CHO_C = .Total_CHO_C
            Me._Misc_Settings = .Misc_Settings      'this is OK because the settings in the miscsettings properties are the same for cow and microbes

            ' These tables are replaced by the Clone results a few lines further down, so none of
            ' the empty tables made here reach the finished object.
            Me._DMFed = New Hashtable
            Me._CHOA1 = New Hashtable
            Me._CHOA2 = New Hashtable
            Me._CHOA3 = New Hashtable
            Me._CHOA4 = New Hashtable
            Me._CHOB1 = New Hashtable
            Me._CHOB2 = New Hashtable
            Me._CHOB3 = New Hashtable
            Me._CHOC = New Hashtable
            Me._PRTA = New Hashtable
            Me._PRTB1 = New Hashtable
            Me._PRTB2 = New Hashtable
            Me._PRTB3 = New Hashtable
            Me._PRTC = New Hashtable
            Me._CP = New Hashtable
            Me._NDIP = New Hashtable
            Me._ADIP = New Hashtable
            Me._grams_EE = New Hashtable
            Me._Fat_kd = New Hashtable
            Me._IntTFA = New Hashtable
            Me._FA_C12_0 = New Hashtable
            Me._FA_C14_0 = New Hashtable
            Me._FA_C16_0 = New Hashtable
            Me._FA_C16_1 = New Hashtable
            Me._FA_C18_0 = New Hashtable
            Me._FA_C18_1_Trans = New Hashtable
            Me._FA_C18_1_Cis = New Hashtable
            Me._FA_C18_2 = New Hashtable
            Me._FA_C18_3 = New Hashtable
            Me._FA_Other = New Hashtable
            Me._FA_Glycerol = New Hashtable
            Me._FA_Pigment = New Hashtable

            ' Hashtable.Clone returns Object, and Option Strict On requires the explicit CType to
            ' Hashtable. Clone is shallow: the new table holds the same keys and values as the
            ' source table, but adding, removing or replacing entries in one table does not change
            ' the other.
            Me._DMFed = CType(.DMFed.Clone, Hashtable)
            Me._CHOA1 = CType(.CHOA1.Clone, Hashtable)
            Me._CHOA2 = CType(.CHOA2.Clone, Hashtable)
            Me._CHOA3 = CType(.CHOA3.Clone, Hashtable)
            Me._CHOA4 = CType(.CHOA4.Clone, Hashtable)
            Me._CHOB1 = CType(.CHOB1.Clone, Hashtable)
            Me._CHOB2 = CType(.CHOB2.Clone, Hashtable)
            Me._CHOB3 = CType(.CHOB3.Clone, Hashtable)
            Me._CHOC = CType(.CHOC.Clone, Hashtable)
            Me._PRTA = CType(.PRTA.Clone, Hashtable)
            Me._PRTB1 = CType(.PRTB1.Clone, Hashtable)
            Me._PRTB2 = CType(.PRTB2.Clone, Hashtable)
            ' Every per-feed input table from DMFed to FA_Pigment is cloned the same way. A table
            ' the source never filled gives an empty clone.
            Me._PRTB3 = CType(.PRTB3.Clone, Hashtable)
            Me._PRTC = CType(.PRTC.Clone, Hashtable)
            Me._CP = CType(.CP.Clone, Hashtable)
            Me._NDIP = CType(.NDIP.Clone, Hashtable)
            Me._ADIP = CType(.ADIP.Clone, Hashtable)
            Me._grams_EE = CType(.grams_EE.Clone, Hashtable)
            Me._Fat_kd = CType(.Fat_kd.Clone, Hashtable)
            Me._IntTFA = CType(.IntTFA.Clone, Hashtable)
            Me._FA_C12_0 = CType(.FA_C12_0.Clone, Hashtable)
            Me._FA_C14_0 = CType(.FA_C14_0.Clone, Hashtable)
            Me._FA_C16_0 = CType(.FA_C16_0.Clone, Hashtable)
            Me._FA_C16_1 = CType(.FA_C16_1.Clone, Hashtable)
            Me._FA_C18_0 = CType(.FA_C18_0.Clone, Hashtable)
            Me._FA_C18_1_Trans = CType(.FA_C18_1_Trans.Clone, Hashtable)
            Me._FA_C18_1_Cis = CType(.FA_C18_1_Cis.Clone, Hashtable)
            Me._FA_C18_2 = CType(.FA_C18_2.Clone, Hashtable)
            Me._FA_C18_3 = CType(.FA_C18_3.Clone, Hashtable)
            Me._FA_Other = CType(.FA_Other.Clone, Hashtable)
            Me._FA_Glycerol = CType(.FA_Glycerol.Clone, Hashtable)
            Me._FA_Pigment = CType(.FA_Pigment.Clone, Hashtable)

        End With

        ' The tables from here to the end are created empty and nothing from ExistingRumen is
        ' copied into them. Any values the source had already worked out in these members are not
        ' present on the new object.
        Me._AdjFactor = New Hashtable
        Me._kp = New Hashtable
        Me._YldFC = New Hashtable
        ' This stays empty even when the source's CHOB3 table, cloned above, has entries. The two
        ' tables are separate members.
        Me._CHOB3_Adj = New Hashtable    'adjusted CHO B3
        Me._perRDCA1 = New Hashtable
        Me._perRDCA2 = New Hashtable
        Me._perRDCA3 = New Hashtable
        Me._perRDCA4 = New Hashtable
        Me._perRDCB1 = New Hashtable
        Me._perRDCB2 = New Hashtable
        Me._perRDCB3 = New Hashtable
        Me._perRDCC = New Hashtable
        Me._perRDPA = New Hashtable
        Me._perRDPB1 = New Hashtable
        Me._perRDPB2 = New Hashtable
        Me._perRDPB3 = New Hashtable
        Me._perRDPC = New Hashtable
        ' The NFC_Avail tables are new and empty, like their matching perRDP and RDP tables.
        Me._perRDPB1_NFC_Avail = New Hashtable
        Me._perRDPB2_NFC_Avail = New Hashtable
        Me._perRDPB3_NFC_Avail = New Hashtable
        Me._RDCA1 = New Hashtable
        Me._RDCA2 = New Hashtable
        Me._RDCA3 = New Hashtable
        Me._RDCA4 = New Hashtable
        Me._RDCB1 = New Hashtable
        Me._RDCB2 = New Hashtable
        Me._Pool_RDCB3 = New Hashtable
        Me._RDCC = New Hashtable
        Me._RDPA = New Hashtable
        Me._RDPB1_UnAdj = New Hashtable
        Me._RDPB2_UnAdj = New Hashtable
        Me._RDPB3_UnAdj = New Hashtable
        Me._RDPB1 = New Hashtable
        Me._RDPB2 = New Hashtable
        Me._RDPB3 = New Hashtable
        Me._RDPC = New Hashtable
        Me._RDPEP = New Hashtable
        Me._RDPB1_NFC_Avail = New Hashtable
        Me._RDPB2_NFC_Avail = New Hashtable
        Me._RDPB3_NFC_Avail = New Hashtable
        Me._RDPEP_NFC_Avail = New Hashtable
        ' The microbial yield tables start empty, so reading a key from them on a fresh copy finds
        ' no entry. Hashtable returns Nothing for a missing key rather than throwing.
        Me._MicroCA1_Yld = New Hashtable
        Me._MicroCA2_Yld = New Hashtable
        Me._MicroCA3_Yld = New Hashtable
        Me._MicroCA4_Yld = New Hashtable
        Me._MicroCB1_Yld = New Hashtable
        Me._MicroCB2_Yld = New Hashtable
        Me._MicroCB3_Yld = New Hashtable
        Me._MicroCC_Yld = New Hashtable
        ' The energy allowance tables and the N limit tables below are empty on the copy
        ' regardless of the source's state.
        Me._EnergyAllow_FCBact_CB3 = New Hashtable
        Me._EnergyAllow_FCBact_CC = New Hashtable
        Me._EnergyAllow_FCBact = New Hashtable
        Me._EnergyAllow_NFCBact_CA1 = New Hashtable
        Me._EnergyAllow_NFCBact_CA2 = New Hashtable
        Me._EnergyAllow_NFCBact_CA3 = New Hashtable
        Me._EnergyAllow_NFCBact_CA4 = New Hashtable
        Me._EnergyAllow_NFCBact_CB1 = New Hashtable
        Me._EnergyAllow_NFCBact_CB2 = New Hashtable
        Me._EnergyAllow_NFCBact = New Hashtable
        Me._EnergyAllow_Bact = New Hashtable
        Me._Feed_EnergyAllow_Bact_Ratio = New Hashtable
        Me._Feed_N_Allow_Bact = New Hashtable
        Me._N_Def_Bact_Red = New Hashtable
        Me._Feed_EnergyAllow_FCBact_Ratio = New Hashtable
        Me._N_Def_FCBact_Red = New Hashtable
        Me._N_Limit_RDCB3_Red = New Hashtable
        Me._N_Limit_FCBact = New Hashtable
        Me._N_Limit_NFCBact = New Hashtable
        Me._N_Limit_RDCB3 = New Hashtable
        Me._Prot_B3 = New Hashtable
        Me._N_Limit_RDPB3 = New Hashtable
        Me._RDCB3 = New Hashtable
        Me._RDPB3 = New Hashtable
        ' The RUC and RUP tables follow the same rule: new, empty, and not copied from
        ' ExistingRumen.
        Me._RUCA1 = New Hashtable
        Me._RUCA2 = New Hashtable
        Me._RUCA3 = New Hashtable
        Me._RUCA4 = New Hashtable
        Me._RUCB1 = New Hashtable
        Me._RUCB2 = New Hashtable
        Me._RUCB3 = New Hashtable
        Me._RUCC = New Hashtable
        Me._RUPA = New Hashtable
        Me._RUPB1 = New Hashtable
        Me._RUPB2 = New Hashtable
        Me._RUPB3 = New Hashtable
        Me._RUPC = New Hashtable
        Me._FCBact = New Hashtable
        Me._NFCBact = New Hashtable
        Me._Bact = New Hashtable
        ' The lipid tables from here to the last line of this group are all reset to empty tables
        ' on the copy.
        Me._EE_RumenDeg = New Hashtable
        Me._AfLip = New Hashtable
        Me._Lipolysis = New Hashtable
        Me._Lipolysis_C12_0 = New Hashtable
        Me._Lipolysis_C14_0 = New Hashtable
        Me._Lipolysis_C16_0 = New Hashtable
        Me._Lipolysis_C16_1 = New Hashtable
        Me._Lipolysis_C18_0 = New Hashtable
        Me._Lipolysis_C18_1_Trans = New Hashtable
        Me._Lipolysis_C18_1_Cis = New Hashtable
        Me._Lipolysis_C18_2 = New Hashtable
        Me._Lipolysis_C18_3 = New Hashtable
        Me._Lipolysis_Other = New Hashtable
        Me._Lipolysis_RumenFFA = New Hashtable
        Me._Lipolysis_RFTC18 = New Hashtable
        ' FermentableCHO starts empty even though the Denovo FtCHO constants it sits near were
        ' copied from the source.
        Me._FermentableCHO = New Hashtable
        Me._Denovo_C16_0 = New Hashtable
        Me._Denovo_C16_1 = New Hashtable
        Me._Denovo_Other = New Hashtable
        Me._Biohyd_C12_0 = New Hashtable
        Me._Biohyd_C14_0 = New Hashtable
        Me._Biohyd_C16_0 = New Hashtable
        Me._Biohyd_C16_1 = New Hashtable
        Me._Biohyd_C18_1_Trans = New Hashtable
        Me._Biohyd_C18_1_Cis = New Hashtable
        Me._Biohyd_C18_2 = New Hashtable
        Me._Biohyd_C18_3 = New Hashtable
        Me._Biohyd_Other = New Hashtable
        Me._Denovo_RFC18_0 = New Hashtable
        Me._Denovo_C18_0 = New Hashtable
        Me._Biohyd_C18_0 = New Hashtable
        Me._Biohyd_TotalTFA = New Hashtable
        ' Glycerol_Degraded and Pigment_Degraded are the last tables created. Their rates,
        ' Glycerol_Rumen_kd and Pigment_Rumen_kd, were copied as scalars earlier.
        Me._Glycerol_Degraded = New Hashtable
        Me._Pigment_Degraded = New Hashtable

        'make sure all bad inputs are on separate lines
        If BadInputs <> "" Then
            ' This branch only runs if text reached BadInputs after its reset at the start of the
            ' With block. The prefix ends in two spaces before the listed text.
            BadInputs = "Incorrect Rumen Inputs:  " & BadInputs
            ' Left keeps all but the last two characters of the combined string. For example, a
            ' 40-character message becomes 38 characters. The string must be at least two
            ' characters long, which the prefix already guarantees.
            BadInputs = Left(BadInputs, BadInputs.Length - 2)
            ' The trailing vbCrLf ends the message with a line break, so anything appended after
            ' it starts on its own line.
            BadInputs &= vbCrLf
        End If
    End Sub

End Class
