''' <summary>
''' Holds the inputs for one growing animal and computes its daily requirements in Evaluate. Setters
''' do not throw on out-of-range values. They record a message in BadInputs and keep the field's
''' previous value. Outputs stay at their last computed values until Evaluate runs again.
''' </summary>
Public Class clsGrowth

#Region "INPUTS"

    ''' <summary>
    ''' Each rejected assignment appends "Name = value (Minimum/Maximum Value = x), ". The
    ''' constructors and Update clear it first, so it only reflects the latest full set of inputs.
    ''' </summary>
    Private BadInputs As String = ""

    Private _Species As String
    Public Property Species() As String
        Get
            Return Me._Species
        End Get
        Set(ByVal value As String)
            Me._Species = value
        End Set
    End Property

    Private _IsDairyBreed As Boolean        'TRUE FOR DAIRY BREEDS, FALSE FOR BEEF BREEDS
    Public Property IsDairyBreed() As Boolean
        Get
            Return Me._IsDairyBreed
        End Get
        Set(ByVal value As Boolean)
            Me._IsDairyBreed = value
        End Set
    End Property

    Private MSBW_MIN As Single = 0.0
    Private MSBW_MAX As Single = 100000
    Private _MSBW As Single                 'Mature Shrunk Body Weight (Kg/d)
    Public Property MSBW() As Single
        Get
            Return Me._MSBW
        End Get
        Set(ByVal value As Single)
            ' Both bounds are inclusive. An out-of-range value is not stored, so the field keeps
            ' whatever it held before, which is 0 on a new instance.
            Select Case value
                Case Is < MSBW_MIN
                    BadInputs = BadInputs & "MSBW = " & CStr(value) & " (Minimum Value = " & CStr(MSBW_MIN) & "), "
                Case Is > MSBW_MAX
                    BadInputs = BadInputs & "MSBW = " & CStr(value) & " (Maximum Value = " & CStr(MSBW_MAX) & "), "
                Case Else
                    Me._MSBW = value
            End Select
        End Set
    End Property

    Private FBW_MIN As Single = 0.0
    Private FBW_MAX As Single = 100000
    Private _FBW As Single                  'Fasted Body Weight (Kg/d)
    Public Property FBW() As Single
        Get
            Return Me._FBW
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < FBW_MIN
                    BadInputs = BadInputs & "FBW = " & CStr(value) & " (Minimum Value = " & CStr(FBW_MIN) & "), "
                Case Is > FBW_MAX
                    BadInputs = BadInputs & "FBW = " & CStr(value) & " (Maximum Value = " & CStr(FBW_MAX) & "), "
                Case Else
                    Me._FBW = value
            End Select
        End Set
    End Property

    Private EquivEBW_MIN As Single = 0.0
    Private EquivEBW_MAX As Single = 100000
    Private _EquivEBW As Single             'Equivalent empty body weight (Kg/d)
    Public Property EquivEBW() As Single
        Get
            Return Me._EquivEBW
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < EquivEBW_MIN
                    BadInputs = BadInputs & "EquivEBW = " & CStr(value) & " (Minimum Value = " & CStr(EquivEBW_MIN) & "), "
                Case Is > EquivEBW_MAX
                    BadInputs = BadInputs & "EquivEBW = " & CStr(value) & " (Maximum Value = " & CStr(EquivEBW_MAX) & "), "
                Case Else
                    Me._EquivEBW = value
            End Select
        End Set
    End Property

    Private EquivSBW_MIN As Single = 0.0
    Private EquivSBW_MAX As Single = 100000
    Private _EquivSBW As Single             'Equivalent shrunk body weight (Kg/d)
    Public Property EquivSBW() As Single
        Get
            Return Me._EquivSBW
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < EquivSBW_MIN
                    BadInputs = BadInputs & "EquivSBW = " & CStr(value) & " (Minimum Value = " & CStr(EquivSBW_MIN) & "), "
                Case Is > EquivSBW_MAX
                    BadInputs = BadInputs & "EquivSBW = " & CStr(value) & " (Maximum Value = " & CStr(EquivSBW_MAX) & "), "
                Case Else
                    Me._EquivSBW = value
            End Select
        End Set
    End Property

    Private EBG_MIN As Single = 0.0
    Private EBG_MAX As Single = 100000
    Private _EBG As Single                  'Empty Body Gain (Kg/d)
    Public Property EBG() As Single
        Get
            Return Me._EBG
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < EBG_MIN
                    BadInputs = BadInputs & "EBG = " & CStr(value) & " (Minimum Value = " & CStr(EBG_MIN) & "), "
                Case Is > EBG_MAX
                    BadInputs = BadInputs & "EBG = " & CStr(value) & " (Maximum Value = " & CStr(EBG_MAX) & "), "
                Case Else
                    Me._EBG = value
            End Select
        End Set
    End Property

    Private SWG_MIN As Single = 0.0
    Private SWG_MAX As Single = 100000
    Private _SWG As Single                  'Shrunk Weight Gain (Kg/d)
    Public Property SWG() As Single
        Get
            Return Me._SWG
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < SWG_MIN
                    BadInputs = BadInputs & "SWG = " & CStr(value) & " (Minimum Value = " & CStr(SWG_MIN) & "), "
                Case Is > SWG_MAX
                    BadInputs = BadInputs & "SWG = " & CStr(value) & " (Maximum Value = " & CStr(SWG_MAX) & "), "
                Case Else
                    Me._SWG = value
            End Select
        End Set
    End Property

    Private ADG_MIN As Single = 0.0
    Private ADG_MAX As Single = 100000
    Private _ADG As Single                  'Net Gain Rate (Kg/d) (Should NOT have been associated with Growth but is used in some of the Equations)
    Public Property ADG() As Single
        Get
            Return Me._ADG
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < ADG_MIN
                    BadInputs = BadInputs & "ADG = " & CStr(value) & " (Minimum Value = " & CStr(ADG_MIN) & "), "
                Case Is > ADG_MAX
                    BadInputs = BadInputs & "ADG = " & CStr(value) & " (Maximum Value = " & CStr(ADG_MAX) & "), "
                Case Else
                    Me._ADG = value
            End Select
        End Set
    End Property

    Private DaysSinceCalving_MIN As Single = 0.0
    Private DaysSinceCalving_MAX As Single = 100000
    Private _DaysSinceCalving As Integer    'Days Since Calving (IF Calving -- ELSE -1)
    Public Property DaysSinceCalving() As Integer
        Get
            Return Me._DaysSinceCalving
        End Get
        Set(ByVal value As Integer)
            ' The bounds here are Single while the value is Integer, so any negative day count is
            ' rejected and the previous value is kept.
            Select Case value
                Case Is < DaysSinceCalving_MIN
                    BadInputs = BadInputs & "DaysSinceCalving = " & CStr(value) & " (Minimum Value = " & CStr(DaysSinceCalving_MIN) & "), "
                Case Is > DaysSinceCalving_MAX
                    BadInputs = BadInputs & "DaysSinceCalving = " & CStr(value) & " (Maximum Value = " & CStr(DaysSinceCalving_MAX) & "), "
                Case Else
                    Me._DaysSinceCalving = value
            End Select
        End Set
    End Property

    Private DaysPreg_MIN As Single = 0.0
    Private DaysPreg_MAX As Single = 100000
    Private _DaysPreg As Integer            'Days Pregnant (IF PREGNANT -- ELSE -1)
    Public Property DaysPreg() As Integer
        Get
            Return Me._DaysPreg
        End Get
        Set(ByVal value As Integer)
            Select Case value
                Case Is < DaysPreg_MIN
                    BadInputs = BadInputs & "DaysPreg = " & CStr(value) & " (Minimum Value = " & CStr(DaysPreg_MIN) & "), "
                Case Is > DaysPreg_MAX
                    BadInputs = BadInputs & "DaysPreg = " & CStr(value) & " (Maximum Value = " & CStr(DaysPreg_MAX) & "), "
                Case Else
                    Me._DaysPreg = value
            End Select
        End Set
    End Property

    Private DietNEgConc_MIN As Single = 0.0
    Private DietNEgConc_MAX As Single = 100000
    Private _DietNEgConc As Single          'NEg Concentration of Diet (Mcal/Kg)
    Public Property DietNEgConc() As Single
        Get
            Return Me._DietNEgConc
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < DietNEgConc_MIN
                    BadInputs = BadInputs & "DietNEgConc = " & CStr(value) & " (Minimum Value = " & CStr(DietNEgConc_MIN) & "), "
                Case Is > DietNEgConc_MAX
                    BadInputs = BadInputs & "DietNEgConc = " & CStr(value) & " (Maximum Value = " & CStr(DietNEgConc_MAX) & "), "
                Case Else
                    Me._DietNEgConc = value
            End Select
        End Set
    End Property

    Private DietMEngConc_MIN As Single = 0.0
    Private DietMEngConc_MAX As Single = 100000
    Private _DietMEngConc As Single         'MEng Concentration of Diet (Mcal/Kg)
    Public Property DietMEngConc() As Single
        Get
            Return Me._DietMEngConc
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < DietMEngConc_MIN
                    BadInputs = BadInputs & "DietMEngConc = " & CStr(value) & " (Minimum Value = " & CStr(DietMEngConc_MIN) & "), "
                Case Is > DietMEngConc_MAX
                    BadInputs = BadInputs & "DietMEngConc = " & CStr(value) & " (Maximum Value = " & CStr(DietMEngConc_MAX) & "), "
                Case Else
                    Me._DietMEngConc = value
            End Select
        End Set
    End Property

    Private AA_Tissue_MIN As Single = 0.0
    Private AA_Tissue_MAX As Single = 100000
    ''' <summary>
    ''' The getter hands out the internal array itself. Writes through the returned array change
    ''' this instance directly and skip the range checks.
    ''' </summary>
    Public Property AA_Tissue() As Array
        Get
            Return Me._AA_Tissue
        End Get
        Set(ByVal value As Array)
            ' value may hold at most 11 elements, the size of _AA_Tissue. Slots beyond value's
            ' length keep their previous contents.
            For I As Integer = 0 To value.Length - 1
                Select Case value(I)
                    Case Is < AA_Tissue_MIN
                        BadInputs = BadInputs & "AA_Tissue(" & CStr(I) & ") = " & CStr(value(I)) & " (Minimum Value = " & CStr(AA_Tissue_MIN) & "), "
                    Case Is > AA_Tissue_MAX
                        BadInputs = BadInputs & "AA_Tissue(" & CStr(I) & ") = " & CStr(value(I)) & " (Maximum Value = " & CStr(AA_Tissue_MAX) & "), "
                    Case Else
                        Me._AA_Tissue(I) = value(I)
                End Select
            Next I
        End Set
    End Property

    ''' <summary>
    ''' Eleven slots, 0 to 10. Export reads only 0 to 9.
    ''' </summary>
    Private _AA_Tissue(0 To 10) As Single

    Public Property AA_Tissue(ByVal AA As Integer) As Single
        Get
            Return Me._AA_Tissue(AA)
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < AA_Tissue_MIN
                    BadInputs = BadInputs & "AA_Tissue(" & CStr(AA) & ") = " & CStr(value) & " (Minimum Value = " & CStr(AA_Tissue_MIN) & "), "
                Case Is > AA_Tissue_MAX
                    BadInputs = BadInputs & "AA_Tissue(" & CStr(AA) & ") = " & CStr(value) & " (Maximum Value = " & CStr(AA_Tissue_MAX) & "), "
                Case Else
                    Me._AA_Tissue(AA) = value
            End Select
        End Set
    End Property

    Private _TotalDMFed As Single           'Total Dry Matter Fed
    Public Property TotalDMFed() As Single
        Get
            Return Me._TotalDMFed
        End Get
        Set(ByVal value As Single)
            Me._TotalDMFed = value
        End Set
    End Property

    Private _ME_Lact_Req As Single          'ME Requirement for Lactation ((Default is 0 so Growth can be calculated without Lactation)
    Public Property ME_Lact_Req() As Single
        Get
            Return Me._ME_Lact_Req
        End Get
        Set(ByVal value As Single)
            Me._ME_Lact_Req = value
        End Set
    End Property

    Private _ME_Preg_Req As Single          'ME Requirement for Pregnancy ((Default is 0 so Growth can be calculated without Pregnancy)
    Public Property ME_Preg_Req() As Single
        Get
            Return Me._ME_Preg_Req
        End Get
        Set(ByVal value As Single)
            Me._ME_Preg_Req = value
        End Set
    End Property

    Private _Misc_Settings As String
    Public Property Misc_Settings() As String
        Get
            Return Me._Misc_Settings
        End Get
        Set(ByVal value As String)
            Me._Misc_Settings = value
            ' Every assignment reruns Evaluate. It should therefore come after the other inputs
            ' have been set.
            Call Evaluate()
        End Set
    End Property

    Public Sub Misc_Settings_Append(ByVal value As String)      'Additional settings may be uncovered (November 3, 2011)
        ' A Nothing setting is treated as empty by &, which gives " | value". Evaluate reruns
        ' after each append.
        Me._Misc_Settings = Me._Misc_Settings & " | " & value
        Call Evaluate()
    End Sub

