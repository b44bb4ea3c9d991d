Partial Public Class clsRumen

    ''' <summary>
    ''' Each getter returns its field as it is, with no calculation and no side effect. Reading a
    ''' value often costs nothing, and repeated reads give the same number until the class assigns
    ''' the field again.
    ''' </summary>
    Public ReadOnly Property Bacterial_N() As Single
        Get
            ' Bacterial_N has no setter, so code outside clsRumen can only read it, and any new
            ' value has to be assigned inside clsRumen, in this part or another part of the
            ' partial class. Single keeps about seven significant digits. A caller that widens the
            ' result to Double sees the float's exact binary value: a stored 0.1 reads back as
            ' 0.100000001490116.
            Return _Bacterial_N
        End Get
    End Property
    ''' <summary>
    ''' RUN_A opens a run of five getters with the same prefix: A, B1, B2, B3 and C. Each reads its
    ''' own field, so nothing here keeps them adding up to any total, and a caller that needs their
    ''' sum must add them itself.
    ''' </summary>
    Public ReadOnly Property RUN_A() As Single
        Get
            Return _RUN_A
        End Get
    End Property
    Public ReadOnly Property RUN_B1() As Single
        Get
            Return _RUN_B1
        End Get
    End Property
    Public ReadOnly Property RUN_B2() As Single
        Get
            Return _RUN_B2
        End Get
    End Property
    Public ReadOnly Property RUN_B3() As Single
        Get
            Return _RUN_B3
        End Get
    End Property
    Public ReadOnly Property RUN_C() As Single
        Get
            Return _RUN_C
        End Get
    End Property
    ''' <summary>
    ''' RUP_N reads a field of its own and does not combine the RUN values.
    ''' </summary>
    Public ReadOnly Property RUP_N() As Single
        Get
            Return _RUP_N
        End Get
    End Property
    ''' <summary>
    ''' N_Output and N_Balance are read separately, and nothing here checks one against the other.
    ''' These values only mean something after the class code that assigns them has run; before
    ''' that, each holds whatever its field was given at declaration.
    ''' </summary>
    Public ReadOnly Property N_Output() As Single
        Get
            Return _N_Output
        End Get
    End Property
    ''' <summary>
    ''' None of these getters takes a lock. If another thread assigns the fields while a caller
    ''' reads several of them, the caller can get values from two different passes, even though each
    ''' single read of a 32-bit Single is atomic.
    ''' </summary>
    Public ReadOnly Property N_Balance() As Single
        Get
            Return _N_Balance
        End Get
    End Property
    ''' <summary>
    ''' These Lipolized properties mirror the ten Lipolized fields one to one. The Other property
    ''' comes after the C18 entries, and the DeNovo and Biohyd groups follow the same order.
    ''' </summary>
    Public ReadOnly Property C12_0_Lipolized() As Single
        Get
            ' The C18_1 key comes in Trans and Cis forms, so a name built only from chain length
            ' and double-bond count, such as C18_1 plus _Lipolized, matches no property. The
            ' isomer part is required.
            Return _C12_0_Lipolized
        End Get
    End Property
    Public ReadOnly Property C14_0_Lipolized() As Single
        Get
            Return _C14_0_Lipolized
        End Get
    End Property
    Public ReadOnly Property C16_0_Lipolized() As Single
        Get
            Return _C16_0_Lipolized
        End Get
    End Property
    Public ReadOnly Property C16_1_Lipolized() As Single
        Get
            Return _C16_1_Lipolized
        End Get
    End Property
    Public ReadOnly Property C18_0_Lipolized() As Single
        Get
            Return _C18_0_Lipolized
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Lipolized() As Single
        Get
            Return _C18_1_Trans_Lipolized
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Lipolized() As Single
        Get
            Return _C18_1_Cis_Lipolized
        End Get
    End Property
    Public ReadOnly Property C18_2_Lipolized() As Single
        Get
            Return _C18_2_Lipolized
        End Get
    End Property
    Public ReadOnly Property C18_3_Lipolized() As Single
        Get
            Return _C18_3_Lipolized
        End Get
    End Property

    ''' <summary>
    ''' Other carries no carbon-chain prefix, so code that parses a chain length out of a property
    ''' name must handle it apart from the nine C-prefixed keys.
    ''' </summary>
    Public ReadOnly Property Other_Lipolized() As Single
        Get
            Return _Other_Lipolized
        End Get
    End Property
    ''' <summary>
    ''' The DeNovo values are held apart from the Lipolized ones, and reading C12_0_DeNovo adds
    ''' nothing from C12_0_Lipolized. Any combined figure per key has to be added up by the caller.
    ''' </summary>
    Public ReadOnly Property C12_0_DeNovo() As Single
        Get
            Return _C12_0_DeNovo
        End Get
    End Property
    Public ReadOnly Property C14_0_DeNovo() As Single
        Get
            Return _C14_0_DeNovo
        End Get
    End Property
    Public ReadOnly Property C16_0_DeNovo() As Single
        Get
            Return _C16_0_DeNovo
        End Get
    End Property
    Public ReadOnly Property C16_1_DeNovo() As Single
        Get
            Return _C16_1_DeNovo
        End Get
    End Property
    Public ReadOnly Property C18_0_DeNovo() As Single
        Get
            Return _C18_0_DeNovo
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_DeNovo() As Single
        Get
            Return _C18_1_Trans_DeNovo
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_DeNovo() As Single
        Get
            Return _C18_1_Cis_DeNovo
        End Get
    End Property
    Public ReadOnly Property C18_2_DeNovo() As Single
        Get
            Return _C18_2_DeNovo
        End Get
    End Property
    Public ReadOnly Property C18_3_DeNovo() As Single
        Get
            Return _C18_3_DeNovo
        End Get
    End Property

    Public ReadOnly Property Other_DeNovo() As Single
        Get
            Return _Other_DeNovo
        End Get
    End Property

    ''' <summary>
    ''' C12_0_Biohyd through Other_Biohyd complete the third set of ten, which gives thirty fatty
    ''' acid getters before the Degrd pair.
    ''' </summary>
    Public ReadOnly Property C12_0_Biohyd() As Single
        Get
            Return _C12_0_Biohyd
        End Get
    End Property
    Public ReadOnly Property C14_0_Biohyd() As Single
        Get
            Return _C14_0_Biohyd
        End Get
    End Property
    Public ReadOnly Property C16_0_Biohyd() As Single
        Get
            Return _C16_0_Biohyd
        End Get
    End Property
    Public ReadOnly Property C16_1_Biohyd() As Single
        Get
            Return _C16_1_Biohyd
        End Get
    End Property
    Public ReadOnly Property C18_0_Biohyd() As Single
        Get
            Return _C18_0_Biohyd
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Biohyd() As Single
        Get
            Return _C18_1_Trans_Biohyd
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Biohyd() As Single
        Get
            Return _C18_1_Cis_Biohyd
        End Get
    End Property
    Public ReadOnly Property C18_2_Biohyd() As Single
        Get
            Return _C18_2_Biohyd
        End Get
    End Property
    Public ReadOnly Property C18_3_Biohyd() As Single
        Get
            Return _C18_3_Biohyd
        End Get
    End Property

    Public ReadOnly Property Other_Biohyd() As Single
        Get
            Return _Other_Biohyd
        End Get
    End Property

    ''' <summary>
    ''' Only Glycerol and Pigment have Degrd properties. A caller that loops over the fatty acid
    ''' keys for Biohyd values needs a separate path for these two.
    ''' </summary>
    Public ReadOnly Property Glycerol_Degrd() As Single
        Get
            ' Glycerol and Pigment also have Escape and Balance getters further down under the
            ' same key. For these two keys, a caller can line up Degrd, Escape and Balance by
            ' name.
            Return _Glycerol_Degrd
        End Get
    End Property
    Public ReadOnly Property Pigment_Degrd() As Single
        Get
            Return _Pigment_Degrd
        End Get
    End Property
    ''' <summary>
    ''' The Escape properties use the twelve keys, the ten fatty acid keys plus Glycerol and
    ''' Pigment. This is one more group than the Lipolized set has.
    ''' </summary>
    Public ReadOnly Property C12_0_Escape() As Single
        Get
            ' If an Escape field holds NaN, the getter returns NaN, and a test such as value > 0
            ' is then False. A range check written that way will not catch it.
            Return _C12_0_Escape
        End Get
    End Property
    Public ReadOnly Property C14_0_Escape() As Single
        Get
            Return _C14_0_Escape
        End Get
    End Property
    Public ReadOnly Property C16_0_Escape() As Single
        Get
            Return _C16_0_Escape
        End Get
    End Property
    Public ReadOnly Property C16_1_Escape() As Single
        Get
            Return _C16_1_Escape
        End Get
    End Property
    Public ReadOnly Property C18_0_Escape() As Single
        Get
            Return _C18_0_Escape
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Escape() As Single
        Get
            Return _C18_1_Trans_Escape
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Escape() As Single
        Get
            Return _C18_1_Cis_Escape
        End Get
    End Property
    Public ReadOnly Property C18_2_Escape() As Single
        Get
            Return _C18_2_Escape
        End Get
    End Property
    Public ReadOnly Property C18_3_Escape() As Single
        Get
            Return _C18_3_Escape
        End Get
    End Property
    Public ReadOnly Property Other_Escape() As Single
        Get
            Return _Other_Escape
        End Get
    End Property

    Public ReadOnly Property Glycerol_Escape() As Single
        Get
            Return _Glycerol_Escape
        End Get
    End Property
    Public ReadOnly Property Pigment_Escape() As Single
        Get
            Return _Pigment_Escape
        End Get
    End Property
    ''' <summary>
    ''' The Balance properties follow the same twelve keys and the same order as Escape. Callers
    ''' that pair the two groups by position depend on that order staying the same.
    ''' </summary>
    Public ReadOnly Property C12_0_Balance() As Single
        Get
            ' Adding the twelve Balance values in a Single accumulator rounds at each addition.
            ' For example, adding 0.1 ten times in Single gives 1.0000001 rather than 1. Summing
            ' in Double keeps more digits, which matters when the total is checked against zero or
            ' a small tolerance.
            Return _C12_0_Balance
        End Get
    End Property
    Public ReadOnly Property C14_0_Balance() As Single
        Get
            Return _C14_0_Balance
        End Get
    End Property
    Public ReadOnly Property C16_0_Balance() As Single
        Get
            Return _C16_0_Balance
        End Get
    End Property
    Public ReadOnly Property C16_1_Balance() As Single
        Get
            Return _C16_1_Balance
        End Get
    End Property
    Public ReadOnly Property C18_0_Balance() As Single
        Get
            Return _C18_0_Balance
        End Get
    End Property
    Public ReadOnly Property C18_1_Trans_Balance() As Single
        Get
            Return _C18_1_Trans_Balance
        End Get
    End Property
    Public ReadOnly Property C18_1_Cis_Balance() As Single
        Get
            Return _C18_1_Cis_Balance
        End Get
    End Property
    Public ReadOnly Property C18_2_Balance() As Single
        Get
            Return _C18_2_Balance
        End Get
    End Property
    Public ReadOnly Property C18_3_Balance() As Single
        Get
            Return _C18_3_Balance
        End Get
    End Property
    ''' <summary>
    ''' Other_Balance comes after C18_3_Balance and before the Glycerol and Pigment entries, the
    ''' same slot Other holds in every fatty acid group.
    ''' </summary>
    Public ReadOnly Property Other_Balance() As Single
        Get
            Return _Other_Balance
        End Get
    End Property
    Public ReadOnly Property Glycerol_Balance() As Single
        Get
            Return _Glycerol_Balance
        End Get
    End Property
    Public ReadOnly Property Pigment_Balance() As Single
        Get
            Return _Pigment_Balance
        End Get
    End Property

    'FC_RE
    Public ReadOnly Property FC_RE_TP() As Single
        Get
            ' The RE getters form eight suffix blocks: TP, CW, NA, Sugar, StarchLike, CHO, EE and
            ' Ash. Each block has FC, NFC and Micro, giving twenty-four getters, and a name built
            ' as prefix & "_RE_" & suffix matches exactly one of them.
            Return _FC_RE_TP
        End Get
    End Property
    ''' <summary>
    ''' The RE properties are grouped by suffix, not by prefix. Each block lists FC, NFC and Micro
    ''' for one suffix, while the fields are declared grouped by prefix.
    ''' </summary>
    Public ReadOnly Property NFC_RE_TP() As Single
        Get
            Return _NFC_RE_TP
        End Get
    End Property
    Public ReadOnly Property Micro_RE_TP() As Single
        Get
            Return _Micro_RE_TP
        End Get
    End Property


    ''' <summary>
    ''' The CW block repeats the FC, NFC, Micro order of the TP block above. A loop that walks the
    ''' prefixes inside each suffix gets the same order in every block.
    ''' </summary>
    Public ReadOnly Property FC_RE_CW() As Single
        Get
            Return _FC_RE_CW
        End Get
    End Property
    Public ReadOnly Property NFC_RE_CW() As Single
        Get
            Return _NFC_RE_CW
        End Get
    End Property
    Public ReadOnly Property Micro_RE_CW() As Single
        Get
            Return _Micro_RE_CW
        End Get
    End Property

    Public ReadOnly Property FC_RE_NA() As Single
        Get
            Return _FC_RE_NA
        End Get
    End Property
    Public ReadOnly Property NFC_RE_NA() As Single
        Get
            Return _NFC_RE_NA
        End Get
    End Property
    Public ReadOnly Property Micro_RE_NA() As Single
        Get
            Return _Micro_RE_NA
        End Get
    End Property

    ''' <summary>
    ''' These Sugar getters read RE fields only and share no field with Sugar_Ferm_perDM or
    ''' Sugar_Ferm_perSugar further down.
    ''' </summary>
    Public ReadOnly Property FC_RE_Sugar() As Single
        Get
            Return _FC_RE_Sugar
        End Get
    End Property
    Public ReadOnly Property NFC_RE_Sugar() As Single
        Get
            Return _NFC_RE_Sugar
        End Get
    End Property
    Public ReadOnly Property Micro_RE_Sugar() As Single
        Get
            Return _Micro_RE_Sugar
        End Get
    End Property


    ''' <summary>
    ''' StarchLike is the suffix here, while the Ferm group below uses Starch. A lookup built from
    ''' one group's key will not find the other group's getter.
    ''' </summary>
    Public ReadOnly Property FC_RE_StarchLike() As Single
        Get
            Return _FC_RE_StarchLike
        End Get
    End Property
    Public ReadOnly Property NFC_RE_StarchLike() As Single
        Get
            Return _NFC_RE_StarchLike
        End Get
    End Property
    Public ReadOnly Property Micro_RE_StarchLike() As Single
        Get
            Return _Micro_RE_StarchLike
        End Get
    End Property


    ''' <summary>
    ''' CHO is also a key in the Ferm group, but there it leads the name, as in CHO_Ferm_perDM,
    ''' while here it is the suffix. Name-building code for the two groups needs different patterns.
    ''' </summary>
    Public ReadOnly Property FC_RE_CHO() As Single
        Get
            Return _FC_RE_CHO
        End Get
    End Property
    Public ReadOnly Property NFC_RE_CHO() As Single
        Get
            Return _NFC_RE_CHO
        End Get
    End Property
    Public ReadOnly Property Micro_RE_CHO() As Single
        Get
            Return _Micro_RE_CHO
        End Get
    End Property

    Public ReadOnly Property FC_RE_EE() As Single
        Get
            Return _FC_RE_EE
        End Get
    End Property
    Public ReadOnly Property NFC_RE_EE() As Single
        Get
            Return _NFC_RE_EE
        End Get
    End Property
    Public ReadOnly Property Micro_RE_EE() As Single
        Get
            Return _Micro_RE_EE
        End Get
    End Property

    ''' <summary>
    ''' Ash, like EE, has RE getters only; none of the Ferm getters uses either as a key.
    ''' </summary>
    Public ReadOnly Property FC_RE_Ash() As Single
        Get
            Return _FC_RE_Ash
        End Get
    End Property
    Public ReadOnly Property NFC_RE_Ash() As Single
        Get
            Return _NFC_RE_Ash
        End Get
    End Property
    Public ReadOnly Property Micro_RE_Ash() As Single
        Get
            Return _Micro_RE_Ash
        End Get
    End Property


    ''' <summary>
    ''' Each pair returns the perDM value first and the per-nutrient value second. Both are stored
    ''' as Single, like every other result here.
    ''' </summary>
    Public ReadOnly Property CHO_Ferm_perDM() As Single
        Get
            ' The two values in each pair come from separate fields, so nothing here keeps one a
            ' fixed multiple of the other. A caller that relates them should read both after the
            ' same pass.
            Return _CHO_Ferm_perDM
        End Get
    End Property
    Public ReadOnly Property CHO_Ferm_perCHO() As Single
        Get
            Return _CHO_Ferm_perCHO
        End Get
    End Property
    ''' <summary>
    ''' Neither NDF nor SolFiber is an RE suffix, so code that maps Ferm keys to RE keys finds a
    ''' direct match only for CHO and Sugar. Starch matches only loosely, as StarchLike.
    ''' </summary>
    Public ReadOnly Property NDF_Ferm_perDM() As Single
        Get
            Return _NDF_Ferm_perDM
        End Get
    End Property
    Public ReadOnly Property NDF_Ferm_perNDF() As Single
        Get
            Return _NDF_Ferm_perNDF
        End Get
    End Property
    Public ReadOnly Property Starch_Ferm_perDM() As Single
        Get
            Return _Starch_Ferm_perDM
        End Get
    End Property
    Public ReadOnly Property Starch_Ferm_perStarch() As Single
        Get
            Return _Starch_Ferm_perStarch
        End Get
    End Property
    Public ReadOnly Property SolFiber_Ferm_perDM() As Single
        Get
            Return _SolFiber_Ferm_perDM
        End Get
    End Property
    Public ReadOnly Property SolFiber_Ferm_perSolFiber() As Single
        Get
            Return _SolFiber_Ferm_perSolFiber
        End Get
    End Property
    Public ReadOnly Property Sugar_Ferm_perDM() As Single
        Get
            Return _Sugar_Ferm_perDM
        End Get
    End Property
    Public ReadOnly Property Sugar_Ferm_perSugar() As Single
        Get
            Return _Sugar_Ferm_perSugar
        End Get
    End Property

    ''' <summary>
    ''' RDSG has no perDM or per-nutrient partner and belongs to none of the groups, so loops over
    ''' the grouped names miss it unless it is added by hand.
    ''' </summary>
    Public ReadOnly Property RDSG() As Single
        Get
            Return _RDSG
        End Get
    End Property

    'JALNENEX pH
    Public ReadOnly Property JALNENEX_pH() As Single
        Get
            ' JALNENEX_pH returns one Single and flags nothing. A caller that needs to know
            ' whether the value is under the threshold in the next property's name must compare
            ' against 5.8 itself.
            Return _JALNENEX_pH
        End Get
    End Property
    ''' <summary>
    ''' The threshold is part of this public name. Changing the threshold without renaming leaves
    ''' the name wrong, and renaming breaks every caller that reads the property by name.
    ''' </summary>
    Public ReadOnly Property JALNENEX_pH_Hrs_Below_5_8() As Single
        Get
            ' Hours are returned as Single, so fractional values such as 2.5 are possible. The 5_8
            ' in the name stands for 5.8, written with an underscore because a Visual Basic
            ' identifier cannot contain a dot.
            Return _JALNENEX_pH_Hrs_Below_5_8
        End Get
    End Property
End Class
