' Holds the feed, water, animal and model-constant inputs for the digestive-tract model as one
' part of clsGIT. The range-checked Single properties all share one setter pattern. A value inside
' its _MIN.._MAX bounds is stored in the backing field. A value outside them is not stored;
' instead a text entry naming the property, the value and the broken bound is appended to
' BadInputs, and the previous value is kept. Misc_Settings and Misc_Settings_Append forward their
' text to Rumen, LowerTract and Fecal and then call Evaluate, so those three objects must be
' assigned before either is used.
Imports JALNENEX.Cattle_Class_Library.clsFeed
Imports JALNENEX.Cattle_Class_Library.clsFeedIngredient
Imports JALNENEX.Cattle_Class_Library.clsFeedNutrientProfile

Partial Public Class clsGIT

#Region "Feedstuffs"
    ''' <summary>
    ''' ReadOnly auto-property, so it can only be assigned from a constructor or initializer;
    ''' callers can read it but not change it.
    ''' </summary>
    Public ReadOnly Property AnimalType As String

    'merge of GITFeed and feed for each feed fed
    Public ReadOnly Property SingletonFeeds As Dictionary(Of String, clsFeed)
    ''' <summary>
    ''' Like SingletonFeeds, this is keyed by String and only the reference is fixed; its contents
    ''' stay mutable.
    ''' </summary>
    Public ReadOnly Property Singleton_DMamts As Dictionary(Of String, Single)

    ''' <summary>
    ''' The setter stores a new clsWaterSource_Sample built from the passed sample instead of
    ''' keeping the caller's reference, so the getter returns that new instance. Nothing is handled
    ''' separately so the constructor is never called with Nothing, and assigning Nothing clears the
    ''' field.
    ''' </summary>
    Public Property WaterSource As clsWaterSource_Sample
        Set(value As clsWaterSource_Sample)
            If Not IsNothing(value) Then
                _WaterSource = New clsWaterSource_Sample(value)
            Else
                _WaterSource = Nothing
            End If
        End Set
        Get
            Return _WaterSource
        End Get
    End Property

    Public Property Use_WaterSource As Boolean

    Public Property MilkProduction As Single 'Milk production actual
    Public Property Temp As Single
    Public Property IsLactating As Boolean

    ''' <summary>
    ''' The setter stores the text first, then pushes it to the three tract parts, and only then
    ''' calls Evaluate, so the evaluation sees the same settings everywhere. It throws a
    ''' NullReferenceException if Rumen, LowerTract or Fecal is Nothing. Every assignment triggers a
    ''' full Evaluate, even when the value is unchanged.
    ''' </summary>
    Public Property Misc_Settings As String
        Set(value As String)
            _Misc_Settings = value
            Rumen.Misc_Settings = value
            LowerTract.Misc_Settings = value
            Fecal.Misc_Settings = value

            Evaluate()
        End Set
        Get
            Return _Misc_Settings
        End Get
    End Property

    ''' <summary>
    ''' Appends with a " | " separator. If _Misc_Settings is still Nothing, VB's &amp; treats it as
    ''' an empty string, so appending "X" gives " | X" with a leading separator. Each tract part
    ''' appends through its own method, so the four strings only stay identical if they started
    ''' identical.
    ''' </summary>
    Public Sub Misc_Settings_Append(value As String)
        _Misc_Settings &= " | " & value

        Rumen.Misc_Settings_Append(value)
        LowerTract.Misc_Settings_Append(value)
        Fecal.Misc_Settings_Append(value)

        ' Re-evaluates once after all three parts are updated, matching the order used by the
        ' Misc_Settings setter.
        Evaluate()
    End Sub

    Public Property Fat_TDN_Constant As Single
        Get
            Return _Fat_TDN_Constant
        End Get
        Set(value As Single)

            ' Case Is < MIN is tested before Case Is > MAX, and values equal to either bound fall
            ' to Case Else and are stored. With bounds of 2 and 5, for example, setting 6 leaves
            ' the field unchanged and appends "Fat_TDN_Constant = 6 (Maximum Value = 5), " to
            ' BadInputs. A NaN fails both comparisons, so it is stored. Nothing here clears
            ' BadInputs or calls Evaluate, so a stored value only takes effect at the next
            ' evaluation.
            Select Case value
                Case Is < Fat_TDN_Constant_MIN
                    BadInputs &= "Fat_TDN_Constant = " & value & " (Minimum Value = " & Fat_TDN_Constant_MIN & "), "
                Case Is > Fat_TDN_Constant_MAX
                    BadInputs &= "Fat_TDN_Constant = " & value & " (Maximum Value = " & Fat_TDN_Constant_MAX & "), "
                Case Else
                    _Fat_TDN_Constant = value
            End Select

        End Set

    End Property

    Public Property DE_Constant As Single
        Get
            Return _DE_Constant
        End Get
        Set(value As Single)
            ' Same bound check as Fat_TDN_Constant. Each rejected assignment adds its own entry,
            ' so two bad assignments leave two entries in BadInputs.
            Select Case value
                Case Is < DE_Constant_MIN
                    BadInputs &= "DE_Constant = " & value & " (Minimum Value = " & DE_Constant_MIN & "), "
                Case Is > DE_Constant_MAX
                    BadInputs &= "DE_Constant = " & value & " (Maximum Value = " & DE_Constant_MAX & "), "
                Case Else
                    _DE_Constant = value
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Validated on its own bounds, independently of IsDairyBreed and IsLactating; this setter
    ''' reads neither flag.
    ''' </summary>
    Public Property ME_LactDairy_Constant As Single
        Get
            Return _ME_LactDairy_Constant
        End Get
        Set(value As Single)
            Select Case value
                Case Is < ME_LactDairy_Constant_MIN
                    BadInputs &= "ME_LactDairy_Constant = " & value & " (Minimum Value = " & ME_LactDairy_Constant_MIN & "), "
                Case Is > ME_LactDairy_Constant_MAX
                    BadInputs &= "ME_LactDairy_Constant = " & value & " (Maximum Value = " & ME_LactDairy_Constant_MAX & "), "
                Case Else
                    _ME_LactDairy_Constant = value
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Counterpart of ME_LactDairy_Constant with its own _MIN/_MAX pair. A value rejected here does
    ''' not affect the dairy constant.
    ''' </summary>
    Public Property ME_LactNonDairy_Constant As Single
        Get
            Return _ME_LactNonDairy_Constant
        End Get
        Set(value As Single)
            Select Case value
                Case Is < ME_LactNonDairy_Constant_MIN
                    BadInputs &= "ME_LactNonDairy_Constant = " & value & " (Minimum Value = " & ME_LactNonDairy_Constant_MIN & "), "
                Case Is > ME_LactNonDairy_Constant_MAX
                    BadInputs &= "ME_LactNonDairy_Constant = " & value & " (Maximum Value = " & ME_LactNonDairy_Constant_MAX & "), "
                Case Else
                    _ME_LactNonDairy_Constant = value
            End Select

        End Set
    End Property

    Public Property NE_Lact_Constant As Single
        Get
            Return _NE_Lact_Constant
        End Get
        Set(value As Single)
            ' Same store-or-report pattern. Because a rejected value leaves the prior value in
            ' place, the field keeps whatever it held before: its initial value or the last
            ' accepted assignment.
            Select Case value
                Case Is < NE_Lact_Constant_MIN
                    BadInputs &= "NE_Lact_Constant = " & value & " (Minimum Value = " & NE_Lact_Constant_MIN & "), "
                Case Is > NE_Lact_Constant_MAX
                    BadInputs &= "NE_Lact_Constant = " & value & " (Maximum Value = " & NE_Lact_Constant_MAX & "), "
                Case Else
                    _NE_Lact_Constant = value
            End Select

        End Set
    End Property


    ''' <summary>
    ''' Plain auto-property with no validation. Setting it does not re-evaluate the model.
    ''' </summary>
    Public Property IsDairyBreed() As Boolean

    ''' <summary>
    ''' Rumen, LowerTract and Fecal are freely replaceable. Misc_Settings only reaches the objects
    ''' assigned at the time it is set, so a part assigned later does not receive the current
    ''' settings.
    ''' </summary>
    Public Property Rumen As clsRumen
    Public Property LowerTract As clsLowerTract
    Public Property Fecal As clsFecal

    ''' <summary>
    ''' Plain flag with no range check and no Evaluate call. A change is only seen by code that
    ''' reads it during a later evaluation.
    ''' </summary>
    Public Property UseVersion5PeptideModel() As Boolean   '2012 Version FTP of model requires e5 constant = 0

    Public Property Use_Pitt_CHO_B3_kd_Adj As Boolean

    Public Property FBW As Single
        Get
            Return _FBW
        End Get
        Set(value As Single)

            ' The body weight uses the same bound check. Values exactly equal to FBW_MIN or
            ' FBW_MAX are accepted.
            Select Case value
                Case Is < FBW_MIN
                    BadInputs &= "FBW = " & value & " (Minimum Value = " & FBW_MIN & "), "
                Case Is > FBW_MAX
                    BadInputs &= "FBW = " & value & " (Maximum Value = " & FBW_MAX & "), "
                Case Else
                    _FBW = value
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Free text with no validation. Any string, including Nothing, is stored as given.
    ''' </summary>
    Public Property PsgRateEquation As String

    Public Property Additive As String

    Public Property kmFC As Single
        Get
            Return _kmFC
        End Get
        Set(value As Single)
            ' kmFC and kmNFC are each checked only against their own bounds. Nothing here relates
            ' one to the other.
            Select Case value
                Case Is < kmFC_MIN
                    BadInputs &= "kmFC = " & value & " (Minimum Value = " & kmFC_MIN & "), "
                Case Is > kmFC_MAX
                    BadInputs &= "kmFC = " & value & " (Maximum Value = " & kmFC_MAX & "), "
                Case Else
                    _kmFC = value
            End Select

        End Set
    End Property

    Public Property kmNFC As Single
        Get
            Return _kmNFC
        End Get
        Set(value As Single)
            ' Same pattern as kmFC. A rejected value appends a "kmNFC = ..." entry and keeps the
            ' previous rate.
            Select Case value
                Case Is < kmNFC_MIN
                    BadInputs &= "kmNFC = " & value & " (Minimum Value = " & kmNFC_MIN & "), "
                Case Is > kmNFC_MAX
                    BadInputs &= "kmNFC = " & value & " (Maximum Value = " & kmNFC_MAX & "), "
                Case Else
                    _kmNFC = value
            End Select
        End Set
    End Property

    Public Property YldFC_Default As Single
        Get
            Return _YldFC_Default
        End Get
        Set(value As Single)

            ' The default yields are range-checked individually. A rejected value keeps the
            ' earlier default rather than falling back to a bound.
            Select Case value
                Case Is < YldFC_Default_MIN
                    BadInputs &= "YldFC_Default = " & value & " (Minimum Value = " & YldFC_Default_MIN & "), "
                Case Is > YldFC_Default_MAX
                    BadInputs &= "YldFC_Default = " & value & " (Maximum Value = " & YldFC_Default_MAX & "), "
                Case Else
                    _YldFC_Default = value
            End Select

        End Set
    End Property

    Public Property YldNFC_Default As Single
        Get
            Return _YldNFC_Default
        End Get
        Set(value As Single)

            ' Counterpart of YldFC_Default with separate limits and a separate BadInputs entry.
            Select Case value
                Case Is < YldNFC_Default_MIN
                    BadInputs &= "YldNFC_Default = " & value & " (Minimum Value = " & YldNFC_Default_MIN & "), "
                Case Is > YldNFC_Default_MAX
                    BadInputs &= "YldNFC_Default = " & value & " (Maximum Value = " & YldNFC_Default_MAX & "), "
                Case Else
                    _YldNFC_Default = value
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Unvalidated string setting, stored exactly as assigned.
    ''' </summary>
    Public Property PrtB3kd As String

    Public Property N_Feed_Constant As Single
        Get
            Return _N_Feed_Constant
        End Get
        Set(value As Single)

            ' N_Feed_Constant and N_Micro_Constant are independent inputs. Each has its own range
            ' and neither setter reads the other.
            Select Case value
                Case Is < N_Feed_Constant_MIN
                    BadInputs &= "N_Feed_Constant = " & value & " (Minimum Value = " & N_Feed_Constant_MIN & "), "
                Case Is > N_Feed_Constant_MAX
                    BadInputs &= "N_Feed_Constant = " & value & " (Maximum Value = " & N_Feed_Constant_MAX & "), "
                Case Else
                    _N_Feed_Constant = value
            End Select

        End Set
    End Property

    Public Property N_Micro_Constant As Single
        Get
            Return _N_Micro_Constant
        End Get
        Set(value As Single)
            ' Same pattern; a value above N_Micro_Constant_MAX is reported with the maximum, one
            ' below the minimum with the minimum.
            Select Case value
                Case Is < N_Micro_Constant_MIN
                    BadInputs &= "N_Micro_Constant = " & value & " (Minimum Value = " & N_Micro_Constant_MIN & "), "
                Case Is > N_Micro_Constant_MAX
                    BadInputs &= "N_Micro_Constant = " & value & " (Maximum Value = " & N_Micro_Constant_MAX & "), "
                Case Else
                    _N_Micro_Constant = value
            End Select
        End Set
    End Property


    Public Property FC_Micro_CP As Single
        Get
            Return _FC_Micro_CP
        End Get
        Set(value As Single)
            ' FC_Micro_CP and NFC_Micro_CP are validated separately. No combined or relative check
            ' is made between them.
            Select Case value
                Case Is < FC_Micro_CP_MIN
                    BadInputs &= "FC_Micro_CP = " & value & " (Minimum Value = " & FC_Micro_CP_MIN & "), "
                Case Is > FC_Micro_CP_MAX
                    BadInputs &= "FC_Micro_CP = " & value & " (Maximum Value = " & FC_Micro_CP_MAX & "), "
                Case Else
                    _FC_Micro_CP = value
            End Select

        End Set
    End Property

    Public Property NFC_Micro_CP As Single
        Get
            Return _NFC_Micro_CP
        End Get
        Set(value As Single)
            ' Identical store-or-report logic to FC_Micro_CP, using NFC_Micro_CP_MIN and
            ' NFC_Micro_CP_MAX.
            Select Case value
                Case Is < NFC_Micro_CP_MIN
                    BadInputs &= "NFC_Micro_CP = " & value & " (Minimum Value = " & NFC_Micro_CP_MIN & "), "
                Case Is > NFC_Micro_CP_MAX
                    BadInputs &= "NFC_Micro_CP = " & value & " (Maximum Value = " & NFC_Micro_CP_MAX & "), "
                Case Else
                    _NFC_Micro_CP = value
            End Select
        End Set
    End Property

    Public Property Denovo_C16_0_FtCHO As Single
        Get
            Return _Denovo_C16_0_FtCHO
        End Get
        Set(value As Single)

            ' The eight Denovo properties come in FtCHO/RumenFA pairs for C16_0, C16_1, C18_0 and
            ' Other. Each one is checked only against its own limits, and no rule here makes the
            ' members of a pair or group add up to any total.
            Select Case value
                Case Is < Denovo_C16_0_FtCHO_MIN
                    BadInputs &= "Denovo_C16_0_FtCHO = " & value & " (Minimum Value = " & Denovo_C16_0_FtCHO_MIN & "), "
                Case Is > Denovo_C16_0_FtCHO_MAX
                    BadInputs &= "Denovo_C16_0_FtCHO = " & value & " (Maximum Value = " & Denovo_C16_0_FtCHO_MAX & "), "
                Case Else
                    _Denovo_C16_0_FtCHO = value
            End Select

        End Set
    End Property

    Public Property Denovo_C16_0_RumenFA As Single
        Get
            Return _Denovo_C16_0_RumenFA
        End Get
        Set(value As Single)

            ' RumenFA half of the C16_0 pair, bounded by its own constants, separate from the
            ' FtCHO value above.
            Select Case value
                Case Is < Denovo_C16_0_RumenFA_MIN
                    BadInputs &= "Denovo_C16_0_RumenFA = " & value & " (Minimum Value = " & Denovo_C16_0_RumenFA_MIN & "), "
                Case Is > Denovo_C16_0_RumenFA_MAX
                    BadInputs &= "Denovo_C16_0_RumenFA = " & value & " (Maximum Value = " & Denovo_C16_0_RumenFA_MAX & "), "
                Case Else
                    _Denovo_C16_0_RumenFA = value
            End Select

        End Set
    End Property

    Public Property Denovo_C16_1_FtCHO As Single
        Get
            Return _Denovo_C16_1_FtCHO
        End Get
        Set(value As Single)

            ' Same range check for the C16_1 FtCHO value. A rejected value leaves the earlier one
            ' in effect.
            Select Case value
                Case Is < Denovo_C16_1_FtCHO_MIN
                    BadInputs &= "Denovo_C16_1_FtCHO = " & value & " (Minimum Value = " & Denovo_C16_1_FtCHO_MIN & "), "
                Case Is > Denovo_C16_1_FtCHO_MAX
                    BadInputs &= "Denovo_C16_1_FtCHO = " & value & " (Maximum Value = " & Denovo_C16_1_FtCHO_MAX & "), "
                Case Else
                    _Denovo_C16_1_FtCHO = value
            End Select

        End Set
    End Property

    Public Property Denovo_C16_1_RumenFA As Single
        Get
            Return _Denovo_C16_1_RumenFA
        End Get
        Set(value As Single)

            ' C16_1 RumenFA value, validated in isolation from its FtCHO partner.
            Select Case value
                Case Is < Denovo_C16_1_RumenFA_MIN
                    BadInputs &= "Denovo_C16_1_RumenFA = " & value & " (Minimum Value = " & Denovo_C16_1_RumenFA_MIN & "), "
                Case Is > Denovo_C16_1_RumenFA_MAX
                    BadInputs &= "Denovo_C16_1_RumenFA = " & value & " (Maximum Value = " & Denovo_C16_1_RumenFA_MAX & "), "
                Case Else
                    _Denovo_C16_1_RumenFA = value
            End Select

        End Set
    End Property

    Public Property Denovo_C18_0_FtCHO As Single
        Get
            Return _Denovo_C18_0_FtCHO
        End Get
        Set(value As Single)

            ' C18_0 FtCHO value, using the shared store-or-report setter pattern.
            Select Case value
                Case Is < Denovo_C18_0_FtCHO_MIN
                    BadInputs &= "Denovo_C18_0_FtCHO = " & value & " (Minimum Value = " & Denovo_C18_0_FtCHO_MIN & "), "
                Case Is > Denovo_C18_0_FtCHO_MAX
                    BadInputs &= "Denovo_C18_0_FtCHO = " & value & " (Maximum Value = " & Denovo_C18_0_FtCHO_MAX & "), "
                Case Else
                    _Denovo_C18_0_FtCHO = value
            End Select

        End Set
    End Property

    Public Property Denovo_C18_0_RumenFA As Single
        Get
            Return _Denovo_C18_0_RumenFA
        End Get
        Set(value As Single)

            ' C18_0 RumenFA value. Boundary values equal to its _MIN or _MAX are stored.
            Select Case value
                Case Is < Denovo_C18_0_RumenFA_MIN
                    BadInputs &= "Denovo_C18_0_RumenFA = " & value & " (Minimum Value = " & Denovo_C18_0_RumenFA_MIN & "), "
                Case Is > Denovo_C18_0_RumenFA_MAX
                    BadInputs &= "Denovo_C18_0_RumenFA = " & value & " (Maximum Value = " & Denovo_C18_0_RumenFA_MAX & "), "
                Case Else
                    _Denovo_C18_0_RumenFA = value
            End Select

        End Set
    End Property

    Public Property Denovo_Other_FtCHO As Single
        Get
            Return _Denovo_Other_FtCHO
        End Get
        Set(value As Single)

            ' FtCHO value for the Other group, range-checked like the named fatty-acid entries.
            Select Case value
                Case Is < Denovo_Other_FtCHO_MIN
                    BadInputs &= "Denovo_Other_FtCHO = " & value & " (Minimum Value = " & Denovo_Other_FtCHO_MIN & "), "
                Case Is > Denovo_Other_FtCHO_MAX
                    BadInputs &= "Denovo_Other_FtCHO = " & value & " (Maximum Value = " & Denovo_Other_FtCHO_MAX & "), "
                Case Else
                    _Denovo_Other_FtCHO = value
            End Select

        End Set
    End Property

    Public Property Denovo_Other_RumenFA As Single
        Get
            Return _Denovo_Other_RumenFA
        End Get
        Set(value As Single)

            ' Last of the Denovo inputs. As with the rest, a NaN passes both comparisons and is
            ' stored.
            Select Case value
                Case Is < Denovo_Other_RumenFA_MIN
                    BadInputs &= "Denovo_Other_RumenFA = " & value & " (Minimum Value = " & Denovo_Other_RumenFA_MIN & "), "
                Case Is > Denovo_Other_RumenFA_MAX
                    BadInputs &= "Denovo_Other_RumenFA = " & value & " (Maximum Value = " & Denovo_Other_RumenFA_MAX & "), "
                Case Else
                    _Denovo_Other_RumenFA = value
            End Select

        End Set
    End Property

    Public Property Kb161_A As Single
        Get
            Return _Kb161_A
        End Get
        Set(value As Single)

            ' The Kb properties come in A/B pairs (Kb161, Kb181_Trans, Kb181_Cis), and each
            ' coefficient has its own bounds. An A value can be accepted while its B value is
            ' rejected, leaving a pair that mixes a new and an old coefficient.
            Select Case value
                Case Is < Kb161_A_MIN
                    BadInputs &= "Kb161_A = " & value & " (Minimum Value = " & Kb161_A_MIN & "), "
                Case Is > Kb161_A_MAX
                    BadInputs &= "Kb161_A = " & value & " (Maximum Value = " & Kb161_A_MAX & "), "
                Case Else
                    _Kb161_A = value
            End Select

        End Set
    End Property

    Public Property Kb161_B As Single
        Get
            Return _Kb161_B
        End Get
        Set(value As Single)

            ' B coefficient of the Kb161 pair, checked independently of Kb161_A.
            Select Case value
                Case Is < Kb161_B_MIN
                    BadInputs &= "Kb161_B = " & value & " (Minimum Value = " & Kb161_B_MIN & "), "
                Case Is > Kb161_B_MAX
                    BadInputs &= "Kb161_B = " & value & " (Maximum Value = " & Kb161_B_MAX & "), "
                Case Else
                    _Kb161_B = value
            End Select

        End Set
    End Property

    Public Property Kb181_Trans_A As Single
        Get
            Return _Kb181_Trans_A
        End Get
        Set(value As Single)

            ' A coefficient for the trans Kb181 pair, using the same pattern.
            Select Case value
                Case Is < Kb181_Trans_A_MIN
                    BadInputs &= "Kb181_Trans_A = " & value & " (Minimum Value = " & Kb181_Trans_A_MIN & "), "
                Case Is > Kb181_Trans_A_MAX
                    BadInputs &= "Kb181_Trans_A = " & value & " (Maximum Value = " & Kb181_Trans_A_MAX & "), "
                Case Else
                    _Kb181_Trans_A = value
            End Select

        End Set
    End Property

    Public Property Kb181_Trans_B As Single
        Get
            Return _Kb181_Trans_B
        End Get
        Set(value As Single)

            ' B coefficient for the trans Kb181 pair. A rejected value is reported with the
            ' property name Kb181_Trans_B.
            Select Case value
                Case Is < Kb181_Trans_B_MIN
                    BadInputs &= "Kb181_Trans_B = " & value & " (Minimum Value = " & Kb181_Trans_B_MIN & "), "
                Case Is > Kb181_Trans_B_MAX
                    BadInputs &= "Kb181_Trans_B = " & value & " (Maximum Value = " & Kb181_Trans_B_MAX & "), "
                Case Else
                    _Kb181_Trans_B = value
            End Select

        End Set
    End Property

    Public Property Kb181_Cis_A As Single
        Get
            Return _Kb181_Cis_A
        End Get
        Set(value As Single)

            ' A coefficient for the cis Kb181 pair, separate from the trans pair's limits.
            Select Case value
                Case Is < Kb181_Cis_A_MIN
                    BadInputs &= "Kb181_Cis_A = " & value & " (Minimum Value = " & Kb181_Cis_A_MIN & "), "
                Case Is > Kb181_Cis_A_MAX
                    BadInputs &= "Kb181_Cis_A = " & value & " (Maximum Value = " & Kb181_Cis_A_MAX & "), "
                Case Else
                    _Kb181_Cis_A = value
            End Select

        End Set
    End Property

    Public Property Kb181_Cis_B As Single
        Get
            Return _Kb181_Cis_B
        End Get
        Set(value As Single)

            ' B coefficient for the cis Kb181 pair.
            Select Case value
                Case Is < Kb181_Cis_B_MIN
                    BadInputs &= "Kb181_Cis_B = " & value & " (Minimum Value = " & Kb181_Cis_B_MIN & "), "
                Case Is > Kb181_Cis_B_MAX
                    BadInputs &= "Kb181_Cis_B = " & value & " (Maximum Value = " & Kb181_Cis_B_MAX & "), "
                Case Else
                    _Kb181_Cis_B = value
            End Select

        End Set
    End Property

    Public Property Kb182_A As Single
        Get
            Return _Kb182_A
        End Get
        Set(value As Single)

            ' Only the A coefficient is declared for Kb182 in this part. It is validated the same
            ' way as the other Kb coefficients.
            Select Case value
                Case Is < Kb182_A_MIN
                    BadInputs &= "Kb182_A = " & value & " (Minimum Value = " & Kb182_A_MIN & "), "
                Case Is > Kb182_A_MAX
                    BadInputs &= "Kb182_A = " & value & " (Maximum Value = " & Kb182_A_MAX & "), "
                Case Else
                    _Kb182_A = value
            End Select

        End Set
    End Property

#End Region

#Region "Misc Settings"
#End Region
End Class
