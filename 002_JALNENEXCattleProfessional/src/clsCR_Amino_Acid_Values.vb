''' <summary>
''' Read-only snapshot of one animal's amino acid results, taken from a clsCattle when the object is
''' built. Every value is copied once into a Single field. If the animal is recalculated later, an
''' existing instance keeps the old numbers, so build a new one after each model run.
''' </summary>
Public Class clsCR_Amino_Acid_Values

#Region "        Variable Declarations"
    'ratios
    Private _LYS_to_MET As Single
    ''' <summary>
    ''' Every group of fields holds one value per amino acid in the same order: MET, LYS, ARG, THR,
    ''' LEU, ILE, VAL, HIS, PHE, TRP. This matches source indices 0 to 9 in the constructor. Adding
    ''' or reordering an amino acid means changing the field, property and assignment in every group
    ''' together.
    ''' </summary>
    Private _MET_to_MP As Single
    ''' <summary>
    ''' LYS is the only amino acid whose _to_MP field feeds a second stored value: it is the
    ''' numerator of _LYS_to_MET. Changing how this field is filled changes LYS_to_MET too.
    ''' LYS_to_ME reads AA_to_MP(1) directly from the animal and would not follow that change.
    ''' </summary>
    Private _LYS_to_MP As Single
    Private _ARG_to_MP As Single
    Private _THR_to_MP As Single
    Private _LEU_to_MP As Single
    Private _ILE_to_MP As Single
    Private _VAL_to_MP As Single
    Private _HIS_to_MP As Single
    Private _PHE_to_MP As Single
    Private _TRP_to_MP As Single
    'balance
    Private _MET_per_Req As Single
    ''' <summary>
    ''' The per_Req values come straight from C.AA_per_Req, a property on the animal itself rather
    ''' than on GIT or LowerTract. No other value in this class is derived from them. They pass
    ''' through unchanged apart from being stored as Single.
    ''' </summary>
    Private _LYS_per_Req As Single
    Private _ARG_per_Req As Single
    Private _THR_per_Req As Single
    Private _LEU_per_Req As Single
    Private _ILE_per_Req As Single
    Private _VAL_per_Req As Single
    Private _HIS_per_Req As Single
    Private _PHE_per_Req As Single
    Private _TRP_per_Req As Single
    ''' <summary>
    ''' Balance values are copied from C.AA_MP_Balance as they stand. Nothing here recomputes them
    ''' from the _MP_Req group below or from any supply group. If the animal's own figures disagree
    ''' with each other, the report shows that disagreement unchanged.
    ''' </summary>
    Private _MET_MP_Balance As Single
    Private _LYS_MP_Balance As Single
    Private _ARG_MP_Balance As Single
    Private _THR_MP_Balance As Single
    Private _LEU_MP_Balance As Single
    Private _ILE_MP_Balance As Single
    Private _VAL_MP_Balance As Single
    Private _HIS_MP_Balance As Single
    Private _PHE_MP_Balance As Single
    Private _TRP_MP_Balance As Single
    ''' <summary>
    ''' The _MP_Req values come from C.AA_MP_Req. This source is separate from the balance source
    ''' above, but both are indexed 0 to 9 in the same MET to TRP order.
    ''' </summary>
    Private _MET_MP_Req As Single
    Private _LYS_MP_Req As Single
    Private _ARG_MP_Req As Single
    Private _THR_MP_Req As Single
    Private _LEU_MP_Req As Single
    Private _ILE_MP_Req As Single
    Private _VAL_MP_Req As Single
    Private _HIS_MP_Req As Single
    Private _PHE_MP_Req As Single
    Private _TRP_MP_Req As Single
    'Supply
    Private _LowerTract_MET_Abs As Single
    ''' <summary>
    ''' If either this group or the unprefixed _Abs group is later pointed at a different source,
    ''' properties that readers expect to match will start to differ with no warning.
    ''' </summary>
    Private _LowerTract_LYS_Abs As Single
    Private _LowerTract_ARG_Abs As Single
    Private _LowerTract_THR_Abs As Single
    Private _LowerTract_LEU_Abs As Single
    Private _LowerTract_ILE_Abs As Single
    Private _LowerTract_VAL_Abs As Single
    Private _LowerTract_HIS_Abs As Single
    Private _LowerTract_PHE_Abs As Single
    Private _LowerTract_TRP_Abs As Single
    'loss
    Private _Reserves_Target_BCS_Loss_Rel_MET_Abs As Single
    ''' <summary>
    ''' Only this group is read through C.Reserves. Every other group reads C, C.GIT or
    ''' C.GIT.LowerTract.
    ''' </summary>
    Private _Reserves_Target_BCS_Loss_Rel_LYS_Abs As Single
    Private _Reserves_Target_BCS_Loss_Rel_ARG_Abs As Single
    Private _Reserves_Target_BCS_Loss_Rel_THR_Abs As Single
    Private _Reserves_Target_BCS_Loss_Rel_LEU_Abs As Single
    Private _Reserves_Target_BCS_Loss_Rel_ILE_Abs As Single
    Private _Reserves_Target_BCS_Loss_Rel_VAL_Abs As Single
    Private _Reserves_Target_BCS_Loss_Rel_HIS_Abs As Single
    Private _Reserves_Target_BCS_Loss_Rel_PHE_Abs As Single
    Private _Reserves_Target_BCS_Loss_Rel_TRP_Abs As Single
    ''' <summary>
    ''' The NCW, Feed and Flow groups with the LowerTract_ prefix read the same sources as the
    ''' unprefixed groups further down. The two sets carry the same numbers under different names.
    ''' </summary>
    Private _LowerTract_MET_NCW_Abs As Single
    Private _LowerTract_LYS_NCW_Abs As Single
    Private _LowerTract_ARG_NCW_Abs As Single
    Private _LowerTract_THR_NCW_Abs As Single
    Private _LowerTract_LEU_NCW_Abs As Single
    Private _LowerTract_ILE_NCW_Abs As Single
    Private _LowerTract_VAL_NCW_Abs As Single
    Private _LowerTract_HIS_NCW_Abs As Single
    Private _LowerTract_PHE_NCW_Abs As Single
    Private _LowerTract_TRP_NCW_Abs As Single
    Private _LowerTract_MET_Feed_Abs As Single
    Private _LowerTract_LYS_Feed_Abs As Single
    Private _LowerTract_ARG_Feed_Abs As Single
    Private _LowerTract_THR_Feed_Abs As Single
    Private _LowerTract_LEU_Feed_Abs As Single
    Private _LowerTract_ILE_Feed_Abs As Single
    Private _LowerTract_VAL_Feed_Abs As Single
    Private _LowerTract_HIS_Feed_Abs As Single
    Private _LowerTract_PHE_Feed_Abs As Single
    Private _LowerTract_TRP_Feed_Abs As Single
    ''' <summary>
    ''' The constructor labels this block as efficiency of utilization, but AA_Flow is copied as it
    ''' stands. No efficiency factor or other arithmetic is applied before storing.
    ''' </summary>
    Private _LowerTract_MET_Flow As Single
    Private _LowerTract_LYS_Flow As Single
    Private _LowerTract_ARG_Flow As Single
    Private _LowerTract_THR_Flow As Single
    Private _LowerTract_LEU_Flow As Single
    Private _LowerTract_ILE_Flow As Single
    Private _LowerTract_VAL_Flow As Single
    Private _LowerTract_HIS_Flow As Single
    Private _LowerTract_PHE_Flow As Single
    Private _LowerTract_TRP_Flow As Single
    ''' <summary>
    ''' The Bact_Flow and Feed_Flow groups with the LowerTract_ prefix are mirrored too.
    ''' _MET_Bact_Flow to _TRP_Bact_Flow and _MET_Feed_Flow to _TRP_Feed_Flow read the same
    ''' AA_Bact_Flow and AA_Feed_Flow entries. Bact_Abs has no prefixed twin, so it exists only
    ''' once.
    ''' </summary>
    Private _LowerTract_MET_Bact_Flow As Single
    Private _LowerTract_LYS_Bact_Flow As Single
    Private _LowerTract_ARG_Bact_Flow As Single
    Private _LowerTract_THR_Bact_Flow As Single
    Private _LowerTract_LEU_Bact_Flow As Single
    Private _LowerTract_ILE_Bact_Flow As Single
    Private _LowerTract_VAL_Bact_Flow As Single
    Private _LowerTract_HIS_Bact_Flow As Single
    Private _LowerTract_PHE_Bact_Flow As Single
    Private _LowerTract_TRP_Bact_Flow As Single
    Private _LowerTract_MET_Feed_Flow As Single
    Private _LowerTract_LYS_Feed_Flow As Single
    Private _LowerTract_ARG_Feed_Flow As Single
    Private _LowerTract_THR_Feed_Flow As Single
    Private _LowerTract_LEU_Feed_Flow As Single
    Private _LowerTract_ILE_Feed_Flow As Single
    Private _LowerTract_VAL_Feed_Flow As Single
    Private _LowerTract_HIS_Feed_Flow As Single
    Private _LowerTract_PHE_Feed_Flow As Single
    Private _LowerTract_TRP_Feed_Flow As Single

    ''' <summary>
    ''' These values are derived in the constructor rather than copied from the animal, so their
    ''' scale depends on MP_Total_Supply and MEng_Total_Supply at construction time.
    ''' </summary>
    Private _MET_to_ME As Single
    ''' <summary>
    ''' LYS_to_ME divided by MET_to_ME equals LYS_to_MP divided by MET_to_MP, because both are
    ''' scaled by the same MP_Total_Supply / (100 * MEng_Total_Supply) factor. With to_MP values of
    ''' 6.6 and 2.2, the ratio is 3.0 on either scale, apart from Single rounding.
    ''' </summary>
    Private _LYS_to_ME As Single
    Private _ARG_to_ME As Single
    Private _THR_to_ME As Single
    Private _LEU_to_ME As Single
    Private _ILE_to_ME As Single
    Private _VAL_to_ME As Single
    Private _HIS_to_ME As Single
    Private _PHE_to_ME As Single
    Private _TRP_to_ME As Single
    'supply recommended
    Private _MET_to_ME_Recommended As Single
    ''' <summary>
    ''' The recommended values do not scale with MP_Total_Supply or MEng_Total_Supply, while the
    ''' _to_ME fields above do. Doubling MP_Total_Supply doubles every _to_ME value and leaves every
    ''' _Recommended value unchanged. A verdict drawn from comparing the two can therefore flip with
    ''' total supply alone.
    ''' </summary>
    Private _LYS_to_ME_Recommended As Single
    Private _ARG_to_ME_Recommended As Single
    Private _THR_to_ME_Recommended As Single
    Private _LEU_to_ME_Recommended As Single
    Private _ILE_to_ME_Recommended As Single
    Private _VAL_to_ME_Recommended As Single
    Private _HIS_to_ME_Recommended As Single
    Private _PHE_to_ME_Recommended As Single
    Private _TRP_to_ME_Recommended As Single

    'Endegenous
    Private _MET_CW_Flow As Single
    ''' <summary>
    ''' Both CW_Flow and NCW_Flow are read from C.GIT.LowerTract, and neither has a LowerTract_
    ''' prefixed copy, so these are their only fields. The Bact, Feed and plain Flow groups below do
    ''' have prefixed twins.
    ''' </summary>
    Private _LYS_CW_Flow As Single
    Private _ARG_CW_Flow As Single
    Private _THR_CW_Flow As Single
    Private _LEU_CW_Flow As Single
    Private _ILE_CW_Flow As Single
    Private _VAL_CW_Flow As Single
    Private _HIS_CW_Flow As Single
    Private _PHE_CW_Flow As Single
    Private _TRP_CW_Flow As Single
    Private _MET_NCW_Flow As Single
    Private _LYS_NCW_Flow As Single
    Private _ARG_NCW_Flow As Single
    Private _THR_NCW_Flow As Single
    Private _LEU_NCW_Flow As Single
    Private _ILE_NCW_Flow As Single
    Private _VAL_NCW_Flow As Single
    Private _HIS_NCW_Flow As Single
    Private _PHE_NCW_Flow As Single
    Private _TRP_NCW_Flow As Single
    Private _MET_Bact_Flow As Single
    Private _LYS_Bact_Flow As Single
    Private _ARG_Bact_Flow As Single
    Private _THR_Bact_Flow As Single
    Private _LEU_Bact_Flow As Single
    Private _ILE_Bact_Flow As Single
    Private _VAL_Bact_Flow As Single
    Private _HIS_Bact_Flow As Single
    Private _PHE_Bact_Flow As Single
    Private _TRP_Bact_Flow As Single
    Private _MET_Feed_Flow As Single
    Private _LYS_Feed_Flow As Single
    Private _ARG_Feed_Flow As Single
    Private _THR_Feed_Flow As Single
    Private _LEU_Feed_Flow As Single
    Private _ILE_Feed_Flow As Single
    Private _VAL_Feed_Flow As Single
    Private _HIS_Feed_Flow As Single
    Private _PHE_Feed_Flow As Single
    Private _TRP_Feed_Flow As Single
    ''' <summary>
    ''' _Flow holds the AA_Flow entry itself. Nothing in this class adds the CW, NCW, Bact and Feed
    ''' flows together or checks them against this value. Any relation between them rests entirely
    ''' on how the animal computed them.
    ''' </summary>
    Private _MET_Flow As Single
    Private _LYS_Flow As Single
    Private _ARG_Flow As Single
    Private _THR_Flow As Single
    Private _LEU_Flow As Single
    Private _ILE_Flow As Single
    Private _VAL_Flow As Single
    Private _HIS_Flow As Single
    Private _PHE_Flow As Single
    Private _TRP_Flow As Single
    ''' <summary>
    ''' The CW values exist only in this unprefixed set; there is no LowerTract_ counterpart for
    ''' them.
    ''' </summary>
    Private _MET_CW_Abs As Single
    Private _LYS_CW_Abs As Single
    Private _ARG_CW_Abs As Single
    Private _THR_CW_Abs As Single
    Private _LEU_CW_Abs As Single
    Private _ILE_CW_Abs As Single
    Private _VAL_CW_Abs As Single
    Private _HIS_CW_Abs As Single
    Private _PHE_CW_Abs As Single
    Private _TRP_CW_Abs As Single
    Private _MET_NCW_Abs As Single
    Private _LYS_NCW_Abs As Single
    Private _ARG_NCW_Abs As Single
    Private _THR_NCW_Abs As Single
    Private _LEU_NCW_Abs As Single
    Private _ILE_NCW_Abs As Single
    Private _VAL_NCW_Abs As Single
    Private _HIS_NCW_Abs As Single
    Private _PHE_NCW_Abs As Single
    Private _TRP_NCW_Abs As Single
    ''' <summary>
    ''' Bacterial absorption is read only into this group from AA_Bact_Abs. Unlike bacterial flow,
    ''' it has no LowerTract_ counterpart, so these ten fields are its only copy.
    ''' </summary>
    Private _MET_Bact_Abs As Single
    Private _LYS_Bact_Abs As Single
    Private _ARG_Bact_Abs As Single
    Private _THR_Bact_Abs As Single
    Private _LEU_Bact_Abs As Single
    Private _ILE_Bact_Abs As Single
    Private _VAL_Bact_Abs As Single
    Private _HIS_Bact_Abs As Single
    Private _PHE_Bact_Abs As Single
    Private _TRP_Bact_Abs As Single
    Private _MET_Feed_Abs As Single
    Private _LYS_Feed_Abs As Single
    Private _ARG_Feed_Abs As Single
    Private _THR_Feed_Abs As Single
    Private _LEU_Feed_Abs As Single
    Private _ILE_Feed_Abs As Single
    Private _VAL_Feed_Abs As Single
    Private _HIS_Feed_Abs As Single
    Private _PHE_Feed_Abs As Single
    Private _TRP_Feed_Abs As Single
    ''' <summary>
    ''' Nothing checks that an _Abs value equals the sum of the CW, NCW, Bact and Feed absorption
    ''' groups above. Each group is an independent copy of its own source entry.
    ''' </summary>
    Private _MET_Abs As Single
    Private _LYS_Abs As Single
    Private _ARG_Abs As Single
    Private _THR_Abs As Single
    Private _LEU_Abs As Single
    Private _ILE_Abs As Single
    Private _VAL_Abs As Single
    Private _HIS_Abs As Single
    Private _PHE_Abs As Single
    Private _TRP_Abs As Single
#End Region

#Region "  Properties       "
    'ratios
    Public ReadOnly Property LYS_to_MET() As Single
        Get
            ' Computed once in the constructor from the two stored Single fields, not read from
            ' the animal. With _LYS_to_MP 6.6 and _MET_to_MP 2.2 this returns 3.0. Both operands
            ' are Single, so a _MET_to_MP of 0 gives Infinity, or NaN when _LYS_to_MP is also 0,
            ' and no exception is raised.
            Return (_LYS_to_MET)
        End Get
    End Property
    ''' <summary>
    ''' The constructor treats each _to_MP value as a figure per 100 when it derives the matching
    ''' _to_ME value. For example, 6.5 here is used as 0.065 of the MP supply.
    ''' </summary>
    Public ReadOnly Property MET_to_MP() As Single
        Get
            Return (_MET_to_MP)
        End Get
    End Property
    ''' <summary>
    ''' This is one of the two inputs to LYS_to_MET. The same source entry also feeds LYS_to_ME, so
    ''' all three LYS figures move together when the animal's AA_to_MP(1) changes and a new instance
    ''' is built.
    ''' </summary>
    Public ReadOnly Property LYS_to_MP() As Single
        Get
            Return (_LYS_to_MP)
        End Get
    End Property
    Public ReadOnly Property ARG_to_MP() As Single
        Get
            Return (_ARG_to_MP)
        End Get
    End Property
    Public ReadOnly Property THR_to_MP() As Single
        Get
            Return (_THR_to_MP)
        End Get
    End Property
    Public ReadOnly Property LEU_to_MP() As Single
        Get
            Return (_LEU_to_MP)
        End Get
    End Property
    Public ReadOnly Property ILE_to_MP() As Single
        Get
            Return (_ILE_to_MP)
        End Get
    End Property
    Public ReadOnly Property VAL_to_MP() As Single
        Get
            Return (_VAL_to_MP)
        End Get
    End Property
    Public ReadOnly Property HIS_to_MP() As Single
        Get
            Return (_HIS_to_MP)
        End Get
    End Property
    Public ReadOnly Property PHE_to_MP() As Single
        Get
            Return (_PHE_to_MP)
        End Get
    End Property
    Public ReadOnly Property TRP_to_MP() As Single
        Get
            Return (_TRP_to_MP)
        End Get
    End Property
    'balance
    Public ReadOnly Property MET_per_Req() As Single
        Get
            Return (_MET_per_Req)
        End Get
    End Property
    Public ReadOnly Property LYS_per_Req() As Single
        Get
            Return (_LYS_per_Req)
        End Get
    End Property
    Public ReadOnly Property ARG_per_Req() As Single
        Get
            Return (_ARG_per_Req)
        End Get
    End Property
    Public ReadOnly Property THR_per_Req() As Single
        Get
            Return (_THR_per_Req)
        End Get
    End Property
    Public ReadOnly Property LEU_per_Req() As Single
        Get
            Return (_LEU_per_Req)
        End Get
    End Property
    Public ReadOnly Property ILE_per_Req() As Single
        Get
            Return (_ILE_per_Req)
        End Get
    End Property
    Public ReadOnly Property VAL_per_Req() As Single
        Get
            Return (_VAL_per_Req)
        End Get
    End Property
    Public ReadOnly Property HIS_per_Req() As Single
        Get
            Return (_HIS_per_Req)
        End Get
    End Property
    Public ReadOnly Property PHE_per_Req() As Single
        Get
            Return (_PHE_per_Req)
        End Get
    End Property
    Public ReadOnly Property TRP_per_Req() As Single
        Get
            Return (_TRP_per_Req)
        End Get
    End Property
    ''' <summary>
    ''' This is reported exactly as C.AA_MP_Balance(0) stood at construction, converted to Single.
    ''' The sign convention is the animal's, because this class applies no arithmetic to it.
    ''' </summary>
    Public ReadOnly Property MET_MP_Balance() As Single
        Get
            Return (_MET_MP_Balance)
        End Get
    End Property
    Public ReadOnly Property LYS_MP_Balance() As Single
        Get
            Return (_LYS_MP_Balance)
        End Get
    End Property
    Public ReadOnly Property ARG_MP_Balance() As Single
        Get
            Return (_ARG_MP_Balance)
        End Get
    End Property
    Public ReadOnly Property THR_MP_Balance() As Single
        Get
            Return (_THR_MP_Balance)
        End Get
    End Property
    Public ReadOnly Property LEU_MP_Balance() As Single
        Get
            Return (_LEU_MP_Balance)
        End Get
    End Property
    Public ReadOnly Property ILE_MP_Balance() As Single
        Get
            Return (_ILE_MP_Balance)
        End Get
    End Property
    Public ReadOnly Property VAL_MP_Balance() As Single
        Get
            Return (_VAL_MP_Balance)
        End Get
    End Property
    Public ReadOnly Property HIS_MP_Balance() As Single
        Get
            Return (_HIS_MP_Balance)
        End Get
    End Property
    Public ReadOnly Property PHE_MP_Balance() As Single
        Get
            Return (_PHE_MP_Balance)
        End Get
    End Property
    Public ReadOnly Property TRP_MP_Balance() As Single
        Get
            Return (_TRP_MP_Balance)
        End Get
    End Property
    ''' <summary>
    ''' No code here links this requirement to MET_to_ME_Recommended. The requirement comes from the
    ''' animal, while the recommendation is a constant set in the constructor.
    ''' </summary>
    Public ReadOnly Property MET_MP_Req() As Single
        Get
            Return (_MET_MP_Req)
        End Get
    End Property
    Public ReadOnly Property LYS_MP_Req() As Single
        Get
            Return (_LYS_MP_Req)
        End Get
    End Property
    Public ReadOnly Property ARG_MP_Req() As Single
        Get
            Return (_ARG_MP_Req)
        End Get
    End Property
    Public ReadOnly Property THR_MP_Req() As Single
        Get
            Return (_THR_MP_Req)
        End Get
    End Property
    Public ReadOnly Property LEU_MP_Req() As Single
        Get
            Return (_LEU_MP_Req)
        End Get
    End Property
    Public ReadOnly Property ILE_MP_Req() As Single
        Get
            Return (_ILE_MP_Req)
        End Get
    End Property
    Public ReadOnly Property VAL_MP_Req() As Single
        Get
            Return (_VAL_MP_Req)
        End Get
    End Property
    Public ReadOnly Property HIS_MP_Req() As Single
        Get
            Return (_HIS_MP_Req)
        End Get
    End Property
    Public ReadOnly Property PHE_MP_Req() As Single
        Get
            Return (_PHE_MP_Req)
        End Get
    End Property
    Public ReadOnly Property TRP_MP_Req() As Single
        Get
            Return (_TRP_MP_Req)
        End Get
    End Property
    'Supply
    Public ReadOnly Property LowerTract_MET_Abs() As Single
        Get
            ' Read from the same source as LYS_Abs through TRP_Abs and MET_Abs below, so each pair
            ' reports the same value.
            Return (_LowerTract_MET_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LYS_Abs() As Single
        Get
            Return (_LowerTract_LYS_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ARG_Abs() As Single
        Get
            Return (_LowerTract_ARG_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_THR_Abs() As Single
        Get
            Return (_LowerTract_THR_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LEU_Abs() As Single
        Get
            Return (_LowerTract_LEU_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ILE_Abs() As Single
        Get
            Return (_LowerTract_ILE_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_VAL_Abs() As Single
        Get
            Return (_LowerTract_VAL_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_HIS_Abs() As Single
        Get
            Return (_LowerTract_HIS_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_PHE_Abs() As Single
        Get
            Return (_LowerTract_PHE_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_TRP_Abs() As Single
        Get
            Return (_LowerTract_TRP_Abs)
        End Get
    End Property
    'Loss
    Public ReadOnly Property Reserves_Target_BCS_Loss_Rel_MET_Abs() As Single
        Get
            ' This is the only property family sourced from C.Reserves. It reflects the reserves
            ' object at construction, not the GIT objects that most other properties come from.
            Return (_Reserves_Target_BCS_Loss_Rel_MET_Abs)
        End Get
    End Property
    Public ReadOnly Property Reserves_Target_BCS_Loss_Rel_LYS_Abs() As Single
        Get
            Return (_Reserves_Target_BCS_Loss_Rel_LYS_Abs)
        End Get
    End Property
    Public ReadOnly Property Reserves_Target_BCS_Loss_Rel_ARG_Abs() As Single
        Get
            Return (_Reserves_Target_BCS_Loss_Rel_ARG_Abs)
        End Get
    End Property
    Public ReadOnly Property Reserves_Target_BCS_Loss_Rel_THR_Abs() As Single
        Get
            Return (_Reserves_Target_BCS_Loss_Rel_THR_Abs)
        End Get
    End Property
    Public ReadOnly Property Reserves_Target_BCS_Loss_Rel_LEU_Abs() As Single
        Get
            Return (_Reserves_Target_BCS_Loss_Rel_LEU_Abs)
        End Get
    End Property
    Public ReadOnly Property Reserves_Target_BCS_Loss_Rel_ILE_Abs() As Single
        Get
            Return (_Reserves_Target_BCS_Loss_Rel_ILE_Abs)
        End Get
    End Property
    Public ReadOnly Property Reserves_Target_BCS_Loss_Rel_VAL_Abs() As Single
        Get
            Return (_Reserves_Target_BCS_Loss_Rel_VAL_Abs)
        End Get
    End Property
    Public ReadOnly Property Reserves_Target_BCS_Loss_Rel_HIS_Abs() As Single
        Get
            Return (_Reserves_Target_BCS_Loss_Rel_HIS_Abs)
        End Get
    End Property
    Public ReadOnly Property Reserves_Target_BCS_Loss_Rel_PHE_Abs() As Single
        Get
            Return (_Reserves_Target_BCS_Loss_Rel_PHE_Abs)
        End Get
    End Property
    Public ReadOnly Property Reserves_Target_BCS_Loss_Rel_TRP_Abs() As Single
        Get
            Return (_Reserves_Target_BCS_Loss_Rel_TRP_Abs)
        End Get
    End Property
    ''' <summary>
    ''' Read from the same source as the unprefixed NCW_Abs properties, so each pair reports the
    ''' same value.
    ''' </summary>
    Public ReadOnly Property LowerTract_MET_NCW_Abs() As Single
        Get
            Return (_LowerTract_MET_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LYS_NCW_Abs() As Single
        Get
            Return (_LowerTract_LYS_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ARG_NCW_Abs() As Single
        Get
            Return (_LowerTract_ARG_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_THR_NCW_Abs() As Single
        Get
            Return (_LowerTract_THR_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LEU_NCW_Abs() As Single
        Get
            Return (_LowerTract_LEU_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ILE_NCW_Abs() As Single
        Get
            Return (_LowerTract_ILE_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_VAL_NCW_Abs() As Single
        Get
            Return (_LowerTract_VAL_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_HIS_NCW_Abs() As Single
        Get
            Return (_LowerTract_HIS_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_PHE_NCW_Abs() As Single
        Get
            Return (_LowerTract_PHE_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_TRP_NCW_Abs() As Single
        Get
            Return (_LowerTract_TRP_NCW_Abs)
        End Get
    End Property
    ''' <summary>
    ''' Read from the same source as the unprefixed Feed_Abs properties, so each pair reports the
    ''' same value.
    ''' </summary>
    Public ReadOnly Property LowerTract_MET_Feed_Abs() As Single
        Get
            Return (_LowerTract_MET_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LYS_Feed_Abs() As Single
        Get
            Return (_LowerTract_LYS_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ARG_Feed_Abs() As Single
        Get
            Return (_LowerTract_ARG_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_THR_Feed_Abs() As Single
        Get
            Return (_LowerTract_THR_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LEU_Feed_Abs() As Single
        Get
            Return (_LowerTract_LEU_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ILE_Feed_Abs() As Single
        Get
            Return (_LowerTract_ILE_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_VAL_Feed_Abs() As Single
        Get
            Return (_LowerTract_VAL_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_HIS_Feed_Abs() As Single
        Get
            Return (_LowerTract_HIS_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_PHE_Feed_Abs() As Single
        Get
            Return (_LowerTract_PHE_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LowerTract_TRP_Feed_Abs() As Single
        Get
            Return (_LowerTract_TRP_Feed_Abs)
        End Get
    End Property
    ''' <summary>
    ''' Read from the same source as the unprefixed Flow properties, so each pair reports the same
    ''' value.
    ''' </summary>
    Public ReadOnly Property LowerTract_MET_Flow() As Single
        Get
            Return (_LowerTract_MET_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LYS_Flow() As Single
        Get
            Return (_LowerTract_LYS_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ARG_Flow() As Single
        Get
            Return (_LowerTract_ARG_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_THR_Flow() As Single
        Get
            Return (_LowerTract_THR_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LEU_Flow() As Single
        Get
            Return (_LowerTract_LEU_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ILE_Flow() As Single
        Get
            Return (_LowerTract_ILE_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_VAL_Flow() As Single
        Get
            Return (_LowerTract_VAL_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_HIS_Flow() As Single
        Get
            Return (_LowerTract_HIS_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_PHE_Flow() As Single
        Get
            Return (_LowerTract_PHE_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_TRP_Flow() As Single
        Get
            Return (_LowerTract_TRP_Flow)
        End Get
    End Property
    ''' <summary>
    ''' Read from the same source as the unprefixed Bact_Flow properties, so each pair reports the
    ''' same value.
    ''' </summary>
    Public ReadOnly Property LowerTract_MET_Bact_Flow() As Single
        Get
            Return (_LowerTract_MET_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LYS_Bact_Flow() As Single
        Get
            Return (_LowerTract_LYS_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ARG_Bact_Flow() As Single
        Get
            Return (_LowerTract_ARG_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_THR_Bact_Flow() As Single
        Get
            Return (_LowerTract_THR_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LEU_Bact_Flow() As Single
        Get
            Return (_LowerTract_LEU_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ILE_Bact_Flow() As Single
        Get
            Return (_LowerTract_ILE_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_VAL_Bact_Flow() As Single
        Get
            Return (_LowerTract_VAL_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_HIS_Bact_Flow() As Single
        Get
            Return (_LowerTract_HIS_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_PHE_Bact_Flow() As Single
        Get
            Return (_LowerTract_PHE_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_TRP_Bact_Flow() As Single
        Get
            Return (_LowerTract_TRP_Bact_Flow)
        End Get
    End Property
    ''' <summary>
    ''' Read from the same source as the unprefixed Feed_Flow properties, so each pair reports the
    ''' same value.
    ''' </summary>
    Public ReadOnly Property LowerTract_MET_Feed_Flow() As Single
        Get
            Return (_LowerTract_MET_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LYS_Feed_Flow() As Single
        Get
            Return (_LowerTract_LYS_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ARG_Feed_Flow() As Single
        Get
            Return (_LowerTract_ARG_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_THR_Feed_Flow() As Single
        Get
            Return (_LowerTract_THR_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_LEU_Feed_Flow() As Single
        Get
            Return (_LowerTract_LEU_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_ILE_Feed_Flow() As Single
        Get
            Return (_LowerTract_ILE_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_VAL_Feed_Flow() As Single
        Get
            Return (_LowerTract_VAL_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_HIS_Feed_Flow() As Single
        Get
            Return (_LowerTract_HIS_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_PHE_Feed_Flow() As Single
        Get
            Return (_LowerTract_PHE_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LowerTract_TRP_Feed_Flow() As Single
        Get
            Return (_LowerTract_TRP_Feed_Flow)
        End Get
    End Property
    'supply
    Public ReadOnly Property MET_to_ME() As Single
        Get
            ' Derived, not copied: the _to_MP figure divided by 100, times MP_Total_Supply,
            ' divided by MEng_Total_Supply. For example, 6.5 / 100 * 800 / 20 = 2.6. It is meant
            ' to be read next to the matching _Recommended property.
            Return (_MET_to_ME)
        End Get
    End Property
    ''' <summary>
    ''' This pairs with LYS_to_ME_Recommended, which is 3.03. With LYS_to_MP 6.6, MP_Total_Supply
    ''' 1000 and MEng_Total_Supply 25, this is 0.066 * 1000 / 25 = 2.64, below 3.03.
    ''' </summary>
    Public ReadOnly Property LYS_to_ME() As Single
        Get
            Return (_LYS_to_ME)
        End Get
    End Property
    Public ReadOnly Property ARG_to_ME() As Single
        Get
            Return (_ARG_to_ME)
        End Get
    End Property
    Public ReadOnly Property THR_to_ME() As Single
        Get
            Return (_THR_to_ME)
        End Get
    End Property
    Public ReadOnly Property LEU_to_ME() As Single
        Get
            Return (_LEU_to_ME)
        End Get
    End Property
    Public ReadOnly Property ILE_to_ME() As Single
        Get
            Return (_ILE_to_ME)
        End Get
    End Property
    Public ReadOnly Property VAL_to_ME() As Single
        Get
            Return (_VAL_to_ME)
        End Get
    End Property
    Public ReadOnly Property HIS_to_ME() As Single
        Get
            Return (_HIS_to_ME)
        End Get
    End Property
    Public ReadOnly Property PHE_to_ME() As Single
        Get
            Return (_PHE_to_ME)
        End Get
    End Property
    Public ReadOnly Property TRP_to_ME() As Single
        Get
            Return (_TRP_to_ME)
        End Get
    End Property
    'supply recommended
    Public ReadOnly Property MET_to_ME_Recommended() As Single
        Get
            ' A fixed literal set in the constructor, identical for every animal and independent
            ' of the clsCattle passed in. The comparison with the matching _to_ME value only holds
            ' if both are on the same scale. Changing one of these changes every report.
            Return (_MET_to_ME_Recommended)
        End Get
    End Property
    ''' <summary>
    ''' Dividing this by MET_to_ME_Recommended gives 3.03 / 1.14, about 2.66, the LYS to MET
    ''' proportion implied by these two literals. LYS_to_MET can be set beside that number directly,
    ''' because the ME scale factor cancels in the ratio.
    ''' </summary>
    Public ReadOnly Property LYS_to_ME_Recommended() As Single
        Get
            Return (_LYS_to_ME_Recommended)
        End Get
    End Property
    Public ReadOnly Property ARG_to_ME_Recommended() As Single
        Get
            Return (_ARG_to_ME_Recommended)
        End Get
    End Property
    Public ReadOnly Property THR_to_ME_Recommended() As Single
        Get
            Return (_THR_to_ME_Recommended)
        End Get
    End Property
    Public ReadOnly Property LEU_to_ME_Recommended() As Single
        Get
            Return (_LEU_to_ME_Recommended)
        End Get
    End Property
    Public ReadOnly Property ILE_to_ME_Recommended() As Single
        Get
            Return (_ILE_to_ME_Recommended)
        End Get
    End Property
    Public ReadOnly Property VAL_to_ME_Recommended() As Single
        Get
            Return (_VAL_to_ME_Recommended)
        End Get
    End Property
    Public ReadOnly Property HIS_to_ME_Recommended() As Single
        Get
            Return (_HIS_to_ME_Recommended)
        End Get
    End Property
    Public ReadOnly Property PHE_to_ME_Recommended() As Single
        Get
            Return (_PHE_to_ME_Recommended)
        End Get
    End Property
    Public ReadOnly Property TRP_to_ME_Recommended() As Single
        Get
            Return (_TRP_to_ME_Recommended)
        End Get
    End Property
    'Endegenous
    Public ReadOnly Property MET_CW_Flow() As Single
        Get
            ' This has no LowerTract_ counterpart and is the only property exposing AA_CW_Flow(0).
            Return (_MET_CW_Flow)
        End Get
    End Property
    Public ReadOnly Property LYS_CW_Flow() As Single
        Get
            Return (_LYS_CW_Flow)
        End Get
    End Property
    Public ReadOnly Property ARG_CW_Flow() As Single
        Get
            Return (_ARG_CW_Flow)
        End Get
    End Property
    Public ReadOnly Property THR_CW_Flow() As Single
        Get
            Return (_THR_CW_Flow)
        End Get
    End Property
    Public ReadOnly Property LEU_CW_Flow() As Single
        Get
            Return (_LEU_CW_Flow)
        End Get
    End Property
    Public ReadOnly Property ILE_CW_Flow() As Single
        Get
            Return (_ILE_CW_Flow)
        End Get
    End Property
    Public ReadOnly Property VAL_CW_Flow() As Single
        Get
            Return (_VAL_CW_Flow)
        End Get
    End Property
    Public ReadOnly Property HIS_CW_Flow() As Single
        Get
            Return (_HIS_CW_Flow)
        End Get
    End Property
    Public ReadOnly Property PHE_CW_Flow() As Single
        Get
            Return (_PHE_CW_Flow)
        End Get
    End Property
    Public ReadOnly Property TRP_CW_Flow() As Single
        Get
            Return (_TRP_CW_Flow)
        End Get
    End Property
    ''' <summary>
    ''' LowerTract_ mirrors NCW absorption but not NCW flow. MET_NCW_Abs and LowerTract_MET_NCW_Abs
    ''' therefore agree, but there is no LowerTract_MET_NCW_Flow to compare this with.
    ''' </summary>
    Public ReadOnly Property MET_NCW_Flow() As Single
        Get
            Return (_MET_NCW_Flow)
        End Get
    End Property
    Public ReadOnly Property LYS_NCW_Flow() As Single
        Get
            Return (_LYS_NCW_Flow)
        End Get
    End Property
    Public ReadOnly Property ARG_NCW_Flow() As Single
        Get
            Return (_ARG_NCW_Flow)
        End Get
    End Property
    Public ReadOnly Property THR_NCW_Flow() As Single
        Get
            Return (_THR_NCW_Flow)
        End Get
    End Property
    Public ReadOnly Property LEU_NCW_Flow() As Single
        Get
            Return (_LEU_NCW_Flow)
        End Get
    End Property
    Public ReadOnly Property ILE_NCW_Flow() As Single
        Get
            Return (_ILE_NCW_Flow)
        End Get
    End Property
    Public ReadOnly Property VAL_NCW_Flow() As Single
        Get
            Return (_VAL_NCW_Flow)
        End Get
    End Property
    Public ReadOnly Property HIS_NCW_Flow() As Single
        Get
            Return (_HIS_NCW_Flow)
        End Get
    End Property
    Public ReadOnly Property PHE_NCW_Flow() As Single
        Get
            Return (_PHE_NCW_Flow)
        End Get
    End Property
    Public ReadOnly Property TRP_NCW_Flow() As Single
        Get
            Return (_TRP_NCW_Flow)
        End Get
    End Property
    ''' <summary>
    ''' This has the same number as LowerTract_MET_Bact_Flow, and either name can be read. If the
    ''' source of one set is changed without the other, the two will disagree.
    ''' </summary>
    Public ReadOnly Property MET_Bact_Flow() As Single
        Get
            Return (_MET_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LYS_Bact_Flow() As Single
        Get
            Return (_LYS_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property ARG_Bact_Flow() As Single
        Get
            Return (_ARG_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property THR_Bact_Flow() As Single
        Get
            Return (_THR_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property LEU_Bact_Flow() As Single
        Get
            Return (_LEU_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property ILE_Bact_Flow() As Single
        Get
            Return (_ILE_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property VAL_Bact_Flow() As Single
        Get
            Return (_VAL_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property HIS_Bact_Flow() As Single
        Get
            Return (_HIS_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property PHE_Bact_Flow() As Single
        Get
            Return (_PHE_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property TRP_Bact_Flow() As Single
        Get
            Return (_TRP_Bact_Flow)
        End Get
    End Property
    Public ReadOnly Property MET_Feed_Flow() As Single
        Get
            Return (_MET_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LYS_Feed_Flow() As Single
        Get
            Return (_LYS_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property ARG_Feed_Flow() As Single
        Get
            Return (_ARG_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property THR_Feed_Flow() As Single
        Get
            Return (_THR_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property LEU_Feed_Flow() As Single
        Get
            Return (_LEU_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property ILE_Feed_Flow() As Single
        Get
            Return (_ILE_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property VAL_Feed_Flow() As Single
        Get
            Return (_VAL_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property HIS_Feed_Flow() As Single
        Get
            Return (_HIS_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property PHE_Feed_Flow() As Single
        Get
            Return (_PHE_Feed_Flow)
        End Get
    End Property
    Public ReadOnly Property TRP_Feed_Flow() As Single
        Get
            Return (_TRP_Feed_Flow)
        End Get
    End Property
    ''' <summary>
    ''' This equals LowerTract_MET_Flow, since both are read from AA_Flow(0) in the same constructor
    ''' run.
    ''' </summary>
    Public ReadOnly Property MET_Flow() As Single
        Get
            Return (_MET_Flow)
        End Get
    End Property
    Public ReadOnly Property LYS_Flow() As Single
        Get
            Return (_LYS_Flow)
        End Get
    End Property
    Public ReadOnly Property ARG_Flow() As Single
        Get
            Return (_ARG_Flow)
        End Get
    End Property
    Public ReadOnly Property THR_Flow() As Single
        Get
            Return (_THR_Flow)
        End Get
    End Property
    Public ReadOnly Property LEU_Flow() As Single
        Get
            Return (_LEU_Flow)
        End Get
    End Property
    Public ReadOnly Property ILE_Flow() As Single
        Get
            Return (_ILE_Flow)
        End Get
    End Property
    Public ReadOnly Property VAL_Flow() As Single
        Get
            Return (_VAL_Flow)
        End Get
    End Property
    Public ReadOnly Property HIS_Flow() As Single
        Get
            Return (_HIS_Flow)
        End Get
    End Property
    Public ReadOnly Property PHE_Flow() As Single
        Get
            Return (_PHE_Flow)
        End Get
    End Property
    Public ReadOnly Property TRP_Flow() As Single
        Get
            Return (_TRP_Flow)
        End Get
    End Property
    ''' <summary>
    ''' The CW flow and absorption figures appear only in this unprefixed set.
    ''' </summary>
    Public ReadOnly Property MET_CW_Abs() As Single
        Get
            Return (_MET_CW_Abs)
        End Get
    End Property
    Public ReadOnly Property LYS_CW_Abs() As Single
        Get
            Return (_LYS_CW_Abs)
        End Get
    End Property
    Public ReadOnly Property ARG_CW_Abs() As Single
        Get
            Return (_ARG_CW_Abs)
        End Get
    End Property
    Public ReadOnly Property THR_CW_Abs() As Single
        Get
            Return (_THR_CW_Abs)
        End Get
    End Property
    Public ReadOnly Property LEU_CW_Abs() As Single
        Get
            Return (_LEU_CW_Abs)
        End Get
    End Property
    Public ReadOnly Property ILE_CW_Abs() As Single
        Get
            Return (_ILE_CW_Abs)
        End Get
    End Property
    Public ReadOnly Property VAL_CW_Abs() As Single
        Get
            Return (_VAL_CW_Abs)
        End Get
    End Property
    Public ReadOnly Property HIS_CW_Abs() As Single
        Get
            Return (_HIS_CW_Abs)
        End Get
    End Property
    Public ReadOnly Property PHE_CW_Abs() As Single
        Get
            Return (_PHE_CW_Abs)
        End Get
    End Property
    Public ReadOnly Property TRP_CW_Abs() As Single
        Get
            Return (_TRP_CW_Abs)
        End Get
    End Property
    Public ReadOnly Property MET_NCW_Abs() As Single
        Get
            Return (_MET_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LYS_NCW_Abs() As Single
        Get
            Return (_LYS_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property ARG_NCW_Abs() As Single
        Get
            Return (_ARG_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property THR_NCW_Abs() As Single
        Get
            Return (_THR_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property LEU_NCW_Abs() As Single
        Get
            Return (_LEU_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property ILE_NCW_Abs() As Single
        Get
            Return (_ILE_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property VAL_NCW_Abs() As Single
        Get
            Return (_VAL_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property HIS_NCW_Abs() As Single
        Get
            Return (_HIS_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property PHE_NCW_Abs() As Single
        Get
            Return (_PHE_NCW_Abs)
        End Get
    End Property
    Public ReadOnly Property TRP_NCW_Abs() As Single
        Get
            Return (_TRP_NCW_Abs)
        End Get
    End Property
    ''' <summary>
    ''' Unlike Bact_Flow, bacterial absorption is exposed only here. There is no
    ''' LowerTract_MET_Bact_Abs.
    ''' </summary>
    Public ReadOnly Property MET_Bact_Abs() As Single
        Get
            Return (_MET_Bact_Abs)
        End Get
    End Property
    Public ReadOnly Property LYS_Bact_Abs() As Single
        Get
            Return (_LYS_Bact_Abs)
        End Get
    End Property
    Public ReadOnly Property ARG_Bact_Abs() As Single
        Get
            Return (_ARG_Bact_Abs)
        End Get
    End Property
    Public ReadOnly Property THR_Bact_Abs() As Single
        Get
            Return (_THR_Bact_Abs)
        End Get
    End Property
    Public ReadOnly Property LEU_Bact_Abs() As Single
        Get
            Return (_LEU_Bact_Abs)
        End Get
    End Property
    Public ReadOnly Property ILE_Bact_Abs() As Single
        Get
            Return (_ILE_Bact_Abs)
        End Get
    End Property
    Public ReadOnly Property VAL_Bact_Abs() As Single
        Get
            Return (_VAL_Bact_Abs)
        End Get
    End Property
    Public ReadOnly Property HIS_Bact_Abs() As Single
        Get
            Return (_HIS_Bact_Abs)
        End Get
    End Property
    Public ReadOnly Property PHE_Bact_Abs() As Single
        Get
            Return (_PHE_Bact_Abs)
        End Get
    End Property
    Public ReadOnly Property TRP_Bact_Abs() As Single
        Get
            Return (_TRP_Bact_Abs)
        End Get
    End Property
    Public ReadOnly Property MET_Feed_Abs() As Single
        Get
            Return (_MET_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LYS_Feed_Abs() As Single
        Get
            Return (_LYS_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property ARG_Feed_Abs() As Single
        Get
            Return (_ARG_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property THR_Feed_Abs() As Single
        Get
            Return (_THR_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property LEU_Feed_Abs() As Single
        Get
            Return (_LEU_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property ILE_Feed_Abs() As Single
        Get
            Return (_ILE_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property VAL_Feed_Abs() As Single
        Get
            Return (_VAL_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property HIS_Feed_Abs() As Single
        Get
            Return (_HIS_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property PHE_Feed_Abs() As Single
        Get
            Return (_PHE_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property TRP_Feed_Abs() As Single
        Get
            Return (_TRP_Feed_Abs)
        End Get
    End Property
    Public ReadOnly Property MET_Abs() As Single
        Get
            Return (_MET_Abs)
        End Get
    End Property
    Public ReadOnly Property LYS_Abs() As Single
        Get
            Return (_LYS_Abs)
        End Get
    End Property
    Public ReadOnly Property ARG_Abs() As Single
        Get
            Return (_ARG_Abs)
        End Get
    End Property
    Public ReadOnly Property THR_Abs() As Single
        Get
            Return (_THR_Abs)
        End Get
    End Property
    Public ReadOnly Property LEU_Abs() As Single
        Get
            Return (_LEU_Abs)
        End Get
    End Property
    Public ReadOnly Property ILE_Abs() As Single
        Get
            Return (_ILE_Abs)
        End Get
    End Property
    Public ReadOnly Property VAL_Abs() As Single
        Get
            Return (_VAL_Abs)
        End Get
    End Property
    Public ReadOnly Property HIS_Abs() As Single
        Get
            Return (_HIS_Abs)
        End Get
    End Property
    Public ReadOnly Property PHE_Abs() As Single
        Get
            Return (_PHE_Abs)
        End Get
    End Property
    ''' <summary>
    ''' This is the last property. It matches LowerTract_TRP_Abs because both are filled from
    ''' AA_Abs(9).
    ''' </summary>
    Public ReadOnly Property TRP_Abs() As Single
        Get
            Return (_TRP_Abs)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' C, C.GIT, C.GIT.LowerTract and C.Reserves must all be set; a Nothing anywhere on these paths
    ''' raises NullReferenceException before the object exists. Every indexed source must accept
    ''' indices 0 through 9. Values are read as they stand at the moment this runs.
    ''' </summary>
    Sub New(C As JALNENEX.Cattle_Class_Library.clsCattle)

        ' Index 0 is MET and index 9 is TRP, in the order listed at the fields. The same
        ' index-to-name mapping is used for every source below, so a shift in one source's order
        ' would mislabel every value taken from it.
        _MET_to_MP = C.GIT.AA_to_MP(0)
        _LYS_to_MP = C.GIT.AA_to_MP(1)
        _ARG_to_MP = C.GIT.AA_to_MP(2)
        _THR_to_MP = C.GIT.AA_to_MP(3)
        _LEU_to_MP = C.GIT.AA_to_MP(4)
        _ILE_to_MP = C.GIT.AA_to_MP(5)
        _VAL_to_MP = C.GIT.AA_to_MP(6)
        _HIS_to_MP = C.GIT.AA_to_MP(7)
        _PHE_to_MP = C.GIT.AA_to_MP(8)
        ' The LYS_to_MET ratio on the next line divides two fields filled in this block, so it
        ' must stay after them. Placed earlier, both fields would still be 0, and the Single
        ' division would store NaN without raising an error.
        _TRP_to_MP = C.GIT.AA_to_MP(9)
        'ratios
        _LYS_to_MET = _LYS_to_MP / _MET_to_MP
        'balance
        _MET_per_Req = C.AA_per_Req(0)
        ' The per_Req, MP_Balance and MP_Req groups read indexed properties directly on C. The
        ' AA_to_MP reads above already go through C.GIT, so a C without GIT fails before reaching
        ' this line.
        _LYS_per_Req = C.AA_per_Req(1)
        _ARG_per_Req = C.AA_per_Req(2)
        _THR_per_Req = C.AA_per_Req(3)
        _LEU_per_Req = C.AA_per_Req(4)
        _ILE_per_Req = C.AA_per_Req(5)
        _VAL_per_Req = C.AA_per_Req(6)
        _HIS_per_Req = C.AA_per_Req(7)
        _PHE_per_Req = C.AA_per_Req(8)
        _TRP_per_Req = C.AA_per_Req(9)
        ' Balance is copied here, not computed as supply minus requirement. The AA_MP_Req values
        ' read next are not used to check it.
        _MET_MP_Balance = C.AA_MP_Balance(0)
        _LYS_MP_Balance = C.AA_MP_Balance(1)
        _ARG_MP_Balance = C.AA_MP_Balance(2)
        _THR_MP_Balance = C.AA_MP_Balance(3)
        _LEU_MP_Balance = C.AA_MP_Balance(4)
        _ILE_MP_Balance = C.AA_MP_Balance(5)
        _VAL_MP_Balance = C.AA_MP_Balance(6)
        _HIS_MP_Balance = C.AA_MP_Balance(7)
        _PHE_MP_Balance = C.AA_MP_Balance(8)
        _TRP_MP_Balance = C.AA_MP_Balance(9)
        ' AA_MP_Req is the last source read from C itself. From here on, every group except the
        ' Reserves loss group goes through C.GIT.LowerTract.
        _MET_MP_Req = C.AA_MP_Req(0)
        _LYS_MP_Req = C.AA_MP_Req(1)
        _ARG_MP_Req = C.AA_MP_Req(2)
        _THR_MP_Req = C.AA_MP_Req(3)
        _LEU_MP_Req = C.AA_MP_Req(4)
        _ILE_MP_Req = C.AA_MP_Req(5)
        _VAL_MP_Req = C.AA_MP_Req(6)
        _HIS_MP_Req = C.AA_MP_Req(7)
        _PHE_MP_Req = C.AA_MP_Req(8)
        _TRP_MP_Req = C.AA_MP_Req(9)
        'Supply
        _LowerTract_MET_Abs = C.GIT.LowerTract.AA_Abs(0)
        ' This is the first access to C.GIT.LowerTract. Each following line evaluates
        ' C.GIT.LowerTract again instead of keeping it in a local variable, so every LowerTract
        ' read depends on those properties returning the same object throughout construction.
        _LowerTract_LYS_Abs = C.GIT.LowerTract.AA_Abs(1)
        _LowerTract_ARG_Abs = C.GIT.LowerTract.AA_Abs(2)
        _LowerTract_THR_Abs = C.GIT.LowerTract.AA_Abs(3)
        _LowerTract_LEU_Abs = C.GIT.LowerTract.AA_Abs(4)
        _LowerTract_ILE_Abs = C.GIT.LowerTract.AA_Abs(5)
        _LowerTract_VAL_Abs = C.GIT.LowerTract.AA_Abs(6)
        _LowerTract_HIS_Abs = C.GIT.LowerTract.AA_Abs(7)
        _LowerTract_PHE_Abs = C.GIT.LowerTract.AA_Abs(8)
        _LowerTract_TRP_Abs = C.GIT.LowerTract.AA_Abs(9)
        'loss
        _Reserves_Target_BCS_Loss_Rel_MET_Abs = C.Reserves.Target_BCS_Loss_Rel_AA(0)
        ' This is the only block that reads C.Reserves. If it throws, the GIT-based fields above
        ' are already assigned, but the constructor never completes and the partly filled object
        ' never reaches the caller.
        _Reserves_Target_BCS_Loss_Rel_LYS_Abs = C.Reserves.Target_BCS_Loss_Rel_AA(1)
        _Reserves_Target_BCS_Loss_Rel_ARG_Abs = C.Reserves.Target_BCS_Loss_Rel_AA(2)
        _Reserves_Target_BCS_Loss_Rel_THR_Abs = C.Reserves.Target_BCS_Loss_Rel_AA(3)
        _Reserves_Target_BCS_Loss_Rel_LEU_Abs = C.Reserves.Target_BCS_Loss_Rel_AA(4)
        _Reserves_Target_BCS_Loss_Rel_ILE_Abs = C.Reserves.Target_BCS_Loss_Rel_AA(5)
        _Reserves_Target_BCS_Loss_Rel_VAL_Abs = C.Reserves.Target_BCS_Loss_Rel_AA(6)
        _Reserves_Target_BCS_Loss_Rel_HIS_Abs = C.Reserves.Target_BCS_Loss_Rel_AA(7)
        _Reserves_Target_BCS_Loss_Rel_PHE_Abs = C.Reserves.Target_BCS_Loss_Rel_AA(8)
        _Reserves_Target_BCS_Loss_Rel_TRP_Abs = C.Reserves.Target_BCS_Loss_Rel_AA(9)
        ' These NCW_Abs entries are read again further down into the unprefixed _NCW_Abs fields.
        ' Both copies come from one source at the same moment.
        _LowerTract_MET_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(0)
        _LowerTract_LYS_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(1)
        _LowerTract_ARG_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(2)
        _LowerTract_THR_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(3)
        _LowerTract_LEU_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(4)
        _LowerTract_ILE_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(5)
        _LowerTract_VAL_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(6)
        _LowerTract_HIS_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(7)
        _LowerTract_PHE_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(8)
        _LowerTract_TRP_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(9)
        'Feed
        _LowerTract_MET_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(0)
        ' Feed_Abs is read twice in total: here, and into _MET_Feed_Abs to _TRP_Feed_Abs near the
        ' end. Both reads use identical indices, and keeping those index lists identical is what
        ' keeps each pair equal.
        _LowerTract_LYS_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(1)
        _LowerTract_ARG_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(2)
        _LowerTract_THR_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(3)
        _LowerTract_LEU_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(4)
        _LowerTract_ILE_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(5)
        _LowerTract_VAL_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(6)
        _LowerTract_HIS_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(7)
        _LowerTract_PHE_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(8)
        _LowerTract_TRP_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(9)
        'Efficiency of Utilization(Partial Recovery)
        _LowerTract_MET_Flow = C.GIT.LowerTract.AA_Flow(0)
        ' Index 0 through 9 are copied in order. The same AA_Flow entries are read again near the
        ' end for the unprefixed _Flow fields.
        _LowerTract_LYS_Flow = C.GIT.LowerTract.AA_Flow(1)
        _LowerTract_ARG_Flow = C.GIT.LowerTract.AA_Flow(2)
        _LowerTract_THR_Flow = C.GIT.LowerTract.AA_Flow(3)
        _LowerTract_LEU_Flow = C.GIT.LowerTract.AA_Flow(4)
        _LowerTract_ILE_Flow = C.GIT.LowerTract.AA_Flow(5)
        _LowerTract_VAL_Flow = C.GIT.LowerTract.AA_Flow(6)
        _LowerTract_HIS_Flow = C.GIT.LowerTract.AA_Flow(7)
        _LowerTract_PHE_Flow = C.GIT.LowerTract.AA_Flow(8)
        _LowerTract_TRP_Flow = C.GIT.LowerTract.AA_Flow(9)
        ' Bact_Flow is read into two field sets. This is the first read; the second fills
        ' _MET_Bact_Flow onward in the Endegenous block.
        _LowerTract_MET_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(0)
        _LowerTract_LYS_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(1)
        _LowerTract_ARG_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(2)
        _LowerTract_THR_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(3)
        _LowerTract_LEU_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(4)
        _LowerTract_ILE_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(5)
        _LowerTract_VAL_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(6)
        _LowerTract_HIS_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(7)
        _LowerTract_PHE_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(8)
        _LowerTract_TRP_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(9)
        ' AA_Feed_Flow is likewise read here first and again later for the unprefixed _Feed_Flow
        ' fields. Editing one block's indices without the other breaks the pairing.
        _LowerTract_MET_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(0)
        _LowerTract_LYS_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(1)
        _LowerTract_ARG_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(2)
        _LowerTract_THR_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(3)
        _LowerTract_LEU_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(4)
        _LowerTract_ILE_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(5)
        _LowerTract_VAL_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(6)
        _LowerTract_HIS_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(7)
        _LowerTract_PHE_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(8)
        _LowerTract_TRP_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(9)
        'efficiency of use(real metabolic utilization)
        _MET_to_ME = (C.GIT.AA_to_MP(0) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
        ' Each _to_ME line, starting with MET above, computes AA_to_MP(i) / 100 * MP_Total_Supply
        ' / MEng_Total_Supply. With 6.5, 800 and 20 the result is 0.065 * 800 / 20 = 2.6. It reads
        ' the same AA_to_MP entry as the matching _to_MP field, so the two stay consistent. The
        ' result is stored as Single, keeping about seven significant digits. If MEng_Total_Supply
        ' is 0 and the operands are not Decimal, the division yields Infinity, or NaN when
        ' MP_Total_Supply is also 0. No exception is raised, and that value reaches the report.
        _LYS_to_ME = (C.GIT.AA_to_MP(1) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
        ' For ARG with AA_to_MP(2) = 4.8, MP_Total_Supply 1000 and MEng_Total_Supply 25: 4.8 / 100
        ' = 0.048, times 1000 gives 48, and divided by 25 gives 1.92. That result is later set
        ' beside ARG_to_ME_Recommended, 2.04.
        _ARG_to_ME = (C.GIT.AA_to_MP(2) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
        _THR_to_ME = (C.GIT.AA_to_MP(3) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
        _LEU_to_ME = (C.GIT.AA_to_MP(4) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
        _ILE_to_ME = (C.GIT.AA_to_MP(5) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
        _VAL_to_ME = (C.GIT.AA_to_MP(6) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
        _HIS_to_ME = (C.GIT.AA_to_MP(7) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
        _PHE_to_ME = (C.GIT.AA_to_MP(8) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
        ' For TRP with AA_to_MP(9) = 1.4 and the same totals, the result is 0.014 * 1000 / 25 =
        ' 0.56, against a recommended 0.59. MP_Total_Supply and MEng_Total_Supply are read again
        ' on each of the ten lines, so all ten share one scale only while those properties return
        ' the same values.
        _TRP_to_ME = (C.GIT.AA_to_MP(9) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
        'supply recommended
        _MET_to_ME_Recommended = 1.14
        ' These literals, together with MET on the line above, do not depend on C. They stay in
        ' the same MET to TRP order as the derived _to_ME values they are compared with.
        _LYS_to_ME_Recommended = 3.03
        ' Each literal sits at the same position in the MET to TRP order as its _to_ME partner.
        ' Swapping two of these lines would compare one amino acid against another's
        ' recommendation, and nothing in the code would detect it.
        _ARG_to_ME_Recommended = 2.04
        _THR_to_ME_Recommended = 2.14
        _LEU_to_ME_Recommended = 3.42
        _ILE_to_ME_Recommended = 2.16
        _VAL_to_ME_Recommended = 2.48
        _HIS_to_ME_Recommended = 0.91
        _PHE_to_ME_Recommended = 2.15
        _TRP_to_ME_Recommended = 0.59
        'Endegenous
        _MET_CW_Flow = C.GIT.LowerTract.AA_CW_Flow(0)
        _LYS_CW_Flow = C.GIT.LowerTract.AA_CW_Flow(1)
        _ARG_CW_Flow = C.GIT.LowerTract.AA_CW_Flow(2)
        _THR_CW_Flow = C.GIT.LowerTract.AA_CW_Flow(3)
        _LEU_CW_Flow = C.GIT.LowerTract.AA_CW_Flow(4)
        _ILE_CW_Flow = C.GIT.LowerTract.AA_CW_Flow(5)
        _VAL_CW_Flow = C.GIT.LowerTract.AA_CW_Flow(6)
        _HIS_CW_Flow = C.GIT.LowerTract.AA_CW_Flow(7)
        _PHE_CW_Flow = C.GIT.LowerTract.AA_CW_Flow(8)
        _TRP_CW_Flow = C.GIT.LowerTract.AA_CW_Flow(9)
        ' NCW flow is read only here, whereas NCW absorption is read twice: once for the
        ' LowerTract_ fields and once for the unprefixed ones.
        _MET_NCW_Flow = C.GIT.LowerTract.AA_NCW_Flow(0)
        _LYS_NCW_Flow = C.GIT.LowerTract.AA_NCW_Flow(1)
        _ARG_NCW_Flow = C.GIT.LowerTract.AA_NCW_Flow(2)
        _THR_NCW_Flow = C.GIT.LowerTract.AA_NCW_Flow(3)
        _LEU_NCW_Flow = C.GIT.LowerTract.AA_NCW_Flow(4)
        _ILE_NCW_Flow = C.GIT.LowerTract.AA_NCW_Flow(5)
        _VAL_NCW_Flow = C.GIT.LowerTract.AA_NCW_Flow(6)
        _HIS_NCW_Flow = C.GIT.LowerTract.AA_NCW_Flow(7)
        _PHE_NCW_Flow = C.GIT.LowerTract.AA_NCW_Flow(8)
        _TRP_NCW_Flow = C.GIT.LowerTract.AA_NCW_Flow(9)
        ' The same AA_Bact_Flow entries already fill the LowerTract_ Bact_Flow fields above, so
        ' both property sets show identical numbers.
        _MET_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(0)
        _LYS_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(1)
        _ARG_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(2)
        _THR_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(3)
        _LEU_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(4)
        _ILE_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(5)
        _VAL_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(6)
        _HIS_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(7)
        _PHE_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(8)
        _TRP_Bact_Flow = C.GIT.LowerTract.AA_Bact_Flow(9)
        ' The same AA_Feed_Flow entries already fill the LowerTract_ Feed_Flow fields above.
        _MET_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(0)
        _LYS_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(1)
        _ARG_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(2)
        _THR_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(3)
        _LEU_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(4)
        _ILE_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(5)
        _VAL_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(6)
        _HIS_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(7)
        _PHE_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(8)
        _TRP_Feed_Flow = C.GIT.LowerTract.AA_Feed_Flow(9)

        ' The same AA_Flow entries already fill the LowerTract_ Flow fields above.
        _MET_Flow = C.GIT.LowerTract.AA_Flow(0)
        _LYS_Flow = C.GIT.LowerTract.AA_Flow(1)
        _ARG_Flow = C.GIT.LowerTract.AA_Flow(2)
        _THR_Flow = C.GIT.LowerTract.AA_Flow(3)
        _LEU_Flow = C.GIT.LowerTract.AA_Flow(4)
        _ILE_Flow = C.GIT.LowerTract.AA_Flow(5)
        _VAL_Flow = C.GIT.LowerTract.AA_Flow(6)
        _HIS_Flow = C.GIT.LowerTract.AA_Flow(7)
        _PHE_Flow = C.GIT.LowerTract.AA_Flow(8)
        _TRP_Flow = C.GIT.LowerTract.AA_Flow(9)
        ' CW absorption is taken only here; no LowerTract_ field mirrors it.
        _MET_CW_Abs = C.GIT.LowerTract.AA_CW_Abs(0)
        _LYS_CW_Abs = C.GIT.LowerTract.AA_CW_Abs(1)
        _ARG_CW_Abs = C.GIT.LowerTract.AA_CW_Abs(2)
        _THR_CW_Abs = C.GIT.LowerTract.AA_CW_Abs(3)
        _LEU_CW_Abs = C.GIT.LowerTract.AA_CW_Abs(4)
        _ILE_CW_Abs = C.GIT.LowerTract.AA_CW_Abs(5)
        _VAL_CW_Abs = C.GIT.LowerTract.AA_CW_Abs(6)
        _HIS_CW_Abs = C.GIT.LowerTract.AA_CW_Abs(7)
        _PHE_CW_Abs = C.GIT.LowerTract.AA_CW_Abs(8)
        _TRP_CW_Abs = C.GIT.LowerTract.AA_CW_Abs(9)
        ' The same AA_NCW_Abs entries already fill the LowerTract_ NCW_Abs fields above.
        _MET_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(0)
        _LYS_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(1)
        _ARG_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(2)
        _THR_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(3)
        _LEU_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(4)
        _ILE_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(5)
        _VAL_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(6)
        _HIS_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(7)
        _PHE_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(8)
        _TRP_NCW_Abs = C.GIT.LowerTract.AA_NCW_Abs(9)
        ' AA_Bact_Abs is read only here. No LowerTract_ field holds it, so this block is the
        ' single place to change if its source or index order changes.
        _MET_Bact_Abs = C.GIT.LowerTract.AA_Bact_Abs(0)
        _LYS_Bact_Abs = C.GIT.LowerTract.AA_Bact_Abs(1)
        _ARG_Bact_Abs = C.GIT.LowerTract.AA_Bact_Abs(2)
        _THR_Bact_Abs = C.GIT.LowerTract.AA_Bact_Abs(3)
        _LEU_Bact_Abs = C.GIT.LowerTract.AA_Bact_Abs(4)
        _ILE_Bact_Abs = C.GIT.LowerTract.AA_Bact_Abs(5)
        _VAL_Bact_Abs = C.GIT.LowerTract.AA_Bact_Abs(6)
        _HIS_Bact_Abs = C.GIT.LowerTract.AA_Bact_Abs(7)
        _PHE_Bact_Abs = C.GIT.LowerTract.AA_Bact_Abs(8)
        _TRP_Bact_Abs = C.GIT.LowerTract.AA_Bact_Abs(9)
        ' The same AA_Feed_Abs entries already fill the LowerTract_ Feed_Abs fields above.
        _MET_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(0)
        _LYS_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(1)
        _ARG_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(2)
        _THR_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(3)
        _LEU_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(4)
        _ILE_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(5)
        _VAL_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(6)
        _HIS_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(7)
        _PHE_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(8)
        _TRP_Feed_Abs = C.GIT.LowerTract.AA_Feed_Abs(9)

        ' The same AA_Abs entries already fill the LowerTract_ Abs fields near the top of this
        ' method, so MET_Abs and LowerTract_MET_Abs always agree within one instance.
        _MET_Abs = C.GIT.LowerTract.AA_Abs(0)
        _LYS_Abs = C.GIT.LowerTract.AA_Abs(1)
        _ARG_Abs = C.GIT.LowerTract.AA_Abs(2)
        _THR_Abs = C.GIT.LowerTract.AA_Abs(3)
        _LEU_Abs = C.GIT.LowerTract.AA_Abs(4)
        _ILE_Abs = C.GIT.LowerTract.AA_Abs(5)
        _VAL_Abs = C.GIT.LowerTract.AA_Abs(6)
        _HIS_Abs = C.GIT.LowerTract.AA_Abs(7)
        _PHE_Abs = C.GIT.LowerTract.AA_Abs(8)
        ' This is the last assignment. Each group in the constructor sets all ten indices, and
        ' every declared field belongs to one of those groups or to LYS_to_MET, so once this line
        ' runs, no field is left at its default of 0.
        _TRP_Abs = C.GIT.LowerTract.AA_Abs(9)

    End Sub

End Class
