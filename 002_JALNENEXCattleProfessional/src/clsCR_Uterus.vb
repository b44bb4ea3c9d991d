''' <summary>
''' Keeps a read-only copy of the pregnancy requirement figures produced by a clsUterus object,
''' taken once in the constructor. The energy, protein, gain and conceptus-weight figures come in
''' three parallel sets: one suffixed _Bell, one suffixed _BeefNRC and one unsuffixed. Mineral and
''' vitamin requirements follow these sets. Energy and weight getters pass the stored value through
''' DisplayEnergy or DisplayWeight on every read, while protein, mineral and vitamin getters return
''' the stored number as it is.
''' </summary>
Public Class clsCR_Uterus

  ''' <summary>
  ''' Each set holds the same six quantities. This class does not choose between the sets or combine
  ''' them; it only stores what the source reported for each.
  ''' </summary>
  Dim _NE_Req_Bell As Single       ' Net Energy requirement, [Mcal]
  Dim _MEng_Req_Bell As Single     ' MEng requirement, [Mcal]
  Dim _NP_Req_Bell As Single       ' NP Requirement,[g]
  Dim _MP_Req_Bell As Single       ' MP requirement [g]
  Dim _ADG_Bell As Single          ' Average daily gain [lbs]
  Dim _CW_Bell As Single           ' Conceptus Weight [lbs]
  Dim _NE_Req_BeefNRC As Single    ' Net Energy requirement, [Mcal]
  Dim _MEng_Req_BeefNRC As Single  ' MEng requirement, [Mcal]
  Dim _NP_Req_BeefNRC As Single    ' NP Requirement,[g]
  Dim _MP_Req_BeefNRC As Single    ' MP requirement [g]
  Dim _ADG_BeefNRC As Single       ' Average daily gain [lbs]
  Dim _CW_BeefNRC As Single        ' Conceptus Weight [lbs]
  ''' <summary>
  ''' The unsuffixed set is copied as reported, with no link to the two suffixed sets inside this
  ''' class.
  ''' </summary>
  Dim _NE_Req As Single            ' Net Energy requirement, [Mcal]
  Dim _MEng_Req As Single          ' MEng requirement, [Mcal]
  Dim _NP_Req As Single            ' NP Requirement,[g]
  Dim _MP_Req As Single            ' MP requirement [g]
  Dim _ADG As Single               ' Average daily gain [lbs]
  Dim _CW As Single                ' Conceptus Weight [lbs]
  ' Mineral requirements
  Dim _Ca_Req As Single            ' Ca requirement, [g]
  Dim _P_Req As Single             ' P requirement, [g]
  Dim _Mg_Req As Single            ' Mg requirement, [g]
  Dim _K_Req As Single             ' K requirement, [g]
  Dim _S_Req As Single             ' S requirement, [g]
  Dim _Na_Req As Single            ' Na requirement, [g]
  Dim _Cl_Req As Single            ' Cl requirement, [g]
  ''' <summary>
  ''' From Fe onward the field comments give milligrams instead of grams. The getters return both
  ''' kinds unconverted, so callers must keep the units apart.
  ''' </summary>
  Dim _Fe_Req As Single            ' Fe requirement, [mg]
  Dim _Zn_Req As Single            ' Zn requirement, [mg]
  Dim _Cu_Req As Single            ' Cu requirement, [mg]
  Dim _Mn_Req As Single            ' Mn requirement, [mg]
  Dim _Se_Req As Single            ' Se requirement, [mg]
  Dim _Co_Req As Single            ' Co requirement, [mg]
  Dim _I_Req As Single             ' I requirement, [mg]
  ' Vitamin requirement
  Dim _VitA_Req As Single          ' Vitamin A requirement [KIU]
  Dim _VitD_Req As Single          ' Vitamin D requirement [KIU]
  Dim _VitE_Req As Single          ' Vitamin E requirement [KIU]


  ' Public Properties
  Public ReadOnly Property NE_Req_Bell As Single
    Get
      ' Conversion is applied on each read rather than at construction, so the field keeps the
      ' value exactly as the source reported it.
      Return DisplayEnergy(_NE_Req_Bell)
    End Get
  End Property
  Public ReadOnly Property MEng_Req_Bell As Single
    Get
      Return DisplayEnergy(_MEng_Req_Bell)
    End Get
  End Property
  Public ReadOnly Property NP_Req_Bell As Single
    Get
      ' The protein getters return grams with no display conversion, unlike the energy getters
      ' beside them.
      Return _NP_Req_Bell
    End Get
  End Property
  Public ReadOnly Property MP_Req_Bell As Single
    Get
      Return _MP_Req_Bell
    End Get
  End Property
  Public ReadOnly Property ADG_Bell As Single
    Get
      ' The ADG and CW getters in each set use DisplayWeight in the same read-time way that the
      ' energy getters use DisplayEnergy.
      Return DisplayWeight(_ADG_Bell)
    End Get
  End Property
  Public ReadOnly Property CW_Bell As Single
    Get
      Return DisplayWeight(_CW_Bell)
    End Get
  End Property
  Public ReadOnly Property NE_Req_BeefNRC As Single
    Get
      Return DisplayEnergy(_NE_Req_BeefNRC)
    End Get
  End Property
  Public ReadOnly Property MEng_Req_BeefNRC As Single
    Get
      Return DisplayEnergy(_MEng_Req_BeefNRC)
    End Get
  End Property
  Public ReadOnly Property NP_Req_BeefNRC As Single
    Get
      Return _NP_Req_BeefNRC
    End Get
  End Property
  Public ReadOnly Property MP_Req_BeefNRC As Single
    Get
      Return _MP_Req_BeefNRC
    End Get
  End Property
  Public ReadOnly Property ADG_BeefNRC As Single
    Get
      Return DisplayWeight(_ADG_BeefNRC)
    End Get
  End Property
  Public ReadOnly Property CW_BeefNRC As Single
    Get
      Return DisplayWeight(_CW_BeefNRC)
    End Get
  End Property
  Public ReadOnly Property NE_Req As Single
    Get
      Return DisplayEnergy(_NE_Req)
    End Get
  End Property
  Public ReadOnly Property MEng_Req As Single
    Get
      Return DisplayEnergy(_MEng_Req)
    End Get
  End Property
  Public ReadOnly Property NP_Req As Single
    Get
      Return _NP_Req
    End Get
  End Property
  Public ReadOnly Property MP_Req As Single
    Get
      Return _MP_Req
    End Get
  End Property
  Public ReadOnly Property ADG As Single
    Get
      Return DisplayWeight(_ADG)
    End Get
  End Property
  Public ReadOnly Property CW As Single
    Get
      Return DisplayWeight(_CW)
    End Get
  End Property
  ''' <summary>
  ''' The mineral and vitamin getters return their fields unconverted.
  ''' </summary>
  Public ReadOnly Property Ca_Req As Single
    Get
      Return _Ca_Req
    End Get
  End Property
  Public ReadOnly Property P_Req As Single
    Get
      Return _P_Req
    End Get
  End Property
  Public ReadOnly Property Mg_Req As Single
    Get
      Return _Mg_Req
    End Get
  End Property
  Public ReadOnly Property K_Req As Single
    Get
      Return _K_Req
    End Get
  End Property
  Public ReadOnly Property S_Req As Single
    Get
      Return _S_Req
    End Get
  End Property
  Public ReadOnly Property Na_Req As Single
    Get
      Return _Na_Req
    End Get
  End Property
  Public ReadOnly Property Cl_Req As Single
    Get
      Return _Cl_Req
    End Get
  End Property
  Public ReadOnly Property Fe_Req As Single
    Get
      Return _Fe_Req
    End Get
  End Property
  Public ReadOnly Property Zn_Req As Single
    Get
      Return _Zn_Req
    End Get
  End Property
  Public ReadOnly Property Cu_Req As Single
    Get
      Return _Cu_Req
    End Get
  End Property
  Public ReadOnly Property Mn_Req As Single
    Get
      Return _Mn_Req
    End Get
  End Property
  Public ReadOnly Property Se_Req As Single
    Get
      Return _Se_Req
    End Get
  End Property
  Public ReadOnly Property Co_Req As Single
    Get
      Return _Co_Req
    End Get
  End Property
  Public ReadOnly Property I_Req As Single
    Get
      Return _I_Req
    End Get
  End Property
  Public ReadOnly Property VitA_Req As Single
    Get
      Return _VitA_Req
    End Get
  End Property
  Public ReadOnly Property VitD_Req As Single
    Get
      Return _VitD_Req
    End Get
  End Property
  Public ReadOnly Property VitE_Req As Single
    Get
      Return _VitE_Req
    End Get
  End Property

  ' New 
  Public Sub New(ByVal Uterus As JALNENEX.Cattle_Class_Library.clsUterus)
    ' Each line copies one source value into its field in declaration order. If Uterus is Nothing,
    ' this first line raises a NullReferenceException, and a field left out would stay 0.
    _NE_Req_Bell = Uterus.NE_Req_Bell
    _MEng_Req_Bell = Uterus.MEng_Req_Bell
    _NP_Req_Bell = Uterus.NP_Req_Bell
    _MP_Req_Bell = Uterus.MP_Req_Bell
    _ADG_Bell = Uterus.ADG_Bell
    _CW_Bell = Uterus.CW_Bell
    _NE_Req_BeefNRC = Uterus.NE_Req_BeefNRC
    _MEng_Req_BeefNRC = Uterus.MEng_Req_BeefNRC
    _NP_Req_BeefNRC = Uterus.NP_Req_BeefNRC
    _MP_Req_BeefNRC = Uterus.MP_Req_BeefNRC
    _ADG_BeefNRC = Uterus.ADG_BeefNRC
    _CW_BeefNRC = Uterus.CW_BeefNRC
    _NE_Req = Uterus.NE_Req
    _MEng_Req = Uterus.MEng_Req
    _NP_Req = Uterus.NP_Req
    _MP_Req = Uterus.MP_Req
    _ADG = Uterus.ADG
    _CW = Uterus.CW
    _Ca_Req = Uterus.Ca_Req
    _P_Req = Uterus.P_Req
    _Mg_Req = Uterus.Mg_Req
    _K_Req = Uterus.K_Req
    _S_Req = Uterus.S_Req
    _Na_Req = Uterus.Na_Req
    _Cl_Req = Uterus.Cl_Req
    _Fe_Req = Uterus.Fe_Req
    _Zn_Req = Uterus.Zn_Req
    _Cu_Req = Uterus.Cu_Req
    _Mn_Req = Uterus.Mn_Req
    _Se_Req = Uterus.Se_Req
    _Co_Req = Uterus.Co_Req
    _I_Req = Uterus.I_Req
    _VitA_Req = Uterus.VitA_Req
    _VitD_Req = Uterus.VitD_Req
    _VitE_Req = Uterus.VitE_Req
  End Sub
End Class
