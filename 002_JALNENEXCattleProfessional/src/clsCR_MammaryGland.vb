''' <summary>
''' Read-only snapshot of one clsMammaryGland result. Every value is copied in the constructor and
''' never written again, so a later recalculation of the source does not change this instance; build
''' a new one to refresh it.
''' </summary>
Public Class clsCR_MammaryGland

#Region "Variables"
  ' Private variables
  Dim _K As Single                  ' Ke for lactating protein [unitless]
  Dim _PKYD As Single               ' Fraction of milk synthesized utilizing protein originating from body reserves (closed herd) [unitless]
  Dim _A As Single                  ' Milk component concentrations allometric to age
  ''' <summary>
  ''' Weight fields hold pounds as supplied. Conversion happens only in the getters, on every read,
  ''' so a report follows the unit setting in force when it is read, not when the snapshot was
  ''' taken.
  ''' </summary>
  Dim _RawMilk As Single            ' Milk produced , raw unadjusted for milk components [lbs]
  Dim _AgeAdjMilk As Single         ' Age-adjusted milk [lbs]
  Dim _MilkFat As Single            ' Fat content of milk, [%]
  Dim _MilkTrueProtein As Single    ' True Protein content of Milk, [%]
  Dim _MilkProduction As Single     ' Milk Production, [lbs]
  Dim _Fat_Corrected_Milk As Single ' Fat Corrected Milk, [lbs]
  Dim _Energy_Corrected_Milk As Single ' Energy Corrected Milk, [lbs]
  ''' <summary>
  ''' Energy fields are held in Mcal; NE_Req, MEng_Req and Milk_MEng_Conc pass through DisplayEnergy
  ''' on read.
  ''' </summary>
  Dim _NE_Req As Single             ' Net Energy Req for milk, [Mcal]
  ''' <summary>
  ''' Protein fields stay in grams, and the mineral and vitamin fields stay in g, mg or KIU. Their
  ''' getters return them unconverted whatever unit the user picked.
  ''' </summary>
  Dim _NP_Req As Single             ' NP Req for milk, [g]
  Dim _MEng_Req As Single           ' MEng requirement for milk, [Mcal]
  Dim _MP_Req As Single             ' MP Req for milk, [g]
  Dim _Milk_MEng_Conc As Single     ' MEng density of milk, [Mcal/lb]
  Dim _Milk_MP_Conc As Single       ' MP density of milk, [g/lb]
  ' Mineral requirements
  Dim _Ca_Req As Single             ' Ca requirement for milk, [g]
  Dim _P_Req As Single              ' P requirement for milk, [g]
  Dim _Mg_Req As Single             ' Mg requirement for milk, [g]
  Dim _K_Req As Single              ' K requirement for Milk, [g]
  Dim _S_Req As Single              ' S requirement for Milk, [g]
  Dim _Na_Req As Single             ' Na requirement for Milk, [g]
  Dim _Cl_Req As Single             ' Cl requirement for Milk, [g]
  Dim _Fe_Req As Single             ' Fe requirement for Milk, [mg]
  Dim _Zn_Req As Single             ' Zn requirement for Milk, [mg]
  Dim _Cu_Req As Single             ' Cu requirement for Milk, [mg]
  Dim _Mn_Req As Single             ' Mn requirement for Milk, [mg]
  Dim _Se_Req As Single             ' Se requirement for Milk, [mg]
  Dim _Co_Req As Single             ' Co requirement for Milk, [mg]
  Dim _I_Req As Single              ' I requirement for Milk, [mg]
  ' Vitamin requirement
  Dim _VitA_Req As Single           ' Vitamin A requirement for milk [KIU]
  Dim _VitD_Req As Single           ' Vitamin D requirement for milk [KIU]
  Dim _VitE_Req As Single           ' Vitamin E requirement for milk [KIU]
