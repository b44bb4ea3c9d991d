' Resets the rumen model's working collections and packages its computed results for callers.
' ClearHashtables empties each collection listed inside one Try block whose Catch swallows any
' exception. Export reads the class's result properties at the moment it is called and copies each
' value into a new Dictionary(Of String, Single). Each key is the exact name of the property it
' reads. In this file Export reads properties only and does not touch the collections that
' ClearHashtables empties directly.
Imports System.Math

Partial Public Class clsRumen

#Region "Rumen Global Functions"
    ''' <summary>
    ''' Each collection is emptied in place rather than replaced, so any other reference to the same
    ''' object also sees it empty. The calls run in the order written. If one throws, for example
    ''' because a field was never assigned and is Nothing, control jumps to the Catch and every
    ''' collection after it keeps its old entries.
    ''' </summary>
    Public Sub ClearHashtables()
        Try
            'Timing
            _AdjFactor.Clear()
            _kp.Clear()

            'Forage Degradation
            _YldFC.Clear()
            _CHOB3_Adj.Clear()
            _perRDCA1.Clear()
            _perRDCA2.Clear()
            _perRDCA3.Clear()
            _perRDCA4.Clear()
            _perRDCB1.Clear()
            _perRDCB2.Clear()
            _perRDCB3.Clear()
            _perRDCC.Clear()
            _perRDPA.Clear()
            _perRDPB1.Clear()
            _perRDPB2.Clear()
            _perRDPB3.Clear()
            _perRDPC.Clear()

            'Concentrate Degredation
            _perRDPB1_NFC_Avail.Clear()
            _perRDPB2_NFC_Avail.Clear()
            _perRDPB3_NFC_Avail.Clear()

            'Total Feed degradation
            _RDCA1.Clear()
            _RDCA2.Clear()
            _RDCA3.Clear()
            _RDCA4.Clear()
            _RDCB1.Clear()
            _RDCB2.Clear()
            _Pool_RDCB3.Clear()
            _RDCC.Clear()
            _RDPA.Clear()
            _RDPB1_UnAdj.Clear()
            _RDPB2_UnAdj.Clear()
            _RDPB3_UnAdj.Clear()
            _RDPB1.Clear()
            _RDPB2.Clear()
            _RDPB3.Clear()
            _RDPC.Clear()
            _RDPEP.Clear()
            _RDPB1_NFC_Avail.Clear()
            _RDPB2_NFC_Avail.Clear()
            _RDPB3_NFC_Avail.Clear()
            _RDPEP_NFC_Avail.Clear()
            ' Where a Clear call sits in this list matters only for how far the sequence gets if
            ' an earlier call throws. It does not affect the final state when every call succeeds.
            _MicroCA1_Yld.Clear()
            _MicroCA2_Yld.Clear()
            _MicroCA3_Yld.Clear()
            _MicroCA4_Yld.Clear()
            _MicroCB1_Yld.Clear()
            _MicroCB2_Yld.Clear()
            _MicroCB3_Yld.Clear()
            _MicroCC_Yld.Clear()

            'Microbial Yield and Energy Allowable
            _EnergyAllow_FCBact_CB3.Clear()
            _EnergyAllow_FCBact_CC.Clear()
            _EnergyAllow_FCBact.Clear()
            _EnergyAllow_NFCBact_CA1.Clear()
            _EnergyAllow_NFCBact_CA2.Clear()
            _EnergyAllow_NFCBact_CA3.Clear()
            _EnergyAllow_NFCBact_CA4.Clear()
            _EnergyAllow_NFCBact_CB1.Clear()
            _EnergyAllow_NFCBact_CB2.Clear()
            _EnergyAllow_NFCBact.Clear()
            _EnergyAllow_Bact.Clear()
            _Feed_EnergyAllow_Bact_Ratio.Clear()

            'Nitrogen
            _Feed_N_Allow_Bact.Clear()
            _N_Def_Bact_Red.Clear()
            _Feed_EnergyAllow_FCBact_Ratio.Clear()
            _N_Def_FCBact_Red.Clear()
            _N_Limit_RDCB3_Red.Clear()
            _N_Limit_FCBact.Clear()
            _N_Limit_NFCBact.Clear()
            _N_Limit_RDCB3.Clear()
            _Prot_B3.Clear()
            _N_Limit_RDPB3.Clear()
            _RDCB3.Clear()
            _RDPB3.Clear()

            'Total Microbial Yield
            _RUCA1.Clear()
            _RUCA2.Clear()
            _RUCA3.Clear()
            _RUCA4.Clear()
            _RUCB1.Clear()
            _RUCB2.Clear()
            _RUCB3.Clear()
            _RUCC.Clear()
            _RUPA.Clear()
            _RUPB1.Clear()
            _RUPB2.Clear()
            _RUPB3.Clear()
            _RUPC.Clear()
            _FCBact.Clear()
            _NFCBact.Clear()
            _Bact.Clear()

            'Total EE Degradation
            _EE_RumenDeg.Clear()

            'Lipid Rates
            _AfLip.Clear()

            'Lipid Degradation - In Rumen
            _Lipolysis.Clear()
            _Lipolysis_C12_0.Clear()
            _Lipolysis_C14_0.Clear()
            _Lipolysis_C16_0.Clear()
            _Lipolysis_C16_1.Clear()
            _Lipolysis_C18_0.Clear()
            _Lipolysis_C18_1_Trans.Clear()
            _Lipolysis_C18_1_Cis.Clear()
            _Lipolysis_C18_2.Clear()
            _Lipolysis_C18_3.Clear()
            _Lipolysis_Other.Clear()
            _Lipolysis_RumenFFA.Clear()
            _Lipolysis_RFTC18.Clear()
            _FermentableCHO.Clear()
            _Denovo_C16_0.Clear()
            _Denovo_C16_1.Clear()
            _Denovo_Other.Clear()
            _Biohyd_C12_0.Clear()
            _Biohyd_C14_0.Clear()
            _Biohyd_C16_0.Clear()
            _Biohyd_C16_1.Clear()
            _Biohyd_C18_1_Trans.Clear()
            _Biohyd_C18_1_Cis.Clear()
            _Biohyd_C18_2.Clear()
            _Biohyd_C18_3.Clear()
            _Biohyd_Other.Clear()
            _Denovo_RFC18_0.Clear()
            _Denovo_C18_0.Clear()
            _Biohyd_C18_0.Clear()
            _Biohyd_TotalTFA.Clear()
            _Glycerol_Degraded.Clear()
            _Pigment_Degraded.Clear()

        Catch ex As Exception ' if diet not being made up correctly
        End Try
    End Sub
