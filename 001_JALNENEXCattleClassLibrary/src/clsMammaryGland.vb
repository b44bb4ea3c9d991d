''' <summary>
''' Computes the lactation outputs of one animal from its stored inputs: a Wood's lactation curve
''' yield, fat- and energy-corrected milk, net and metabolizable energy and protein needs,
''' amino-acid needs, and mineral and vitamin factorials. The constructors, Update and the setters
''' fill private input fields; Evaluate reads them and overwrites the output fields that the
''' read-only properties and Export report. Only the Misc_Settings setter and Misc_Settings_Append
''' run Evaluate themselves, so after construction or Update the caller must call Evaluate before
''' reading outputs. Cattle have an age cutoff and an April2016 formula switch; other species use
''' sheep or goat constants.
''' </summary>
Public Class clsMammaryGland

    'Section: Class variables ######################################################################
#Region "Class variables"
    Private _Species As String
    Private _Breed As String
    Private _IsDairyBreed As Boolean
    ''' <summary>
    ''' Body weight is read only by the dairy cattle iodine factorial; no other calculation uses it.
    ''' </summary>
    Private _FBW As Single

    ''' <summary>
    ''' Daily milk yield from the caller; Evaluate copies it into MilkProduction, and every
    ''' requirement scales with it rather than with the Wood's-curve yield.
    ''' </summary>
    Private _InputtedMilk As Single
    Private _InputtedMilkFat As Single
    Private _InputtedMilkTrueProtein As Single
    ''' <summary>
    ''' Lactose percentage, read only by the two dairy cattle NE formulas.
    ''' </summary>
    Private _MilkLactose As Single
    Private _PeakMilkWeek As Single
    ''' <summary>
    ''' Integer scale that sets PKYD as (0.125 * RelativeMilkProd + 0.375) * BreedPeakMilk, so 1
    ''' gives half, 5 the full and 9 one and a half times the breed peak.
    ''' </summary>
    Private _RelativeMilkProd As Integer
    Private _BreedPeakMilk As Single
    Private _BreedMilkFat As Single
    Private _BreedMilkProtein As Single

    ''' <summary>
    ''' Point on the lactation curve at which Evaluate reads the Wood's model; RawMilk reaches its
    ''' maximum, equal to PKYD, when WOL equals PeakMilkWeek.
    ''' </summary>
    Private _WOL As Single
    ''' <summary>
    ''' Cattle below 15 get every output zeroed; from 15 to below 24, and from 24 to below 36, the
    ''' curve yield is scaled by BeefMilk24 and BeefMilk36 respectively.
    ''' </summary>
    Private _Age As Integer
    Private _BeefMilk24 As Single
    Private _BeefMilk36 As Single

    ''' <summary>
    ''' Cattle divide NE_Req and NP_Req by these ratios to get MEng_Req and MP_Req, and a ratio of
    ''' zero or less yields zero; sheep and goats use fixed ratios and ignore these.
    ''' </summary>
    Private _NELtoMEL As Single
    Private _NPLtoMPL As Single
    ''' <summary>
    ''' Each array has eleven slots (0 to 10), but Evaluate and Export use only 0 to 9. AA_Milk
    ''' scales NP_Req into each net amino-acid need, and AA_Lact_Eff divides that into the absorbed
    ''' need.
    ''' </summary>
    Private _AA_Milk(10) As Single
    Private _AA_Lact_Eff(10) As Single

    ''' <summary>
    ''' Free text searched for the April2016 marker on the cattle path; Evaluate calls Contains on
    ''' it, so it must not be Nothing when cattle aged 15 or more are evaluated.
    ''' </summary>
    Private _Misc_Settings As String
#End Region


    'Section: Class Properties ######################################################################
#Region "Class Properties"

    Public Property Species As String
        Get
            Return _Species
        End Get
        Set(value As String)
            _Species = value
        End Set
    End Property

    Public Property Breed As String
        Get
            Return _Breed
        End Get
        Set(value As String)
            _Breed = value
        End Set
    End Property

    Public Property IsDairyBreed As Boolean
        Get
            Return _IsDairyBreed
        End Get
        Set(value As Boolean)
            _IsDairyBreed = value
        End Set
    End Property

    Public Property FBW As Single
        Get
            Return _FBW
        End Get
        Set(value As Single)
            _FBW = value
        End Set
    End Property

    Public Property InputtedMilk As Single
        Get
            Return _InputtedMilk
        End Get
        Set(value As Single)
            _InputtedMilk = value
        End Set
    End Property

    Public Property InputtedMilkFat As Single
        Get
            Return _InputtedMilkFat
        End Get
        Set(value As Single)
            _InputtedMilkFat = value
        End Set
    End Property

    Public Property InputtedMilkTrueProtein As Single
        Get
            Return _InputtedMilkTrueProtein
        End Get
        Set(value As Single)
            _InputtedMilkTrueProtein = value
        End Set
    End Property

    Public Property MilkLactose As Single
        Get
            Return _MilkLactose
        End Get
        Set(value As Single)
            _MilkLactose = value
        End Set
    End Property

    Public Property PeakMilkWeek As Single
        Get
            Return _PeakMilkWeek
        End Get
        Set(value As Single)
            _PeakMilkWeek = value
        End Set
    End Property

    Public Property RelativeMilkProd As Integer
        Get
            Return _RelativeMilkProd
        End Get
        Set(value As Integer)
            _RelativeMilkProd = value
        End Set
    End Property

    Public Property BreedPeakMilk As Single
        Get
            Return _BreedPeakMilk
        End Get
        Set(value As Single)
            _BreedPeakMilk = value
        End Set
    End Property

    Public Property BreedMilkFat As Single
        Get
            Return _BreedMilkFat
        End Get
        Set(value As Single)
            _BreedMilkFat = value
        End Set
    End Property

    Public Property BreedMilkProtein As Single
        Get
            Return _BreedMilkProtein
        End Get
        Set(value As Single)
            _BreedMilkProtein = value
        End Set
    End Property

    Public Property WOL As Single
        Get
            Return _WOL
        End Get
        Set(value As Single)
            _WOL = value
        End Set
    End Property

    Public Property Age As Integer
        Get
            Return _Age
        End Get
        Set(value As Integer)
            _Age = value
        End Set
    End Property

    Public Property BeefMilk24 As Single
        Get
            Return _BeefMilk24
        End Get
        Set(value As Single)
            _BeefMilk24 = value
        End Set
    End Property

    Public Property BeefMilk36 As Single
        Get
            Return _BeefMilk36
        End Get
        Set(value As Single)
            _BeefMilk36 = value
        End Set
    End Property

    Public Property NELtoMEL As Single
        Get
            Return _NELtoMEL
        End Get
        Set(value As Single)
            _NELtoMEL = value
        End Set
    End Property

    Public Property NPLtoMPL As Single
        Get
            Return _NPLtoMPL
        End Get
        Set(value As Single)
            _NPLtoMPL = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the internal array itself, so writes through the returned reference change this
    ''' object's inputs. The setter copies element by element, converting each to Single; a source
    ''' longer than 11 raises IndexOutOfRangeException, and a shorter one leaves the remaining slots
    ''' unchanged.
    ''' </summary>
    Public Property AA_Milk As Array
        Get
            Return _AA_Milk
        End Get
        Set(value As Array)
            For i = 0 To value.Length - 1 Step 1
                _AA_Milk(i) = CType(value(i), Single)
            Next
        End Set
    End Property

    ''' <summary>
    ''' Indexed access to the same array; valid indices are 0 to 10.
    ''' </summary>
    Public Property AA_Milk(AA As Integer) As Single
        Get
            Return _AA_Milk(AA)
        End Get
        Set(value As Single)
            _AA_Milk(AA) = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same copy rules as AA_Milk: at most 11 source elements, and slots beyond the
    ''' source length keep their old values.
    ''' </summary>
    Public Property AA_Lact_Eff As Array
        Get
            Return _AA_Lact_Eff
        End Get
        Set(value As Array)
            For i = 0 To value.Length - 1 Step 1
                _AA_Lact_Eff(i) = CType(value(i), Single)
            Next
        End Set
    End Property

    Public Property AA_Lact_Eff(AA As Integer) As Single
        Get
            Return _AA_Lact_Eff(AA)
        End Get
        Set(value As Single)
            _AA_Lact_Eff(AA) = value
        End Set
    End Property

    Public Property Misc_Settings As String
        Get
            Return _Misc_Settings
        End Get
        Set(value As String)
            _Misc_Settings = value
            ' Setting the text immediately reruns Evaluate, so outputs follow the new marker at
            ' once; none of the other setters has this side effect.
            Evaluate()
        End Set
    End Property

    ''' <summary>
    ''' Adds a setting after a " | " separator and reruns Evaluate; because Contains is used, the
    ''' marker is still found wherever it sits in the accumulated text.
    ''' </summary>
    Public Sub Misc_Settings_Append(value As String)
        _Misc_Settings += " | " & value
        Evaluate()
    End Sub