#End Region

  ' Public properties
  Public ReadOnly Property K As Single
    Get
      ' K and A have no unit, so they are returned unchanged.
      Return _K
    End Get
  End Property
  Public ReadOnly Property PKYD As Single
    Get
      Return DisplayWeight(_PKYD)
    End Get
  End Property
  Public ReadOnly Property A As Single
    Get
      Return _A
    End Get
  End Property
  Public ReadOnly Property RawMilk As Single
    Get
      Return DisplayWeight(_RawMilk)
    End Get
  End Property
  Public ReadOnly Property AgeAdjMilk As Single
    Get
      Return DisplayWeight(_AgeAdjMilk)
    End Get
  End Property
  ''' <summary>
  ''' MilkFat and MilkTrueProtein are percentages, so no unit conversion applies to them.
  ''' </summary>
  Public ReadOnly Property MilkFat As Single
    Get
      Return _MilkFat
    End Get
  End Property
  Public ReadOnly Property MilkTrueProtein As Single
    Get
      Return _MilkTrueProtein
    End Get
  End Property
  Public ReadOnly Property MilkProduction As Single
    Get
      Return DisplayWeight(_MilkProduction)
    End Get
  End Property
  Public ReadOnly Property Fat_Corrected_Milk As Single
    Get
      Return DisplayWeight(_Fat_Corrected_Milk)
    End Get
  End Property
  Public ReadOnly Property Energy_Corrected_Milk As Single
    Get
      Return DisplayWeight(_Energy_Corrected_Milk)
    End Get
  End Property
  Public ReadOnly Property NE_Req As Single
    Get
      Return DisplayEnergy(_NE_Req)
    End Get
  End Property
  Public ReadOnly Property NP_Req As Single
    Get
      Return _NP_Req
    End Get
  End Property
  Public ReadOnly Property MEng_Req As Single
    Get
      Return DisplayEnergy(_MEng_Req)
    End Get
  End Property
  Public ReadOnly Property MP_Req As Single
    Get
      Return _MP_Req
    End Get
  End Property
  Public ReadOnly Property Milk_MEng_Conc As Single
    Get
      Return DisplayEnergy(_Milk_MEng_Conc)
    End Get
  End Property
  Public ReadOnly Property Milk_MP_Conc As Single
    Get
      Return _Milk_MP_Conc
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
  Public Sub New(ByVal MG As JALNENEX.Cattle_Class_Library.clsMammaryGland)
    ' MG must not be Nothing; the first member access would throw NullReferenceException and no
    ' instance would be created. Each line copies one Single, so the order of the lines does not
    ' matter. A field added to the class stays 0 unless a line here copies it.
    _K = MG.K
    _PKYD = MG.PKYD
    _A = MG.A
    _RawMilk = MG.RawMilk
    _AgeAdjMilk = MG.AgeAdjMilk
    _MilkFat = MG.MilkFat
    _MilkTrueProtein = MG.MilkTrueProtein
    _MilkProduction = MG.MilkProduction
    _Fat_Corrected_Milk = MG.Fat_Corrected_Milk
    _Energy_Corrected_Milk = MG.Energy_Corrected_Milk
    _NE_Req = MG.NE_Req
    _NP_Req = MG.NP_Req
    _MEng_Req = MG.MEng_Req
    _MP_Req = MG.MP_Req
    _Milk_MEng_Conc = MG.Milk_MEng_Conc
    _Milk_MP_Conc = MG.Milk_MP_Conc
    _Ca_Req = MG.Ca_Req
    _P_Req = MG.P_Req
    _Mg_Req = MG.Mg_Req
    _K_Req = MG.K_Req
    _S_Req = MG.S_Req
    _Na_Req = MG.Na_Req
    _Cl_Req = MG.Cl_Req
    _Fe_Req = MG.Fe_Req
    _Zn_Req = MG.Zn_Req
    _Cu_Req = MG.Cu_Req
    _Mn_Req = MG.Mn_Req
    _Se_Req = MG.Se_Req
    _Co_Req = MG.Co_Req
    _I_Req = MG.I_Req
    _VitA_Req = MG.VitA_Req
    _VitD_Req = MG.VitD_Req
    _VitE_Req = MG.VitE_Req
  End Sub
End Class
