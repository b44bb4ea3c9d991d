''' <summary>
''' Holds a fixed copy of the results that a Cattle_Class_Library.clsFecal object exposes, so
''' callers can read those numbers later without going back to that object. The only constructor
''' reads each result property of the source once and stores it in a private Single field with the
''' same name and a leading underscore. Each public ReadOnly property then returns its field
''' unchanged. Only the constructor writes the fields, so every value stays as it was when New ran,
''' and nothing here derives, checks or rounds any number. To get figures that reflect later changes
''' in the source, build a new instance.
''' </summary>
Public Class clsCR_Fecal
#Region "Public Variable Declarations"

    ''' <summary>
    ''' Returns the copy of the source's Total_FF_RUCA1 taken in the constructor. Like every
    ''' property in this class it has only a getter, so code outside the class cannot change the
    ''' value after construction.
    ''' </summary>
    Public ReadOnly Property Total_FF_RUCA1() As Single
        Get
            Return _Total_FF_RUCA1
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCA2() As Single
        Get
            Return _Total_FF_RUCA2
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCA3() As Single
        Get
            Return _Total_FF_RUCA3
        End Get
    End Property
    ''' <summary>
    ''' The RUCA group has four numbered members and the RUCB group below has three. The constructor
    ''' copies exactly these members, so a member added to the source later must also get a property
    ''' here, a backing field and an assignment in New, or it is never exposed.
    ''' </summary>
    Public ReadOnly Property Total_FF_RUCA4() As Single
        Get
            Return _Total_FF_RUCA4
        End Get
    End Property

    ''' <summary>
    ''' These are the three numbered RUCB members, copied one for one from the source. Their order
    ''' here only affects reading the code, because each property returns its own field.
    ''' </summary>
    Public ReadOnly Property Total_FF_RUCB1() As Single
        Get
            Return _Total_FF_RUCB1
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCB2() As Single
        Get
            Return _Total_FF_RUCB2
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCB3() As Single
        Get
            Return _Total_FF_RUCB3
        End Get
    End Property

    ''' <summary>
    ''' RUCC is a single unnumbered member, like RUPA and RUPC below. It is copied directly from the
    ''' same-named source property, and no sum of the numbered RUCA or RUCB values is formed here.
    ''' </summary>
    Public ReadOnly Property Total_FF_RUCC() As Single
        Get
            Return _Total_FF_RUCC
        End Get
    End Property

    Public ReadOnly Property Total_FF_RUPA() As Single
        Get
            Return _Total_FF_RUPA
        End Get
    End Property

    ''' <summary>
    ''' The three numbered RUPB members mirror the RUCB group above. Each one is an independent
    ''' copy, and no total across them is computed in this class.
    ''' </summary>
    Public ReadOnly Property Total_FF_RUPB1() As Single
        Get
            Return _Total_FF_RUPB1
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUPB2() As Single
        Get
            Return _Total_FF_RUPB2
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUPB3() As Single
        Get
            Return _Total_FF_RUPB3
        End Get
    End Property

    Public ReadOnly Property Total_FF_RUPC() As Single
        Get
            Return _Total_FF_RUPC
        End Get
    End Property
    ''' <summary>
    ''' Total_FF_Ash is kept apart from the three fecal ash figures further down. Nothing here links
    ''' it to them, so any agreement between them depends on the source alone.
    ''' </summary>
    Public ReadOnly Property Total_FF_Ash() As Single
        Get
            Return _Total_FF_Ash
        End Get
    End Property
    ''' <summary>
    ''' Both the source and this class use the wo_FatModel suffix for these two totals. The
    ''' constructor copies them directly, so which calculation filled them is decided entirely in
    ''' clsFecal.
    ''' </summary>
    Public ReadOnly Property Total_Feed_EE_wo_FatModel() As Single
        Get
            Return _Total_Feed_EE_wo_FatModel
        End Get
    End Property
    Public ReadOnly Property Total_Bact_EE_wo_FatModel() As Single
        Get
            Return _Total_Bact_EE_wo_FatModel
        End Get
    End Property


    ''' <summary>
    ''' The FC, NFC and Micro groups each expose the same six suffixes: TP, CW, NA, CHO, EE and Ash.
    ''' Callers can therefore read the three groups in parallel. Nothing here sums across the
    ''' groups, so any relation between them and a total is whatever the source produced.
    ''' </summary>
    Public ReadOnly Property FC_Fecal_TP() As Single
        Get
            Return _FC_Fecal_TP
        End Get
    End Property

    Public ReadOnly Property FC_Fecal_CW() As Single
        Get
            Return _FC_Fecal_CW
        End Get
    End Property

    Public ReadOnly Property FC_Fecal_NA() As Single
        Get
            Return _FC_Fecal_NA
        End Get
    End Property

    Public ReadOnly Property FC_Fecal_CHO() As Single
        Get
            Return _FC_Fecal_CHO
        End Get
    End Property

    Public ReadOnly Property FC_Fecal_EE() As Single
        Get
            Return _FC_Fecal_EE
        End Get
    End Property

    Public ReadOnly Property FC_Fecal_Ash() As Single
        Get
            Return _FC_Fecal_Ash
        End Get
    End Property
    ''' <summary>
    ''' The NFC group has the same six suffixes as the FC group above, in the same order, and is
    ''' copied the same way.
    ''' </summary>
    Public ReadOnly Property NFC_Fecal_TP() As Single
        Get
            Return _NFC_Fecal_TP
        End Get
    End Property

    Public ReadOnly Property NFC_Fecal_CW() As Single
        Get
            Return _NFC_Fecal_CW
        End Get
    End Property

    Public ReadOnly Property NFC_Fecal_NA() As Single
        Get
            Return _NFC_Fecal_NA
        End Get
    End Property

    Public ReadOnly Property NFC_Fecal_CHO() As Single
        Get
            Return _NFC_Fecal_CHO
        End Get
    End Property

    Public ReadOnly Property NFC_Fecal_EE() As Single
        Get
            Return _NFC_Fecal_EE
        End Get
    End Property

    Public ReadOnly Property NFC_Fecal_Ash() As Single
        Get
            Return _NFC_Fecal_Ash
        End Get
    End Property
    ''' <summary>
    ''' The Micro group completes the three parallel six-member breakdowns. Its EE and Ash values
    ''' are separate from MicroFecalEE and MicroFecalAsh further down, and the two sets are not
    ''' compared here.
    ''' </summary>
    Public ReadOnly Property Micro_Fecal_TP() As Single
        Get
            Return _Micro_Fecal_TP
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_CW() As Single
        Get
            Return _Micro_Fecal_CW
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_NA() As Single
        Get
            Return _Micro_Fecal_NA
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_CHO() As Single
        Get
            Return _Micro_Fecal_CHO
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_EE() As Single
        Get
            Return _Micro_Fecal_EE
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_Ash() As Single
        Get
            Return _Micro_Fecal_Ash
        End Get
    End Property
    ''' <summary>
    ''' These three ash figures are copied side by side. Total_Fecal_Ash is not recomputed from the
    ''' other two. If the source reports 0.4 for Feed_Fecal_Ash and 0.1 for Bacterial_Fecal_Ash,
    ''' this property returns the source's own total whether or not it equals 0.5.
    ''' </summary>
    Public ReadOnly Property Feed_Fecal_Ash() As Single
        Get
            Return _Feed_Fecal_Ash
        End Get
    End Property

    Public ReadOnly Property Bacterial_Fecal_Ash() As Single
        Get
            Return _Bacterial_Fecal_Ash
        End Get
    End Property

    Public ReadOnly Property Total_Fecal_Ash() As Single
        Get
            Return _Total_Fecal_Ash
        End Get
    End Property
    ''' <summary>
    ''' The feed block has twelve members: nine acid suffixes from C12_0 to C18_3, then Other,
    ''' Glycerol and Pigment. The Micro_ and unprefixed Fecal_ blocks below use the same twelve
    ''' suffixes, so a change to one block usually needs matching changes to the other two.
    ''' </summary>
    Public ReadOnly Property Feed_Fecal_C12_0() As Single
        Get
            Return _Feed_Fecal_C12_0
        End Get
    End Property

    Public ReadOnly Property Feed_Fecal_C14_0() As Single
        Get
            Return _Feed_Fecal_C14_0
        End Get
    End Property

    Public ReadOnly Property Feed_Fecal_C16_0() As Single
        Get
            Return _Feed_Fecal_C16_0
        End Get
    End Property

    Public ReadOnly Property Feed_Fecal_C16_1() As Single
        Get
            Return _Feed_Fecal_C16_1
        End Get
    End Property

    Public ReadOnly Property Feed_Fecal_C18_0() As Single
        Get
            Return _Feed_Fecal_C18_0
        End Get
    End Property

    ''' <summary>
    ''' The Trans and Cis members are kept as two values, and there is no combined C18_1 property. A
    ''' caller who wants one figure must add the two.
    ''' </summary>
    Public ReadOnly Property Feed_Fecal_C18_1_Trans() As Single
        Get
            Return _Feed_Fecal_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property Feed_Fecal_C18_1_Cis() As Single
        Get
            Return _Feed_Fecal_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property Feed_Fecal_C18_2() As Single
        Get
            Return _Feed_Fecal_C18_2
        End Get
    End Property

    Public ReadOnly Property Feed_Fecal_C18_3() As Single
        Get
            Return _Feed_Fecal_C18_3
        End Get
    End Property

    ''' <summary>
    ''' Other, Glycerol and Pigment are stored and returned exactly like the acid members above
    ''' them. None of them is treated specially.
    ''' </summary>
    Public ReadOnly Property Feed_Fecal_Other() As Single
        Get
            Return _Feed_Fecal_Other
        End Get
    End Property

    Public ReadOnly Property Feed_Fecal_Glycerol() As Single
        Get
            Return _Feed_Fecal_Glycerol
        End Get
    End Property

    Public ReadOnly Property Feed_Fecal_Pigment() As Single
        Get
            Return _Feed_Fecal_Pigment
        End Get
    End Property
    ''' <summary>
    ''' The Micro_ block repeats the twelve feed suffixes. Reading the same suffix from both blocks
    ''' gives the two parts that the source reports separately.
    ''' </summary>
    Public ReadOnly Property Micro_Fecal_C12_0() As Single
        Get
            Return _Micro_Fecal_C12_0
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_C14_0() As Single
        Get
            Return _Micro_Fecal_C14_0
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_C16_0() As Single
        Get
            Return _Micro_Fecal_C16_0
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_C16_1() As Single
        Get
            Return _Micro_Fecal_C16_1
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_C18_0() As Single
        Get
            Return _Micro_Fecal_C18_0
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_C18_1_Trans() As Single
        Get
            Return _Micro_Fecal_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_C18_1_Cis() As Single
        Get
            Return _Micro_Fecal_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_C18_2() As Single
        Get
            Return _Micro_Fecal_C18_2
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_C18_3() As Single
        Get
            Return _Micro_Fecal_C18_3
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_Other() As Single
        Get
            Return _Micro_Fecal_Other
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_Glycerol() As Single
        Get
            Return _Micro_Fecal_Glycerol
        End Get
    End Property

    Public ReadOnly Property Micro_Fecal_Pigment() As Single
        Get
            Return _Micro_Fecal_Pigment
        End Get
    End Property
    ''' <summary>
    ''' The unprefixed Fecal_ block is copied from the source and is not summed from the Feed_ and
    ''' Micro_ blocks. If Feed_Fecal_C16_0 is 0.2 and Micro_Fecal_C16_0 is 0.05, Fecal_C16_0 returns
    ''' the source's value whether or not it is 0.25.
    ''' </summary>
    Public ReadOnly Property Fecal_C12_0() As Single
        Get
            Return _Fecal_C12_0
        End Get
    End Property

    Public ReadOnly Property Fecal_C14_0() As Single
        Get
            Return _Fecal_C14_0
        End Get
    End Property

    Public ReadOnly Property Fecal_C16_0() As Single
        Get
            Return _Fecal_C16_0
        End Get
    End Property

    Public ReadOnly Property Fecal_C16_1() As Single
        Get
            Return _Fecal_C16_1
        End Get
    End Property

    Public ReadOnly Property Fecal_C18_0() As Single
        Get
            Return _Fecal_C18_0
        End Get
    End Property

    Public ReadOnly Property Fecal_C18_1_Trans() As Single
        Get
            Return _Fecal_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property Fecal_C18_1_Cis() As Single
        Get
            Return _Fecal_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property Fecal_C18_2() As Single
        Get
            Return _Fecal_C18_2
        End Get
    End Property

    Public ReadOnly Property Fecal_C18_3() As Single
        Get
            Return _Fecal_C18_3
        End Get
    End Property

    Public ReadOnly Property Fecal_Other() As Single
        Get
            Return _Fecal_Other
        End Get
    End Property

    Public ReadOnly Property Fecal_Glycerol() As Single
        Get
            Return _Fecal_Glycerol
        End Get
    End Property

    Public ReadOnly Property Fecal_Pigment() As Single
        Get
            Return _Fecal_Pigment
        End Get
    End Property
    ''' <summary>
    ''' The FeedAbs and MicroAbs groups each expose four values with the suffixes CHO, Protein, EE
    ''' and Ash. The same four suffixes recur in the fecal and balance groups below.
    ''' </summary>
    Public ReadOnly Property FeedAbsCHO() As Single
        Get
            Return _FeedAbsCHO
        End Get
    End Property
    Public ReadOnly Property FeedAbsProtein() As Single
        Get
            Return _FeedAbsProtein
        End Get
    End Property
    Public ReadOnly Property FeedAbsEE() As Single
        Get
            Return _FeedAbsEE
        End Get
    End Property
    Public ReadOnly Property FeedAbsAsh() As Single
        Get
            Return _FeedAbsAsh
        End Get
    End Property
    Public ReadOnly Property MicroAbsCHO() As Single
        Get
            Return _MicroAbsCHO
        End Get
    End Property
    Public ReadOnly Property MicroAbsProtein() As Single
        Get
            Return _MicroAbsProtein
        End Get
    End Property
    Public ReadOnly Property MicroAbsEE() As Single
        Get
            Return _MicroAbsEE
        End Get
    End Property
    Public ReadOnly Property MicroAbsAsh() As Single
        Get
            Return _MicroAbsAsh
        End Get
    End Property
    ''' <summary>
    ''' FeedFecal has seven members, adding FA, Glycerol and Pigment to the four shared suffixes,
    ''' while MicroFecal below has only those four. Code that loops over both groups must allow for
    ''' the extra feed members.
    ''' </summary>
    Public ReadOnly Property FeedFecalCHO() As Single
        Get
            Return _FeedFecalCHO
        End Get
    End Property
    Public ReadOnly Property FeedFecalProtein() As Single
        Get
            Return _FeedFecalProtein
        End Get
    End Property
    Public ReadOnly Property FeedFecalEE() As Single
        Get
            Return _FeedFecalEE
        End Get
    End Property
    ''' <summary>
    ''' FeedFecalFA, FeedFecalGlycerol and FeedFecalPigment are separate fields from the Feed_Fecal_
    ''' members above, and no link between them is kept or checked here.
    ''' </summary>
    Public ReadOnly Property FeedFecalFA() As Single
        Get
            Return _FeedFecalFA
        End Get
    End Property
    Public ReadOnly Property FeedFecalGlycerol() As Single
        Get
            Return _FeedFecalGlycerol
        End Get
    End Property
    Public ReadOnly Property FeedFecalPigment() As Single
        Get
            Return _FeedFecalPigment
        End Get
    End Property
    Public ReadOnly Property FeedFecalAsh() As Single
        Get
            Return _FeedFecalAsh
        End Get
    End Property
    ''' <summary>
    ''' MicroFecal has only the four shared suffixes and no FA, Glycerol or Pigment members.
    ''' </summary>
    Public ReadOnly Property MicroFecalCHO() As Single
        Get
            Return _MicroFecalCHO
        End Get
    End Property
    Public ReadOnly Property MicroFecalProtein() As Single
        Get
            Return _MicroFecalProtein
        End Get
    End Property
    Public ReadOnly Property MicroFecalEE() As Single
        Get
            Return _MicroFecalEE
        End Get
    End Property
    Public ReadOnly Property MicroFecalAsh() As Single
        Get
            Return _MicroFecalAsh
        End Get
    End Property
    ''' <summary>
    ''' The combined values are copied and not added up here. If FeedFecalCHO is 1.2 and
    ''' MicroFecalCHO is 0.3, Micro_and_Feed_FecalCHO still returns whatever the source reported,
    ''' which may or may not be 1.5.
    ''' </summary>
    Public ReadOnly Property Micro_and_Feed_FecalCHO() As Single
        Get
            Return _Micro_and_Feed_FecalCHO
        End Get
    End Property
    Public ReadOnly Property Micro_and_Feed_FecalProtein() As Single
        Get
            Return _Micro_and_Feed_FecalProtein
        End Get
    End Property
    Public ReadOnly Property Micro_and_Feed_FecalEE() As Single
        Get
            Return _Micro_and_Feed_FecalEE
        End Get
    End Property
    Public ReadOnly Property Micro_and_Feed_FecalAsh() As Single
        Get
            Return _Micro_and_Feed_FecalAsh
        End Get
    End Property
    ''' <summary>
    ''' The endogenous group names its fat value Fat rather than EE. The constructor reads IDM
    ''' between EndoFecalAsh and EndoFecalProtein, so IDM sits in the same block.
    ''' </summary>
    Public ReadOnly Property EndoFecalFat() As Single
        Get
            Return _EndoFecalFat
        End Get
    End Property
    Public ReadOnly Property EndoFecalAsh() As Single
        Get
            Return _EndoFecalAsh
        End Get
    End Property
    ''' <summary>
    ''' Copied like its neighbours. No other member of this class uses IDM.
    ''' </summary>
    Public ReadOnly Property IDM() As Single
        Get
            Return _IDM
        End Get
    End Property
    Public ReadOnly Property EndoFecalProtein() As Single
        Get
            Return _EndoFecalProtein
        End Get
    End Property
    ''' <summary>
    ''' The Total group also uses Fat rather than EE, which matches the endogenous group. Each total
    ''' is the source's figure and is not rebuilt from the feed, micro and endogenous parts above.
    ''' </summary>
    Public ReadOnly Property TotalFecalProtein() As Single
        Get
            Return _TotalFecalProtein
        End Get
    End Property
    Public ReadOnly Property TotalFecalCHO() As Single
        Get
            Return _TotalFecalCHO
        End Get
    End Property
    Public ReadOnly Property TotalFecalFat() As Single
        Get
            Return _TotalFecalFat
        End Get
    End Property
    Public ReadOnly Property TotalFecalAsh() As Single
        Get
            Return _TotalFecalAsh
        End Get
    End Property
    ''' <summary>
    ''' TotalFecalDM is not formed from the four totals above. If those four were 1.0, 0.5, 0.2 and
    ''' 0.3, this property still returns the source's own value rather than 2.0 worked out here.
    ''' </summary>
    Public ReadOnly Property TotalFecalDM() As Single
        Get
            Return _TotalFecalDM
        End Get
    End Property
    ''' <summary>
    ''' The CHO balance group has nine members: RumDegFeed, the absorbed and fecal feed/micro pairs,
    ''' a with/without Micro balance pair, and two Micro_Eff values. Unlike the Prt group it has no
    ''' Intake member.
    ''' </summary>
    Public ReadOnly Property CHO_RumDegFeed() As Single
        Get
            Return _CHO_RumDegFeed
        End Get
    End Property
    Public ReadOnly Property CHO_FeedAbs() As Single
        Get
            Return _CHO_FeedAbs
        End Get
    End Property
    Public ReadOnly Property CHO_MicroAbs() As Single
        Get
            Return _CHO_MicroAbs
        End Get
    End Property
    Public ReadOnly Property CHO_FeedFecal() As Single
        Get
            Return _CHO_FeedFecal
        End Get
    End Property
    Public ReadOnly Property CHO_MicroFecal() As Single
        Get
            Return _CHO_MicroFecal
        End Get
    End Property
    ''' <summary>
    ''' The w_Micro and wo_Micro balances are held separately. Neither is derived from the other or
    ''' from the absorbed and fecal members next to it.
    ''' </summary>
    Public ReadOnly Property CHO_Balance_w_Micro() As Single
        Get
            Return _CHO_Balance_w_Micro
        End Get
    End Property
    Public ReadOnly Property CHO_Balance_wo_Micro() As Single
        Get
            Return _CHO_Balance_wo_Micro
        End Get
    End Property
    ''' <summary>
    ''' A NaN or infinite Single from the source passes through unchanged, because no value in this
    ''' class is checked or clamped.
    ''' </summary>
    Public ReadOnly Property CHO_Micro_Eff() As Single
        Get
            Return _CHO_Micro_Eff
        End Get
    End Property
    ''' <summary>
    ''' Only the CHO group has a second efficiency figure with the w_MicroEE suffix. The Prt, EE and
    ''' Ash groups each have a single Micro_Eff member.
    ''' </summary>
    Public ReadOnly Property CHO_Micro_Eff_w_MicroEE() As Single
        Get
            Return _CHO_Micro_Eff_w_MicroEE
        End Get
    End Property
    ''' <summary>
    ''' Among the balance groups, only this one and Ash_BAA expose an Intake member. CHO, EE and Ash
    ''' begin at RumDegFeed.
    ''' </summary>
    Public ReadOnly Property Prt_Intake() As Single
        Get
            Return _Prt_Intake
        End Get
    End Property
    Public ReadOnly Property Prt_RumDegFeed() As Single
        Get
            Return _Prt_RumDegFeed
        End Get
    End Property
    Public ReadOnly Property Prt_FeedAbs() As Single
        Get
            Return _Prt_FeedAbs
        End Get
    End Property
    Public ReadOnly Property Prt_MicroAbs() As Single
        Get
            Return _Prt_MicroAbs
        End Get
    End Property
    Public ReadOnly Property Prt_FeedFecal() As Single
        Get
            Return _Prt_FeedFecal
        End Get
    End Property
    Public ReadOnly Property Prt_MicroFecal() As Single
        Get
            Return _Prt_MicroFecal
        End Get
    End Property
    Public ReadOnly Property Prt_Balance_w_Micro() As Single
        Get
            Return _Prt_Balance_w_Micro
        End Get
    End Property
    Public ReadOnly Property Prt_Balance_wo_Micro() As Single
        Get
            Return _Prt_Balance_wo_Micro
        End Get
    End Property
    ''' <summary>
    ''' Prt_Micro_Eff closes the nine Prt members. The order matches the constructor's Prt Balance
    ''' region, and keeping that order makes the two lists easy to compare.
    ''' </summary>
    Public ReadOnly Property Prt_Micro_Eff() As Single
        Get
            Return _Prt_Micro_Eff
        End Get
    End Property
    ''' <summary>
    ''' The EE group has eight members, the same layout as the CHO group but without the w_MicroEE
    ''' efficiency.
    ''' </summary>
    Public ReadOnly Property EE_RumDegFeed() As Single
        Get
            Return _EE_RumDegFeed
        End Get
    End Property
    Public ReadOnly Property EE_FeedAbs() As Single
        Get
            Return _EE_FeedAbs
        End Get
    End Property
    Public ReadOnly Property EE_MicroAbs() As Single
        Get
            Return _EE_MicroAbs
        End Get
    End Property
    Public ReadOnly Property EE_FeedFecal() As Single
        Get
            Return _EE_FeedFecal
        End Get
    End Property
    Public ReadOnly Property EE_MicroFecal() As Single
        Get
            Return _EE_MicroFecal
        End Get
    End Property
    Public ReadOnly Property EE_Balance_w_Micro() As Single
        Get
            Return _EE_Balance_w_Micro
        End Get
    End Property
    Public ReadOnly Property EE_Balance_wo_Micro() As Single
        Get
            Return _EE_Balance_wo_Micro
        End Get
    End Property
    Public ReadOnly Property EE_Micro_Eff() As Single
        Get
            Return _EE_Micro_Eff
        End Get
    End Property
    ''' <summary>
    ''' The Ash group has the same eight-member layout as the EE group. The Ash_BAA group that
    ''' follows is a separate set of figures and is not derived from this one.
    ''' </summary>
    Public ReadOnly Property Ash_RumDegFeed() As Single
        Get
            Return _Ash_RumDegFeed
        End Get
    End Property
    Public ReadOnly Property Ash_FeedAbs() As Single
        Get
            Return _Ash_FeedAbs
        End Get
    End Property
    Public ReadOnly Property Ash_MicroAbs() As Single
        Get
            Return _Ash_MicroAbs
        End Get
    End Property
    Public ReadOnly Property Ash_FeedFecal() As Single
        Get
            Return _Ash_FeedFecal
        End Get
    End Property
    Public ReadOnly Property Ash_MicroFecal() As Single
        Get
            Return _Ash_MicroFecal
        End Get
    End Property
    Public ReadOnly Property Ash_Balance_w_Micro() As Single
        Get
            Return _Ash_Balance_w_Micro
        End Get
    End Property
    Public ReadOnly Property Ash_Balance_wo_Micro() As Single
        Get
            Return _Ash_Balance_wo_Micro
        End Get
    End Property
    ''' <summary>
    ''' Ash_Micro_Eff has no counterpart in the Ash_BAA group below.
    ''' </summary>
    Public ReadOnly Property Ash_Micro_Eff() As Single
        Get
            Return _Ash_Micro_Eff
        End Get
    End Property
    ''' <summary>
    ''' Ash_BAA has an Intake member and the balance pair but no Micro_Eff member, so its layout
    ''' differs from the plain Ash group despite the shared prefix.
    ''' </summary>
    Public ReadOnly Property Ash_BAA_Intake() As Single
        Get
            Return _Ash_BAA_Intake
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_RumDegFeed() As Single
        Get
            Return _Ash_BAA_RumDegFeed
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_FeedAbs() As Single
        Get
            Return _Ash_BAA_FeedAbs
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_MicroAbs() As Single
        Get
            Return _Ash_BAA_MicroAbs
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_FeedFecal() As Single
        Get
            Return _Ash_BAA_FeedFecal
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_MicroFecal() As Single
        Get
            Return _Ash_BAA_MicroFecal
        End Get
    End Property
    ''' <summary>
    ''' This balance pair ends the Ash_BAA group, which is the last group the constructor copies.
    ''' </summary>
    Public ReadOnly Property Ash_BAA_Balance_w_Micro() As Single
        Get
            Return _Ash_BAA_Balance_w_Micro
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_Balance_wo_Micro() As Single
        Get
            Return _Ash_BAA_Balance_wo_Micro
        End Get
    End Property
