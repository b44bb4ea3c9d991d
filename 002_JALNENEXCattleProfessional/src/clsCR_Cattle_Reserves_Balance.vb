''' <summary>
''' Takes a one-time snapshot of an energy balance and of body-condition projections from a
''' clsCattle object, and exposes them through read-only properties. The constructor copies every
''' value from the cattle object into private Single fields. Because Single is a value type, later
''' changes to that object do not reach this instance. Three energy-balance properties pass their
''' stored value through DisplayEnergy on every read. All other properties return the stored number
''' unchanged. The projections repeat one set of eight quantities for the current point and for 30,
''' 60 and 90 days.
''' </summary>
Public Class clsCR_Cattle_Reserves_Balance
    ''' <summary>
    ''' These three energy fields hold the values exactly as read from the cattle object.
    ''' DisplayEnergy is applied only in the getters, so code inside this class that reads the
    ''' fields sees the un-displayed numbers.
    ''' </summary>
    Private _MEng_Balance_Pre_Reserves As Single
    Private _MEng_Balance As Single
    Private _BCS_Change_Energy_Req As Single
    ''' <summary>
    ''' Unlike the three fields above, this value is never passed through DisplayEnergy; its getter
    ''' returns it as stored.
    ''' </summary>
    Private _Days_To_Change_BCS As Single
    ''' <summary>
    ''' Current projection group. The same eight suffix-named quantities repeat for the 30d, 60d and
    ''' 90d groups. Adding a quantity means adding a field, a property and a constructor assignment
    ''' in each of the four groups, or the groups fall out of step.
    ''' </summary>
    Private _BCS_Proj_MEng_Current As Single
    Private _BCS_Proj_NE_Current As Single
    Private _BCS_Proj_Fat_Flux_Current As Single
    Private _BCS_Proj_EB_Fat_Current As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_Current As Single
    Private _BCS_Proj_EB_Fat_Proportion_Current As Single
    Private _BCS_Proj_BCS9_Current As Single
    Private _BCS_Proj_BCS5_Current As Single
    ''' <summary>
    ''' 30-day projection group, in the same order as the current group.
    ''' </summary>
    Private _BCS_Proj_MEng_30d As Single
    Private _BCS_Proj_NE_30d As Single
    Private _BCS_Proj_Fat_Flux_30d As Single
    Private _BCS_Proj_EB_Fat_30d As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_30d As Single
    Private _BCS_Proj_EB_Fat_Proportion_30d As Single
    Private _BCS_Proj_BCS9_30d As Single
    Private _BCS_Proj_BCS5_30d As Single
    ''' <summary>
    ''' 60-day projection group, in the same order as the current group.
    ''' </summary>
    Private _BCS_Proj_MEng_60d As Single
    Private _BCS_Proj_NE_60d As Single
    Private _BCS_Proj_Fat_Flux_60d As Single
    Private _BCS_Proj_EB_Fat_60d As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_60d As Single
    Private _BCS_Proj_EB_Fat_Proportion_60d As Single
    Private _BCS_Proj_BCS9_60d As Single
    Private _BCS_Proj_BCS5_60d As Single
    ''' <summary>
    ''' 90-day projection group, in the same order as the current group.
    ''' </summary>
    Private _BCS_Proj_MEng_90d As Single
    Private _BCS_Proj_NE_90d As Single
    Private _BCS_Proj_Fat_Flux_90d As Single
    Private _BCS_Proj_EB_Fat_90d As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_90d As Single
    Private _BCS_Proj_EB_Fat_Proportion_90d As Single
    Private _BCS_Proj_BCS9_90d As Single
    Private _BCS_Proj_BCS5_90d As Single
    ''' <summary>
    ''' DisplayEnergy is called on each read rather than once in the constructor. The returned value
    ''' therefore depends on DisplayEnergy at read time, while the stored field stays fixed.
    ''' </summary>
    Public ReadOnly Property MEng_Balance_Pre_Reserves() As Single
        Get
            Return DisplayEnergy(_MEng_Balance_Pre_Reserves)
        End Get
    End Property
    ''' <summary>
    ''' Same read-time DisplayEnergy call as the pre-reserves balance. A caller comparing the two
    ''' values gets both through the same function.
    ''' </summary>
    Public ReadOnly Property MEng_Balance() As Single
        Get
            Return DisplayEnergy(_MEng_Balance)
        End Get
    End Property
    ''' <summary>
    ''' Also passed through DisplayEnergy, so it is returned the same way as the two balance
    ''' figures.
    ''' </summary>
    Public ReadOnly Property BCS_Change_Energy_Req() As Single
        Get
            Return DisplayEnergy(_BCS_Change_Energy_Req)
        End Get
    End Property
    ''' <summary>
    ''' Returned as stored, with no DisplayEnergy call, so it is not adjusted like the three
    ''' properties above it.
    ''' </summary>
    Public ReadOnly Property Days_To_Change_BCS() As Single
        Get
            Return _Days_To_Change_BCS
        End Get
    End Property

    ''' <summary>
    ''' From here on every projection getter returns its field as stored. This includes the MEng and
    ''' NE projections, which do not go through DisplayEnergy the way the balance properties do.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_MEng_Current() As Single
        Get
            Return _BCS_Proj_MEng_Current
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_NE_Current() As Single
        Get
            Return _BCS_Proj_NE_Current
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_Fat_Flux_Current() As Single
        Get
            Return _BCS_Proj_Fat_Flux_Current
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EB_Fat_Current() As Single
        Get
            Return _BCS_Proj_EB_Fat_Current
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_Current() As Single
        Get
            Return _BCS_Proj_EBW_Adj_to_BCS5_Current
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EB_Fat_Proportion_Current() As Single
        Get
            Return _BCS_Proj_EB_Fat_Proportion_Current
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_BCS9_Current() As Single
        Get
            Return _BCS_Proj_BCS9_Current
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_BCS5_Current() As Single
        Get
            Return _BCS_Proj_BCS5_Current
        End Get
    End Property

    ''' <summary>
    ''' The 30-day getters follow the current group one-to-one and also return raw stored values.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_MEng_30d() As Single
        Get
            Return _BCS_Proj_MEng_30d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_NE_30d() As Single
        Get
            Return _BCS_Proj_NE_30d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_Fat_Flux_30d() As Single
        Get
            Return _BCS_Proj_Fat_Flux_30d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EB_Fat_30d() As Single
        Get
            Return _BCS_Proj_EB_Fat_30d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_30d() As Single
        Get
            Return _BCS_Proj_EBW_Adj_to_BCS5_30d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EB_Fat_Proportion_30d() As Single
        Get
            Return _BCS_Proj_EB_Fat_Proportion_30d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_BCS9_30d() As Single
        Get
            Return _BCS_Proj_BCS9_30d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_BCS5_30d() As Single
        Get
            Return _BCS_Proj_BCS5_30d
        End Get
    End Property

    ''' <summary>
    ''' The 60-day getters mirror the same eight-property layout.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_MEng_60d() As Single
        Get
            Return _BCS_Proj_MEng_60d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_NE_60d() As Single
        Get
            Return _BCS_Proj_NE_60d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_Fat_Flux_60d() As Single
        Get
            Return _BCS_Proj_Fat_Flux_60d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EB_Fat_60d() As Single
        Get
            Return _BCS_Proj_EB_Fat_60d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_60d() As Single
        Get
            Return _BCS_Proj_EBW_Adj_to_BCS5_60d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EB_Fat_Proportion_60d() As Single
        Get
            Return _BCS_Proj_EB_Fat_Proportion_60d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_BCS9_60d() As Single
        Get
            Return _BCS_Proj_BCS9_60d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_BCS5_60d() As Single
        Get
            Return _BCS_Proj_BCS5_60d
        End Get
    End Property

    ''' <summary>
    ''' The 90-day getters complete the fourth and last horizon group.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_MEng_90d() As Single
        Get
            Return _BCS_Proj_MEng_90d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_NE_90d() As Single
        Get
            Return _BCS_Proj_NE_90d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_Fat_Flux_90d() As Single
        Get
            Return _BCS_Proj_Fat_Flux_90d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EB_Fat_90d() As Single
        Get
            Return _BCS_Proj_EB_Fat_90d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_90d() As Single
        Get
            Return _BCS_Proj_EBW_Adj_to_BCS5_90d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_EB_Fat_Proportion_90d() As Single
        Get
            Return _BCS_Proj_EB_Fat_Proportion_90d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_BCS9_90d() As Single
        Get
            Return _BCS_Proj_BCS9_90d
        End Get
    End Property
    Public ReadOnly Property BCS_Proj_BCS5_90d() As Single
        Get
            Return _BCS_Proj_BCS5_90d
        End Get
    End Property

    ''' <summary>
    ''' Reads each needed property of C once and stores the result; nothing is recomputed after
    ''' construction. C must refer to an object, because a Nothing argument makes the first member
    ''' access throw NullReferenceException. If a property of C computes its value when read, that
    ''' computation happens here, in this order.
    ''' </summary>
    Public Sub New(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        ' The balance before reserves and the final balance are read one after the other, so both
        ' reflect the same state of C.
        _MEng_Balance_Pre_Reserves = C.MEng_Balance_Pre_Reserves
        _MEng_Balance = C.MEng_Balance
        _BCS_Change_Energy_Req = C.BCS_Change_Energy_Req
        _Days_To_Change_BCS = C.Days_To_Change_BCS

        ' Each assignment copies a Single by value, so later changes to C leave this snapshot
        ' unchanged.
        _BCS_Proj_MEng_Current = C.BCS_Proj_MEng_Current
        _BCS_Proj_NE_Current = C.BCS_Proj_NE_Current
        _BCS_Proj_Fat_Flux_Current = C.BCS_Proj_Fat_Flux_Current
        _BCS_Proj_EB_Fat_Current = C.BCS_Proj_EB_Fat_Current
        _BCS_Proj_EBW_Adj_to_BCS5_Current = C.BCS_Proj_EBW_Adj_to_BCS5_Current
        _BCS_Proj_EB_Fat_Proportion_Current = C.BCS_Proj_EB_Fat_Proportion_Current
        _BCS_Proj_BCS9_Current = C.BCS_Proj_BCS9_Current
        _BCS_Proj_BCS5_Current = C.BCS_Proj_BCS5_Current

        ' The 30-day block copies the same eight quantities, in the same order as the current
        ' block.
        _BCS_Proj_MEng_30d = C.BCS_Proj_MEng_30d
        _BCS_Proj_NE_30d = C.BCS_Proj_NE_30d
        _BCS_Proj_Fat_Flux_30d = C.BCS_Proj_Fat_Flux_30d
        _BCS_Proj_EB_Fat_30d = C.BCS_Proj_EB_Fat_30d
        _BCS_Proj_EBW_Adj_to_BCS5_30d = C.BCS_Proj_EBW_Adj_to_BCS5_30d
        _BCS_Proj_EB_Fat_Proportion_30d = C.BCS_Proj_EB_Fat_Proportion_30d
        _BCS_Proj_BCS9_30d = C.BCS_Proj_BCS9_30d
        _BCS_Proj_BCS5_30d = C.BCS_Proj_BCS5_30d

        ' The 60-day block follows the identical pattern.
        _BCS_Proj_MEng_60d = C.BCS_Proj_MEng_60d
        _BCS_Proj_NE_60d = C.BCS_Proj_NE_60d
        _BCS_Proj_Fat_Flux_60d = C.BCS_Proj_Fat_Flux_60d
        _BCS_Proj_EB_Fat_60d = C.BCS_Proj_EB_Fat_60d
        _BCS_Proj_EBW_Adj_to_BCS5_60d = C.BCS_Proj_EBW_Adj_to_BCS5_60d
        _BCS_Proj_EB_Fat_Proportion_60d = C.BCS_Proj_EB_Fat_Proportion_60d
        _BCS_Proj_BCS9_60d = C.BCS_Proj_BCS9_60d
        _BCS_Proj_BCS5_60d = C.BCS_Proj_BCS5_60d

        ' The 90-day block is the last one copied. After it, every private field holds a value
        ' taken from C.
        _BCS_Proj_MEng_90d = C.BCS_Proj_MEng_90d
        _BCS_Proj_NE_90d = C.BCS_Proj_NE_90d
        _BCS_Proj_Fat_Flux_90d = C.BCS_Proj_Fat_Flux_90d
        _BCS_Proj_EB_Fat_90d = C.BCS_Proj_EB_Fat_90d
        _BCS_Proj_EBW_Adj_to_BCS5_90d = C.BCS_Proj_EBW_Adj_to_BCS5_90d
        _BCS_Proj_EB_Fat_Proportion_90d = C.BCS_Proj_EB_Fat_Proportion_90d
        _BCS_Proj_BCS9_90d = C.BCS_Proj_BCS9_90d
        _BCS_Proj_BCS5_90d = C.BCS_Proj_BCS5_90d

    End Sub
End Class
