Partial Public Class clsRumen

#Region "Main Feed Properties"
    ''' <summary> 
    ''' The peNDF concentration in the rumen diet dry matter
    ''' Units = % of DM
    ''' Minimum Possible Input Value = 0
    ''' Maximum Possible Input Value = 100 
    ''' Value Default = 0
    ''' </summary> 
    Public Property peNDFConc() As Single
        Get
            ' Returns the last value that passed the range check. A rejected set leaves this field
            ' unchanged, so it can still hold its starting value.
            Return _peNDFConc
        End Get
        Set(ByVal value As Single)
            ' Both bounds are inclusive. Only values strictly below peNDFConc_MIN or strictly
            ' above peNDFConc_MAX are rejected, so a value equal to either limit is stored. The
            ' setter never throws; the only sign of a rejected value is the new entry in
            ' BadInputs.
            If value < peNDFConc_MIN Then
                ' Each rejection appends one entry that ends in ", ", so the finished list always
                ' ends with that separator. Setting the same bad value twice adds two entries. The
                ' value and the limit are turned into text with the current culture, so a decimal
                ' may appear with a comma.
                BadInputs &= "peNDFConc = " & value & " (Minimum Value = " & peNDFConc_MIN & "), "
            ElseIf value > peNDFConc_MAX Then
                ' If peNDFConc_MAX is 100, setting 120 adds "peNDFConc = 120 (Maximum Value =
                ' 100), " and _peNDFConc keeps whatever it held before.
                BadInputs &= "peNDFConc = " & value & " (Maximum Value = " & peNDFConc_MAX & "), "
            Else
                ' This line is reached only when the value lies within both limits, so this
                ' property never stores an out-of-range value.
                _peNDFConc = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The forage NDF concentration in the rumen diet dry matter
    ''' Units = % of DM
    ''' Minimum Possible Input Value = 0
    ''' Maximum Possible Input Value = 100 
    ''' Value Default = 0
    ''' </summary> 
    Public Property ForageConc() As Single
        Get
            Return _ForageConc
        End Get
        Set(ByVal value As Single)
            ' ForageConc uses the same inclusive check and reject-without-storing rule as
            ' peNDFConc, but with its own limits. Nothing here relates ForageConc to peNDFConc;
            ' each percentage is checked on its own.
            If value < ForageConc_MIN Then
                BadInputs &= "ForageConc = " & value & " (Minimum Value = " & ForageConc_MIN & "), "
            ElseIf value > ForageConc_MAX Then
                BadInputs &= "ForageConc = " & value & " (Maximum Value = " & ForageConc_MAX & "), "
            Else
                _ForageConc = value
            End If
        End Set
    End Property

#End Region