#End Region
#Region "Private Variable Declarations"

    ''' <summary>
    ''' These are the backing fields for the properties above. Each field is written once, in the
    ''' constructor, and never reassigned, which is what keeps an instance fixed. Every field is a
    ''' Single, so each assignment copies the number itself rather than a reference into the source.
    ''' </summary>
    Private _Total_FF_RUCA1 As Single
    Private _Total_FF_RUCA2 As Single
    Private _Total_FF_RUCA3 As Single
    Private _Total_FF_RUCA4 As Single
    Private _Total_FF_RUCB1 As Single
    Private _Total_FF_RUCB2 As Single
    Private _Total_FF_RUCB3 As Single
    Private _Total_FF_RUCC As Single
    Private _Total_FF_RUPA As Single
    Private _Total_FF_RUPB1 As Single
    Private _Total_FF_RUPB2 As Single
    Private _Total_FF_RUPB3 As Single
    Private _Total_FF_RUPC As Single
    Private _Total_FF_Ash As Single
    ''' <summary>
    ''' These two fields pair with the wo_FatModel properties and are filled from the same-named
    ''' source members.
    ''' </summary>
    Private _Total_Feed_EE_wo_FatModel As Single
    Private _Total_Bact_EE_wo_FatModel As Single
    Private _FC_Fecal_TP As Single
    Private _FC_Fecal_CW As Single
    Private _FC_Fecal_NA As Single
    Private _FC_Fecal_CHO As Single
    Private _FC_Fecal_EE As Single
    Private _FC_Fecal_Ash As Single
    Private _NFC_Fecal_TP As Single
    Private _NFC_Fecal_CW As Single
    Private _NFC_Fecal_NA As Single
    Private _NFC_Fecal_CHO As Single
    Private _NFC_Fecal_EE As Single
    Private _NFC_Fecal_Ash As Single
    Private _Micro_Fecal_TP As Single
    Private _Micro_Fecal_CW As Single
    Private _Micro_Fecal_NA As Single
    Private _Micro_Fecal_CHO As Single
    Private _Micro_Fecal_EE As Single
    Private _Micro_Fecal_Ash As Single
    Private _Feed_Fecal_Ash As Single
    Private _Bacterial_Fecal_Ash As Single
    Private _Total_Fecal_Ash As Single
    ''' <summary>
    ''' The twelve Feed_, Micro_ and unprefixed Fecal_ fields for each suffix are declared in three
    ''' consecutive blocks. They follow the same order as the properties and the constructor's Fatty
    ''' Acids region.
    ''' </summary>
    Private _Feed_Fecal_C12_0 As Single
    Private _Feed_Fecal_C14_0 As Single
    Private _Feed_Fecal_C16_0 As Single
    Private _Feed_Fecal_C16_1 As Single
    Private _Feed_Fecal_C18_0 As Single
    Private _Feed_Fecal_C18_1_Trans As Single
    Private _Feed_Fecal_C18_1_Cis As Single
    Private _Feed_Fecal_C18_2 As Single
    Private _Feed_Fecal_C18_3 As Single
    Private _Feed_Fecal_Other As Single
    Private _Feed_Fecal_Glycerol As Single
    Private _Feed_Fecal_Pigment As Single
    Private _Micro_Fecal_C12_0 As Single
    Private _Micro_Fecal_C14_0 As Single
    Private _Micro_Fecal_C16_0 As Single
    Private _Micro_Fecal_C16_1 As Single
    Private _Micro_Fecal_C18_0 As Single
    Private _Micro_Fecal_C18_1_Trans As Single
    Private _Micro_Fecal_C18_1_Cis As Single
    Private _Micro_Fecal_C18_2 As Single
    Private _Micro_Fecal_C18_3 As Single
    Private _Micro_Fecal_Other As Single
    Private _Micro_Fecal_Glycerol As Single
    Private _Micro_Fecal_Pigment As Single
    Private _Fecal_C12_0 As Single
    Private _Fecal_C14_0 As Single
    Private _Fecal_C16_0 As Single
    Private _Fecal_C16_1 As Single
    Private _Fecal_C18_0 As Single
    Private _Fecal_C18_1_Trans As Single
    Private _Fecal_C18_1_Cis As Single
    Private _Fecal_C18_2 As Single
    Private _Fecal_C18_3 As Single
    Private _Fecal_Other As Single
    Private _Fecal_Glycerol As Single
    Private _Fecal_Pigment As Single
    ''' <summary>
    ''' The fields from here to the end of this region hold the absorbed, fecal, endogenous, total
    ''' and balance figures copied in the later constructor regions.
    ''' </summary>
    Private _FeedAbsCHO As Single
    Private _FeedAbsProtein As Single
    Private _FeedAbsEE As Single
    Private _FeedAbsAsh As Single
    Private _MicroAbsCHO As Single
    Private _MicroAbsProtein As Single
    Private _MicroAbsEE As Single
    Private _MicroAbsAsh As Single
    Private _FeedFecalCHO As Single
    Private _FeedFecalProtein As Single
    Private _FeedFecalEE As Single
    Private _FeedFecalFA As Single
    Private _FeedFecalGlycerol As Single
    Private _FeedFecalPigment As Single
    Private _FeedFecalAsh As Single
    Private _MicroFecalCHO As Single
    Private _MicroFecalProtein As Single
    Private _MicroFecalEE As Single
    Private _MicroFecalAsh As Single
    Private _Micro_and_Feed_FecalCHO As Single
    Private _Micro_and_Feed_FecalProtein As Single
    Private _Micro_and_Feed_FecalEE As Single
    Private _Micro_and_Feed_FecalAsh As Single
    Private _EndoFecalFat As Single
    Private _EndoFecalAsh As Single
    Private _IDM As Single
    Private _EndoFecalProtein As Single
    Private _TotalFecalProtein As Single
    Private _TotalFecalCHO As Single
    Private _TotalFecalFat As Single
    Private _TotalFecalAsh As Single
    Private _TotalFecalDM As Single
    Private _CHO_RumDegFeed As Single
    Private _CHO_FeedAbs As Single
    Private _CHO_MicroAbs As Single
    Private _CHO_FeedFecal As Single
    Private _CHO_MicroFecal As Single
    Private _CHO_Balance_w_Micro As Single
    Private _CHO_Balance_wo_Micro As Single
    Private _CHO_Micro_Eff As Single
    Private _CHO_Micro_Eff_w_MicroEE As Single
    Private _Prt_Intake As Single
    Private _Prt_RumDegFeed As Single
    Private _Prt_FeedAbs As Single
    Private _Prt_MicroAbs As Single
    Private _Prt_FeedFecal As Single
    Private _Prt_MicroFecal As Single
    Private _Prt_Balance_w_Micro As Single
    Private _Prt_Balance_wo_Micro As Single
    Private _Prt_Micro_Eff As Single
    Private _EE_RumDegFeed As Single
    Private _EE_FeedAbs As Single
    Private _EE_MicroAbs As Single
    Private _EE_FeedFecal As Single
    Private _EE_MicroFecal As Single
    Private _EE_Balance_w_Micro As Single
    Private _EE_Balance_wo_Micro As Single
    Private _EE_Micro_Eff As Single
    Private _Ash_RumDegFeed As Single
    Private _Ash_FeedAbs As Single
    Private _Ash_MicroAbs As Single
    Private _Ash_FeedFecal As Single
    Private _Ash_MicroFecal As Single
    Private _Ash_Balance_w_Micro As Single
    Private _Ash_Balance_wo_Micro As Single
    Private _Ash_Micro_Eff As Single
    ''' <summary>
    ''' The Ash_BAA fields are the last declared and the last assigned. A new field added after them
    ''' must also get a matching line at the end of New.
    ''' </summary>
    Private _Ash_BAA_Intake As Single
    Private _Ash_BAA_RumDegFeed As Single
    Private _Ash_BAA_FeedAbs As Single
    Private _Ash_BAA_MicroAbs As Single
    Private _Ash_BAA_FeedFecal As Single
    Private _Ash_BAA_MicroFecal As Single
    Private _Ash_BAA_Balance_w_Micro As Single
    Private _Ash_BAA_Balance_wo_Micro As Single

