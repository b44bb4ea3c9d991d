''' <summary>
''' Read-only copy of the lower-tract results held by clsLowerTract. Every value is a Single set
''' once in New and exposed through a getter with no setter, so nothing in this class changes it
''' after construction. Values are grams unless the field comment says Units=none. Single keeps
''' about seven significant digits.
''' </summary>
Public Class clsCR_LowerTract

#Region " Fields "

    ''' <summary>
    ''' Fields are written only in New, and each has a same-named ReadOnly property below.
    ''' </summary>
    Private _Total_FID_RUCA1 As Single
    ''' <summary>
    ''' No Units comment sits on this or any other FID field, so by the class summary these values
    ''' read as grams. Each is filled in New from the LT property of the same name, and none is
    ''' worked out from another field of this class. Any total across the RUC members has to be
    ''' added up by the caller.
    ''' </summary>
    Private _Total_FID_RUCA2 As Single
    Private _Total_FID_RUCA3 As Single
    Private _Total_FID_RUCA4 As Single
    Private _Total_FID_RUCB1 As Single
    Private _Total_FID_RUCB2 As Single
    Private _Total_FID_RUCB3 As Single
    Private _Total_FID_RUCC As Single

    ''' <summary>
    ''' The RUP set has five members (A, B1, B2, B3 and C), while the RUC set above has eight, with
    ''' A running to A4. Code that walks the two sets side by side by position would pair the wrong
    ''' members, so match them by name.
    ''' </summary>
    Private _Total_FID_RUPA As Single
    Private _Total_FID_RUPB1 As Single
    Private _Total_FID_RUPB2 As Single
    Private _Total_FID_RUPB3 As Single
    Private _Total_FID_RUPC As Single

    ''' <summary>
    ''' Total_FID_Ash is a separate value from the Ash member of each origin group and from the four
    ''' ash fields near the end of this region. This class computes and checks no relation among
    ''' them, so each one reports only what LT held under that name.
    ''' </summary>
    Private _Total_FID_Ash As Single

    'Units=g
    Private _Total_EE_Escape As Single

    'Units=g
    Private _Total_EE_Absorbed As Single

    'Units=g
    Private _Total_FeedDuodenal_C12_0 As Single 'Undigested EE left over to escape from rumen as fat and EE glycerides
    'Units=g
    Private _Total_FeedDuodenal_C14_0 As Single
    'Units=g
    Private _Total_FeedDuodenal_C16_0 As Single
    'Units=g
    Private _Total_FeedDuodenal_C16_1 As Single
    'Units=g
    Private _Total_FeedDuodenal_C18_0 As Single
    'Units=g
    Private _Total_FeedDuodenal_C18_1_Trans As Single
    'Units=g
    Private _Total_FeedDuodenal_C18_1_Cis As Single
    'Units=g
    Private _Total_FeedDuodenal_C18_2 As Single
    'Units=g
    Private _Total_FeedDuodenal_C18_3 As Single
    'Units=g
    Private _Total_FeedDuodenal_Other As Single
    'Units=g
    Private _Total_FeedDuodenal_TFA As Single

    'Units=g
    Private _Total_Duodenal_C12_0 As Single 'Undigested EE left over to escape from rumen as fat and EE glycerides
    'Units=g
    Private _Total_Duodenal_C14_0 As Single
    'Units=g
    Private _Total_Duodenal_C16_0 As Single
    'Units=g
    Private _Total_Duodenal_C16_1 As Single
    'Units=g
    Private _Total_Duodenal_C18_0 As Single
    'Units=g
    Private _Total_Duodenal_C18_1_Trans As Single
    'Units=g
    Private _Total_Duodenal_C18_1_Cis As Single
    'Units=g
    Private _Total_Duodenal_C18_2 As Single
    'Units=g
    Private _Total_Duodenal_C18_3 As Single
    'Units=g
    Private _Total_Duodenal_Other As Single
    'Units=g
    Private _Total_Duodenal_FA As Single

    'Units=g
    Private _TotalGlycerol As Single 'Glycerol (from glycerides that escape)+glycerol (from phosphoglycerides of total microbes)
    'Units=g
    Private _TotalPigment As Single 'Pigments
    'Units=g
    Private _Total_FeedAbsorbed_C12_0 As Single 'Absorbed EE
    'Units=g
    Private _Total_FeedAbsorbed_C14_0 As Single
    'Units=g
    Private _Total_FeedAbsorbed_C16_0 As Single
    'Units=g
    Private _Total_FeedAbsorbed_C16_1 As Single
    'Units=g
    Private _Total_FeedAbsorbed_C18_0 As Single
    'Units=g
    Private _Total_FeedAbsorbed_C18_1_Trans As Single
    'Units=g
    Private _Total_FeedAbsorbed_C18_1_Cis As Single
    'Units=g
    Private _Total_FeedAbsorbed_C18_2 As Single
    'Units=g
    Private _Total_FeedAbsorbed_C18_3 As Single
    'Units=g
    Private _Total_FeedAbsorbed_Other As Single
    'Units=g
    Private _Total_FeedAbsorbed_FA As Single

    'Units=g
    Private _Total_FFA_Absorbed_C12_0 As Single 'Absorbed FFA
    'Units=g
    Private _Total_FFA_Absorbed_C14_0 As Single
    'Units=g
    Private _Total_FFA_Absorbed_C16_0 As Single
    'Units=g
    Private _Total_FFA_Absorbed_C16_1 As Single
    'Units=g
    Private _Total_FFA_Absorbed_C18_0 As Single
    'Units=g
    Private _Total_FFA_Absorbed_C18_1_Trans As Single
    'Units=g
    Private _Total_FFA_Absorbed_C18_1_Cis As Single
    'Units=g
    Private _Total_FFA_Absorbed_C18_2 As Single
    'Units=g
    Private _Total_FFA_Absorbed_C18_3 As Single
    'Units=g
    Private _Total_FFA_Absorbed_Other As Single
    'Units=g
    Private _Total_FFA_Absorbed_FA As Single

    'Units=g
    Private _Total_Absorbed_C12_0 As Single 'Absorbed EE+Absorbed FFA
    'Units=g
    Private _Total_Absorbed_C14_0 As Single
    'Units=g
    Private _Total_Absorbed_C16_0 As Single
    'Units=g
    Private _Total_Absorbed_C16_1 As Single
    'Units=g
    Private _Total_Absorbed_C18_0 As Single
    'Units=g
    Private _Total_Absorbed_C18_1_Trans As Single
    'Units=g
    Private _Total_Absorbed_C18_1_Cis As Single
    'Units=g
    Private _Total_Absorbed_C18_2 As Single
    'Units=g
    Private _Total_Absorbed_C18_3 As Single
    'Units=g
    Private _Total_Absorbed_Other As Single
    'Units=g
    Private _Total_Absorbed_FA As Single

    'Units=g
    Private _TotalGlycerol_Absorbed As Single 'Absorbed from both Total EE and Microbes
    'Units=g
    Private _TotalPigment_Absorbed As Single 'Absorbed from total Pigment flow

    'Units=none
    Private _Apparent_Absorption_C12_0 As Single 'Absorbed Flow/Duodenal Flow
    'Units=none
    Private _Apparent_Absorption_C14_0 As Single
    'Units=none
    Private _Apparent_Absorption_C16_0 As Single
    'Units=none
    Private _Apparent_Absorption_C16_1 As Single
    'Units=none
    Private _Apparent_Absorption_C18_0 As Single
    'Units=none
    Private _Apparent_Absorption_C18_1_Trans As Single
    'Units=none
    Private _Apparent_Absorption_C18_1_Cis As Single
    'Units=none
    Private _Apparent_Absorption_C18_2 As Single
    'Units=none
    Private _Apparent_Absorption_C18_3 As Single
    'Units=none
    Private _Apparent_Absorption_Other As Single
    'Units=none
    Private _Apparent_Absorption_FA As Single

    'Units=none
    Private _Apparent_Absorption_Glycerol As Single
    'Units=none
    Private _Apparent_Absorption_Pigment As Single

    'Units=g
    Private _Total_EE_Flow As Single

    'Fields for specific 2013 equations

    'Units=g
    Private _FA_Duodenal_Comp_C12_0 As Single
    'Units=g
    Private _FA_Duodenal_Comp_C14_0 As Single
    'Units=g
    Private _FA_Duodenal_Comp_C16_0 As Single
    'Units=g
    Private _FA_Duodenal_Comp_C16_1 As Single
    'Units=g
    Private _FA_Duodenal_Comp_C18_0 As Single
    'Units=g
    Private _FA_Duodenal_Comp_C18_1_Trans As Single
    'Units=g
    Private _FA_Duodenal_Comp_C18_1_Cis As Single
    'Units=g
    Private _FA_Duodenal_Comp_C18_2 As Single
    'Units=g
    Private _FA_Duodenal_Comp_C18_3 As Single
    'Units=g
    Private _FA_Duodenal_Comp_Other As Single

    'Units=g
    Private _EE_Duodenal_Comp_C12_0 As Single
    'Units=g
    Private _EE_Duodenal_Comp_C14_0 As Single
    'Units=g
    Private _EE_Duodenal_Comp_C16_0 As Single
    'Units=g
    Private _EE_Duodenal_Comp_C16_1 As Single
    'Units=g
    Private _EE_Duodenal_Comp_C18_0 As Single
    'Units=g
    Private _EE_Duodenal_Comp_C18_1_Trans As Single
    'Units=g
    Private _EE_Duodenal_Comp_C18_1_Cis As Single
    'Units=g
    Private _EE_Duodenal_Comp_C18_2 As Single
    'Units=g
    Private _EE_Duodenal_Comp_C18_3 As Single
    'Units=g
    Private _EE_Duodenal_Comp_Other As Single
    'Units=g
    Private _EE_Duodenal_Comp_Glycerol As Single
    'Units=g
    Private _EE_Duodenal_Comp_Pigment As Single

    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_C12_0 As Single
    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_C14_0 As Single
    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_C16_0 As Single
    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_C16_1 As Single
    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_C18_0 As Single
    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans As Single
    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis As Single
    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_C18_2 As Single
    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_C18_3 As Single
    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_Other As Single
    'Units=g
    Private _EE_wo_Pigment_Duodenal_Comp_Glycerol As Single

    'Units=g
    Private _FC_Abs_TP As Single
    'Units=g
    Private _FC_Abs_CW As Single
    'Units=g
    Private _FC_Abs_NA As Single
    'Units=g
    Private _FC_Abs_CHO As Single
    'Units=g
    Private _FC_Abs_EE_wo_FatModel As Single
    'Units=g
    Private _FC_Abs_EE_w_FatModel As Single
    'Units=g
    Private _FC_Abs_EE As Single
    'Units=g
    Private _FC_Abs_Ash As Single

    'Units=g
    Private _NFC_Abs_TP As Single
    'Units=g
    Private _NFC_Abs_CW As Single
    'Units=g
    Private _NFC_Abs_NA As Single
    'Units=g
    Private _NFC_Abs_CHO As Single
    'Units=g
    Private _NFC_Abs_EE_wo_FatModel As Single
    'Units=g
    Private _NFC_Abs_EE_w_FatModel As Single
    'Units=g
    Private _NFC_Abs_EE As Single
    'Units=g
    Private _NFC_Abs_Ash As Single

    'Units=g
    Private _Micro_Abs_TP As Single
    'Units=g
    Private _Micro_Abs_CW As Single
    'Units=g
    Private _Micro_Abs_NA As Single
    'Units=g
    Private _Micro_Abs_CHO As Single
    'Units=g
    Private _Micro_Abs_EE_wo_FatModel As Single
    'Units=g
    Private _Micro_Abs_EE_w_FatModel As Single
    'Units=g
    Private _Micro_Abs_EE As Single
    'Units=g
    Private _Micro_Abs_Ash As Single

    'Units=g
    Private _FC_EE_Brk_Flow_C12_0 As Single
    'Units=g
    Private _FC_EE_Brk_Flow_C14_0 As Single
    'Units=g
    Private _FC_EE_Brk_Flow_C16_0 As Single
    'Units=g
    Private _FC_EE_Brk_Flow_C16_1 As Single
    'Units=g
    Private _FC_EE_Brk_Flow_C18_0 As Single
    'Units=g
    Private _FC_EE_Brk_Flow_C18_1_Trans As Single
    'Units=g
    Private _FC_EE_Brk_Flow_C18_1_Cis As Single
    'Units=g
    Private _FC_EE_Brk_Flow_C18_2 As Single
    'Units=g
    Private _FC_EE_Brk_Flow_C18_3 As Single
    'Units=g
    Private _FC_EE_Brk_Flow_Other As Single
    'Units=g
    Private _FC_EE_Brk_Flow_Glycerol As Single

    'Units=g
    Private _NFC_EE_Brk_Flow_C12_0 As Single
    'Units=g
    Private _NFC_EE_Brk_Flow_C14_0 As Single
    'Units=g
    Private _NFC_EE_Brk_Flow_C16_0 As Single
    'Units=g
    Private _NFC_EE_Brk_Flow_C16_1 As Single
    'Units=g
    Private _NFC_EE_Brk_Flow_C18_0 As Single
    'Units=g
    Private _NFC_EE_Brk_Flow_C18_1_Trans As Single
    'Units=g
    Private _NFC_EE_Brk_Flow_C18_1_Cis As Single
    'Units=g
    Private _NFC_EE_Brk_Flow_C18_2 As Single
    'Units=g
    Private _NFC_EE_Brk_Flow_C18_3 As Single
    'Units=g
    Private _NFC_EE_Brk_Flow_Other As Single
    'Units=g
    Private _NFC_EE_Brk_Flow_Glycerol As Single

    'Units=g
    Private _Micro_EE_Brk_Flow_C12_0 As Single
    'Units=g
    Private _Micro_EE_Brk_Flow_C14_0 As Single
    'Units=g
    Private _Micro_EE_Brk_Flow_C16_0 As Single
    'Units=g
    Private _Micro_EE_Brk_Flow_C16_1 As Single
    'Units=g
    Private _Micro_EE_Brk_Flow_C18_0 As Single
    'Units=g
    Private _Micro_EE_Brk_Flow_C18_1_Trans As Single
    'Units=g
    Private _Micro_EE_Brk_Flow_C18_1_Cis As Single
    'Units=g
    Private _Micro_EE_Brk_Flow_C18_2 As Single
    'Units=g
    Private _Micro_EE_Brk_Flow_C18_3 As Single
    'Units=g
    Private _Micro_EE_Brk_Flow_Other As Single
    'Units=g
    Private _Micro_EE_Brk_Flow_Glycerol As Single

    'Units=g
    Private _FC_Abs_C12_0 As Single
    'Units=g
    Private _FC_Abs_C14_0 As Single
    'Units=g
    Private _FC_Abs_C16_0 As Single
    'Units=g
    Private _FC_Abs_C16_1 As Single
    'Units=g
    Private _FC_Abs_C18_0 As Single
    'Units=g
    Private _FC_Abs_C18_1_Trans As Single
    'Units=g
    Private _FC_Abs_C18_1_Cis As Single
    'Units=g
    Private _FC_Abs_C18_2 As Single
    'Units=g
    Private _FC_Abs_C18_3 As Single
    'Units=g
    Private _FC_Abs_Other As Single
    'Units=g
    Private _FC_Abs_Glycerol As Single

    'Units=g
    Private _NFC_Abs_C12_0 As Single
    'Units=g
    Private _NFC_Abs_C14_0 As Single
    'Units=g
    Private _NFC_Abs_C16_0 As Single
    'Units=g
    Private _NFC_Abs_C16_1 As Single
    'Units=g
    Private _NFC_Abs_C18_0 As Single
    'Units=g
    Private _NFC_Abs_C18_1_Trans As Single
    'Units=g
    Private _NFC_Abs_C18_1_Cis As Single
    'Units=g
    Private _NFC_Abs_C18_2 As Single
    'Units=g
    Private _NFC_Abs_C18_3 As Single
    'Units=g
    Private _NFC_Abs_Other As Single
    'Units=g
    Private _NFC_Abs_Glycerol As Single

    'Units=g
    Private _Micro_Abs_C12_0 As Single
    'Units=g
    Private _Micro_Abs_C14_0 As Single
    'Units=g
    Private _Micro_Abs_C16_0 As Single
    'Units=g
    Private _Micro_Abs_C16_1 As Single
    'Units=g
    Private _Micro_Abs_C18_0 As Single
    'Units=g
    Private _Micro_Abs_C18_1_Trans As Single
    'Units=g
    Private _Micro_Abs_C18_1_Cis As Single
    'Units=g
    Private _Micro_Abs_C18_2 As Single
    'Units=g
    Private _Micro_Abs_C18_3 As Single
    'Units=g
    Private _Micro_Abs_Other As Single
    'Units=g
    Private _Micro_Abs_Glycerol As Single

    'Fields for specific 2013 equations
    'Units=g
    Private _C12_0_Flow As Single
    'Units=g
    Private _C14_0_Flow As Single
    'Units=g
    Private _C16_0_Flow As Single
    'Units=g
    Private _C16_1_Flow As Single
    'Units=g
    Private _C18_0_Flow As Single
    'Units=g
    Private _C18_1_Trans_Flow As Single
    'Units=g
    Private _C18_1_Cis_Flow As Single
    'Units=g
    Private _C18_2_Flow As Single
    'Units=g
    Private _C18_3_Flow As Single
    'Units=g
    Private _C_Other_Flow As Single
    'Units=g
    Private _Glycerol_Flow As Single
    'Units=g
    Private _Pigment_Flow As Single

    'Fields for specific 2013 equations
    'Units=g
    Private _C12_0_Abs As Single
    'Units=g
    Private _C14_0_Abs As Single
    'Units=g
    Private _C16_0_Abs As Single
    'Units=g
    Private _C16_1_Abs As Single
    'Units=g
    Private _C18_0_Abs As Single
    'Units=g
    Private _C18_1_Trans_Abs As Single
    'Units=g
    Private _C18_1_Cis_Abs As Single
    'Units=g
    Private _C18_2_Abs As Single
    'Units=g
    Private _C18_3_Abs As Single
    'Units=g
    Private _C_Other_Abs As Single
    'Units=g
    Private _Glycerol_Abs As Single
    'Units=g
    Private _Pigment_Abs As Single

    'Fields for specific 2013 equations
    'Units=g
    Private _Total_Bact_Ash As Single
    'Units=g
    Private _Feed_Available_Ash As Single
    'Units=g
    Private _Feed_Digested_Ash As Single
    'Units=g
    Private _Micro_Digested_Ash As Single
    'Units=g
    Private _AA_Total_Flow As Single
    'Units=g
    Private _AA_Total_Abs As Single

#End Region

#Region " Properties "

    ''' <summary>
    ''' Every property returns its own field and nothing else. A property pointing at the wrong
    ''' field would report another value with no error, so keep names matched when copying a block.
    ''' </summary>
    Public ReadOnly Property Total_FID_RUCA1() As Single
        Get
            Return _Total_FID_RUCA1
        End Get
    End Property
    ''' <summary>
    ''' A getter has no logic and reads no other field, so two reads of the same property on one
    ''' instance return the same number. A report can call these as often as it likes; each read
    ''' costs no more than loading one field.
    ''' </summary>
    Public ReadOnly Property Total_FID_RUCA2() As Single
        Get
            Return _Total_FID_RUCA2
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCA3() As Single
        Get
            Return _Total_FID_RUCA3
        End Get
    End Property
    ''' <summary>
    ''' RUCA4 is the last A member, and the B members that follow stop at B3. A loop built on the A
    ''' count of four would look for a B4 that does not exist.
    ''' </summary>
    Public ReadOnly Property Total_FID_RUCA4() As Single
        Get
            Return _Total_FID_RUCA4
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCB1() As Single
        Get
            Return _Total_FID_RUCB1
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCB2() As Single
        Get
            Return _Total_FID_RUCB2
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCB3() As Single
        Get
            Return _Total_FID_RUCB3
        End Get
    End Property
    ''' <summary>
    ''' RUCC has one member with no digit, and RUPC below is the same. A naming pattern that adds a
    ''' number to every member misses these two.
    ''' </summary>
    Public ReadOnly Property Total_FID_RUCC() As Single
        Get
            Return _Total_FID_RUCC
        End Get
    End Property
    ''' <summary>
    ''' Thirteen RUC and RUP getters come before Total_FID_Ash. This matches the thirteen fields and
    ''' the thirteen assignments for them in New, and the three counts must stay equal when a member
    ''' is added.
    ''' </summary>
    Public ReadOnly Property Total_FID_RUPA() As Single
        Get
            Return _Total_FID_RUPA
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPB1() As Single
        Get
            Return _Total_FID_RUPB1
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPB2() As Single
        Get
            Return _Total_FID_RUPB2
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPB3() As Single
        Get
            Return _Total_FID_RUPB3
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPC() As Single
        Get
            Return _Total_FID_RUPC
        End Get
    End Property
    ''' <summary>
    ''' As a Single, an ash value of 1234.5678 g is held as about 1234.568 g. Digits past the
    ''' seventh significant one are not kept, so a display showing more decimals shows rounding
    ''' noise, not measured detail.
    ''' </summary>
    Public ReadOnly Property Total_FID_Ash() As Single
        Get
            Return _Total_FID_Ash
        End Get
    End Property

    ''' <summary>
    ''' Total_EE_Escape and Total_EE_Absorbed are stored next to each other but never combined here.
    ''' Any figure a caller derives from the pair, such as 50 g less 35 g giving 15 g, is the
    ''' caller's own arithmetic and carries Single rounding.
    ''' </summary>
    Public ReadOnly Property Total_EE_Escape() As Single
        Get
            Return _Total_EE_Escape
        End Get
    End Property
    Public ReadOnly Property Total_EE_Absorbed() As Single
        Get
            Return _Total_EE_Absorbed
        End Get
    End Property

    ''' <summary>
    ''' The feed duodenal getters list the same ten acid entries in the same order as the total
    ''' duodenal, feed absorbed, FFA absorbed and total absorbed sets that follow. A table built
    ''' from these five sets therefore lines up row by row on the acid name.
    ''' </summary>
    Public ReadOnly Property Total_FeedDuodenal_C12_0() As Single
        Get
            Return _Total_FeedDuodenal_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C14_0() As Single
        Get
            Return _Total_FeedDuodenal_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C16_0() As Single
        Get
            Return _Total_FeedDuodenal_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C16_1() As Single
        Get
            Return _Total_FeedDuodenal_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C18_0() As Single
        Get
            Return _Total_FeedDuodenal_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C18_1_Trans() As Single
        Get
            Return _Total_FeedDuodenal_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C18_1_Cis() As Single
        Get
            Return _Total_FeedDuodenal_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C18_2() As Single
        Get
            Return _Total_FeedDuodenal_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C18_3() As Single
        Get
            Return _Total_FeedDuodenal_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_Other() As Single
        Get
            Return _Total_FeedDuodenal_Other
        End Get
    End Property
    ''' <summary>
    ''' A caller that adds the ten entries above may not match this stored total exactly. In Single,
    ''' adding 0.1 ten times gives about 1.0000001, not 1, so compare such sums with a tolerance
    ''' rather than with =.
    ''' </summary>
    Public ReadOnly Property Total_FeedDuodenal_TFA() As Single
        Get
            Return _Total_FeedDuodenal_TFA
        End Get
    End Property

    ''' <summary>
    ''' Feed duodenal and total duodenal values are held as two separate sets, and this class never
    ''' subtracts one from the other. Any difference between a total entry and its feed twin is a
    ''' figure the caller forms for each acid.
    ''' </summary>
    Public ReadOnly Property Total_Duodenal_C12_0() As Single
        Get
            Return _Total_Duodenal_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C14_0() As Single
        Get
            Return _Total_Duodenal_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C16_0() As Single
        Get
            Return _Total_Duodenal_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C16_1() As Single
        Get
            Return _Total_Duodenal_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_0() As Single
        Get
            Return _Total_Duodenal_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_1_Trans() As Single
        Get
            Return _Total_Duodenal_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_1_Cis() As Single
        Get
            Return _Total_Duodenal_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_2() As Single
        Get
            Return _Total_Duodenal_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_3() As Single
        Get
            Return _Total_Duodenal_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_Other() As Single
        Get
            Return _Total_Duodenal_Other
        End Get
    End Property
    ''' <summary>
    ''' Code that builds both duodenal total names from one suffix will match only one of them,
    ''' because the two suffixes differ. Renaming either one changes the public name every caller
    ''' compiles against.
    ''' </summary>
    Public ReadOnly Property Total_Duodenal_FA() As Single
        Get
            Return _Total_Duodenal_FA
        End Get
    End Property

    ''' <summary>
    ''' Glycerol and pigment are kept outside the ten-acid sets and their totals. A caller summing
    ''' the acid entries gets no glycerol or pigment unless it adds these two as well.
    ''' </summary>
    Public ReadOnly Property TotalGlycerol() As Single
        Get
            Return _TotalGlycerol
        End Get
    End Property
    ''' <summary>
    ''' Pigment appears in six values in this class: this total, TotalPigment_Absorbed,
    ''' Apparent_Absorption_Pigment, EE_Duodenal_Comp_Pigment, Pigment_Flow and Pigment_Abs. Each is
    ''' copied from LT separately, and none is derived from another here.
    ''' </summary>
    Public ReadOnly Property TotalPigment() As Single
        Get
            Return _TotalPigment
        End Get
    End Property

    ''' <summary>
    ''' When this set is shown next to the FFA set and Total_Absorbed, each acid gets three numbers.
    ''' By the field comments the third is the sum of the first two, so a report that shows any two
    ''' can produce the third.
    ''' </summary>
    Public ReadOnly Property Total_FeedAbsorbed_C12_0() As Single
        Get
            Return _Total_FeedAbsorbed_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C14_0() As Single
        Get
            Return _Total_FeedAbsorbed_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C16_0() As Single
        Get
            Return _Total_FeedAbsorbed_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C16_1() As Single
        Get
            Return _Total_FeedAbsorbed_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C18_0() As Single
        Get
            Return _Total_FeedAbsorbed_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C18_1_Trans() As Single
        Get
            Return _Total_FeedAbsorbed_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C18_1_Cis() As Single
        Get
            Return _Total_FeedAbsorbed_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C18_2() As Single
        Get
            Return _Total_FeedAbsorbed_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C18_3() As Single
        Get
            Return _Total_FeedAbsorbed_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_Other() As Single
        Get
            Return _Total_FeedAbsorbed_Other
        End Get
    End Property
    ''' <summary>
    ''' Per the field comments, this and Total_FFA_Absorbed_FA are the two parts of
    ''' Total_Absorbed_FA. For example, 120 g and 30 g give 150 g, and the feed share a caller would
    ''' form is 120 / 150 = 0.8. No share is stored in this class.
    ''' </summary>
    Public ReadOnly Property Total_FeedAbsorbed_FA() As Single
        Get
            Return _Total_FeedAbsorbed_FA
        End Get
    End Property

    ''' <summary>
    ''' The FFA absorbed set has the same eleven members as the feed absorbed set, ten acids then
    ''' FA. The two can be added entry by entry without any renaming.
    ''' </summary>
    Public ReadOnly Property Total_FFA_Absorbed_C12_0() As Single
        Get
            Return _Total_FFA_Absorbed_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C14_0() As Single
        Get
            Return _Total_FFA_Absorbed_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C16_0() As Single
        Get
            Return _Total_FFA_Absorbed_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C16_1() As Single
        Get
            Return _Total_FFA_Absorbed_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C18_0() As Single
        Get
            Return _Total_FFA_Absorbed_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C18_1_Trans() As Single
        Get
            Return _Total_FFA_Absorbed_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C18_1_Cis() As Single
        Get
            Return _Total_FFA_Absorbed_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C18_2() As Single
        Get
            Return _Total_FFA_Absorbed_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C18_3() As Single
        Get
            Return _Total_FFA_Absorbed_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_Other() As Single
        Get
            Return _Total_FFA_Absorbed_Other
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_FA() As Single
        Get
            Return _Total_FFA_Absorbed_FA
        End Get
    End Property

    ''' <summary>
    ''' A caller finding what share of an acid's total absorption came from FFA divides the FFA
    ''' entry by this one. When this entry is 0, Single division raises no error: 0/0 gives NaN and
    ''' a positive value over 0 gives Infinity, and either will pass silently into any later
    ''' arithmetic.
    ''' </summary>
    Public ReadOnly Property Total_Absorbed_C12_0() As Single
        Get
            Return _Total_Absorbed_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C14_0() As Single
        Get
            Return _Total_Absorbed_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C16_0() As Single
        Get
            Return _Total_Absorbed_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C16_1() As Single
        Get
            Return _Total_Absorbed_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C18_0() As Single
        Get
            Return _Total_Absorbed_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C18_1_Trans() As Single
        Get
            Return _Total_Absorbed_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C18_1_Cis() As Single
        Get
            Return _Total_Absorbed_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C18_2() As Single
        Get
            Return _Total_Absorbed_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_C18_3() As Single
        Get
            Return _Total_Absorbed_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_Other() As Single
        Get
            Return _Total_Absorbed_Other
        End Get
    End Property
    Public ReadOnly Property Total_Absorbed_FA() As Single
        Get
            Return _Total_Absorbed_FA
        End Get
    End Property

    ''' <summary>
    ''' Glycerol absorbed and pigment absorbed have no feed and FFA split like the acids above. Each
    ''' is a single figure, so there is no pair of addends to check it against.
    ''' </summary>
    Public ReadOnly Property TotalGlycerol_Absorbed() As Single
        Get
            Return _TotalGlycerol_Absorbed
        End Get
    End Property
    Public ReadOnly Property TotalPigment_Absorbed() As Single
        Get
            Return _TotalPigment_Absorbed
        End Get
    End Property

    ''' <summary>
    ''' Ratio without units, unlike the gram values above.
    ''' </summary>
    Public ReadOnly Property Apparent_Absorption_C12_0() As Single
        Get
            ' For a percent display, multiply by 100, so a stored 0.82 shows as 82 %. Multiplying
            ' in two layers, for example in a formatter and again in a report, would show 8200 %.
            Return _Apparent_Absorption_C12_0
        End Get
    End Property
    Public ReadOnly Property Apparent_Absorption_C14_0() As Single
        Get
            Return _Apparent_Absorption_C14_0
        End Get
    End Property
    Public ReadOnly Property Apparent_Absorption_C16_0() As Single
        Get
            Return _Apparent_Absorption_C16_0
        End Get
    End Property
    Public ReadOnly Property Apparent_Absorption_C16_1() As Single
        Get
            Return _Apparent_Absorption_C16_1
        End Get
    End Property
    Public ReadOnly Property Apparent_Absorption_C18_0() As Single
        Get
            Return _Apparent_Absorption_C18_0
        End Get
    End Property
    Public ReadOnly Property Apparent_Absorption_C18_1_Trans() As Single
        Get
            Return _Apparent_Absorption_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Apparent_Absorption_C18_1_Cis() As Single
        Get
            Return _Apparent_Absorption_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Apparent_Absorption_C18_2() As Single
        Get
            Return _Apparent_Absorption_C18_2
        End Get
    End Property
    Public ReadOnly Property Apparent_Absorption_C18_3() As Single
        Get
            Return _Apparent_Absorption_C18_3
        End Get
    End Property
    Public ReadOnly Property Apparent_Absorption_Other() As Single
        Get
            Return _Apparent_Absorption_Other
        End Get
    End Property
    ''' <summary>
    ''' Read as the field comment for this group says, absorbed flow over duodenal flow, this is a
    ''' pooled ratio. It generally differs from the plain mean of the acid ratios. For example, 9 g
    ''' of 10 g (0.9) and 1 g of 5 g (0.2) average 0.55, but pooled they give 10 / 15, about 0.667.
    ''' </summary>
    Public ReadOnly Property Apparent_Absorption_FA() As Single
        Get
            Return _Apparent_Absorption_FA
        End Get
    End Property

    ''' <summary>
    ''' The glycerol and pigment ratios are held outside the eleven acid ratios. Code that loops
    ''' over the ratios by the ten acid names plus FA will not reach these two.
    ''' </summary>
    Public ReadOnly Property Apparent_Absorption_Glycerol() As Single
        Get
            Return _Apparent_Absorption_Glycerol
        End Get
    End Property
    Public ReadOnly Property Apparent_Absorption_Pigment() As Single
        Get
            Return _Apparent_Absorption_Pigment
        End Get
    End Property

    ''' <summary>
    ''' A Single holds whole numbers exactly only up to 16777216. A flow of 16777217 g would be
    ''' stored as 16777216 g. Smaller gram values keep their whole part exactly, but lose fractional
    ''' digits past about seven significant ones.
    ''' </summary>
    Public ReadOnly Property Total_EE_Flow() As Single
        Get
            Return _Total_EE_Flow
        End Get
    End Property

    ''' <summary>
    ''' None of the three composition sets has a total entry, unlike the duodenal and absorbed sets
    ''' above. Any total of a composition set is a sum the caller forms.
    ''' </summary>
    Public ReadOnly Property FA_Duodenal_Comp_C12_0() As Single
        Get
            Return _FA_Duodenal_Comp_C12_0
        End Get
    End Property
    Public ReadOnly Property FA_Duodenal_Comp_C14_0() As Single
        Get
            Return _FA_Duodenal_Comp_C14_0
        End Get
    End Property
    Public ReadOnly Property FA_Duodenal_Comp_C16_0() As Single
        Get
            Return _FA_Duodenal_Comp_C16_0
        End Get
    End Property
    Public ReadOnly Property FA_Duodenal_Comp_C16_1() As Single
        Get
            Return _FA_Duodenal_Comp_C16_1
        End Get
    End Property
    Public ReadOnly Property FA_Duodenal_Comp_C18_0() As Single
        Get
            Return _FA_Duodenal_Comp_C18_0
        End Get
    End Property
    Public ReadOnly Property FA_Duodenal_Comp_C18_1_Trans() As Single
        Get
            Return _FA_Duodenal_Comp_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property FA_Duodenal_Comp_C18_1_Cis() As Single
        Get
            Return _FA_Duodenal_Comp_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property FA_Duodenal_Comp_C18_2() As Single
        Get
            Return _FA_Duodenal_Comp_C18_2
        End Get
    End Property
    Public ReadOnly Property FA_Duodenal_Comp_C18_3() As Single
        Get
            Return _FA_Duodenal_Comp_C18_3
        End Get
    End Property
    Public ReadOnly Property FA_Duodenal_Comp_Other() As Single
        Get
            Return _FA_Duodenal_Comp_Other
        End Get
    End Property

    ''' <summary>
    ''' Each EE composition entry is a gram value per the field comments, not a share, so the
    ''' entries do not add up to 1. A caller wanting shares divides each entry by their sum; for
    ''' example, 6 g of 24 g is 0.25.
    ''' </summary>
    Public ReadOnly Property EE_Duodenal_Comp_C12_0() As Single
        Get
            Return _EE_Duodenal_Comp_C12_0
        End Get
    End Property
    Public ReadOnly Property EE_Duodenal_Comp_C14_0() As Single
        Get
            Return _EE_Duodenal_Comp_C14_0
        End Get
    End Property
    Public ReadOnly Property EE_Duodenal_Comp_C16_0() As Single
        Get
            Return _EE_Duodenal_Comp_C16_0
        End Get
    End Property
    Public ReadOnly Property EE_Duodenal_Comp_C16_1() As Single
        Get
            Return _EE_Duodenal_Comp_C16_1
        End Get
    End Property
    Public ReadOnly Property EE_Duodenal_Comp_C18_0() As Single
        Get
            Return _EE_Duodenal_Comp_C18_0
        End Get
    End Property
    Public ReadOnly Property EE_Duodenal_Comp_C18_1_Trans() As Single
        Get
            Return _EE_Duodenal_Comp_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property EE_Duodenal_Comp_C18_1_Cis() As Single
        Get
            Return _EE_Duodenal_Comp_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property EE_Duodenal_Comp_C18_2() As Single
        Get
            Return _EE_Duodenal_Comp_C18_2
        End Get
    End Property
    Public ReadOnly Property EE_Duodenal_Comp_C18_3() As Single
        Get
            Return _EE_Duodenal_Comp_C18_3
        End Get
    End Property
    Public ReadOnly Property EE_Duodenal_Comp_Other() As Single
        Get
            Return _EE_Duodenal_Comp_Other
        End Get
    End Property
    Public ReadOnly Property EE_Duodenal_Comp_Glycerol() As Single
        Get
            Return _EE_Duodenal_Comp_Glycerol
        End Get
    End Property
    ''' <summary>
    ''' Pigment is the only EE composition entry with no twin in the wo_Pigment set. It is where the
    ''' two sets differ in membership.
    ''' </summary>
    Public ReadOnly Property EE_Duodenal_Comp_Pigment() As Single
        Get
            Return _EE_Duodenal_Comp_Pigment
        End Get
    End Property

    ''' <summary>
    ''' This class stores the EE and wo_Pigment composition sets without linking them. Comparing an
    ''' EE entry with its wo_Pigment twin of the same name is the caller's own work.
    ''' </summary>
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C12_0() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C12_0
        End Get
    End Property
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C14_0() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C14_0
        End Get
    End Property
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C16_0() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C16_0
        End Get
    End Property
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C16_1() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C16_1
        End Get
    End Property
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C18_0() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C18_0
        End Get
    End Property
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C18_1_Trans() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C18_1_Cis() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C18_2() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C18_2
        End Get
    End Property
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C18_3() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C18_3
        End Get
    End Property
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_Other() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_Other
        End Get
    End Property
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_Glycerol() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_Glycerol
        End Get
    End Property

    ''' <summary>
    ''' The 24 getters of the FC, NFC and Micro groups form an eight-by-three grid, one row per
    ''' member and one column per origin. A table can index them that way without any special cases.
    ''' </summary>
    Public ReadOnly Property FC_Abs_TP() As Single
        Get
            Return _FC_Abs_TP
        End Get
    End Property
    Public ReadOnly Property FC_Abs_CW() As Single
        Get
            Return _FC_Abs_CW
        End Get
    End Property
    Public ReadOnly Property FC_Abs_NA() As Single
        Get
            Return _FC_Abs_NA
        End Get
    End Property
    Public ReadOnly Property FC_Abs_CHO() As Single
        Get
            Return _FC_Abs_CHO
        End Get
    End Property
    ''' <summary>
    ''' This property and the next two expose all three EE values for feed origin. None is preferred
    ''' here.
    ''' </summary>
    Public ReadOnly Property FC_Abs_EE_wo_FatModel() As Single
        Get
            Return _FC_Abs_EE_wo_FatModel
        End Get
    End Property
    Public ReadOnly Property FC_Abs_EE_w_FatModel() As Single
        Get
            Return _FC_Abs_EE_w_FatModel
        End Get
    End Property
    ''' <summary>
    ''' No rule in this class ties FC_Abs_EE to either of the two fat-model variants above. If it
    ''' equals one of them in a given run, that equality comes from LT and is not enforced here.
    ''' </summary>
    Public ReadOnly Property FC_Abs_EE() As Single
        Get
            Return _FC_Abs_EE
        End Get
    End Property
    ''' <summary>
    ''' FC_Abs_Ash and Feed_Digested_Ash near the end are separate LT values. No equality between
    ''' them is assumed or checked, so they can differ without any sign from this class.
    ''' </summary>
    Public ReadOnly Property FC_Abs_Ash() As Single
        Get
            Return _FC_Abs_Ash
        End Get
    End Property

    ''' <summary>
    ''' The NFC getters match the FC ones member for member. Adding a member to the FC group takes
    ''' three edits (field, property and assignment), and the same three are needed in the NFC and
    ''' Micro groups, nine in all.
    ''' </summary>
    Public ReadOnly Property NFC_Abs_TP() As Single
        Get
            Return _NFC_Abs_TP
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_CW() As Single
        Get
            Return _NFC_Abs_CW
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_NA() As Single
        Get
            Return _NFC_Abs_NA
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_CHO() As Single
        Get
            Return _NFC_Abs_CHO
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_EE_wo_FatModel() As Single
        Get
            Return _NFC_Abs_EE_wo_FatModel
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_EE_w_FatModel() As Single
        Get
            Return _NFC_Abs_EE_w_FatModel
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_EE() As Single
        Get
            Return _NFC_Abs_EE
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_Ash() As Single
        Get
            Return _NFC_Abs_Ash
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_TP() As Single
        Get
            Return _Micro_Abs_TP
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_CW() As Single
        Get
            Return _Micro_Abs_CW
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_NA() As Single
        Get
            Return _Micro_Abs_NA
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_CHO() As Single
        Get
            Return _Micro_Abs_CHO
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_EE_wo_FatModel() As Single
        Get
            Return _Micro_Abs_EE_wo_FatModel
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_EE_w_FatModel() As Single
        Get
            Return _Micro_Abs_EE_w_FatModel
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_EE() As Single
        Get
            Return _Micro_Abs_EE
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_Ash() As Single
        Get
            Return _Micro_Abs_Ash
        End Get
    End Property

    ''' <summary>
    ''' Each origin's breakdown has eleven entries, 33 across FC, NFC and Micro. The class does not
    ''' add the three origins for any acid. For example, 2 g, 1 g and 0.5 g of one acid make 3.5 g
    ''' only in a sum the caller forms.
    ''' </summary>
    Public ReadOnly Property FC_EE_Brk_Flow_C12_0() As Single
        Get
            Return _FC_EE_Brk_Flow_C12_0
        End Get
    End Property
    Public ReadOnly Property FC_EE_Brk_Flow_C14_0() As Single
        Get
            Return _FC_EE_Brk_Flow_C14_0
        End Get
    End Property
    Public ReadOnly Property FC_EE_Brk_Flow_C16_0() As Single
        Get
            Return _FC_EE_Brk_Flow_C16_0
        End Get
    End Property
    Public ReadOnly Property FC_EE_Brk_Flow_C16_1() As Single
        Get
            Return _FC_EE_Brk_Flow_C16_1
        End Get
    End Property
    Public ReadOnly Property FC_EE_Brk_Flow_C18_0() As Single
        Get
            Return _FC_EE_Brk_Flow_C18_0
        End Get
    End Property
    Public ReadOnly Property FC_EE_Brk_Flow_C18_1_Trans() As Single
        Get
            Return _FC_EE_Brk_Flow_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property FC_EE_Brk_Flow_C18_1_Cis() As Single
        Get
            Return _FC_EE_Brk_Flow_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property FC_EE_Brk_Flow_C18_2() As Single
        Get
            Return _FC_EE_Brk_Flow_C18_2
        End Get
    End Property
    Public ReadOnly Property FC_EE_Brk_Flow_C18_3() As Single
        Get
            Return _FC_EE_Brk_Flow_C18_3
        End Get
    End Property
    Public ReadOnly Property FC_EE_Brk_Flow_Other() As Single
        Get
            Return _FC_EE_Brk_Flow_Other
        End Get
    End Property
    Public ReadOnly Property FC_EE_Brk_Flow_Glycerol() As Single
        Get
            Return _FC_EE_Brk_Flow_Glycerol
        End Get
    End Property

    ''' <summary>
    ''' The NFC breakdown uses the same eleven names as the FC breakdown with only the prefix
    ''' changed. A caller can therefore form each NFC name from its FC twin by swapping the prefix.
    ''' </summary>
    Public ReadOnly Property NFC_EE_Brk_Flow_C12_0() As Single
        Get
            Return _NFC_EE_Brk_Flow_C12_0
        End Get
    End Property
    Public ReadOnly Property NFC_EE_Brk_Flow_C14_0() As Single
        Get
            Return _NFC_EE_Brk_Flow_C14_0
        End Get
    End Property
    Public ReadOnly Property NFC_EE_Brk_Flow_C16_0() As Single
        Get
            Return _NFC_EE_Brk_Flow_C16_0
        End Get
    End Property
    Public ReadOnly Property NFC_EE_Brk_Flow_C16_1() As Single
        Get
            Return _NFC_EE_Brk_Flow_C16_1
        End Get
    End Property
    Public ReadOnly Property NFC_EE_Brk_Flow_C18_0() As Single
        Get
            Return _NFC_EE_Brk_Flow_C18_0
        End Get
    End Property
    Public ReadOnly Property NFC_EE_Brk_Flow_C18_1_Trans() As Single
        Get
            Return _NFC_EE_Brk_Flow_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property NFC_EE_Brk_Flow_C18_1_Cis() As Single
        Get
            Return _NFC_EE_Brk_Flow_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property NFC_EE_Brk_Flow_C18_2() As Single
        Get
            Return _NFC_EE_Brk_Flow_C18_2
        End Get
    End Property
    Public ReadOnly Property NFC_EE_Brk_Flow_C18_3() As Single
        Get
            Return _NFC_EE_Brk_Flow_C18_3
        End Get
    End Property
    Public ReadOnly Property NFC_EE_Brk_Flow_Other() As Single
        Get
            Return _NFC_EE_Brk_Flow_Other
        End Get
    End Property
    Public ReadOnly Property NFC_EE_Brk_Flow_Glycerol() As Single
        Get
            Return _NFC_EE_Brk_Flow_Glycerol
        End Get
    End Property

    ''' <summary>
    ''' The Micro breakdown closes the 33 breakdown getters and follows the same order. Its glycerol
    ''' entry is last, as in the FC and NFC sets.
    ''' </summary>
    Public ReadOnly Property Micro_EE_Brk_Flow_C12_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C12_0
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C14_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C14_0
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C16_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C16_0
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C16_1() As Single
        Get
            Return _Micro_EE_Brk_Flow_C16_1
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C18_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_0
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C18_1_Trans() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C18_1_Cis() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C18_2() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_2
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_C18_3() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_3
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_Other() As Single
        Get
            Return _Micro_EE_Brk_Flow_Other
        End Get
    End Property
    Public ReadOnly Property Micro_EE_Brk_Flow_Glycerol() As Single
        Get
            Return _Micro_EE_Brk_Flow_Glycerol
        End Get
    End Property

    ''' <summary>
    ''' These absorbed values per origin share the FC_Abs_ prefix with FC_Abs_TP and its group
    ''' above, but hold acids and glycerol instead. The prefix alone does not tell which set a name
    ''' belongs to, so a search on it returns both.
    ''' </summary>
    Public ReadOnly Property FC_Abs_C12_0() As Single
        Get
            Return _FC_Abs_C12_0
        End Get
    End Property
    Public ReadOnly Property FC_Abs_C14_0() As Single
        Get
            Return _FC_Abs_C14_0
        End Get
    End Property
    Public ReadOnly Property FC_Abs_C16_0() As Single
        Get
            Return _FC_Abs_C16_0
        End Get
    End Property
    Public ReadOnly Property FC_Abs_C16_1() As Single
        Get
            Return _FC_Abs_C16_1
        End Get
    End Property
    Public ReadOnly Property FC_Abs_C18_0() As Single
        Get
            Return _FC_Abs_C18_0
        End Get
    End Property
    Public ReadOnly Property FC_Abs_C18_1_Trans() As Single
        Get
            Return _FC_Abs_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property FC_Abs_C18_1_Cis() As Single
        Get
            Return _FC_Abs_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property FC_Abs_C18_2() As Single
        Get
            Return _FC_Abs_C18_2
        End Get
    End Property
    Public ReadOnly Property FC_Abs_C18_3() As Single
        Get
            Return _FC_Abs_C18_3
        End Get
    End Property
    Public ReadOnly Property FC_Abs_Other() As Single
        Get
            Return _FC_Abs_Other
        End Get
    End Property
    ''' <summary>
    ''' Together with FC_EE_Brk_Flow_Glycerol, this gives a caller the flow and the absorbed
    ''' glycerol for one origin. A share formed from them, such as 1.5 g of 2 g giving 0.75, is not
    ''' stored here.
    ''' </summary>
    Public ReadOnly Property FC_Abs_Glycerol() As Single
        Get
            Return _FC_Abs_Glycerol
        End Get
    End Property

    ''' <summary>
    ''' The NFC absorbed set repeats the FC absorbed names with the prefix changed. It has eleven
    ''' entries and ends in glycerol, with no pigment entry.
    ''' </summary>
    Public ReadOnly Property NFC_Abs_C12_0() As Single
        Get
            Return _NFC_Abs_C12_0
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_C14_0() As Single
        Get
            Return _NFC_Abs_C14_0
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_C16_0() As Single
        Get
            Return _NFC_Abs_C16_0
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_C16_1() As Single
        Get
            Return _NFC_Abs_C16_1
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_C18_0() As Single
        Get
            Return _NFC_Abs_C18_0
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_C18_1_Trans() As Single
        Get
            Return _NFC_Abs_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_C18_1_Cis() As Single
        Get
            Return _NFC_Abs_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_C18_2() As Single
        Get
            Return _NFC_Abs_C18_2
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_C18_3() As Single
        Get
            Return _NFC_Abs_C18_3
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_Other() As Single
        Get
            Return _NFC_Abs_Other
        End Get
    End Property
    Public ReadOnly Property NFC_Abs_Glycerol() As Single
        Get
            Return _NFC_Abs_Glycerol
        End Get
    End Property

    ''' <summary>
    ''' The Micro absorbed set closes the three per-origin absorbed sets, 33 getters in all,
    ''' matching the 33 breakdown getters above name for name after the prefix.
    ''' </summary>
    Public ReadOnly Property Micro_Abs_C12_0() As Single
        Get
            Return _Micro_Abs_C12_0
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C14_0() As Single
        Get
            Return _Micro_Abs_C14_0
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C16_0() As Single
        Get
            Return _Micro_Abs_C16_0
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C16_1() As Single
        Get
            Return _Micro_Abs_C16_1
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C18_0() As Single
        Get
            Return _Micro_Abs_C18_0
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C18_1_Trans() As Single
        Get
            Return _Micro_Abs_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C18_1_Cis() As Single
        Get
            Return _Micro_Abs_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C18_2() As Single
        Get
            Return _Micro_Abs_C18_2
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_C18_3() As Single
        Get
            Return _Micro_Abs_C18_3
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_Other() As Single
        Get
            Return _Micro_Abs_Other
        End Get
    End Property
    Public ReadOnly Property Micro_Abs_Glycerol() As Single
        Get
            Return _Micro_Abs_Glycerol
        End Get
    End Property

    ''' <summary>
    ''' In these names the acid comes first and the kind of value last, the reverse of the prefixed
    ''' sets above. Code that strips a leading prefix to find the acid will not work on this set or
    ''' on the Abs set that follows.
    ''' </summary>
    Public ReadOnly Property C12_0_Flow() As Single
        Get
            Return _C12_0_Flow
        End Get
    End Property
    Public ReadOnly Property C14_0_Flow() As Single
        Get
            Return _C14_0_Flow
        End Get
    End Property
    Public ReadOnly Property C16_0_Flow() As Single
        Get
            Return _C16_0_Flow
        End Get
    End Property
    Public ReadOnly Property C16_1_Flow() As Single
        Get
            Return _C16_1_Flow
        End Get
    End Property
    Public ReadOnly Property C18_0_Flow() As Single
        Get
            Return _C18_0_Flow
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Flow() As Single
        Get
            Return _C18_1_Trans_Flow
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Flow() As Single
        Get
            Return _C18_1_Cis_Flow
        End Get
    End Property
    Public ReadOnly Property C18_2_Flow() As Single
        Get
            Return _C18_2_Flow
        End Get
    End Property
    Public ReadOnly Property C18_3_Flow() As Single
        Get
            Return _C18_3_Flow
        End Get
    End Property
    ''' <summary>
    ''' This name puts C_ before Other, while every other set in the class uses a bare Other. Code
    ''' or reports that build property names from a list of acid names must treat this one
    ''' separately, as well as C_Other_Abs below.
    ''' </summary>
    Public ReadOnly Property C_Other_Flow() As Single
        Get
            Return _C_Other_Flow
        End Get
    End Property
    Public ReadOnly Property Glycerol_Flow() As Single
        Get
            Return _Glycerol_Flow
        End Get
    End Property
    Public ReadOnly Property Pigment_Flow() As Single
        Get
            Return _Pigment_Flow
        End Get
    End Property

    ''' <summary>
    ''' Each Abs entry shares its acid name with a Flow entry, for example C16_0_Abs with
    ''' C16_0_Flow. A caller's ratio of the two, such as 9 g over 12 g giving 0.75, is not stored
    ''' here and is a separate figure from the Apparent_Absorption values.
    ''' </summary>
    Public ReadOnly Property C12_0_Abs() As Single
        Get
            Return _C12_0_Abs
        End Get
    End Property
    Public ReadOnly Property C14_0_Abs() As Single
        Get
            Return _C14_0_Abs
        End Get
    End Property
    Public ReadOnly Property C16_0_Abs() As Single
        Get
            Return _C16_0_Abs
        End Get
    End Property
    Public ReadOnly Property C16_1_Abs() As Single
        Get
            Return _C16_1_Abs
        End Get
    End Property
    Public ReadOnly Property C18_0_Abs() As Single
        Get
            Return _C18_0_Abs
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Abs() As Single
        Get
            Return _C18_1_Trans_Abs
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Abs() As Single
        Get
            Return _C18_1_Cis_Abs
        End Get
    End Property
    Public ReadOnly Property C18_2_Abs() As Single
        Get
            Return _C18_2_Abs
        End Get
    End Property
    Public ReadOnly Property C18_3_Abs() As Single
        Get
            Return _C18_3_Abs
        End Get
    End Property
    ''' <summary>
    ''' C_Other_Abs uses the same C_ form as C_Other_Flow, so the two names still pair by swapping
    ''' the Flow and Abs endings.
    ''' </summary>
    Public ReadOnly Property C_Other_Abs() As Single
        Get
            Return _C_Other_Abs
        End Get
    End Property
    Public ReadOnly Property Glycerol_Abs() As Single
        Get
            Return _Glycerol_Abs
        End Get
    End Property
    Public ReadOnly Property Pigment_Abs() As Single
        Get
            Return _Pigment_Abs
        End Get
    End Property

    ''' <summary>
    ''' These four ash values are separate from Total_FID_Ash and from the Ash member of each origin
    ''' group. A caller checking any of them against another must allow a tolerance, since each is a
    ''' rounded Single.
    ''' </summary>
    Public ReadOnly Property Total_Bact_Ash() As Single
        Get
            Return _Total_Bact_Ash
        End Get
    End Property
    Public ReadOnly Property Feed_Available_Ash() As Single
        Get
            Return _Feed_Available_Ash
        End Get
    End Property
    Public ReadOnly Property Feed_Digested_Ash() As Single
        Get
            Return _Feed_Digested_Ash
        End Get
    End Property
    Public ReadOnly Property Micro_Digested_Ash() As Single
        Get
            Return _Micro_Digested_Ash
        End Get
    End Property
    ''' <summary>
    ''' AA appears in only these two totals, and the class holds no per-member AA values. A report
    ''' wanting an AA breakdown must take it from somewhere other than this snapshot.
    ''' </summary>
    Public ReadOnly Property AA_Total_Flow() As Single
        Get
            Return _AA_Total_Flow
        End Get
    End Property
    ''' <summary>
    ''' No AA ratio is stored. Dividing this by AA_Total_Flow, for example 800 g of 1000 g giving
    ''' 0.8, is left to the caller, along with what happens when the flow is 0.
    ''' </summary>
    Public ReadOnly Property AA_Total_Abs() As Single
        Get
            Return _AA_Total_Abs
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Copies every value out of LT once. Single is a value type, so later changes to LT do not
    ''' show up here. Build a new instance after each recalculation to report fresh numbers. LT is
    ''' read with no Nothing check, so it must be a constructed object. Whatever it holds at this
    ''' moment is what the snapshot keeps.
    ''' </summary>
    Public Sub New(ByVal LT As JALNENEX.Cattle_Class_Library.clsLowerTract)

        ' Each assignment reads one LT property and writes one field, and no step depends on
        ' another, so the order of these lines carries no meaning. A field missing from this list
        ' keeps the Single default of 0 and reports 0 with no error. A new field therefore needs a
        ' line here as well as its property.
        _Total_FID_RUCA1 = LT.Total_FID_RUCA1
        ' Each right-hand side is a property read on LT. Whatever work an LT getter does therefore
        ' runs here once per construction, not on each later read of this class.
        _Total_FID_RUCA2 = LT.Total_FID_RUCA2
        _Total_FID_RUCA3 = LT.Total_FID_RUCA3
        _Total_FID_RUCA4 = LT.Total_FID_RUCA4
        _Total_FID_RUCB1 = LT.Total_FID_RUCB1
        _Total_FID_RUCB2 = LT.Total_FID_RUCB2
        _Total_FID_RUCB3 = LT.Total_FID_RUCB3
        _Total_FID_RUCC = LT.Total_FID_RUCC

        ' If any LT getter throws while these lines run, the exception leaves New and no instance
        ' reaches the caller. A half-filled snapshot is never returned.
        _Total_FID_RUPA = LT.Total_FID_RUPA
        _Total_FID_RUPB1 = LT.Total_FID_RUPB1
        _Total_FID_RUPB2 = LT.Total_FID_RUPB2
        _Total_FID_RUPB3 = LT.Total_FID_RUPB3
        _Total_FID_RUPC = LT.Total_FID_RUPC

        ' Fourteen FID assignments here match the fourteen FID fields and their fourteen getters.
        ' Keeping the three counts equal is how a dropped or doubled line shows up.
        _Total_FID_Ash = LT.Total_FID_Ash

        ' Values are taken as given. Negative, NaN or infinite values from LT pass through
        ' unchanged, since nothing here checks ranges.
        _Total_EE_Escape = LT.Total_EE_Escape

        _Total_EE_Absorbed = LT.Total_EE_Absorbed

        ' The feed duodenal list ends in TFA while the total duodenal list ends in FA. Both totals
        ' are copied from LT, not summed here from the ten entries above.
        _Total_FeedDuodenal_C12_0 = LT.Total_FeedDuodenal_C12_0
        _Total_FeedDuodenal_C14_0 = LT.Total_FeedDuodenal_C14_0
        _Total_FeedDuodenal_C16_0 = LT.Total_FeedDuodenal_C16_0
        _Total_FeedDuodenal_C16_1 = LT.Total_FeedDuodenal_C16_1
        _Total_FeedDuodenal_C18_0 = LT.Total_FeedDuodenal_C18_0
        _Total_FeedDuodenal_C18_1_Trans = LT.Total_FeedDuodenal_C18_1_Trans
        _Total_FeedDuodenal_C18_1_Cis = LT.Total_FeedDuodenal_C18_1_Cis
        _Total_FeedDuodenal_C18_2 = LT.Total_FeedDuodenal_C18_2
        _Total_FeedDuodenal_C18_3 = LT.Total_FeedDuodenal_C18_3
        _Total_FeedDuodenal_Other = LT.Total_FeedDuodenal_Other
        _Total_FeedDuodenal_TFA = LT.Total_FeedDuodenal_TFA

        ' This block follows the feed block in the same acid order. The two can be read against
        ' each other line by line when a name is edited.
        _Total_Duodenal_C12_0 = LT.Total_Duodenal_C12_0
        _Total_Duodenal_C14_0 = LT.Total_Duodenal_C14_0
        _Total_Duodenal_C16_0 = LT.Total_Duodenal_C16_0
        _Total_Duodenal_C16_1 = LT.Total_Duodenal_C16_1
        _Total_Duodenal_C18_0 = LT.Total_Duodenal_C18_0
        _Total_Duodenal_C18_1_Trans = LT.Total_Duodenal_C18_1_Trans
        _Total_Duodenal_C18_1_Cis = LT.Total_Duodenal_C18_1_Cis
        _Total_Duodenal_C18_2 = LT.Total_Duodenal_C18_2
        _Total_Duodenal_C18_3 = LT.Total_Duodenal_C18_3
        _Total_Duodenal_Other = LT.Total_Duodenal_Other
        _Total_Duodenal_FA = LT.Total_Duodenal_FA

        ' Per the field comment, total glycerol is glycerol from escaped glycerides plus glycerol
        ' from phosphoglycerides of total microbes. For example, 3 g and 1 g give 4 g.
        _TotalGlycerol = LT.TotalGlycerol
        ' Pigment is copied straight after glycerol. Both come from LT as finished totals, and
        ' neither is built here from the composition entries further down.
        _TotalPigment = LT.TotalPigment

        ' Feed absorbed values are copied before the FFA and total absorbed sets. Since each line
        ' reads LT directly, no total waits on its addends here, and moving this block would not
        ' change any stored value.
        _Total_FeedAbsorbed_C12_0 = LT.Total_FeedAbsorbed_C12_0
        _Total_FeedAbsorbed_C14_0 = LT.Total_FeedAbsorbed_C14_0
        _Total_FeedAbsorbed_C16_0 = LT.Total_FeedAbsorbed_C16_0
        _Total_FeedAbsorbed_C16_1 = LT.Total_FeedAbsorbed_C16_1
        _Total_FeedAbsorbed_C18_0 = LT.Total_FeedAbsorbed_C18_0
        _Total_FeedAbsorbed_C18_1_Trans = LT.Total_FeedAbsorbed_C18_1_Trans
        _Total_FeedAbsorbed_C18_1_Cis = LT.Total_FeedAbsorbed_C18_1_Cis
        _Total_FeedAbsorbed_C18_2 = LT.Total_FeedAbsorbed_C18_2
        _Total_FeedAbsorbed_C18_3 = LT.Total_FeedAbsorbed_C18_3
        _Total_FeedAbsorbed_Other = LT.Total_FeedAbsorbed_Other
        _Total_FeedAbsorbed_FA = LT.Total_FeedAbsorbed_FA

        ' The eleven FFA lines match the eleven feed absorbed lines above, acid for acid, both
        ' ending in FA.
        _Total_FFA_Absorbed_C12_0 = LT.Total_FFA_Absorbed_C12_0
        _Total_FFA_Absorbed_C14_0 = LT.Total_FFA_Absorbed_C14_0
        _Total_FFA_Absorbed_C16_0 = LT.Total_FFA_Absorbed_C16_0
        _Total_FFA_Absorbed_C16_1 = LT.Total_FFA_Absorbed_C16_1
        _Total_FFA_Absorbed_C18_0 = LT.Total_FFA_Absorbed_C18_0
        _Total_FFA_Absorbed_C18_1_Trans = LT.Total_FFA_Absorbed_C18_1_Trans
        _Total_FFA_Absorbed_C18_1_Cis = LT.Total_FFA_Absorbed_C18_1_Cis
        _Total_FFA_Absorbed_C18_2 = LT.Total_FFA_Absorbed_C18_2
        _Total_FFA_Absorbed_C18_3 = LT.Total_FFA_Absorbed_C18_3
        _Total_FFA_Absorbed_Other = LT.Total_FFA_Absorbed_Other
        _Total_FFA_Absorbed_FA = LT.Total_FFA_Absorbed_FA

        ' Per the field comments, each total absorbed value is the absorbed EE value plus the
        ' absorbed FFA value for the same acid. For example, 8 g from Total_FeedAbsorbed_C16_0 and
        ' 2 g from Total_FFA_Absorbed_C16_0 give 10 g. The sum comes from LT as is and is not
        ' rechecked here.
        _Total_Absorbed_C12_0 = LT.Total_Absorbed_C12_0
        _Total_Absorbed_C14_0 = LT.Total_Absorbed_C14_0
        _Total_Absorbed_C16_0 = LT.Total_Absorbed_C16_0
        _Total_Absorbed_C16_1 = LT.Total_Absorbed_C16_1
        _Total_Absorbed_C18_0 = LT.Total_Absorbed_C18_0
        _Total_Absorbed_C18_1_Trans = LT.Total_Absorbed_C18_1_Trans
        _Total_Absorbed_C18_1_Cis = LT.Total_Absorbed_C18_1_Cis
        _Total_Absorbed_C18_2 = LT.Total_Absorbed_C18_2
        _Total_Absorbed_C18_3 = LT.Total_Absorbed_C18_3
        _Total_Absorbed_Other = LT.Total_Absorbed_Other
        _Total_Absorbed_FA = LT.Total_Absorbed_FA

        _TotalGlycerol_Absorbed = LT.TotalGlycerol_Absorbed
        _TotalPigment_Absorbed = LT.TotalPigment_Absorbed

        ' Per the field comments, these are unitless ratios of absorbed flow over duodenal flow.
        ' For example, 45 g absorbed of 60 g at the duodenum gives 0.75, a fraction and not a
        ' percent. No division happens in this class, so a zero duodenal flow yields whatever
        ' ratio LT reports.
        _Apparent_Absorption_C12_0 = LT.Apparent_Absorption_C12_0
        _Apparent_Absorption_C14_0 = LT.Apparent_Absorption_C14_0
        _Apparent_Absorption_C16_0 = LT.Apparent_Absorption_C16_0
        _Apparent_Absorption_C16_1 = LT.Apparent_Absorption_C16_1
        _Apparent_Absorption_C18_0 = LT.Apparent_Absorption_C18_0
        _Apparent_Absorption_C18_1_Trans = LT.Apparent_Absorption_C18_1_Trans
        _Apparent_Absorption_C18_1_Cis = LT.Apparent_Absorption_C18_1_Cis
        _Apparent_Absorption_C18_2 = LT.Apparent_Absorption_C18_2
        _Apparent_Absorption_C18_3 = LT.Apparent_Absorption_C18_3
        _Apparent_Absorption_Other = LT.Apparent_Absorption_Other
        _Apparent_Absorption_FA = LT.Apparent_Absorption_FA

        _Apparent_Absorption_Glycerol = LT.Apparent_Absorption_Glycerol
        _Apparent_Absorption_Pigment = LT.Apparent_Absorption_Pigment

        ' Total_EE_Flow is stored on its own, and nothing here checks it against the composition
        ' entries that follow. For example, twelve EE entries summing to 24 g while this reads 25
        ' g would go unnoticed.
        _Total_EE_Flow = LT.Total_EE_Flow

        ' The FA composition list has the ten fatty acid entries only. The EE list below has
        ' twelve, adding glycerol and pigment. The wo_Pigment list has eleven, adding glycerol
        ' alone. Code walking these lists together must allow for the different lengths.
        _FA_Duodenal_Comp_C12_0 = LT.FA_Duodenal_Comp_C12_0
        _FA_Duodenal_Comp_C14_0 = LT.FA_Duodenal_Comp_C14_0
        _FA_Duodenal_Comp_C16_0 = LT.FA_Duodenal_Comp_C16_0
        _FA_Duodenal_Comp_C16_1 = LT.FA_Duodenal_Comp_C16_1
        _FA_Duodenal_Comp_C18_0 = LT.FA_Duodenal_Comp_C18_0
        _FA_Duodenal_Comp_C18_1_Trans = LT.FA_Duodenal_Comp_C18_1_Trans
        _FA_Duodenal_Comp_C18_1_Cis = LT.FA_Duodenal_Comp_C18_1_Cis
        _FA_Duodenal_Comp_C18_2 = LT.FA_Duodenal_Comp_C18_2
        _FA_Duodenal_Comp_C18_3 = LT.FA_Duodenal_Comp_C18_3
        _FA_Duodenal_Comp_Other = LT.FA_Duodenal_Comp_Other

        ' There are twelve EE composition lines, with pigment last. The first eleven therefore
        ' line up one to one with the wo_Pigment block that follows.
        _EE_Duodenal_Comp_C12_0 = LT.EE_Duodenal_Comp_C12_0
        _EE_Duodenal_Comp_C14_0 = LT.EE_Duodenal_Comp_C14_0
        _EE_Duodenal_Comp_C16_0 = LT.EE_Duodenal_Comp_C16_0
        _EE_Duodenal_Comp_C16_1 = LT.EE_Duodenal_Comp_C16_1
        _EE_Duodenal_Comp_C18_0 = LT.EE_Duodenal_Comp_C18_0
        _EE_Duodenal_Comp_C18_1_Trans = LT.EE_Duodenal_Comp_C18_1_Trans
        _EE_Duodenal_Comp_C18_1_Cis = LT.EE_Duodenal_Comp_C18_1_Cis
        _EE_Duodenal_Comp_C18_2 = LT.EE_Duodenal_Comp_C18_2
        _EE_Duodenal_Comp_C18_3 = LT.EE_Duodenal_Comp_C18_3
        _EE_Duodenal_Comp_Other = LT.EE_Duodenal_Comp_Other
        _EE_Duodenal_Comp_Glycerol = LT.EE_Duodenal_Comp_Glycerol
        _EE_Duodenal_Comp_Pigment = LT.EE_Duodenal_Comp_Pigment

        _EE_wo_Pigment_Duodenal_Comp_C12_0 = LT.EE_wo_Pigment_Duodenal_Comp_C12_0
        _EE_wo_Pigment_Duodenal_Comp_C14_0 = LT.EE_wo_Pigment_Duodenal_Comp_C14_0
        _EE_wo_Pigment_Duodenal_Comp_C16_0 = LT.EE_wo_Pigment_Duodenal_Comp_C16_0
        _EE_wo_Pigment_Duodenal_Comp_C16_1 = LT.EE_wo_Pigment_Duodenal_Comp_C16_1
        _EE_wo_Pigment_Duodenal_Comp_C18_0 = LT.EE_wo_Pigment_Duodenal_Comp_C18_0
        _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans = LT.EE_wo_Pigment_Duodenal_Comp_C18_1_Trans
        _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis = LT.EE_wo_Pigment_Duodenal_Comp_C18_1_Cis
        _EE_wo_Pigment_Duodenal_Comp_C18_2 = LT.EE_wo_Pigment_Duodenal_Comp_C18_2
        _EE_wo_Pigment_Duodenal_Comp_C18_3 = LT.EE_wo_Pigment_Duodenal_Comp_C18_3
        _EE_wo_Pigment_Duodenal_Comp_Other = LT.EE_wo_Pigment_Duodenal_Comp_Other
        _EE_wo_Pigment_Duodenal_Comp_Glycerol = LT.EE_wo_Pigment_Duodenal_Comp_Glycerol

        ' The FC, NFC and Micro groups hold the same members in the same order: TP, CW, NA, CHO,
        ' three EE values and Ash. A member added to one group belongs in the other two to keep
        ' the groups parallel.
        _FC_Abs_TP = LT.FC_Abs_TP
        _FC_Abs_CW = LT.FC_Abs_CW
        _FC_Abs_NA = LT.FC_Abs_NA
        _FC_Abs_CHO = LT.FC_Abs_CHO
        ' Both the without-fat-model and with-fat-model EE values are copied, along with plain
        ' FC_Abs_EE. This class makes no choice between them, so which one is shown is up to the
        ' caller.
        _FC_Abs_EE_wo_FatModel = LT.FC_Abs_EE_wo_FatModel
        _FC_Abs_EE_w_FatModel = LT.FC_Abs_EE_w_FatModel
        _FC_Abs_EE = LT.FC_Abs_EE
        _FC_Abs_Ash = LT.FC_Abs_Ash

        ' The NFC block repeats the FC block with only the prefix changed. When one block is
        ' copied to make another, both sides of each line must be changed, or an NFC field ends up
        ' holding an FC value.
        _NFC_Abs_TP = LT.NFC_Abs_TP
        _NFC_Abs_CW = LT.NFC_Abs_CW
        _NFC_Abs_NA = LT.NFC_Abs_NA
        _NFC_Abs_CHO = LT.NFC_Abs_CHO
        _NFC_Abs_EE_wo_FatModel = LT.NFC_Abs_EE_wo_FatModel
        _NFC_Abs_EE_w_FatModel = LT.NFC_Abs_EE_w_FatModel
        _NFC_Abs_EE = LT.NFC_Abs_EE
        _NFC_Abs_Ash = LT.NFC_Abs_Ash

        _Micro_Abs_TP = LT.Micro_Abs_TP
        _Micro_Abs_CW = LT.Micro_Abs_CW
        _Micro_Abs_NA = LT.Micro_Abs_NA
        _Micro_Abs_CHO = LT.Micro_Abs_CHO
        _Micro_Abs_EE_wo_FatModel = LT.Micro_Abs_EE_wo_FatModel
        _Micro_Abs_EE_w_FatModel = LT.Micro_Abs_EE_w_FatModel
        _Micro_Abs_EE = LT.Micro_Abs_EE
        _Micro_Abs_Ash = LT.Micro_Abs_Ash

        ' The breakdown flows for each origin carry glycerol after the ten fatty acid entries but
        ' no pigment entry. The same holds for the absorbed values per origin further down.
        _FC_EE_Brk_Flow_C12_0 = LT.FC_EE_Brk_Flow_C12_0
        ' Thirty-three breakdown lines follow, eleven per origin, matching 33 fields and 33
        ' getters with the same names.
        _FC_EE_Brk_Flow_C14_0 = LT.FC_EE_Brk_Flow_C14_0
        _FC_EE_Brk_Flow_C16_0 = LT.FC_EE_Brk_Flow_C16_0
        _FC_EE_Brk_Flow_C16_1 = LT.FC_EE_Brk_Flow_C16_1
        _FC_EE_Brk_Flow_C18_0 = LT.FC_EE_Brk_Flow_C18_0
        _FC_EE_Brk_Flow_C18_1_Trans = LT.FC_EE_Brk_Flow_C18_1_Trans
        _FC_EE_Brk_Flow_C18_1_Cis = LT.FC_EE_Brk_Flow_C18_1_Cis
        _FC_EE_Brk_Flow_C18_2 = LT.FC_EE_Brk_Flow_C18_2
        _FC_EE_Brk_Flow_C18_3 = LT.FC_EE_Brk_Flow_C18_3
        _FC_EE_Brk_Flow_Other = LT.FC_EE_Brk_Flow_Other
        _FC_EE_Brk_Flow_Glycerol = LT.FC_EE_Brk_Flow_Glycerol

        _NFC_EE_Brk_Flow_C12_0 = LT.NFC_EE_Brk_Flow_C12_0
        _NFC_EE_Brk_Flow_C14_0 = LT.NFC_EE_Brk_Flow_C14_0
        _NFC_EE_Brk_Flow_C16_0 = LT.NFC_EE_Brk_Flow_C16_0
        _NFC_EE_Brk_Flow_C16_1 = LT.NFC_EE_Brk_Flow_C16_1
        _NFC_EE_Brk_Flow_C18_0 = LT.NFC_EE_Brk_Flow_C18_0
        _NFC_EE_Brk_Flow_C18_1_Trans = LT.NFC_EE_Brk_Flow_C18_1_Trans
        _NFC_EE_Brk_Flow_C18_1_Cis = LT.NFC_EE_Brk_Flow_C18_1_Cis
        _NFC_EE_Brk_Flow_C18_2 = LT.NFC_EE_Brk_Flow_C18_2
        _NFC_EE_Brk_Flow_C18_3 = LT.NFC_EE_Brk_Flow_C18_3
        _NFC_EE_Brk_Flow_Other = LT.NFC_EE_Brk_Flow_Other
        _NFC_EE_Brk_Flow_Glycerol = LT.NFC_EE_Brk_Flow_Glycerol

        _Micro_EE_Brk_Flow_C12_0 = LT.Micro_EE_Brk_Flow_C12_0
        _Micro_EE_Brk_Flow_C14_0 = LT.Micro_EE_Brk_Flow_C14_0
        _Micro_EE_Brk_Flow_C16_0 = LT.Micro_EE_Brk_Flow_C16_0
        _Micro_EE_Brk_Flow_C16_1 = LT.Micro_EE_Brk_Flow_C16_1
        _Micro_EE_Brk_Flow_C18_0 = LT.Micro_EE_Brk_Flow_C18_0
        _Micro_EE_Brk_Flow_C18_1_Trans = LT.Micro_EE_Brk_Flow_C18_1_Trans
        _Micro_EE_Brk_Flow_C18_1_Cis = LT.Micro_EE_Brk_Flow_C18_1_Cis
        _Micro_EE_Brk_Flow_C18_2 = LT.Micro_EE_Brk_Flow_C18_2
        _Micro_EE_Brk_Flow_C18_3 = LT.Micro_EE_Brk_Flow_C18_3
        _Micro_EE_Brk_Flow_Other = LT.Micro_EE_Brk_Flow_Other
        _Micro_EE_Brk_Flow_Glycerol = LT.Micro_EE_Brk_Flow_Glycerol

        ' These lines share the FC_Abs_ prefix with the eight FC totals copied earlier. An edit
        ' that searches for FC_Abs_ alone will touch both sets, so check which set each match
        ' belongs to.
        _FC_Abs_C12_0 = LT.FC_Abs_C12_0
        _FC_Abs_C14_0 = LT.FC_Abs_C14_0
        _FC_Abs_C16_0 = LT.FC_Abs_C16_0
        _FC_Abs_C16_1 = LT.FC_Abs_C16_1
        _FC_Abs_C18_0 = LT.FC_Abs_C18_0
        _FC_Abs_C18_1_Trans = LT.FC_Abs_C18_1_Trans
        _FC_Abs_C18_1_Cis = LT.FC_Abs_C18_1_Cis
        _FC_Abs_C18_2 = LT.FC_Abs_C18_2
        _FC_Abs_C18_3 = LT.FC_Abs_C18_3
        _FC_Abs_Other = LT.FC_Abs_Other
        _FC_Abs_Glycerol = LT.FC_Abs_Glycerol

        _NFC_Abs_C12_0 = LT.NFC_Abs_C12_0
        _NFC_Abs_C14_0 = LT.NFC_Abs_C14_0
        _NFC_Abs_C16_0 = LT.NFC_Abs_C16_0
        _NFC_Abs_C16_1 = LT.NFC_Abs_C16_1
        _NFC_Abs_C18_0 = LT.NFC_Abs_C18_0
        _NFC_Abs_C18_1_Trans = LT.NFC_Abs_C18_1_Trans
        _NFC_Abs_C18_1_Cis = LT.NFC_Abs_C18_1_Cis
        _NFC_Abs_C18_2 = LT.NFC_Abs_C18_2
        _NFC_Abs_C18_3 = LT.NFC_Abs_C18_3
        _NFC_Abs_Other = LT.NFC_Abs_Other
        _NFC_Abs_Glycerol = LT.NFC_Abs_Glycerol

        _Micro_Abs_C12_0 = LT.Micro_Abs_C12_0
        _Micro_Abs_C14_0 = LT.Micro_Abs_C14_0
        _Micro_Abs_C16_0 = LT.Micro_Abs_C16_0
        _Micro_Abs_C16_1 = LT.Micro_Abs_C16_1
        _Micro_Abs_C18_0 = LT.Micro_Abs_C18_0
        _Micro_Abs_C18_1_Trans = LT.Micro_Abs_C18_1_Trans
        _Micro_Abs_C18_1_Cis = LT.Micro_Abs_C18_1_Cis
        _Micro_Abs_C18_2 = LT.Micro_Abs_C18_2
        _Micro_Abs_C18_3 = LT.Micro_Abs_C18_3
        _Micro_Abs_Other = LT.Micro_Abs_Other
        _Micro_Abs_Glycerol = LT.Micro_Abs_Glycerol

        ' Unlike the per-origin breakdowns, these flows and the absorbed values below carry
        ' pigment as well as glycerol, twelve entries each.
        _C12_0_Flow = LT.C12_0_Flow
        _C14_0_Flow = LT.C14_0_Flow
        _C16_0_Flow = LT.C16_0_Flow
        _C16_1_Flow = LT.C16_1_Flow
        _C18_0_Flow = LT.C18_0_Flow
        _C18_1_Trans_Flow = LT.C18_1_Trans_Flow
        _C18_1_Cis_Flow = LT.C18_1_Cis_Flow
        _C18_2_Flow = LT.C18_2_Flow
        _C18_3_Flow = LT.C18_3_Flow
        _C_Other_Flow = LT.C_Other_Flow
        ' Glycerol_Flow and Pigment_Flow are copied separately from TotalGlycerol and
        ' TotalPigment, which were read earlier. No equality between the two pairs is assumed, and
        ' differing values would both be kept.
        _Glycerol_Flow = LT.Glycerol_Flow
        _Pigment_Flow = LT.Pigment_Flow

        ' The Abs lines follow the Flow lines in the same order of twelve names. The nth Abs line
        ' pairs with the nth Flow line, which helps when checking a name after an edit.
        _C12_0_Abs = LT.C12_0_Abs
        _C14_0_Abs = LT.C14_0_Abs
        _C16_0_Abs = LT.C16_0_Abs
        _C16_1_Abs = LT.C16_1_Abs
        _C18_0_Abs = LT.C18_0_Abs
        _C18_1_Trans_Abs = LT.C18_1_Trans_Abs
        _C18_1_Cis_Abs = LT.C18_1_Cis_Abs
        _C18_2_Abs = LT.C18_2_Abs
        _C18_3_Abs = LT.C18_3_Abs
        _C_Other_Abs = LT.C_Other_Abs
        _Glycerol_Abs = LT.Glycerol_Abs
        _Pigment_Abs = LT.Pigment_Abs

        ' Ash and amino acid totals are copied the same way as the rest, in grams per the field
        ' comments.
        _Total_Bact_Ash = LT.Total_Bact_Ash
        ' Feed_Available_Ash and Feed_Digested_Ash are copied next to each other but not compared.
        ' A digestibility figure a caller forms from them, such as 30 g of 40 g giving 0.75, is
        ' not stored.
        _Feed_Available_Ash = LT.Feed_Available_Ash
        _Feed_Digested_Ash = LT.Feed_Digested_Ash
        _Micro_Digested_Ash = LT.Micro_Digested_Ash
        _AA_Total_Flow = LT.AA_Total_Flow
        ' This is the last assignment. Counting group by group, 242 fields have been written once
        ' each by this point, one per getter. A new field added without a line here would make the
        ' counts differ.
        _AA_Total_Abs = LT.AA_Total_Abs

    End Sub

End Class