#Region "Rumen Model Fatty ACID Coefficients when Rumen Model = 9"
    ''' <summary> 
    ''' The Denovo Fatty Acid Output Values - Ratio of Carbon 16:0 converted from FtCHO to Rumen FA
    ''' Units = Dimensionless (OUTPUTS OF ZERO TO 1)
    ''' Minimum Possible Input Value = 0 
    ''' Maximum Possible Input Value = 1
    ''' Model Default = (if Rumen Model = 9) 0.105 
    ''' </summary> 
    Public Property Denovo_C16_0_FtCHO() As Single
        Get
            Return _Denovo_C16_0_FtCHO
        End Get
        Set(ByVal value As Single)
            ' These coefficients are fractions. With limits of 0 and 1, entering a percentage such
            ' as 10.5 instead of 0.105 is rejected, and the previous coefficient is kept.
            If value < Denovo_C16_0_FtCHO_MIN Then
                BadInputs &= "Denovo_C16_0_FtCHO = " & value & " (Minimum Value = " & Denovo_C16_0_FtCHO_MIN & "), "
            ElseIf value > Denovo_C16_0_FtCHO_MAX Then
                BadInputs &= "Denovo_C16_0_FtCHO = " & value & " (Maximum Value = " & Denovo_C16_0_FtCHO_MAX & "), "
            Else
                _Denovo_C16_0_FtCHO = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Denovo Fatty Acid Output values - Ratio of Carbon 16:0 converted from Rumen FA to Milk FA
    ''' Units = Dimensionless (OUTPUTS OF ZERO TO 1)
    ''' Minimum Possible Input Value = 0 
    ''' Maximum Possible Input Value = 1
    ''' Model Default = (if Rumen Model = 9) 0.922 
    ''' </summary> 
    Public Property Denovo_C16_0_RumenFA() As Single
        Get
            Return _Denovo_C16_0_RumenFA
        End Get
        Set(ByVal value As Single)
            ' Each coefficient has its own _MIN and _MAX pair, so widening or narrowing the range
            ' of one does not change what the others accept.
            If value < Denovo_C16_0_RumenFA_MIN Then
                BadInputs &= "Denovo_C16_0_RumenFA = " & value & " (Minimum Value = " & Denovo_C16_0_RumenFA_MIN & "), "
            ElseIf value > Denovo_C16_0_RumenFA_MAX Then
                BadInputs &= "Denovo_C16_0_RumenFA = " & value & " (Maximum Value = " & Denovo_C16_0_RumenFA_MAX & "), "
            Else
                _Denovo_C16_0_RumenFA = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Denovo Fatty Acid Output values - Ratio of Carbon 16:1 converted from FtCHO to Rumen FA
    ''' Units = Dimensionless (OUTPUTS OF ZERO TO 1)
    ''' Minimum Possible Input Value = 0 
    ''' Maximum Possible Input Value = 1
    ''' Model Default = (if Rumen Model = 9) 0.105 
    ''' </summary> 
    Public Property Denovo_C16_1_FtCHO() As Single
        Get
            Return _Denovo_C16_1_FtCHO
        End Get
        Set(ByVal value As Single)
            If value < Denovo_C16_1_FtCHO_MIN Then
                BadInputs &= "Denovo_C16_1_FtCHO = " & value & " (Minimum Value = " & Denovo_C16_1_FtCHO_MIN & "), "
            ElseIf value > Denovo_C16_1_FtCHO_MAX Then
                BadInputs &= "Denovo_C16_1_FtCHO = " & value & " (Maximum Value = " & Denovo_C16_1_FtCHO_MAX & "), "
            Else
                _Denovo_C16_1_FtCHO = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Denovo Fatty Acid Output values - Ratio of Carbon 16:1 converted from dietary FA to Milk FA
    ''' Units = Dimensionless (OUTPUTS OF ZERO TO 1)
    ''' Minimum Possible Input Value = 0 
    ''' Maximum Possible Input Value = 1
    ''' Model Default = (if Rumen Model = 9) 0.889 
    ''' </summary> 
    Public Property Denovo_C16_1_RumenFA() As Single
        Get
            Return _Denovo_C16_1_RumenFA
        End Get
        Set(ByVal value As Single)
            If value < Denovo_C16_1_RumenFA_MIN Then
                BadInputs &= "Denovo_C16_1_RumenFA = " & value & " (Minimum Value = " & Denovo_C16_1_RumenFA_MIN & "), "
            ElseIf value > Denovo_C16_1_RumenFA_MAX Then
                BadInputs &= "Denovo_C16_1_RumenFA = " & value & " (Maximum Value = " & Denovo_C16_1_RumenFA_MAX & "), "
            Else
                _Denovo_C16_1_RumenFA = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Denovo Fatty Acid Output values - Ratio of Carbon 18:0 converted from FtCHO to Rumen FA
    ''' Units = Dimensionless (OUTPUTS OF ZERO TO 1)
    ''' Minimum Possible Input Value = 0 
    ''' Maximum Possible Input Value = 1
    ''' Model Default = (if Rumen Model = 9) 0.008
    ''' </summary> 
    Public Property Denovo_C18_0_FtCHO() As Single
        Get
            Return _Denovo_C18_0_FtCHO
        End Get
        Set(ByVal value As Single)
            If value < Denovo_C18_0_FtCHO_MIN Then
                BadInputs &= "Denovo_C18_0_FtCHO = " & value & " (Minimum Value = " & Denovo_C18_0_FtCHO_MIN & "), "
            ElseIf value > Denovo_C18_0_FtCHO_MAX Then
                BadInputs &= "Denovo_C18_0_FtCHO = " & value & " (Maximum Value = " & Denovo_C18_0_FtCHO_MAX & "), "
            Else
                _Denovo_C18_0_FtCHO = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Denovo Fatty Acid Output values - Ratio of Carbon 18:0 converted from dietary FA to Milk FA
    ''' Units = Dimensionless (OUTPUTS OF ZERO TO 1)
    ''' Minimum Possible Input Value = 0 
    ''' Maximum Possible Input Value = 1
    ''' Model Default = (if Rumen Model = 9) 0.00034
    ''' </summary> 
    Public Property Denovo_C18_0_RumenFA() As Single
        Get
            Return _Denovo_C18_0_RumenFA
        End Get
        Set(ByVal value As Single)
            If value < Denovo_C18_0_RumenFA_MIN Then
                BadInputs &= "Denovo_C18_0_RumenFA = " & value & " (Minimum Value = " & Denovo_C18_0_RumenFA_MIN & "), "
            ElseIf value > Denovo_C18_0_RumenFA_MAX Then
                BadInputs &= "Denovo_C18_0_RumenFA = " & value & " (Maximum Value = " & Denovo_C18_0_RumenFA_MAX & "), "
            Else
                _Denovo_C18_0_RumenFA = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Denovo Fatty Acid Output Values - Ratio of All Other Fatty Acids converted from FtCHO to dietary FA
    ''' Units = Dimensionless (OUTPUTS OF ZERO TO 1)
    ''' Minimum Possible Input Value = 0 
    ''' Maximum Possible Input Value = 1
    ''' Model Default = (if Rumen Model = 9) 0.004 
    ''' </summary> 
    Public Property Denovo_Other_FtCHO() As Single
        Get
            Return _Denovo_Other_FtCHO
        End Get
        Set(ByVal value As Single)
            If value < Denovo_Other_FtCHO_MIN Then
                BadInputs &= "Denovo_Other_FtCHO = " & value & " (Minimum Value = " & Denovo_Other_FtCHO_MIN & "), "
            ElseIf value > Denovo_Other_FtCHO_MAX Then
                BadInputs &= "Denovo_Other_FtCHO = " & value & " (Maximum Value = " & Denovo_Other_FtCHO_MAX & "), "
            Else
                _Denovo_Other_FtCHO = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Denovo Fatty Acid Output values - Ratio of All Other Fatty Acids converted from dietary FA to Milk FA
    ''' Units = Dimensionless (OUTPUTS OF ZERO TO 1)
    ''' Minimum Possible Input Value = 0 
    ''' Maximum Possible Input Value = 1
    ''' Model Default = (if Rumen Model = 9) 0.00068
    ''' </summary> 
    Public Property Denovo_Other_RumenFA() As Single
        Get
            Return _Denovo_Other_RumenFA
        End Get
        Set(ByVal value As Single)
            ' A rejected coefficient does not reset to its model default. The earlier value stays,
            ' and the model goes on using it.
            If value < Denovo_Other_RumenFA_MIN Then
                BadInputs &= "Denovo_Other_RumenFA = " & value & " (Minimum Value = " & Denovo_Other_RumenFA_MIN & "), "
            ElseIf value > Denovo_Other_RumenFA_MAX Then
                BadInputs &= "Denovo_Other_RumenFA = " & value & " (Maximum Value = " & Denovo_Other_RumenFA_MAX & "), "
            Else
                _Denovo_Other_RumenFA = value
            End If
        End Set
    End Property