#End Region

    ''' <summary>
    ''' Copies every result from Fecal into this object's fields, reading each source property once,
    ''' region by region, in the order written below. A Nothing argument raises
    ''' NullReferenceException at the first read. If any source getter throws part way through, New
    ''' does not complete and no instance is produced. Later changes to the source do not reach this
    ''' copy: if Fecal.Prt_Intake is 2.5 when New runs and 3.0 afterwards, Prt_Intake here still
    ''' returns 2.5.
    ''' </summary>
    Public Sub New(ByVal Fecal As Cattle_Class_Library.clsFecal)
#Region "Get Ruminant Utilized and Micro Protein Variables"

        ' This region copies more than its label says: the RUCA, RUCB, RUCC, RUPA, RUPB and RUPC
        ' totals, Total_FF_Ash, the two wo_FatModel totals, the FC, NFC and Micro six-way
        ' breakdowns, and the three fecal ash figures.
        _Total_FF_RUCA1 = Fecal.Total_FF_RUCA1
        _Total_FF_RUCA2 = Fecal.Total_FF_RUCA2
        _Total_FF_RUCA3 = Fecal.Total_FF_RUCA3
        _Total_FF_RUCA4 = Fecal.Total_FF_RUCA4

        _Total_FF_RUCB1 = Fecal.Total_FF_RUCB1
        _Total_FF_RUCB2 = Fecal.Total_FF_RUCB2
        _Total_FF_RUCB3 = Fecal.Total_FF_RUCB3

        _Total_FF_RUCC = Fecal.Total_FF_RUCC

        _Total_FF_RUPA = Fecal.Total_FF_RUPA

        _Total_FF_RUPB1 = Fecal.Total_FF_RUPB1
        _Total_FF_RUPB2 = Fecal.Total_FF_RUPB2
        _Total_FF_RUPB3 = Fecal.Total_FF_RUPB3

        _Total_FF_RUPC = Fecal.Total_FF_RUPC

        ' Total_FF_Ash is copied at this point, separately from the fecal ash members read further
        ' down in this region.
        _Total_FF_Ash = Fecal.Total_FF_Ash

        _Total_Feed_EE_wo_FatModel = Fecal.Total_Feed_EE_wo_FatModel
        _Total_Bact_EE_wo_FatModel = Fecal.Total_Bact_EE_wo_FatModel

        ' The FC, NFC and Micro breakdowns are read in one run, eighteen assignments in the same
        ' suffix order for each group. A suffix added to one group usually needs a line in all
        ' three.
        _FC_Fecal_TP = Fecal.FC_Fecal_TP
        _FC_Fecal_CW = Fecal.FC_Fecal_CW
        _FC_Fecal_NA = Fecal.FC_Fecal_NA
        _FC_Fecal_CHO = Fecal.FC_Fecal_CHO
        _FC_Fecal_EE = Fecal.FC_Fecal_EE
        _FC_Fecal_Ash = Fecal.FC_Fecal_Ash
        _NFC_Fecal_TP = Fecal.NFC_Fecal_TP
        _NFC_Fecal_CW = Fecal.NFC_Fecal_CW
        _NFC_Fecal_NA = Fecal.NFC_Fecal_NA
        _NFC_Fecal_CHO = Fecal.NFC_Fecal_CHO
        _NFC_Fecal_EE = Fecal.NFC_Fecal_EE
        _NFC_Fecal_Ash = Fecal.NFC_Fecal_Ash
        _Micro_Fecal_TP = Fecal.Micro_Fecal_TP
        _Micro_Fecal_CW = Fecal.Micro_Fecal_CW
        _Micro_Fecal_NA = Fecal.Micro_Fecal_NA
        _Micro_Fecal_CHO = Fecal.Micro_Fecal_CHO
        _Micro_Fecal_EE = Fecal.Micro_Fecal_EE
        _Micro_Fecal_Ash = Fecal.Micro_Fecal_Ash

        ' These three ash values are read after the breakdowns. No ordering dependency exists
        ' among them, because each assignment only copies a value.
        _Feed_Fecal_Ash = Fecal.Feed_Fecal_Ash
        _Bacterial_Fecal_Ash = Fecal.Bacterial_Fecal_Ash
        _Total_Fecal_Ash = Fecal.Total_Fecal_Ash