#End Region

#Region "OUTPUTS"

    Private _RE_wo_Mammogenesis As Single               'Retained Energy Requirement W/O MAMMOGENESIS (Mcal/d)
    Public ReadOnly Property RE_wo_Mammogenesis() As Single
        Get
            Return Me._RE_wo_Mammogenesis
        End Get
    End Property

    Private _RE_Mammogenesis As Single                  'Retained Energy Requirement WITH ONLY MAMMOGENESIS (Mcal/d)
    Public ReadOnly Property RE_Mammogenesis() As Single
        Get
            Return Me._RE_Mammogenesis
        End Get
    End Property

    Private _RE As Single                               'Retained Energy Requirement (Mcal/d)
    Public ReadOnly Property RE() As Single
        Get
            Return Me._RE
        End Get
    End Property

    Private _kg As Single                               'Heat Generation (Efficiency of ME Conversion to NEg)
    Public ReadOnly Property kg() As Single
        Get
            Return Me._kg
        End Get
    End Property

    Private _MEng_Req As Single                         'Dietary MEng Required for Growth (Mcal/d)
    Public ReadOnly Property MEng_Req() As Single
        Get
            Return Me._MEng_Req
        End Get
    End Property

    Private _NP_Req_wo_Mammogenesis As Single           'NP Requirement w/o MAMMOGENESIS (g/d)
    Public ReadOnly Property NP_Req_wo_Mammogenesis() As Single
        Get
            Return Me._NP_Req_wo_Mammogenesis
        End Get
    End Property

    Private _FractionalNP_Req As Single                 'NP Requirement w/o MAMMOGENESIS (fraction of growing animal)
    Public ReadOnly Property FractionalNP_Req() As Single
        Get
            Return Me._FractionalNP_Req
        End Get
    End Property

    Private _NP_Req_Mammogenesis As Single              'NP Requirement due to ONLY MAMMOGENESIS (80 g/d  if produce milk -- otherwise 0.0 -- see documentation)
    Public ReadOnly Property NP_Req_Mammogenesis() As Single
        Get
            Return Me._NP_Req_Mammogenesis
        End Get
    End Property

    Private _NP_Req As Single                           'NP Requirement (g/d)
    Public ReadOnly Property NP_Req() As Single
        Get
            Return Me._NP_Req
        End Get
    End Property

    Private _NP_to_MP As Single                         'Ratio of Non Protein to Metabolizable Protein
    Public ReadOnly Property NP_to_MP() As Single
        Get
            Return Me._NP_to_MP
        End Get
    End Property

    Private _MP_Req As Single                           'Metabolizable Protein Requirement (g/d)
    Public ReadOnly Property MP_Req() As Single
        Get
            Return Me._MP_Req
        End Get
    End Property

    Private _ProteinInGainConc As Single                'Concentration of  (g CP in Gain)/Kg -- Initial development work
    Public ReadOnly Property ProteinInGainConc() As Single
        Get
            Return Me._ProteinInGainConc
        End Get
    End Property

    Private _Net_AA_Req(0 To 10) As Single
    Private _Abs_AA_Req(0 To 10) As Single

    Public ReadOnly Property Net_AA_Req(ByVal X As Integer) As Single  'x = 0 TO 9 -- MET,LYS,ARG,THR,LEU,ILE,VAL,HIS,PHE,TRP
        Get
            Return Me._Net_AA_Req(X)
        End Get
    End Property

    Public ReadOnly Property Abs_AA_Req(ByVal X As Integer) As Single  'x = 0 TO 9 -- MET,LYS,ARG,THR,LEU,ILE,VAL,HIS,PHE,TRP
        Get
            Return Me._Abs_AA_Req(X)
        End Get
    End Property

    Public ReadOnly Property Net_AA_Req() As Array
        Get
            Return Me._Net_AA_Req
        End Get
    End Property

    Public ReadOnly Property Abs_AA_Req() As Array
        Get
            Return Me._Abs_AA_Req
        End Get
    End Property

    Private _Ca_Req As Single                           'Calcium Req (g/d)
    Public ReadOnly Property Ca_Req() As Single
        Get
            Return Me._Ca_Req
        End Get
    End Property

    Private _P_Req As Single                            'Phosphorus Req (g/d)
    Public ReadOnly Property P_Req() As Single
        Get
            Return Me._P_Req
        End Get
    End Property

    Private _Mg_Req As Single                           'Magnesium Req (g/d)
    Public ReadOnly Property Mg_Req() As Single
        Get
            Return Me._Mg_Req
        End Get
    End Property

    Private _K_Req As Single                            'Potassium Req (g/d)
    Public ReadOnly Property K_Req() As Single
        Get
            Return Me._K_Req
        End Get
    End Property

    Private _S_Req As Single                            'Sulfur Req (g/d)
    Public ReadOnly Property S_Req() As Single
        Get
            Return Me._S_Req
        End Get
    End Property

    Private _Na_Req As Single                           'Sodium Req (g/d)
    Public ReadOnly Property Na_Req() As Single
        Get
            Return Me._Na_Req
        End Get
    End Property

    Private _Cl_Req As Single                           'Chlorine Req (g/d)
    Public ReadOnly Property Cl_Req() As Single
        Get
            Return Me._Cl_Req
        End Get
    End Property

    Private _Fe_Req As Single                           'Iron Req (mg/d)
    Public ReadOnly Property Fe_Req() As Single
        Get
            Return Me._Fe_Req
        End Get
    End Property

    Private _Zn_Req As Single                           'Zinc Req (mg/d)
    Public ReadOnly Property Zn_Req() As Single
        Get
            Return Me._Zn_Req
        End Get
    End Property

    Private _Cu_Req As Single                           'Copper Req (mg/d)
    Public ReadOnly Property Cu_Req() As Single
        Get
            Return Me._Cu_Req
        End Get
    End Property

    Private _Mn_Req As Single                           'Manganese Req (mg/d)
    Public ReadOnly Property Mn_Req() As Single
        Get
            Return Me._Mn_Req
        End Get
    End Property

    Private _Se_Req As Single                           'Selenium Req (mg/d)
    Public ReadOnly Property Se_Req() As Single
        Get
            Return Me._Se_Req
        End Get
    End Property

    Private _Co_Req As Single                           'Cobalt Req (mg/d)
    Public ReadOnly Property Co_Req() As Single
        Get
            Return Me._Co_Req
        End Get
    End Property

    Private _I_Req As Single                            'Iodine Req (mg/d)
    Public ReadOnly Property I_Req() As Single
        Get
            Return Me._I_Req
        End Get
    End Property

    Private _VitA_Req As Single                           'Vitamin A Req (IU/d)
    Public ReadOnly Property VitA_Req() As Single
        Get
            Return Me._VitA_Req
        End Get
    End Property

    Private _VitD_Req As Single                           'Vitamin D Req (IU/d)
    Public ReadOnly Property VitD_Req() As Single
        Get
            Return Me._VitD_Req
        End Get
    End Property

    Private _VitE_Req As Single                           'Vitamin E Req (IU/d)
    Public ReadOnly Property VitE_Req() As Single
        Get
            Return Me._VitE_Req
        End Get
    End Property


