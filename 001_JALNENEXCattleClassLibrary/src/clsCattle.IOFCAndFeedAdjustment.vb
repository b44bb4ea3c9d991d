Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Collections
Imports System.Linq

Partial Public Class clsCattle

#Region "Class Level Declarations"


	Private _L1_per_TDN_1X As Hashtable

#End Region

#Region "Calculations"
	Public Function IOFC(ByVal UseComponentPricing As Boolean, ByVal NetMilkPrice As Single, ByVal ProteinPrice As Single, ByVal FatPrice As Single, ByVal OtherSolidsPrice As Single, _
													ByVal TotalPremiums_perKG As Single, ByVal TotalDeductions_perKG As Single, _
													ByVal ppd As Single, ByVal NetAnimalValue As Single) As Single
		Dim MilkValue As Single
		Dim Costs As Single = 0

		Dim Milk_Prtn_Pct As Single
		Dim Milk_Fat_Pct As Single
		Dim Milk_Other_Pct As Single

		Dim Protein_Value As Single
		Dim Fat_Value As Single
		Dim Other_Solids_Value As Single

		Dim Production_Premiums As Single
		Dim Production_Deductions As Single
		Dim Gain_kg_perDay As Single
		Dim Gain_Value As Single


        'Using the Average weight/head for the lot and multiplying by the net value gives the daily income less the daily cost will give IOFC for the animal for one day

        If Not IsNothing(_Ration) Then
			Costs = _Ration.Recipe.TotalCost(_Ration.TotalDMFed)

			' Types are matched by exact string. Any other type earns no income, so the result is
			' just the negative feed cost.
			Select Case _AnimalType

				'PRODUCTION ANIMALS

				Case "Lactating Dairy Cow", "Lactating Sheep", "Lactating Goat"
					Dim Milk_Production As Single
					If IOFC_Calculation = "Actual" Then
						Milk_Production = _Actual_MilkProduction
					Else
						' Predicted milk is capped by whichever is lower, the energy-allowable or
						' the protein-allowable yield.
						Milk_Production = Math.Min(_ME_AllowableMilk, _MP_AllowableMilk)
					End If

					' A negative allowable yield would otherwise be priced as negative income.
					If Milk_Production < 0 Then
						Milk_Production = 0
					End If

					If UseComponentPricing = False Then
						MilkValue = NetMilkPrice * Milk_Production
					Else
						If IOFC_Calculation = "Actual" Then
							' Components are stored as percentages. For example, 40 kg of milk at
							' 3.5% fat priced at 4 per kg of fat is worth 40 * 0.035 * 4 = 5.6.
							Milk_Fat_Pct = _Actual_MilkFat / 100
							Milk_Prtn_Pct = _Actual_MilkProtein / 100
							Milk_Other_Pct = _Actual_MilkLactose / 100
						Else
							Milk_Fat_Pct = _MilkFat / 100
							Milk_Prtn_Pct = _MilkProtein / 100
							Milk_Other_Pct = _MilkLactose / 100
						End If

						Protein_Value = Milk_Production * Milk_Prtn_Pct * ProteinPrice
						Fat_Value = Milk_Production * Milk_Fat_Pct * FatPrice
						Other_Solids_Value = Milk_Production * Milk_Other_Pct * OtherSolidsPrice

						Production_Premiums = Milk_Production * TotalPremiums_perKG
						Production_Deductions = Milk_Production * TotalDeductions_perKG
						Gain_kg_perDay = CSng(ppd / 100 * 2.205)
						Gain_Value = Milk_Production * Gain_kg_perDay

						MilkValue = Protein_Value + Fat_Value + Other_Solids_Value + Production_Premiums - Production_Deductions + Gain_Value
					End If

				Case "Replacement Heifer", "Growing/Finishing", "Growing Sheep", "Growing Goat"
					Dim Gain_Production As Single
					' Gain is likewise capped by the lower of the energy-allowable and
					' protein-allowable gain.
					Gain_Production = Math.Min(_ME_AllowableGain, _MP_AllowableGain)

					MilkValue = NetAnimalValue * Gain_Production

				Case Else
					MilkValue = 0

			End Select
		End If

		'IOFC(Income Over Feed Costs)
		If Not Single.IsNaN(MilkValue) Then
			IOFC = MilkValue - Costs
		Else
			IOFC = 0
		End If

	End Function

	Public Function IOpurFC(ByVal UseComponentPricing As Boolean, ByVal NetMilkPrice As Single, ByVal ProteinPrice As Single, ByVal FatPrice As Single, ByVal OtherSolidsPrice As Single, _
														ByVal TotalPremiums_perKG As Single, ByVal TotalDeductions_perKG As Single, _
														ByVal ppd As Single, ByVal NetAnimalValue As Single) As Single
		Dim MilkValue As Single
		Dim purCosts As Single = 0

		Dim Milk_Prtn_Pct As Single
		Dim Milk_Fat_Pct As Single
		Dim Milk_Other_Pct As Single

		Dim Protein_Value As Single
		Dim Fat_Value As Single
		Dim Other_Solids_Value As Single

		Dim Production_Premiums As Single
		Dim Production_Deductions As Single
		Dim Gain_kg_perDay As Single


		'Using the Average weight/head for the lot and multiplying by the net value gives the daily income less the daily cost will give IOFC for the animal for one day

		If Not IsNothing(_Ration) Then
			' Only purchased feed cost is subtracted, so this normally exceeds IOFC for the same
			' animal and inputs.
			purCosts = _Ration.Recipe.TotalPurchasedCost(_Ration.TotalDMFed)

			Select Case _AnimalType

				'PRODUCTION ANIMALS
				Case "Lactating Dairy Cow", "Lactating Sheep", "Lactating Goat"
					Dim Milk_Production As Single
					If IOFC_Calculation = "Actual" Then
						Milk_Production = _Actual_MilkProduction
					Else
						Milk_Production = Math.Min(_ME_AllowableMilk, _MP_AllowableMilk)
					End If

					If UseComponentPricing = False Then
						MilkValue = NetMilkPrice * Milk_Production
					Else
						If IOFC_Calculation = "Actual" Then
							Milk_Fat_Pct = _Actual_MilkFat / 100
							Milk_Prtn_Pct = _Actual_MilkProtein / 100
							Milk_Other_Pct = _Actual_MilkLactose / 100
						Else
							Milk_Fat_Pct = _MilkFat / 100
							Milk_Prtn_Pct = _MilkProtein / 100
							Milk_Other_Pct = _MilkLactose / 100
						End If

						Protein_Value = Milk_Production * Milk_Prtn_Pct * ProteinPrice
						Fat_Value = Milk_Production * Milk_Fat_Pct * FatPrice
						Other_Solids_Value = Milk_Production * Milk_Other_Pct * OtherSolidsPrice

						Production_Premiums = Milk_Production * TotalPremiums_perKG
						Production_Deductions = Milk_Production * TotalDeductions_perKG
						Gain_kg_perDay = CSng(ppd / 100 * 2.205)

						MilkValue = Protein_Value + Fat_Value + Other_Solids_Value + Production_Premiums - Production_Deductions + Milk_Production * Gain_kg_perDay
					End If

				Case "Replacement Heifer", "Growing/Finishing", "Growing Sheep", "Growing Goat"
					Dim Gain_Production As Single
                    Gain_Production = Math.Min(_ME_AllowableGain, _MP_AllowableGain)

                    MilkValue = NetAnimalValue * Gain_Production
                Case Else
                    MilkValue = 0
            End Select
        End If

        'IOpurFC(Income Over Purchased Feed Costs)
        IOpurFC = MilkValue - purCosts

    End Function

    Public Function Get_Conceptus_Weight() As Single


        ' Dairy uses a linear rise after day 190 scaled by calf birth weight. For example, day 250
        ' with _CBW 45 gives 18 + 60 * 0.665 = 57.9.
        If _BreedType = "Dairy" Then
            ' At or before day 190 the dairy conceptus is counted as zero weight.
            If _DaysPreg > 190 Then

                'Never take number of fetufuses out of conceptus weight equations.
                'Conceptus weight is not breed specific.  Just pregnancy specific.
                'Embryos don't know or care if their brethren were or were not transplanted, embryos/fetuses just have feelings.

                Get_Conceptus_Weight = (18 + (_DaysPreg - 190) * (0.665)) * (_CBW / 45)
            Else
                Get_Conceptus_Weight = 0
            End If

        Else
            ' Other breeds use a curve from day 1. For example, day 280 with _CBW 40 gives 40 *
            ' 0.01828 * exp(5.6 - 1.121), about 64.4. Zero or negative days give 0.
            If _DaysPreg > 0 Then
                'Never take number of fetufuses out of conceptus weight equations.
                'Conceptus weight is not breed specific.  Just pregnancy specific.
                'Embryos don't know or care if their brethren were or were not transplanted, embryos/fetuses just have feelings.
                Get_Conceptus_Weight = _CBW * 0.01828 * Math.Exp(0.02 * _DaysPreg - 0.0000143 * Math.Pow(_DaysPreg, 2))
            Else
                Get_Conceptus_Weight = 0
            End If

        End If

    End Function