#End Region

#Region "Fatty Acids"

        ' The Fatty Acids region copies three parallel blocks of twelve: feed first, then micro,
        ' then the unprefixed fecal values. Nothing in this region adds the blocks together.
        _Feed_Fecal_C12_0 = Fecal.Feed_Fecal_C12_0
        _Feed_Fecal_C14_0 = Fecal.Feed_Fecal_C14_0
        _Feed_Fecal_C16_0 = Fecal.Feed_Fecal_C16_0
        _Feed_Fecal_C16_1 = Fecal.Feed_Fecal_C16_1
        _Feed_Fecal_C18_0 = Fecal.Feed_Fecal_C18_0
        _Feed_Fecal_C18_1_Trans = Fecal.Feed_Fecal_C18_1_Trans
        _Feed_Fecal_C18_1_Cis = Fecal.Feed_Fecal_C18_1_Cis
        _Feed_Fecal_C18_2 = Fecal.Feed_Fecal_C18_2
        _Feed_Fecal_C18_3 = Fecal.Feed_Fecal_C18_3
        _Feed_Fecal_Other = Fecal.Feed_Fecal_Other
        _Feed_Fecal_Glycerol = Fecal.Feed_Fecal_Glycerol
        _Feed_Fecal_Pigment = Fecal.Feed_Fecal_Pigment


        ' The micro block uses the same twelve suffixes as the feed block, in the same order.
        _Micro_Fecal_C12_0 = Fecal.Micro_Fecal_C12_0
        _Micro_Fecal_C14_0 = Fecal.Micro_Fecal_C14_0
        _Micro_Fecal_C16_0 = Fecal.Micro_Fecal_C16_0
        _Micro_Fecal_C16_1 = Fecal.Micro_Fecal_C16_1
        _Micro_Fecal_C18_0 = Fecal.Micro_Fecal_C18_0
        _Micro_Fecal_C18_1_Trans = Fecal.Micro_Fecal_C18_1_Trans
        _Micro_Fecal_C18_1_Cis = Fecal.Micro_Fecal_C18_1_Cis
        _Micro_Fecal_C18_2 = Fecal.Micro_Fecal_C18_2
        _Micro_Fecal_C18_3 = Fecal.Micro_Fecal_C18_3
        _Micro_Fecal_Other = Fecal.Micro_Fecal_Other
        _Micro_Fecal_Glycerol = Fecal.Micro_Fecal_Glycerol
        _Micro_Fecal_Pigment = Fecal.Micro_Fecal_Pigment

        ' The unprefixed block is read from the source's own Fecal_ properties, not computed from
        ' the two blocks just copied.
        _Fecal_C12_0 = Fecal.Fecal_C12_0
        _Fecal_C14_0 = Fecal.Fecal_C14_0
        _Fecal_C16_0 = Fecal.Fecal_C16_0
        _Fecal_C16_1 = Fecal.Fecal_C16_1
        _Fecal_C18_0 = Fecal.Fecal_C18_0
        _Fecal_C18_1_Trans = Fecal.Fecal_C18_1_Trans
        _Fecal_C18_1_Cis = Fecal.Fecal_C18_1_Cis
        _Fecal_C18_2 = Fecal.Fecal_C18_2
        _Fecal_C18_3 = Fecal.Fecal_C18_3
        _Fecal_Other = Fecal.Fecal_Other
        _Fecal_Glycerol = Fecal.Fecal_Glycerol
        _Fecal_Pigment = Fecal.Fecal_Pigment