#End Region


    'Section: New Variables ######################################################################
#Region "New Variables"

    ''' <summary>
    ''' These are the Wood's curve parameters: K is the inverse of the peak week, PKYD the adjusted
    ''' peak yield, and A the scale that puts the curve's maximum at PKYD.
    ''' </summary>
    Private _K As Single
    Private _PKYD As Single
    Private _A As Single

    ''' <summary>
    ''' RawMilk is the curve yield at WOL, and AgeAdjMilk is its age-scaled form; both are reported
    ''' only, since the requirements use InputtedMilk.
    ''' </summary>
    Private _RawMilk As Single
    Private _AgeAdjMilk As Single

    Private _MilkFat As Single
    Private _MilkTrueProtein As Single

    ''' <summary>
    ''' Holds the inputted yield, the 4% fat-corrected yield and the energy-corrected yield; only
    ''' the cattle path sets Energy_Corrected_Milk.
    ''' </summary>
    Private _MilkProduction As Single
    Private _Fat_Corrected_Milk As Single
    Private _Energy_Corrected_Milk As Single

    ''' <summary>
    ''' NE and NP are net needs, and MEng and MP are metabolizable needs; the two Conc fields divide
    ''' those by MilkProduction, with MP first converted from grams to kilograms.
    ''' </summary>
    Private _NE_Req As Single
    Private _NP_Req As Single
    Private _MEng_Req As Single
    Private _MP_Req As Single
    Private _Milk_MEng_Conc As Single
    Private _Milk_MP_Conc As Single

    ''' <summary>
    ''' Slots 0 to 9 are filled, and index 10 is never written; Export labels them MET, LYS, ARG,
    ''' THR, LEU, ILE, VAL, HIS, PHE and TRP. MilkPerAA holds milk per absorbed MET and LYS in slots
    ''' 0 and 1; slot 2 is never written.
    ''' </summary>
    Private _NET_AA_Req(10) As Single
    Private _ABS_AA_Req(10) As Single
    Private _MilkPerAA(2) As Single

    ''' <summary>
    ''' Mineral and vitamin needs; their units differ by branch, as the inline comments in Evaluate
    ''' mark.
    ''' </summary>
    Private _Ca_Req As Single
    Private _P_Req As Single
    Private _Mg_Req As Single
    Private _K_Req As Single
    Private _S_Req As Single
    Private _Na_Req As Single
    Private _Cl_Req As Single
    Private _Fe_Req As Single
    Private _Zn_Req As Single
    Private _Cu_Req As Single
    Private _Mn_Req As Single
    Private _Se_Req As Single
    Private _Co_Req As Single
    Private _I_Req As Single
    Private _VitA_Req As Single
    Private _VitD_Req As Single
    Private _VitE_Req As Single

#End Region

    'Section: New Output Properties ######################################################################
#Region "New Output Properties"

    Public ReadOnly Property K As Single
        Get
            Return _K
        End Get
    End Property

    Public ReadOnly Property PKYD As Single
        Get
            Return _PKYD
        End Get
    End Property

    Public ReadOnly Property A As Single
        Get
            Return _A
        End Get
    End Property

    Public ReadOnly Property RawMilk As Single
        Get
            Return _RawMilk
        End Get
    End Property

    Public ReadOnly Property AgeAdjMilk As Single
        Get
            Return _AgeAdjMilk
        End Get
    End Property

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
            Return _MilkProduction
        End Get
    End Property

    Public ReadOnly Property Fat_Corrected_Milk As Single
        Get
            Return _Fat_Corrected_Milk
        End Get
    End Property

    Public ReadOnly Property Energy_Corrected_Milk As Single
        Get
            Return _Energy_Corrected_Milk
        End Get
    End Property

    Public ReadOnly Property NE_Req As Single
        Get
            Return _NE_Req
        End Get
    End Property

    Public ReadOnly Property NP_Req As Single
        Get
            Return _NP_Req
        End Get
    End Property

    Public ReadOnly Property MEng_Req As Single
        Get
            Return _MEng_Req
        End Get
    End Property

    Public ReadOnly Property MP_Req As Single
        Get
            Return _MP_Req
        End Get
    End Property

    Public ReadOnly Property Milk_MEng_Conc As Single
        Get
            Return _Milk_MEng_Conc
        End Get
    End Property

    Public ReadOnly Property Milk_MP_Conc As Single
        Get
            Return _Milk_MP_Conc
        End Get
    End Property

    ''' <summary>
    ''' Indices 0 to 10 are valid for the amino-acid arrays and 0 to 2 for MilkPerAA; anything else
    ''' raises IndexOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property NET_AA_Req(X As Integer) As Single
        Get
            Return _NET_AA_Req(X)
        End Get
    End Property

    Public ReadOnly Property ABS_AA_Req(X As Integer) As Single
        Get
            Return _ABS_AA_Req(X)
        End Get
    End Property

    Public ReadOnly Property MilkPerAA(X As Integer) As Single
        Get
            Return _MilkPerAA(X)
        End Get
    End Property

    ''' <summary>
    ''' The Array forms return the internal arrays, so a caller writing into them alters the outputs
    ''' until the next Evaluate.
    ''' </summary>
    Public ReadOnly Property NET_AA_Req As Array
        Get
            Return _NET_AA_Req
        End Get
    End Property

    Public ReadOnly Property ABS_AA_Req As Array
        Get
            Return _ABS_AA_Req
        End Get
    End Property

    Public ReadOnly Property MilkPerAA As Array
        Get
            Return _MilkPerAA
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