#End Region

#Region "Export Function"
    ''' <summary>
    ''' A new dictionary is built on every call. The caller can change the returned object without
    ''' affecting the model, and a later recalculation does not alter a dictionary that was already
    ''' returned. Each property is read when its Add runs, in the order listed, so computed getters
    ''' reflect the model's state at export time. Dictionary.Add throws ArgumentException on a
    ''' repeated key and nothing here catches it. A second Add of "pH", for example, would end the
    ''' export, and the caller would receive the exception instead of a dictionary.
    ''' </summary>
    Public Function Export() As Dictionary(Of String, Single)
        ' The default comparer is ordinal and case-sensitive, so a consumer looking up "ph" or
        ' "KpForage" finds nothing. Every value is stored as Single whatever type the property
        ' returns.
        Dim propsDict As New Dictionary(Of String, Single)

        ' Rumen Timing
        propsDict.Add("kpForage", kpForage)
        propsDict.Add("kpConc", kpConc)
        propsDict.Add("kpLiquid", kpLiquid)
        ' pH and JALNENEX_pH are separate keys with separate values. One is not a copy of the
        ' other.
        propsDict.Add("pH", pH)

        ' Forage Degradation
        propsDict.Add("FC_kd_Adj", FC_kd_Adj)

        ' Concentrate Degradation
        propsDict.Add("PepUptakeCoef", PepUptakeCoef)

        ' Total Degradation
        propsDict.Add("TotalRDCA1", TotalRDCA1)
        propsDict.Add("TotalRDCA2", TotalRDCA2)
        propsDict.Add("TotalRDCA3", TotalRDCA3)
        propsDict.Add("TotalRDCA4", TotalRDCA4)
        propsDict.Add("TotalRDCB1", TotalRDCB1)
        propsDict.Add("TotalRDCB2", TotalRDCB2)
        propsDict.Add("TotalPool_RDCB3", TotalPool_RDCB3)
        propsDict.Add("TotalRDCC", TotalRDCC)
        propsDict.Add("TotalRDPA", TotalRDPA)
        ' Both the _UnAdj and adjusted forms of each RDPB total are exported, so a consumer can
        ' compare the values before and after adjustment.
        propsDict.Add("TotalRDPB1_UnAdj", TotalRDPB1_UnAdj)
        propsDict.Add("TotalRDPB2_UnAdj", TotalRDPB2_UnAdj)
        propsDict.Add("TotalRDPB3_UnAdj", TotalRDPB3_UnAdj)
        propsDict.Add("TotalRDPB1", TotalRDPB1)
        propsDict.Add("TotalRDPB2", TotalRDPB2)
        propsDict.Add("TotalRDPB3", TotalRDPB3)
        propsDict.Add("TotalRDPC", TotalRDPC)
        propsDict.Add("TotalRDPEP", TotalRDPEP)
        propsDict.Add("TotalRDP", TotalRDP)
        propsDict.Add("TotalRDPB1_NFC_Avail", TotalRDPB1_NFC_Avail)
        propsDict.Add("TotalRDPB2_NFC_Avail", TotalRDPB2_NFC_Avail)
        propsDict.Add("TotalRDPB3_NFC_Avail", TotalRDPB3_NFC_Avail)
        propsDict.Add("TotalRDPEP_NFC_Avail", TotalRDPEP_NFC_Avail)

        ' Peptide Modeling
        propsDict.Add("PepRawRatio", PepRawRatio)
        propsDict.Add("PepCorrectedRatio", PepCorrectedRatio)
        propsDict.Add("PepIMP", PepIMP)

        ' Fatty Acid Yield Adjustments
        propsDict.Add("YldNFC_Adj", YldNFC_Adj)

        ' Total Microbial CP Yield
        propsDict.Add("Total_EnergyAllow_FCBact", Total_EnergyAllow_FCBact)
        propsDict.Add("Total_EnergyAllow_NFCBact", Total_EnergyAllow_NFCBact)
        ' These keys keep the _v5Pep suffix, so a consumer must use the suffixed names. They do
        ' not replace TotalNFCBact or TotalRDPEP, which are exported under their own keys.
        propsDict.Add("TotalNFCBact_v5Pep", TotalNFCBact_v5Pep)
        propsDict.Add("TotalNFCBactPepUptake_v5Pep", TotalNFCBactPepUptake_v5Pep)
        propsDict.Add("TotalRDPEP_v5Pep", TotalRDPEP_v5Pep)
        propsDict.Add("LiqGrowthRate_v5Pep", LiqGrowthRate_v5Pep)
        propsDict.Add("DisappearanceTime_v5Pep", DisappearanceTime_v5Pep)
        propsDict.Add("Total_EnergyAllow_Bact", Total_EnergyAllow_Bact)

        ' Peptide Utilization
        propsDict.Add("perPepUptake", perPepUptake)
        propsDict.Add("DailyPepUptake", DailyPepUptake)
        propsDict.Add("DailyPepPassage", DailyPepPassage)
        propsDict.Add("DailyPepAccount", DailyPepAccount)
        propsDict.Add("DailyPep_N_Uptake", DailyPep_N_Uptake)
        propsDict.Add("DailyPep_N_Required", DailyPep_N_Required)
        propsDict.Add("DailyPep_N_Balance", DailyPep_N_Balance)
        propsDict.Add("PepUptake", PepUptake)
        propsDict.Add("PepRequired", PepRequired)
        propsDict.Add("PepBalance", PepBalance)
        propsDict.Add("perPepReq", perPepReq)

        ' Nitrogen Requirements
        propsDict.Add("NFCBact_NH3_Required", NFCBact_NH3_Required)

        ' Nitrogen Supply
        propsDict.Add("Peptide_NH3", Peptide_NH3)
        propsDict.Add("Diet_NH3", Diet_NH3)
        propsDict.Add("Recycled_NH3", Recycled_NH3)

        ' Available N Summary Table
        propsDict.Add("N_Allowable_Bact", N_Allowable_Bact)
        propsDict.Add("NH3_Supply", NH3_Supply)
        propsDict.Add("NH3_Required", NH3_Required)
        propsDict.Add("perNH3Req", perNH3Req)
        propsDict.Add("FCBact_NH3_Available", FCBact_NH3_Available)
        propsDict.Add("FCBact_NH3_Required", FCBact_NH3_Required)
        propsDict.Add("FCBact_NH3_Balance", FCBact_NH3_Balance)
        propsDict.Add("Total_N_Available", Total_N_Available)
        propsDict.Add("Total_N_Required", Total_N_Required)
        propsDict.Add("Total_N_Balance", Total_N_Balance)
        propsDict.Add("Total_N_Balance_Per", Total_N_Balance_Per)

        ' Limiting N Adjustment - RDCB3
        propsDict.Add("Total_N_Limit_RDCB3", Total_N_Limit_RDCB3)
        propsDict.Add("TotalRDCB3", TotalRDCB3)

        ' Total Microbial CP Yield after N Adjustment
        propsDict.Add("TotalRUCA1", TotalRUCA1)
        propsDict.Add("TotalRUCA2", TotalRUCA2)
        propsDict.Add("TotalRUCA3", TotalRUCA3)
        propsDict.Add("TotalRUCA4", TotalRUCA4)
        propsDict.Add("TotalRUCB1", TotalRUCB1)
        propsDict.Add("TotalRUCB2", TotalRUCB2)
        propsDict.Add("TotalRUCB3", TotalRUCB3)
        propsDict.Add("TotalRUCC", TotalRUCC)
        propsDict.Add("TotalRUPA", TotalRUPA)
        propsDict.Add("TotalRUPB1", TotalRUPB1)
        propsDict.Add("TotalRUPB2", TotalRUPB2)
        propsDict.Add("TotalRUPB3", TotalRUPB3)
        propsDict.Add("TotalRUPC", TotalRUPC)
        propsDict.Add("TotalFCBact", TotalFCBact)
        propsDict.Add("TotalNFCBact", TotalNFCBact)
        propsDict.Add("TotalBact", TotalBact)

        ' Total EE Degradation
        propsDict.Add("Total_EE_RumenDeg", Total_EE_RumenDeg)

        ' Lipid Rates
        propsDict.Add("Af161", Af161)
        propsDict.Add("Af181_Trans", Af181_Trans)
        propsDict.Add("Af181_Cis", Af181_Cis)
        propsDict.Add("Af182", Af182)
        propsDict.Add("Af183", Af183)

        propsDict.Add("Biohyd_Kb161", Biohyd_Kb161)
        propsDict.Add("Biohyd_Kb181_Trans", Biohyd_Kb181_Trans)
        propsDict.Add("Biohyd_Kb181_Cis", Biohyd_Kb181_Cis)
        propsDict.Add("Biohyd_Kb182", Biohyd_Kb182)
        propsDict.Add("Biohyd_Kb183", Biohyd_Kb183)

        ' Lipid Degradation Outputs
        propsDict.Add("Total_Lipolysis_C12_0", Total_Lipolysis_C12_0)
        propsDict.Add("Total_Lipolysis_C14_0", Total_Lipolysis_C14_0)
        propsDict.Add("Total_Lipolysis_C16_0", Total_Lipolysis_C16_0)
        propsDict.Add("Total_Lipolysis_C16_1", Total_Lipolysis_C16_1)
        propsDict.Add("Total_Lipolysis_C18_0", Total_Lipolysis_C18_0)
        propsDict.Add("Total_Lipolysis_C18_1_Trans", Total_Lipolysis_C18_1_Trans)
        propsDict.Add("Total_Lipolysis_C18_1_Cis", Total_Lipolysis_C18_1_Cis)
        propsDict.Add("Total_Lipolysis_C18_2", Total_Lipolysis_C18_2)
        propsDict.Add("Total_Lipolysis_C18_3", Total_Lipolysis_C18_3)
        propsDict.Add("Total_Lipolysis_Other", Total_Lipolysis_Other)
        propsDict.Add("Total_Lipolysis_RumenFFA", Total_Lipolysis_RumenFFA)
        propsDict.Add("Total_Lipolysis_RFTC18", Total_Lipolysis_RFTC18)
        propsDict.Add("Total_FermentableCHO", Total_FermentableCHO)
        propsDict.Add("Total_Denovo_C16_0", Total_Denovo_C16_0)
        propsDict.Add("Total_Denovo_C16_1", Total_Denovo_C16_1)
        propsDict.Add("Total_Denovo_Other", Total_Denovo_Other)
        propsDict.Add("Total_Biohyd_C12_0", Total_Biohyd_C12_0)
        propsDict.Add("Total_Biohyd_C14_0", Total_Biohyd_C14_0)
        propsDict.Add("Total_Biohyd_C16_0", Total_Biohyd_C16_0)
        propsDict.Add("Total_Biohyd_C16_1", Total_Biohyd_C16_1)
        propsDict.Add("Total_Biohyd_C18_1_Trans", Total_Biohyd_C18_1_Trans)
        propsDict.Add("Total_Biohyd_C18_1_Cis", Total_Biohyd_C18_1_Cis)
        propsDict.Add("Total_Biohyd_C18_2", Total_Biohyd_C18_2)
        propsDict.Add("Total_Biohyd_C18_3", Total_Biohyd_C18_3)
        propsDict.Add("Total_Biohyd_Other", Total_Biohyd_Other)
        propsDict.Add("Total_Denovo_RFC18_0", Total_Denovo_RFC18_0)
        propsDict.Add("Total_Denovo_C18_0", Total_Denovo_C18_0)
        propsDict.Add("Total_Biohyd_C18_0", Total_Biohyd_C18_0)
        propsDict.Add("Total_Biohyd_TotalTFA", Total_Biohyd_TotalTFA)
        propsDict.Add("Total_Glycerol_Degraded", Total_Glycerol_Degraded)
        propsDict.Add("Total_Pigment_Degraded", Total_Pigment_Degraded)

        'Nutrient Balance after Degradation - incl. Escape
        propsDict.Add("Ash_Intake", Ash_Intake)
        propsDict.Add("EE_Intake", EE_Intake)
        propsDict.Add("CHO_Intake", CHO_Intake)
        propsDict.Add("Protein_Intake", Protein_Intake)
        propsDict.Add("Total_Mass_Intake", Total_Mass_Intake)

        propsDict.Add("Ash_Degraded", Ash_Degraded)
        propsDict.Add("EE_Degraded", EE_Degraded)
        propsDict.Add("CHO_Degraded", CHO_Degraded)
        propsDict.Add("Protein_Degraded", Protein_Degraded)

        propsDict.Add("Ash_Escape", Ash_Escape)
        propsDict.Add("EE_Escape", EE_Escape)
        propsDict.Add("CHO_Escape", CHO_Escape)
        propsDict.Add("Protein_Escape", Protein_Escape)

        propsDict.Add("Ash_Balance", Ash_Balance)
        propsDict.Add("EE_Balance", EE_Balance)
        propsDict.Add("CHO_Balance", CHO_Balance)
        propsDict.Add("Protein_Balance", Protein_Balance)

        'Ruminant N Calculations
        propsDict.Add("Diet_N_Intake", Diet_N_Intake)
        propsDict.Add("Recycled_N", Recycled_N)
        propsDict.Add("N_Intake", N_Intake)
        propsDict.Add("Bact_FC_N", Bact_FC_N)
        propsDict.Add("Bact_NFC_N", Bact_NFC_N)
        propsDict.Add("Bacterial_N", Bacterial_N)
        propsDict.Add("RUN_A", RUN_A)
        propsDict.Add("RUN_B1", RUN_B1)
        propsDict.Add("RUN_B2", RUN_B2)
        propsDict.Add("RUN_B3", RUN_B3)
        propsDict.Add("RUN_C", RUN_C)
        propsDict.Add("RUP_N", RUP_N)
        propsDict.Add("N_Output", N_Output)
        propsDict.Add("N_Balance", N_Balance)

        ' Lipolysis Outputs
        propsDict.Add("C12_0_Lipolized", C12_0_Lipolized)
        propsDict.Add("C14_0_Lipolized", C14_0_Lipolized)
        propsDict.Add("C16_0_Lipolized", C16_0_Lipolized)
        propsDict.Add("C16_1_Lipolized", C16_1_Lipolized)
        propsDict.Add("C18_0_Lipolized", C18_0_Lipolized)
        propsDict.Add("C18_1_Trans_Lipolized", C18_1_Trans_Lipolized)
        propsDict.Add("C18_1_Cis_Lipolized", C18_1_Cis_Lipolized)
        propsDict.Add("C18_2_Lipolized", C18_2_Lipolized)
        propsDict.Add("C18_3_Lipolized", C18_3_Lipolized)
        propsDict.Add("Other_Lipolized", Other_Lipolized)

        ' De Novo Fatty Acid Synthesis
        propsDict.Add("C12_0_DeNovo", C12_0_DeNovo)
        propsDict.Add("C14_0_DeNovo", C14_0_DeNovo)
        propsDict.Add("C16_0_DeNovo", C16_0_DeNovo)
        propsDict.Add("C16_1_DeNovo", C16_1_DeNovo)
        propsDict.Add("C18_0_DeNovo", C18_0_DeNovo)
        propsDict.Add("C18_1_Trans_DeNovo", C18_1_Trans_DeNovo)
        propsDict.Add("C18_1_Cis_DeNovo", C18_1_Cis_DeNovo)
        propsDict.Add("C18_2_DeNovo", C18_2_DeNovo)
        propsDict.Add("C18_3_DeNovo", C18_3_DeNovo)
        propsDict.Add("Other_DeNovo", Other_DeNovo)

        ' Fatty Acid Biohydrogenation
        propsDict.Add("C12_0_Biohyd", C12_0_Biohyd)
        propsDict.Add("C14_0_Biohyd", C14_0_Biohyd)
        propsDict.Add("C16_0_Biohyd", C16_0_Biohyd)
        propsDict.Add("C16_1_Biohyd", C16_1_Biohyd)
        propsDict.Add("C18_0_Biohyd", C18_0_Biohyd)
        propsDict.Add("C18_1_Trans_Biohyd", C18_1_Trans_Biohyd)
        propsDict.Add("C18_1_Cis_Biohyd", C18_1_Cis_Biohyd)
        propsDict.Add("C18_2_Biohyd", C18_2_Biohyd)
        propsDict.Add("C18_3_Biohyd", C18_3_Biohyd)
        propsDict.Add("Other_Biohyd", Other_Biohyd)

        ' Glycerol and Pigment have Degrd, Escape and Balance keys but no Lipolized or DeNovo
        ' keys. Degrd is spelled short here and is a separate key from Total_Glycerol_Degraded and
        ' Total_Pigment_Degraded.
        propsDict.Add("Glycerol_Degrd", Glycerol_Degrd)
        propsDict.Add("Pigment_Degrd", Pigment_Degrd)

        ' Rate and Escape
        propsDict.Add("C12_0_Escape", C12_0_Escape)
        propsDict.Add("C14_0_Escape", C14_0_Escape)
        propsDict.Add("C16_0_Escape", C16_0_Escape)
        propsDict.Add("C16_1_Escape", C16_1_Escape)
        propsDict.Add("C18_0_Escape", C18_0_Escape)
        propsDict.Add("C18_1_Trans_Escape", C18_1_Trans_Escape)
        propsDict.Add("C18_1_Cis_Escape", C18_1_Cis_Escape)
        propsDict.Add("C18_2_Escape", C18_2_Escape)
        propsDict.Add("C18_3_Escape", C18_3_Escape)
        propsDict.Add("Other_Escape", Other_Escape)

        propsDict.Add("Glycerol_Escape", Glycerol_Escape)
        propsDict.Add("Pigment_Escape", Pigment_Escape)

        ' Balance
        propsDict.Add("C12_0_Balance", C12_0_Balance)
        propsDict.Add("C14_0_Balance", C14_0_Balance)
        propsDict.Add("C16_0_Balance", C16_0_Balance)
        propsDict.Add("C16_1_Balance", C16_1_Balance)
        propsDict.Add("C18_0_Balance", C18_0_Balance)
        propsDict.Add("C18_1_Trans_Balance", C18_1_Trans_Balance)
        propsDict.Add("C18_1_Cis_Balance", C18_1_Cis_Balance)
        propsDict.Add("C18_2_Balance", C18_2_Balance)
        propsDict.Add("C18_3_Balance", C18_3_Balance)
        propsDict.Add("Other_Balance", Other_Balance)

        propsDict.Add("Glycerol_Balance", Glycerol_Balance)
        propsDict.Add("Pigment_Balance", Pigment_Balance)

        ' The FC_RE_, NFC_RE_ and Micro_RE_ groups each use the same eight suffixes (TP, CW, NA,
        ' Sugar, StarchLike, CHO, EE, Ash). A consumer can iterate over one suffix list for all
        ' three prefixes.
        propsDict.Add("FC_RE_TP", FC_RE_TP)
        propsDict.Add("FC_RE_CW", FC_RE_CW)
        propsDict.Add("FC_RE_NA", FC_RE_NA)
        propsDict.Add("FC_RE_Sugar", FC_RE_Sugar)
        propsDict.Add("FC_RE_StarchLike", FC_RE_StarchLike)
        propsDict.Add("FC_RE_CHO", FC_RE_CHO)
        propsDict.Add("FC_RE_EE", FC_RE_EE)
        propsDict.Add("FC_RE_Ash", FC_RE_Ash)

        propsDict.Add("NFC_RE_TP", NFC_RE_TP)
        propsDict.Add("NFC_RE_CW", NFC_RE_CW)
        propsDict.Add("NFC_RE_NA", NFC_RE_NA)
        propsDict.Add("NFC_RE_Sugar", NFC_RE_Sugar)
        propsDict.Add("NFC_RE_StarchLike", NFC_RE_StarchLike)
        propsDict.Add("NFC_RE_CHO", NFC_RE_CHO)
        propsDict.Add("NFC_RE_EE", NFC_RE_EE)
        propsDict.Add("NFC_RE_Ash", NFC_RE_Ash)

        propsDict.Add("Micro_RE_TP", Micro_RE_TP)
        propsDict.Add("Micro_RE_CW", Micro_RE_CW)
        propsDict.Add("Micro_RE_NA", Micro_RE_NA)
        propsDict.Add("Micro_RE_Sugar", Micro_RE_Sugar)
        propsDict.Add("Micro_RE_StarchLike", Micro_RE_StarchLike)
        propsDict.Add("Micro_RE_CHO", Micro_RE_CHO)
        propsDict.Add("Micro_RE_EE", Micro_RE_EE)
        propsDict.Add("Micro_RE_Ash", Micro_RE_Ash)

        ' The fermentation outputs come in pairs for CHO, NDF, Starch, SolFiber and Sugar. One
        ' value of each pair is per DM, and the other is per the nutrient's own amount.
        propsDict.Add("CHO_Ferm_perDM", CHO_Ferm_perDM)
        propsDict.Add("CHO_Ferm_perCHO", CHO_Ferm_perCHO)
        propsDict.Add("NDF_Ferm_perDM", NDF_Ferm_perDM)
        propsDict.Add("NDF_Ferm_perNDF", NDF_Ferm_perNDF)
        propsDict.Add("Starch_Ferm_perDM", Starch_Ferm_perDM)
        propsDict.Add("Starch_Ferm_perStarch", Starch_Ferm_perStarch)
        propsDict.Add("SolFiber_Ferm_perDM", SolFiber_Ferm_perDM)
        propsDict.Add("SolFiber_Ferm_perSolFiber", SolFiber_Ferm_perSolFiber)
        propsDict.Add("Sugar_Ferm_perDM", Sugar_Ferm_perDM)
        propsDict.Add("Sugar_Ferm_perSugar", Sugar_Ferm_perSugar)

        ' Readily Degradable Sugar (Lipid Degradation)
        propsDict.Add("RDSG", RDSG)

        ' Rumen pH Model
        propsDict.Add("JALNENEX_pH", JALNENEX_pH)
        propsDict.Add("JALNENEX_pH_Hrs_Below_5_8", JALNENEX_pH_Hrs_Below_5_8)

        ' The caller owns the returned dictionary. Nothing in this class keeps a reference to it
        ' after the return.
        Return propsDict
    End Function

#End Region

End Class