#End Region

#Region "Rumen Fat Absorption Model Properties"

#Region "Fatty Acid Absorption BD (Mole Basis) Properties"

    ''' <summary> 
    ''' The Biohydrogenation BD constant for 16:1 isoforms
    ''' VALUE SET = 0.106
    ''' </summary> 
    Public Property Kb161_A() As Single
        Get
            Return _Kb161_A
        End Get
        Set(ByVal value As Single)
            ' The comments give no range for the Kb constants, so what is accepted depends only on
            ' Kb161_A_MIN and Kb161_A_MAX.
            If value < Kb161_A_MIN Then
                BadInputs &= "Kb161_A = " & value & " (Minimum Value = " & Kb161_A_MIN & "), "
            ElseIf value > Kb161_A_MAX Then
                BadInputs &= "Kb161_A = " & value & " (Maximum Value = " & Kb161_A_MAX & "), "
            Else
                _Kb161_A = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Biohydrogenation BD constant for 16:1 isoforms
    ''' VALUE SET = 19.1
    ''' </summary> 
    Public Property Kb161_B() As Single
        Get
            Return _Kb161_B
        End Get
        Set(ByVal value As Single)
            ' The A and B constants of a pair are checked separately, so one can be stored while
            ' the other is rejected. The pair can then hold one new value and one old value.
            If value < Kb161_B_MIN Then
                BadInputs &= "Kb161_B = " & value & " (Minimum Value = " & Kb161_B_MIN & "), "
            ElseIf value > Kb161_B_MAX Then
                BadInputs &= "Kb161_B = " & value & " (Maximum Value = " & Kb161_B_MAX & "), "
            Else
                _Kb161_B = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Biohydrogenation BD constant for trans-18:1 isoforms
    ''' VALUE SET = 0.00365
    ''' </summary> 
    Public Property Kb181_Trans_A() As Single
        Get
            Return _Kb181_Trans_A
        End Get
        Set(ByVal value As Single)
            ' Each trans-18:1 constant has its own bounds, separate from those of the cis-18:1
            ' constants.
            If value < Kb181_Trans_A_MIN Then
                BadInputs &= "Kb181_Trans_A = " & value & " (Minimum Value = " & Kb181_Trans_A_MIN & "), "
            ElseIf value > Kb181_Trans_A_MAX Then
                BadInputs &= "Kb181_Trans_A = " & value & " (Maximum Value = " & Kb181_Trans_A_MAX & "), "
            Else
                _Kb181_Trans_A = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Biohydrogenation BD constant for trans-18:1 isoforms
    ''' VALUE SET = 22.9
    ''' </summary> 
    Public Property Kb181_Trans_B() As Single
        Get
            Return _Kb181_Trans_B
        End Get
        Set(ByVal value As Single)
            If value < Kb181_Trans_B_MIN Then
                BadInputs &= "Kb181_Trans_B = " & value & " (Minimum Value = " & Kb181_Trans_B_MIN & "), "
            ElseIf value > Kb181_Trans_B_MAX Then
                BadInputs &= "Kb181_Trans_B = " & value & " (Maximum Value = " & Kb181_Trans_B_MAX & "), "
            Else
                _Kb181_Trans_B = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Biohydrogenation BD constant for cis-18:1 isoforms
    ''' VALUE SET = 0.00218
    ''' </summary> 
    Public Property Kb181_Cis_A() As Single
        Get
            Return _Kb181_Cis_A
        End Get
        Set(ByVal value As Single)
            If value < Kb181_Cis_A_MIN Then
                BadInputs &= "Kb181_Cis_A = " & value & " (Minimum Value = " & Kb181_Cis_A_MIN & "), "
            ElseIf value > Kb181_Cis_A_MAX Then
                BadInputs &= "Kb181_Cis_A = " & value & " (Maximum Value = " & Kb181_Cis_A_MAX & "), "
            Else
                _Kb181_Cis_A = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Biohydrogenation BD constant for cis-18:1 isoforms
    ''' VALUE SET = 23.1
    ''' </summary> 
    Public Property Kb181_Cis_B() As Single
        Get
            Return _Kb181_Cis_B
        End Get
        Set(ByVal value As Single)
            If value < Kb181_Cis_B_MIN Then
                BadInputs &= "Kb181_Cis_B = " & value & " (Minimum Value = " & Kb181_Cis_B_MIN & "), "
            ElseIf value > Kb181_Cis_B_MAX Then
                BadInputs &= "Kb181_Cis_B = " & value & " (Maximum Value = " & Kb181_Cis_B_MAX & "), "
            Else
                _Kb181_Cis_B = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Biohydrogenation BD constant for 18:2 isoforms
    ''' VALUE SET = 0.00362
    ''' </summary> 
    Public Property Kb182_A() As Single
        Get
            Return _Kb182_A
        End Get
        Set(ByVal value As Single)
            If value < Kb182_A_MIN Then
                BadInputs &= "Kb182_A = " & value & " (Minimum Value = " & Kb182_A_MIN & "), "
            ElseIf value > Kb182_A_MAX Then
                BadInputs &= "Kb182_A = " & value & " (Maximum Value = " & Kb182_A_MAX & "), "
            Else
                _Kb182_A = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Biohydrogenation BD constant for 18:2 isoforms
    ''' VALUE SET = 21.1
    ''' </summary> 
    Public Property Kb182_B() As Single
        Get
            Return _Kb182_B
        End Get
        Set(ByVal value As Single)
            If value < Kb182_B_MIN Then
                BadInputs &= "Kb182_B = " & value & " (Minimum Value = " & Kb182_B_MIN & "), "
            ElseIf value > Kb182_B_MAX Then
                BadInputs &= "Kb182_B = " & value & " (Maximum Value = " & Kb182_B_MAX & "), "
            Else
                _Kb182_B = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Biohydrogenation BD constant for 18:3 isoforms
    ''' VALUE SET = 0.00493
    ''' </summary> 
    Public Property Kb183_A() As Single
        Get
            Return _Kb183_A
        End Get
        Set(ByVal value As Single)
            If value < Kb183_A_MIN Then
                BadInputs &= "Kb183_A = " & value & " (Minimum Value = " & Kb183_A_MIN & "), "
            ElseIf value > Kb183_A_MAX Then
                BadInputs &= "Kb183_A = " & value & " (Maximum Value = " & Kb183_A_MAX & "), "
            Else
                _Kb183_A = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' The Biohydrogenation BD constant for 18:3 isoforms
    ''' VALUE SET = 27.1
    ''' </summary> 
    Public Property Kb183_B() As Single
        Get
            Return _Kb183_B
        End Get
        Set(ByVal value As Single)
            If value < Kb183_B_MIN Then
                BadInputs &= "Kb183_B = " & value & " (Minimum Value = " & Kb183_B_MIN & "), "
            ElseIf value > Kb183_B_MAX Then
                BadInputs &= "Kb183_B = " & value & " (Maximum Value = " & Kb183_B_MAX & "), "
            Else
                _Kb183_B = value
            End If
        End Set
    End Property