#End Region

#Region "CONSTRUCTORS"

    Public Sub New(ByVal Species As String, ByVal IsDairyBreed As Boolean, ByVal MSBW As Single, ByVal FBW As Single, ByVal EquivEBW As Single, ByVal EquivSBW As Single, ByVal EBG As Single, ByVal SWG As Single, ByVal ADG As Single, ByVal DaysSinceCalving As Integer, ByVal DaysPreg As Integer, ByVal DietNEgConc As Single, ByVal DietMEngConc As Single, ByVal AA_Tissue() As Single, ByVal TotalDMFed As Single, ByVal ME_Lact_Req As Single, ByVal ME_Preg_Req As Single, ByVal Misc_Settings As String)
        BadInputs = ""
        Me.Species = Species
        Me.IsDairyBreed = IsDairyBreed
        Me.MSBW = MSBW
        Me.FBW = FBW
        Me.EquivEBW = EquivEBW
        Me.EquivSBW = EquivSBW
        Me.EBG = EBG
        Me.SWG = SWG
        Me.ADG = ADG
        Me.DaysSinceCalving = DaysSinceCalving
        Me.DaysPreg = DaysPreg
        Me.DietNEgConc = DietNEgConc
        Me.DietMEngConc = DietMEngConc
        ' AA_Tissue must not be Nothing, because its Length is read. It must also have at most 11
        ' elements.
        For I As Integer = 0 To AA_Tissue.Length - 1
            Me.AA_Tissue(I) = AA_Tissue(I)
            Me.AA_Tissue(I) = AA_Tissue(I)
        Next I
        Me.TotalDMFed = TotalDMFed
        Me.ME_Lact_Req = ME_Lact_Req
        Me.ME_Preg_Req = ME_Preg_Req
        ' Assigning the backing field skips the Evaluate that the property setter would trigger.
        ' All outputs stay 0 until Evaluate is called.
        Me._Misc_Settings = Misc_Settings

        ' Each setter message ends in ", ". Left(..., Length - 2) drops the last separator before
        ' the line break is added. Example: "Incorrect Growth Inputs:  MSBW = -1 (Minimum Value =
        ' 0)" followed by CRLF.
        If BadInputs <> "" Then
            BadInputs = "Incorrect Growth Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' Values are copied into this instance's own fields and its own _AA_Tissue array, so later
    ''' changes to either instance do not affect the other. Outputs are not copied; call Evaluate on
    ''' the copy.
    ''' </summary>
    Public Sub New(ByVal ExistingGrowth As clsGrowth)
        'CREATE A DUPLICATE INSTANCE OF THE ANIMAL CATEGORY.
        'THIS NEW INSTANCE CAN BE TREATED INDEPENDENTLY FROM THE ONE IT WAS CREATED FROM.
        'APPROACH USED (June 1, 2014)
        BadInputs = ""
        ' The fields are set directly, so no range checks run and no Evaluate is triggered.
        With ExistingGrowth
            Me._Species = .Species
            Me._IsDairyBreed = .IsDairyBreed
            Me._MSBW = .MSBW
            Me._FBW = .FBW
            Me._EquivEBW = .EquivEBW
            Me._EquivSBW = .EquivSBW
            Me._EBG = .EBG
            Me._SWG = .SWG
            Me._ADG = .ADG
            Me._DaysSinceCalving = .DaysSinceCalving
            Me._DaysPreg = .DaysPreg
            Me._DietNEgConc = .DietNEgConc
            Me._DietMEngConc = .DietMEngConc
            For I As Integer = 0 To .AA_Tissue.Length - 1
                Me._AA_Tissue(I) = .AA_Tissue(I)
                Me._AA_Tissue(I) = .AA_Tissue(I)
            Next I
            Me._TotalDMFed = .TotalDMFed
            Me._ME_Lact_Req = .ME_Lact_Req
            Me._ME_Preg_Req = .ME_Preg_Req
            Me._Misc_Settings = .Misc_Settings
        End With
        If BadInputs <> "" Then
            BadInputs = "Incorrect Growth Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If
    End Sub

#End Region

#Region "METHODS"

    ''' <summary>
    ''' Misc_Settings is left unchanged and Evaluate is not called. Outputs reflect the old inputs
    ''' until Evaluate runs.
    ''' </summary>
    Public Sub Update(ByVal Species As String, ByVal IsDairyBreed As Boolean, ByVal MSBW As Single, ByVal FBW As Single, ByVal EquivEBW As Single, ByVal EquivSBW As Single, ByVal EBG As Single, ByVal SWG As Single, ByVal ADG As Single, ByVal DaysSinceCalving As Integer, ByVal DaysPreg As Integer, ByVal DietNEgConc As Single, ByVal DietMEngConc As Single, ByVal AA_Tissue() As Single, ByVal TotalDMFed As Single, ByVal ME_Lact_Req As Single, ByVal ME_Preg_Req As Single)
        BadInputs = ""
        Me.Species = Species
        Me.IsDairyBreed = IsDairyBreed
        Me.MSBW = MSBW
        Me.FBW = FBW
        Me.EquivEBW = EquivEBW
        Me.EquivSBW = EquivSBW
        Me.EBG = EBG
        Me.SWG = SWG
        Me.ADG = ADG
        Me.DaysSinceCalving = DaysSinceCalving
        Me.DaysPreg = DaysPreg
        Me.DietNEgConc = DietNEgConc
        Me.DietMEngConc = DietMEngConc
        For I As Integer = 0 To AA_Tissue.Length - 1
            Me.AA_Tissue(I) = AA_Tissue(I)
            Me.AA_Tissue(I) = AA_Tissue(I)
        Next I
        Me.TotalDMFed = TotalDMFed
        Me.ME_Lact_Req = ME_Lact_Req
        Me.ME_Preg_Req = ME_Preg_Req

        If BadInputs <> "" Then
            BadInputs = "Incorrect Growth Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If
    End Sub

    Public Sub Evaluate()
        Dim AA As JALNENEX.Cattle_Class_Library.AA
        '
        If Me.Species = "Cattle" Then
            'RETAINED ENERGY AND MEng REQUIREMENT (IF MSBW > 15 Kg/d AND ADG >= 0.0 Kg/d) -- DONE IN BOTH CNCPS v5 AND v6 (IF GREATER, ASSUME CATTLE v5 EQUATION OK)
            If Me._EquivEBW >= 0 And Me._EBG >= 0 Then
                ' A negative base with a fractional power would give NaN, so the check above keeps
                ' non-negative inputs only. Example: EquivEBW 300 and EBG 1.0 give 0.0635 ×
                ' 300^0.75 (≈ 72.08) × 1 ≈ 4.58 Mcal/d.
                Me._RE_wo_Mammogenesis = 0.0635 * (Me._EquivEBW ^ 0.75) * (Me._EBG ^ 1.097)
            Else
                Me._RE_wo_Mammogenesis = 0.0
            End If

            'LOWERED RETAINED ENERGY AND MEng REQUIREMENT BASED ON SHRUNK BODY WEIGHT DUE TO UNKNOWN INTERACTION WITH AGE AND/OR MATURITY
            If Me._EquivSBW < 115.0 Then
                ' This multiplier is close to 1.0 at the 115 kg threshold, so RE has no jump
                ' there. Below it, the multiplier grows as weight falls. At 115 kg it is 4.6972362
                ' × e^(-1.495) - 0.05 ≈ 1.003; at 50 kg it is 4.6972362 × e^(-0.65) - 0.05 ≈ 2.40.
                Me._RE_wo_Mammogenesis = Me._RE_wo_Mammogenesis * (4.6972362 * Math.Exp(-0.013 * Me._EquivSBW) - 0.05)
            End If

            'ADD OR ZERO RE_Mammogenesis BASED ON IN MILK STATUS
            If Me.IsDairyBreed = True Then
                ' This in-milk test must stay identical to the one that sets NP_Req_Mammogenesis
                ' below. Otherwise RE and NP would disagree on the animal's status. Both the 1.0
                ' Mcal and the 80 g allowances apply only to dairy breeds.
                If Me._DaysPreg > 259 Or (Me._DaysSinceCalving > 0 And Me._DaysSinceCalving < 21) Then
                    Me._RE_Mammogenesis = 1.0
                Else
                    Me._RE_Mammogenesis = 0.0
                End If
            Else    'IT'S A BEEF BREED (Assumed Not In Milk)
                Me._RE_Mammogenesis = 0.0
            End If

            'ADDITIONAL VARIABLES ASSOCIATED WITH RE AND MEng
            Me._RE = Me._RE_wo_Mammogenesis + Me._RE_Mammogenesis

            ' A zero MEng concentration gives kg 0 instead of a division that would yield Infinity
            ' or NaN. Example: NEg 1.2 and MEng 2.6 give kg ≈ 0.462.
            If Me._DietMEngConc > 0.0 Then
                Me._kg = Me._DietNEgConc / Me._DietMEngConc
            Else
                Me._kg = 0.0
            End If

            ' With kg 0, MEng_Req is reported as 0 rather than infinite. Example: RE 4.58 and kg
            ' 0.462 give about 9.92 Mcal/d.
            If Me._kg > 0.0 Then
                Me._MEng_Req = Me._RE / Me._kg
            Else
                Me._MEng_Req = 0.0
            End If

            'CALCULATE METABOLIZABLE PROTEIN AND LYIC REQUIREMENTS FOR CATTLE SPECIES
            If Me._SWG > 0.0 Then
                ' This expands to 268 × SWG - 29.4 × RE. For SWG 1.0 and RE 4.58 that is 268 -
                ' 134.6 ≈ 133.4 g/d. The result turns negative once RE per kg of gain passes 268 /
                ' 29.4 ≈ 9.12, and nothing here clamps it.
                Me._NP_Req_wo_Mammogenesis = Me._SWG * (268 - 29.4 * (Me._RE_wo_Mammogenesis / Me._SWG))
                ' This is g of NP per g of shrunk gain. For 133.4 g/d at 1 kg/d gain it is about
                ' 0.133.
                Me._FractionalNP_Req = Me._NP_Req_wo_Mammogenesis / (Me._SWG * 1000.0)
            Else
                Me._NP_Req_wo_Mammogenesis = 0.0
                Me._FractionalNP_Req = 0.0
            End If

            'ADD OR ZERO NP_Req_Mammogenesis BASED ON IN MILK STATUS
            If Me.IsDairyBreed = True Then
                ' Same condition as the RE mammogenesis test above; change both together.
                If Me._DaysPreg > 259 Or (Me._DaysSinceCalving > 0 And Me._DaysSinceCalving < 21) Then
                    Me._NP_Req_Mammogenesis = 80.0
                Else
                    Me._NP_Req_Mammogenesis = 0.0
                End If
            Else    'IT'S A BEEF BREED (Assumed Not In Milk)
                Me._NP_Req_Mammogenesis = 0.0
            End If

            'ADDITIONAL VARIABLES ASSOCIATED WITH ME_Req AND MP_Req
            Me._NP_Req = Me._NP_Req_wo_Mammogenesis + Me._NP_Req_Mammogenesis

            ' Both branches meet at 478 kg (0.834 - 478 × 0.00114 = 0.28908), so the ratio is
            ' continuous. For weights from 0 to 478 kg it runs from 0.834 down to about 0.289. At
            ' 320 kg it is 0.834 - 0.3648 = 0.4692.
            If Me._EquivSBW > 478.0 Then
                Me._NP_to_MP = 0.28908
            Else
                Me._NP_to_MP = 0.834 - Me._EquivSBW * 0.00114
            End If

            If Me._NP_to_MP > 0.0 Then      'CHANGED JUNE 2, 2014 (NP_to_MP > 0 FROM <> 0.0)
                ' Example: NP 133.4 g/d and a ratio of 0.4692 give about 284 g/d.
                Me._MP_Req = Me._NP_Req / Me._NP_to_MP
            Else
                Me._MP_Req = 0.0
            End If

            If Me._MP_Req > 0.0 Then        'CHANGED JUNE 2, 2014 (MP_Req > 0 FROM <> 0.0)
                ' ADG in kg/d is divided by MP converted to kg/d. ADG 1.0 and MP 284 g/d give
                ' about 3.52. A zero or negative MP reports 0.
                Me._ProteinInGainConc = Me._ADG / (Me._MP_Req / 1000.0)
            Else
                Me._ProteinInGainConc = 0.0
            End If

            ' Export reads slot 0 as MET and slot 9 as TRP, so the AA values looped over here must
            ' map to those same slots in _AA_Tissue.
            For AA = AA.MET To AA.TRP
                ' AA_Tissue values act as fractions of NP, so each net requirement is in g/d like
                ' NP_Req.
                Me._Net_AA_Req(AA) = Me._NP_Req * Me._AA_Tissue(AA)
                If Me._NP_to_MP > 0.0 Then      'CHANGED JUNE 2, 2014 (NP_to_MP > 0 FROM <> 0.0)
                    Me._Abs_AA_Req(AA) = Me._Net_AA_Req(AA) / Me._NP_to_MP
                Else
                    Me._Abs_AA_Req(AA) = 0.0
                End If
            Next AA

            'MINERAL EQUATIONS FOR CATTLE - CALCIUM AND PHOSPHOROUS UPDATED --- MORE PARTICULARLY DEPENDANT ON MATURE WEIGHT  (UPDATED SEPTEMBER 5, 2013)
            If Me._IsDairyBreed = True Then
                ' The name is kept as is; it holds MSBW / 0.96. Example: MSBW 600 gives 625.
                Dim MSBWOver4_5 As Single = Me._MSBW / 0.96     'VB WORK-AROUND -- MIDWAY THROUGH UPDATING ENTIRE CNCPS TO BE DEPENDANT ON MATURE WEIGHT -- ASSUMED A BCS OF 3 FOR DAIRY BREEDS
                ' FBW must be above 0, because 0 raised to -0.22 is Infinity. Example: MSBWOver4_5
                ' 625, FBW 300 and SWG 1.0 give 9.83 × (625/300)^0.22 (≈ 1.175) × 1.0417 ≈ 12.0
                ' g/d.
                Me._Ca_Req = 9.83 * (MSBWOver4_5 ^ 0.22) * (Me._FBW ^ (-0.22)) * (Me._SWG / 0.96)                    'ORIGINAL WAS SWG
                ' Same inputs: (1.2 + 4.635 × 1.175) × 1.0417 ≈ 6.93 g/d.
                Me._P_Req = (1.2 + ((4.635 * (MSBWOver4_5 ^ 0.22) * (Me._FBW ^ (-0.22))))) * (Me._SWG / 0.96)
                Me._Mg_Req = 0.45 * (Me._SWG / 0.96)
                Me._K_Req = 1.6 * (Me._SWG / 0.96)
                Me._S_Req = 0.0
                Me._Na_Req = 1.4 * (Me._SWG / 0.96)
                Me._Cl_Req = 1.0 * (Me._SWG / 0.96)
                Me._Fe_Req = 34.0 * (Me._SWG / 0.96)
                Me._Zn_Req = 24.0 * (Me._SWG / 0.96)
                Me._Cu_Req = 1.15 * (Me._SWG / 0.96)
                Me._Mn_Req = 0.7 * (Me._SWG / 0.96)
                Me._Se_Req = 0.0
                Me._Co_Req = 0.0
                Me._I_Req = 0.0
                'VITAMINS
                Me._VitA_Req = 0.0      'NO INFO
                Me._VitD_Req = 0.0      'NO INFO
                Me._VitE_Req = 0.0      'NO INFO
            Else
                'MINERAL EQUATIONS FOR CATTLE
                'MINERALS NOTED ARE STRICTLY NP DERIVED (4), NOT NEAuC (5) AS USED BY DAIRY BREEDS.
                'CONCENTRATIONS OF THE VARIOUS MINERALS IN NP ARE NOT PROVIDED BY THE 2000 CNCPS DOCUMENT.
                'CONCENTRATIONS PROVIDED WIHT THESE EQUATIONS ARE DEDUCED VALUES USING DATA FROM THE VARIOUS
                'MINERAL MODULES IN CATTLE IN EXPERIMENT 3 AND EXPERIMENT 4.
                Me._Ca_Req = 0.071 * Me._NP_Req_wo_Mammogenesis / 0.5       'g/d (4)
                ' With NP 133.4 g/d: 0.045 × 133.4 / 0.68 ≈ 8.83 g/d.
                Me._P_Req = 0.045 * Me._NP_Req_wo_Mammogenesis / 0.68       'g/d (4)
                Me._Mg_Req = 0.0                                            'NOT CALCULABLE
                Me._K_Req = 0.0                                             'NOT CALCULABLE
                Me._S_Req = 0.0                                             'NOT CALCULABLE
                Me._Na_Req = 0.0                                            'NOT CALCULABLE
                Me._Cl_Req = 0.0                                            'NOT CALCULABLE
                Me._Fe_Req = 0.0                                            'NOT CALCULABLE
                Me._Zn_Req = 0.0                                            'NOT CALCULABLE
                Me._Cu_Req = 0.0                                            'NOT CALCULABLE
                Me._Mn_Req = 0.0                                            'NOT CALCULABLE
                Me._Se_Req = 0.0                                            'NOT CALCULABLE
                Me._Co_Req = 0.0                                            'NOT CALCULABLE
                Me._I_Req = 0.0                                             'NOT CALCULABLE
                'VITAMINS
                Me._VitA_Req = 0.0      'NO INFO
                Me._VitD_Req = 0.0      'NO INFO
                Me._VitE_Req = 0.0      'NO INFO
            End If


        Else

            'ENERGY AND PROTEIN IN GAIN BASED ON DEGREE OF MATURITY AND FEEDING LEVEL (SHEEP AND OTHER SPECIES)
            Dim MaturityRatio As Single = FBW / MSBW
            Dim MEIntake As Single = Me._DietMEngConc * Me._TotalDMFed
            Dim MEMaint As Single = Me._FBW ^ 0.75 * 0.09
            ' FBW must be above 0, or MEMaint is 0 and the level becomes Infinity or NaN. A
            ' TotalDMFed of 0 gives a level of 0. A level of 1 means ME intake equals maintenance,
            ' and the (FeedingLevel - 1) terms below then drop out.
            Dim FeedingLevel As Single = MEIntake / MEMaint
            ' The logistic term is 0.5 at MaturityRatio 0.4. Example: level 1 and ratio 0.4 give
            ' (212 - 60) × 5.7 = 866.4.
            Dim ProteinEnergy As Single = (212 - 8 * (FeedingLevel - 1) - (120 - 8 * (FeedingLevel - 1)) / (1 + Math.Exp(-6 * (MaturityRatio - 0.4)))) * 5.7
            ' With the same inputs: (43 + 245) × 9.4 = 2707.2. The protein fraction is then 866.4
            ' / 3573.6 ≈ 0.242.
            Dim FatEnergy As Single = (43 + 56 * (FeedingLevel - 1) + (490 - 56 * (FeedingLevel - 1)) / (1 + Math.Exp(-6 * (MaturityRatio - 0.4)))) * 9.4
            Dim ProteinEnergyFraction As Single = ProteinEnergy / (ProteinEnergy + FatEnergy)
            ' 0.239 converts MJ to Mcal. With level 1 and ratio 0.4 this gives 0.239 × (6.7 +
            ' 8.25) ≈ 3.57.
            Dim GainEnergyConc As Single = 0.239 * (6.7 + 2 * (FeedingLevel - 1) + (16.5 - 2 * (FeedingLevel - 1)) / (1 + Math.Exp(-6 * (MaturityRatio - 0.4))))
            ' With a protein fraction of 0.242: 18.36 / (27 + 9.94) ≈ 0.497.
            Me._kg = 18.36 / (27 + 41 * ProteinEnergyFraction)
            ' 0.92 scales ADG in this line and in the NP line below alike. Example: ADG 0.3 and a
            ' concentration of 3.57 give about 0.986 Mcal/d.
            Dim RetainedEnergy As Single = Me._ADG * (0.92 * GainEnergyConc)
            Dim MEngRequired As Single = RetainedEnergy / Me._kg
            ' Multiplying by 4.184 puts GainEnergyConc back in MJ for this fit. For 3.57 the
            ' result is 0.256 - 0.100 ≈ 0.156.
            Dim ProteinFraction As Single = 0.256 - 0.0067 * GainEnergyConc * 4.184
            ' Example: ADG 0.3 kg/d gives 300 × 0.156 × 0.92 ≈ 43 g/d. Then MP_Req = 43 / 0.7 ≈ 61
            ' g/d.
            Dim NPRequired As Single = Me._ADG * 1000 * ProteinFraction * 0.92
            Me._NP_to_MP = 0.7

            Me._RE_wo_Mammogenesis = RetainedEnergy
            Me._RE_Mammogenesis = 0.0
            Me._MEng_Req = MEngRequired
            Me._NP_Req_wo_Mammogenesis = NPRequired
            Me._FractionalNP_Req = ProteinFraction
            Me._NP_Req_Mammogenesis = 0.0
            Me._NP_Req = Me._NP_Req_wo_Mammogenesis
            ' 0.7 is a fixed constant, so this division needs no guard, unlike the cattle branch.
            Me._MP_Req = Me._NP_Req / Me._NP_to_MP

            If Me._MP_Req > 0.0 Then
                Me._ProteinInGainConc = Me._ADG / (Me._MP_Req / 1000.0)
            Else
                Me._ProteinInGainConc = 0.0
            End If

            ' Amino acid outputs are zeroed here so values from an earlier cattle evaluation on
            ' this instance do not linger.
            For AA = AA.MET To AA.TRP
                Me._Net_AA_Req(AA) = 0.0
                Me._Abs_AA_Req(AA) = 0.0
            Next AA

            '-----------------------------------------------------------------------------------------------

            'WE WANT USE THE SHEEP RE, VCFE AND REQUIREMENTS FROM THE 2018 SBW MODEL FOR GROWING AND FINISHING LAMBS AS DIETARY INPUT FOR JALNENEX.SBW.BETA
            'NOTE THAT FOR THE FEED BUILDER AS IS, THE EXPERIMENTS ARE LARGELY COMPRISED OF WEANING CALVES ON SOME FORM OF GROWING DIET
            If Me.Species = "Sheep" Then
                'CANDIDATE FOR IMMEDIATE USE -- See 2018 CNCPS, Pages 104, 105, 185, 205
                'FEED BACK ON NET AND ABSORBED AA'S IS HELPFUL SINCE NOT CURRENTLY COVERED BY SHEEP ANALYSIS --- See CNCPS Pages 114-121, Equations 14.1 - 14.11

                'MINERAL EQUATIONS FOR SHEEP - CALCIUM AND PHOSPHOROUS UPDATED --- MORE PARTICULARLY DEPENDANT ON MATURE WEIGHT  (UPDATED SEPTEMBER 5, 2013)
                Me._Ca_Req = (Me._ADG / 1000.0) * 6.75 * (Me._MSBW ^ 0.28) * (Me._FBW ^ (-0.28))
                ' ADG is divided by 1000 here, the same as for Ca. FBW must be above 0 for the
                ' power term.
                Me._P_Req = (Me._ADG / 1000.0) * (1.2 + (3.188 * (Me._MSBW ^ 0.28) * (Me._FBW ^ (-0.28))))
                Me._Mg_Req = 0.41 * (Me._ADG / 1000.0)
                Me._K_Req = 1.8 * (Me._ADG / 1000.0)
                Me._S_Req = 0.0
                Me._Na_Req = 1.1 * (Me._ADG / 1000.0)
                Me._Cl_Req = 0.8 * (Me._ADG / 1000.0)
                Me._Fe_Req = 0.055 * (Me._ADG)              'COMPENSATES FOR FACT THAT MATURE SHEEP HAVE MUCH MORE BLOOD/MUSCLE MASS
                Me._Zn_Req = 0.024 * (Me._ADG / 1000.0)     'COMPENSATES FOR FACT THAT MATURE SHEEP HAVE MUCH MORE BLOOD/MUSCLE MASS
                Me._Cu_Req = 0.00106 * (Me._ADG) 'IN SHEEP REQUIREMENTS 4 mg/Kg body
                Me._Mn_Req = 0.47 * (Me._ADG / 1000.0)      'COMPENSATES FOR LESS MUSCLE/BLOOD
                Me._Se_Req = 0.5 * (Me._ADG / 1000.0)
                Me._Co_Req = 0.0
                Me._I_Req = 0.0
                'VITAMINS
                Me._VitA_Req = 0.0      'NO INFO
                Me._VitD_Req = 108.0 * (Me._ADG / 100.0)
                Me._VitE_Req = 0.0      'NO INFO
            Else
                'ADG VARIABLES DERIVED FROM EXPERIMENT 4 WITH STEERS ON BARLEY-GRAIN DIETS AND EXPERIMENT 3 WITH WEANING GRAIN-BASED DIETS DURING GROWTH PERIOD (MEAtcGainConc ONLY AVAILABLE DATA)
                Me._Ca_Req = 11.0 * (Me._ADG / 1000.0)      'Based on data from Sebastian, et. al. (1995) - From Figure 2 (Kg/d ADG MEAtcGainConc = 11.5 (based on deposition of 0.016 Kg Ca/Kg ADG)
                Me._P_Req = 6.5 * (Me._ADG / 1000.0)        'Based on same set of data at varioous proportions of ADG with final point at 1.15 Kg/d and 6.442 g/d Retained P (126 day data)
                Me._Mg_Req = 0.4 * (Me._ADG / 1000.0)
                Me._K_Req = 2.4 * (Me._ADG / 1000.0)
                Me._S_Req = 0.0
                Me._Na_Req = 1.6 * (Me._ADG / 1000.0)
                Me._Cl_Req = 1.0 * (Me._ADG / 1000.0)
                Me._Fe_Req = 0.0
                Me._Zn_Req = 0.025 * (Me._ADG / 1000.0)
                Me._Cu_Req = 0.0
                Me._Mn_Req = 0.7 * (Me._ADG / 1000.0)
                Me._Se_Req = 0.5 * (Me._ADG / 1000.0)
                Me._Co_Req = 0.0
                Me._I_Req = 0.0
                'VITAMINS
                Me._VitA_Req = 0.0      'NO INFO
                Me._VitD_Req = 108.0 * (Me._ADG / 100.0)
                Me._VitE_Req = 0.0      'NO INFO
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads whatever outputs the last Evaluate left. Dictionary.Add throws on a repeated key, so
    ''' every new entry needs a unique name.
    ''' </summary>
    Public Function Export() As Dictionary(Of String, Single)
        Dim Definitions As New Dictionary(Of String, Single)
        'OUTPUTS
        Definitions.Add("RE_wo_Mammogenesis", Me.RE_wo_Mammogenesis)                        'Retained Energy Requirement W/O MAMMOGENESIS (Mcal/d)
        Definitions.Add("RE_Mammogenesis", Me.RE_Mammogenesis)                              'Retained Energy Requirement WITH ONLY MAMMOGENESIS (Mcal/d)
        Definitions.Add("RE", Me.RE)                                                        'Retained Energy Requirement (Mcal/d)
        Definitions.Add("kg", Me.kg)                                                        'Heat Generation (Efficiency of ME Conversion to NEg)
        Definitions.Add("MEng_Req", Me.MEng_Req)                                            'Dietary MEng Required for Growth (Mcal/d)
        Definitions.Add("NP_Req_wo_Mammogenesis", Me.NP_Req_wo_Mammogenesis)                'NP Requirement w/o MAMMOGENESIS (g/d)
        Definitions.Add("FractionalNP_Req", Me.FractionalNP_Req)                            'NP Requirement w/o MAMMOGENESIS (fraction of growing animal) -- OK 10/30/21
        Definitions.Add("NP_Req_Mammogenesis", Me.NP_Req_Mammogenesis)                      'NP Requirement due to ONLY MAMMOGENESIS (80 g/d  if produce milk -- otherwise 0.0 -- see documentation)
        Definitions.Add("NP_Req", Me.NP_Req)                                                'NP Requirement (g/d)
        Definitions.Add("NP_to_MP", Me.NP_to_MP)                                            'Ratio of Non Protein to Metabolizable Protein
        Definitions.Add("MP_Req", Me.MP_Req)                                                'Metabolizable Protein Requirement (g/d)
        Definitions.Add("ProteinInGainConc", Me.ProteinInGainConc)                          'Concentration of  (g CP in Gain)/Kg -- Initial development work
        'Net_AA_Req -- BY AA (x = 0 TO 9 -- MET,LYS,ARG,THR,LEU,ILE,VAL,HIS,PHE,TRP)
        Definitions.Add("Net_AA_Req_MET", Me.Net_AA_Req(0))
        Definitions.Add("Net_AA_Req_LYS", Me.Net_AA_Req(1))
        Definitions.Add("Net_AA_Req_ARG", Me.Net_AA_Req(2))
        Definitions.Add("Net_AA_Req_THR", Me.Net_AA_Req(3))
        Definitions.Add("Net_AA_Req_LEU", Me.Net_AA_Req(4))
        Definitions.Add("Net_AA_Req_ILE", Me.Net_AA_Req(5))
        Definitions.Add("Net_AA_Req_VAL", Me.Net_AA_Req(6))
        Definitions.Add("Net_AA_Req_HIS", Me.Net_AA_Req(7))
        Definitions.Add("Net_AA_Req_PHE", Me.Net_AA_Req(8))
        Definitions.Add("Net_AA_Req_TRP", Me.Net_AA_Req(9))
        'Abs_AA_Req -- BY AA (x = 0 TO 9 -- MET,LYS,ARG,THR,LEU,ILE,VAL,HIS,PHE,TRP)
        Definitions.Add("Abs_AA_Req_MET", Me.Abs_AA_Req(0))
        Definitions.Add("Abs_AA_Req_LYS", Me.Abs_AA_Req(1))
        Definitions.Add("Abs_AA_Req_ARG", Me.Abs_AA_Req(2))
        Definitions.Add("Abs_AA_Req_THR", Me.Abs_AA_Req(3))
        Definitions.Add("Abs_AA_Req_LEU", Me.Abs_AA_Req(4))
        Definitions.Add("Abs_AA_Req_ILE", Me.Abs_AA_Req(5))
        Definitions.Add("Abs_AA_Req_VAL", Me.Abs_AA_Req(6))
        Definitions.Add("Abs_AA_Req_HIS", Me.Abs_AA_Req(7))
        Definitions.Add("Abs_AA_Req_PHE", Me.Abs_AA_Req(8))
        Definitions.Add("Abs_AA_Req_TRP", Me.Abs_AA_Req(9))
        Definitions.Add("Ca_Req", Me.Ca_Req)                                                'Calcium Req (g/d)
        Definitions.Add("P_Req", Me.P_Req)                                                  'Phosphorus Req (g/d)
        Definitions.Add("Mg_Req", Me.Mg_Req)                                                'Magnesium Req (g/d)
        Definitions.Add("K_Req", Me.K_Req)                                                  'Potassium Req (g/d)
        Definitions.Add("S_Req", Me.S_Req)                                                  'Sulfur Req (g/d)
        Definitions.Add("Na_Req", Me.Na_Req)                                                'Sodium Req (g/d)
        Definitions.Add("Cl_Req", Me.Cl_Req)                                                'Chlorine Req (g/d)
        Definitions.Add("Fe_Req", Me.Fe_Req)                                                'Iron Req (mg/d)
        Definitions.Add("Zn_Req", Me.Zn_Req)                                                'Zinc Req (mg/d)
        Definitions.Add("Cu_Req", Me.Cu_Req)                                                'Copper Req (mg/d)
        Definitions.Add("Mn_Req", Me.Mn_Req)                                                'Manganese Req (mg/d)
        Definitions.Add("Se_Req", Me.Se_Req)                                                'Selenium Req (mg/d)
        Definitions.Add("Co_Req", Me.Co_Req)                                                'Cobalt Req (mg/d)
        Definitions.Add("I_Req", Me.I_Req)                                                  'Iodine Req (mg/d)
        Definitions.Add("VitA_Req", Me.VitA_Req)                                            'Vitamin A Req (IU/d)
        Definitions.Add("VitD_Req", Me.VitD_Req)                                            'Vitamin D Req (IU/d)
        Definitions.Add("VitE_Req", Me.VitE_Req)                                            'Vitamin E Req (IU/d)

        Export = Definitions
    End Function

#End Region

End Class
