' Computes what leaves the animal in the feces, both per feed and in total, as flow that reaches
' the intestine minus what is absorbed there. It then combines feed, microbial and endogenous
' parts into intestinal dry-matter digestibility, total fecal composition and per-nutrient
' intestinal balances. Evaluate only reads the reaching, absorbed, degraded and intake fields, so
' they must hold the current run's values before it is called. It first calls ClearHashtables and
' zeroes the running totals, so calling it again replaces earlier results instead of adding to
' them.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Public Class clsFecal

#Region " Properties "

	Public Sub Evaluate()

		' Emptying the per-feed tables here, together with zeroing the totals below, means each
		' run starts from nothing.
		ClearHashtables()

		'Initializes total feed flows
		_Total_FF_RUCA1 = 0.0
		_Total_FF_RUCA2 = 0.0
		_Total_FF_RUCA3 = 0.0
		_Total_FF_RUCA4 = 0.0
		_Total_FF_RUCB1 = 0.0
		_Total_FF_RUCB2 = 0.0
		_Total_FF_RUCB3 = 0.0
		_Total_FF_RUCC = 0.0
		_Total_FF_RUPA = 0.0
		_Total_FF_RUPB1 = 0.0
		_Total_FF_RUPB2 = 0.0
		_Total_FF_RUPB3 = 0.0
		_Total_FF_RUPC = 0.0
		_Total_FF_Ash = 0.0
		_Total_Feed_EE_wo_FatModel = 0.0


		Dim ID As String
		Dim FF_RUCA1, FF_RUCA2, FF_RUCA3, FF_RUCA4, FF_RUCB1, FF_RUCB2, FF_RUCB3, FF_RUCC, FF_RUPA, FF_RUPB1, FF_RUPB2, _
			FF_RUPB3, FF_RUPC, FF_Ash, Feed_EE_wo_FatModel As Single

		' With no feeds, the per-feed tables stay empty and every feed fecal total stays zero.
		If _Feeds.Count > 0 Then
			For Each feed As clsFeed In _Feeds
				' For each feed, fecal flow of a fraction is what reaches the intestine minus what
				' is digested there, looked up by the feed's ID. For example, 120 reaching less 90
				' digested leaves 30 in the feces.
				ID = feed.ID

				' calculate variables
				FF_RUCA1 = _RUCA1.Item(ID) - _FID_RUCA1.Item(ID)
				FF_RUCA2 = _RUCA2.Item(ID) - _FID_RUCA2.Item(ID)
				FF_RUCA3 = _RUCA3.Item(ID) - _FID_RUCA3.Item(ID)
				FF_RUCA4 = _RUCA4.Item(ID) - _FID_RUCA4.Item(ID)
				FF_RUCB1 = _RUCB1.Item(ID) - _FID_RUCB1.Item(ID)
				FF_RUCB2 = _RUCB2.Item(ID) - _FID_RUCB2.Item(ID)
				FF_RUCB3 = _RUCB3.Item(ID) - _FID_RUCB3.Item(ID)
				FF_RUCC = _RUCC.Item(ID) - _FID_RUCC.Item(ID)
				FF_RUPA = _RUPA.Item(ID) - _FID_RUPA.Item(ID)
				FF_RUPB1 = _RUPB1.Item(ID) - _FID_RUPB1.Item(ID)
				FF_RUPB2 = _RUPB2.Item(ID) - _FID_RUPB2.Item(ID)
				FF_RUPB3 = _RUPB3.Item(ID) - _FID_RUPB3.Item(ID)
				FF_RUPC = _RUPC.Item(ID) - _FID_RUPC.Item(ID)
				FF_Ash = _Ash.Item(ID) - _FID_Ash.Item(ID)
				' Feed fat without the fat model is escaped minus absorbed. Its total is used only
				' when the fat model is off.
				Feed_EE_wo_FatModel = _EE_Escape.Item(ID) - _EE_Absorbed.Item(ID)

				' calculate totals
				_Total_FF_RUCA1 += FF_RUCA1
				' Each total is the sum of the same per-feed values stored below, so the totals
				' always agree with the tables.
				_Total_FF_RUCA2 += FF_RUCA2
				_Total_FF_RUCA3 += FF_RUCA3
				_Total_FF_RUCA4 += FF_RUCA4
				_Total_FF_RUCB1 += FF_RUCB1
				_Total_FF_RUCB2 += FF_RUCB2
				_Total_FF_RUCB3 += FF_RUCB3
				_Total_FF_RUCC += +FF_RUCC
				_Total_FF_RUPA += FF_RUPA
				_Total_FF_RUPB1 += FF_RUPB1
				_Total_FF_RUPB2 += FF_RUPB2
				_Total_FF_RUPB3 += FF_RUPB3
				_Total_FF_RUPC += FF_RUPC
				_Total_FF_Ash += FF_Ash
				_Total_Feed_EE_wo_FatModel += Feed_EE_wo_FatModel

				' add to hashtables
				_FF_RUCA1.Item(ID) = FF_RUCA1
				' Per-feed results are keyed by feed ID, so other code can read any feed's fecal
				' flows after Evaluate runs.
				_FF_RUCA2.Item(ID) = FF_RUCA2
				_FF_RUCA3.Item(ID) = FF_RUCA3
				_FF_RUCA4.Item(ID) = FF_RUCA4
				_FF_RUCB1.Item(ID) = FF_RUCB1
				_FF_RUCB2.Item(ID) = FF_RUCB2
				_FF_RUCB3.Item(ID) = FF_RUCB3
				_FF_RUCC.Item(ID) = FF_RUCC
				_FF_RUPA.Item(ID) = FF_RUPA
				_FF_RUPB1.Item(ID) = FF_RUPB1
				_FF_RUPB2.Item(ID) = FF_RUPB2
				_FF_RUPB3.Item(ID) = FF_RUPB3
				_FF_RUPC.Item(ID) = FF_RUPC
				_FF_Ash.Item(ID) = FF_Ash
				_Feed_EE_wo_FatModel.Item(ID) = Feed_EE_wo_FatModel

			Next
		End If

		'Calculate microbial N fecal flows
		_Total_Bact_EE_wo_FatModel = _Micro_RE_EE - _Micro_Abs_EE_wo_FatModel

		'Total fractional fecal flows
		_FC_Fecal_TP = _FC_RE_TP - _FC_Abs_TP
		' Each component's fecal flow is the amount reaching the intestine minus the amount
		' absorbed, done separately for the two microbial groups.
		_FC_Fecal_CW = _FC_RE_CW - _FC_Abs_CW
		_FC_Fecal_NA = _FC_RE_NA - _FC_Abs_NA
		_FC_Fecal_CHO = _FC_RE_CHO - _FC_Abs_CHO
		_FC_Fecal_EE = _FC_RE_EE - _FC_Abs_EE
		_FC_Fecal_Ash = _FC_RE_Ash - _FC_Abs_Ash
		_NFC_Fecal_TP = _NFC_RE_TP - _NFC_Abs_TP
		_NFC_Fecal_CW = _NFC_RE_CW - _NFC_Abs_CW
		_NFC_Fecal_NA = _NFC_RE_NA - _NFC_Abs_NA
		_NFC_Fecal_CHO = _NFC_RE_CHO - _NFC_Abs_CHO
		_NFC_Fecal_EE = _NFC_RE_EE - _NFC_Abs_EE
		_NFC_Fecal_Ash = _NFC_RE_Ash - _NFC_Abs_Ash
		' Microbial fecal flow of each component is the sum of the two groups.
		_Micro_Fecal_TP = _FC_Fecal_TP + _NFC_Fecal_TP
		_Micro_Fecal_CW = _FC_Fecal_CW + _NFC_Fecal_CW
		_Micro_Fecal_NA = _FC_Fecal_NA + _NFC_Fecal_NA
		_Micro_Fecal_CHO = _FC_Fecal_CHO + _NFC_Fecal_CHO
		_Micro_Fecal_EE = _FC_Fecal_EE + _NFC_Fecal_EE
		_Micro_Fecal_Ash = _FC_Fecal_Ash + _NFC_Fecal_Ash

		' Ash Balance
		_Feed_Fecal_Ash = _Feed_Available_Ash - _Feed_Digested_Ash
		' Bacterial fecal ash is total bacterial ash minus digested microbial ash. The two parts
		' sum to the total fecal ash used later for digestibility.
		_Bacterial_Fecal_Ash = _Total_Bact_Ash - _Micro_Digested_Ash

		_Total_Fecal_Ash = _Feed_Fecal_Ash + _Bacterial_Fecal_Ash


		'Fecal Fat Composition
		_Feed_Fecal_C12_0 = _C12_0_Flow - _C12_0_Abs
		' Feed fat leaving in feces is tracked per fatty acid, plus glycerol and pigment, as flow
		' minus absorption.
		_Feed_Fecal_C14_0 = _C14_0_Flow - _C14_0_Abs
		_Feed_Fecal_C16_0 = _C16_0_Flow - _C16_0_Abs
		_Feed_Fecal_C16_1 = _C16_1_Flow - _C16_1_Abs
		_Feed_Fecal_C18_0 = _C18_0_Flow - _C18_0_Abs
		_Feed_Fecal_C18_1_Trans = _C18_1_Trans_Flow - _C18_1_Trans_Abs
		_Feed_Fecal_C18_1_Cis = _C18_1_Cis_Flow - _C18_1_Cis_Abs
		_Feed_Fecal_C18_2 = _C18_2_Flow - _C18_2_Abs
		_Feed_Fecal_C18_3 = _C18_3_Flow - _C18_3_Abs
		_Feed_Fecal_Other = _C_Other_Flow - _C_Other_Abs
		_Feed_Fecal_Glycerol = _Glycerol_Flow - _Glycerol_Abs
		_Feed_Fecal_Pigment = _Pigment_Flow - _Pigment_Abs

		_Micro_Fecal_C12_0 = _Micro_EE_Brk_Flow_C12_0 - _Micro_Abs_C12_0
		_Micro_Fecal_C14_0 = _Micro_EE_Brk_Flow_C14_0 - _Micro_Abs_C14_0
		_Micro_Fecal_C16_0 = _Micro_EE_Brk_Flow_C16_0 - _Micro_Abs_C16_0
		_Micro_Fecal_C16_1 = _Micro_EE_Brk_Flow_C16_1 - _Micro_Abs_C16_1
		_Micro_Fecal_C18_0 = _Micro_EE_Brk_Flow_C18_0 - _Micro_Abs_C18_0
		_Micro_Fecal_C18_1_Trans = _Micro_EE_Brk_Flow_C18_1_Trans - _Micro_Abs_C18_1_Trans
		_Micro_Fecal_C18_1_Cis = _Micro_EE_Brk_Flow_C18_1_Cis - _Micro_Abs_C18_1_Cis
		_Micro_Fecal_C18_2 = _Micro_EE_Brk_Flow_C18_2 - _Micro_Abs_C18_2
		_Micro_Fecal_C18_3 = _Micro_EE_Brk_Flow_C18_3 - _Micro_Abs_C18_3
		_Micro_Fecal_Other = _Micro_EE_Brk_Flow_Other - _Micro_Abs_Other
		_Micro_Fecal_Glycerol = _Micro_EE_Brk_Flow_Glycerol - _Micro_Abs_Glycerol
		' Microbial pigment is fixed at zero, so fecal pigment comes only from feed.
		_Micro_Fecal_Pigment = 0.0

		_Fecal_C12_0 = _Feed_Fecal_C12_0 + _Micro_Fecal_C12_0
		_Fecal_C14_0 = _Feed_Fecal_C14_0 + _Micro_Fecal_C14_0
		_Fecal_C16_0 = _Feed_Fecal_C16_0 + _Micro_Fecal_C16_0
		_Fecal_C16_1 = _Feed_Fecal_C16_1 + _Micro_Fecal_C16_1
		_Fecal_C18_0 = _Feed_Fecal_C18_0 + _Micro_Fecal_C18_0
		_Fecal_C18_1_Trans = _Feed_Fecal_C18_1_Trans + _Micro_Fecal_C18_1_Trans
		_Fecal_C18_1_Cis = _Feed_Fecal_C18_1_Cis + _Micro_Fecal_C18_1_Cis
		_Fecal_C18_2 = _Feed_Fecal_C18_2 + _Micro_Fecal_C18_2
		_Fecal_C18_3 = _Feed_Fecal_C18_3 + _Micro_Fecal_C18_3
		_Fecal_Other = _Feed_Fecal_Other + _Micro_Fecal_Other
		_Fecal_Glycerol = _Feed_Fecal_Glycerol + _Micro_Fecal_Glycerol
		_Fecal_Pigment = _Feed_Fecal_Pigment + _Micro_Fecal_Pigment


		'Intestinal and Post mortem DM digestibility
		_FeedAbsCHO = _Total_FID_RUCA1 + _
					  _Total_FID_RUCA2 + _
					  _Total_FID_RUCA3 + _
					  _Total_FID_RUCA4 + _
					  _Total_FID_RUCB1 + _
					  _Total_FID_RUCB2 + _
					  _Total_FID_RUCB3 + _
					  _Total_FID_RUCC

		' Absorbed feed carbohydrate and protein come from the intestinal-digestion totals, not
		' from this file's loop.
		_FeedAbsProtein = _Total_FID_RUPA + _
						  _Total_FID_RUPB1 + _
						  _Total_FID_RUPB2 + _
						  _Total_FID_RUPB3 + _
						  _Total_FID_RUPC

		' With the fat model, absorbed feed fat is the sum of the per-acid absorptions, including
		' glycerol and pigment. Without it, the single total is used.
		If _UseFatModel Then
			_FeedAbsEE = _C12_0_Abs + _
						 _C14_0_Abs + _
						 _C16_0_Abs + _
						 _C16_1_Abs + _
						 _C18_0_Abs + _
						 _C18_1_Trans_Abs + _
						 _C18_1_Cis_Abs + _
						 _C18_2_Abs + _
						 _C18_3_Abs + _
						 _C_Other_Abs + _
						 _Glycerol_Abs + _
						 _Pigment_Abs
		Else
			_FeedAbsEE = _Total_EE_Absorbed
		End If

		_FeedAbsAsh = _Total_FID_Ash

		_MicroAbsCHO = _Micro_Abs_CHO

		_MicroAbsProtein = _Micro_Abs_TP + _
						   _Micro_Abs_CW + _
						   _Micro_Abs_NA

		' The microbial per-acid sum has no pigment term, which matches microbial pigment being
		' zero.
		If _UseFatModel Then
			_MicroAbsEE = _Micro_Abs_C12_0 + _
						  _Micro_Abs_C14_0 + _
						  _Micro_Abs_C16_0 + _
						  _Micro_Abs_C16_1 + _
						  _Micro_Abs_C18_0 + _
						  _Micro_Abs_C18_1_Trans + _
						  _Micro_Abs_C18_1_Cis + _
						  _Micro_Abs_C18_2 + _
						  _Micro_Abs_C18_3 + _
						  _Micro_Abs_Other + _
						  _Micro_Abs_Glycerol
		Else
			_MicroAbsEE = _Micro_Abs_EE
		End If

		_MicroAbsAsh = _Micro_Abs_Ash

		' These sums reuse the loop totals, so with no feeds they are zero.
		_FeedFecalCHO = _Total_FF_RUCA1 + _
					  _Total_FF_RUCA2 + _
					  _Total_FF_RUCA3 + _
					  _Total_FF_RUCA4 + _
					  _Total_FF_RUCB1 + _
					  _Total_FF_RUCB2 + _
					  _Total_FF_RUCB3 + _
					  _Total_FF_RUCC

		_FeedFecalProtein = _Total_FF_RUPA + _
						  _Total_FF_RUPB1 + _
						  _Total_FF_RUPB2 + _
						  _Total_FF_RUPB3 + _
						  _Total_FF_RUPC

		If _UseFatModel Then
			' With the fat model, feed fat in feces is counted through the fatty-acid sum below
			' instead, so this term is zero.
			_FeedFecalEE = 0.0
		Else
			_FeedFecalEE = _Total_Feed_EE_wo_FatModel
		End If

		' The fatty-acid sum excludes glycerol and pigment, which are kept separately below.
		_FeedFecalFA = _Feed_Fecal_C12_0 + _
					   _Feed_Fecal_C14_0 + _
					   _Feed_Fecal_C16_0 + _
					   _Feed_Fecal_C16_1 + _
					   _Feed_Fecal_C18_0 + _
					   _Feed_Fecal_C18_1_Trans + _
					   _Feed_Fecal_C18_1_Cis + _
					   _Feed_Fecal_C18_2 + _
					   _Feed_Fecal_C18_3 + _
					   _Feed_Fecal_Other


		_FeedFecalGlycerol = _Feed_Fecal_Glycerol
		_FeedFecalPigment = _Feed_Fecal_Pigment

		_FeedFecalAsh = _Total_FF_Ash

		_MicroFecalCHO = _Micro_Fecal_CHO

		_MicroFecalProtein = _Micro_Fecal_TP + _
						     _Micro_Fecal_CW + _
						     _Micro_Fecal_NA

		' This is the same difference as the bacterial fat total computed after the loop, and it
		' does not depend on the fat model.
		_MicroFecalEE = _Micro_RE_EE - _Micro_Abs_EE_wo_FatModel

		_MicroFecalAsh = _Micro_Fecal_Ash

		_Micro_and_Feed_FecalCHO = _Micro_Fecal_CHO + _FeedFecalCHO
		_Micro_and_Feed_FecalProtein = _FeedFecalProtein + _MicroFecalProtein
		_Micro_and_Feed_FecalEE = _FeedFecalEE + _MicroFecalEE
		' Ash here takes the ash-balance total rather than the sum of the feed and microbial fecal
		' ash flows above.
		_Micro_and_Feed_FecalAsh = _Total_Fecal_Ash


		'Calculate IDM based on Micro Digestion
		_EndoFecalFat = 0.0119 * _TotalDMFed * 1000.0
		_EndoFecalAsh = 0.017 * _TotalDMFed * 1000.0

		' Undigested matter is divided by 0.91. For example, components summing to 910 give an IDM
		' of 1000 and an endogenous protein of 90.
		_IDM = (_Micro_and_Feed_FecalCHO + _
				_Micro_and_Feed_FecalProtein + _
				_Micro_and_Feed_FecalEE + _
				_Micro_and_Feed_FecalAsh + _
				_EndoFecalFat + _
				_EndoFecalAsh) / 0.91

		'Calculate Protein Balances
		_EndoFecalProtein = 0.09 * _IDM

		'New Derivation of Endo Fecal Protein Function from NASEM, 2016
		Dim NDF As Single
		Dim Enda As Double, TPF As Single


		'In Model, Protein_Intake and Ash_Intake are given as grams, but need kg here.
		NDF = _TotalDMFed - (_Ash_Intake / 1000)
		' The trace goes like this: 10 kg dry matter with 1000 g ash gives NDF 9. Then 1250 g
		' protein gives 200 / 9 * 0.158 + 4.3 ≈ 7.81. A zero NDF makes this floating-point
		' division infinite rather than throwing.
		Enda = ((CSng(_Protein_Intake / 6.25) / NDF) * 0.15800000000000003) + 4.3
		' Continuing the example, TPF = 7.81 * 9 * 1.2 ≈ 84.4, and 84.4 * 6.25 ≈ 527 g protein.
		TPF = Enda * NDF * 1.2
		_TotalFecalProtein = TPF * 6.25 '(convert to g protein from kg)

		'Total Fecal Composition
		_TotalFecalCHO = _Micro_and_Feed_FecalCHO
		' Total fecal protein comes from the intake formula above, not from the feed and microbial
		' fecal protein flows. Fat and ash add their endogenous amounts to the flow-based parts.
		_TotalFecalFat = _Micro_and_Feed_FecalEE + _EndoFecalFat

		'Ash has three components - Rumen Degraded Feed Ash, Secretions Ash, DCW Ash
		_TotalFecalAsh = _Micro_and_Feed_FecalAsh + _EndoFecalAsh

		_TotalFecalDM = _TotalFecalProtein + _TotalFecalCHO + _TotalFecalFat + _TotalFecalAsh


		'Carb Intestine Balance
		_CHO_RumDegFeed = _CHO_Degraded
		_CHO_FeedAbs = _FeedAbsCHO
		_CHO_MicroAbs = _MicroAbsCHO
		_CHO_FeedFecal = _FeedFecalCHO
		_CHO_MicroFecal = _MicroFecalCHO
		' The balance with microbes also removes microbial absorption and fecal flow from intake.
		' The one without microbes removes only rumen degradation and feed flows.
		_CHO_Balance_w_Micro = _CHO_Intake - _CHO_FeedAbs - _CHO_MicroAbs - _CHO_FeedFecal - _CHO_MicroFecal - _CHO_RumDegFeed
		_CHO_Balance_wo_Micro = _CHO_Intake - _CHO_RumDegFeed - _CHO_FeedAbs - _CHO_FeedFecal
		' The ratio is only computed when rumen degradation is positive. For example, 300 absorbed
		' plus 100 fecal over 800 degraded gives 0.5. Zero or negative degradation gives 0.
		If _CHO_RumDegFeed > 0 Then
			_CHO_Micro_Eff = (_CHO_MicroAbs + _CHO_MicroFecal) / _CHO_RumDegFeed
		Else
			_CHO_Micro_Eff = 0.0
		End If

		'Protein Intestine Balance
		_Prt_Intake = _Protein_Intake
		_Prt_RumDegFeed = _Protein_Degraded
		_Prt_FeedAbs = _FeedAbsProtein
		_Prt_MicroAbs = _MicroAbsProtein
		_Prt_FeedFecal = _FeedFecalProtein
		_Prt_MicroFecal = _MicroFecalProtein
		_Prt_Balance_w_Micro = _Prt_Intake - _Prt_FeedAbs - _Prt_MicroAbs - _Prt_FeedFecal - _Prt_MicroFecal - _Prt_RumDegFeed
		_Prt_Balance_wo_Micro = _Prt_Intake - _Prt_RumDegFeed - _Prt_FeedAbs - _Prt_FeedFecal
		If _Prt_RumDegFeed > 0 Then
			_Prt_Micro_Eff = (_Prt_MicroAbs + _Prt_MicroFecal) / _Prt_RumDegFeed
		Else
			_Prt_Micro_Eff = 0.0
		End If

		'EE Intestine Balance
		_EE_Intake = _EE_Intake
		_EE_RumDegFeed = _EE_Degraded
		' Both branches give the same value as the absorbed feed fat chosen earlier.
		If _UseFatModel Then
			_EE_FeedAbs = _FeedAbsEE
		Else
			_EE_FeedAbs = _Total_EE_Absorbed
		End If
		_EE_MicroAbs = _MicroAbsEE
		' The feed fecal fat in this balance is always the fatty-acid sum, whichever fat mode is
		' active.
		_EE_FeedFecal = _FeedFecalFA
		_EE_MicroFecal = _MicroFecalEE
		_EE_Balance_w_Micro = _EE_Intake - _EE_FeedAbs - _EE_MicroAbs - _EE_FeedFecal - _EE_MicroFecal - _EE_RumDegFeed
		_EE_Balance_wo_Micro = _EE_Intake - _EE_RumDegFeed - _EE_FeedAbs - _EE_FeedFecal
		If _EE_RumDegFeed > 0 Then
			_EE_Micro_Eff = (_EE_MicroAbs + _EE_MicroFecal) / _EE_RumDegFeed
		Else
			_EE_Micro_Eff = 0.0
		End If

		'Ash Intestine Balance
		_Ash_Intake = _Ash_Intake
		_Ash_RumDegFeed = _Ash_Degraded
		_Ash_FeedAbs = _FeedAbsAsh
		_Ash_MicroAbs = _MicroAbsAsh
		_Ash_FeedFecal = _FeedFecalAsh
		_Ash_MicroFecal = _MicroFecalAsh
		_Ash_Balance_w_Micro = _Ash_Intake - _Ash_FeedAbs - _Ash_MicroAbs - _Ash_FeedFecal - _Ash_MicroFecal - _Ash_RumDegFeed
		_Ash_Balance_wo_Micro = _Ash_Intake - _Ash_RumDegFeed - _Ash_FeedAbs - _Ash_FeedFecal
		If _Ash_RumDegFeed > 0 Then
			_Ash_Micro_Eff = (_Ash_MicroAbs + _Ash_MicroFecal) / _Ash_RumDegFeed
		Else
			_Ash_Micro_Eff = 0.0
		End If

		'Ash Intestine Balance (Ash, BAA) = Digested Feed Ash, BAA, DCW
		_Ash_BAA_Intake = _Ash_Intake
		_Ash_BAA_RumDegFeed = _Ash_RumDegFeed
		' This second ash balance uses the ash-balance terms (digested feed and microbial ash,
		' feed and bacterial fecal ash) instead of the absorbed and fecal flow sums.
		_Ash_BAA_FeedAbs = _Feed_Digested_Ash
		_Ash_BAA_MicroAbs = _Micro_Digested_Ash
		_Ash_BAA_FeedFecal = _Feed_Fecal_Ash
		_Ash_BAA_MicroFecal = _Bacterial_Fecal_Ash

		_Ash_BAA_Balance_w_Micro = _Ash_BAA_Intake - _Ash_BAA_RumDegFeed - _Ash_BAA_FeedAbs - _Ash_BAA_MicroAbs - _Ash_BAA_FeedFecal - _Ash_BAA_MicroFecal
		' This carbohydrate ratio also counts microbial fat absorbed and excreted, divided by
		' carbohydrate degraded in the rumen.
		If _CHO_RumDegFeed > 0 Then
			_CHO_Micro_Eff_w_MicroEE = (_CHO_MicroAbs + _CHO_MicroFecal + _EE_MicroAbs + _EE_MicroFecal) / _CHO_RumDegFeed
		Else
			_CHO_Micro_Eff_w_MicroEE = 0.0
		End If


	End Sub

	Public Sub ClearHashtables()

		' Any exception raised while clearing is caught and ignored, so Evaluate continues with
		' whatever the tables then hold.
		Try

			_FF_RUCA1.Clear()
			_FF_RUCA2.Clear()
			_FF_RUCA3.Clear()
			_FF_RUCA4.Clear()
			_FF_RUCB1.Clear()
			_FF_RUCB2.Clear()
			_FF_RUCB3.Clear()
			_FF_RUCC.Clear()
			_FF_RUPA.Clear()
			_FF_RUPB1.Clear()
			_FF_RUPB2.Clear()
			_FF_RUPB3.Clear()
			_FF_RUPC.Clear()
			_FF_Ash.Clear()
			_Feed_EE_wo_FatModel.Clear()

		Catch ex As Exception

		End Try

	End Sub

#End Region

End Class