#End Region

#Region "Other Rumen Model Properties"

    ''' <summary> 
    ''' Rumen Fractional Rate of Passage - Glycerol (Fraction liquid remaining per hour )
    ''' Minimum Possible Input Value = 0.001 
    ''' Maximum Possible Input Value = 2.0 
    ''' VALUE SET = (if Xu_Rumen_Out = True) = 0.044
    ''' </summary> 
    Public Property Glycerol_Rumen_kd() As Single
        Get
            Return _Glycerol_Rumen_kd
        End Get
        Set(ByVal value As Single)
            ' The documented minimum is 0.001 rather than 0. If Glycerol_Rumen_kd_MIN holds that
            ' value, a rate of zero is reported as below the minimum and the earlier rate stays in
            ' place.
            If value < Glycerol_Rumen_kd_MIN Then
                BadInputs &= "Glycerol_Rumen_kd = " & value & " (Minimum Value = " & Glycerol_Rumen_kd_MIN & "), "
            ElseIf value > Glycerol_Rumen_kd_MAX Then
                BadInputs &= "Glycerol_Rumen_kd = " & value & " (Maximum Value = " & Glycerol_Rumen_kd_MAX & "), "
            Else
                _Glycerol_Rumen_kd = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' Rumen Fractional Rate of Passage - Pigment (Fraction liquid remaining per hour)
    ''' Minimum Possible Input Value = 0.001 
    ''' Maximum Possible Input Value = 2.0 
    ''' VALUE SET = (if Xu_Rumen_Out = True) = 0.029
    ''' </summary> 
    Public Property Pigment_Rumen_kd() As Single
        Get
            Return _Pigment_Rumen_kd
        End Get
        Set(ByVal value As Single)
            ' The pigment rate is checked against its own limits, independent of the glycerol
            ' rate, even though both are documented with the same range.
            If value < Pigment_Rumen_kd_MIN Then
                BadInputs &= "Pigment_Rumen_kd = " & value & " (Minimum Value = " & Pigment_Rumen_kd_MIN & "), "
            ElseIf value > Pigment_Rumen_kd_MAX Then
                BadInputs &= "Pigment_Rumen_kd = " & value & " (Maximum Value = " & Pigment_Rumen_kd_MAX & "), "
            Else
                _Pigment_Rumen_kd = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' Total Ash Intake
    ''' Minimum Possible Input Value = 0
    ''' Maximum Possible Input Value = 10000
    ''' Value Default (if TotalAshInput = true)
    ''' </summary> 
    Public Property TotalAshIntake() As Single
        Get
            Return _TotalAshIntake
        End Get
        Set(ByVal value As Single)
            ' The documented limit of 10000 for the total intakes is ten times the 1000 given for
            ' the individual fatty-acid intakes. The two groups therefore use separate limit
            ' constants.
            If value < TotalAshIntake_MIN Then
                BadInputs &= "TotalAshIntake = " & value & " (Minimum Value = " & TotalAshIntake_MIN & "), "
            ElseIf value > TotalAshIntake_MAX Then
                BadInputs &= "TotalAshIntake = " & value & " (Maximum Value = " & TotalAshIntake_MAX & "), "
            Else
                _TotalAshIntake = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' Total EE Intake
    ''' Minimum Possible Input Value = 0
    ''' Maximum Possible Input Value = 10000
    ''' Value Default (if TotalEEInput = true)
    ''' </summary> 
    Public Property TotalEEIntake() As Single
        Get
            Return _TotalEEIntake
        End Get
        Set(ByVal value As Single)
            ' TotalEEIntake is range-checked on its own. Nothing here compares it with
            ' TotalAshIntake or TotalCHOIntake.
            If value < TotalEEIntake_MIN Then
                BadInputs &= "TotalEEIntake = " & value & " (Minimum Value = " & TotalEEIntake_MIN & "), "
            ElseIf value > TotalEEIntake_MAX Then
                BadInputs &= "TotalEEIntake = " & value & " (Maximum Value = " & TotalEEIntake_MAX & "), "
            Else
                _TotalEEIntake = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' Total CHO Intake
    ''' Minimum Possible Input Value = 0.0
    ''' Maximum Possible Input Value = 10000
    ''' Value Default (if TotalCHOInput = true)
    ''' </summary> 
    Public Property TotalCHOIntake() As Single
        Get
            Return _TotalCHOIntake
        End Get
        Set(ByVal value As Single)
            If value < TotalCHOIntake_MIN Then
                BadInputs &= "TotalCHOIntake = " & value & " (Minimum Value = " & TotalCHOIntake_MIN & "), "
            ElseIf value > TotalCHOIntake_MAX Then
                BadInputs &= "TotalCHOIntake = " & value & " (Maximum Value = " & TotalCHOIntake_MAX & "), "
            Else
                _TotalCHOIntake = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' Total C12:0 Intake
    ''' </summary> 
    Public Property Total_C12_0_Intake() As Single
        Get
            Return _Total_C12_0_Intake
        End Get
        Set(ByVal value As Single)
            ' No range is documented for C12:0, so its limits come only from
            ' Total_C12_0_Intake_MIN and Total_C12_0_Intake_MAX.
            If value < Total_C12_0_Intake_MIN Then
                BadInputs &= "Total_C12_0_Intake = " & value & " (Minimum Value = " & Total_C12_0_Intake_MIN & "), "
            ElseIf value > Total_C12_0_Intake_MAX Then
                BadInputs &= "Total_C12_0_Intake = " & value & " (Maximum Value = " & Total_C12_0_Intake_MAX & "), "
            Else
                _Total_C12_0_Intake = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' Total C14:0 Intake
    ''' Minimum Possible Input Value = 0
    ''' Maximum Possible Input Value = 1000.0
    ''' Value Default (if TotalFat... = true)
    ''' </summary> 
    Public Property Total_C14_0_Intake() As Single
        Get
            Return _Total_C14_0_Intake
        End Get
        Set(ByVal value As Single)
            If value < Total_C14_0_Intake_MIN Then
                BadInputs &= "Total_C14_0_Intake = " & value & " (Minimum Value = " & Total_C14_0_Intake_MIN & "), "
            ElseIf value > Total_C14_0_Intake_MAX Then
                BadInputs &= "Total_C14_0_Intake = " & value & " (Maximum Value = " & Total_C14_0_Intake_MAX & "), "
            Else
                _Total_C14_0_Intake = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' Total Rumen 16:0 Intake
    ''' Minimum Possible Input Value = 0  
    ''' Maximum Possible Input Value = 1000.0 
    ''' Value Default (if TotalFat... = true) = 0
    ''' </summary> 
    Public Property Total_C16_0_Intake() As Single
        Get
            Return _Total_C16_0_Intake
        End Get
        Set(ByVal value As Single)
            ' Each fatty-acid intake is range-checked on its own. Nothing here checks that their
            ' sum stays within TotalEEIntake.
            If value < Total_C16_0_Intake_MIN Then
                BadInputs &= "Total_C16_0_Intake = " & value & " (Minimum Value = " & Total_C16_0_Intake_MIN & "), "
            ElseIf value > Total_C16_0_Intake_MAX Then
                BadInputs &= "Total_C16_0_Intake = " & value & " (Maximum Value = " & Total_C16_0_Intake_MAX & "), "
            Else
                _Total_C16_0_Intake = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' Total Rumen 16:1 Intake
    ''' Minimum Possible Input Value = 0.0
    ''' Maximum Possible Input Value = 1000 
    ''' Value Default (if TotalFat... = false)
    ''' </summary> 
    Public Property Total_C16_1_Intake() As Single
        Get
            Return _Total_C16_1_Intake
        End Get
        Set(ByVal value As Single)
            If value < Total_C16_1_Intake_MIN Then
                BadInputs &= "Total_C16_1_Intake = " & value & " (Minimum Value = " & Total_C16_1_Intake_MIN & "), "
            ElseIf value > Total_C16_1_Intake_MAX Then
                BadInputs &= "Total_C16_1_Intake = " & value & " (Maximum Value = " & Total_C16_1_Intake_MAX & "), "
            Else
                _Total_C16_1_Intake = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' Total Rumen 18:0 Intake
    ''' Minimum Possible Input Value = 0 
    ''' Maximum Possible Input Value = 1000
    ''' Value Default (if TotalFat... = true)
    ''' </summary> 
    Public Property Total_C18_0_Intake() As Single
        Get
            Return _Total_C18_0_Intake
        End Get
        Set(ByVal value As Single)
            If value < Total_C18_0_Intake_MIN Then
                BadInputs &= "Total_C18_0_Intake = " & value & " (Minimum Value = " & Total_C18_0_Intake_MIN & "), "
            ElseIf value > Total_C18_0_Intake_MAX Then
                BadInputs &= "Total_C18_0_Intake = " & value & " (Maximum Value = " & Total_C18_0_Intake_MAX & "), "
            Else
                _Total_C18_0_Intake = value
            End If
        End Set
    End Property

    ''' <summary> 
    ''' Total Rumen trans-18:1 Intake
    ''' Minimum Possible Input Value = 0 
    ''' Maximum Possible Input Value = 1000.0
    ''' Value Default (if TotalFat... = false)
    ''' </summary> 
    Public Property Total_C18_1_Trans_Intake() As Single
        Get
            Return _Total_C18_1_Trans_Intake
        End Get
        Set(ByVal value As Single)
            ' A rejected trans-18:1 intake keeps its previous value, just as the other intakes do,
            ' so a run after a rejection still uses the earlier intake.
            If value < Total_C18_1_Trans_Intake_MIN Then
                BadInputs &= "Total_C18_1_Trans_Intake = " & value & " (Minimum Value = " & Total_C18_1_Trans_Intake_MIN & "), "
            ElseIf value > Total_C18_1_Trans_Intake_MAX Then
                BadInputs &= "Total_C18_1_Trans_Intake = " & value & " (Maximum Value = " & Total_C18_1_Trans_Intake_MAX & "), "
            Else
                _Total_C18_1_Trans_Intake = value
            End If
        End Set
    End Property

#End Region

#End Region

End Class
