''' <summary>
''' Four classes take a clsCattle instance in their constructors, copy a fixed set of its Single
''' values into private fields, and expose them through read-only properties.
''' clsCR_Cattle_Protien_Maint holds maintenance protein requirements and absorbed amino acid
''' amounts. clsCR_Cattle_Protein_Balance holds metabolizable protein supply, requirement and
''' balance figures with allowable milk and gain. clsCR_Cattle_Energy_Maint holds the maintenance
''' energy terms, and clsCR_Cattle_Energy_Balance the energy supply, requirement and balance
''' figures. Nothing is computed here: every field is set once in the constructor and never
''' refreshed, so an object shows what clsCattle returned when it was built, and must be built after
''' those values are in place.
''' </summary>
Public Class clsCR_Cattle_Protien_Maint

#Region " Properties "
    ''' <summary>
    ''' Maintenance protein requirement values as clsCattle reports them. The class has no setters
    ''' and no methods besides the constructor, so each field is written exactly once and stays
    ''' fixed for the object's lifetime.
    ''' </summary>
    Private _Net_Urinary_Protein_Req As Single
    Private _Met_Urinary_Protein_Req As Single
    Private _Net_Scurf_Protein_Req As Single
    Private _Met_Scurf_Protein_Req As Single
    Private _Metabolic_Fecal_Protein_Req As Single
    ''' <summary>
    ''' The total is copied, not summed from the urinary, scurf and fecal fields above. It agrees
    ''' with them only as far as clsCattle's own total does.
    ''' </summary>
    Private _Total_MP_Maintenance_Req As Single
    ''' <summary>
    ''' Absorbed amounts for ten amino acids, each copied one-for-one from the clsCattle property of
    ''' the same name.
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


    ''' <summary>
    ''' Every getter in this class returns its field with no display helper. Values therefore appear
    ''' exactly as clsCattle gave them, unlike the other three classes, where some getters go
    ''' through DisplayEnergy, DisplayWeight, DisplayTemp or DisplayDistance.
    ''' </summary>
    Public ReadOnly Property Net_Urinary_Protein_Req() As Single
        Get
            Return _Net_Urinary_Protein_Req
        End Get
    End Property
    Public ReadOnly Property Met_Urinary_Protein_Req() As Single
        Get
            Return _Met_Urinary_Protein_Req
        End Get
    End Property
    Public ReadOnly Property Net_Scurf_Protein_Req() As Single
        Get
            Return _Net_Scurf_Protein_Req
        End Get
    End Property
    Public ReadOnly Property Met_Scurf_Protein_Req() As Single
        Get
            Return _Met_Scurf_Protein_Req
        End Get
    End Property
    Public ReadOnly Property Metabolic_Fecal_Protein_Req() As Single
        Get
            Return _Metabolic_Fecal_Protein_Req
        End Get
    End Property
    Public ReadOnly Property Total_MP_Maintenance_Req() As Single
        Get
            Return _Total_MP_Maintenance_Req
        End Get
    End Property
    Public ReadOnly Property MET_Abs() As Single
        Get
            Return _MET_Abs
        End Get
    End Property
    Public ReadOnly Property LYS_Abs() As Single
        Get
            Return _LYS_Abs
        End Get
    End Property
    Public ReadOnly Property ARG_Abs() As Single
        Get
            Return _ARG_Abs
        End Get
    End Property
    Public ReadOnly Property THR_Abs() As Single
        Get
            Return _THR_Abs
        End Get
    End Property
    Public ReadOnly Property LEU_Abs() As Single
        Get
            Return _LEU_Abs
        End Get
    End Property
    Public ReadOnly Property ILE_Abs() As Single
        Get
            Return _ILE_Abs
        End Get
    End Property
    Public ReadOnly Property VAL_Abs() As Single
        Get
            Return _VAL_Abs
        End Get
    End Property
    Public ReadOnly Property HIS_Abs() As Single
        Get
            Return _HIS_Abs
        End Get
    End Property
    Public ReadOnly Property PHE_Abs() As Single
        Get
            Return _PHE_Abs
        End Get
    End Property
    Public ReadOnly Property TRP_Abs() As Single
        Get
            Return _TRP_Abs
        End Get
    End Property

