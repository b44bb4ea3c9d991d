Option Strict Off
Option Explicit On

Imports System.Math


Partial Public Class clsCattle
	
#Region "Optimizer Feed Allowable Values"

#End Region

    ''' <summary>
    ''' This rebuilds every _Opt_ table on each call. Singleton feeds are computed first, then
    ''' entries are written for each ration item in order: copied for singletons, averaged for
    ''' composites, or zeroed otherwise.
    ''' </summary>
    Public Sub CalculateOptimizerFeedValues()
        'Supporting procedure for ration optimization. This procedure calculates the optimizing values for each feed.
        Dim ID As String
        Dim Feed As clsFeed
        Dim DMamt As Single
        Dim Lactating As Boolean

        'Initialize local containers for feed value estimates.
        Dim IDs As New ArrayList
        Dim TotalDigestibleNutrients As New Hashtable       'The aTDN value
        Dim ME_Lact_Conc As New Hashtable                   'Estimated ME concentration (per kg feed) green ration
        Dim NEL_Lact_Conc As New Hashtable                  'Lactation net energy concentration (Mcal/kg green ration) for each feed
        Dim NEG_Lact_Conc As New Hashtable                  'Gain net energy concentration
        Dim NEM_Lact_Conc As New Hashtable                  'Maintenance net energy concentration
        Dim MP_Allow_Conc As New Hashtable                  'MP allowable concentration (kg / kg green ration
        Dim per_RUPDM_Allow As New Hashtable                '% of DM as rumen undegradable protein
        Dim per_RDPDM_Allow As New Hashtable                '% of DM as rumen degradable protein
        Dim per_RUPCP_Allow As New Hashtable                '% of CP as rumen undegradable protein
        Dim per_RDPCP_Allow As New Hashtable                '% of CP as rumen degradable protein
        Dim MET_Allow_Conc As New Hashtable                 'Methionine allowable concentration (kg / kg green ration
        Dim LYS_Allow_Conc As New Hashtable                 'Lysine allowable concentration (kg / kg green ration
        Dim ARG_Allow_Conc As New Hashtable                 'Attribute to hold the allowable Arginine content (g)
        Dim THR_Allow_Conc As New Hashtable                 'Attribute to hold the allowable Threonine content (g)
        Dim LEU_Allow_Conc As New Hashtable                 'Attribute to hold the allowable leucine content (g)
        Dim ILE_Allow_Conc As New Hashtable                 'Attribute to hold the allowable isoleucine content (g)
        Dim VAL_Allow_Conc As New Hashtable                 'Attribute to hold the allowable Valine content (g)
        Dim HIS_Allow_Conc As New Hashtable                 'Attribute to hold the allowable Histidine content (g)
        Dim PHE_Allow_Conc As New Hashtable                 'Attribute to hold the allowable Phenylalanine content (g)
        Dim TRP_Allow_Conc As New Hashtable                 'Tryptophan allowable concentration (kg / kg green ration
        Dim MP_Feed_Allow_Conc As New Hashtable
        Dim MP_Bact_Allow_Conc As New Hashtable
        Dim NH3_Allow_Conc As New Hashtable                 'Rumen NH3 concentration from endogenous recycling plus feed N degradation
        Dim Ferm_CHO_Conc As New Hashtable
        Dim Ferm_FC_Conc As New Hashtable
        Dim Ferm_Starch_Conc As New Hashtable
        Dim Ferm_Sugar_Conc As New Hashtable
        Dim Ferm_Sol_Fiber_Conc As New Hashtable
        '
        _Opt_ME_Conc = New Hashtable
        _Opt_MP_Conc = New Hashtable
        _Opt_per_RUP_DM = New Hashtable
        _Opt_per_RUP_CP = New Hashtable
        _Opt_per_RDP_DM = New Hashtable
        _Opt_per_RDP_CP = New Hashtable
        _Opt_aTDN = New Hashtable
        _Opt_NEg_Conc = New Hashtable
        _Opt_NEm_Conc = New Hashtable
        _Opt_NEl_Conc = New Hashtable
        _Opt_MET_Conc = New Hashtable
        _Opt_LYS_Conc = New Hashtable
        _Opt_ARG_Conc = New Hashtable
        _Opt_THR_Conc = New Hashtable
        _Opt_LEU_Conc = New Hashtable
        _Opt_ILE_Conc = New Hashtable
        _Opt_VAL_Conc = New Hashtable
        _Opt_HIS_Conc = New Hashtable
        _Opt_PHE_Conc = New Hashtable
        _Opt_TRP_Conc = New Hashtable
        _Opt_MP_Feed_Conc = New Hashtable
        _Opt_MP_Bact_Conc = New Hashtable
        _Opt_NH3_Conc = New Hashtable
        _Opt_Ferm_CHO_Conc = New Hashtable
        _Opt_Ferm_Fiber_Conc = New Hashtable
        _Opt_Ferm_Starch_Conc = New Hashtable
        _Opt_Ferm_Sugar_Conc = New Hashtable
        _Opt_Ferm_Sol_Fiber_Conc = New Hashtable
        'Set Lactating to determine whether lactation factors are applied
        If MG.MilkProduction > 0 Then
            Lactating = True
        Else
            Lactating = False
        End If

        'Loop through the rations feeds and composites
        Dim cnt As Integer
        Dim ci As Integer
        Dim FID As String
        Dim Composite As Boolean

        'Prepare a list of feed entities in the ration, and store feed values in containers for use in the loop immediately following.
        For Each KVP As KeyValuePair(Of String, clsFeed) In _GIT.SingletonFeeds
            ID = KVP.Key
            Feed = KVP.Value
            With Feed
                'Add the ID to a string list of the ration.
                IDs.Add(ID)

                'Store the DMamt in a local
                DMamt = _GIT.Singleton_DMamts(ID)

                'Add the feed value estimates to the arrays.
                Dim CPContent As Single = DMamt * (.CP / 100) * 1000 'each unit is shifed to gm amounts
                Dim RUPAmt As Single                                'gm
                ' A CP above 100 percent contributes no protein to aTDN.
                If .CP <= 100 Then
                    RUPAmt = CPContent
                Else
                    RUPAmt = 0
                End If
                Dim CHOContent As Single = DMamt * (.CHO / 100) * 1000 'gm
                Dim EEContent As Single = DMamt * (.EE / 100) * 1000 'gm

                'Estimate allowable energy and nutrients from bacteria.
                'These values are adjusted from observed proportional intakes by the total energy and N intake
                Dim EBact As Single
                ' This is the feed's share of the ration's bacterial energy allowable, e.g. 30 of
                ' a total of 120 gives 0.25. A zero total gives a share of 0 instead of a division
                ' by zero.
                If _GIT.Rumen.Total_EnergyAllow_Bact > 0 Then EBact = _GIT.Rumen.EnergyAllow_Bact(ID) / _GIT.Rumen.Total_EnergyAllow_Bact Else EBact = 0
                ' The feed's N share is its energy share applied to the ration-wide bacterial N
                ' allowable.
                Dim NBact As Single = EBact * _GIT.Rumen.N_Allowable_Bact
                Dim EBact_NFC As Single = _GIT.Rumen.EnergyAllow_Bact(ID) - NBact
                ' The share splits EBact_NFC: a fraction EBact goes to FC bacteria here, and 1 -
                ' EBact goes to NFC bacteria in the unmet NFC line below. The unmet values are
                ' what each allowable has left after that split.
                Dim EBact_FC As Single = EBact_NFC * EBact
                Dim EBact_UnmetFC As Single = _GIT.Rumen.EnergyAllow_FCBact(ID) - EBact_FC
                Dim EBact_UnmetNFC As Single = _GIT.Rumen.EnergyAllow_NFCBact(ID) - EBact_NFC * (1 - EBact)
                'If N balance is negative such that the initial estimate of nonprotein N proportional intake cannot be met, reestimate an energy allowable value based on unmet N.
                Dim EBact_FC_Disp As Single
                Dim EBact_NFC_Disp As Single
                ' With a negative ration N balance, only the unmet energy is used. Otherwise the
                ' feed keeps its full FC and NFC bacterial energy allowables.
                If _GIT.Rumen.Total_N_Balance < 0 Then
                    EBact_FC_Disp = EBact_UnmetFC
                    EBact_NFC_Disp = EBact_UnmetNFC
                Else
                    EBact_FC_Disp = _GIT.Rumen.EnergyAllow_FCBact(ID)
                    EBact_NFC_Disp = _GIT.Rumen.EnergyAllow_NFCBact(ID)
                End If
                'Estimate CP, CW, NA content
                Dim FC_BacCP As Single = EBact_FC_Disp * _GIT.FC_Micro_CP * _GIT.FC_Micro_TP
                Dim NFC_BacCP As Single = EBact_NFC_Disp * _GIT.NFC_Micro_CP * _GIT.NFC_Micro_TP
                Dim FC_BacCW As Single = EBact_FC_Disp * _GIT.FC_Micro_CP * _GIT.FC_Micro_CellWall
                Dim NFC_BacCW As Single = EBact_NFC_Disp * _GIT.NFC_Micro_CP * _GIT.NFC_Micro_CellWall
                Dim FC_BacNA As Single = EBact_FC_Disp * _GIT.FC_Micro_CP * _GIT.FC_Micro_NA
                Dim NFC_BacNA As Single = EBact_NFC_Disp * _GIT.NFC_Micro_CP * _GIT.NFC_Micro_NA
                'Estimate %CHO and %EE
                Dim FC_BacCHO_Sugar As Single = EBact_FC_Disp * _GIT.FC_Micro_CHO * _GIT.FC_Micro_Sugar
                Dim NFC_BacCHO_Sugar As Single = EBact_NFC_Disp * _GIT.NFC_Micro_CHO * _GIT.NFC_Micro_Sugar
                Dim FC_BacCHO_Starch As Single = EBact_FC_Disp * _GIT.FC_Micro_CHO * _GIT.FC_Micro_StarchLike
                Dim NFC_BacCHO_Starch As Single = EBact_NFC_Disp * _GIT.NFC_Micro_CHO * _GIT.NFC_Micro_StarchLike
                Dim FC_BacCHO As Single = EBact_FC_Disp * _GIT.FC_Micro_CHO
                Dim NFC_BacCHO As Single = EBact_NFC_Disp * _GIT.NFC_Micro_CHO
                Dim FC_BacFat As Single = EBact_FC_Disp * _GIT.FC_Micro_Fat
                Dim NFC_BacFat As Single = EBact_NFC_Disp * _GIT.NFC_Micro_Fat
                'Estimate the intestinally identifiable fraction as available
                Dim FC_BacCHO_ID As Single = FC_BacCHO * _FC_ID_CHO
                Dim NFC_BacCHO_ID As Single = NFC_BacCHO * _NFC_ID_CHO
                Dim FC_BacCP_ID As Single = FC_BacCP * _FC_ID_TP
                Dim NFC_BacCP_ID As Single = NFC_BacCP * _NFC_ID_TP
                Dim FC_BacNA_ID As Single = FC_BacNA * _FC_ID_BNA
                Dim NFC_BacNA_ID As Single = NFC_BacNA * _NFC_ID_BNA
                'Estimate Indigestible fraction
                Dim FC_BacCP_UnID As Single = FC_BacCP - FC_BacCP_ID
                ' Cell wall and fat have no identifiable fraction, so all of each counts as
                ' unidentified.
                Dim FC_BacCW_UnID As Single = FC_BacCW - 0
                Dim FC_BacNA_UnID As Single = FC_BacNA - FC_BacNA_ID
                Dim FC_BacCHO_UnID As Single = FC_BacCHO - FC_BacCHO_ID
                Dim FC_BacFat_UnID As Single = FC_BacFat - 0
                Dim NFC_BacCP_UnID As Single = NFC_BacCP - NFC_BacCP_ID
                Dim NFC_BacCW_UnID As Single = NFC_BacCW - 0
                Dim NFC_BacNA_UnID As Single = NFC_BacNA - NFC_BacNA_ID
                Dim NFC_BacCHO_UnID As Single = NFC_BacCHO - NFC_BacCHO_ID
                Dim NFC_BacFat_UnID As Single = NFC_BacFat - 0
                'Estimate total unidentified bacterial matter
                Dim Total_Bac_CPamt As Single = FC_BacCP_UnID + NFC_BacCP_UnID
                Dim Total_Bac_CW_AllowAmt As Single = FC_BacCW_UnID + NFC_BacCW_UnID
                Dim Total_Bac_NA_AllowAmt As Single = FC_BacNA_UnID + NFC_BacNA_UnID

                '*******************************************************************************************************************************
                '**************************Continuing composite-wide/feed-specific sources of metabolizable organic matter**********************
                '*******************************************************************************************************************************

                'Calculate the total RUP content from unavailable microbial matter
                Dim RUPUA_AA_CP As Single = _GIT.Fecal.RUPA(ID) - _GIT.Fecal.FID_RUPA(ID) + _
                                            (_GIT.Fecal.RUPB1(ID) - _GIT.Fecal.FID_RUPB1(ID)) + _
                                            (_GIT.Fecal.RUPB2(ID) - _GIT.Fecal.FID_RUPB2(ID)) + _
                                            (_GIT.Fecal.RUPB3(ID) - _GIT.Fecal.FID_RUPB3(ID)) + _
                                            (_GIT.Fecal.RUPC(ID) - _GIT.Fecal.FID_RUPC(ID))
                ' This total holds only the unidentified bacterial CP, cell wall and nucleic acid.
                Dim Total_Bac_UnID As Single = Total_Bac_CPamt + Total_Bac_CW_AllowAmt + Total_Bac_NA_AllowAmt
                Dim Total_Bac_CHO_UnID As Single = FC_BacCHO_UnID + NFC_BacCHO_UnID
                'Calculate the total carbohydrate content from unavailable matter
                Dim RUPUA_CHO As Single = _GIT.Fecal.RUCA1(ID) - _GIT.Fecal.FID_RUCA1(ID) + _
                                            (_GIT.Fecal.RUCA2(ID) - _GIT.Fecal.FID_RUCA2(ID)) + _
                                            (_GIT.Fecal.RUCA3(ID) - _GIT.Fecal.FID_RUCA3(ID)) + _
                                            (_GIT.Fecal.RUCA4(ID) - _GIT.Fecal.FID_RUCA4(ID)) + _
                                            (_GIT.Fecal.RUCB1(ID) - _GIT.Fecal.FID_RUCB1(ID)) + _
                                            (_GIT.Fecal.RUCB2(ID) - _GIT.Fecal.FID_RUCB2(ID)) + _
                                            (_GIT.Fecal.RUCB3(ID) - _GIT.Fecal.FID_RUCB3(ID)) + _
                                            (_GIT.Fecal.RUCC(ID) - _GIT.Fecal.FID_RUCC(ID))
                ' Each unavailable estimate joins the bacterial unidentified part with the feed
                ' fractions that escape minus those identified in the fecal pool.
                Dim Total_RUP_AA_CHO_Estimate As Single = Total_Bac_CHO_UnID + RUPUA_CHO
                Dim Total_RUP_AA_CP_Estimate As Single = RUPUA_AA_CP + Total_Bac_UnID
                'Calculate the total ether extract content from unavailable matter
                Dim E_E_UA As Single = _GIT.Fecal.EE_Escape(ID) - _GIT.Fecal.EE_Absorbed(ID)
                ' All bacterial fat is counted as unavailable.
                Dim EE_FAEstimate As Single = FC_BacFat_UnID + NFC_BacFat_UnID
                Dim Total_RUP_AA_EEestimate As Single = E_E_UA + EE_FAEstimate
                'Estimate the unavailable inorganic matter
                Dim RUPUA_Ash As Single = 0.5 * (.Ash / 100 * DMamt * 1000)
                Dim RUPUA_Other As Single = 0
                ' Half of the ash mass is counted as unavailable. For example, 8% ash on 2 kg DM
                ' gives 80 g.
                Dim RUPUA_Inorganic As Single = RUPUA_Ash + RUPUA_Other
                ' This is 11.9 g per kg DM, e.g. 23.8 g for 2 kg. It is also subtracted from
                ' available EE below.
                Dim RUPUA_Vit As Single = 0.0119 * DMamt * 1000
                ' This is 17 g per kg DM, e.g. 34 g for 2 kg.
                Dim RUPUA_Min As Single = 0.017 * DMamt * 1000
                'Calculate the total RUPUA_AAmass
                Dim RUPUAOpt_Amass As Single = (Total_RUP_AA_CHO_Estimate + Total_RUP_AA_CP_Estimate + Total_RUP_AA_EEestimate + RUPUA_Inorganic + RUPUA_Vit + RUPUA_Min) / 0.91                      'used only for STATIC

                'Next estimate amount of RUPEPs included in optimizer that are Digestible UN available. These could be N fraction included in bacteria but also in undigestible CP portions of feed and compsoite molecular complex though unavailable later determined by the degradation rate of the RUP.
                Dim RUPEPUA_AAmass As Single = 0.09 * RUPUAOpt_Amass
                ' The unavailable protein is the CP estimate plus the 9% share.
                Dim RUPsig_UA_NP As Single = Total_RUP_AA_CP_Estimate + RUPEPUA_AAmass

                'Estimate the available protein, carbohydrate and lipid amounts
                Dim Avail_CP As Single = RUPAmt - RUPsig_UA_NP
                Dim Avail_CHO As Single = CHOContent - Total_RUP_AA_CHO_Estimate
                Dim Avail_EE As Single = EEContent - (Total_RUP_AA_EEestimate + RUPUA_Vit)
                ' Available fat enters aTDN scaled by _Fat_TDN_Constant, while CP and CHO enter at
                ' face value.
                Dim Avail_Fat_TDN As Single = _Fat_TDN_Constant * Avail_EE

                'Calculate the aTDN value.
                Dim Allowable_TDN As Single = Avail_CP + Avail_CHO + Avail_Fat_TDN

                ' aTDN is stored as grams per gram of DM. For example, 1300 g on 2 kg DM gives
                ' 0.65. A negative estimate, or a feed with no DM, is stored as 0.
                If Allowable_TDN >= 0 AndAlso DMamt > 0 Then
                    TotalDigestibleNutrients.Add(ID, Allowable_TDN / (DMamt * 1000))
                Else
                    TotalDigestibleNutrients.Add(ID, 0)
                End If

                '************************************************************************************************************************************
                'Adjust TDN to determine energy for milk production and growth
                'Calculate the DE value. Note the TDN value is in grams, but DE uses a unit per kilogram basis

                Dim DE_LactC As Single = Allowable_TDN / 1000 * _DE_Constant

                ' The dairy ME works per kg DM, as DE per kg times the constant, minus 0.45, plus
                ' 0.0046 for each EE point above 3%. It is then scaled back to a total by DMamt.
                ' For example, EE 5% adds 0.0092.
                Dim ME_Lact As Single
                If DMamt > 0 Then
                    If .EE <= 3 Then
                        ME_Lact = ((DE_LactC / DMamt * _GIT.ME_LactDairy_Constant) - 0.45) * DMamt
                    Else
                        ME_Lact = ((DE_LactC / DMamt * _GIT.ME_LactDairy_Constant) - 0.45 + (0.0046 * (.EE - 3))) * DMamt
                    End If
                Else
                    ME_Lact = 0
                End If
                ' The non-dairy ME is a plain multiple of DE, with no offset and no fat term.
                Dim ME_LactNonDairy As Single = _GIT.ME_LactNonDairy_Constant * DE_LactC

                ' The lactation flag decides whether the dairy or the non-dairy ME is stored.
                ' Negative concentrations are clamped to 0, and a feed with no DM gets 0.
                If DMamt > 0 Then
                    If Lactating Then
                        ME_Lact_Conc.Add(ID, System.Math.Max(ME_Lact / DMamt, 0))
                    Else
                        ME_Lact_Conc.Add(ID, System.Math.Max(ME_LactNonDairy / DMamt, 0))
                    End If
                Else
                    ME_Lact_Conc.Add(ID, 0)
                End If

                ' Both NEl variants come from one constant applied to the matching ME total. The
                ' lactation flag picks between them the same way as for ME.
                Dim NEl_Lact As Single = _NE_Lact_Constant * ME_Lact
                Dim NEl_LactNonDairy As Single = _NE_Lact_Constant * ME_LactNonDairy
                If DMamt > 0 Then
                    If Lactating Then
                        NEL_Lact_Conc.Add(ID, System.Math.Max(NEl_Lact / DMamt, 0))
                    Else
                        NEL_Lact_Conc.Add(ID, System.Math.Max(NEl_LactNonDairy / DMamt, 0))
                    End If
                Else
                    NEL_Lact_Conc.Add(ID, 0)
                End If
                ' NEg and NEm are cubics in the ME concentration just stored for this ID, so they
                ' must follow the ME block. For example, ME 2.5 Mcal/kg gives NEg of about 1.00
                ' and NEm of about 1.61. Low ME values that drive the cubic negative are clamped
                ' to 0.
                NEG_Lact_Conc.Add(ID, Max((1.42 * ME_Lact_Conc(ID)) - 0.174 * ME_Lact_Conc(ID) ^ 2 + (0.0122 * ME_Lact_Conc(ID) ^ 3) - 1.65, 0))
                NEM_Lact_Conc.Add(ID, Max((1.37 * ME_Lact_Conc(ID)) - 0.138 * ME_Lact_Conc(ID) ^ 2 + (0.0105 * ME_Lact_Conc(ID) ^ 3) - 1.12, 0))

                ' Total MP is the feed MP plus the identifiable bacterial protein from both FC and
                ' NFC bacteria.
                Dim TotalMPament As Single = (_GIT.MP(ID) + FC_BacCP_ID + NFC_BacCP_ID)
                Dim FeedMPamt As Single = _GIT.MP(ID)
                Dim BacMPamt As Single = FC_BacCP_ID + NFC_BacCP_ID

                ' Concentrations are per unit DM. A feed with no DM gets 0 in all three tables.
                If DMamt > 0 Then
                    MP_Allow_Conc.Add(ID, TotalMPament / DMamt)
                    MP_Feed_Allow_Conc.Add(ID, FeedMPamt / DMamt)
                    MP_Bact_Allow_Conc.Add(ID, BacMPamt / DMamt)
                Else
                    MP_Allow_Conc.Add(ID, 0)
                    MP_Feed_Allow_Conc.Add(ID, 0)
                    MP_Bact_Allow_Conc.Add(ID, 0)
                End If

                Dim Total_RUP_Free As Single = _GIT.Fecal.RUPA(ID) + _GIT.Fecal.RUPB1(ID) + _
                                               _GIT.Fecal.RUPB2(ID) + _GIT.Fecal.RUPB3(ID) + _
                                               _GIT.Fecal.RUPC(ID)
                Dim Total_RDP As Single = _GIT.CP_Intake(ID) * 1000 - Total_RUP_Free

                ' The RUP and RDP values that reach the percent tables are the rumen A, B1, B2, B3
                ' and C sums assigned here.
                Total_RUP_Free = _GIT.Rumen.RUPA(ID) + _GIT.Rumen.RUPB1(ID) + _
                                         _GIT.Rumen.RUPB2(ID) + _GIT.Rumen.RUPB3(ID) + _
                                         _GIT.Rumen.RUPC(ID)
                Total_RDP = _GIT.Rumen.RDPA(ID) + _GIT.Rumen.RDPB1(ID) + _
                           _GIT.Rumen.RDPB2(ID) + _GIT.Rumen.RDPB3(ID) + _
                           _GIT.Rumen.RDPC(ID)

                'These individual components cannot be estimated in the optimizer 
                If DMamt > 0 Then
                    ' Grams are divided by 1000 and then by kg DM, so the stored value is a
                    ' fraction, not a percent. For example, 400 g over 2 kg gives 0.2.
                    per_RUPDM_Allow.Add(ID, Total_RUP_Free / 1000 / DMamt)
                    per_RDPDM_Allow.Add(ID, Total_RDP / 1000 / DMamt)
                Else
                    per_RUPDM_Allow.Add(ID, 0)
                    per_RDPDM_Allow.Add(ID, 0)
                End If

                ' CP_Intake is used in kg here, which is why grams are divided by 1000. A feed
                ' with no CP intake gets 0 rather than a division by zero.
                If _GIT.CP_Intake(ID) > 0 Then
                    per_RUPCP_Allow.Add(ID, (Total_RUP_Free / 1000 / _GIT.CP_Intake(ID)))
                    per_RDPCP_Allow.Add(ID, (Total_RDP / 1000 / _GIT.CP_Intake(ID)))
                Else
                    per_RUPCP_Allow.Add(ID, 0)
                    per_RDPCP_Allow.Add(ID, 0)
                End If

                'Calculate amino acid composition of MP
                Dim MP_kg_Amt As Single = _GIT.MP(ID)
                ' Each amino acid is the feed's AA percent of its MP plus a fixed fraction of the
                ' identifiable bacterial protein, e.g. 0.0268 for Met.
                Dim MP_Met As Single = CSng(MP_kg_Amt * (.Met / 100) + (0.0268 * (FC_BacCP_ID + NFC_BacCP_ID)))
                Dim MP_Lys As Single = CSng(MP_kg_Amt * (.Lys / 100) + (0.082 * (FC_BacCP_ID + NFC_BacCP_ID)))
                Dim MP_Arg As Single = CSng(MP_kg_Amt * (.Arg / 100) + (0.0696 * (FC_BacCP_ID + NFC_BacCP_ID)))
                Dim MP_Thr As Single = CSng(MP_kg_Amt * (.Thr / 100) + (0.0559 * (FC_BacCP_ID + NFC_BacCP_ID)))
                Dim MP_Leu As Single = CSng(MP_kg_Amt * (.Leu / 100) + (0.0751 * (FC_BacCP_ID + NFC_BacCP_ID)))
                Dim MP_Ile As Single = CSng(MP_kg_Amt * (.Ile / 100) + (0.0588 * (FC_BacCP_ID + NFC_BacCP_ID)))
                Dim MP_Val As Single = CSng(MP_kg_Amt * (.Val / 100) + (0.0616 * (FC_BacCP_ID + NFC_BacCP_ID)))
                Dim MP_His As Single = CSng(MP_kg_Amt * (.His / 100) + (0.0269 * (FC_BacCP_ID + NFC_BacCP_ID)))
                Dim MP_Phe As Single = CSng(MP_kg_Amt * (.Phe / 100) + (0.0516 * (FC_BacCP_ID + NFC_BacCP_ID)))
                Dim MP_Trp As Single = CSng(MP_kg_Amt * (.Trp / 100) + (0.0163 * (FC_BacCP_ID + NFC_BacCP_ID)))

                'Convert AA content to % mass of MP. (note, convert % to actual kg amounts by dividing % MP_AAcontent by 100 and converting to by multiplying by 100 strangely cancels)
                Dim perMet_MP, perLys_MP, PerArg_MP, PerThr_MP, PerLeu_MP, PerIle_MP, PerVal_MP, PerHis_MP, PerPhe_MP, PerTrp_MP As Single
                ' The amino acids are expressed as a share of total MP. Feeds with no positive MP
                ' get 0 for all ten.
                If TotalMPament > 0 Then
                    perMet_MP = MP_Met / TotalMPament
                    perLys_MP = MP_Lys / TotalMPament
                    PerArg_MP = MP_Arg / TotalMPament
                    PerThr_MP = MP_Thr / TotalMPament
                    perLeu_MP = MP_Leu / TotalMPament
                    perIle_MP = MP_Ile / TotalMPament
                    perVal_MP = MP_Val / TotalMPament
                    perHis_MP = MP_His / TotalMPament
                    perPhe_MP = MP_Phe / TotalMPament
                    perTrp_MP = MP_Trp / TotalMPament
                Else
                    perMet_MP = 0
                    perLys_MP = 0
                    PerArg_MP = 0
                    PerThr_MP = 0
                    perLeu_MP = 0
                    perIle_MP = 0
                    perVal_MP = 0
                    perHis_MP = 0
                    perPhe_MP = 0
                    perTrp_MP = 0
                End If

                'Add results to the hash tables
                'Add AA composition' to the hashtables
                MET_Allow_Conc.Add(ID, perMet_MP)
                LYS_Allow_Conc.Add(ID, perLys_MP)
                ARG_Allow_Conc.Add(ID, PerArg_MP)
                THR_Allow_Conc.Add(ID, PerThr_MP)
                LEU_Allow_Conc.Add(ID, perLeu_MP)
                ILE_Allow_Conc.Add(ID, perIle_MP)
                VAL_Allow_Conc.Add(ID, perVal_MP)
                HIS_Allow_Conc.Add(ID, perHis_MP)
                PHE_Allow_Conc.Add(ID, perPhe_MP)
                TRP_Allow_Conc.Add(ID, perTrp_MP)


                'Calculate NH3 production (gm) as a proxy for N disappearance
                Dim TotalNH3Hashamt As Single = 0.16 * _GIT.Rumen.RDPA(ID)
                Dim NH3FromPEP As Single = 0.975 * (0.16 * _GIT.Rumen.RDPEP(ID))
                Dim NH3fromNFC As Single = 0.16 * (.CP / 100 * 1000 * DMamt) * 0.103
                Dim NH3_Conc As Single = (TotalNH3Hashamt + NH3FromPEP + NH3fromNFC) / DMamt
                If DMamt > 0 Then
                    NH3_Allow_Conc.Add(ID, NH3_Conc)
                Else
                    NH3_Allow_Conc.Add(ID, 0)
                End If

                Dim Ferm_FC_Amt As Single = (_GIT.Rumen.RDCA4(ID) + _GIT.Rumen.RDCB1(ID) + _
                                                    _GIT.Rumen.RDCB2(ID) + _GIT.Rumen.RDCB3(ID)) / DMamt
                Dim Ferm_Fiber_Amt As Single = _GIT.Rumen.RDCB3(ID) / DMamt
                Dim Ferm_Starch_Amt As Single = _GIT.Rumen.RDCB1(ID) / DMamt
                Dim Ferm_Sugar_Amt As Single = _GIT.Rumen.RDCA4(ID) / DMamt
                Dim Ferm_Sol_Fiber_Amt As Single = _GIT.Rumen.RDCB2(ID) / DMamt

                ' The local names and the stored names differ. Ferm_CHO_Conc holds the sum of A4,
                ' B1, B2 and B3, while Ferm_FC_Conc holds B3 alone and later fills
                ' _Opt_Ferm_Fiber_Conc.
                If DMamt > 0 Then
                    Ferm_CHO_Conc.Add(ID, Ferm_FC_Amt)
                    Ferm_FC_Conc.Add(ID, Ferm_Fiber_Amt)
                    Ferm_Starch_Conc.Add(ID, Ferm_Starch_Amt)
                    Ferm_Sugar_Conc.Add(ID, Ferm_Sugar_Amt)
                    Ferm_Sol_Fiber_Conc.Add(ID, Ferm_Sol_Fiber_Amt)
                Else
                    Ferm_CHO_Conc.Add(ID, 0)
                    Ferm_FC_Conc.Add(ID, 0)
                    Ferm_Starch_Conc.Add(ID, 0)
                    Ferm_Sugar_Conc.Add(ID, 0)
                    Ferm_Sol_Fiber_Conc.Add(ID, 0)
                End If
            End With
        Next

        'Now that you have a list of the main ration elements and their corresponding values, prepare the actual ration in separate containers.

        cnt = 0
        FID = ""
        Dim CompositeOrder As New System.Collections.ArrayList
        ' The second pass follows the ration order. Any entry that is not a clsFeed is treated as
        ' a clsComposite.
        If Me.Ration.Feeds IsNot Nothing Then
            If Ration.Feeds.Count > 0 Then
                For ci = 0 To Ration.Feeds.Count - 1
                    If TypeOf Ration(ci) Is clsFeed Then
                        FID = CType(Ration(ci), clsFeed).ID
                        Composite = False
                    Else
                        FID = CType(Ration(ci), clsComposite).ID
                        Composite = True
                    End If

                    ' A non-negative index means FID is a singleton feed computed in the first
                    ' pass. Its values are copied as is, and its ID joins CompositeOrder, in
                    ' ration order, before any later composite that is averaged from it.
                    If Get_ID_Index(FID, IDs) >= 0 Then
                        CompositeOrder.Add(FID)
                        _Opt_aTDN(FID) = TotalDigestibleNutrients(FID)    'The aTDN value for estimating nutrient intakes
                        _Opt_ME_Conc(FID) = ME_Lact_Conc(FID)                'Estimated ME concentration (per kg feed) green ration
                        _Opt_NEl_Conc(FID) = NEL_Lact_Conc(FID)           'Lactation net energy concentration (Mcal/kg green ration) for each feed
                        _Opt_NEg_Conc(FID) = NEG_Lact_Conc(FID)           'Gain net energy concentration
                        _Opt_NEm_Conc(FID) = NEM_Lact_Conc(FID)           'Maintenance net energy concentration
                        _Opt_MP_Conc(FID) = MP_Allow_Conc(FID)               'total MP allowable concentration (g / kg green ration
                        _Opt_per_RUP_DM(FID) = per_RUPDM_Allow(FID)           '%DM as RUP
                        _Opt_per_RUP_CP(FID) = per_RUPCP_Allow(FID)             '%CP as RUP
                        _Opt_per_RDP_DM(FID) = per_RDPDM_Allow(FID)         '%DM as RDP
                        _Opt_per_RDP_CP(FID) = per_RDPCP_Allow(FID)       ' %CP as RDP
                        _Opt_MET_Conc(FID) = MET_Allow_Conc(FID)
                        _Opt_LYS_Conc(FID) = LYS_Allow_Conc(FID)
                        _Opt_ARG_Conc(FID) = ARG_Allow_Conc(FID)
                        _Opt_THR_Conc(FID) = THR_Allow_Conc(FID)
                        _Opt_LEU_Conc(FID) = LEU_Allow_Conc(FID)
                        _Opt_ILE_Conc(FID) = ILE_Allow_Conc(FID)
                        _Opt_VAL_Conc(FID) = VAL_Allow_Conc(FID)
                        _Opt_HIS_Conc(FID) = HIS_Allow_Conc(FID)
                        _Opt_PHE_Conc(FID) = PHE_Allow_Conc(FID)
                        _Opt_TRP_Conc(FID) = TRP_Allow_Conc(FID)
                        _Opt_MP_Feed_Conc(FID) = MP_Feed_Allow_Conc(FID)
                        _Opt_MP_Bact_Conc(FID) = MP_Bact_Allow_Conc(FID)
                        _Opt_NH3_Conc(FID) = NH3_Allow_Conc(FID)
                        _Opt_Ferm_CHO_Conc(FID) = Ferm_CHO_Conc(FID)
                        _Opt_Ferm_Fiber_Conc(FID) = Ferm_FC_Conc(FID)
                        _Opt_Ferm_Starch_Conc(FID) = Ferm_Starch_Conc(FID)
                        _Opt_Ferm_Sugar_Conc(FID) = Ferm_Sugar_Conc(FID)
                        _Opt_Ferm_Sol_Fiber_Conc(FID) = Ferm_Sol_Fiber_Conc(FID)
                        cnt += 1
                    Else
                        'Add 0 values for feeds other feeds not being optimized.
                        Dim tATDN As Single = 0
                        Dim tME_Lact_Conc As Single = 0
                        Dim tNEl_Lact_Conc As Single = 0
                        Dim tNEg_Lact_Conc As Single = 0
                        Dim tNEm_Lact_Conc As Single = 0
                        Dim tMP As Single = 0
                        Dim tper_RUP_Amt As Single = 0
                        Dim tper_RDP_Amt As Single = 0
                        Dim tper_RUP_CP As Single = 0
                        Dim tper_RDP_CP As Single = 0
                        Dim tMET_Allow_Conc As Single = 0
                        Dim tLYS_Allow_Conc As Single = 0
                        Dim tARG_Allow_Conc As Single = 0
                        Dim tTHR_Allow_Conc As Single = 0
                        Dim tLEU_Allow_Conc As Single = 0
                        Dim tILE_Allow_Conc As Single = 0
                        Dim tVAL_Allow_Conc As Single = 0
                        Dim tHIS_Allow_Conc As Single = 0
                        Dim tPHE_Allow_Conc As Single = 0
                        Dim tTRP_Allow_Conc As Single = 0
                        Dim tMP_Feed_Allow_Conc As Single = 0
                        Dim tMP_Bact_Allow_Conc As Single = 0
                        Dim tNH3_Allow_Conc As Single = 0
                        Dim tFerm_CHO_Conc As Single = 0
                        Dim tFerm_FC_Conc As Single = 0
                        Dim tFerm_Starch_Conc As Single = 0
                        Dim tFerm_Sugar_Conc As Single = 0
                        Dim tFerm_Sol_Fiber_Conc As Single = 0

                        ' Composites get weighted averages from their components. The t values
                        ' start at 0 and are stored as they stand after the call.
                        If Composite Then
                            'Estimate/Weight the parameters if these are composites
                            ComputeCompositeWeightedOptAvgs(CType(Ration(ci), clsComposite), CompositeOrder, IDs, TotalDigestibleNutrients, ME_Lact_Conc, NEL_Lact_Conc, NEG_Lact_Conc, NEM_Lact_Conc, MP_Allow_Conc, per_RUPDM_Allow, per_RUPCP_Allow, per_RDPDM_Allow, per_RDPCP_Allow, MET_Allow_Conc, LYS_Allow_Conc, ARG_Allow_Conc, THR_Allow_Conc, LEU_Allow_Conc, ILE_Allow_Conc, VAL_Allow_Conc, HIS_Allow_Conc, PHE_Allow_Conc, TRP_Allow_Conc, MP_Feed_Allow_Conc, MP_Bact_Allow_Conc, NH3_Allow_Conc, Ferm_CHO_Conc, Ferm_FC_Conc, Ferm_Starch_Conc, Ferm_Sugar_Conc, Ferm_Sol_Fiber_Conc, tATDN, tME_Lact_Conc, tNEl_Lact_Conc, tNEg_Lact_Conc, tNEm_Lact_Conc, tMP, tper_RUP_Amt, tper_RUP_CP, tper_RDP_Amt, tper_RDP_CP, tMET_Allow_Conc, tLYS_Allow_Conc, tARG_Allow_Conc, tTHR_Allow_Conc, tLEU_Allow_Conc, tILE_Allow_Conc, tVAL_Allow_Conc, tHIS_Allow_Conc, tPHE_Allow_Conc, tTRP_Allow_Conc, tMP_Feed_Allow_Conc, tMP_Bact_Allow_Conc, tNH3_Allow_Conc, tFerm_CHO_Conc, tFerm_FC_Conc, tFerm_Starch_Conc, tFerm_Sugar_Conc, tFerm_Sol_Fiber_Conc)
                            _Opt_aTDN(FID) = tATDN    'The aTDN value for estimating nutrient intakes
                            _Opt_ME_Conc(FID) = tME_Lact_Conc    'Estimated ME concentration (per kg feed) green ration
                            _Opt_NEl_Conc(FID) = tNEl_Lact_Conc    'Lactation net energy concentration (Mcal/kg green ration) for each feed
                            _Opt_NEg_Conc(FID) = tNEg_Lact_Conc    'Gain net energy concentration
                            _Opt_NEm_Conc(FID) = tNEm_Lact_Conc    'Maintenance net energy concentration
                            _Opt_MP_Conc(FID) = tMP    'total MP allowable concentration (g / kg green ration
                            _Opt_per_RUP_DM(FID) = tper_RUP_Amt    '%DM as RUP
                            _Opt_per_RUP_CP(FID) = tper_RUP_CP    '%CP as RUP
                            _Opt_per_RDP_DM(FID) = tper_RDP_Amt    '%DM as RDP
                            _Opt_per_RDP_CP(FID) = tper_RDP_CP    ' %CP as RDP
                            _Opt_MET_Conc(FID) = tMET_Allow_Conc
                            _Opt_LYS_Conc(FID) = tLYS_Allow_Conc
                            _Opt_ARG_Conc(FID) = tARG_Allow_Conc
                            _Opt_THR_Conc(FID) = tTHR_Allow_Conc
                            _Opt_LEU_Conc(FID) = tLEU_Allow_Conc
                            _Opt_ILE_Conc(FID) = tILE_Allow_Conc
                            _Opt_VAL_Conc(FID) = tVAL_Allow_Conc
                            _Opt_HIS_Conc(FID) = tHIS_Allow_Conc
                            _Opt_PHE_Conc(FID) = tPHE_Allow_Conc
                            _Opt_TRP_Conc(FID) = tTRP_Allow_Conc
                            _Opt_MP_Feed_Conc(FID) = tMP_Feed_Allow_Conc
                            _Opt_MP_Bact_Conc(FID) = tMP_Bact_Allow_Conc
                            _Opt_NH3_Conc(FID) = tNH3_Allow_Conc
                            _Opt_Ferm_CHO_Conc(FID) = tFerm_CHO_Conc
                            _Opt_Ferm_Fiber_Conc(FID) = tFerm_FC_Conc
                            _Opt_Ferm_Starch_Conc(FID) = tFerm_Starch_Conc
                            _Opt_Ferm_Sugar_Conc(FID) = tFerm_Sugar_Conc
                            _Opt_Ferm_Sol_Fiber_Conc(FID) = tFerm_Sol_Fiber_Conc
                        Else
                            'Since these are not being optimized and there is no composite, add 0 values.
                            _Opt_aTDN(FID) = 0    'The aTDN value for estimating nutrient intakes
                            _Opt_ME_Conc(FID) = 0    'Estimated ME concentration (per kg feed) green ration
                            _Opt_NEl_Conc(FID) = 0    'Lactation net energy concentration (Mcal/kg green ration) for each feed
                            _Opt_NEg_Conc(FID) = 0    'Gain net energy concentration
                            _Opt_NEm_Conc(FID) = 0    'Maintenance net energy concentration
                            _Opt_MP_Conc(FID) = 0    'total MP allowable concentration (g / kg green ration
                            _Opt_per_RUP_DM(FID) = 0    '%DM as RUP
                            _Opt_per_RUP_CP(FID) = 0    '%CP as RUP
                            _Opt_per_RDP_DM(FID) = 0    '%DM as RDP
                            _Opt_per_RDP_CP(FID) = 0    ' %CP as RDP
                            _Opt_MET_Conc(FID) = 0
                            _Opt_LYS_Conc(FID) = 0
                            _Opt_ARG_Conc(FID) = 0
                            _Opt_THR_Conc(FID) = 0
                            _Opt_LEU_Conc(FID) = 0
                            _Opt_ILE_Conc(FID) = 0
                            _Opt_VAL_Conc(FID) = 0
                            _Opt_HIS_Conc(FID) = 0
                            _Opt_PHE_Conc(FID) = 0
                            _Opt_TRP_Conc(FID) = 0
                            _Opt_MP_Feed_Conc(FID) = 0
                            _Opt_MP_Bact_Conc(FID) = 0
                            _Opt_NH3_Conc(FID) = 0
                            _Opt_Ferm_CHO_Conc(FID) = 0
                            _Opt_Ferm_Fiber_Conc(FID) = 0
                            _Opt_Ferm_Starch_Conc(FID) = 0
                            _Opt_Ferm_Sugar_Conc(FID) = 0
                            _Opt_Ferm_Sol_Fiber_Conc(FID) = 0
                        End If
                    End If
                Next
            End If
        End If
    End Sub

End Class
