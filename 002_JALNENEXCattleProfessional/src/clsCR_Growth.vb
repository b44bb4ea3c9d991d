Imports JALNENEX.Cattle_Class_Library
Imports System.Math

''' <summary>
''' Read-only snapshot of one clsGrowth result. Its values are fixed at construction and never
''' written again.
''' </summary>
Public Class clsCR_Growth
  ''' <summary>
  ''' Retained energy appears as a mammogenesis part, the remainder and a total. All three are
  ''' copied as reported, and the total is not recomputed here from the parts.
  ''' </summary>
  Dim _RE_wo_Mammogenesis As Single   ' Retained Energy without gain in Mammogenic tissue [Mcal/day] 
  Dim _RE_Mammogenesis As Single      ' Retained Energy for gain in Mammogenic tissue [Mcal/day]
  Dim _RE As Single                   ' Retained Energy [Mcal/day]
  ''' <summary>
  ''' kg and NP_to_MP are efficiencies without units, so their getters skip conversion.
  ''' </summary>
  Dim _kg As Single                   ' Efficiency of utilization of MEng for growth [unitless]
  Dim _MEng_Req As Single             ' MEng Requirement for Growth, [Mcal/day]
  ''' <summary>
  ''' NP for growth follows the same pattern: the parts and the total are each copied as reported,
  ''' not summed here.
  ''' </summary>
  Dim _NP_Req_wo_Mammogenesis As Single   ' NP Req for Growth without mammogenesis [g/day]
  Dim _FractionalNP_Req As Single     ' Fractional NP Req for growth [g/day] 
  Dim _NP_Req_Mammogenesis As Single  ' NP Req for Mammogenesis [g/day]
  Dim _NP_Req As Single               ' NP Req for Growth, [g/day]
  Dim _NP_to_MP As Single             ' NP to MP conversion efficiency
  Dim _MP_Req As Single               ' MP Req for Growth, [g/day]
  ''' <summary>
  ''' A lb/lb ratio has the same value in any weight unit, so it needs no conversion.
  ''' </summary>
  Dim _ProteinInGainConc As Single    ' Protein in Gain, [lb/lb]
  ' Mineral requirements
  Dim _Ca_Req As Single               ' Ca requirement for growth, [g]
  Dim _P_Req As Single                ' P requirement for growth, [g]
  Dim _Mg_Req As Single               ' Mg requirement for growth, [g]
  Dim _K_Req As Single                ' K requirement for growth, [g]
  Dim _S_Req As Single                ' S requirement for growth, [g]
  Dim _Na_Req As Single               ' Na requirement for growth, [g]
  Dim _Cl_Req As Single               ' Cl requirement for growth, [g]
  Dim _Fe_Req As Single               ' Fe requirement for growth, [mg]
  Dim _Zn_Req As Single               ' Zn requirement for growth, [mg]
  Dim _Cu_Req As Single               ' Cu requirement for growth, [mg]
  Dim _Mn_Req As Single               ' Mn requirement for growth, [mg]
  Dim _Se_Req As Single               ' Se requirement for growth, [mg]
  Dim _Co_Req As Single               ' Co requirement for growth, [mg]
  Dim _I_Req As Single                ' I requirement for growth, [mg]
  ' Vitamin requirement
  Dim _VitA_Req As Single             ' Vitamin A requirement for growth [KIU]
  Dim _VitD_Req As Single             ' Vitamin D requirement for growth [KIU]
  Dim _VitE_Req As Single             ' Vitamin E requirement for growth [KIU]


  ' Public properites
  Public ReadOnly Property RE_wo_Mammogenesis As Single
    Get
      ' RE values are in Mcal/day and converted on each read. Only the energy part is converted;
      ' the per-day basis stays the same.
      Return DisplayEnergy(_RE_wo_Mammogenesis)
    End Get
  End Property
  Public ReadOnly Property RE_Mammogenesis As Single
    Get
      Return DisplayEnergy(_RE_Mammogenesis)
    End Get
  End Property
  Public ReadOnly Property RE As Single
    Get
      Return DisplayEnergy(_RE)
    End Get
  End Property
  Public ReadOnly Property kg As Single
    Get
      Return _kg
    End Get
  End Property
  Public ReadOnly Property MEng_Req As Single
    Get
      Return DisplayEnergy(_MEng_Req)
    End Get
  End Property
  Public ReadOnly Property NP_Req_wo_Mammogenesis As Single
    Get
      ' NP and MP requirements stay in g/day under every unit setting.
      Return _NP_Req_wo_Mammogenesis
    End Get
  End Property
  Public ReadOnly Property FractionalNP_Req As Single
    Get
      Return _FractionalNP_Req
    End Get
  End Property
  Public ReadOnly Property NP_Req_Mammogenesis As Single
    Get
      Return _NP_Req_Mammogenesis
    End Get
  End Property
  Public ReadOnly Property NP_Req As Single
    Get
      Return _NP_Req
    End Get
  End Property
  Public ReadOnly Property NP_to_MP As Single
    Get
      Return _NP_to_MP
    End Get
  End Property
  Public ReadOnly Property MP_Req As Single
    Get
      Return _MP_Req
    End Get
  End Property
  Public ReadOnly Property ProteinInGainConc As Single
    Get
      Return _ProteinInGainConc
    End Get
  End Property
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
  Public Sub New(ByVal Growth As JALNENEX.Cattle_Class_Library.clsGrowth)
    ' Growth must not be Nothing, or the first member access throws NullReferenceException. A
    ' field added to the class stays 0 unless a line here copies it.
    _RE_wo_Mammogenesis = Growth.RE_wo_Mammogenesis
    _RE_Mammogenesis = Growth.RE_Mammogenesis
    _RE = Growth.RE
    _kg = Growth.kg
    _MEng_Req = Growth.MEng_Req
    _NP_Req_wo_Mammogenesis = Growth.NP_Req_wo_Mammogenesis
    _FractionalNP_Req = Growth.FractionalNP_Req
    _NP_Req_Mammogenesis = Growth.NP_Req_Mammogenesis
    _NP_Req = Growth.NP_Req
    _NP_to_MP = Growth.NP_to_MP
    _MP_Req = Growth.MP_Req
    _ProteinInGainConc = Growth.ProteinInGainConc
    _Ca_Req = Growth.Ca_Req
    _P_Req = Growth.P_Req
    _Mg_Req = Growth.Mg_Req
    _K_Req = Growth.K_Req
    _S_Req = Growth.S_Req
    _Na_Req = Growth.Na_Req
    _Cl_Req = Growth.Cl_Req
    _Fe_Req = Growth.Fe_Req
    _Zn_Req = Growth.Zn_Req
    _Cu_Req = Growth.Cu_Req
    _Mn_Req = Growth.Mn_Req
    _Se_Req = Growth.Se_Req
    _Co_Req = Growth.Co_Req
    _I_Req = Growth.I_Req
    _VitA_Req = Growth.VitA_Req
    _VitD_Req = Growth.VitD_Req
    _VitE_Req = Growth.VitE_Req
  End Sub

End Class
