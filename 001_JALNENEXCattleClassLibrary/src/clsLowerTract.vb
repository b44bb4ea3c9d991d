Option Strict Off
Option Explicit On
Partial Public Class clsLowerTract
	
	Inherits Object
	
	''' <summary>
	''' Both switches are False unless set, so _UseBactAshAdjust and _UseFatModel start off.
	''' </summary>
	Private _UseBactAshAdjust As Boolean
	''' <summary>
	''' The two switches are separate fields, so every combination of them, both on included, can be
	''' held. Nothing in the declarations makes one depend on the other.
	''' </summary>
	Private _UseFatModel As Boolean
	
	'Simulated feeds to compute DUOFAT and absorbed FAT
	Private _Feeds As List(Of clsFeed)
	
	'Digestibility of FFA in Rumen
	Private _Rumen_FFA_Digestibility_C12_0 As Single
	''' <summary>
	''' The ten suffixes C12_0, C14_0, C16_0, C16_1, C18_0, C18_1_Trans, C18_1_Cis, C18_2, C18_3 and
	''' Other recur in this order in every fatty-acid set of the class. Adding or renaming a
	''' category therefore means touching each set, and also its MIN and MAX pair further down.
	''' </summary>
	Private _Rumen_FFA_Digestibility_C14_0 As Single
	Private _Rumen_FFA_Digestibility_C16_0 As Single
	Private _Rumen_FFA_Digestibility_C16_1 As Single
	Private _Rumen_FFA_Digestibility_C18_0 As Single
	Private _Rumen_FFA_Digestibility_C18_1_Trans As Single
	Private _Rumen_FFA_Digestibility_C18_1_Cis As Single
	Private _Rumen_FFA_Digestibility_C18_2 As Single
	Private _Rumen_FFA_Digestibility_C18_3 As Single
	Private _Rumen_FFA_Digestibility_Other As Single
	
	
	''' <summary>
	''' Glycerol and pigment each get one Single coefficient for the whole ration. Their intake and
	''' degraded amounts, by contrast, are per-feed Hashtables.
	''' </summary>
	Private _ID_Glycerol As Single
	Private _ID_Pigment As Single
	
	''' <summary>
	''' Coefficient fields default to 0, so a coefficient that is never set turns its product to
	''' zero without any error.
	''' </summary>
	Private _FC_RE_TP As Single
	''' <summary>
	''' The FC coefficients cover eight parts: TP, CW, NA, Sugar, StarchLike, CHO, EE and Ash.
	''' </summary>
	Private _FC_RE_CW As Single
	Private _FC_RE_NA As Single
	Private _FC_RE_Sugar As Single
	Private _FC_RE_StarchLike As Single
	Private _FC_RE_CHO As Single
	Private _FC_RE_EE As Single
	Private _FC_RE_Ash As Single
	
	''' <summary>
	''' The NFC coefficients mirror the eight FC ones name for name, with NFC_ in place of FC_.
	''' </summary>
	Private _NFC_RE_TP As Single
	Private _NFC_RE_CW As Single
	Private _NFC_RE_NA As Single
	Private _NFC_RE_Sugar As Single
	Private _NFC_RE_StarchLike As Single
	Private _NFC_RE_CHO As Single
	Private _NFC_RE_EE As Single
	Private _NFC_RE_Ash As Single
	
	''' <summary>
	''' The microbial coefficients are split up. Ash is declared here, while _Micro_RE_TP and
	''' _Micro_RE_CW sit after the amino-acid fields, so a search for the Micro_RE_ group must cover
	''' both places.
	''' </summary>
	Private _Micro_RE_Ash As Single
	
	''' <summary>
	''' The ID coefficients come in FC and NFC pairs for six parts: TP, BNA, CW, CHO, Fat and Ash.
	''' BNA and Fat here stand where the RE sets use NA and EE, so names must be matched as written,
	''' not by pattern.
	''' </summary>
	Private _FC_ID_TP As Single
	Private _NFC_ID_TP As Single
	Private _FC_ID_BNA As Single
	Private _NFC_ID_BNA As Single
	Private _FC_ID_CW As Single
	Private _NFC_ID_CW As Single
	Private _FC_ID_CHO As Single
	Private _NFC_ID_CHO As Single
	Private _FC_ID_Fat As Single
	Private _NFC_ID_Fat As Single
	Private _FC_ID_Ash As Single
	Private _NFC_ID_Ash As Single
	
	''' <summary>
	''' These three ash figures are single values for the whole ration. _Total_Feed_Ash_wo_CLFs has
	''' no MIN and MAX pair in the bounds list below, unlike the other two.
	''' </summary>
	Private _Total_Feed_Ash As Single
	Private _Total_Feed_Ash_wo_CLFs As Single
	Private _Feed_ID_Ash As Single
	
	''' <summary>
	''' Hashtable values are stored as Object, and with Option Strict Off reading one into a Single
	''' converts at run time. A key that was never added returns Nothing, which converts to 0
	''' without error. A value that is not numeric throws InvalidCastException.
	''' </summary>
	Private _RUCA1 As Hashtable
	''' <summary>
	''' Like every Hashtable field in the class, these start as Nothing. Indexing one before a New
	''' Hashtable is assigned throws NullReferenceException, which is a different failure from
	''' reading a missing key out of an existing table.
	''' </summary>
	Private _RUCA2 As Hashtable
	Private _RUCA3 As Hashtable
	Private _RUCA4 As Hashtable
	Private _RUCB1 As Hashtable
	Private _RUCB2 As Hashtable
	Private _RUCB3 As Hashtable
	Private _RUCC As Hashtable
	
	''' <summary>
	''' Keys are compared with Equals and GetHashCode, so the Integer 1 and the String "1" are
	''' separate entries. Assigning through the indexer replaces an existing key, while Add with a
	''' key already present throws ArgumentException.
	''' </summary>
	Private _RUPA As Hashtable
	Private _RUPB1 As Hashtable
	Private _RUPB2 As Hashtable
	Private _RUPB3 As Hashtable
	Private _RUPC As Hashtable
	''' <summary>
	''' The eight RUC tables, the five RUP tables and this _Ash table make fourteen per-feed inputs.
	''' Each has a _FID_ table and a _Total_FID_ Single with the same suffix further down.
	''' </summary>
	Private _Ash As Hashtable
	
	''' <summary>
	''' The trailing remarks name the clsFeed member each table corresponds to. Each field is still
	''' its own collection, so it holds entries only once something adds them to it.
	''' </summary>
	Private _EE_Intake As Hashtable 'clsFeed.EE_Intake
	Private _EE_Rumen_Degraded As Hashtable 'clsFeed.EE_Rumen_Degraded
	
	''' <summary>
	''' _kp and _Lipolysis have one kp_ and one Lipolysis_ MIN and MAX pair each, so there is a
	''' single pair of bounds per table, not one per feed.
	''' </summary>
	Private _kp As Hashtable 'clsFeed.kp
	Private _Lipolysis As Hashtable 'clsFeed.Lipolysis
	
	''' <summary>
	''' Looping over a Hashtable does not follow the order in which keys were added. Single addition
	''' depends on order, so a total built from one of these per-feed tables can differ in its last
	''' digits from one built in feed order.
	''' </summary>
	Private _FAI_C12_0 As Hashtable 'clsFeed.FAI_C12_0
	Private _FAI_C14_0 As Hashtable 'clsFeed.FAI_C14_0
	Private _FAI_C16_0 As Hashtable 'clsFeed.FAI_C16_0
	Private _FAI_C16_1 As Hashtable 'clsFeed.FAI_C16_1
	Private _FAI_C18_0 As Hashtable 'clsFeed.FAI_C18_0
	Private _FAI_C18_1_Trans As Hashtable 'clsFeed.FAI_C18_1_Trans
	Private _FAI_C18_1_Cis As Hashtable 'clsFeed.FAI_C18_1_Cis
	Private _FAI_C18_2 As Hashtable 'clsFeed.FAI_C18_2
	Private _FAI_C18_3 As Hashtable 'clsFeed.FAI_C18_3
	Private _FAI_Other As Hashtable 'clsFeed.FAI_Other
	
	''' <summary>
	''' This set holds the ten fatty-acid tables plus _FFA_Duodenal with no suffix, eleven in all.
	''' The later duodenal and absorbed sets name their eleventh member _TFA or _FA instead, so
	''' edits made by suffix pattern need care.
	''' </summary>
	Private _FFA_Duodenal_C12_0 As Hashtable
	Private _FFA_Duodenal_C14_0 As Hashtable
	Private _FFA_Duodenal_C16_0 As Hashtable
	Private _FFA_Duodenal_C16_1 As Hashtable
	Private _FFA_Duodenal_C18_0 As Hashtable
	Private _FFA_Duodenal_C18_1_Trans As Hashtable
	Private _FFA_Duodenal_C18_1_Cis As Hashtable
	Private _FFA_Duodenal_C18_2 As Hashtable
	Private _FFA_Duodenal_C18_3 As Hashtable
	Private _FFA_Duodenal_Other As Hashtable
	Private _FFA_Duodenal As Hashtable
	
	
	''' <summary>
	''' Glycerol and pigment follow their own chain: intake and degraded tables here, then _Glycerol
	''' and _Pigment tables, then absorbed tables and Single totals. This chain is kept apart from
	''' the fatty-acid sets.
	''' </summary>
	Private _Glycerol_Intake As Hashtable
	Private _Glycerol_Degraded As Hashtable
	
	Private _Pigment_Intake As Hashtable 'Concentration of pigment in corn and other feeds.
	Private _Pigment_Degraded As Hashtable 'Concentration of degraded pigment in corn and other feeds.
	
	'Assign variables to use AARD values based on Literature Source
	Private _UseAvgBactAAComp As Boolean
	''' <summary>
	''' An array declared with (10) has eleven elements, indices 0 to 10. Unlike the Hashtable
	''' fields, each array is created with the instance, and every element starts at 0.
	''' </summary>
	Private _AA_CW_Comp(10) As Single
	Private _AA_NCW_Comp(10) As Single
	Private _AA_Avg_Bact_Comp(10) As Single
	''' <summary>
	''' Each digestibility is one Single, while the matching composition is an eleven-element array.
	''' There is no digestibility field for each position.
	''' </summary>
	Private _AA_CW_Digestibility As Single
	Private _AA_NCW_Digestibility As Single
	
	'   Digestibility of True Protein in Microbes
	Private _Micro_RE_TP As Single
	''' <summary>
	''' _Micro_RE_TP and _Micro_RE_CW complete the Micro_RE_ group begun by _Micro_RE_Ash. Their MIN
	''' and MAX pairs are the last two in the bounds list.
	''' </summary>
	Private _Micro_RE_CW As Single
	
	' MISC Settings
	Private _Misc_Settings As String
	
	' Feed Indigestible Duodenal
	Private _FID_RUCA1 As Hashtable
	''' <summary>
	''' There are fourteen _FID_ tables, one for each per-feed input from _RUCA1 to _Ash, each
	''' carrying the same suffix.
	''' </summary>
	Private _FID_RUCA2 As Hashtable
	Private _FID_RUCA3 As Hashtable
	Private _FID_RUCA4 As Hashtable
	Private _FID_RUCB1 As Hashtable
	Private _FID_RUCB2 As Hashtable
	Private _FID_RUCB3 As Hashtable
	Private _FID_RUCC As Hashtable
	Private _FID_RUPA As Hashtable
	Private _FID_RUPB1 As Hashtable
	Private _FID_RUPB2 As Hashtable
	Private _FID_RUPB3 As Hashtable
	Private _FID_RUPC As Hashtable
	Private _FID_Ash As Hashtable
	
	''' <summary>
	''' There are fourteen Single totals, one per _FID_ table. Because they start at 0, a total read
	''' before anything is added to it gives 0 rather than an error.
	''' </summary>
	Private _Total_FID_RUCA1 As Single
	Private _Total_FID_RUCA2 As Single
	Private _Total_FID_RUCA3 As Single
	Private _Total_FID_RUCA4 As Single
	Private _Total_FID_RUCB1 As Single
	Private _Total_FID_RUCB2 As Single
	Private _Total_FID_RUCB3 As Single
	Private _Total_FID_RUCC As Single
	Private _Total_FID_RUPA As Single
	Private _Total_FID_RUPB1 As Single
	Private _Total_FID_RUPB2 As Single
	Private _Total_FID_RUPB3 As Single
	Private _Total_FID_RUPC As Single
	Private _Total_FID_Ash As Single
	
	'ether extract escaping the rumen
	Private _EE_Escape As Hashtable
	''' <summary>
	''' _EE_Escape and _EE_Absorbed are per-feed tables, with _Total_EE_Escape and
	''' _Total_EE_Absorbed as their Single totals. None of the four has a MIN and MAX pair in the
	''' bounds list.
	''' </summary>
	Private _EE_Absorbed As Hashtable
	Private _Total_EE_Escape As Single
	Private _Total_EE_Absorbed As Single
	
	'Duodenal C12:0 components from feed and output total
	Private _FeedDuodenal_C12_0 As Hashtable
	''' <summary>
	''' These are eleven tables: the ten fatty acids plus _FeedDuodenal_TFA.
	''' </summary>
	Private _FeedDuodenal_C14_0 As Hashtable
	Private _FeedDuodenal_C16_0 As Hashtable
	Private _FeedDuodenal_C16_1 As Hashtable
	Private _FeedDuodenal_C18_0 As Hashtable
	Private _FeedDuodenal_C18_1_Trans As Hashtable
	Private _FeedDuodenal_C18_1_Cis As Hashtable
	Private _FeedDuodenal_C18_2 As Hashtable
	Private _FeedDuodenal_C18_3 As Hashtable
	Private _FeedDuodenal_Other As Hashtable
	Private _FeedDuodenal_TFA As Hashtable
	
	''' <summary>
	''' Totals are Single and hold about seven significant digits. For example, 16777216 + 1 stays
	''' 16777216, so small per-feed amounts added to a large running total can be lost.
	''' </summary>
	Private _Total_FeedDuodenal_C12_0 As Single
	Private _Total_FeedDuodenal_C14_0 As Single
	Private _Total_FeedDuodenal_C16_0 As Single
	Private _Total_FeedDuodenal_C16_1 As Single
	Private _Total_FeedDuodenal_C18_0 As Single
	Private _Total_FeedDuodenal_C18_1_Trans As Single
	Private _Total_FeedDuodenal_C18_1_Cis As Single
	Private _Total_FeedDuodenal_C18_2 As Single
	Private _Total_FeedDuodenal_C18_3 As Single
	Private _Total_FeedDuodenal_Other As Single
	Private _Total_FeedDuodenal_TFA As Single
	
	'Free Fatty Acids at the Duodenum and other Duodenal outputs by EE categories.
	Private _Duodenal_C12_0 As Hashtable
	''' <summary>
	''' This set ends in _Duodenal_FA, where the feed-duodenal set above ends in _TFA. The two sets
	''' therefore cannot be matched by a single suffix replacement.
	''' </summary>
	Private _Duodenal_C14_0 As Hashtable
	Private _Duodenal_C16_0 As Hashtable
	Private _Duodenal_C16_1 As Hashtable
	Private _Duodenal_C18_0 As Hashtable
	Private _Duodenal_C18_1_Trans As Hashtable
	Private _Duodenal_C18_1_Cis As Hashtable
	Private _Duodenal_C18_2 As Hashtable
	Private _Duodenal_C18_3 As Hashtable
	Private _Duodenal_Other As Hashtable
	Private _Duodenal_FA As Hashtable
	
	''' <summary>
	''' There is one Single total per _Duodenal_ table, eleven in all, with the same suffixes.
	''' </summary>
	Private _Total_Duodenal_C12_0 As Single
	Private _Total_Duodenal_C14_0 As Single
	Private _Total_Duodenal_C16_0 As Single
	Private _Total_Duodenal_C16_1 As Single
	Private _Total_Duodenal_C18_0 As Single
	Private _Total_Duodenal_C18_1_Trans As Single
	Private _Total_Duodenal_C18_1_Cis As Single
	Private _Total_Duodenal_C18_2 As Single
	Private _Total_Duodenal_C18_3 As Single
	Private _Total_Duodenal_Other As Single
	Private _Total_Duodenal_FA As Single
	
	''' <summary>
	''' These are per-feed glycerol and pigment tables kept beside the duodenal fatty-acid sets.
	''' Their totals are the next two fields.
	''' </summary>
	Private _Glycerol As Hashtable
	Private _Pigment As Hashtable
	
	''' <summary>
	''' These totals are named _TotalGlycerol and _TotalPigment, without the underscore after Total
	''' used elsewhere, so a search for "_Total_" does not find them.
	''' </summary>
	Private _TotalGlycerol As Single
	Private _TotalPigment As Single
	
	'Absorbed Feed and FFA values
	Private _FeedAbsorbed_C12_0 As Hashtable
	''' <summary>
	''' These are eleven per-feed absorbed tables, the ten fatty acids plus _FeedAbsorbed_FA, and
	''' eleven Single totals follow them.
	''' </summary>
	Private _FeedAbsorbed_C14_0 As Hashtable
	Private _FeedAbsorbed_C16_0 As Hashtable
	Private _FeedAbsorbed_C16_1 As Hashtable
	Private _FeedAbsorbed_C18_0 As Hashtable
	Private _FeedAbsorbed_C18_1_Trans As Hashtable
	Private _FeedAbsorbed_C18_1_Cis As Hashtable
	Private _FeedAbsorbed_C18_2 As Hashtable
	Private _FeedAbsorbed_C18_3 As Hashtable
	Private _FeedAbsorbed_Other As Hashtable
	Private _FeedAbsorbed_FA As Hashtable
	
	Private _Total_FeedAbsorbed_C12_0 As Single
	Private _Total_FeedAbsorbed_C14_0 As Single
	Private _Total_FeedAbsorbed_C16_0 As Single
	Private _Total_FeedAbsorbed_C16_1 As Single
	Private _Total_FeedAbsorbed_C18_0 As Single
	Private _Total_FeedAbsorbed_C18_1_Trans As Single
	Private _Total_FeedAbsorbed_C18_1_Cis As Single
	Private _Total_FeedAbsorbed_C18_2 As Single
	Private _Total_FeedAbsorbed_C18_3 As Single
	Private _Total_FeedAbsorbed_Other As Single
	Private _Total_FeedAbsorbed_FA As Single
	
	''' <summary>
	''' The FFA absorbed tables repeat the same eleven suffixes, so each _FFA_Absorbed_ table lines
	''' up by name with the _FeedAbsorbed_ table of the same suffix.
	''' </summary>
	Private _FFA_Absorbed_C12_0 As Hashtable
	Private _FFA_Absorbed_C14_0 As Hashtable
	Private _FFA_Absorbed_C16_0 As Hashtable
	Private _FFA_Absorbed_C16_1 As Hashtable
	Private _FFA_Absorbed_C18_0 As Hashtable
	Private _FFA_Absorbed_C18_1_Trans As Hashtable
	Private _FFA_Absorbed_C18_1_Cis As Hashtable
	Private _FFA_Absorbed_C18_2 As Hashtable
	Private _FFA_Absorbed_C18_3 As Hashtable
	Private _FFA_Absorbed_Other As Hashtable
	Private _FFA_Absorbed_FA As Hashtable
	
	Private _Total_FFA_Absorbed_C12_0 As Single
	Private _Total_FFA_Absorbed_C14_0 As Single
	Private _Total_FFA_Absorbed_C16_0 As Single
	Private _Total_FFA_Absorbed_C16_1 As Single
	Private _Total_FFA_Absorbed_C18_0 As Single
	Private _Total_FFA_Absorbed_C18_1_Trans As Single
	Private _Total_FFA_Absorbed_C18_1_Cis As Single
	Private _Total_FFA_Absorbed_C18_2 As Single
	Private _Total_FFA_Absorbed_C18_3 As Single
	Private _Total_FFA_Absorbed_Other As Single
	Private _Total_FFA_Absorbed_FA As Single
	
	'Absorbed feed and ffa together
	Private _Absorbed_C12_0 As Hashtable
	Private _Absorbed_C14_0 As Hashtable
	Private _Absorbed_C16_0 As Hashtable
	Private _Absorbed_C16_1 As Hashtable
	Private _Absorbed_C18_0 As Hashtable
	Private _Absorbed_C18_1_Trans As Hashtable
	Private _Absorbed_C18_1_Cis As Hashtable
	Private _Absorbed_C18_2 As Hashtable
	Private _Absorbed_C18_3 As Hashtable
	Private _Absorbed_Other As Hashtable
	Private _Absorbed_FA As Hashtable
	
	''' <summary>
	''' There are eleven Single totals, one per _Absorbed_ table, in the same suffix order.
	''' </summary>
	Private _Total_Absorbed_C12_0 As Single
	Private _Total_Absorbed_C14_0 As Single
	Private _Total_Absorbed_C16_0 As Single
	Private _Total_Absorbed_C16_1 As Single
	Private _Total_Absorbed_C18_0 As Single
	Private _Total_Absorbed_C18_1_Trans As Single
	Private _Total_Absorbed_C18_1_Cis As Single
	Private _Total_Absorbed_C18_2 As Single
	Private _Total_Absorbed_C18_3 As Single
	Private _Total_Absorbed_Other As Single
	Private _Total_Absorbed_FA As Single
	
	''' <summary>
	''' The glycerol and pigment absorbed tables are kept apart from the _Absorbed_ fatty-acid set.
	''' Their totals are named _TotalGlycerol_Absorbed and _TotalPigment_Absorbed.
	''' </summary>
	Private _Glycerol_Absorbed As Hashtable
	Private _Pigment_Absorbed As Hashtable
	
	Private _TotalGlycerol_Absorbed As Single
	Private _TotalPigment_Absorbed As Single
	
	''' <summary>
	''' These ratios are Single, so a zero denominator never throws. 0/0 gives NaN and a positive
	''' value over 0 gives positive infinity, and either one then spreads into every later sum or
	''' share that uses it.
	''' </summary>
	Private _Apparent_Absorption_C12_0 As Single
	Private _Apparent_Absorption_C14_0 As Single
	Private _Apparent_Absorption_C16_0 As Single
	Private _Apparent_Absorption_C16_1 As Single
	Private _Apparent_Absorption_C18_0 As Single
	Private _Apparent_Absorption_C18_1_Trans As Single
	Private _Apparent_Absorption_C18_1_Cis As Single
	Private _Apparent_Absorption_C18_2 As Single
	Private _Apparent_Absorption_C18_3 As Single
	Private _Apparent_Absorption_Other As Single
	Private _Apparent_Absorption_FA As Single
	''' <summary>
	''' The glycerol and pigment ratios sit beside the ten fatty acids and _FA, making thirteen
	''' apparent absorption fields.
	''' </summary>
	Private _Apparent_Absorption_Glycerol As Single
	Private _Apparent_Absorption_Pigment As Single
	
	''' <summary>
	''' This is one Single for the whole ration. No per-feed table of the same name is declared
	''' beside it.
	''' </summary>
	Private _Total_EE_Flow As Single
	
	'weighted average of compositions of bile (F), bacteria (M) and derived from feed (D)
	'"flow" is used instead of "composition" in naming for clarity
	Private _FA_Duodenal_Comp_C12_0 As Single
	''' <summary>
	''' There are ten composition fields, one per fatty acid. Unlike the _EE_Duodenal_Comp_ set
	''' below, this set has no glycerol, pigment or total member.
	''' </summary>
	Private _FA_Duodenal_Comp_C14_0 As Single
	Private _FA_Duodenal_Comp_C16_0 As Single
	Private _FA_Duodenal_Comp_C16_1 As Single
	Private _FA_Duodenal_Comp_C18_0 As Single
	Private _FA_Duodenal_Comp_C18_1_Trans As Single
	Private _FA_Duodenal_Comp_C18_1_Cis As Single
	Private _FA_Duodenal_Comp_C18_2 As Single
	Private _FA_Duodenal_Comp_C18_3 As Single
	Private _FA_Duodenal_Comp_Other As Single
	
	
	
	''' <summary>
	''' With no flow at all, each share here is 0/0 and comes out NaN, not 0.
	''' </summary>
	Private _EE_Duodenal_Comp_C12_0 As Single
	Private _EE_Duodenal_Comp_C14_0 As Single
	Private _EE_Duodenal_Comp_C16_0 As Single
	Private _EE_Duodenal_Comp_C16_1 As Single
	Private _EE_Duodenal_Comp_C18_0 As Single
	Private _EE_Duodenal_Comp_C18_1_Trans As Single
	Private _EE_Duodenal_Comp_C18_1_Cis As Single
	Private _EE_Duodenal_Comp_C18_2 As Single
	Private _EE_Duodenal_Comp_C18_3 As Single
	Private _EE_Duodenal_Comp_Other As Single
	''' <summary>
	''' Glycerol and pigment join the ten fatty acids here, making twelve shares in this set.
	''' </summary>
	Private _EE_Duodenal_Comp_Glycerol As Single
	Private _EE_Duodenal_Comp_Pigment As Single
	
	''' <summary>
	''' This set has no Pigment member, unlike the _EE_Duodenal_Comp_ set above. Its members
	''' therefore cover the fatty acids and glycerol only.
	''' </summary>
	Private _EE_wo_Pigment_Duodenal_Comp_C12_0 As Single
	Private _EE_wo_Pigment_Duodenal_Comp_C14_0 As Single
	Private _EE_wo_Pigment_Duodenal_Comp_C16_0 As Single
	Private _EE_wo_Pigment_Duodenal_Comp_C16_1 As Single
	Private _EE_wo_Pigment_Duodenal_Comp_C18_0 As Single
	Private _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans As Single
	Private _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis As Single
	Private _EE_wo_Pigment_Duodenal_Comp_C18_2 As Single
	Private _EE_wo_Pigment_Duodenal_Comp_C18_3 As Single
	Private _EE_wo_Pigment_Duodenal_Comp_Other As Single
	''' <summary>
	''' Glycerol closes this eleven-member set.
	''' </summary>
	Private _EE_wo_Pigment_Duodenal_Comp_Glycerol As Single
	
	''' <summary>
	''' The absorbed FC parts are TP, CW, NA, CHO, three EE fields and Ash. Sugar and StarchLike
	''' from the RE coefficients have no absorbed counterpart here.
	''' </summary>
	Private _FC_Abs_TP As Single
	Private _FC_Abs_CW As Single
	Private _FC_Abs_NA As Single
	Private _FC_Abs_CHO As Single
	
	''' <summary>
	''' Each of the FC, NFC and Micro groups carries three EE absorption fields: one without the fat
	''' model, one with it, and one plain. Nothing in the declarations ties the plain field to
	''' either of the other two.
	''' </summary>
	Private _FC_Abs_EE_wo_FatModel As Single
	Private _FC_Abs_EE_w_FatModel As Single
	Private _FC_Abs_EE As Single
	
	Private _FC_Abs_Ash As Single
	
	''' <summary>
	''' The NFC absorbed set mirrors the FC set field for field.
	''' </summary>
	Private _NFC_Abs_TP As Single
	Private _NFC_Abs_CW As Single
	Private _NFC_Abs_NA As Single
	Private _NFC_Abs_CHO As Single
	
	Private _NFC_Abs_EE_wo_FatModel As Single
	Private _NFC_Abs_EE_w_FatModel As Single
	Private _NFC_Abs_EE As Single
	
	Private _NFC_Abs_Ash As Single
	
	''' <summary>
	''' The Micro absorbed set has the same eight fields, even though Micro_RE_ coefficients exist
	''' only for TP, CW and Ash.
	''' </summary>
	Private _Micro_Abs_TP As Single
	Private _Micro_Abs_CW As Single
	Private _Micro_Abs_NA As Single
	Private _Micro_Abs_CHO As Single
	
	Private _Micro_Abs_EE_wo_FatModel As Single
	Private _Micro_Abs_EE_w_FatModel As Single
	Private _Micro_Abs_EE As Single
	
	Private _Micro_Abs_Ash As Single
	
	''' <summary>
	''' The breakdown and absorption sets for FC, NFC and Micro list glycerol but not pigment.
	''' Pigment has its own fields instead, such as _Pigment_Flow and _Pigment_Abs.
	''' </summary>
	Private _FC_EE_Brk_Flow_C12_0 As Single
	Private _FC_EE_Brk_Flow_C14_0 As Single
	Private _FC_EE_Brk_Flow_C16_0 As Single
	Private _FC_EE_Brk_Flow_C16_1 As Single
	Private _FC_EE_Brk_Flow_C18_0 As Single
	Private _FC_EE_Brk_Flow_C18_1_Trans As Single
	Private _FC_EE_Brk_Flow_C18_1_Cis As Single
	Private _FC_EE_Brk_Flow_C18_2 As Single
	Private _FC_EE_Brk_Flow_C18_3 As Single
	Private _FC_EE_Brk_Flow_Other As Single
	''' <summary>
	''' Glycerol closes each breakdown set, so FC, NFC and Micro each have eleven members.
	''' </summary>
	Private _FC_EE_Brk_Flow_Glycerol As Single
	
	Private _NFC_EE_Brk_Flow_C12_0 As Single
	Private _NFC_EE_Brk_Flow_C14_0 As Single
	Private _NFC_EE_Brk_Flow_C16_0 As Single
	Private _NFC_EE_Brk_Flow_C16_1 As Single
	Private _NFC_EE_Brk_Flow_C18_0 As Single
	Private _NFC_EE_Brk_Flow_C18_1_Trans As Single
	Private _NFC_EE_Brk_Flow_C18_1_Cis As Single
	Private _NFC_EE_Brk_Flow_C18_2 As Single
	Private _NFC_EE_Brk_Flow_C18_3 As Single
	Private _NFC_EE_Brk_Flow_Other As Single
	Private _NFC_EE_Brk_Flow_Glycerol As Single
	
	Private _Micro_EE_Brk_Flow_C12_0 As Single
	Private _Micro_EE_Brk_Flow_C14_0 As Single
	Private _Micro_EE_Brk_Flow_C16_0 As Single
	Private _Micro_EE_Brk_Flow_C16_1 As Single
	Private _Micro_EE_Brk_Flow_C18_0 As Single
	Private _Micro_EE_Brk_Flow_C18_1_Trans As Single
	Private _Micro_EE_Brk_Flow_C18_1_Cis As Single
	Private _Micro_EE_Brk_Flow_C18_2 As Single
	Private _Micro_EE_Brk_Flow_C18_3 As Single
	Private _Micro_EE_Brk_Flow_Other As Single
	Private _Micro_EE_Brk_Flow_Glycerol As Single
	
	''' <summary>
	''' Names such as _FC_Abs_C12_0 and _FC_Abs_CHO differ only after the letter C, so a mistyped
	''' suffix still compiles against the wrong field. Each of these sets has eleven members ending
	''' with glycerol.
	''' </summary>
	Private _FC_Abs_C12_0 As Single
	Private _FC_Abs_C14_0 As Single
	Private _FC_Abs_C16_0 As Single
	Private _FC_Abs_C16_1 As Single
	Private _FC_Abs_C18_0 As Single
	Private _FC_Abs_C18_1_Trans As Single
	Private _FC_Abs_C18_1_Cis As Single
	Private _FC_Abs_C18_2 As Single
	Private _FC_Abs_C18_3 As Single
	Private _FC_Abs_Other As Single
	Private _FC_Abs_Glycerol As Single
	
	Private _NFC_Abs_C12_0 As Single
	Private _NFC_Abs_C14_0 As Single
	Private _NFC_Abs_C16_0 As Single
	Private _NFC_Abs_C16_1 As Single
	Private _NFC_Abs_C18_0 As Single
	Private _NFC_Abs_C18_1_Trans As Single
	Private _NFC_Abs_C18_1_Cis As Single
	Private _NFC_Abs_C18_2 As Single
	Private _NFC_Abs_C18_3 As Single
	Private _NFC_Abs_Other As Single
	Private _NFC_Abs_Glycerol As Single
	
	Private _Micro_Abs_C12_0 As Single
	Private _Micro_Abs_C14_0 As Single
	Private _Micro_Abs_C16_0 As Single
	Private _Micro_Abs_C16_1 As Single
	Private _Micro_Abs_C18_0 As Single
	Private _Micro_Abs_C18_1_Trans As Single
	Private _Micro_Abs_C18_1_Cis As Single
	Private _Micro_Abs_C18_2 As Single
	Private _Micro_Abs_C18_3 As Single
	Private _Micro_Abs_Other As Single
	Private _Micro_Abs_Glycerol As Single
	
	' C12_0 is used instead of C12:0, etc. in names
	Private _C12_0_Flow As Single
	''' <summary>
	''' Here the acid comes first in the name, as in _C12_0_Flow, and the last acid is _C_Other_Flow
	''' rather than _Other_Flow. These fields therefore do not follow the suffix pattern of the
	''' other sets.
	''' </summary>
	Private _C14_0_Flow As Single
	Private _C16_0_Flow As Single
	Private _C16_1_Flow As Single
	Private _C18_0_Flow As Single
	Private _C18_1_Trans_Flow As Single
	Private _C18_1_Cis_Flow As Single
	Private _C18_2_Flow As Single
	Private _C18_3_Flow As Single
	Private _C_Other_Flow As Single
	Private _Glycerol_Flow As Single
	Private _Pigment_Flow As Single
	
	''' <summary>
	''' These are the absorbed counterparts of the twelve flows above, in the same name order,
	''' including _Glycerol_Abs and _Pigment_Abs.
	''' </summary>
	Private _C12_0_Abs As Single
	Private _C14_0_Abs As Single
	Private _C16_0_Abs As Single
	Private _C16_1_Abs As Single
	Private _C18_0_Abs As Single
	Private _C18_1_Trans_Abs As Single
	Private _C18_1_Cis_Abs As Single
	Private _C18_2_Abs As Single
	Private _C18_3_Abs As Single
	Private _C_Other_Abs As Single
	Private _Glycerol_Abs As Single
	Private _Pigment_Abs As Single 'Pigment absorbed
	
	
	''' <summary>
	''' These are four ration-level ash Singles, and none of them has a MIN and MAX pair in the
	''' bounds list.
	''' </summary>
	Private _Total_Bact_Ash As Single
	Private _Feed_Available_Ash As Single
	Private _Feed_Digested_Ash As Single
	Private _Micro_Digested_Ash As Single
	
	''' <summary>
	''' These are eleven-slot flow arrays for cell wall, non-cell wall and bacteria. They start at
	''' all zeros and run parallel to the eleven-slot composition arrays above.
	''' </summary>
	Private _AA_CW_Flow(10) As Single
	Private _AA_NCW_Flow(10) As Single
	Private _AA_Bact_Flow(10) As Single
	
	''' <summary>
	''' There are ten per-feed tables, one per named amino acid, in the order MET, LYS, ARG, THR,
	''' LEU, ILE, VAL, HIS, PHE, TRP. The arrays beside them have eleven slots, and nothing in the
	''' declarations fixes which array index goes with which table.
	''' </summary>
	Private _Feed_MET_Flow As Hashtable
	Private _Feed_LYS_Flow As Hashtable
	Private _Feed_ARG_Flow As Hashtable
	Private _Feed_THR_Flow As Hashtable
	Private _Feed_LEU_Flow As Hashtable
	Private _Feed_ILE_Flow As Hashtable
	Private _Feed_VAL_Flow As Hashtable
	Private _Feed_HIS_Flow As Hashtable
	Private _Feed_PHE_Flow As Hashtable
	Private _Feed_TRP_Flow As Hashtable
	
	''' <summary>
	''' _AA_Feed_Flow and _AA_Flow are eleven-slot arrays, while _AA_Total_Flow is a lone Single
	''' with no index.
	''' </summary>
	Private _AA_Feed_Flow(10) As Single
	Private _AA_Flow(10) As Single
	Private _AA_Total_Flow As Single
	
	
	''' <summary>
	''' The absorbed arrays mirror the three flow arrays, with eleven slots each.
	''' </summary>
	Private _AA_CW_Abs(10) As Single
	Private _AA_NCW_Abs(10) As Single
	Private _AA_Bact_Abs(10) As Single
	
	''' <summary>
	''' The absorbed tables use the same ten amino acids in the same order as the flow tables.
	''' </summary>
	Private _Feed_MET_Abs As Hashtable
	Private _Feed_LYS_Abs As Hashtable
	Private _Feed_ARG_Abs As Hashtable
	Private _Feed_THR_Abs As Hashtable
	Private _Feed_LEU_Abs As Hashtable
	Private _Feed_ILE_Abs As Hashtable
	Private _Feed_VAL_Abs As Hashtable
	Private _Feed_HIS_Abs As Hashtable
	Private _Feed_PHE_Abs As Hashtable
	Private _Feed_TRP_Abs As Hashtable
	
	''' <summary>
	''' These follow the same layout as the flow totals: two eleven-slot arrays and one Single.
	''' </summary>
	Private _AA_Feed_Abs(10) As Single
	Private _AA_Abs(10) As Single
	Private _AA_Total_Abs As Single
	
	''' <summary>
	''' Dim at class level declares a Private field here. The string is Nothing until it is first
	''' assigned.
	''' </summary>
	Dim BadInputs As String
	
	'Define initial values for certain coefficients based on literature sources.
	Private Rumen_FFA_Digestibility_C12_0_MIN As Single
	''' <summary>
	''' Each MIN has no initializer and so starts at 0, and each MAX starts at 100000. These are
	''' ordinary instance fields, not Const, so every instance has its own pair and code in the
	''' class can change them after construction.
	''' </summary>
	Private Rumen_FFA_Digestibility_C12_0_MAX As Single = 100000
	Private Rumen_FFA_Digestibility_C14_0_MIN As Single
	Private Rumen_FFA_Digestibility_C14_0_MAX As Single = 100000
	Private Rumen_FFA_Digestibility_C16_0_MIN As Single
	Private Rumen_FFA_Digestibility_C16_0_MAX As Single = 100000
	Private Rumen_FFA_Digestibility_C16_1_MIN As Single
	Private Rumen_FFA_Digestibility_C16_1_MAX As Single = 100000
	Private Rumen_FFA_Digestibility_C18_0_MIN As Single
	Private Rumen_FFA_Digestibility_C18_0_MAX As Single = 100000
	Private Rumen_FFA_Digestibility_C18_1_Trans_MIN As Single
	Private Rumen_FFA_Digestibility_C18_1_Trans_MAX As Single = 100000
	Private Rumen_FFA_Digestibility_C18_1_Cis_MIN As Single
	Private Rumen_FFA_Digestibility_C18_1_Cis_MAX As Single = 100000
	Private Rumen_FFA_Digestibility_C18_2_MIN As Single
	Private Rumen_FFA_Digestibility_C18_2_MAX As Single = 100000
	Private Rumen_FFA_Digestibility_C18_3_MIN As Single
	Private Rumen_FFA_Digestibility_C18_3_MAX As Single = 100000
	Private Rumen_FFA_Digestibility_Other_MIN As Single
	Private Rumen_FFA_Digestibility_Other_MAX As Single = 100000
	Private ID_Glycerol_MIN As Single
	Private ID_Glycerol_MAX As Single = 100000
	''' <summary>
	''' The pairs follow the order of the fields they are named after. They run from the rumen FFA
	''' digestibilities through the coefficients and per-feed tables to the amino-acid values.
	''' </summary>
	Private ID_Pigment_MIN As Single
	Private ID_Pigment_MAX As Single = 100000
	Private FC_RE_TP_MIN As Single
	Private FC_RE_TP_MAX As Single = 100000
	Private FC_RE_CW_MIN As Single
	Private FC_RE_CW_MAX As Single = 100000
	Private FC_RE_NA_MIN As Single
	Private FC_RE_NA_MAX As Single = 100000
	Private FC_RE_Sugar_MIN As Single
	Private FC_RE_Sugar_MAX As Single = 100000
	Private FC_RE_StarchLike_MIN As Single
	Private FC_RE_StarchLike_MAX As Single = 100000
	Private FC_RE_CHO_MIN As Single
	Private FC_RE_CHO_MAX As Single = 100000
	Private FC_RE_EE_MIN As Single
	Private FC_RE_EE_MAX As Single = 100000
	Private FC_RE_Ash_MIN As Single
	Private FC_RE_Ash_MAX As Single = 100000
	Private NFC_RE_TP_MIN As Single
	Private NFC_RE_TP_MAX As Single = 100000
	Private NFC_RE_CW_MIN As Single
	Private NFC_RE_CW_MAX As Single = 100000
	Private NFC_RE_NA_MIN As Single
	Private NFC_RE_NA_MAX As Single = 100000
	Private NFC_RE_Sugar_MIN As Single
	Private NFC_RE_Sugar_MAX As Single = 100000
	Private NFC_RE_StarchLike_MIN As Single
	Private NFC_RE_StarchLike_MAX As Single = 100000
	Private NFC_RE_CHO_MIN As Single
	Private NFC_RE_CHO_MAX As Single = 100000
	Private NFC_RE_EE_MIN As Single
	Private NFC_RE_EE_MAX As Single = 100000
	Private NFC_RE_Ash_MIN As Single
	Private NFC_RE_Ash_MAX As Single = 100000
	Private Micro_RE_Ash_MIN As Single
	Private Micro_RE_Ash_MAX As Single = 100000
	Private FC_ID_TP_MIN As Single
	Private FC_ID_TP_MAX As Single = 100000
	Private NFC_ID_TP_MIN As Single
	Private NFC_ID_TP_MAX As Single = 100000
	Private FC_ID_BNA_MIN As Single
	Private FC_ID_BNA_MAX As Single = 100000
	Private NFC_ID_BNA_MIN As Single
	Private NFC_ID_BNA_MAX As Single = 100000
	Private FC_ID_CW_MIN As Single
	Private FC_ID_CW_MAX As Single = 100000
	Private NFC_ID_CW_MIN As Single
	Private NFC_ID_CW_MAX As Single = 100000
	Private FC_ID_CHO_MIN As Single
	Private FC_ID_CHO_MAX As Single = 100000
	Private NFC_ID_CHO_MIN As Single
	Private NFC_ID_CHO_MAX As Single = 100000
	Private FC_ID_Fat_MIN As Single
	Private FC_ID_Fat_MAX As Single = 100000
	Private NFC_ID_Fat_MIN As Single
	Private NFC_ID_Fat_MAX As Single = 100000
	Private FC_ID_Ash_MIN As Single
	Private FC_ID_Ash_MAX As Single = 100000
	Private NFC_ID_Ash_MIN As Single
	Private NFC_ID_Ash_MAX As Single = 100000
	Private Total_Feed_Ash_MIN As Single
	Private Total_Feed_Ash_MAX As Single = 100000
	Private Feed_ID_Ash_MIN As Single
	Private Feed_ID_Ash_MAX As Single = 100000
	''' <summary>
	''' Each per-feed table gets a single MIN and MAX pair, not one pair per feed or per key.
	''' </summary>
	Private RUCA1_MIN As Single
	Private RUCA1_MAX As Single = 100000
	Private RUCA2_MIN As Single
	Private RUCA2_MAX As Single = 100000
	Private RUCA3_MIN As Single
	Private RUCA3_MAX As Single = 100000
	Private RUCA4_MIN As Single
	Private RUCA4_MAX As Single = 100000
	Private RUCB1_MIN As Single
	Private RUCB1_MAX As Single = 100000
	Private RUCB2_MIN As Single
	Private RUCB2_MAX As Single = 100000
	Private RUCB3_MIN As Single
	Private RUCB3_MAX As Single = 100000
	Private RUCC_MIN As Single
	Private RUCC_MAX As Single = 100000
	Private RUPA_MIN As Single
	Private RUPA_MAX As Single = 100000
	Private RUPB1_MIN As Single
	Private RUPB1_MAX As Single = 100000
	Private RUPB2_MIN As Single
	Private RUPB2_MAX As Single = 100000
	Private RUPB3_MIN As Single
	Private RUPB3_MAX As Single = 100000
	Private RUPC_MIN As Single
	Private RUPC_MAX As Single = 100000
	Private Ash_MIN As Single
	Private Ash_MAX As Single = 100000
	''' <summary>
	''' Bounds exist for the EE intake, rumen-degraded, kp and lipolysis tables. The _EE_Escape and
	''' _EE_Absorbed tables have none.
	''' </summary>
	Private EE_Intake_MIN As Single
	Private EE_Intake_MAX As Single = 100000
	Private EE_Rumen_Degraded_MIN As Single
	Private EE_Rumen_Degraded_MAX As Single = 100000
	Private kp_MIN As Single
	Private kp_MAX As Single = 100000
	Private Lipolysis_MIN As Single
	Private Lipolysis_MAX As Single = 100000
	Private FAI_C12_0_MIN As Single
	Private FAI_C12_0_MAX As Single = 100000
	Private FAI_C14_0_MIN As Single
	Private FAI_C14_0_MAX As Single = 100000
	Private FAI_C16_0_MIN As Single
	Private FAI_C16_0_MAX As Single = 100000
	Private FAI_C16_1_MIN As Single
	Private FAI_C16_1_MAX As Single = 100000
	Private FAI_C18_0_MIN As Single
	Private FAI_C18_0_MAX As Single = 100000
	Private FAI_C18_1_Trans_MIN As Single
	Private FAI_C18_1_Trans_MAX As Single = 100000
	Private FAI_C18_1_Cis_MIN As Single
	Private FAI_C18_1_Cis_MAX As Single = 100000
	Private FAI_C18_2_MIN As Single
	Private FAI_C18_2_MAX As Single = 100000
	Private FAI_C18_3_MIN As Single
	Private FAI_C18_3_MAX As Single = 100000
	Private FAI_Other_MIN As Single
	Private FAI_Other_MAX As Single = 100000
	Private FFA_Duodenal_C12_0_MIN As Single
	Private FFA_Duodenal_C12_0_MAX As Single = 100000
	Private FFA_Duodenal_C14_0_MIN As Single
	Private FFA_Duodenal_C14_0_MAX As Single = 100000
	Private FFA_Duodenal_C16_0_MIN As Single
	Private FFA_Duodenal_C16_0_MAX As Single = 100000
	Private FFA_Duodenal_C16_1_MIN As Single
	Private FFA_Duodenal_C16_1_MAX As Single = 100000
	Private FFA_Duodenal_C18_0_MIN As Single
	Private FFA_Duodenal_C18_0_MAX As Single = 100000
	Private FFA_Duodenal_C18_1_Trans_MIN As Single
	Private FFA_Duodenal_C18_1_Trans_MAX As Single = 100000
	Private FFA_Duodenal_C18_1_Cis_MIN As Single
	Private FFA_Duodenal_C18_1_Cis_MAX As Single = 100000
	Private FFA_Duodenal_C18_2_MIN As Single
	Private FFA_Duodenal_C18_2_MAX As Single = 100000
	Private FFA_Duodenal_C18_3_MIN As Single
	Private FFA_Duodenal_C18_3_MAX As Single = 100000
	Private FFA_Duodenal_Other_MIN As Single
	Private FFA_Duodenal_Other_MAX As Single = 100000
	Private FFA_Duodenal_MIN As Single
	Private FFA_Duodenal_MAX As Single = 100000
	Private Glycerol_Intake_MIN As Single
	Private Glycerol_Intake_MAX As Single = 100000
	Private Glycerol_Degraded_MIN As Single
	Private Glycerol_Degraded_MAX As Single = 100000
	Private Pigment_Intake_MIN As Single
	Private Pigment_Intake_MAX As Single = 100000
	Private Pigment_Degraded_MIN As Single
	Private Pigment_Degraded_MAX As Single = 100000
	''' <summary>
	''' AA_CW_Comp, AA_NCW_Comp and AA_Avg_Bact_Comp each have one Single pair, even though the
	''' fields they are named after are eleven-element arrays.
	''' </summary>
	Private AA_CW_Comp_MIN As Single
	Private AA_CW_Comp_MAX As Single = 100000
	Private AA_NCW_Comp_MIN As Single
	Private AA_NCW_Comp_MAX As Single = 100000
	Private AA_Avg_Bact_Comp_MIN As Single
	Private AA_Avg_Bact_Comp_MAX As Single = 100000
	Private AA_CW_Digestibility_MIN As Single
	Private AA_CW_Digestibility_MAX As Single = 100000
	Private AA_NCW_Digestibility_MIN As Single
	Private AA_NCW_Digestibility_MAX As Single = 100000
	''' <summary>
	''' The Micro_RE_TP and Micro_RE_CW pairs come last, apart from the Micro_RE_Ash pair. This
	''' matches where their fields are declared.
	''' </summary>
	Private Micro_RE_TP_MIN As Single
	Private Micro_RE_TP_MAX As Single = 100000
	Private Micro_RE_CW_MIN As Single
	Private Micro_RE_CW_MAX As Single = 100000
	
End Class
