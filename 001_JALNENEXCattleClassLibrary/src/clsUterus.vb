''' <summary>
''' Holds the inputs for one pregnant uterus and caches the daily requirements computed by Evaluate.
''' Every output property returns the cached value from the last Evaluate and never recomputes it.
''' </summary>
Public Class clsUterus

#Region "Public Properties"

    Private _Species As String
    Public Property Species() As String
        '*Description: Gets or sets the mammalian species being modeled. (Currently only Cattle, Sheep and Swine are supported.)
        '*Units: Unitless (String)
        Get
            Return _Species
        End Get
        Set(ByVal value As String)
            _Species = value
        End Set
    End Property

    Private _IsDairyBreed As Boolean
    Public Property IsDairyBreed() As Boolean
        '*Description: Gets or sets whether the cattle is a dairy breed
        '*Units: Unitless (Boolean)
        Get
            Return _IsDairyBreed
        End Get
        Set(ByVal value As Boolean)
            _IsDairyBreed = value
        End Set
    End Property

    Private _CBW As Single
    Public Property CBW() As Single
        '*Description: Gets or sets the uterus empty weight (including the cervix, oviduct and ligaments)
        '*Units: kg (Single)
        Get
            Return _CBW
        End Get
        Set(ByVal value As Single)
            '*Check input value
            If value < CBW_MIN Then
                BadInputs &= "CBW = " & value & " (Minimum Value = " & CBW_MIN & "), "
            ElseIf value > CBW_MAX Then
                BadInputs &= "CBW = " & value & " (Maximum Value = " & CBW_MAX & "), "
            Else
                _CBW = value
            End If
        End Set
    End Property

    Private _DaysPreg As Integer
    Public Property DaysPreg() As Integer
        '*Description: Gets or sets the days pregnant (i.e. timepoint of fetal gestation from conception through birth)
        '*Units: d (Integer)
        Get
            Return _DaysPreg
        End Get
        Set(ByVal value As Integer)
            '*Check input value
            If value < CInt(DaysPreg_MIN) Then
                BadInputs &= "DaysPreg = " & value & " (Minimum Value = " & DaysPreg_MIN & "), "
            ElseIf value > CInt(DaysPreg_MAX) Then
                BadInputs &= "DaysPreg = " & value & " (Maximum Value = " & DaysPreg_MAX & "), "
            Else
                _DaysPreg = value
            End If
        End Set
    End Property

    Private _Bell_NE_to_ME As Single
    Public Property Bell_NE_to_ME() As Single
        '*Description: Gets or sets the net energy (NE)-to metabolizable energy (MEng) conversion efficiency as provided by Bell (1995), out of Jasper and Weiss (2009)
        '*Units: Mcal Mcal^-1 (Single)
        Get
            Return _Bell_NE_to_ME
        End Get
        Set(ByVal value As Single)
            '*Check input value
            If value < Bell_NE_to_ME_MIN Then
                BadInputs &= "Bell_NE_to_ME = " & value & " (Minimum Value = " & Bell_NE_to_ME_MIN & "), "
            ElseIf value > Bell_NE_to_ME_MAX Then
                BadInputs &= "Bell_NE_to_ME = " & value & " (Maximum Value = " & Bell_NE_to_ME_MAX & "), "
            Else
                _Bell_NE_to_ME = value
            End If
        End Set
    End Property

    Private _Bell_NP_to_MP As Single
    Public Property Bell_NP_to_MP() As Single
        '*Description: Gets or sets the net protein (NP)-to metabolizable protein (MP) conversion efficiency as provided by Bell (1995), out of Jasper and Weiss (2009)
        '*Units: g g^-1 (Single)
        Get
            Return _Bell_NP_to_MP
        End Get
        Set(ByVal value As Single)
            '*Check input value
            If value < Bell_NP_to_MP_MIN Then
                BadInputs &= "Bell_NP_to_MP = " & value & " (Minimum Value = " & Bell_NP_to_MP_MIN & "), "
            ElseIf value > Bell_NP_to_MP_MAX Then
                BadInputs &= "Bell_NP_to_MP = " & value & " (Maximum Value = " & Bell_NP_to_MP_MAX & "), "
            Else
                _Bell_NP_to_MP = value
            End If
        End Set
    End Property

    Private _BeefNRC_NE_to_ME As Single
    Public Property BeefNRC_NE_to_ME() As Single
        '*Description: Gets or sets the net energy (NE)-to metabolizable energy (MEng) conversion efficiency as provided by beef NRC (1996), p 247
        '*Units: Mcal Mcal^-1 (Single)
        Get
            Return _BeefNRC_NE_to_ME
        End Get
        Set(ByVal value As Single)
            '*Check input value
            If value < BeefNRC_NE_to_ME_MIN Then
                BadInputs &= "BeefNRC_NE_to_ME = " & value & " (Minimum Value = " & BeefNRC_NE_to_ME_MIN & "), "
            ElseIf value > BeefNRC_NE_to_ME_MAX Then
                BadInputs &= "BeefNRC_NE_to_ME = " & value & " (Maximum Value = " & BeefNRC_NE_to_ME_MAX & "), "
            Else
                _BeefNRC_NE_to_ME = value
            End If
        End Set
    End Property

    Private _BeefNRC_NP_to_MP As Single
    Public Property BeefNRC_NP_to_MP() As Single
        '*Description: Gets or sets the net protein (NP)-to metabolizable protein (MP) conversion efficiency. Gr_NRC.BeefNRC_NP_to_MP is calculated by difference for the growth calc as the ratio of MP necessary for gain in tissue to the MP needed for tissue deposition (NRC, 1996, p. 5), so BeefNRC_NP_to_MP = 1.00, to accomodate a strictly NP intake.
        '*Units: g g^-1 (Single)
        Get
            Return _BeefNRC_NP_to_MP
        End Get
        Set(ByVal value As Single)
            '*Check input value
            If value < BeefNRC_NP_to_MP_MIN Then
                BadInputs &= "BeefNRC_NP_to_MP = " & value & " (Minimum Value = " & BeefNRC_NP_to_MP_MIN & "), "
            ElseIf value > BeefNRC_NP_to_MP_MAX Then
                BadInputs &= "BeefNRC_NP_to_MP = " & value & " (Maximum Value = " & BeefNRC_NP_to_MP_MAX & "), "
            Else
                _BeefNRC_NP_to_MP = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The bound of 10 declares 11 slots, indices 0 to 10; only 0 to 9 carry the listed amino
    ''' acids.
    ''' </summary>
    Private _AA_Tissue(10) As Single
    Public Property AA_Tissue() As System.Array
        '*Description: Sets or gets the amino acid profile of the retained protein of the fetal gestation tissues (Schwab et al., 1992). The array is assumed to be in order of [Methionine, Lysine, Arginine, Threonine, Leucine, Isoleucine, Valine, Histidine, Phenylalinine, Tryptophan] Scaling of values in the set statement is governed by the Mic_AA_Profile.AA_Profile_Scaling property.
        '*Units: g AA g CP^-1 (Array of Single)
        Get
            ' Returns the backing array itself, so writes made through it skip the range checks.
            Return Me._AA_Tissue
        End Get
        Set(ByVal value As System.Array)
            Dim i As Integer
            ' An input array longer than 11 elements throws IndexOutOfRangeException at index 11.
            ' A shorter array leaves the remaining slots unchanged.
            For i = 0 To value.Length - 1
                '*Check input values
                If value(i) < AA_Tissue_MIN Then
                    BadInputs &= "AA_Tissue(" & i & ") = " & value(i) & " (Minimum Value = " & AA_Tissue_MIN & "), "
                ElseIf value(i) > AA_Tissue_MAX Then
                    BadInputs &= "AA_Tissue(" & i & ") = " & value(i) & " (Maximum Value = " & AA_Tissue_MAX & "), "
                Else
                    Me._AA_Tissue(i) = value(i)
                End If
            Next i
        End Set
    End Property
    ''' <summary>
    ''' Set or gets the amino acid profile of the retained protein of the fetal gestation tissues (Schwab et al., 1992). The array is assumed to be in order of [Methionine, Lysine, Arginine, Threonine, Leucine, Isoleucine, Valine, Histidine, Phenylalinine, Tryptophan] Scaling of values in the set statement is governed by the Mic_AA_Profile.AA_Profile_Scaling property.
    ''' </summary>
    ''' <param name="AA"></param>
    ''' <value>g AA g CP^-1</value>
    ''' <returns>g AA g CP^-1</returns>
    ''' <remarks></remarks>
    Public Property AA_Tissue(ByVal AA As Integer) As Single
        Get
            Return Me._AA_Tissue(AA)
        End Get
        Set(ByVal value As Single)
            '*Check input values
            If value < AA_Tissue_MIN Then
                BadInputs &= "AA_Tissue(" & AA & ") = " & value & " (Minimum Value = " & AA_Tissue_MIN & "), "
            ElseIf value > AA_Tissue_MAX Then
                BadInputs &= "AA_Tissue(" & AA & ") = " & value & " (Maximum Value = " & AA_Tissue_MAX & "), "
            Else
                ' An index outside 0 to 10 throws on get, and on set whenever the value is in
                ' range.
                Me._AA_Tissue(AA) = value
            End If
        End Set
    End Property

    Private _AA_Preg_Eff(10) As Single
    Public Property AA_Preg_Eff() As System.Array
        '*Description: Gets or sets the separate-bottle derived amino acid protein accretion efficiency profile (efficiency of apparent absorption to net deposition in the retained protein) of the pregnant tract. The array is assumed to be in order of [Methionine, Lysine, Arginine, Threonine, Leucine, Isoleucine, Valine, Histidine, Phenylalinine, Tryptophan].
        '*Units: (Array of Single)
        Get
            Return Me._AA_Preg_Eff
        End Get
        Set(ByVal value As System.Array)
            Dim i As Integer
            For i = 0 To value.Length - 1
                '*Check input values
                If value(i) < AA_Preg_Eff_MIN Then
                    BadInputs &= "AA_Preg_Eff(" & i & ") = " & value(i) & " (Minimum Value = " & AA_Preg_Eff_MIN & "), "
                ElseIf value(i) > AA_Preg_Eff_MAX Then
                    BadInputs &= "AA_Preg_Eff(" & i & ") = " & value(i) & " (Maximum Value = " & AA_Preg_Eff_MAX & "), "
                Else
                    Me._AA_Preg_Eff(i) = value(i)
                End If
            Next i
        End Set
    End Property
    Public Property AA_Preg_Eff(ByVal AA As Integer) As Single
        '*Description: Gets or sets the separate-bottle derived amino acid protein accretion efficiency of the pregnant tract. The array is assumed to be in order of [Methionine, Lysine, Arginine, Threonine, Leucine, Isoleucine, Valine, Histidine, Phenylalinine, Tryptophan].
        '*Units: (Single)
        Get
            Return Me._AA_Preg_Eff(AA)
        End Get
        Set(ByVal Value As Single)
            '*Check input values
            If Value < AA_Preg_Eff_MIN Then
                BadInputs &= "AA_Preg_Eff(" & AA & ") = " & Value & " (Minimum Value = " & AA_Preg_Eff_MIN & "), "
            ElseIf Value > AA_Preg_Eff_MAX Then
                BadInputs &= "AA_Preg_Eff(" & AA & ") = " & Value & " (Maximum Value = " & AA_Preg_Eff_MAX & "), "
            Else
                Me._AA_Preg_Eff(AA) = Value
            End If
        End Set
    End Property

    Private _Misc_Settings As String
    Public Property Misc_Settings() As String
        '*Description: Gets or sets the miscellaneous settings. All changes append a description
        '*Units: (String)
        Get
            Return _Misc_Settings
        End Get
        Set(ByVal value As String)

            ' Assigning Misc_Settings reruns Evaluate immediately, so the other inputs must
            ' already be in place. The constructor writes the field directly and does not
            ' evaluate.
            _Misc_Settings = value

            '*Evaluates the set options
            Evaluate()

        End Set
    End Property

    ''' <summary>
    ''' Uses " | " as the separator and re-evaluates. When the settings are Nothing, the result
    ''' starts with " | ".
    ''' </summary>
    Public Sub Misc_Settings_Append(ByVal value As String)
        '*Description: Appends miscellaneous settings. Also evaluates the option
        '*Units: (String)

        Me._Misc_Settings &= " | " & value

        '*Evaluates the set options
        Evaluate()
    End Sub

    Private _NE_Req_Bell As Single
    Public ReadOnly Property NE_Req_Bell() As Single
        '*Description: Returns the daily net energy (NE) required by the uterus in order to meet pregnancy requirements (with an efficiency of Bell_NE_to_ME)
        '*Units: Mcal day^-1 (Single)
        Get
            Return _NE_Req_Bell
        End Get
    End Property

    Private _MEng_Req_Bell As Single
    Public ReadOnly Property MEng_Req_Bell() As Single
        '*Description: Returns the daily metabolizable energy (ME) required by the uterus in order to meet pregnancy requirements (with an efficiency of Bell_NE_to_ME)
        '*Units: Mcal day^-1 (Single)
        Get
            Return _MEng_Req_Bell
        End Get
    End Property

    Private _NP_Req_Bell As Single
    Public ReadOnly Property NP_Req_Bell() As Single
        '*Description: Returns the daily net protein (NP) required by the uterus in order to meet pregnancy requirements (with an efficiency of Bell_NP_to_MP)
        '*Units: g day^-1 (Single)
        Get
            Return _NP_Req_Bell
        End Get
    End Property

    Private _MP_Req_Bell As Single
    Public ReadOnly Property MP_Req_Bell() As Single
        '*Description: Returns the daily metabolizable protein (MP) required by the uterus in order to meet pregnancy requirements (with an efficiency of Bell_NP_to_MP)
        '*Units: g day^-1 (Single)
        Get
            Return _MP_Req_Bell
        End Get
    End Property

    Private _ADG_Bell As Single
    Public ReadOnly Property ADG_Bell() As Single
        '*Description: Returns the average daily growth of the uterus according to the discontinuous equation by Bell (1995) which also uses CW_Bell
        '*Units: g day^-1 (Single)
        Get
            Return _ADG_Bell
        End Get
    End Property

    Private _CW_Bell As Single
    Public ReadOnly Property CW_Bell() As Single
        '*Description: Returns the uterus gravid weight (including the gestation tissues) daily according to the discontinuous equation by Bell (1995) which also uses ADG_Bell
        '*Units: kg (Single)
        Get
            Return _CW_Bell
        End Get
    End Property

    Private _NE_Req_BeefNRC As Single
    Public ReadOnly Property NE_Req_BeefNRC() As Single
        '*Description: Returns the daily net energy required by the uterus in order to meet pregnancy requirements according to Gr_NRC and NRC (1996), p 241, 247. (with an efficiency of BeefNRC_NE_to_ME)
        '*Units: Mcal day^-1 (Single)
        Get
            Return _NE_Req_BeefNRC
        End Get
    End Property

    Private _MEng_Req_BeefNRC As Single
    Public ReadOnly Property MEng_Req_BeefNRC() As Single
        '*Description: Returns the daily metabolizable energy required by the uterus in order to meet pregnancy requirements according to Gr_NRC and NRC (1996), p 241, 247. (with an efficiency of BeefNRC_NE_to_ME, which is used by Gr_NRC in this calculation)
        '*Units: Mcal day^-1 (Single)
        Get
            Return _MEng_Req_BeefNRC
        End Get
    End Property

    Private _NP_Req_BeefNRC As Single
    Public ReadOnly Property NP_Req_BeefNRC() As Single
        '*Description: Returns the daily net protein required by the uterus in order to meet pregnancy requirements according to Gr_NRC and NRC (1996), p 241, 247. (with an efficiency of BeefNRC_NP_to_MP)
        '*Units: g day^-1 (Single)
        Get
            Return _NP_Req_BeefNRC
        End Get
    End Property

    Private _MP_Req_BeefNRC As Single
    Public ReadOnly Property MP_Req_BeefNRC() As Single
        '*Description: Returns the daily metabolizable protein required by the uterus in order to meet pregnancy requirements according to Gr_NRC and NRC (1996), p 241, 247. (with an efficiency of BeefNRC_NP_to_MP, which is used by Gr_NRC in this calculation)
        '*Units: g day^-1 (Single)
        Get
            Return _MP_Req_BeefNRC
        End Get
    End Property

    Private _ADG_BeefNRC As Single
    Public ReadOnly Property ADG_BeefNRC() As Single
        '*Description: Returns the average daily growth of the uterus according to Gr_NRC and NRC (1996), p 241, 245 (which also uses CW_BeefNRC)
        '*Units: g day^-1 (Single)
        Get
            Return _ADG_BeefNRC
        End Get
    End Property

    Private _CW_BeefNRC As Single
    Public ReadOnly Property CW_BeefNRC() As Single
        '*Description: Returns the uterus gravid weight (including the gestation tissues) daily according to Gr_NRC and NRC (1996), p 241, 245 (which also uses ADG_BeefNRC)
        '*Units: kg (Single)
        Get
            Return _CW_BeefNRC
        End Get
    End Property

    Private _NE_Req As Single
    Public ReadOnly Property NE_Req() As Single
        '*Description: Returns the daily net energy required by the uterus in order to meet pregnancy requirements (with an efficiency of this tract's parent libraried NE_to_ME efficiency corresponding to the chosen uterus growth equations in _Gr_Eq)
        '*Units: Mcal day^-1 (Single)
        Get
            Return _NE_Req
        End Get
    End Property

    Private _MEng_Req As Single
    Public ReadOnly Property MEng_Req() As Single
        '*Description: Returns the daily metabolizable energy required by the uterus in order to meet pregnancy requirements (with an efficiency of this tract's parent libraried NE_to_ME efficiency corresponding to the chosen uterus growth equations in _Gr_Eq)
        '*Units: Mcal day^-1 (Single)
        Get
            Return _MEng_Req
        End Get
    End Property

    Private _NP_Req As Single
    Public ReadOnly Property NP_Req() As Single
        '*Description: Returns the daily net protein required by the uterus in order to meet pregnancy requirements (with an efficiency of this tract's parent libraried NP_to_MP efficiency corresponding to the chosen uterus growth equations in _Gr_Eq)
        '*Units: g day^-1 (Single)
        Get
            Return _NP_Req
        End Get
    End Property

    Private _MP_Req As Single
    Public ReadOnly Property MP_Req() As Single
        '*Description: Returns the daily metabolizable protein required by the uterus in order to meet pregnancy requirements (with an efficiency of this tract's parent libraried NP_to_MP efficiency corresponding to the chosen uterus growth equations in _Gr_Eq)
        '*Units: g day^-1 (Single)
        Get
            Return _MP_Req
        End Get
    End Property

    Private _ADG As Single
    Public ReadOnly Property ADG() As Single
        '*Description: Returns the average daily growth of the uterus according to the chosen uterus growth equations in _Gr_Eq
        '*Units: g day^-1 (Single)
        Get
            Return _ADG
        End Get
    End Property

    Private _CW As Single
    Public ReadOnly Property CW() As Single
        '*Description: Returns the uterus gravid weight (including the gestation tissues) daily according to the chosen uterus growth equations in _Gr_Eq
        '*Units: kg (Single)
        Get
            Return _CW
        End Get
    End Property

    Private _NET_AA_Req(10) As Single
    Public ReadOnly Property NET_AA_Req(ByVal AA As Integer) As Single
        '*Description: Returns the daily net amino acid requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: (Single)
        Get
            Return _NET_AA_Req(AA)
        End Get
    End Property

    Private _ABS_AA_Req(10) As Single
    Public ReadOnly Property ABS_AA_Req(ByVal AA As Integer) As Single
        '*Description: Returns the daily metabolizable amino acid requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: (Single)
        Get
            Return _ABS_AA_Req(AA)
        End Get
    End Property

    Public ReadOnly Property NET_AA_Req() As System.Array
        '*Description: Returns the daily net amino acid requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq). Array in order of [Met, Lys, Arg, Thr, Leu, Ileu, Val, His, Phe, Trp]
        '*Units: (Array of Single)
        Get
            ' Returns the backing array, so writes by a caller show up in later exports until the
            ' next Evaluate overwrites slots 0 to 9.
            Return _NET_AA_Req
        End Get
    End Property

    Public ReadOnly Property ABS_AA_Req() As System.Array
        '*Description: Returns the daily metabolizable amino acid requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq). Array in order of [Met, Lys, Arg, Thr, Leu, Ileu, Val, His, Phe, Trp]
        '*Units: (Array of Single)
        Get
            Return _ABS_AA_Req
        End Get
    End Property

    Private _Ca_Req As Single
    Public ReadOnly Property Ca_Req() As Single
        '*Description: Gets the daily calcium (Ca) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: g hd^-1 d^-1 (Single)
        Get
            Return _Ca_Req
        End Get
    End Property

    Private _P_Req As Single
    Public ReadOnly Property P_Req() As Single
        '*Description: Gets the daily phosphorous (P) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: g hd^-1 d^-1 (Single)
        Get
            Return _P_Req
        End Get
    End Property

    Private _Mg_Req As Single
    Public ReadOnly Property Mg_Req() As Single
        '*Description: Gets the daily magnesium (Mg) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: g hd^-1 d^-1 (Single)
        Get
            Return _Mg_Req
        End Get
    End Property

    Private _K_Req As Single
    Public ReadOnly Property K_Req() As Single
        '*Description: Gets the daily potassium (K) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: g hd^-1 d^-1 (Single)
        Get
            Return _K_Req
        End Get
    End Property

    Private _S_Req As Single
    Public ReadOnly Property S_Req() As Single
        '*Description: Gets the daily sulfur (S) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: g hd^-1 d^-1 (Single)
        Get
            Return _S_Req
        End Get
    End Property

    Private _Na_Req As Single
    Public ReadOnly Property Na_Req() As Single
        '*Description: Gets the daily sodium (Na) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: g hd^-1 d^-1 (Single)
        Get
            Return _Na_Req
        End Get
    End Property

    Private _Cl_Req As Single
    Public ReadOnly Property Cl_Req() As Single
        '*Description: Gets the daily chlorine (Cl) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: g hd^-1 d^-1 (Single)
        Get
            Return _Cl_Req
        End Get
    End Property

    Private _Fe_Req As Single
    Public ReadOnly Property Fe_Req() As Single
        '*Description: Gets the daily iron (Fe) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: mg hd^-1 d^-1 (Single)
        Get
            Return _Fe_Req
        End Get
    End Property

    Private _Zn_Req As Single
    Public ReadOnly Property Zn_Req() As Single
        '*Description: Gets the daily zinc (Zn) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: mg hd^-1 d^-1 (Single)
        Get
            Return _Zn_Req
        End Get
    End Property

    Private _Cu_Req As Single
    Public ReadOnly Property Cu_Req() As Single
        '*Description: Gets the daily copper (Cu) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: mg hd^-1 d^-1 (Single)
        Get
            Return _Cu_Req
        End Get
    End Property

    Private _Mn_Req As Single
    Public ReadOnly Property Mn_Req() As Single
        '*Description: Gets the daily manganese (Mn) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: mg hd^-1 d^-1 (Single)
        Get
            Return _Mn_Req
        End Get
    End Property

    Private _Se_Req As Single
    Public ReadOnly Property Se_Req() As Single
        '*Description: Gets the daily selenium (Se) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: mg hd^-1 d^-1 (Single)
        Get
            Return _Se_Req
        End Get
    End Property

    Private _Co_Req As Single
    Public ReadOnly Property Co_Req() As Single
        '*Description: Gets the daily cobalt (Co) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: mg hd^-1 d^-1 (Single)
        Get
            Return _Co_Req
        End Get
    End Property

    Private _I_Req As Single
    Public ReadOnly Property I_Req() As Single
        '*Description: Gets the daily iodine (I) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: mg hd^-1 d^-1 (Single)
        Get
            Return _I_Req
        End Get
    End Property

    Private _VitA_Req As Single
    Public ReadOnly Property VitA_Req() As Single
        '*Description: Gets the daily vitamin A (VitA) requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: mg hd^-1 d^-1 (Single)
        Get
            Return _VitA_Req
        End Get
    End Property

    Private _VitD_Req As Single
    Public ReadOnly Property VitD_Req() As Single
        '*Description: Gets the daily vitamin D requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: mg hd^-1 d^-1 (Single)
        Get
            Return _VitD_Req
        End Get
    End Property

    Private _VitE_Req As Single
    Public ReadOnly Property VitE_Req() As Single
        '*Description: Gets the daily vitamin E requirement of the uterus to meet dietary needs (provided by the chosen uterus growth equations in _Gr_Eq)
        '*Units: mg hd^-1 d^-1 (Single)
        Get
            Return _VitE_Req
        End Get
    End Property

#End Region

#Region "Constructors"

    '*Description: Instantiates an instance of clsUterus.
    ''' <summary>
    ''' Instantiates an instance of clsUterus
    ''' </summary>
    ''' <param name="Species">Sets or gets the mammalian species being modeled. (Currently only Cattle, Sheep and Swine are supported.)</param>
    ''' <param name="IsDairyBreed">Sets or gets whether the cattle is a dairy breed</param>
    ''' <param name="CBW">Sets or gets the uterus empty weight (including the cervix, oviduct and ligaments)</param>
    ''' <param name="DaysPreg">Sets or gets the days pregnant (i.e. timepoint of fetal gestation from conception through birth)</param>
    ''' <param name="Bell_NE_to_ME">Sets or gets the net energy (NE)-to metabolizable energy (MEng) conversion efficiency as provided by Bell (1995), out of Jasper and Weiss (2009)</param>
    ''' <param name="Bell_NP_to_MP">Sets or gets the net protein (NP)-to metabolizable protein (MP) conversion efficiency as provided by Bell (1995), out of Jasper and Weiss (2009)</param>
    ''' <param name="BeefNRC_NE_to_ME">Sets or gets the net energy (NE)-to metabolizable energy (MEng) conversion efficiency as provided by beef NRC (1996), p 247</param>
    ''' <param name="BeefNRC_NP_to_MP">Sets or gets the net protein (NP)-to metabolizable protein (MP) conversion efficiency. Gr_NRC.BeefNRC_NP_to_MP is calculated by difference for the growth calc as the ratio of MP necessary for gain in tissue to the MP needed for tissue deposition (NRC, 1996, p. 5), so BeefNRC_NP_to_MP = 1.00, to accomodate a strictly NP intake.</param>
    ''' <param name="AA_Tissue">Sets or gets the amino acid profile of the retained protein of the fetal gestation tissues (Schwab et al., 1992). The array is assumed to be in order of [Methionine, Lysine, Arginine, Threonine, Leucine, Isoleucine, Valine, Histidine, Phenylalinine, Tryptophan] Scaling of values in the set statement is governed by the Mic_AA_Profile.AA_Profile_Scaling property.</param>
    ''' <param name="AA_Preg_Eff">Sets or gets the separate-bottle derived amino acid protein accretion efficiency profile (efficiency of apparent absorption to net deposition in the retained protein) of the pregnant tract. The array is assumed to be in order of [Methionine, Lysine, Arginine, Threonine, Leucine, Isoleucine, Valine, Histidine, Phenylalinine, Tryptophan].</param>
    ''' <param name="Misc_Settings">Sets or gets the miscellaneous settings. All changes append a description</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Species As String, ByVal IsDairyBreed As Boolean, ByVal CBW As Single, ByVal DaysPreg As Integer, ByVal Bell_NE_to_ME As Single, ByVal Bell_NP_to_MP As Single, ByVal BeefNRC_NE_to_ME As Single, ByVal BeefNRC_NP_to_MP As Single, ByVal AA_Tissue() As Single, ByVal AA_Preg_Eff() As Single, ByVal Misc_Settings As String)
        '*Description: Instantiates an instance of clsUterus.

        '*Clear BadInputs
        Me.BadInputs = ""

        '*Sets and/or gets public properties
        Me.Species = Species
        Me.IsDairyBreed = IsDairyBreed
        ' Each setter range-checks its value and records rejects in BadInputs; a rejected input
        ' stays zero on a new instance.
        Me.CBW = CBW
        Me.DaysPreg = DaysPreg
        Me.Bell_NE_to_ME = Bell_NE_to_ME
        Me.Bell_NP_to_MP = Bell_NP_to_MP
        Me.BeefNRC_NE_to_ME = BeefNRC_NE_to_ME
        Me.BeefNRC_NP_to_MP = BeefNRC_NP_to_MP
        '*Get array indices from each array
        Dim j As Integer
        ' The loop length comes from AA_Tissue, so AA_Preg_Eff needs at least as many elements,
        ' and neither may exceed 11, or the indexer throws.
        For j = 0 To AA_Tissue.Length - 1
            '*Error checking (to ensure individual array members satisfy the array property requirements) occurs within the Set statement for each array index
            Me.AA_Tissue(j) = AA_Tissue(j)
            Me.AA_Preg_Eff(j) = AA_Preg_Eff(j)
        Next j
        ' Assigning the field directly means construction does not call Evaluate. All requirement
        ' outputs stay zero until Evaluate runs or Misc_Settings is assigned.
        _Misc_Settings = Misc_Settings

        If BadInputs <> "" Then
            BadInputs = "Incorrect Uterus Inputs:  " & BadInputs
            ' Drops the trailing ", " left by the last setter message and ends with a line break.
            ' For example, CBW −1 gives "Incorrect Uterus Inputs:  CBW = -1 (Minimum Value = 0)"
            ' followed by vbCrLf.
            BadInputs = Strings.Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If

    End Sub

    ''' <summary>
    ''' Instantiates an instance of clsUterus from another
    ''' </summary>
    ''' <param name="ExistingUterus">Sets or gets another clsUterus instance from which to instantiate from</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ExistingUterus As clsUterus)
        '*Description: Copy constructor

        '*Clear BadInputs
        Me.BadInputs = ""

        ' Input fields are copied straight, without range checks, and no requirement outputs are
        ' copied. Call Evaluate on the copy before reading them.
        With ExistingUterus
            '*Get properties
            Me._Species = .Species
            Me._IsDairyBreed = .IsDairyBreed
            Me._CBW = .CBW
            Me._DaysPreg = .DaysPreg
            Me._Bell_NE_to_ME = .Bell_NE_to_ME
            Me._Bell_NP_to_MP = .Bell_NP_to_MP
            Me._BeefNRC_NE_to_ME = .BeefNRC_NE_to_ME
            Me._BeefNRC_NP_to_MP = .BeefNRC_NP_to_MP
            '*Get array indices from each array
            Dim j As Integer
            ' .AA_Tissue.Length is 11, so all slots are copied element by element and the copy
            ' shares no array with the source.
            For j = 0 To .AA_Tissue.Length - 1
                Me._AA_Tissue(j) = .AA_Tissue(j)
                Me._AA_Preg_Eff(j) = .AA_Preg_Eff(j)
            Next j
            Me._Misc_Settings = .Misc_Settings
        End With

        If BadInputs <> "" Then
            BadInputs = "Incorrect Uterus Inputs:  " & BadInputs
            BadInputs = Strings.Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If

    End Sub

#End Region

#Region "Subroutines"

    '*Description: Updates the uterus properties.
    ''' <summary>
    ''' Updates the uterus properties
    ''' </summary>
    ''' <param name="Species">Sets or gets the mammalian species being modeled. (Currently only Cattle, Sheep and Swine are supported.)</param>
    ''' <param name="IsDairyBreed">Sets or gets whether the cattle is a dairy breed</param>
    ''' <param name="CBW">Sets or gets the uterus empty weight (including the cervix, oviduct and ligaments)</param>
    ''' <param name="DaysPreg">Sets or gets the days pregnant (i.e. timepoint of fetal gestation from conception through birth)</param>
    ''' <param name="Bell_NE_to_ME">Sets or gets the net energy (NE)-to metabolizable energy (MEng) conversion efficiency as provided by Bell (1995), out of Jasper and Weiss (2009)</param>
    ''' <param name="Bell_NP_to_MP">Sets or gets the net protein (NP)-to metabolizable protein (MP) conversion efficiency as provided by Bell (1995), out of Jasper and Weiss (2009)</param>
    ''' <param name="BeefNRC_NE_to_ME">Sets or gets the net energy (NE)-to metabolizable energy (MEng) conversion efficiency as provided by beef NRC (1996), p 247</param>
    ''' <param name="BeefNRC_NP_to_MP">Sets or gets the net protein (NP)-to metabolizable protein (MP) conversion efficiency. Gr_NRC.BeefNRC_NP_to_MP is calculated by difference for the growth calc as the ratio of MP necessary for gain in tissue to the MP needed for tissue deposition (NRC, 1996, p. 5), so BeefNRC_NP_to_MP = 1.00, to accomodate a strictly NP intake.</param>
    ''' <param name="AA_Tissue">Sets or gets the amino acid profile of the retained protein of the fetal gestation tissues (Schwab et al., 1992). The array is assumed to be in order of [Methionine, Lysine, Arginine, Threonine, Leucine, Isoleucine, Valine, Histidine, Phenylalinine, Tryptophan] Scaling of values in the set statement is governed by the Mic_AA_Profile.AA_Profile_Scaling property.</param>
    ''' <param name="AA_Preg_Eff">Sets or gets the separate-bottle derived amino acid protein accretion efficiency profile (efficiency of apparent absorption to net deposition in the retained protein) of the pregnant tract. The array is assumed to be in order of [Methionine, Lysine, Arginine, Threonine, Leucine, Isoleucine, Valine, Histidine, Phenylalinine, Tryptophan].</param>
    Public Sub Update(ByVal Species As String, ByVal IsDairyBreed As Boolean, ByVal CBW As Single, ByVal DaysPreg As Integer, ByVal Bell_NE_to_ME As Single, ByVal Bell_NP_to_MP As Single, ByVal BeefNRC_NE_to_ME As Single, ByVal BeefNRC_NP_to_MP As Single, ByVal AA_Tissue() As Single, ByVal AA_Preg_Eff() As Single)
        '*Description: Updates the uterus properties.

        '*Clear BadInputs
        Me.BadInputs = ""

        '*Update Properties
        Me.Species = Species
        ' Leaves Misc_Settings untouched and does not call Evaluate. Outputs keep the values of
        ' the last evaluation until Evaluate runs again.
        Me.IsDairyBreed = IsDairyBreed
        Me.CBW = CBW
        Me.DaysPreg = DaysPreg
        Me.Bell_NE_to_ME = Bell_NE_to_ME
        Me.Bell_NP_to_MP = Bell_NP_to_MP
        Me.BeefNRC_NE_to_ME = BeefNRC_NE_to_ME
        Me.BeefNRC_NP_to_MP = BeefNRC_NP_to_MP
        '*Get array indices from each array
        Dim j As Integer
        ' The same length rule as the constructor applies: AA_Preg_Eff needs at least as many
        ' elements as AA_Tissue, and neither may exceed 11.
        For j = 0 To AA_Tissue.Length - 1
            '*Error checking (to ensure individual array members satisfy the array property requirements) occurs within the Set statement for each array index
            Me.AA_Tissue(j) = AA_Tissue(j)
            Me.AA_Preg_Eff(j) = AA_Preg_Eff(j)
        Next j

        If BadInputs <> "" Then
            BadInputs = "Incorrect Uterus Inputs:  " & BadInputs
            BadInputs = Strings.Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If

    End Sub