#End Region

#Region "CP"

        ' Although the region is labelled CP, it copies the absorbed, fecal, combined, endogenous
        ' and total figures for CHO, Protein, EE or Fat, and Ash, not just one nutrient.
        _FeedAbsCHO = Fecal.FeedAbsCHO
        _FeedAbsProtein = Fecal.FeedAbsProtein
        _FeedAbsEE = Fecal.FeedAbsEE
        _FeedAbsAsh = Fecal.FeedAbsAsh

        _MicroAbsCHO = Fecal.MicroAbsCHO
        _MicroAbsProtein = Fecal.MicroAbsProtein
        _MicroAbsEE = Fecal.MicroAbsEE
        _MicroAbsAsh = Fecal.MicroAbsAsh

        ' FeedFecal takes seven values from the source, and MicroFecal below takes four. This
        ' matches the property layout above.
        _FeedFecalCHO = Fecal.FeedFecalCHO
        _FeedFecalProtein = Fecal.FeedFecalProtein
        _FeedFecalEE = Fecal.FeedFecalEE
        _FeedFecalFA = Fecal.FeedFecalFA
        _FeedFecalGlycerol = Fecal.FeedFecalGlycerol
        _FeedFecalPigment = Fecal.FeedFecalPigment
        _FeedFecalAsh = Fecal.FeedFecalAsh

        _MicroFecalCHO = Fecal.MicroFecalCHO
        _MicroFecalProtein = Fecal.MicroFecalProtein
        _MicroFecalEE = Fecal.MicroFecalEE
        _MicroFecalAsh = Fecal.MicroFecalAsh

        ' The combined values are read as they are, with no check that they equal the feed and
        ' micro parts just copied.
        _Micro_and_Feed_FecalCHO = Fecal.Micro_and_Feed_FecalCHO
        _Micro_and_Feed_FecalProtein = Fecal.Micro_and_Feed_FecalProtein
        _Micro_and_Feed_FecalEE = Fecal.Micro_and_Feed_FecalEE
        _Micro_and_Feed_FecalAsh = Fecal.Micro_and_Feed_FecalAsh

        ' IDM is read among the endogenous values, and the order here matches the field and
        ' property order.
        _EndoFecalFat = Fecal.EndoFecalFat
        _EndoFecalAsh = Fecal.EndoFecalAsh
        _IDM = Fecal.IDM
        _EndoFecalProtein = Fecal.EndoFecalProtein

        _TotalFecalProtein = Fecal.TotalFecalProtein
        _TotalFecalCHO = Fecal.TotalFecalCHO
        _TotalFecalFat = Fecal.TotalFecalFat
        _TotalFecalAsh = Fecal.TotalFecalAsh
        ' TotalFecalDM is copied last in this region and is not derived from the four totals just
        ' read.
        _TotalFecalDM = Fecal.TotalFecalDM