#End Region
    Public Sub Apply_Feed_Adjustment(ByVal Adjustment As String, Optional ByVal Reset As Boolean = True)
        Dim i As Integer
        Dim DMFed As Single
        ' A Static local in an instance method is kept per object between calls, so once one pass
        ' completes, later calls with Reset = False change nothing.
        Static All_Adjusted As Boolean = False

        If Reset Then
            All_Adjusted = False
        End If


        DMFed = 0
        If Adjustment = "Fermenten" Or Adjustment = "BioChlor" Then
            If Not IsNothing(Ration) Then
                'So basically we edit the Ration and remove those two feeds
                'and that will prevent the inoculation from double counting in feed costs
                Dim DMIntake1 As Single = Ration.Get_Singleton_DMFed("Fermenten-JALNENEX-08025-JALNENEX")
                Dim DMIntake2 As Single = Ration.Get_Singleton_DMFed("Biochlor-JALNENEX-11024-JALNENEX")
                ' The share of total dry matter fed coming from these two feeds. For example, 0.5
                ' kg of each out of 20 kg total gives 0.05. For any other adjustment it stays 0.
                ' If TotalDMFed is zero, the Single division gives NaN or infinity, and every feed
                ' receives that value.
                DMFed = (DMIntake1 / TotalDMFed) + (DMIntake2 / TotalDMFed)
            End If
        End If

        ' The same Adjustment and DMFed go to the recipe feeds and to every gut compartment, so
        ' fed and digested feeds stay consistent.
        If Not All_Adjusted Then
            'loop through all feeds that this animal consumes and haves beens fed, and adjusts the
            'link amount accordingly (unless there needs to be no adjustment for that feed)
            If Not IsNothing(_Ration) Then
                If Not IsNothing(_Ration.Recipe) Then
                    If _Ration.Recipe.Feeds.Count > 0 Then
                        For i = 0 To _Ration.Recipe.Feeds.Count - 1
                            ' Any recipe item that is not a clsFeed is cast to clsComposite, and
                            ' the cast throws if it is neither.
                            If TypeOf _Ration.Recipe.Item(i) Is clsFeed Then
                                CType(_Ration.Recipe.Item(i), clsFeed).Apply_Feed_Adjustment(Adjustment, DMFed)
                            Else
                                CType(_Ration.Recipe.Item(i), clsComposite).Apply_Feed_Adjustment(Adjustment, DMFed)
                            End If
                        Next
                    End If
                End If
            End If

            If Not IsNothing(_GIT) Then
                For Each kvp As KeyValuePair(Of String, clsFeed) In _GIT.SingletonFeeds
                    _GIT.SingletonFeeds(kvp.Key).Apply_Feed_Adjustment(Adjustment, DMFed)
                Next

                If Not IsNothing(_GIT.Rumen) Then
                    If _GIT.Rumen.Feeds.Count > 0 Then
                        For i = 0 To _GIT.Rumen.Feeds.Count - 1
                            _GIT.Rumen.Item(i).Apply_Feed_Adjustment(Adjustment, DMFed)
                        Next
                    End If
                End If

                If Not IsNothing(_GIT.LowerTract) Then
                    If _GIT.LowerTract.Feeds.Count > 0 Then
                        For i = 0 To _GIT.LowerTract.Feeds.Count - 1
                            _GIT.LowerTract.Item(i).Apply_Feed_Adjustment(Adjustment, DMFed)
                        Next
                    End If
                End If

                If Not IsNothing(_GIT.Fecal) Then
                    If _GIT.Fecal.Feeds.Count > 0 Then
                        For i = 0 To _GIT.Fecal.Feeds.Count - 1
                            _GIT.Fecal.Item(i).Apply_Feed_Adjustment(Adjustment, DMFed)
                        Next
                    End If
                End If

            End If

            All_Adjusted = True
        End If

    End Sub
	Public Sub Clear_Hashtables()
		'Used to reinizialize the hashtable before computing
		_L1_per_TDN_1X.Clear()
		_L1_DE_1X_Conc.Clear()
		_L1_MEng_1X_Conc.Clear()
		_L1_NEm_1X_Conc.Clear()
		_L1_NEm_1X.Clear()
		_L1_per_TDN.Clear()
		_L1_DE_Conc.Clear()
		_L1_MEng_Conc.Clear()
		_L1_NEm_Conc.Clear()
		_L1_NEl_Conc.Clear()
		_L1_NEg_Conc.Clear()
		_L1_TDN.Clear()
		_L1_DE.Clear()
		_L1_MEng.Clear()
		_L1_NEm.Clear()
		_L1_NEl.Clear()
		_L1_NEg.Clear()
		_L1_Prt_a_Factor.Clear()
		_L1_Prt_b_Factor.Clear()
		_L1_Prt_c_Factor.Clear()
		_L1_Prt_d_Factor.Clear()
		_L1_UIP_1X.Clear()
		_L1_Disc_UIP.Clear()
		_L1_Disc_UIP_Flow.Clear()
		_DIP_Conc.Clear()
		_L1_Met_Conc.Clear()
		_L1_Lys_Conc.Clear()
		_L1_MP_Conc.Clear()

	End Sub


End Class