#End Region

#Region "Functions"

    '*Description: Evaluates the uterus requirements.
    Public Sub Evaluate()

        '*Gravid Uterine Weight and ADG and Energy & Protein Requirements
        Dim gr_eq As String
        ' Any Species other than "Cattle" takes the sheep and swine energy branch below. In the
        ' mineral section, anything other than "Cattle" or "Sheep" gets the swine values.
        If Me._Species = "Cattle" Then
            '*From USDA research, the novel equation by Bell (1995), out of Jasper and Weiss (2009)
            If Me._IsDairyBreed = True Then
                gr_eq = "Bell"
            Else
                gr_eq = "BeefNRC"
            End If

            '*From NRC (1996), p 246
            If Me._DaysPreg > 190 Then
                ' The Bell equation is linear in DaysPreg and applies only after day 190. At day
                ' 250 with CBW 45, NE is 0.00318 × 250 − 0.0352 = 0.76 Mcal/d. CBW/45 scales the
                ' result linearly, so a CBW of 45 leaves the value unchanged and 90 doubles it.
                Me._NE_Req_Bell = (0.00318 * Me._DaysPreg - 0.0352) * (Me._CBW / 45)
            Else
                ' Bell values stay zero through day 190, while the BeefNRC curves below start at
                ' day 1.
                Me._NE_Req_Bell = 0
            End If
            '*From NRC (1996)
            If Me._DaysPreg > 0 Then
                ' CBW multiplies the whole curve, so doubling CBW doubles the requirement. The
                ' division by 1000 brings the result to the Mcal per day of NE_Req_BeefNRC.
                Me._NE_Req_BeefNRC = Me._CBW * (0.05855 - (0.0000996 * Me._DaysPreg)) * Math.Exp((0.03233 - 0.0000275 * Me._DaysPreg) * Me._DaysPreg) / 1000
            Else
                Me._NE_Req_BeefNRC = 0
            End If

            '*From NRC (1996), p 246
            If Me._DaysPreg > 190 Then
                ' At day 250 with CBW 45 this gives 0.69 × 250 − 69.2 = 103.3 g/d. At day 191 it
                ' is already 62.6 g/d, so the requirement steps from zero to about 63 g when
                ' crossing day 190.
                Me._NP_Req_Bell = (0.69 * Me._DaysPreg - 69.2) * (Me._CBW / 45)
            Else
                Me._NP_Req_Bell = 0
            End If
            If Me._DaysPreg > 0 Then
                ' The trailing 6.25 is the standard nitrogen-to-protein factor. As with energy,
                ' the requirement is linear in CBW and set to zero at day 0.
                Me._NP_Req_BeefNRC = Me._CBW * (0.001669 - 0.00000211 * Me._DaysPreg) * Math.Exp((0.0278 - 0.0000176 * Me._DaysPreg) * Me._DaysPreg) * 6.25
            Else
                Me._NP_Req_BeefNRC = 0
            End If

            ' A zero efficiency is allowed, since the range minimum is 0, and yields a zero ME or
            ' MP requirement rather than a division by zero. The same guard covers all four
            ' conversions below.
            If Me._Bell_NE_to_ME > 0 Then
                Me._MEng_Req_Bell = Me._NE_Req_Bell / (Me._Bell_NE_to_ME)
            Else
                Me._MEng_Req_Bell = 0
            End If
            If Me._Bell_NP_to_MP > 0 Then
                Me._MP_Req_Bell = Me._NP_Req_Bell / (Me._Bell_NP_to_MP)
            Else
                Me._MP_Req_Bell = 0
            End If
            If Me._BeefNRC_NE_to_ME > 0 Then
                Me._MEng_Req_BeefNRC = Me._NE_Req_BeefNRC / (Me._BeefNRC_NE_to_ME)
            Else
                Me._MEng_Req_BeefNRC = 0
            End If
            If Me._BeefNRC_NP_to_MP > 0 Then
                Me._MP_Req_BeefNRC = Me._NP_Req_BeefNRC / (Me._BeefNRC_NP_to_MP)
            Else
                Me._MP_Req_BeefNRC = 0
            End If

            '*From NRC (1996) p 209; controls uterus ADG with respect to days pregnant
            If Me._DaysPreg > 190 Then
                '*From NRC (1996), p 246 ADG and CW', EBW = 18 kg (unborn fetal and uterine tissues)
                Me._ADG_Bell = 664 * (Me._CBW / 45)
                ' At day 250 with CBW 45, CW_Bell is 18 + 60 × 0.665 = 57.9 kg. ADG_Bell is a flat
                ' 664 g/d times CBW/45 for every day past 190, in line with the 0.665 kg per day
                ' slope of CW_Bell.
                Me._CW_Bell = (18 + (Me._DaysPreg - 190) * 0.665) * (Me._CBW / 45)
            Else
                Me._ADG_Bell = 0
                Me._CW_Bell = 0
            End If
            ' ADG_BeefNRC is the day derivative of CW_BeefNRC. d/dt of 0.01828·exp(0.02t −
            ' 0.0000143t²) is 0.01828·(0.02 − 0.0000286t)·exp(...) in kg, and 18.28 is that
            ' constant in grams. For CBW 45 at day 280 the exponent is 4.479, giving CW about 72.5
            ' kg and ADG about 870 g/d. Past day 699 the factor (0.02 − 0.0000286t) is negative,
            ' so ADG goes below zero.
            If Me._DaysPreg > 0 Then
                '*From NRC (1996) p 245 and NRC (1987), p 10
                Me._ADG_BeefNRC = Me._CBW * (18.28 * (0.02 - 0.0000286 * Me._DaysPreg) * Math.Exp(0.02 * Me._DaysPreg - 0.0000143 * Me._DaysPreg ^ 2))
                '*From NRC (1987), p 10
                Me._CW_BeefNRC = Me._CBW * 0.01828 * Math.Exp(0.02 * Me._DaysPreg - 0.0000143 * Me._DaysPreg ^ 2)
            Else
                Me._ADG_BeefNRC = 0
                Me._CW_BeefNRC = 0
            End If

            '*Sets both requirement options using the chosen growth option (_gr_eq)
            If gr_eq = "Bell" Then
                Me._NE_Req = Me._NE_Req_Bell
                Me._MEng_Req = Me._MEng_Req_Bell
                Me._NP_Req = Me._NP_Req_Bell
                Me._MP_Req = Me._MP_Req_Bell
                Me._ADG = Me._ADG_Bell
                Me._CW = Me._CW_Bell
            Else
                Me._NE_Req = Me._NE_Req_BeefNRC
                Me._MEng_Req = Me._MEng_Req_BeefNRC
                Me._NP_Req = Me._NP_Req_BeefNRC
                Me._MP_Req = Me._MP_Req_BeefNRC
                Me._ADG = Me._ADG_BeefNRC
                Me._CW = Me._CW_BeefNRC
            End If

        Else
            '*Done for sheep and swine only

            If Me._DaysPreg > 0 Then
                ' Each line has the form A·CBW·exp(−a·e^(−bt) − bt), the daily rate of a Gompertz
                ' curve. It rises until t = ln(a)/b: about day 379 for NE (ln 11.465 / 0.00643)
                ' and about day 402 for NP (ln 11.22 / 0.00601). At DaysPreg 0 both are set to
                ' zero rather than evaluated.
                Me._NE_Req = 9.2438 * Me._CBW * Math.Exp(-11.465 * Math.Exp(-0.00643 * Me._DaysPreg) - 0.00643 * Me._DaysPreg)
                Me._NP_Req = 1426.06 * Me._CBW * Math.Exp(-11.22 * Math.Exp(-0.00601 * Me._DaysPreg) - 0.00601 * Me._DaysPreg)
            Else
                Me._NE_Req = 0
                Me._NP_Req = 0
            End If
            '*NOTE: EBW and FBW are assumed to be 80% and NFFBW 76%
            Me._MEng_Req = NE_Req / 0.13
            Me._MP_Req = Me._NP_Req / 0.33
            Me._ADG = 0
            Me._CW = 0
        End If

        '*Net and absorbable amino acid requirement calculations
        Dim i As Integer
        ' Only indices 0 to 9 are computed; slot 10 of each 11-slot array stays zero. The base is
        ' NP_Req, not MP_Req. For example, NP 100 g and a Met fraction of 0.02 give a net 2 g;
        ' with an efficiency of 0.5 the absorbed requirement is 4 g. A zero efficiency yields zero
        ' instead of a division by zero.
        For i = 0 To 9
            Me._NET_AA_Req(i) = Me._NP_Req * Me._AA_Tissue(i)
            If Me._AA_Preg_Eff(i) > 0 Then
                Me._ABS_AA_Req(i) = Me._NET_AA_Req(i) / Me._AA_Preg_Eff(i)
            Else
                Me._ABS_AA_Req(i) = 0
            End If
        Next i

        '*Mineral Requirements of the Uterus
        '*NOTE: Cobalt is not well-established in any mammalian species except ruminants, where it is a component of methylmalonyl-CoA mutase and part of the cobamide cofactor, Vitamin B12.
        '*NOTE: Iodine, Cobalt and vitamins do not appear to require supplementation of cattle and sheep; swine requires minimum dietary vitamin D, E and iodine concentrations; further research is needed for selenium, but only selenium appears necessary for maintaining soil selenium concentrations sufficient for crops to yield enough selenium into the feed supply (Miller, 1994, p. 913).
        If Me._Species = "Cattle" Then
            If Me._IsDairyBreed = True Then
                '*From NRC (1996) for dairy cattle:
                '*Cattle mineral recommendation units are g/d following NRC (1996), Table 9-1
                '*Ca and P derived from the difference of the equations since they are listed in kg of the fetus, not of the uterus (for which the fetus makes up a varied percentage).
                If Me._DaysPreg < 190 Then
                    Me._Ca_Req = 0
                    Me._P_Req = 0
                    Me._Mg_Req = 0
                    Me._K_Req = 0
                    Me._Na_Req = 0
                    Me._Cl_Req = 0
                    Me._Fe_Req = 0
                    Me._Zn_Req = 0
                    Me._Mn_Req = 0
                Else
                    ' Each of Ca and P is a cumulative curve at day d minus the same curve at day
                    ' d − 1, so the result is one day's accretion; this is why DaysPreg − 1
                    ' appears. At day 250 the Ca terms are about 0.02456 × (14436 − 14138),
                    ' roughly 7 g/d.
                    Me._Ca_Req = 0.02456 * Math.Exp((0.05581 - 0.00007 * Me._DaysPreg) * Me._DaysPreg) - 0.02456 * Math.Exp((0.05581 - 0.00007 * (Me._DaysPreg - 1)) * ((Me._DaysPreg - 1)))
                    Me._P_Req = 0.02743 * Math.Exp((0.05527 - 0.000075 * Me._DaysPreg) * Me._DaysPreg) - 0.02743 * Math.Exp((0.05527 - 0.000075 * (Me._DaysPreg - 1)) * ((Me._DaysPreg - 1)))
                    Me._Mg_Req = 0.33
                    Me._K_Req = 1.027
                    Me._Na_Req = 1.39
                    Me._Cl_Req = 1
                    Me._Fe_Req = 18
                    Me._Zn_Req = 12
                    Me._Mn_Req = 0.3
                End If
                ' Copper steps by day and does not depend on CBW: day 0 gives 0, days 1 to 99 give
                ' 0.5, days 100 to 225 give 1.5, and days above 225 give 2.
                If Me._DaysPreg = 0 Then
                    Me._Cu_Req = 0
                ElseIf Me._DaysPreg < 100 Then
                    Me._Cu_Req = 0.5
                ElseIf Me._DaysPreg > 225 Then
                    Me._Cu_Req = 2
                Else
                    Me._Cu_Req = 1.5
                End If
                '*Skipping S and Se for now; Se is likely met by general supplementation or normal, well-rounded, inorganic mineral supplement except for mammalian livestock raised in selenium-deficient lands; S is dependent on feedstuffs (garlics grown in manured soil, for example); Co not needed for monogastric animals; I requirements requires well-rounded, inorganic mineral supplement supplied in the diets only to ensure effective translocation across the mammary store (may possibly not be necessary); vitamins A and D thought possibly met by diet and supplementation while E mostly found in seeds, grains and oil plants
                Me._S_Req = 0
                Me._Se_Req = 0
                Me._Co_Req = 0
                Me._I_Req = 0
                Me._VitA_Req = 0
                Me._VitD_Req = 0
                Me._VitE_Req = 0
            Else
                '*Specific data on the mammalian uterus was not available for beef cattle; thus, data was extrapolated from the dairy cattle, closely proportionate to respective CBW

                If Me._DaysPreg < 190 Then
                    Me._Ca_Req = 0
                    Me._P_Req = 0
                Else
                    '*Calculates Ca and P requirements using a proportion of maximum dairy cow requirement with respect to uterine CBW
                    Me._Ca_Req = Me._CBW * 0.1522222222222222 / 0.5
                    ' Beef Ca and P scale linearly with CBW from day 190 on. With CBW 45, Ca is 45
                    ' × 0.15222 / 0.5 = 13.7 g/d and P is 45 × 0.08444 / 0.68 = 5.59 g/d. All
                    ' other beef minerals and vitamins are zero.
                    Me._P_Req = Me._CBW * 0.08444444444444445 / 0.68

                End If
                Me._Mg_Req = 0
                Me._K_Req = 0
                Me._Na_Req = 0
                Me._Cl_Req = 0
                Me._Fe_Req = 0
                Me._Zn_Req = 0
                Me._Cu_Req = 0
                Me._Mn_Req = 0
                '*Skipping S and Se for now; Se is likely met by general supplementation or normal, well-rounded, inorganic mineral supplement except for mammalian livestock raised in selenium-deficient lands; S is dependent on feedstuffs (garlics grown in manured soil, for example); Co not needed for monogastric animals; I requirements requires well-rounded, inorganic mineral supplement supplied in the diets only to ensure effective translocation across the mammary store (may possibly not be necessary); vitamins A and D thought possibly met by diet and supplementation while E mostly found in seeds, grains and oil plants
                Me._S_Req = 0
                Me._Se_Req = 0
                Me._Co_Req = 0
                Me._I_Req = 0
                Me._VitA_Req = 0
                Me._VitD_Req = 0
                Me._VitE_Req = 0
            End If
        ElseIf Me._Species = "Sheep" Then
            '*NRC (2007) for sheep. NRC (2007)'s requirements for sheep
            '*Ca and P Daily Allowance (g/d) following NRC (2007), Table 11-20, Gestation Row
            If Me._DaysPreg > 104 And Me._DaysPreg < 133 Then
                Me._Ca_Req = 0.214 * Me._CBW
            ElseIf Me._DaysPreg >= 133 Then
                Me._Ca_Req = 0.329 * Me._CBW
            Else
                Me._Ca_Req = 0
            End If
            If Me._DaysPreg > 104 And Me._DaysPreg < 133 Then
                Me._P_Req = 0.111 * Me._CBW
            ElseIf Me._DaysPreg >= 133 Then
                Me._P_Req = 0.138 * Me._CBW
            Else
                Me._P_Req = 0
            End If
            If Me._DaysPreg > 104 And Me._DaysPreg < 133 Then
                Me._Mg_Req = 0.009 * Me._CBW
            ElseIf Me._DaysPreg >= 133 Then
                Me._Mg_Req = 0.013 * Me._CBW
            Else
                Me._Mg_Req = 0
            End If
            If Me._DaysPreg > 104 And Me._DaysPreg < 133 Then
                Me._K_Req = 0.029 * Me._CBW
            ElseIf Me._DaysPreg >= 133 Then
                Me._K_Req = 0.023 * Me._CBW
            Else
                Me._K_Req = 0
            End If
            Me._S_Req = 0
            If Me._DaysPreg > 104 And Me._DaysPreg < 133 Then
                Me._Na_Req = 0.021 * Me._CBW
            ElseIf Me._DaysPreg >= 133 Then
                Me._Na_Req = 0.013 * Me._CBW
            Else
                Me._Na_Req = 0
            End If
            If Me._DaysPreg > 104 And Me._DaysPreg < 133 Then
                Me._Cl_Req = 0.015 * Me._CBW
            ElseIf Me._DaysPreg >= 133 Then
                Me._Cl_Req = 0.009 * Me._CBW
            Else
                Me._Cl_Req = 0
            End If
            '*From NRC (2007) for sheep. Dietary requirements for sheep (mg/hd/d) following NRC (2007) Table 11-21, NRC 2005
            If Me._DaysPreg > 104 Then
                Me._Fe_Req = 0.5 * Me._CBW
            Else
                Me._Fe_Req = 0
            End If
            If Me._DaysPreg > 104 Then
                Me._Zn_Req = 0.375 * Me._CBW
            Else
                Me._Zn_Req = 0
            End If
            ' Copper is not gated by day, so it is nonzero even at DaysPreg 0 whenever CBW is
            ' above zero.
            Me._Cu_Req = 0.05 * Me._CBW
            If Me._DaysPreg > 104 Then
                Me._Mn_Req = 0.02 * Me._CBW
            Else
                Me._Mn_Req = 0
            End If
            If Me._DaysPreg > 104 Then
                Me._Se_Req = 0.0025 * Me._CBW
            Else
                Me._Se_Req = 0
            End If
            Me._Co_Req = 0
            Me._I_Req = 0
            Me._VitA_Req = 0
            '*From NRC (2007) for sheep. Defaults vitamin D to the dietary requirement equation for growing sheep (NRC, 2007 Table 11-20, NRC 2005)
            If Me._DaysPreg > 104 Then
                ' Vitamin D is a flat 213 once past day 104 and does not scale with CBW.
                Me._VitD_Req = 213
            Else
                Me._VitD_Req = 0
            End If
            Me._VitE_Req = 0
        Else
            '*NRC (1998) for swine:
            '*Ca and P daily allowance (g day-1) following NRC (1998), p 236
            '*Swine Requirements derived from differences in the recommendation equations for the FBW of the fetus being nourished
            If Me._DaysPreg > 100 Then
                Me._Ca_Req = 0.23 * Me._CBW
            Else
                Me._Ca_Req = 0
            End If
            If Me._DaysPreg > 100 Then
                Me._P_Req = (0.132) * Me._CBW
            Else
                Me._P_Req = 0
            End If
            If Me._DaysPreg > 100 Then
                Me._Mg_Req = 0.006 * Me._CBW
            Else
                Me._Mg_Req = 0
            End If
            If Me._DaysPreg > 100 Then
                Me._K_Req = 0.042 * Me._CBW
            Else
                Me._K_Req = 0
            End If
            Me._S_Req = 0
            If Me._DaysPreg > 100 Then
                Me._Na_Req = 0.034 * Me._CBW
            Else
                Me._Na_Req = 0
            End If
            If Me._DaysPreg > 100 Then
                Me._Cl_Req = 0.024 * Me._CBW
            Else
                Me._Cl_Req = 0
            End If
            Me._Fe_Req = 0
            If Me._DaysPreg > 100 Then
                Me._Zn_Req = 0.5 * Me._CBW
            Else
                Me._Zn_Req = 0
            End If
            Me._Cu_Req = 0
            If Me._DaysPreg > 100 Then
                Me._Mn_Req = 0.025 * Me._CBW
            Else
                Me._Mn_Req = 0
            End If
            If Me._DaysPreg > 100 Then
                Me._Se_Req = 0.0021 * Me._CBW
            Else
                Me._Se_Req = 0
            End If
            Me._Co_Req = 0
            Me._I_Req = 0
            Me._VitA_Req = 0
            ' Vitamin D here uses day 104 while the other swine items use day 100, so days 101 to
            ' 104 get minerals with a zero vitamin D.
            If Me._DaysPreg > 104 Then
                Me._VitD_Req = 213
            Else
                Me._VitD_Req = 0
            End If
            Me._VitE_Req = 0
        End If

    End Sub

    ''' <summary>
    ''' Builds a new dictionary on every call from the values of the last Evaluate. Input changes
    ''' made since then do not show until Evaluate runs again. Keys must stay unique, because
    ''' Dictionary.Add throws ArgumentException on a duplicate.
    ''' </summary>
    Public Function Export() As Dictionary(Of String, Single)
        '*Description: Exports the tract's NE requirements

        Dim MyDict As New Dictionary(Of String, Single)

        With MyDict
            '*Adds the libraried and captured empty energy and protein req sets
            .Add("NE_Req_Bell", Me.NE_Req_Bell)
            .Add("MEng_Req_Bell", Me.MEng_Req_Bell)
            .Add("NP_Req_Bell", Me.NP_Req_Bell)
            .Add("MP_Req_Bell", Me.MP_Req_Bell)
            .Add("ADG_Bell", Me.ADG_Bell)
            .Add("CW_Bell", Me.CW_Bell)
            .Add("NE_Req_BeefNRC", Me.NE_Req_BeefNRC)
            .Add("MEng_Req_BeefNRC", Me.MEng_Req_BeefNRC)
            .Add("NP_Req_BeefNRC", Me.NP_Req_BeefNRC)
            .Add("MP_Req_BeefNRC", Me.MP_Req_BeefNRC)
            .Add("ADG_BeefNRC", Me.ADG_BeefNRC)
            .Add("CW_BeefNRC", Me.CW_BeefNRC)
            .Add("NE_Req", Me.NE_Req)
            .Add("MEng_Req", Me.MEng_Req)
            .Add("NP_Req", Me.NP_Req)
            .Add("MP_Req", Me.MP_Req)
            .Add("ADG", Me.ADG)
            .Add("CW", Me.CW)
            ' Amino acid keys follow the fixed array order Met, Lys, Arg, Thr, Leu, Ile, Val, His,
            ' Phe, Trp; slot 10 is never exported.
            .Add("NET_AA_Req_MET", Me.NET_AA_Req(0))
            .Add("NET_AA_Req_LYS", Me.NET_AA_Req(1))
            .Add("NET_AA_Req_ARG", Me.NET_AA_Req(2))
            .Add("NET_AA_Req_THR", Me.NET_AA_Req(3))
            .Add("NET_AA_Req_LEU", Me.NET_AA_Req(4))
            .Add("NET_AA_Req_ILE", Me.NET_AA_Req(5))
            .Add("NET_AA_Req_VAL", Me.NET_AA_Req(6))
            .Add("NET_AA_Req_HIS", Me.NET_AA_Req(7))
            .Add("NET_AA_Req_PHE", Me.NET_AA_Req(8))
            .Add("NET_AA_Req_TRP", Me.NET_AA_Req(9))
            .Add("ABS_AA_Req_MET", Me.ABS_AA_Req(0))
            .Add("ABS_AA_Req_LYS", Me.ABS_AA_Req(1))
            .Add("ABS_AA_Req_ARG", Me.ABS_AA_Req(2))
            .Add("ABS_AA_Req_THR", Me.ABS_AA_Req(3))
            .Add("ABS_AA_Req_LEU", Me.ABS_AA_Req(4))
            .Add("ABS_AA_Req_ILE", Me.ABS_AA_Req(5))
            .Add("ABS_AA_Req_VAL", Me.ABS_AA_Req(6))
            .Add("ABS_AA_Req_HIS", Me.ABS_AA_Req(7))
            .Add("ABS_AA_Req_PHE", Me.ABS_AA_Req(8))
            .Add("ABS_AA_Req_TRP", Me.ABS_AA_Req(9))
            .Add("Ca_Req", Me.Ca_Req)
            .Add("P_Req", Me.P_Req)
            .Add("Mg_Req", Me.Mg_Req)
            .Add("K_Req", Me.K_Req)
            .Add("S_Req", Me.S_Req)
            .Add("Na_Req", Me.Na_Req)
            .Add("Cl_Req", Me.Cl_Req)
            .Add("Fe_Req", Me.Fe_Req)
            .Add("Zn_Req", Me.Zn_Req)
            .Add("Cu_Req", Me.Cu_Req)
            .Add("Mn_Req", Me.Mn_Req)
            .Add("Se_Req", Me.Se_Req)
            .Add("Co_Req", Me.Co_Req)
            .Add("I_Req", Me.I_Req)
            .Add("VitA_Req", Me.VitA_Req)
            .Add("VitD_Req", Me.VitD_Req)
            .Add("VitE_Req", Me.VitE_Req)
        End With

        '*Pass MyDict to OutputDict and clean
        Export = MyDict
        ' Clearing the local does not affect the returned dictionary, which the function result
        ' still references.
        MyDict = Nothing

    End Function

#End Region

#Region "Ranges"

    ''' <summary>
    ''' BadInputs is cleared only by the constructors and Update. Property sets made afterwards
    ''' append their notes without the "Incorrect Uterus Inputs" prefix.
    ''' </summary>
    Dim BadInputs As String = "" '*Accumulates any bad inputs

    '*Inputs
    Dim CBW_MIN As Single = 0
    ''' <summary>
    ''' Every input accepts 0 to 100000 inclusive. Zero passes, so zero efficiencies reach the
    ''' guarded divisions in Evaluate and a zero CBW zeroes every CBW-scaled requirement.
    ''' </summary>
    Dim CBW_MAX As Single = 100000
    Dim DaysPreg_MIN As Single = 0
    Dim DaysPreg_MAX As Single = 100000
    Dim Bell_NE_to_ME_MIN As Single = 0
    Dim Bell_NE_to_ME_MAX As Single = 100000
    Dim Bell_NP_to_MP_MIN As Single = 0
    Dim Bell_NP_to_MP_MAX As Single = 100000
    Dim BeefNRC_NE_to_ME_MIN As Single = 0
    Dim BeefNRC_NE_to_ME_MAX As Single = 100000
    Dim BeefNRC_NP_to_MP_MIN As Single = 0
    Dim BeefNRC_NP_to_MP_MAX As Single = 100000
    Dim AA_Tissue_MIN As Single = 0
    Dim AA_Tissue_MAX As Single = 100000
    Dim AA_Preg_Eff_MIN As Single = 0
    Dim AA_Preg_Eff_MAX As Single = 100000

#End Region

End Class
