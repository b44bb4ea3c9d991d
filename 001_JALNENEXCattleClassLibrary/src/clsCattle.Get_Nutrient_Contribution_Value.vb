' Gives one feed's contribution to a named nutrient or additive in the current ration, as a
' Single. The nutrient label is matched in one Select Case. Most labels return a per-feed value
' already held in _GIT or _GIT.Rumen, indexed by FeedID. A few branches combine values: ME and MP
' concentrations scaled by dry matter fed, sums of carbohydrate, fatty acid or protein fractions,
' two cation-anion balances, and 30-hour NDF digestibility from the _Ration feed record.
' Unrecognised labels and any exception give 0; missing digestibility data gives -999.
Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic
Imports System.Math

Partial Public Class clsCattle

    ''' <summary>
    ''' Returns the nutrient contribution value for the given input nutrient and the given feed identifier
    ''' </summary>
    ''' <param name="Nutrient">Name of the nutrient whose contribution is requested.</param>
    ''' <param name="FeedID">Identifier of the feed in the ration.</param>
    Function Get_Nutrient_Contribution_Value(ByVal Nutrient As String, ByVal FeedID As String) As Single


        ' Every branch runs inside this Try, so a failed lookup (for example an unknown FeedID or
        ' a failed cast) comes back as 0. Callers cannot tell that from a real zero contribution.
        Try
            ' Each label maps to exactly one Case. Labels that match no Case fall to Case Else and
            ' also return 0, so a mistyped label fails silently.
            Select Case Nutrient
                Case "Cost/hd"
                    ' Cost per head comes from the ration object rather than from _GIT, unlike
                    ' most other branches.
                    Get_Nutrient_Contribution_Value = _Ration.Cost(FeedID)
                Case "Forage"
                    Get_Nutrient_Contribution_Value = _GIT.Forage_Intake(FeedID)
                Case "ME"
                    ' Energy is a per-feed concentration times that feed's dry matter fed. For
                    ' example, a concentration of 2.8 and DMFed of 5 give 14.
                    Get_Nutrient_Contribution_Value = _Opt_ME_Conc.Item(FeedID) * _GIT.DMFed(FeedID)
                Case "MP"
                    ' MP uses the same pattern as ME: a concentration from _Opt_MP_Feed_Conc times
                    ' _GIT.DMFed for the same FeedID.
                    Get_Nutrient_Contribution_Value = _Opt_MP_Feed_Conc.Item(FeedID) * _GIT.DMFed(FeedID)
                Case "NFC"
                    With _GIT
                        ' NFC is the sum of six carbohydrate fractions: A1 to A4, B1 and B2. CHO_C
                        ' is left out. The Lactic, Sugar, Starch and Sol. Fiber branches below
                        ' each return one term of this sum.
                        Get_Nutrient_Contribution_Value = .CHO_A1_Intake(FeedID) + .CHO_A2_Intake(FeedID) + .CHO_A3_Intake(FeedID) + .CHO_A4_Intake(FeedID) + .CHO_B1_Intake(FeedID) + .CHO_B2_Intake(FeedID)
                    End With
                Case "peNDF"
                    Get_Nutrient_Contribution_Value = _GIT.peNDF_Intake(FeedID)
                Case "NDF"
                    Get_Nutrient_Contribution_Value = _GIT.NDF_Intake(FeedID)
                Case "ADF"
                    Get_Nutrient_Contribution_Value = _GIT.ADF_Intake(FeedID)
                Case "Lactic"
                    ' Lactic returns only the A2 fraction, which is one of the NFC terms above.
                    Get_Nutrient_Contribution_Value = _GIT.CHO_A2_Intake(FeedID)
                Case "Sugar"
                    ' Sugar returns the A4 fraction.
                    Get_Nutrient_Contribution_Value = _GIT.CHO_A4_Intake(FeedID)
                Case "Starch"
                    ' Starch returns the B1 fraction.
                    Get_Nutrient_Contribution_Value = _GIT.CHO_B1_Intake(FeedID)
                Case "Sol. Fiber"
                    ' Sol. Fiber returns the B2 fraction, which completes the single-fraction
                    ' breakdown of NFC apart from A1 and A3.
                    Get_Nutrient_Contribution_Value = _GIT.CHO_B2_Intake(FeedID)
                Case "CHO-C"
                    Get_Nutrient_Contribution_Value = _GIT.CHO_C_Intake(FeedID)
                Case "Ferm. CHO"
                    ' The Ferm. branches read rumen-side values from _GIT.Rumen rather than intake
                    ' values from _GIT.
                    Get_Nutrient_Contribution_Value = _GIT.Rumen.FermentableCHO(FeedID)
                Case "Ferm. Fiber"
                    ' Fermented fiber uses the B3 carbohydrate fraction.
                    Get_Nutrient_Contribution_Value = _GIT.Rumen.RDCB3(FeedID)
                Case "Ferm. Starch"
                    ' Fermented starch uses B1, matching the Starch intake branch.
                    Get_Nutrient_Contribution_Value = _GIT.Rumen.RDCB1(FeedID)
                Case "Ferm. Sugar"
                    ' Fermented sugar uses A4, matching the Sugar intake branch.
                    Get_Nutrient_Contribution_Value = _GIT.Rumen.RDCA4(FeedID)
                Case "Ferm. Sol. Fiber"
                    ' Fermented soluble fiber uses B2, matching the Sol. Fiber intake branch.
                    Get_Nutrient_Contribution_Value = _GIT.Rumen.RDCB2(FeedID)
                Case "EE"
                    Get_Nutrient_Contribution_Value = _GIT.EE_Intake(FeedID)
                Case "LCFA"
                    Get_Nutrient_Contribution_Value = _GIT.LCFA_Intake(FeedID)
                Case "Total UNSAT"
                    With _GIT
                        ' The unsaturated total adds C16:1, both C18:1 forms, C18:2 and C18:3.
                        ' C18:4, available in its own branch below, is not included.
                        Get_Nutrient_Contribution_Value = .C16_1_Intake(FeedID) + .C18_1_Trans_Intake(FeedID) + .C18_1_Cis_Intake(FeedID) + .C18_2_Intake(FeedID) + .C18_3_Intake(FeedID)
                    End With

                Case "Ca"
                    ' Each mineral branch from here through Cu returns the raw per-feed amount
                    ' from _GIT with no unit conversion. The DCAD branches below divide these same
                    ' values by 1000.
                    Get_Nutrient_Contribution_Value = _GIT.Ca(FeedID)
                Case "P"
                    Get_Nutrient_Contribution_Value = _GIT.P(FeedID)
                Case "K"
                    Get_Nutrient_Contribution_Value = _GIT.K(FeedID)
                Case "Mg"
                    Get_Nutrient_Contribution_Value = _GIT.Mg(FeedID)
                Case "S"
                    Get_Nutrient_Contribution_Value = _GIT.S(FeedID)
                Case "Na"
                    Get_Nutrient_Contribution_Value = _GIT.Na(FeedID)
                Case "Cl"
                    Get_Nutrient_Contribution_Value = _GIT.Cl(FeedID)
                Case "Fe"
                    Get_Nutrient_Contribution_Value = _GIT.Fe(FeedID)
                Case "Zn"
                    Get_Nutrient_Contribution_Value = _GIT.Zn(FeedID)
                Case "Co"
                    Get_Nutrient_Contribution_Value = _GIT.Co(FeedID)
                Case "I"
                    Get_Nutrient_Contribution_Value = _GIT.I(FeedID)
                Case "Mn"
                    Get_Nutrient_Contribution_Value = _GIT.Mn(FeedID)
                Case "Se"
                    Get_Nutrient_Contribution_Value = _GIT.Se(FeedID)
                Case "Cu"
                    Get_Nutrient_Contribution_Value = _GIT.Cu(FeedID)
                Case "Vit-A"
                    ' Vitamin branches likewise pass through the stored per-feed value unchanged.
                    Get_Nutrient_Contribution_Value = _GIT.VitA(FeedID)
                Case "Vit-D"
                    Get_Nutrient_Contribution_Value = _GIT.VitD(FeedID)
                Case "Vit-E"
                    Get_Nutrient_Contribution_Value = _GIT.VitE(FeedID)
                Case "RDP"
                    ' RDP adds the four rumen-degraded protein fractions A, B1, B2 and B3 from
                    ' _GIT.Rumen.
                    Get_Nutrient_Contribution_Value = _GIT.Rumen.RDPA(FeedID) + _GIT.Rumen.RDPB1(FeedID) + _GIT.Rumen.RDPB2(FeedID) + _GIT.Rumen.RDPB3(FeedID)
                Case "SP"
                    Get_Nutrient_Contribution_Value = _GIT.SP_Intake(FeedID)
                Case "Ash"
                    Get_Nutrient_Contribution_Value = _GIT.Ash_Intake(FeedID)
                Case "TDN"
                    ' TDN returns the TDN_1X member unchanged.
                    Get_Nutrient_Contribution_Value = _GIT.TDN_1X(FeedID)
                Case "CP"
                    Get_Nutrient_Contribution_Value = _GIT.CP_Intake(FeedID)
                Case "Monensin"
                    Get_Nutrient_Contribution_Value = _GIT.Monensin(FeedID)
                Case "DCAD1"
                    ' DCAD1 first turns each mineral into a percent of this feed's dry matter:
                    ' amount / 1000 / DMFed * 100. Na, K, Cl and S are then weighted, with Na and
                    ' K added and Cl and S subtracted.
                    Dim Na_pct, K_pct, Cl_pct, S_pct As Single
                    Dim DMFed As Single
                    ' DMFed is read once and shared by all four percentages. A DMFed of zero makes
                    ' Single division give Infinity or NaN instead of throwing, so the Catch below
                    ' does not turn that case into 0.
                    DMFed = _GIT.DMFed(FeedID)
                    With _GIT
                        Na_pct = (.Na(FeedID) / 1000) / DMFed * 100
                        K_pct = (.K(FeedID) / 1000) / DMFed * 100
                        Cl_pct = (.Cl(FeedID) / 1000) / DMFed * 100
                        S_pct = (.S(FeedID) / 1000) / DMFed * 100

                        ' Worked example: Na 0.2, K 1.0, Cl 0.3 and S 0.2 percent give 87 + 256 -
                        ' (84.6 + 124.8) = 133.6.
                        Get_Nutrient_Contribution_Value = (435 * Na_pct + 256 * K_pct - (282 * Cl_pct + 624 * S_pct))
                    End With

                Case "DCAD2"
                    ' DCAD2 uses the same percent-of-DM conversion for seven minerals. It adds Ca
                    ' and Mg on the positive side and P on the negative side, and uses 374.4 for S
                    ' instead of DCAD1's 624.
                    Dim Ca_pct, Mg_pct, Na_pct, K_pct, Cl_pct, S_pct, P_pct As Single
                    Dim DMFed As Single
                    DMFed = _GIT.DMFed(FeedID)
                    With _GIT
                        Ca_pct = (.Ca(FeedID) / 1000) / DMFed * 100
                        Mg_pct = (.Mg(FeedID) / 1000) / DMFed * 100
                        Na_pct = (.Na(FeedID) / 1000) / DMFed * 100
                        K_pct = (.K(FeedID) / 1000) / DMFed * 100
                        Cl_pct = (.Cl(FeedID) / 1000) / DMFed * 100
                        S_pct = (.S(FeedID) / 1000) / DMFed * 100
                        P_pct = (.P(FeedID) / 1000) / DMFed * 100

                        ' The Double literals make this expression a Double. It is narrowed to
                        ' Single on assignment, which Option Strict Off permits. With Ca 0.8, Mg
                        ' 0.3, Na 0.2, K 1.0, Cl 0.3, S 0.2 and P 0.4 percent, the result is 60 +
                        ' 37.035 + 87 + 256 - (84.6 + 74.88 + 193.6) = 86.955.
                        Get_Nutrient_Contribution_Value = ((75.0 * Ca_pct + 123.45 * Mg_pct + 435 * Na_pct + 256 * K_pct - (282 * Cl_pct + 374.4 * S_pct + 484.0 * P_pct)))
                    End With
                Case "Biotin"
                    Get_Nutrient_Contribution_Value = _GIT.Biotin(FeedID)
                Case "Niacin"
                    Get_Nutrient_Contribution_Value = _GIT.Niacin(FeedID)
                Case "Chromium"
                    Get_Nutrient_Contribution_Value = _GIT.Chromium(FeedID)
                Case "Choline"
                    Get_Nutrient_Contribution_Value = _GIT.Choline(FeedID)
                Case "Org. Zn"
                    Get_Nutrient_Contribution_Value = _GIT.Org_Zinc(FeedID)
                Case "Org. Se"
                    Get_Nutrient_Contribution_Value = _GIT.Org_Selenium(FeedID)
                Case "Org. Co"
                    Get_Nutrient_Contribution_Value = _GIT.Org_Cobalt(FeedID)
                Case "Org. Mn"
                    Get_Nutrient_Contribution_Value = _GIT.Org_Manganese(FeedID)
                Case "Org. Cu"
                    Get_Nutrient_Contribution_Value = _GIT.Org_Copper(FeedID)
                Case "Org. Chromium"
                    Get_Nutrient_Contribution_Value = _GIT.Org_Chromium(FeedID)

                    'Fatty Acid Intake 28 Apr 2011
                Case "C12:0 Intake"
                    ' Each fatty acid branch in this group returns one per-feed intake member of
                    ' _GIT.
                    Get_Nutrient_Contribution_Value = _GIT.C12_0_Intake(FeedID)
                Case "C14:0 Intake"
                    Get_Nutrient_Contribution_Value = _GIT.C14_0_Intake(FeedID)
                Case "C16:0 Intake"
                    Get_Nutrient_Contribution_Value = _GIT.C16_0_Intake(FeedID)
                Case "C16:1 Intake"
                    Get_Nutrient_Contribution_Value = _GIT.C16_1_Intake(FeedID)
                Case "C18:0 Intake"
                    Get_Nutrient_Contribution_Value = _GIT.C18_0_Intake(FeedID)
                Case "C18:1 Trans Intake"
                    Get_Nutrient_Contribution_Value = _GIT.C18_1_Trans_Intake(FeedID)
                Case "C18:1 Cis Intake"
                    Get_Nutrient_Contribution_Value = _GIT.C18_1_Cis_Intake(FeedID)
                Case "C18:2 Intake"
                    Get_Nutrient_Contribution_Value = _GIT.C18_2_Intake(FeedID)
                Case "C18:3 Intake"
                    Get_Nutrient_Contribution_Value = _GIT.C18_3_Intake(FeedID)
                Case "C18:4 Intake"
                    Get_Nutrient_Contribution_Value = _GIT.C18_4_Intake(FeedID)
                Case "IntTFA Intake"
                    ' IntTFA reads a member without the _Intake suffix, so it is a separate value
                    ' from the LCFA total.
                    Get_Nutrient_Contribution_Value = _GIT.IntTFA(FeedID)
                Case "LCFA Intake"
                    ' LCFA Intake returns the same member as the LCFA label above and the TFA
                    ' label below, so all three labels always agree.
                    Get_Nutrient_Contribution_Value = _GIT.LCFA_Intake(FeedID)
                Case "RUFAL Intake"
                    With _GIT
                        ' RUFAL is the Total UNSAT sum without C16:1. For the same feed, Total
                        ' UNSAT minus RUFAL equals C16_1_Intake.
                        Get_Nutrient_Contribution_Value = .C18_1_Cis_Intake(FeedID) + .C18_1_Trans_Intake(FeedID) + .C18_2_Intake(FeedID) + .C18_3_Intake(FeedID)
                    End With

                Case "Urea"
                    ' The additive, drug and medication branches from here through Vegetable Fat
                    ' are direct per-feed reads from _GIT.
                    Get_Nutrient_Contribution_Value = _GIT.Urea(FeedID)
                Case "Amprolium"
                    Get_Nutrient_Contribution_Value = _GIT.Amprolium(FeedID)
                Case "Bambermycin"
                    Get_Nutrient_Contribution_Value = _GIT.Bambermycin(FeedID)
                Case "Fenbendazole"
                    Get_Nutrient_Contribution_Value = _GIT.Fenbendazole(FeedID)
                Case "MGA"
                    Get_Nutrient_Contribution_Value = _GIT.MGA(FeedID)
                Case "Neomycin Base"
                    Get_Nutrient_Contribution_Value = _GIT.Neomycin_Base(FeedID)
                Case "Rabon"
                    Get_Nutrient_Contribution_Value = _GIT.Rabon(FeedID)
                Case "Rumatel"
                    Get_Nutrient_Contribution_Value = _GIT.Rumatel(FeedID)
                Case "Tylosin"
                    Get_Nutrient_Contribution_Value = _GIT.Tylosin(FeedID)
                Case "Tilmicosin"
                    Get_Nutrient_Contribution_Value = _GIT.Tilmicosin(FeedID)
                Case "EDDI"
                    Get_Nutrient_Contribution_Value = _GIT.EDDI(FeedID)
                Case "Altosid"
                    Get_Nutrient_Contribution_Value = _GIT.Altosid(FeedID)
                Case "Clarifly"
                    Get_Nutrient_Contribution_Value = _GIT.Clarifly(FeedID)
                Case "Zilpaterol"
                    Get_Nutrient_Contribution_Value = _GIT.Zilpaterol(FeedID)
                Case "Gosypol"
                    Get_Nutrient_Contribution_Value = _GIT.Gosypol(FeedID)
                Case "DHA"
                    Get_Nutrient_Contribution_Value = _GIT.DHA(FeedID)
                Case "EPA"
                    Get_Nutrient_Contribution_Value = _GIT.EPA(FeedID)
                Case "DPA"
                    Get_Nutrient_Contribution_Value = _GIT.DPA(FeedID)
                Case "Salt"
                    Get_Nutrient_Contribution_Value = _GIT.Salt(FeedID)

                Case "Vegetable Fat"
                    Get_Nutrient_Contribution_Value = _GIT.Vegetable_Fat(FeedID)

                    '*** Cumulative Values ***
                Case "Inputted NEg"
                    ' Inputted energy and protein values are read as stored. Nothing here
                    ' recomputes them from the fractions used by the other branches.
                    Get_Nutrient_Contribution_Value = _GIT.Inputted_NEg(FeedID)
                Case "Inputted NEm"
                    Get_Nutrient_Contribution_Value = _GIT.Inputted_NEm(FeedID)
                Case "Inputted TDN"
                    Get_Nutrient_Contribution_Value = _GIT.Inputted_TDN(FeedID)
                Case "Inputted RUP"
                    Get_Nutrient_Contribution_Value = _GIT.RUP_Inputted(FeedID)
                Case "Inputted RDP"
                    Get_Nutrient_Contribution_Value = _GIT.RDP_Inputted(FeedID)
                Case "Animal Protein"
                    Get_Nutrient_Contribution_Value = _GIT.Animal_Protein(FeedID)
                Case "RUP"
                    ' RUP returns RUP_g. It is a separate member from RUP_Inputted above, so the
                    ' two labels can differ.
                    Get_Nutrient_Contribution_Value = _GIT.RUP_g(FeedID)
                Case "Forage uNDF-30HR"
                    ' This branch reads the feed record in _Ration, cast to clsFeed, instead of
                    ' _GIT. It is cast three times on the line below. A non-clsFeed item throws,
                    ' and the Catch returns 0. A dNDF_30HR of zero or below means no digestibility
                    ' value, and -999 is returned instead.
                    If CType(_Ration.Item(FeedID), clsFeed).dNDF_30HR > 0 Then
                        ' Undigested NDF in grams is (100 - dNDF%) / 100 * NDF% / 100 * kg DM fed
                        ' * 1000. For example, dNDF 60, NDF 40 and DMFed 2 give 0.4 * 0.4 * 2 *
                        ' 1000 = 320.
                        Get_Nutrient_Contribution_Value = (100 - CType(_Ration.Item(FeedID), clsFeed).dNDF_30HR) / 100 * (CType(_Ration.Item(FeedID), clsFeed).NDF / 100) * _Ration.DMFed(FeedID) * 1000 '(g)
                    Else
                        ' -999 is a sentinel distinct from the 0 returned by errors and unknown
                        ' labels. A caller summing contributions over feeds has to handle it
                        ' separately.
                        Get_Nutrient_Contribution_Value = -999
                    End If
                Case "Forage dNDF-30HR"
                    ' Uses the same dNDF_30HR > 0 guard and the same -999 sentinel as the
                    ' undigested branch above.
                    If CType(_Ration.Item(FeedID), clsFeed).dNDF_30HR > 0 Then
                        ' With the same inputs, digested NDF is 0.6 * 0.4 * 2 * 1000 = 480.
                        ' Together with the 320 above, this gives the feed's full 800 g of NDF.
                        Get_Nutrient_Contribution_Value = (CType(_Ration.Item(FeedID), clsFeed).dNDF_30HR) / 100 * (CType(_Ration.Item(FeedID), clsFeed).NDF / 100) * _Ration.DMFed(FeedID) * 1000 '(g)
                    Else
                        Get_Nutrient_Contribution_Value = -999
                    End If

                Case "TFA"
                    ' TFA is another alias for LCFA_Intake.
                    Get_Nutrient_Contribution_Value = _GIT.LCFA_Intake(FeedID)
                Case "Aflatoxin B1"
                    ' The mycotoxin branches through Citrinin are direct per-feed reads from _GIT.
                    Get_Nutrient_Contribution_Value = _GIT.Aflatoxin_B1(FeedID)
                Case "Aflatoxin B2"
                    Get_Nutrient_Contribution_Value = _GIT.Aflatoxin_B2(FeedID)
                Case "Aflatoxin G1"
                    Get_Nutrient_Contribution_Value = _GIT.Aflatoxin_G1(FeedID)
                Case "Aflatoxin G2"
                    Get_Nutrient_Contribution_Value = _GIT.Aflatoxin_G2(FeedID)
                Case "Vomitoxin"
                    Get_Nutrient_Contribution_Value = _GIT.Vomitoxin(FeedID)
                Case "DON 3-Acetyl"
                    Get_Nutrient_Contribution_Value = _GIT.DON_3_Acetyl(FeedID)
                Case "DON 15-Acetyl"
                    Get_Nutrient_Contribution_Value = _GIT.DON_15_Acetyl(FeedID)
                Case "Zearalenone"
                    Get_Nutrient_Contribution_Value = _GIT.Zearalenone(FeedID)
                Case "Ochratoxin"
                    Get_Nutrient_Contribution_Value = _GIT.Ochratoxin(FeedID)
                Case "T2"
                    Get_Nutrient_Contribution_Value = _GIT.T2(FeedID)


                Case "Fumonisin B1"
                    Get_Nutrient_Contribution_Value = _GIT.Fumonisin_B1(FeedID)
                Case "Fumonisin B2"
                    Get_Nutrient_Contribution_Value = _GIT.Fumonisin_B2(FeedID)
                Case "Fumonisin B3"
                    Get_Nutrient_Contribution_Value = _GIT.Fumonisin_B3(FeedID)
                Case "Mold"
                    Get_Nutrient_Contribution_Value = _GIT.Mold(FeedID)
                Case "Ergot"
                    Get_Nutrient_Contribution_Value = _GIT.Ergot(FeedID)
                Case "Slaframine"
                    Get_Nutrient_Contribution_Value = _GIT.Slaframine(FeedID)
                Case "Patulin"
                    Get_Nutrient_Contribution_Value = _GIT.Patulin(FeedID)
                Case "Citrinin"
                    Get_Nutrient_Contribution_Value = _GIT.Citrinin(FeedID)
                Case "Lasalocid"
                    ' The remaining additive, mineral-form and vitamin branches are also direct
                    ' reads keyed by FeedID.
                    Get_Nutrient_Contribution_Value = _GIT.Lasalocid(FeedID)
                Case "Organic Fe"
                    Get_Nutrient_Contribution_Value = _GIT.Organic_Fe(FeedID)
                Case "Carotene"
                    Get_Nutrient_Contribution_Value = _GIT.Carotene(FeedID)
                Case "Beta Carotene"
                    Get_Nutrient_Contribution_Value = _GIT.Beta_Carotene(FeedID)
                Case "Thiamine"
                    Get_Nutrient_Contribution_Value = _GIT.Thiamine(FeedID)
                Case "Natural Vit E"
                    Get_Nutrient_Contribution_Value = _GIT.Natural_Vit_E(FeedID)
                Case "Lignin"
                    ' Lignin comes from the intake member, unlike uNDF on the next branch, which
                    ' reads a member without the _Intake suffix.
                    Get_Nutrient_Contribution_Value = _GIT.Lignin_Intake(FeedID)
                Case "uNDF"
                    ' This uNDF comes from _GIT. It is not computed like the Forage uNDF-30HR
                    ' branch and carries no -999 sentinel.
                    Get_Nutrient_Contribution_Value = _GIT.uNDF(FeedID)
                Case "Molybdenum"
                    Get_Nutrient_Contribution_Value = _GIT.Molybdenum(FeedID)
                Case "Chlortetracycline"
                    Get_Nutrient_Contribution_Value = _GIT.Chlortetracycline(FeedID)
                Case "Other Lipid Intake"
                    Get_Nutrient_Contribution_Value = _GIT.OtherLipid_Intake(FeedID)

                Case Else
                    ' Unknown labels return 0 rather than raising an error. The caller sees the
                    ' same result as a feed that supplies none of the nutrient.
                    Get_Nutrient_Contribution_Value = 0
            End Select
        Catch
            ' Any exception from any branch is replaced by 0, and the error itself is discarded.
            Get_Nutrient_Contribution_Value = 0
        End Try

    End Function

End Class