#End Region

#Region "CHO Balance"

        ' The CHO Balance region copies nine values, including both efficiency figures. The Prt,
        ' EE and Ash regions below follow the same pattern with their own member lists.
        _CHO_RumDegFeed = Fecal.CHO_RumDegFeed
        _CHO_FeedAbs = Fecal.CHO_FeedAbs
        _CHO_MicroAbs = Fecal.CHO_MicroAbs
        _CHO_FeedFecal = Fecal.CHO_FeedFecal
        _CHO_MicroFecal = Fecal.CHO_MicroFecal
        _CHO_Balance_w_Micro = Fecal.CHO_Balance_w_Micro
        _CHO_Balance_wo_Micro = Fecal.CHO_Balance_wo_Micro
        _CHO_Micro_Eff = Fecal.CHO_Micro_Eff
        _CHO_Micro_Eff_w_MicroEE = Fecal.CHO_Micro_Eff_w_MicroEE

#End Region

#Region "Prt Balance"

        ' Prt Balance starts with Prt_Intake, the only balance region apart from Ash BAA that
        ' reads an intake value.
        _Prt_Intake = Fecal.Prt_Intake
        _Prt_RumDegFeed = Fecal.Prt_RumDegFeed
        _Prt_FeedAbs = Fecal.Prt_FeedAbs
        _Prt_MicroAbs = Fecal.Prt_MicroAbs
        _Prt_FeedFecal = Fecal.Prt_FeedFecal
        _Prt_MicroFecal = Fecal.Prt_MicroFecal
        _Prt_Balance_w_Micro = Fecal.Prt_Balance_w_Micro
        _Prt_Balance_wo_Micro = Fecal.Prt_Balance_wo_Micro
        _Prt_Micro_Eff = Fecal.Prt_Micro_Eff

