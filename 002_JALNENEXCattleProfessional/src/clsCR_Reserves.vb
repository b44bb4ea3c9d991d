''' <summary>
''' Holds a read-only snapshot of the reserve figures computed by a clsReserves object: the
''' constructor copies each value into a private field once, and each property then returns its
''' field unchanged. Because every field is a Single value type, later changes to the source object
''' do not reach this instance, so a new instance must be built to see fresh values. The figures
''' fall into a current empty-body group, a gain-target group and a loss-target group, and each
''' target group repeats its quantities as amounts, differences and per-day differences. Unlike the
''' growth, mammary and uterus classes, no property here passes its value through DisplayEnergy or
''' DisplayWeight, so callers get each value in whatever units the source used.
''' </summary>
Public Class clsCR_Reserves

  ''' <summary>
  ''' The first five fields describe the current empty body and are copied straight from the source
  ''' properties of the same names. Nothing here checks that the fat and protein proportions stay
  ''' between 0 and 1.
  ''' </summary>
  Dim _EB_Fat_Prop As Single
  Dim _EB_Protein_Prop As Single
  Dim _EB_Fat As Single
  Dim _EB_Protein As Single
  Dim _EB_Energy As Single
  ''' <summary>
  ''' Stored as received. Nothing in this class derives one field from another, so each value rests
  ''' entirely on the source's own calculation.
  ''' </summary>
  Dim _EBW_at_BCS5 As Single
  Dim _BCS9_Diff As Single
  ''' <summary>
  ''' The gain block runs in a fixed pattern: the two score targets, then amounts, then _Diff
  ''' values, then _Diff_PerDay values. The loss block from _Target_BCS9_Loss repeats the same
  ''' pattern, so adding a component means adding a field, a property and a constructor line in both
  ''' blocks.
  ''' </summary>
  Dim _Target_BCS9_Gain As Single
  Dim _Target_BCS5_Gain As Single
  Dim _Target_BCS_Gain_EBW As Single
  Dim _Target_BCS_Gain_Fat_Prop As Single
  Dim _Target_BCS_Gain_Protein_Prop As Single
  Dim _Target_BCS_Gain_Fat As Single
  Dim _Target_BCS_Gain_Protein As Single
  Dim _Target_BCS_Gain_Energy As Single
  Dim _Target_BCS_Gain_EBW_Diff As Single
  Dim _Target_BCS_Gain_Fat_Prop_Diff As Single
  Dim _Target_BCS_Gain_Protein_Prop_Diff As Single
  Dim _Target_BCS_Gain_Fat_Diff As Single
  Dim _Target_BCS_Gain_Protein_Diff As Single
  Dim _Target_BCS_Gain_Energy_Diff As Single
  Dim _Target_BCS_Gain_EBW_Diff_PerDay As Single
  Dim _Target_BCS_Gain_Fat_Prop_Diff_PerDay As Single
  Dim _Target_BCS_Gain_Protein_Prop_Diff_PerDay As Single
  Dim _Target_BCS_Gain_Fat_Diff_PerDay As Single
  Dim _Target_BCS_Gain_Protein_Diff_PerDay As Single
  Dim _Target_BCS_Gain_Energy_Diff_PerDay As Single
  ''' <summary>
  ''' Only the gain block carries an MP per-day figure; the loss block has no matching field, so
  ''' code that handles gain and loss in the same way must treat this value separately.
  ''' </summary>
  Dim _Target_BCS_Gain_MP_Diff_PerDay As Single
  ''' <summary>
  ''' The loss block mirrors the gain block field for field, except that it has no MP per-day value.
  ''' </summary>
  Dim _Target_BCS9_Loss As Single
  Dim _Target_BCS5_Loss As Single
  Dim _Target_BCS_Loss_EBW As Single
  Dim _Target_BCS_Loss_Fat_Prop As Single
  Dim _Target_BCS_Loss_Protein_Prop As Single
  Dim _Target_BCS_Loss_Fat As Single
  Dim _Target_BCS_Loss_Protein As Single
  Dim _Target_BCS_Loss_Energy As Single
  Dim _Target_BCS_Loss_EBW_Diff As Single
  Dim _Target_BCS_Loss_Fat_Prop_Diff As Single
  Dim _Target_BCS_Loss_Protein_Prop_Diff As Single
  Dim _Target_BCS_Loss_Fat_Diff As Single
  Dim _Target_BCS_Loss_Protein_Diff As Single
  Dim _Target_BCS_Loss_Energy_Diff As Single
  Dim _Target_BCS_Loss_EBW_Diff_PerDay As Single
  Dim _Target_BCS_Loss_Fat_Prop_Diff_PerDay As Single
  Dim _Target_BCS_Loss_Protein_Prop_Diff_PerDay As Single
  Dim _Target_BCS_Loss_Fat_Diff_PerDay As Single
  Dim _Target_BCS_Loss_Protein_Diff_PerDay As Single
  Dim _Target_BCS_Loss_Energy_Diff_PerDay As Single


  ''' <summary>
  ''' Each property below is a plain getter with no unit conversion, so the value read here equals
  ''' the value the source held when this instance was constructed.
  ''' </summary>
  Public ReadOnly Property EB_Fat_Prop As Single
    Get
      Return _EB_Fat_Prop
    End Get
  End Property
  Public ReadOnly Property EB_Protein_Prop As Single
    Get
      Return _EB_Protein_Prop
    End Get
  End Property
  Public ReadOnly Property EB_Fat As Single
    Get
      Return _EB_Fat
    End Get
  End Property
  Public ReadOnly Property EB_Protein As Single
    Get
      Return _EB_Protein
    End Get
  End Property
  Public ReadOnly Property EB_Energy As Single
    Get
      Return _EB_Energy
    End Get
  End Property
  Public ReadOnly Property EBW_at_BCS5 As Single
    Get
      Return _EBW_at_BCS5
    End Get
  End Property
  Public ReadOnly Property BCS9_Diff As Single
    Get
      Return _BCS9_Diff
    End Get
  End Property
  ''' <summary>
  ''' The gain-target getters follow the same field order as the declarations, which keeps each
  ''' getter easy to match to its field and its constructor line.
  ''' </summary>
  Public ReadOnly Property Target_BCS9_Gain As Single
    Get
      Return _Target_BCS9_Gain
    End Get
  End Property
  Public ReadOnly Property Target_BCS5_Gain As Single
    Get
      Return _Target_BCS5_Gain
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_EBW As Single
    Get
      Return _Target_BCS_Gain_EBW
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Fat_Prop As Single
    Get
      Return _Target_BCS_Gain_Fat_Prop
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Protein_Prop As Single
    Get
      Return _Target_BCS_Gain_Protein_Prop
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Fat As Single
    Get
      Return _Target_BCS_Gain_Fat
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Protein As Single
    Get
      Return _Target_BCS_Gain_Protein
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Energy As Single
    Get
      Return _Target_BCS_Gain_Energy
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_EBW_Diff As Single
    Get
      Return _Target_BCS_Gain_EBW_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Fat_Prop_Diff As Single
    Get
      Return _Target_BCS_Gain_Fat_Prop_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Protein_Prop_Diff As Single
    Get
      Return _Target_BCS_Gain_Protein_Prop_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Fat_Diff As Single
    Get
      Return _Target_BCS_Gain_Fat_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Protein_Diff As Single
    Get
      Return _Target_BCS_Gain_Protein_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Energy_Diff As Single
    Get
      Return _Target_BCS_Gain_Energy_Diff
    End Get
  End Property
  ''' <summary>
  ''' The per-day figures are copied, not derived. This class holds no day count and performs no
  ''' division, so it cannot fail on a zero period.
  ''' </summary>
  Public ReadOnly Property Target_BCS_Gain_EBW_Diff_PerDay As Single
    Get
      Return _Target_BCS_Gain_EBW_Diff_PerDay
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Fat_Prop_Diff_PerDay As Single
    Get
      Return _Target_BCS_Gain_Fat_Prop_Diff_PerDay
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Protein_Prop_Diff_PerDay As Single
    Get
      Return _Target_BCS_Gain_Protein_Prop_Diff_PerDay
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Fat_Diff_PerDay As Single
    Get
      Return _Target_BCS_Gain_Fat_Diff_PerDay
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Protein_Diff_PerDay As Single
    Get
      Return _Target_BCS_Gain_Protein_Diff_PerDay
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Gain_Energy_Diff_PerDay As Single
    Get
      Return _Target_BCS_Gain_Energy_Diff_PerDay
    End Get
  End Property
  ''' <summary>
  ''' This getter has no counterpart among the loss getters, matching the field set.
  ''' </summary>
  Public ReadOnly Property Target_BCS_Gain_MP_Diff_PerDay As Single
    Get
      Return _Target_BCS_Gain_MP_Diff_PerDay
    End Get
  End Property
  ''' <summary>
  ''' The loss-target getters mirror the gain-target getters in order and behaviour.
  ''' </summary>
  Public ReadOnly Property Target_BCS9_Loss As Single
    Get
      Return _Target_BCS9_Loss
    End Get
  End Property
  Public ReadOnly Property Target_BCS5_Loss As Single
    Get
      Return _Target_BCS5_Loss
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_EBW As Single
    Get
      Return _Target_BCS_Loss_EBW
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Fat_Prop As Single
    Get
      Return _Target_BCS_Loss_Fat_Prop
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Protein_Prop As Single
    Get
      Return _Target_BCS_Loss_Protein_Prop
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Fat As Single
    Get
      Return _Target_BCS_Loss_Fat
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Protein As Single
    Get
      Return _Target_BCS_Loss_Protein
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Energy As Single
    Get
      Return _Target_BCS_Loss_Energy
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_EBW_Diff As Single
    Get
      Return _Target_BCS_Loss_EBW_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Fat_Prop_Diff As Single
    Get
      Return _Target_BCS_Loss_Fat_Prop_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Protein_Prop_Diff As Single
    Get
      Return _Target_BCS_Loss_Protein_Prop_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Fat_Diff As Single
    Get
      Return _Target_BCS_Loss_Fat_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Protein_Diff As Single
    Get
      Return _Target_BCS_Loss_Protein_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Energy_Diff As Single
    Get
      Return _Target_BCS_Loss_Energy_Diff
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_EBW_Diff_PerDay As Single
    Get
      Return _Target_BCS_Loss_EBW_Diff_PerDay
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Fat_Prop_Diff_PerDay As Single
    Get
      Return _Target_BCS_Loss_Fat_Prop_Diff_PerDay
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Protein_Prop_Diff_PerDay As Single
    Get
      Return _Target_BCS_Loss_Protein_Prop_Diff_PerDay
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Fat_Diff_PerDay As Single
    Get
      Return _Target_BCS_Loss_Fat_Diff_PerDay
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Protein_Diff_PerDay As Single
    Get
      Return _Target_BCS_Loss_Protein_Diff_PerDay
    End Get
  End Property
  Public ReadOnly Property Target_BCS_Loss_Energy_Diff_PerDay As Single
    Get
      Return _Target_BCS_Loss_Energy_Diff_PerDay
    End Get
  End Property

  ''' <summary>
  ''' Copies all 48 source values once, in declaration order. If C is Nothing, the first line raises
  ''' a NullReferenceException and no instance is produced.
  ''' </summary>
  Public Sub New(ByVal C As JALNENEX.Cattle_Class_Library.clsReserves)
    ' The lines have no dependency on one another: each reads one source property and writes one
    ' field. A field left out here would stay 0, and its property would still return that 0
    ' without any error.
    _EB_Fat_Prop = C.EB_Fat_Prop
    _EB_Protein_Prop = C.EB_Protein_Prop
    _EB_Fat = C.EB_Fat
    _EB_Protein = C.EB_Protein
    _EB_Energy = C.EB_Energy
    _EBW_at_BCS5 = C.EBW_at_BCS5
    _BCS9_Diff = C.BCS9_Diff
    ' The gain targets are copied in the same order as their declarations.
    _Target_BCS9_Gain = C.Target_BCS9_Gain
    _Target_BCS5_Gain = C.Target_BCS5_Gain
    _Target_BCS_Gain_EBW = C.Target_BCS_Gain_EBW
    _Target_BCS_Gain_Fat_Prop = C.Target_BCS_Gain_Fat_Prop
    _Target_BCS_Gain_Protein_Prop = C.Target_BCS_Gain_Protein_Prop
    _Target_BCS_Gain_Fat = C.Target_BCS_Gain_Fat
    _Target_BCS_Gain_Protein = C.Target_BCS_Gain_Protein
    _Target_BCS_Gain_Energy = C.Target_BCS_Gain_Energy
    _Target_BCS_Gain_EBW_Diff = C.Target_BCS_Gain_EBW_Diff
    _Target_BCS_Gain_Fat_Prop_Diff = C.Target_BCS_Gain_Fat_Prop_Diff
    _Target_BCS_Gain_Protein_Prop_Diff = C.Target_BCS_Gain_Protein_Prop_Diff
    _Target_BCS_Gain_Fat_Diff = C.Target_BCS_Gain_Fat_Diff
    _Target_BCS_Gain_Protein_Diff = C.Target_BCS_Gain_Protein_Diff
    _Target_BCS_Gain_Energy_Diff = C.Target_BCS_Gain_Energy_Diff
    _Target_BCS_Gain_EBW_Diff_PerDay = C.Target_BCS_Gain_EBW_Diff_PerDay
    _Target_BCS_Gain_Fat_Prop_Diff_PerDay = C.Target_BCS_Gain_Fat_Prop_Diff_PerDay
    _Target_BCS_Gain_Protein_Prop_Diff_PerDay = C.Target_BCS_Gain_Protein_Prop_Diff_PerDay
    _Target_BCS_Gain_Fat_Diff_PerDay = C.Target_BCS_Gain_Fat_Diff_PerDay
    _Target_BCS_Gain_Protein_Diff_PerDay = C.Target_BCS_Gain_Protein_Diff_PerDay
    _Target_BCS_Gain_Energy_Diff_PerDay = C.Target_BCS_Gain_Energy_Diff_PerDay
    _Target_BCS_Gain_MP_Diff_PerDay = C.Target_BCS_Gain_MP_Diff_PerDay
    ' The loss targets are copied here. There is no MP per-day line, which matches the loss field
    ' set.
    _Target_BCS9_Loss = C.Target_BCS9_Loss
    _Target_BCS5_Loss = C.Target_BCS5_Loss
    _Target_BCS_Loss_EBW = C.Target_BCS_Loss_EBW
    _Target_BCS_Loss_Fat_Prop = C.Target_BCS_Loss_Fat_Prop
    _Target_BCS_Loss_Protein_Prop = C.Target_BCS_Loss_Protein_Prop
    _Target_BCS_Loss_Fat = C.Target_BCS_Loss_Fat
    _Target_BCS_Loss_Protein = C.Target_BCS_Loss_Protein
    _Target_BCS_Loss_Energy = C.Target_BCS_Loss_Energy
    _Target_BCS_Loss_EBW_Diff = C.Target_BCS_Loss_EBW_Diff
    _Target_BCS_Loss_Fat_Prop_Diff = C.Target_BCS_Loss_Fat_Prop_Diff
    _Target_BCS_Loss_Protein_Prop_Diff = C.Target_BCS_Loss_Protein_Prop_Diff
    _Target_BCS_Loss_Fat_Diff = C.Target_BCS_Loss_Fat_Diff
    _Target_BCS_Loss_Protein_Diff = C.Target_BCS_Loss_Protein_Diff
    _Target_BCS_Loss_Energy_Diff = C.Target_BCS_Loss_Energy_Diff
    _Target_BCS_Loss_EBW_Diff_PerDay = C.Target_BCS_Loss_EBW_Diff_PerDay
    _Target_BCS_Loss_Fat_Prop_Diff_PerDay = C.Target_BCS_Loss_Fat_Prop_Diff_PerDay
    _Target_BCS_Loss_Protein_Prop_Diff_PerDay = C.Target_BCS_Loss_Protein_Prop_Diff_PerDay
    _Target_BCS_Loss_Fat_Diff_PerDay = C.Target_BCS_Loss_Fat_Diff_PerDay
    _Target_BCS_Loss_Protein_Diff_PerDay = C.Target_BCS_Loss_Protein_Diff_PerDay
    _Target_BCS_Loss_Energy_Diff_PerDay = C.Target_BCS_Loss_Energy_Diff_PerDay
  End Sub

End Class