#End Region
    ''' <summary>
    ''' Copies sixteen values from C. Single is a value type, so each field holds its own copy of
    ''' the number: if C.Total_MP_Maintenance_Req is 800 here and later becomes 850,
    ''' Total_MP_Maintenance_Req on this object still returns 800. Passing Nothing for C throws a
    ''' NullReferenceException at the first assignment, so no instance is produced.
    ''' </summary>
    Sub New(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        _Net_Urinary_Protein_Req = C.Net_Urinary_Protein_Req
        _Met_Urinary_Protein_Req = C.Met_Urinary_Protein_Req
        _Net_Scurf_Protein_Req = C.Net_Scurf_Protein_Req
        _Met_Scurf_Protein_Req = C.Met_Scurf_Protein_Req
        _Metabolic_Fecal_Protein_Req = C.Metabolic_Fecal_Protein_Req
        ' The six requirement fields are filled first and the ten amino acid fields after. No
        ' field here depends on another, so the order only groups related values.
        _Total_MP_Maintenance_Req = C.Total_MP_Maintenance_Req
        _MET_Abs = C.MET_Abs
        _LYS_Abs = C.LYS_Abs
        _ARG_Abs = C.ARG_Abs
        _THR_Abs = C.THR_Abs
        _LEU_Abs = C.LEU_Abs
        _ILE_Abs = C.ILE_Abs
        _VAL_Abs = C.VAL_Abs
        _HIS_Abs = C.HIS_Abs
        _PHE_Abs = C.PHE_Abs
        _TRP_Abs = C.TRP_Abs
    End Sub
End Class

''' <summary>
''' Holds metabolizable protein figures for the total and for maintenance, pregnancy, lactation,
''' growth and reserves, together with nitrogen values, urea cost, lysine and methionine limited
''' milk protein, and allowable milk and gain.
''' </summary>
Public Class clsCR_Cattle_Protein_Balance

#Region " Properties "
    ''' <summary>
    ''' Supply, requirement and balance are stored as separate copies. The balance is read from
    ''' clsCattle rather than derived from its neighbours, so no arithmetic relation among the three
    ''' is enforced here.
    ''' </summary>
    Private _MP_Total_Supply As Single
    Private _MP_Total_Req As Single
    Private _MP_Total_Bal As Single
    Private _MP_Maint_Supply As Single
    Private _MP_Maint_Req As Single
    Private _MP_Maint_Bal As Single
    Private _MP_Preg_Supply As Single
    Private _MP_Preg_Req As Single
    Private _MP_Preg_Bal As Single
    Private _MP_Lact_Supply As Single
    Private _MP_Lact_Req As Single
    Private _MP_Lact_Bal As Single
    Private _MP_Growth_Supply As Single
    Private _MP_Growth_Req As Single
    Private _MP_Growth_Bal As Single
    ''' <summary>
    ''' Reserves have only a requirement and a balance here, with no supply field, plus the separate
    ''' MP_Des_Reserves_Req value.
    ''' </summary>
    Private _MP_Reserves_Req As Single
    Private _MP_Reserves_Bal As Single
    Private _MP_Des_Reserves_Req As Single
    Private _Excess_MP_N As Single
    Private _Total_N As Single
    Private _Urea_Cost As Single
    ''' <summary>
    ''' The per_ fields and the fields with the same names minus that prefix are copied
    ''' independently. No ratio or link between them is computed in this class.
    ''' </summary>
    Private _per_LYS_Allowable_Milk_Prt As Single
    Private _per_MET_Allowable_Milk_Prt As Single
    Private _per_LYS_MET_Limited_Milk_Prt As Single
    Private _Inputted_Milk_Protein As Single
    Private _LYS_Allowable_Milk_Prt As Single
    Private _MET_Allowable_Milk_Prt As Single
    Private _LYS_MET_Limited_Milk_Prt As Single
    ''' <summary>
    ''' The five allowable milk and gain values, which are the only fields besides _Urea_Cost whose
    ''' getters use a display helper.
    ''' </summary>
    Private _MP_AllowableMilk As Single
    Private _MP_AllowableECM As Single
    Private _MP_AllowableMilk_wo_Reserves As Single
    Private _MP_AllowableGain As Single
    Private _MP_AllowableGain_w_Conceptus As Single


    ''' <summary>
    ''' The protein supply, requirement and balance getters return their fields unchanged, so these
    ''' figures are not passed through any helper.
    ''' </summary>
    Public ReadOnly Property MP_Total_Supply() As Single
        Get
            Return _MP_Total_Supply
        End Get
    End Property
    Public ReadOnly Property MP_Total_Req() As Single
        Get
            Return _MP_Total_Req
        End Get
    End Property
    Public ReadOnly Property MP_Total_Bal() As Single
        Get
            Return _MP_Total_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Maint_Supply() As Single
        Get
            Return _MP_Maint_Supply
        End Get
    End Property
    Public ReadOnly Property MP_Maint_Req() As Single
        Get
            Return _MP_Maint_Req
        End Get
    End Property
    Public ReadOnly Property MP_Maint_Bal() As Single
        Get
            Return _MP_Maint_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Preg_Supply() As Single
        Get
            Return _MP_Preg_Supply
        End Get
    End Property
    Public ReadOnly Property MP_Preg_Req() As Single
        Get
            Return _MP_Preg_Req
        End Get
    End Property
    Public ReadOnly Property MP_Preg_Bal() As Single
        Get
            Return _MP_Preg_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Lact_Supply() As Single
        Get
            Return _MP_Lact_Supply
        End Get
    End Property
    Public ReadOnly Property MP_Lact_Req() As Single
        Get
            Return _MP_Lact_Req
        End Get
    End Property
    Public ReadOnly Property MP_Lact_Bal() As Single
        Get
            Return _MP_Lact_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Growth_Supply() As Single
        Get
            Return _MP_Growth_Supply
        End Get
    End Property
    Public ReadOnly Property MP_Growth_Req() As Single
        Get
            Return _MP_Growth_Req
        End Get
    End Property
    Public ReadOnly Property MP_Growth_Bal() As Single
        Get
            Return _MP_Growth_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Reserves_Req() As Single
        Get
            Return _MP_Reserves_Req
        End Get
    End Property
    Public ReadOnly Property MP_Reserves_Bal() As Single
        Get
            Return _MP_Reserves_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Des_Reserves_Req() As Single
        Get
            Return _MP_Des_Reserves_Req
        End Get
    End Property
    Public ReadOnly Property Excess_MP_N() As Single
        Get
            Return _Excess_MP_N
        End Get
    End Property
    Public ReadOnly Property Total_N() As Single
        Get
            Return _Total_N
        End Get
    End Property
    ''' <summary>
    ''' Urea_Cost is the only protein-balance figure returned through DisplayEnergy. The field keeps
    ''' the raw clsCattle value, and the helper runs on every read rather than once at construction.
    ''' </summary>
    Public ReadOnly Property Urea_Cost() As Single
        Get
            Return DisplayEnergy(_Urea_Cost)
        End Get
    End Property
    ''' <summary>
    ''' The lysine, methionine and inputted milk protein getters return stored values as-is,
    ''' including the per_ variants.
    ''' </summary>
    Public ReadOnly Property per_LYS_Allowable_Milk_Prt() As Single
        Get
            Return _per_LYS_Allowable_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property per_MET_Allowable_Milk_Prt() As Single
        Get
            Return _per_MET_Allowable_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property per_LYS_MET_Limited_Milk_Prt() As Single
        Get
            Return _per_LYS_MET_Limited_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property Inputted_Milk_Protein() As Single
        Get
            Return _Inputted_Milk_Protein
        End Get
    End Property
    Public ReadOnly Property LYS_Allowable_Milk_Prt() As Single
        Get
            Return _LYS_Allowable_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property MET_Allowable_Milk_Prt() As Single
        Get
            Return _MET_Allowable_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property LYS_MET_Limited_Milk_Prt() As Single
        Get
            Return _LYS_MET_Limited_Milk_Prt
        End Get
    End Property
    ''' <summary>
    ''' Each allowable value is passed through DisplayWeight on every read, while the stored field
    ''' stays as clsCattle supplied it.
    ''' </summary>
    Public ReadOnly Property MP_AllowableMilk() As Single
        Get
            Return DisplayWeight(_MP_AllowableMilk)
        End Get
    End Property
    Public ReadOnly Property MP_AllowableECM() As Single
        Get
            Return DisplayWeight(_MP_AllowableECM)
        End Get
    End Property
    Public ReadOnly Property MP_AllowableMilk_wo_Reserves() As Single
        Get
            Return DisplayWeight(_MP_AllowableMilk_wo_Reserves)
        End Get
    End Property
    Public ReadOnly Property MP_AllowableGain() As Single
        Get
            Return DisplayWeight(_MP_AllowableGain)
        End Get
    End Property
    Public ReadOnly Property MP_AllowableGain_w_Conceptus() As Single
        Get
            Return DisplayWeight(_MP_AllowableGain_w_Conceptus)
        End Get
    End Property
#End Region


    ''' <summary>
    ''' Copies thirty-three values from C in one pass, following the field order above. Because each
    ''' is a Single copied by value, later changes inside C do not reach this object. A Nothing
    ''' argument fails with a NullReferenceException on the first read.
    ''' </summary>
    Sub New(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
     
        _MP_Total_Supply = C.MP_Total_Supply
        _MP_Total_Req = C.MP_Total_Req
        _MP_Total_Bal = C.MP_Total_Bal
        _MP_Maint_Supply = C.MP_Maint_Supply
        _MP_Maint_Req = C.MP_Maint_Req
        _MP_Maint_Bal = C.MP_Maint_Bal
        _MP_Preg_Supply = C.MP_Preg_Supply
        _MP_Preg_Req = C.MP_Preg_Req
        _MP_Preg_Bal = C.MP_Preg_Bal
        _MP_Lact_Supply = C.MP_Lact_Supply
        _MP_Lact_Req = C.MP_Lact_Req
        _MP_Lact_Bal = C.MP_Lact_Bal
        _MP_Growth_Supply = C.MP_Growth_Supply
        _MP_Growth_Req = C.MP_Growth_Req
        _MP_Growth_Bal = C.MP_Growth_Bal
        _MP_Reserves_Req = C.MP_Reserves_Req
        _MP_Reserves_Bal = C.MP_Reserves_Bal
        _MP_Des_Reserves_Req = C.MP_Des_Reserves_Req
        _Excess_MP_N = C.Excess_MP_N
        _Total_N = C.Total_N
        ' Urea_Cost is stored raw here; the DisplayEnergy call happens only in the getter, at read
        ' time.
        _Urea_Cost = C.Urea_Cost
        _per_LYS_Allowable_Milk_Prt = C.per_LYS_Allowable_Milk_Prt
        _per_MET_Allowable_Milk_Prt = C.per_MET_Allowable_Milk_Prt
        _per_LYS_MET_Limited_Milk_Prt = C.per_LYS_MET_Limited_Milk_Prt
        _Inputted_Milk_Protein = C.Inputted_Milk_Protein
        _LYS_Allowable_Milk_Prt = C.LYS_Allowable_Milk_Prt
        _MET_Allowable_Milk_Prt = C.MET_Allowable_Milk_Prt
        _LYS_MET_Limited_Milk_Prt = C.LYS_MET_Limited_Milk_Prt
        _MP_AllowableMilk = C.MP_AllowableMilk
        _MP_AllowableECM = C.MP_AllowableECM
        _MP_AllowableMilk_wo_Reserves = C.MP_AllowableMilk_wo_Reserves
        _MP_AllowableGain = C.MP_AllowableGain
        ' Allowable gain with and without the conceptus are kept as two separate copies; neither
        ' is derived from the other here.
        _MP_AllowableGain_w_Conceptus = C.MP_AllowableGain_w_Conceptus

    End Sub
End Class

''' <summary>
''' Holds the maintenance energy values clsCattle reports, from the basal requirement and its
''' adjustments through activity, ionophore, insulation, cold stress and heat stress terms, to the
''' final net and metabolizable requirements and feed for maintenance.
''' </summary>
Public Class clsCR_Cattle_Energy_Maint

#Region " Properties "
    ''' <summary>
    ''' The basal requirement and its two adjusted forms are stored side by side. The adjustments
    ''' are not reapplied here, so each adjusted value is exactly what clsCattle produced.
    ''' </summary>
    Private _Basal_NE_Req As Single
    Private _Adjust_Body_Comp As Single
    Private _Basal_NE_Req_BC_Adjusted As Single
    ''' <summary>
    ''' _Adjust_Prev_Temp is the only field in these classes whose getter calls DisplayTemp.
    ''' </summary>
    Private _Adjust_Prev_Temp As Single
    Private _Basal_NE_Req_BC_Temp_Adjusted As Single
    ''' <summary>
    ''' The standing and position-change adjustments are returned raw, the two distance adjustments
    ''' through DisplayDistance, and the activity total through DisplayEnergy.
    ''' </summary>
    Private _Adjust_Standing As Single
    Private _Adjust_Position_Changes As Single
    Private _Adjust_Flat_Dist As Single
    Private _Adjust_Sloped_Dist As Single
    Private _Total_Activity_Energy As Single
    Private _NE_Req_wo_Stress As Single
    ''' <summary>
    ''' _Ionophore_Factor is returned as stored, while the neighbouring _NE_Req_wo_Stress and
    ''' _NE_Retained go through DisplayEnergy and _No_Stress_Feed_For_Maint goes through
    ''' DisplayWeight.
    ''' </summary>
    Private _Ionophore_Factor As Single
    Private _No_Stress_Feed_For_Maint As Single
    Private _NE_Retained As Single
    ''' <summary>
    ''' Surface area, heat production, every insulation term and the lower value in _LCT are
    ''' returned unconverted by their getters.
    ''' </summary>
    Private _Surface_Area As Single
    Private _Heat_Production As Single
    Private _Heat_Production_per_sq_m As Single
    Private _ExtInsul_Wind As Single
    Private _ExtInsul_HairDepth As Single
    Private _ExtInsul_CoatCond As Single
    Private _ExtInsul_HideThickness As Single
    Private _Total_Ext_Insul As Single
    Private _Tissue_Insul As Single
    Private _Total_Insul As Single
    Private _LCT As Single
    ''' <summary>
    ''' The cold stress ME and NE values go through DisplayEnergy, but _km, stored between them, is
    ''' returned as stored.
    ''' </summary>
    Private _Cold_Stress_ME_Req As Single
    Private _km As Single
    Private _Cold_Stress_NE_Req As Single
    Private _NE_Req_Cold_Stress As Single
    ''' <summary>
    ''' The two breed adjustments and the combined heat stress factor are returned raw; only
    ''' _NE_Req_Heat_Stress goes through DisplayEnergy.
    ''' </summary>
    Private _Bos_Taurus_HS_Adjust As Single
    Private _Bos_Indicus_HS_Adjust As Single
    Private _Heat_Stress_NE_Req_Factor As Single
    Private _NE_Req_Heat_Stress As Single
    Private _NE_Req As Single
    ''' <summary>
    ''' Both ME requirements, with and without urea cost, are copied. No difference between them is
    ''' computed in this class.
    ''' </summary>
    Private _ME_Req_wo_Urea_Cost As Single
    Private _ME_Req As Single
    Private _Feed_for_Maintenance As Single

    ''' <summary>
    ''' The basal requirement getters return raw values, while later requirement getters such as
    ''' NE_Req_wo_Stress use DisplayEnergy. A caller comparing the two groups sees one as stored and
    ''' the other after the helper.
    ''' </summary>
    Public ReadOnly Property Basal_NE_Req() As Single
        Get
            Return _Basal_NE_Req
        End Get
    End Property
    Public ReadOnly Property Adjust_Body_Comp() As Single
        Get
            Return _Adjust_Body_Comp
        End Get
    End Property
    Public ReadOnly Property Basal_NE_Req_BC_Adjusted() As Single
        Get
            Return _Basal_NE_Req_BC_Adjusted
        End Get
    End Property
    ''' <summary>
    ''' Passes the stored adjustment through DisplayTemp on each read; the field itself is never
    ''' converted.
    ''' </summary>
    Public ReadOnly Property Adjust_Prev_Temp() As Single
        Get
            Return DisplayTemp(_Adjust_Prev_Temp)
        End Get
    End Property
    Public ReadOnly Property Basal_NE_Req_BC_Temp_Adjusted() As Single
        Get
            Return _Basal_NE_Req_BC_Temp_Adjusted
        End Get
    End Property
    Public ReadOnly Property Adjust_Standing() As Single
        Get
            Return _Adjust_Standing
        End Get
    End Property
    Public ReadOnly Property Adjust_Position_Changes() As Single
        Get
            Return _Adjust_Position_Changes
        End Get
    End Property
    ''' <summary>
    ''' Both distance adjustments go through DisplayDistance rather than DisplayEnergy, even though
    ''' their neighbour Total_Activity_Energy uses DisplayEnergy.
    ''' </summary>
    Public ReadOnly Property Adjust_Flat_Dist() As Single
        Get
            Return DisplayDistance(_Adjust_Flat_Dist)
        End Get
    End Property
    Public ReadOnly Property Adjust_Sloped_Dist() As Single
        Get
            Return DisplayDistance(_Adjust_Sloped_Dist)
        End Get
    End Property
    Public ReadOnly Property Total_Activity_Energy() As Single
        Get
            Return DisplayEnergy(_Total_Activity_Energy)
        End Get
    End Property
    Public ReadOnly Property NE_Req_wo_Stress() As Single
        Get
            Return DisplayEnergy(_NE_Req_wo_Stress)
        End Get
    End Property
    Public ReadOnly Property Ionophore_Factor() As Single
        Get
            Return _Ionophore_Factor
        End Get
    End Property
    ''' <summary>
    ''' Feed amounts use DisplayWeight, matching Feed_for_Maintenance at the end of this class.
    ''' </summary>
    Public ReadOnly Property No_Stress_Feed_For_Maint() As Single
        Get
            Return DisplayWeight(_No_Stress_Feed_For_Maint)
        End Get
    End Property
    Public ReadOnly Property NE_Retained() As Single
        Get
            Return DisplayEnergy(_NE_Retained)
        End Get
    End Property
    Public ReadOnly Property Surface_Area() As Single
        Get
            Return _Surface_Area
        End Get
    End Property
    Public ReadOnly Property Heat_Production() As Single
        Get
            Return _Heat_Production
        End Get
    End Property
    Public ReadOnly Property Heat_Production_per_sq_m() As Single
        Get
            Return _Heat_Production_per_sq_m
        End Get
    End Property
    Public ReadOnly Property ExtInsul_Wind() As Single
        Get
            Return _ExtInsul_Wind
        End Get
    End Property
    Public ReadOnly Property ExtInsul_HairDepth() As Single
        Get
            Return _ExtInsul_HairDepth
        End Get
    End Property
    Public ReadOnly Property ExtInsul_CoatCond() As Single
        Get
            Return _ExtInsul_CoatCond
        End Get
    End Property
    Public ReadOnly Property ExtInsul_HideThickness() As Single
        Get
            Return _ExtInsul_HideThickness
        End Get
    End Property
    Public ReadOnly Property Total_Ext_Insul() As Single
        Get
            Return _Total_Ext_Insul
        End Get
    End Property
    Public ReadOnly Property Tissue_Insul() As Single
        Get
            Return _Tissue_Insul
        End Get
    End Property
    Public ReadOnly Property Total_Insul() As Single
        Get
            Return _Total_Insul
        End Get
    End Property
    ''' <summary>
    ''' LCT is returned as stored and is not passed through DisplayTemp, unlike Adjust_Prev_Temp.
    ''' </summary>
    Public ReadOnly Property LCT() As Single
        Get
            Return _LCT
        End Get
    End Property
    Public ReadOnly Property Cold_Stress_ME_Req() As Single
        Get
            Return DisplayEnergy(_Cold_Stress_ME_Req)
        End Get
    End Property
    Public ReadOnly Property km() As Single
        Get
            Return _km
        End Get
    End Property
    Public ReadOnly Property Cold_Stress_NE_Req() As Single
        Get
            Return DisplayEnergy(_Cold_Stress_NE_Req)
        End Get
    End Property
    Public ReadOnly Property NE_Req_Cold_Stress() As Single
        Get
            Return DisplayEnergy(_NE_Req_Cold_Stress)
        End Get
    End Property
    Public ReadOnly Property Bos_Taurus_HS_Adjust() As Single
        Get
            Return _Bos_Taurus_HS_Adjust
        End Get
    End Property
    Public ReadOnly Property Bos_Indicus_HS_Adjust() As Single
        Get
            Return _Bos_Indicus_HS_Adjust
        End Get
    End Property
    Public ReadOnly Property Heat_Stress_NE_Req_Factor() As Single
        Get
            Return _Heat_Stress_NE_Req_Factor
        End Get
    End Property
    Public ReadOnly Property NE_Req_Heat_Stress() As Single
        Get
            Return DisplayEnergy(_NE_Req_Heat_Stress)
        End Get
    End Property
    ''' <summary>
    ''' The final net and metabolizable requirements each pass through DisplayEnergy on every read.
    ''' </summary>
    Public ReadOnly Property NE_Req() As Single
        Get
            Return DisplayEnergy(_NE_Req)
        End Get
    End Property
    Public ReadOnly Property ME_Req_wo_Urea_Cost() As Single
        Get
            Return DisplayEnergy(_ME_Req_wo_Urea_Cost)
        End Get
    End Property
    Public ReadOnly Property ME_Req() As Single
        Get
            Return DisplayEnergy(_ME_Req)
        End Get
    End Property
    Public ReadOnly Property Feed_for_Maintenance() As Single
        Get
            Return DisplayWeight(_Feed_for_Maintenance)
        End Get
    End Property
#End Region


    ''' <summary>
    ''' Copies thirty-seven values from C into the fields, one by one. Each Single is copied by
    ''' value, so later changes in C do not alter this object. A Nothing argument raises a
    ''' NullReferenceException at the first assignment.
    ''' </summary>
    Sub New(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)

        _Basal_NE_Req = C.Basal_NE_Req
        _Adjust_Body_Comp = C.Adjust_Body_Comp
        _Basal_NE_Req_BC_Adjusted = C.Basal_NE_Req_BC_Adjusted
        _Adjust_Prev_Temp = C.Adjust_Prev_Temp
        _Basal_NE_Req_BC_Temp_Adjusted = C.Basal_NE_Req_BC_Temp_Adjusted
        _Adjust_Standing = C.Adjust_Standing
        _Adjust_Position_Changes = C.Adjust_Position_Changes
        _Adjust_Flat_Dist = C.Adjust_Flat_Dist
        _Adjust_Sloped_Dist = C.Adjust_Sloped_Dist
        _Total_Activity_Energy = C.Total_Activity_Energy
        _NE_Req_wo_Stress = C.NE_Req_wo_Stress
        _Ionophore_Factor = C.Ionophore_Factor
        _No_Stress_Feed_For_Maint = C.No_Stress_Feed_For_Maint
        _NE_Retained = C.NE_Retained
        _Surface_Area = C.Surface_Area
        _Heat_Production = C.Heat_Production
        _Heat_Production_per_sq_m = C.Heat_Production_per_sq_m
        _ExtInsul_Wind = C.ExtInsul_Wind
        _ExtInsul_HairDepth = C.ExtInsul_HairDepth
        _ExtInsul_CoatCond = C.ExtInsul_CoatCond
        _ExtInsul_HideThickness = C.ExtInsul_HideThickness
        _Total_Ext_Insul = C.Total_Ext_Insul
        _Tissue_Insul = C.Tissue_Insul
        _Total_Insul = C.Total_Insul
        _LCT = C.LCT
        _Cold_Stress_ME_Req = C.Cold_Stress_ME_Req
        ' _km is copied like any other value; it is not used to derive the cold stress NE value in
        ' this class.
        _km = C.km
        _Cold_Stress_NE_Req = C.Cold_Stress_NE_Req
        _NE_Req_Cold_Stress = C.NE_Req_Cold_Stress
        _Bos_Taurus_HS_Adjust = C.Bos_Taurus_HS_Adjust
        _Bos_Indicus_HS_Adjust = C.Bos_Indicus_HS_Adjust
        _Heat_Stress_NE_Req_Factor = C.Heat_Stress_NE_Req_Factor
        _NE_Req_Heat_Stress = C.NE_Req_Heat_Stress
        _NE_Req = C.NE_Req
        _ME_Req_wo_Urea_Cost = C.ME_Req_wo_Urea_Cost
        _ME_Req = C.ME_Req
        _Feed_for_Maintenance = C.Feed_for_Maintenance

    End Sub
End Class

''' <summary>
''' Holds metabolizable energy supply, requirement and balance figures for the total and for
''' maintenance, pregnancy, lactation, growth and reserves, plus allowable milk and gain.
''' </summary>
Public Class clsCR_Cattle_Energy_Balance

#Region " Properties "
    ''' <summary>
    ''' Each balance is copied from clsCattle rather than computed as supply minus requirement, so
    ''' no relation among the three values is checked here.
    ''' </summary>
    Private _MEng_Total_Supply As Single
    Private _MEng_Total_Req As Single
    Private _MEng_Total_Bal As Single
    Private _MEng_Maint_Supply As Single
    Private _MEng_Maint_Req As Single
    Private _MEng_Maint_Bal As Single
    Private _MEng_Preg_Supply As Single
    Private _MEng_Preg_Req As Single
    Private _MEng_Preg_Bal As Single
    Private _MEng_Lact_Supply As Single
    Private _MEng_Lact_Req As Single
    Private _MEng_Lact_Bal As Single
    Private _MEng_Growth_Supply As Single
    Private _MEng_Growth_Req As Single
    Private _MEng_Growth_Bal As Single
    ''' <summary>
    ''' Unlike the protein balance class, reserves here have a supply as well as a requirement and
    ''' balance, alongside _MEng_Des_Reserves_Req.
    ''' </summary>
    Private _MEng_Des_Reserves_Req As Single
    Private _MEng_Reserves_Supply As Single
    Private _MEng_Reserves_Req As Single
    Private _MEng_Reserves_Bal As Single
    ''' <summary>
    ''' Allowable milk and gain values, all returned through DisplayWeight.
    ''' </summary>
    Private _ME_AllowableMilk As Single
    Private _ME_AllowableECM As Single
    Private _ME_AllowableMilk_wo_Reserves As Single
    Private _ME_AllowableGain As Single
    Private _ME_AllowableGain_w_Conceptus As Single


    ''' <summary>
    ''' Every MEng getter in this class passes its field through DisplayEnergy, so none of the
    ''' energy figures is returned raw.
    ''' </summary>
    Public ReadOnly Property MEng_Total_Supply() As Single
        Get
            Return DisplayEnergy(_MEng_Total_Supply)
        End Get
    End Property
    Public ReadOnly Property MEng_Total_Req() As Single
        Get
            Return DisplayEnergy(_MEng_Total_Req)
        End Get
    End Property
    Public ReadOnly Property MEng_Total_Bal() As Single
        Get
            Return DisplayEnergy(_MEng_Total_Bal)
        End Get
    End Property
    Public ReadOnly Property MEng_Maint_Supply() As Single
        Get
            Return DisplayEnergy(_MEng_Maint_Supply)
        End Get
    End Property
    Public ReadOnly Property MEng_Maint_Req() As Single
        Get
            Return DisplayEnergy(_MEng_Maint_Req)
        End Get
    End Property
    Public ReadOnly Property MEng_Maint_Bal() As Single
        Get
            Return DisplayEnergy(_MEng_Maint_Bal)
        End Get
    End Property
    Public ReadOnly Property MEng_Preg_Supply() As Single
        Get
            Return DisplayEnergy(_MEng_Preg_Supply)
        End Get
    End Property
    Public ReadOnly Property MEng_Preg_Req() As Single
        Get
            Return DisplayEnergy(_MEng_Preg_Req)
        End Get
    End Property
    Public ReadOnly Property MEng_Preg_Bal() As Single
        Get
            Return DisplayEnergy(_MEng_Preg_Bal)
        End Get
    End Property
    Public ReadOnly Property MEng_Lact_Supply() As Single
        Get
            Return DisplayEnergy(_MEng_Lact_Supply)
        End Get
    End Property
    Public ReadOnly Property MEng_Lact_Req() As Single
        Get
            Return DisplayEnergy(_MEng_Lact_Req)
        End Get
    End Property
    Public ReadOnly Property MEng_Lact_Bal() As Single
        Get
            Return DisplayEnergy(_MEng_Lact_Bal)
        End Get
    End Property
    Public ReadOnly Property MEng_Growth_Supply() As Single
        Get
            Return DisplayEnergy(_MEng_Growth_Supply)
        End Get
    End Property
    Public ReadOnly Property MEng_Growth_Req() As Single
        Get
            Return DisplayEnergy(_MEng_Growth_Req)
        End Get
    End Property
    Public ReadOnly Property MEng_Growth_Bal() As Single
        Get
            Return DisplayEnergy(_MEng_Growth_Bal)
        End Get
    End Property
    Public ReadOnly Property MEng_Des_Reserves_Req() As Single
        Get
            Return DisplayEnergy(_MEng_Des_Reserves_Req)
        End Get
    End Property
    Public ReadOnly Property MEng_Reserves_Supply() As Single
        Get
            Return DisplayEnergy(_MEng_Reserves_Supply)
        End Get
    End Property
    Public ReadOnly Property MEng_Reserves_Req() As Single
        Get
            Return DisplayEnergy(_MEng_Reserves_Req)
        End Get
    End Property
    Public ReadOnly Property MEng_Reserves_Bal() As Single
        Get
            Return DisplayEnergy(_MEng_Reserves_Bal)
        End Get
    End Property
    ''' <summary>
    ''' The five allowable getters use DisplayWeight on each read, matching the MP_Allowable values
    ''' in the protein balance class.
    ''' </summary>
    Public ReadOnly Property ME_AllowableMilk() As Single
        Get
            Return DisplayWeight(_ME_AllowableMilk)
        End Get
    End Property
    Public ReadOnly Property ME_AllowableECM() As Single
        Get
            Return DisplayWeight(_ME_AllowableECM)
        End Get
    End Property
    Public ReadOnly Property ME_AllowableMilk_wo_Reserves() As Single
        Get
            Return DisplayWeight(_ME_AllowableMilk_wo_Reserves)
        End Get
    End Property
    Public ReadOnly Property ME_AllowableGain() As Single
        Get
            Return DisplayWeight(_ME_AllowableGain)
        End Get
    End Property
    Public ReadOnly Property ME_AllowableGain_w_Conceptus() As Single
        Get
            Return DisplayWeight(_ME_AllowableGain_w_Conceptus)
        End Get
    End Property
#End Region


    ''' <summary>
    ''' Copies twenty-four values from C. Single fields are copied by value, so the object keeps the
    ''' numbers C held at this moment. A Nothing argument throws a NullReferenceException before any
    ''' field is set.
    ''' </summary>
    Sub New(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        _MEng_Total_Supply = C.MEng_Total_Supply
        _MEng_Total_Req = C.MEng_Total_Req
        _MEng_Total_Bal = C.MEng_Total_Bal
        _MEng_Maint_Supply = C.MEng_Maint_Supply
        _MEng_Maint_Req = C.MEng_Maint_Req
        _MEng_Maint_Bal = C.MEng_Maint_Bal
        _MEng_Preg_Supply = C.MEng_Preg_Supply
        _MEng_Preg_Req = C.MEng_Preg_Req
        _MEng_Preg_Bal = C.MEng_Preg_Bal
        _MEng_Lact_Supply = C.MEng_Lact_Supply
        _MEng_Lact_Req = C.MEng_Lact_Req
        _MEng_Lact_Bal = C.MEng_Lact_Bal
        _MEng_Growth_Supply = C.MEng_Growth_Supply
        _MEng_Growth_Req = C.MEng_Growth_Req
        _MEng_Growth_Bal = C.MEng_Growth_Bal
        _MEng_Des_Reserves_Req = C.MEng_Des_Reserves_Req
        _MEng_Reserves_Supply = C.MEng_Reserves_Supply
        _MEng_Reserves_Req = C.MEng_Reserves_Req
        _MEng_Reserves_Bal = C.MEng_Reserves_Bal
        ' The allowable values are copied after the balance figures. Neither group depends on the
        ' other here, so this order only groups related values.
        _ME_AllowableMilk = C.ME_AllowableMilk
        _ME_AllowableECM = C.ME_AllowableECM
        _ME_AllowableMilk_wo_Reserves = C.ME_AllowableMilk_wo_Reserves
        _ME_AllowableGain = C.ME_AllowableGain
        _ME_AllowableGain_w_Conceptus = C.ME_AllowableGain_w_Conceptus

    End Sub
End Class