#End Region


    'Section: Class New Sub ######################################################################
#Region "Class New Sub"


    ''' <summary>
    ''' Stores every input but computes nothing, so outputs stay zero until Evaluate runs.
    ''' AA_Lact_Eff must have at least as many elements as AA_Milk, and neither may exceed 11.
    ''' </summary>
    Sub New(Species As String,
            Breed As String,
            IsDairyBreed As Boolean,
            FBW As Single,
            InputtedMilk As Single,
            InputtedMilkFat As Single,
            InputtedMilkTrueProtein As Single,
            MilkLactose As Single,
            PeakMilkWeek As Single,
            RelativeMilkProd As Integer,
            BreedPeakMilk As Single,
            BreedMilkFat As Single,
            BreedMilkProtein As Single,
            WOL As Single,
            Age As Single,
            NELtoMEL As Single,
            NPLtoMPL As Single,
            AA_Milk() As Single,
            AA_Lact_Eff() As Single,
            BeefMilk24 As Single,
            BeefMilk36 As Single,
            Misc_Settings As String)
        _Species = Species
        _Breed = Breed
        _IsDairyBreed = IsDairyBreed
        _FBW = FBW
        _InputtedMilk = InputtedMilk
        _InputtedMilkFat = InputtedMilkFat
        _InputtedMilkTrueProtein = InputtedMilkTrueProtein
        _MilkLactose = MilkLactose
        _PeakMilkWeek = PeakMilkWeek
        _RelativeMilkProd = RelativeMilkProd
        _BreedPeakMilk = BreedPeakMilk
        _BreedMilkFat = BreedMilkFat
        _BreedMilkProtein = BreedMilkProtein
        _WOL = WOL
        ' Age arrives as Single but is stored as Integer, so VB's narrowing conversion rounds it,
        ' with halves going to the even integer: 23.5 becomes 24 and 22.5 becomes 22.
        _Age = Age
        _NELtoMEL = NELtoMEL
        _NPLtoMPL = NPLtoMPL
        For i = 0 To AA_Milk.Length - 1 Step 1
            _AA_Milk(i) = AA_Milk(i)
            _AA_Lact_Eff(i) = AA_Lact_Eff(i)
        Next
        _BeefMilk24 = BeefMilk24
        _BeefMilk36 = BeefMilk36
        _Misc_Settings = Misc_Settings
    End Sub

    ''' <summary>
    ''' Copies only the inputs of another instance, so the new object's outputs stay zero until
    ''' Evaluate is called on it. The amino-acid values are copied element by element, so the two
    ''' objects do not share arrays.
    ''' </summary>
    Sub New(ExistingMG As clsMammaryGland)
        With ExistingMG
            _Species = .Species
            _Breed = .Breed
            _IsDairyBreed = .IsDairyBreed
            _FBW = .FBW

            _InputtedMilk = .InputtedMilk
            _InputtedMilkFat = .InputtedMilkFat
            _InputtedMilkTrueProtein = .InputtedMilkTrueProtein
            _MilkLactose = .MilkLactose
            _PeakMilkWeek = .PeakMilkWeek
            _RelativeMilkProd = .RelativeMilkProd
            _BreedPeakMilk = .BreedPeakMilk
            _BreedMilkFat = .BreedMilkFat
            _BreedMilkProtein = .BreedMilkProtein
            _WOL = .WOL
            _Age = .Age
            _NELtoMEL = .NELtoMEL
            _NPLtoMPL = .NPLtoMPL

            ' The source arrays always have 11 slots, so every slot is copied through the indexed
            ' properties.
            For i As Integer = 0 To .AA_Milk.Length - 1 Step 1
                _AA_Milk(i) = .AA_Milk(i)
                _AA_Lact_Eff(i) = .AA_Lact_Eff(i)
            Next

            _BeefMilk24 = .BeefMilk24
            _BeefMilk36 = .BeefMilk36
            _Misc_Settings = .Misc_Settings
        End With
    End Sub

#End Region


    'Section: Class Update Sub ######################################################################
#Region "Class Update Sub"


    ''' <summary>
    ''' Replaces every input except Misc_Settings and does not run Evaluate, so the caller must call
    ''' it afterwards to refresh outputs. The array-length rules of the constructor apply here too.
    ''' </summary>
    Sub Update(Species As String,
               Breed As String,
               IsDairyBreed As Boolean,
               FBW As Single,
               InputtedMilk As Single,
               InputtedMilkFat As Single,
               InputtedMilkTrueProtein As Single,
               MilkLactose As Single,
               PeakMilkWeek As Single,
               RelativeMilkProd As Integer,
               BreedPeakMilk As Single,
               BreedMilkFat As Single,
               BreedMilkProtein As Single,
               WOL As Single,
               Age As Single,
               NELtoMEL As Single,
               NPLtoMPL As Single,
               AAMilk() As Single,
               AALactEff() As Single,
               BeefMilk24 As Single,
               BeefMilk36 As Single)

        _Species = Species
        _Breed = Breed
        _IsDairyBreed = IsDairyBreed
        _FBW = FBW
        _InputtedMilk = InputtedMilk
        _InputtedMilkFat = InputtedMilkFat
        _InputtedMilkTrueProtein = InputtedMilkTrueProtein
        _MilkLactose = MilkLactose
        _PeakMilkWeek = PeakMilkWeek
        _RelativeMilkProd = RelativeMilkProd
        _BreedPeakMilk = BreedPeakMilk
        _BreedMilkFat = BreedMilkFat
        _BreedMilkProtein = BreedMilkProtein
        _WOL = WOL
        _Age = Age
        _NELtoMEL = NELtoMEL
        _NPLtoMPL = NPLtoMPL
        ' Writes through the indexed properties into the existing arrays rather than replacing
        ' them, so references obtained earlier from the Array getters see the new values.
        For i = 0 To AAMilk.Length - 1 Step 1
            AA_Milk(i) = AAMilk(i)
            AA_Lact_Eff(i) = AALactEff(i)
        Next
        _BeefMilk24 = BeefMilk24
        _BeefMilk36 = BeefMilk36
    End Sub

#End Region


    'Section: Class Evaluate Sub ######################################################################
#Region "Class Evaluate Sub"

    ''' <summary>
    ''' Recomputes the outputs in a fixed order: curve and corrected milk, energy and protein needs,
    ''' metabolizable conversions, per-kilogram concentrations, amino acids, then minerals. Each
    ''' step reads fields set by earlier ones, so the order matters.
    ''' </summary>
    Sub Evaluate()

        'The Cattle Section of the code #############################################################################
        If Species = "Cattle" Then

            'First we will form an exit point for animals too young to lactate
            If _Age < 15 Then
                ' This exit zeroes every output, including MilkFat, MilkTrueProtein,
                ' Fat_Corrected_Milk and Energy_Corrected_Milk.
                _MilkFat = 0
                _MilkTrueProtein = 0
                _Fat_Corrected_Milk = 0
                _Energy_Corrected_Milk = 0
                _K = 0
                _PKYD = 0
                _A = 0

                _RawMilk = 0
                _AgeAdjMilk = 0

                _MilkProduction = 0
                _NE_Req = 0
                _NP_Req = 0

                _MEng_Req = 0
                _MP_Req = 0
                _Milk_MEng_Conc = 0
                _Milk_MP_Conc = 0

                ' Only slots 0 to 9 and MilkPerAA 0 and 1 are reset, which are the same slots the
                ' main path fills.
                For i = 0 To 9 Step 1
                    _NET_AA_Req(i) = 0
                    _ABS_AA_Req(i) = 0
                Next
                _MilkPerAA(0) = 0
                _MilkPerAA(1) = 0

                _Ca_Req = 0
                _P_Req = 0
                _Mg_Req = 0
                _K_Req = 0
                _S_Req = 0
                _Na_Req = 0
                _Cl_Req = 0
                _Fe_Req = 0
                _Zn_Req = 0
                _Cu_Req = 0
                _Mn_Req = 0
                _Se_Req = 0
                _Co_Req = 0
                _I_Req = 0
                _VitA_Req = 0
                _VitD_Req = 0
                _VitE_Req = 0

                Exit Sub
            End If

            'Next we will find the rate of decline of milk production after the week of peak milk production (MP) #####
            If _PeakMilkWeek > 0 Then
                ' A PeakMilkWeek of 8 gives K = 0.125; a zero or negative week sets K to 0, which
                ' in turn forces A and RawMilk to 0.
                _K = 1 / _PeakMilkWeek
            Else
                _K = 0
            End If

            'Next we adjust the breed peak milk #######################
            'This adjusts for the fact that higher producers have a higher peak relative to body weight
            _PKYD = (0.125 * _RelativeMilkProd + 0.375) * _BreedPeakMilk

            'Now calculate the A in Wood's model (A = 1 / (PKYD * K * EXP(1)))
            If _PKYD > 0 And _K > 0 Then
                ' With PeakMilkWeek 8 and PKYD 10, A = 1 / (10 * 0.125 * 2.718) ≈ 0.294; this
                ' choice puts the curve's peak at WOL = 1/K, with yield PKYD.
                _A = 1 / (_PKYD * _K * Math.Exp(1))
            Else
                _A = 0
            End If

            'Now calculate the unadjusted milk yield from Wood's model - MY = WOL / (A * EXP(K * WOL))
            'At this point milk yield has units of kg/d
            If _A > 0 Then
                ' Continuing the example, WOL 8 gives 8 / (0.294 * e) ≈ 10, the peak, while WOL 16
                ' gives 16 / (0.294 * e^2) ≈ 7.4, the decline after the peak.
                _RawMilk = _WOL / (_A * Math.Exp(_WOL * _K))
            Else
                _RawMilk = 0
            End If

            'Finally we adjust milk yield for young animals on an age basis
            If Age < 24 Then
                ' The under-15 exit has already run, so this band covers ages 15 to 23; for
                ' example, BeefMilk24 0.75 and RawMilk 10 give 7.5.
                _AgeAdjMilk = _BeefMilk24 * _RawMilk
            ElseIf Age < 36 Then
                _AgeAdjMilk = _BeefMilk36 * _RawMilk
            Else
                _AgeAdjMilk = _RawMilk
            End If

            ' From here on, requirements use the caller's inputted yield and composition, not
            ' RawMilk or AgeAdjMilk.
            _MilkProduction = _InputtedMilk
            _MilkFat = _InputtedMilkFat
            _MilkTrueProtein = _InputtedMilkTrueProtein

            ' 30 kg at 4% fat gives 0.4 * 30 + 15 * 30 * 0.04 = 12 + 18 = 30, so milk already at
            ' 4% fat is unchanged.
            _Fat_Corrected_Milk = 0.4 * _MilkProduction + 15 * _MilkProduction * (_MilkFat / 100)

            ' The April2016 marker selects a pound-based ECM, and since 2.205 * 0.454 ≈ 1.001 the
            ' round trip barely changes the scale. For 30 kg at 4% fat and 3% protein it gives ≈
            ' 32.3, against ≈ 31.8 from the default formula.
            If Misc_Settings.Contains("April2016") Then
                'In this section, we convert kg to lbs then back to kg.
                'Modified base code:  10 June 2014
                Dim _Milk_Prod_lb As Single
                _Milk_Prod_lb = 2.205 * _MilkProduction
                _Energy_Corrected_Milk = (0.327 * _Milk_Prod_lb + 12.95 * (_MilkFat / 100 * _Milk_Prod_lb) + 7.65 * (_MilkTrueProtein / 100 * _Milk_Prod_lb)) * 0.454
            Else
                _Energy_Corrected_Milk = _MilkProduction * (0.327 + 7.2 * (_MilkTrueProtein / 100) + 12.95 * (_MilkFat / 100))
            End If


            'Energy Requirements ######################################################################################
            If Misc_Settings.Contains("April2016") Then
                If IsDairyBreed Then
                    ' Under April2016, dairy NE takes lactose directly while fat and protein enter
                    ' only through ECM; beef breeds use a flat 0.6879 per unit of ECM.
                    _NE_Req = (0.5016016129032258 + 0.0395 * _MilkLactose) * _Energy_Corrected_Milk
                Else
                    _NE_Req = 0.6879 * _Energy_Corrected_Milk
                End If
            Else
                If IsDairyBreed Then
                    ' 4% fat, 3% protein and 4.8% lactose give 0.3716 + 0.1765 + 0.1896 ≈ 0.738
                    ' per kg, so 30 kg needs ≈ 22.1.
                    _NE_Req = (0.0929 * _MilkFat + 0.0547 * (_MilkTrueProtein / 0.93) + 0.0395 * _MilkLactose) * _MilkProduction
                Else
                    _NE_Req = (0.3512 + 0.0962 * _MilkFat) * _MilkProduction

                End If
            End If

            'Net Protein Requirements ######################################################################################
            If Misc_Settings.Contains("April2016") Then
                ' Under April2016 the protein need treats milk as 3% protein on an ECM basis, so
                ' ECM 32.3 gives ≈ 968. Otherwise, 30 kg at 3% gives 10 * 30 * 3 = 900, which is
                ' grams, since kilograms times percent times 10 gives grams.
                _NP_Req = 10 * _Energy_Corrected_Milk * 3
            Else
                _NP_Req = 10 * _MilkProduction * _MilkTrueProtein
            End If

            'Convert the net energy and protein requirements to metabolizable requirements  #####################################################################
            If _NELtoMEL > 0 Then
                ' Converts net to metabolizable need; for example, NE 22.1 with NELtoMEL 0.64
                ' gives ≈ 34.5.
                _MEng_Req = _NE_Req / _NELtoMEL
            Else
                _MEng_Req = 0
            End If
            If _NPLtoMPL > 0 Then
                _MP_Req = _NP_Req / _NPLtoMPL
            Else
                _MP_Req = 0
            End If

            ' This part of the code provides the per kg milk based feeding standards
            If _MEng_Req > 0 Then
                ' The > 0 guard also covers a zero yield, since every requirement formula above
                ' scales with MilkProduction and is then zero.
                _Milk_MEng_Conc = _MEng_Req / _MilkProduction
            Else
                _Milk_MEng_Conc = 0
            End If

            If _MP_Req > 0 Then
                ' MP_Req is in grams, so dividing by 1000 gives kilograms per kilogram of milk:
                ' 900 g / 0.64 ≈ 1406 g, spread over 30 kg, gives ≈ 0.047.
                _Milk_MP_Conc = _MP_Req / 1000 / _MilkProduction
            Else
                _Milk_MP_Conc = 0
            End If

            'Run a flow thru calculator to find the absolute AA requirement
            For i = 0 To 9 Step 1
                ' NP 900 with a milk share of 0.03 and an efficiency of 0.6 gives 27 net and 45
                ' absorbed; an efficiency of zero or less yields 0 instead of an infinite Single.
                _NET_AA_Req(i) = _NP_Req * CSng(_AA_Milk(i))
                If _AA_Lact_Eff(i) > 0 Then
                    _ABS_AA_Req(i) = _NET_AA_Req(i) / CSng(_AA_Lact_Eff(i))
                Else
                    _ABS_AA_Req(i) = 0
                End If
            Next

            ' Only MET and LYS get milk per unit of absorbed amino acid; in the example, 30 kg
            ' over 45 gives ≈ 0.67.
            For i = 0 To 1 Step 1
                If _ABS_AA_Req(i) > 0 Then
                    _MilkPerAA(i) = _MilkProduction / _ABS_AA_Req(i)
                Else
                    _MilkPerAA(i) = 0
                End If
            Next

            '######################################################################################################################
            ''File specific to the Cattle Section of the code
            'This part of the code returns the minerals if the animal is a lactating dairy cow or buffalo
            If _IsDairyBreed Then
                'Top part of the code sets FCM
                Dim _FCM As Single
                ' Gives the same value as Fat_Corrected_Milk; every dairy mineral factor
                ' multiplies it.
                _FCM = 0.4 * _MilkProduction + 15 * _MilkProduction * (_MilkFat / 100)

                'This part of the code sets the factorials for calcium by breed ##
                Dim _CaFactor As Single

                ' Holstein and Shorthorn get 1.22, Jersey 1.45, and any other breed name 1.37; a
                ' Jersey with FCM 30 therefore needs 43.5.
                Select Case Breed
                    Case "Holstein", "Shorthorn"
                        _CaFactor = 1.22
                    Case "Jersey"
                        _CaFactor = 1.45
                    Case Else
                        _CaFactor = 1.37
                End Select

                _Ca_Req = _CaFactor * _FCM              'mg
                _P_Req = 0.9 * _FCM                     'mg
                _Mg_Req = 0.15 * _FCM                   'mg
                _K_Req = 1.5 * _FCM                     'mg
                _S_Req = 0                              'mg
                _Na_Req = 0.63 * _FCM                   'mg
                _Cl_Req = 1.15 * _FCM                   'mg
                _Fe_Req = 1.0 * _FCM                    'mg
                _Zn_Req = 4.0 * _FCM                    'mg
                _Cu_Req = 0.15 * _FCM                   'mg
                _Mn_Req = 0.03 * _FCM                   'mg
                _Se_Req = 0                             'mg
                _Co_Req = 0                             'mg

                ' Iodine follows body weight, not milk, but is given only while FCM is positive:
                ' FBW 600 gives 1.5 * 6 = 9, and a zero FCM or FBW gives 0.
                If _FCM > 0 Then
                    If _FBW > 0 Then
                        _I_Req = 1.5 * (_FBW / 100)             'mg
                    Else
                        _I_Req = 0
                    End If
                Else
                    _I_Req = 0
                End If

                _VitA_Req = 0                              'mg
                _VitD_Req = 0                           'mg
                _VitE_Req = 0                           'mg

            Else 'This portion of the code returns the minerals if the animal is a beef breed
                ' Beef breeds scale only calcium and phosphorus with yield: 8 kg gives Ca 1.23 * 8
                ' / 0.5 = 19.68 and P 0.95 * 8 / 0.68 ≈ 11.18, and every other entry is zero.
                _Ca_Req = 1.23 * _MilkProduction / 0.5            'g
                _P_Req = 0.95 * _MilkProduction / 0.68            'g
                _Mg_Req = 0                                    'g
                _K_Req = 0                                     'g
                _S_Req = 0                                     'g
                _Na_Req = 0                                    'g
                _Cl_Req = 0                                    'g
                _Fe_Req = 0                                    'g
                _Zn_Req = 0                                    'g
                _Cu_Req = 0                                    'g
                _Mn_Req = 0                                    'g
                _Se_Req = 0                                    'g
                _Co_Req = 0                                    'g
                _I_Req = 0                                     'ug
                _VitA_Req = 0                               'IU
                _VitD_Req = 0                                  'IU
                _VitE_Req = 0                              'mg
            End If

        Else 'The non-cattle portion of the code ###################################################################################

            'The Sheep and Goat portion of the code ################################################################################
            'Constant for all species
            _MilkProduction = _InputtedMilk
            ' Any species other than Cattle arrives here with no age check; K, PKYD, A, RawMilk,
            ' AgeAdjMilk and Energy_Corrected_Milk are not set on this path and keep their earlier
            ' values.
            _MilkFat = _InputtedMilkFat
            _MilkTrueProtein = _InputtedMilkTrueProtein
            _Fat_Corrected_Milk = 0.4 * _MilkProduction + 15 * _MilkProduction * (_MilkFat / 100)


            'Sheep Energy #########################################################################################################
            'Sheep Energy, NE Requirement (Mcal/d)= (251.73 + (89.64 * %Fat) + (37.85 * %TrueProtein))*Milk(kg)/1000
            If Species = "Sheep" Then
                ' Protein is divided by 0.95 before weighting: 2 kg at 6% fat and 5% protein gives
                ' (251.73 + 537.84 + 199.21) * 2 / 1000 ≈ 1.98.
                _NE_Req = (251.73 + 89.64 * _MilkFat + 37.85 * (_MilkTrueProtein / 0.95)) * _MilkProduction / 1000
                ' Both sheep and goats use a fixed 0.64 here; NELtoMEL is read only on the cattle
                ' path.
                _MEng_Req = _NE_Req / 0.64
            Else
                ' Any species other than Sheep uses these goat coefficients, with protein divided
                ' by 0.92.
                _NE_Req = (289.72 + 71.93 * _MilkFat + 48.28 * (_MilkTrueProtein / 0.92)) * _MilkProduction / 1000
                _MEng_Req = _NE_Req / 0.64
            End If

            'Sheep and Goat Metabolizable Protein Requirements
            If Species = "Sheep" Then
                ' NP is the same formula for both; only the fixed conversion differs, 0.58 for
                ' sheep and 0.64 otherwise, and NPLtoMPL is ignored. 2 kg at 5% gives 100 g NP and
                ' ≈ 172 g MP for sheep.
                _NP_Req = 10 * _MilkTrueProtein * _MilkProduction
                _MP_Req = _NP_Req / 0.58               'grams
            Else
                _NP_Req = 10 * _MilkTrueProtein * _MilkProduction
                _MP_Req = _NP_Req / 0.64               'grams
            End If


            'This part of the code provides the per kg milk based feeding standards

            If _MEng_Req > 0 Then
                _Milk_MEng_Conc = _MEng_Req / _MilkProduction
            Else
                _Milk_MEng_Conc = 0
            End If

            If _MP_Req > 0 Then
                _Milk_MP_Conc = _MP_Req / 1000 / _MilkProduction
            Else
                _Milk_MP_Conc = 0
            End If

            'Run a flow thru calculator to find the absolute AA requirement
            For i = 0 To 9 Step 1
                ' Follows the same amino-acid flow as the cattle branch, driven by the sheep or
                ' goat NP_Req.
                _NET_AA_Req(i) = _NP_Req * CSng(_AA_Milk(i))
                If _AA_Lact_Eff(i) > 0 Then
                    _ABS_AA_Req(i) = _NET_AA_Req(i) / CSng(_AA_Lact_Eff(i))
                Else
                    _ABS_AA_Req(i) = 0
                End If
            Next

            For i = 0 To 1 Step 1
                If _ABS_AA_Req(i) > 0 Then
                    _MilkPerAA(i) = _MilkProduction / _ABS_AA_Req(i)
                Else
                    _MilkPerAA(i) = 0
                End If
            Next

            ' Sheep and goat factorials scale directly with MilkProduction: 2 kg gives sheep Ca
            ' 3.2 and goat Ca 2.8, and both get VitD 760 per kg.
            If Species = "Sheep" Then
                ' This part of the code sets the Sheep milk factorials for adjustments for lactation.
                _Ca_Req = 1.6 * _MilkProduction             'g
                _P_Req = 1.3 * _MilkProduction              'g
                _Mg_Req = 0.17 * _MilkProduction            'g
                _K_Req = 1.4 * _MilkProduction              'g
                _S_Req = 0                                  'g
                _Na_Req = 0.4 * _MilkProduction             'g
                _Cl_Req = 1.1 * _MilkProduction             'g
                _Fe_Req = 0.9 * _MilkProduction             'ug
                _Zn_Req = 7.4 * _MilkProduction             'ug
                _Cu_Req = 0.2 * _MilkProduction             'ug
                _Mn_Req = 0.055 * _MilkProduction           'ug
                _Se_Req = 0.14 * _MilkProduction            'ug
                _Co_Req = 0                                 'ug
                _I_Req = 0                                  'ug

                _VitA_Req = 0  'IU
                _VitD_Req = 760 * _MilkProduction             'IU
                _VitE_Req = 0                              'mg

            Else

                ' This part of the code sets the factorials for goats

                'This factorial is for milk with 4.63% fat and 4.6% protein based on the NRC requirements.
                _Ca_Req = 1.4 * _MilkProduction             'g
                _P_Req = 1.0 * _MilkProduction              'g
                _Mg_Req = 0.14 * _MilkProduction            'g
                _K_Req = 1.0 * 2 * _MilkProduction            'g
                _S_Req = 0                                  'g
                _Na_Req = 0.4 * _MilkProduction             'g

                _Cl_Req = 1.1 * _MilkProduction             'g
                _Fe_Req = 0                                 'ug
                _Zn_Req = 5.5 * _MilkProduction             'ug
                _Cu_Req = 0                                 'ug
                _Mn_Req = 0.03 * _MilkProduction            'ug
                _Se_Req = 0.1 * _MilkProduction             'ug
                _Co_Req = 0                                 'ug
                _I_Req = 0                                  'ug

                _VitA_Req = 0

                _VitD_Req = 760 * _MilkProduction             'IU

                _VitE_Req = 0
            End If



        End If


    End Sub

