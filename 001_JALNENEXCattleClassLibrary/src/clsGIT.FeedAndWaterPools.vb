' Turns each feed's dry-matter amount into per-nutrient intake pools and a TDN estimate, then
' predicts free water intake and the minerals that drinking water supplies. Calculate_Feed_Pools
' reads one feed's DM from _Singleton_DMamts by its ID and writes every derived value into
' collections keyed by that same ID. Calculate_Drinking_Water_Pools reads those collections back,
' because the dry-cow branch sums _CP_Intake over _SingletonFeeds, so it should run after
' Calculate_Feed_Pools has covered each feed. It also adds water DM into _TotalDMFed and records
' the amount in _WaterSource_DM_Added, so that a later call can remove it before adding it again.
Partial Public Class clsGIT

#Region " Major Variables "

    'Public Variable Pools Inherited

    'Public Variables

    'Private Calculated Pool results Variables

    'Drinking Water Pools

    'Private Calculated Variables
    Private _WaterSource_DM_Added As Single



#End Region

#Region " Monitor Focal Feed Function "

    ''' <summary>
    ''' Each composition value is read as a percentage and multiplied by the feed's DM amount. Pools
    ''' that also carry "* 1000" are on a scale 1000 times larger than the unscaled ones such as
    ''' MyCP or MyNDF, so the two groups must not be summed directly.
    ''' </summary>
    Public Sub Calculate_Feed_Pools(ByVal Fd As clsFeed)

        With Fd
            ' Every intake pool below scales linearly with MyDM, so a DM of 0 zeroes them all.
            ' MyLignin through MyTDN_1x use composition only and do not depend on MyDM.
            Dim MyDM As Single = _Singleton_DMamts(.ID)               'Individual feed DM intake
            Dim MyCP As Single = MyDM * (.CP / 100)      'Individual feed CP intake in g

            ' SP is a percentage of CP rather than of DM, so it is applied to MyCP. With DM 10, CP
            ' 16 and SP 30, MyCP is 1.6 and MySP is 0.48.
            Dim MySP As Single = MyCP * (.SP / 100)

            Dim MyCHO As Single = MyDM * (.CHO / 100)    'Individual feed CHO intake

            Dim MyForage As Single = MyDM * (.Forage / 100)
            Dim MyConc As Single = MyDM * (.Conc / 100)
            Dim MyNDF As Single = MyDM * (.NDF / 100)    'Individual feed NDF intake in g
            Dim MyADF As Single = MyDM * (.ADF / 100)
            ' A fraction of a fraction. With DM 10, peNDF 80 and NDF 40, the result is 10 * 0.8 *
            ' 0.4 = 3.2.
            Dim MyPeNDF As Single = MyDM * (.peNDF / 100) * (.NDF / 100)
            ' Uses the same peNDF fraction, but applied to CHO_C instead of NDF.
            Dim MyPeCHO As Single = MyDM * (.peNDF / 100) * (.CHO_C / 100)
            Dim MyForageNDF As Single = MyDM * (.Forage / 100) * (.NDF / 100)

            Dim MyForageADF As Single = MyDM * (.Forage / 100) * (.ADF / 100)
            Dim MyNDIP As Single = MyDM * (.NDIP / 100)
            Dim MyADIP As Single = MyDM * (.ADIP / 100)
            Dim MyEE As Single = MyDM * (.EE / 100) * 1000
            Dim MyAsh As Single = MyDM * (.Ash / 100) * 1000
            Dim MyFat_kd As Single

            Dim MyLig As Single = MyDM * (.Lignin / 100)
            ' Unlike MyLig just above, this treats Lignin as a percentage of NDF.
            Dim MyLignin_perDM As Single = MyDM * (.Lignin / 100) * (.NDF / 100)
            Dim MyLactic As Single = MyDM * (.Lactic / 100)
            Dim MyButyric As Single = MyDM * (.Butyric / 100)
            Dim MyAcetic As Single = MyDM * (.Acetic / 100)
            Dim MyPropionic As Single = MyDM * (.Propionic / 100)
            ' Equals the sum of MyAcetic, MyPropionic, MyButyric and MyLactic, computed in a
            ' single step.
            Dim MySilAcid As Single = MyDM * ((.Acetic + .Propionic + .Butyric + .Lactic) / 100)
            Dim MyOAs As Single = MyDM * (.OtherOas / 100)
            Dim MySugar As Single = MyDM * (.Sugar / 100)
            Dim MyStarch As Single = MyDM * (.Starch / 100)
            Dim MySolFiber As Single = MyDM * (.SolFiber / 100)

            Dim MyCHO_A1 As Single = MyDM * (.CHO_A1 / 100) * 1000
            Dim MyCHO_A2 As Single = MyDM * (.CHO_A2 / 100) * 1000
            Dim MyCHO_A3 As Single = MyDM * (.CHO_A3 / 100) * 1000
            Dim MyCHO_A4 As Single = MyDM * (.CHO_A4 / 100) * 1000

            Dim MyCHO_B1 As Single = MyDM * (.CHO_B1 / 100) * 1000
            Dim MyCHO_B2 As Single = MyDM * (.CHO_B2 / 100) * 1000
            Dim MyCHO_B3 As Single = MyDM * (.CHO_B3 / 100) * 1000
            Dim MyCHO_C As Single = MyDM * (.CHO_C / 100) * 1000

            Dim MyProt_A As Single = MyDM * (.Prot_A / 100) * 1000
            Dim MyProt_B1 As Single = MyDM * (.Prot_B1 / 100) * 1000
            Dim MyProt_B2 As Single = MyDM * (.Prot_B2 / 100) * 1000
            Dim MyProt_B3 As Single = MyDM * (.Prot_B3 / 100) * 1000
            Dim MyProt_C As Single = MyDM * (.Prot_C / 100) * 1000

            ' Each fatty acid is a percentage of total fatty acids, and TFA_DM is a percentage of
            ' DM. With C16_0 25, TFA_DM 4 and DM 10, the result is 0.25 * 0.04 * 10000 = 100.
            Dim MyC12_0 As Single = (.C12_0 / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyC14_0 As Single = (.C14_0 / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyC16_0 As Single = (.C16_0 / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyC16_1 As Single = (.C16_1 / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyC18_0 As Single = (.C18_0 / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyC18_1_Trans As Single = (.C18_1_Trans / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyC18_1_Cis As Single = (.C18_1_Cis / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyC18_2 As Single = (.C18_2 / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyC18_3 As Single = (.C18_3 / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyC18_4 As Single = (.C18_4 / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyOtherLipid As Single = (.OtherLipid / 100) * .TFA_DM / 100 * (MyDM * 1000)
            Dim MyLCFA As Single = MyC12_0 + MyC14_0 + MyC16_0 + MyC16_1 + MyC18_0 + MyC18_1_Trans + MyC18_1_Cis + MyC18_2 + MyC18_3 + MyC18_4 + MyOtherLipid
            ' Built from the same eleven terms as MyLCFA, so _IntTFA and _LCFA_Intake end up
            ' holding equal values.
            Dim MyInt_TFA As Single = MyC12_0 + MyC14_0 + MyC16_0 + MyC16_1 + MyC18_0 + MyC18_1_Trans + MyC18_1_Cis + MyC18_2 + MyC18_3 + MyC18_4 + MyOtherLipid

            Dim MyGlycerol As Single = MyDM * (.Glycerol / 100) * 1000
            Dim MyPigment As Single = MyDM * (.Pigment / 100) * 1000
            ' NEl_3X is multiplied straight by DM with no percentage scaling, so it is taken as
            ' energy per unit of DM.
            Dim MyNEl_3x As Single = MyDM * (.NEl_3X)

            ' Composition-only values start here. With Lignin 10 and NDF 40, this gives 4.
            Dim MyLignin As Single = (.Lignin / 100) * .NDF
            Dim MyNDFICP As Single = (.NDIP / 100) * .CP
            Dim MyIADICP As Single
            ' A forage share above 0 selects the 0.7 factor. With ADIP 5, the result is 3.5 for a
            ' forage feed and 2.0 otherwise.
            If .Forage > 0 Then
                MyIADICP = 0.7 * .ADIP
            Else
                MyIADICP = 0.4 * .ADIP
            End If

            Dim MyKDcp As Single
            ' The threshold here is Forage > 1, not > 0. A feed with Forage 0.5 therefore takes
            ' the forage factor above but the linear form here. With ADIP 5, the result is about
            ' 0.994 for the forage case and 0.98 otherwise.
            If .Forage > 1 Then
                MyKDcp = Math.Exp(-0.0012 * .ADIP)
            Else
                MyKDcp = 1 - 0.004 * .ADIP
            End If
            ' Removes NDIP-bound CP from NDF and adds back the IADICP share. With NDF 40, MyNDFICP
            ' 2 and MyIADICP 3.5, the result is 41.5.
            Dim MyNDFn As Single = .NDF - MyNDFICP + MyIADICP

            Dim MyCPMm As Single
            ' A CP above 100 is replaced by 0, which drops the protein terms from the TDN
            ' equation.
            If .CP <= 100 Then MyCPMm = .CP Else MyCPMm = 0

            'TDN as fed divided by 4.409 gives Mcal of DE
            Dim MyTDN_1x As Single
            ' Feeds with Ash of 90 or more get a TDN of 0.
            If (.Ash < 90) Then    'Removed check for forage chop length parameter (CS>0)
                'Removed protein FIL from equation
                If (MyLignin > 0) Then
                    ' The last term credits digestible fiber, and the credit falls as the
                    ' lignin-to-NDFn ratio rises. With MyNDFn 41.5 and MyLignin 4, the ratio is
                    ' about 0.0964, and raised to 2/3 it is about 0.210. The term is then 0.75 *
                    ' 37.5 * 0.790, about 22.2. Here EE is the raw percentage, not the scaled
                    ' MyEE.
                    MyTDN_1x = 0.98 * (100 - MyNDFn - MyCPMm - .Ash - .EE + MyIADICP) + (MyCPMm * MyKDcp) + (2.7 * (.EE - 1)) + (0.75 * (MyNDFn - MyLignin) * (1 - ((MyLignin / MyNDFn) ^ (2 / 3)))) - 7.0
                Else
                    ' Without lignin the fiber term is left out. This also avoids the 0/0 that
                    ' would occur if MyNDFn were 0.
                    MyTDN_1x = 0.98 * (100 - MyNDFn - MyCPMm - .Ash - .EE + MyIADICP) + (MyCPMm * MyKDcp) + (2.7 * (.EE - 1)) - 7.0
                End If
            Else
                MyTDN_1x = 0
            End If

            ' Results are stored under the feed's ID, so calling again for the same feed replaces
            ' its values instead of adding to them.
            _DMFed(.ID) = MyDM
            _CP_Intake(.ID) = MyCP
            _SP_Intake(.ID) = MySP
            _CHO_Intake(.ID) = MyCHO
            _Forage_Intake(.ID) = MyForage
            _Conc_Intake(.ID) = MyConc
            _NDF_Intake(.ID) = MyNDF
            _ADF_Intake(.ID) = MyADF
            _peNDF_Intake(.ID) = MyPeNDF
            _peCHO_C_Intake(.ID) = MyPeCHO
            _ForageNDF_Intake(.ID) = MyForageNDF
            _ForageADF_Intake(.ID) = MyForageADF
            _NDIP_Intake(.ID) = MyNDIP
            _ADIP_Intake(.ID) = MyADIP
            _EE_Intake(.ID) = MyEE
            _Ash_Intake(.ID) = MyAsh
            _Fat_kd(.ID) = MyFat_kd
            _Lignin_Intake(.ID) = MyLig
            _Lignin_perDM_Intake(.ID) = MyLignin_perDM
            _Lactic_Intake(.ID) = MyLactic
            _Butyric_Intake(.ID) = MyButyric
            _Acetic_Intake(.ID) = MyAcetic
            _Propionic_Intake(.ID) = MyPropionic
            _SilAcid_Intake(.ID) = MySilAcid
            _OtherOAs_Intake(.ID) = MyOAs
            _Sugar_Intake(.ID) = MySugar
            _Starch_Intake(.ID) = MyStarch
            _SolFiber_Intake(.ID) = MySolFiber
            _CHO_A1_Intake(.ID) = MyCHO_A1
            _CHO_A2_Intake(.ID) = MyCHO_A2
            _CHO_A3_Intake(.ID) = MyCHO_A3
            _CHO_A4_Intake(.ID) = MyCHO_A4
            _CHO_B1_Intake(.ID) = MyCHO_B1
            _CHO_B2_Intake(.ID) = MyCHO_B2
            _CHO_B3_Intake(.ID) = MyCHO_B3
            _CHO_C_Intake(.ID) = MyCHO_C
            _Prot_A_Intake(.ID) = MyProt_A
            _Prot_B1_Intake(.ID) = MyProt_B1
            _Prot_B2_Intake(.ID) = MyProt_B2
            _Prot_B3_Intake(.ID) = MyProt_B3
            _Prot_C_Intake(.ID) = MyProt_C
            _C12_0_Intake(.ID) = MyC12_0
            _C14_0_Intake(.ID) = MyC14_0
            _C16_0_Intake(.ID) = MyC16_0
            _C16_1_Intake(.ID) = MyC16_1
            _C18_0_Intake(.ID) = MyC18_0
            _C18_1_Trans_Intake(.ID) = MyC18_1_Trans
            _C18_1_Cis_Intake(.ID) = MyC18_1_Cis
            _C18_2_Intake(.ID) = MyC18_2
            _C18_3_Intake(.ID) = MyC18_3
            _C18_4_Intake(.ID) = MyC18_4
            _OtherLipid_Intake(.ID) = MyOtherLipid
            _IntTFA(.ID) = MyInt_TFA
            _LCFA_Intake(.ID) = MyLCFA
            _Glycerol_Intake(.ID) = MyGlycerol
            _Pigment_Intake(.ID) = MyPigment
            _NEl_3X_Intake(.ID) = MyNEl_3x
            _Lig(.ID) = MyLignin
            _NDFICP(.ID) = MyNDFICP
            _IADICP(.ID) = MyIADICP
            _KDcp(.ID) = MyKDcp
            _NDFn(.ID) = MyNDFn
            _TDN_1X(.ID) = MyTDN_1x

        End With

        Exit Sub

    End Sub

#End Region

#Region " Calculate Total Drinking Water Pools Sub "

    ''' <summary>
    ''' Chooses the lactating or dry-cow free-water equation, then turns that water volume into
    ''' mineral pools from WaterSource, and finally totals ration moisture plus free water.
    ''' </summary>
    Public Sub Calculate_Drinking_Water_Pools()

        Dim FeedKey As String
        Dim RationDMPercent As Single
        Dim TotalCPIntake As Single
        Dim TotalMyNa As Single

        If _WaterSource_DM_Added <> 0 Then
            ' The water DM added on the previous run is taken off first, using the amount
            ' recorded when it was added, so repeated calls do not keep piling water DM onto
            ' _TotalDMFed.
            ' Before any water DM is added the field is 0, so nothing is removed.
            _TotalDMFed -= _WaterSource_DM_Added
            _WaterSource_DM_Added = 0
        End If

        'Recalculate Ration DM % with added free water
        If _Ration_TotalAsFed > 0 Then
            ' Only the dry-cow equation uses this value. With 12 DM out of 24 as fed, it is 50. A
            ' zero as-fed total is mapped to 0 to avoid dividing by zero.
            RationDMPercent = (_Ration_TotalDMFed / _Ration_TotalAsFed) * 100
        Else
            RationDMPercent = 0
        End If


        If _IsLactating Then
            'Predicted Free Water Intake for Lactating Cattle From NRC 2.4
            TotalMyNa = 0
            For Each kvp As KeyValuePair(Of String, clsFeed) In _SingletonFeeds
                FeedKey = kvp.Key
                ' Needs a DM entry for every key in _SingletonFeeds. With Na 0.4 and DM 5, this
                ' feed adds 0.4 / 100 * 5 * 1000 = 20.
                TotalMyNa += kvp.Value.Na / 100 * _Singleton_DMamts(FeedKey) * 1000
            Next

            ' With DM 20, milk 30, a Na sum of 40 and a temperature of 20, the result is 15.99 +
            ' 31.6 + 27 + 2 + 24 = 100.59.
            _Predicted_Free_Water_Intake = (15.99 + (1.58 * _Ration_TotalDMFed) + (0.9 * _MilkProduction) + (0.05 * TotalMyNa) + (1.2 * _Temp))
        Else
            'Predicted Free Water Intake for Dry Cattle From NRC pg. 30
            'Question: Need to determine total drinking water also	based on palatability want a very low value

            'Dry Cows
            TotalCPIntake = 0
            For Each kvp As KeyValuePair(Of String, clsFeed) In _SingletonFeeds
                FeedKey = kvp.Key
                ' Relies on Calculate_Feed_Pools having already filled _CP_Intake for each feed.
                ' Otherwise the sum uses stale or missing entries.
                TotalCPIntake = TotalCPIntake + _CP_Intake(FeedKey)
            Next

            ' Example: RationDMPercent 50, DM 12 and a CP sum of 1.5 give about 27.74. An empty ration
            ' yields -10.34, not 0.
            _Predicted_Free_Water_Intake = (-10.34 + (0.2296 * RationDMPercent) + (2.212 * _Ration_TotalDMFed) + (0.03944 * TotalCPIntake))
        End If

        ' Both a WaterSource object and the _Use_WaterSource flag are required. If either is
        ' absent, every water mineral pool is zeroed, and _WaterSource_DM_Added stays 0 after the
        ' removal above, so _TotalDMFed carries no water DM.
        If Not IsNothing(WaterSource) AndAlso _Use_WaterSource Then
            ' Water DM is the water volume times its DM fraction. With an intake of 100 and a DM
            ' of 0.1, the result is 0.1, and that amount is added to _TotalDMFed.
            _WaterSource_DM_Added = (_Predicted_Free_Water_Intake * (WaterSource.DM / 100))
            _TotalDMFed += _WaterSource_DM_Added
            _WaterSource_Cl = WaterSource.Cl_perDM / 100 * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100)) * 1000
            ' Sulfur takes an extra division by 3 that the other percentage-based minerals do not.
            _WaterSource_S = WaterSource.S_perDM / 3 / 100 * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100)) * 1000
            _WaterSource_Ca = WaterSource.Ca_perDM / 100 * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100)) * 1000
            _WaterSource_Mg = WaterSource.Mg_perDM / 100 * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100)) * 1000
            _WaterSource_Na = WaterSource.Na_perDM / 100 * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100)) * 1000
            _WaterSource_K = WaterSource.K_perDM / 100 * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100)) * 1000
            ' The ppm minerals are multiplied by water DM without the / 100 * 1000 scaling. With
            ' Fe 200 ppm and water DM 0.1, the result is 20.
            _WaterSource_Fe = WaterSource.Fe_ppm * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100))
            _WaterSource_Zn = WaterSource.Zn_ppm * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100))
            _WaterSource_Cu = WaterSource.Cu_ppm * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100))
            _WaterSource_Mn = WaterSource.Mn_ppm * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100))
            _WaterSource_Mo = WaterSource.Mo_ppm * (_Predicted_Free_Water_Intake * (WaterSource.DM / 100))

            ' Dairy breeds apply availability factors: a fixed 0.9 for Cl, Na and K, 1.0 for S, 0
            ' for Mo, and the WaterSource_*_BioAvail values for Ca, Mg, Fe, Zn, Cu and Mn.
            If _IsDairyBreed Then
                _WaterSource_Cl_Avail = _WaterSource_Cl * 0.9F

                _WaterSource_S_Avail = _WaterSource_S * 1.0F

                _WaterSource_Ca_Avail = _WaterSource_Ca * WaterSource_Ca_BioAvail

                _WaterSource_Mg_Avail = _WaterSource_Mg * WaterSource_Mg_BioAvail

                _WaterSource_Na_Avail = _WaterSource_Na * 0.9F

                _WaterSource_K_Avail = _WaterSource_K * 0.9F

                _WaterSource_Fe_Avail = _WaterSource_Fe * WaterSource_Fe_BioAvail

                _WaterSource_Zn_Avail = _WaterSource_Zn * WaterSource_Zn_BioAvail

                _WaterSource_Cu_Avail = _WaterSource_Cu * WaterSource_Cu_BioAvail

                _WaterSource_Mn_Avail = _WaterSource_Mn * WaterSource_Mn_BioAvail

                _WaterSource_Mo_Avail = _WaterSource_Mo * 0.0F
            Else
                ' Non-dairy cattle pass each total through unchanged as available.
                _WaterSource_Cl_Avail = _WaterSource_Cl

                _WaterSource_S_Avail = _WaterSource_S

                _WaterSource_Ca_Avail = _WaterSource_Ca

                _WaterSource_Mg_Avail = _WaterSource_Mg

                _WaterSource_Na_Avail = _WaterSource_Na

                _WaterSource_K_Avail = _WaterSource_K

                _WaterSource_Fe_Avail = _WaterSource_Fe

                _WaterSource_Zn_Avail = _WaterSource_Zn

                _WaterSource_Cu_Avail = _WaterSource_Cu

                _WaterSource_Mn_Avail = _WaterSource_Mn

                _WaterSource_Mo_Avail = _WaterSource_Mo
            End If

        Else
            ' Zeroing here keeps mineral values from an earlier call with a water source from
            ' carrying over into this result.
            _WaterSource_Cl = 0
            _WaterSource_S = 0
            _WaterSource_Ca = 0
            _WaterSource_Mg = 0
            _WaterSource_Na = 0
            _WaterSource_K = 0
            _WaterSource_Fe = 0
            _WaterSource_Zn = 0
            _WaterSource_Cu = 0
            _WaterSource_Mn = 0
            _WaterSource_Mo = 0


            _WaterSource_Cl_Avail = 0
            _WaterSource_S_Avail = 0
            _WaterSource_Ca_Avail = 0
            _WaterSource_Mg_Avail = 0
            _WaterSource_Na_Avail = 0
            _WaterSource_K_Avail = 0
            _WaterSource_Fe_Avail = 0
            _WaterSource_Zn_Avail = 0
            _WaterSource_Cu_Avail = 0
            _WaterSource_Mn_Avail = 0
            _WaterSource_Mo_Avail = 0

        End If
        ' Computed on both branches. Ration moisture is as-fed minus DM, so with 24 as fed, 12 DM
        ' and 100 free water, the total is 112.
        _Total_Water_Intake = (_Ration_TotalAsFed - _Ration_TotalDMFed) + _Predicted_Free_Water_Intake

    End Sub

#End Region

End Class