#End Region

#Region "EE Balance"

        ' The EE Balance region reads eight values, with no intake value and a single efficiency
        ' figure.
        _EE_RumDegFeed = Fecal.EE_RumDegFeed
        _EE_FeedAbs = Fecal.EE_FeedAbs
        _EE_MicroAbs = Fecal.EE_MicroAbs
        _EE_FeedFecal = Fecal.EE_FeedFecal
        _EE_MicroFecal = Fecal.EE_MicroFecal
        _EE_Balance_w_Micro = Fecal.EE_Balance_w_Micro
        _EE_Balance_wo_Micro = Fecal.EE_Balance_wo_Micro
        _EE_Micro_Eff = Fecal.EE_Micro_Eff

#End Region

#Region "Ash Balance"

        ' The Ash Balance region has the same eight-member layout as EE Balance.
        _Ash_RumDegFeed = Fecal.Ash_RumDegFeed
        _Ash_FeedAbs = Fecal.Ash_FeedAbs
        _Ash_MicroAbs = Fecal.Ash_MicroAbs
        _Ash_FeedFecal = Fecal.Ash_FeedFecal
        _Ash_MicroFecal = Fecal.Ash_MicroFecal
        _Ash_Balance_w_Micro = Fecal.Ash_Balance_w_Micro
        _Ash_Balance_wo_Micro = Fecal.Ash_Balance_wo_Micro
        _Ash_Micro_Eff = Fecal.Ash_Micro_Eff

#End Region

#Region "Ash BAA Balance"
        ' The Ash BAA region reads eight values: an intake value, the feed and micro flows, and
        ' the balance pair, with no efficiency figure.
        _Ash_BAA_Intake = Fecal.Ash_BAA_Intake
        _Ash_BAA_RumDegFeed = Fecal.Ash_BAA_RumDegFeed
        _Ash_BAA_FeedAbs = Fecal.Ash_BAA_FeedAbs
        _Ash_BAA_MicroAbs = Fecal.Ash_BAA_MicroAbs
        _Ash_BAA_FeedFecal = Fecal.Ash_BAA_FeedFecal
        _Ash_BAA_MicroFecal = Fecal.Ash_BAA_MicroFecal
        _Ash_BAA_Balance_w_Micro = Fecal.Ash_BAA_Balance_w_Micro
        ' This is the final assignment. After it every field holds the source's value at the
        ' moment of construction and stays unchanged for the life of the instance.
        _Ash_BAA_Balance_wo_Micro = Fecal.Ash_BAA_Balance_wo_Micro

#End Region

    End Sub
End Class