#End Region

#Region "Export Function"

    ''' <summary>
    ''' Returns a new dictionary snapshot of 55 outputs under fixed key names, with the amino acids
    ''' expanded to suffixed keys. It does not run Evaluate, so it reports what the last evaluation
    ''' left; slot 10 and MilkPerAA(2) are not exported.
    ''' </summary>
    Public Function Export() As Dictionary(Of String, Single)

        Dim d As New Dictionary(Of String, Single)

        d.Add("K", K)
        d.Add("PKYD", PKYD)
        d.Add("A", A)
        d.Add("RawMilk", RawMilk)
        d.Add("AgeAdjMilk", AgeAdjMilk)
        d.Add("MilkFat", MilkFat)
        d.Add("MilkTrueProtein", MilkTrueProtein)
        d.Add("MilkProduction", MilkProduction)
        d.Add("Fat_Corrected_Milk", Fat_Corrected_Milk)
        d.Add("Energy_Corrected_Milk", Energy_Corrected_Milk)
        d.Add("NE_Req", NE_Req)
        d.Add("NP_Req", NP_Req)
        d.Add("MEng_Req", MEng_Req)
        d.Add("MP_Req", MP_Req)
        d.Add("Milk_MEng_Conc", Milk_MEng_Conc)
        d.Add("Milk_MP_Conc", Milk_MP_Conc)
        ' The suffix labels assume the caller filled AA_Milk and AA_Lact_Eff in this same order,
        ' with slot 0 being MET.
        d.Add("NET_AA_Req_MET", NET_AA_Req(0))
        d.Add("NET_AA_Req_LYS", NET_AA_Req(1))
        d.Add("NET_AA_Req_ARG", NET_AA_Req(2))
        d.Add("NET_AA_Req_THR", NET_AA_Req(3))
        d.Add("NET_AA_Req_LEU", NET_AA_Req(4))
        d.Add("NET_AA_Req_ILE", NET_AA_Req(5))
        d.Add("NET_AA_Req_VAL", NET_AA_Req(6))
        d.Add("NET_AA_Req_HIS", NET_AA_Req(7))
        d.Add("NET_AA_Req_PHE", NET_AA_Req(8))
        d.Add("NET_AA_Req_TRP", NET_AA_Req(9))
        d.Add("ABS_AA_Req_MET", ABS_AA_Req(0))
        d.Add("ABS_AA_Req_LYS", ABS_AA_Req(1))
        d.Add("ABS_AA_Req_ARG", ABS_AA_Req(2))
        d.Add("ABS_AA_Req_THR", ABS_AA_Req(3))
        d.Add("ABS_AA_Req_LEU", ABS_AA_Req(4))
        d.Add("ABS_AA_Req_ILE", ABS_AA_Req(5))
        d.Add("ABS_AA_Req_VAL", ABS_AA_Req(6))
        d.Add("ABS_AA_Req_HIS", ABS_AA_Req(7))
        d.Add("ABS_AA_Req_PHE", ABS_AA_Req(8))
        d.Add("ABS_AA_Req_TRP", ABS_AA_Req(9))
        d.Add("MilkPerAA_MET", MilkPerAA(0))
        d.Add("MilkPerAA_LYS", MilkPerAA(1))
        d.Add("Ca_Req", Ca_Req)
        d.Add("P_Req", P_Req)
        d.Add("Mg_Req", Mg_Req)
        d.Add("K_Req", K_Req)
        d.Add("S_Req", S_Req)
        d.Add("Na_Req", Na_Req)
        d.Add("Cl_Req", Cl_Req)
        d.Add("Fe_Req", Fe_Req)
        d.Add("Zn_Req", Zn_Req)
        d.Add("Cu_Req", Cu_Req)
        d.Add("Mn_Req", Mn_Req)
        d.Add("Se_Req", Se_Req)
        d.Add("Co_Req", Co_Req)
        d.Add("I_Req", I_Req)
        d.Add("VitA_Req", VitA_Req)
        d.Add("VitD_Req", VitD_Req)
        d.Add("VitE_Req", VitE_Req)

        Return d

    End Function

#End Region


End Class
