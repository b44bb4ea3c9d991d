Partial Public Class clsFeed

#Region "Calculated Properties"
#Region "Minerals and Vitamins Added"

    ''' <summary>
    ''' Returns amount of Se in a Mineral_Vitamin supplement.  All other feeds default to 0.
    ''' </summary>
    ''' <value></value>
    ''' <returns>Se</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Se_Added() As Single
        Get
            ' Only these two exact type names pass the stored amount through. Any other value,
            ' including an empty string, yields 0.
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Return Se
                Case Else
                    Return 0.0!
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns amount of Co in a Mineral_Vitamin supplement.  All other feeds default to 0.
    ''' </summary>
    ''' <value></value>
    ''' <returns>%</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Co_Added() As Single
        Get
            ' Uses the same type list as Se_Added. All eight *_Added properties must be kept in
            ' step when a supplement type name changes.
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Return Co
                Case Else
                    Return 0.0!
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns amount of I in a Mineral_Vitamin supplement.  All other feeds default to 0.
    ''' </summary>
    ''' <value></value>
    ''' <returns>%</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property I_Added() As Single
        Get
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Return I
                Case Else
                    Return 0.0!
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns amount of VitA in a Mineral_Vitamin supplement.  All other feeds default to 0.
    ''' </summary>
    ''' <value></value>
    ''' <returns>%</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property VitA_Added() As Single
        Get
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Return VitA
                Case Else
                    Return 0.0!
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns amount of VitD in a Mineral_Vitamin supplement.  All other feeds default to 0.
    ''' </summary>
    ''' <value></value>
    ''' <returns>%</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property VitD_Added() As Single
        Get
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Return VitD
                Case Else
                    Return 0.0!
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns amount of VitE in a Mineral_Vitamin supplement.  All other feeds default to 0.
    ''' </summary>
    ''' <value></value>
    ''' <returns>%</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property VitE_Added() As Single
        Get
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Return VitE
                Case Else
                    Return 0.0!
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns amount of Niacin in a Mineral_Vitamin supplement.  All other feeds default to 0.
    ''' </summary>
    ''' <value></value>
    ''' <returns>ppm</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Niacin_Added() As Single
        Get
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Return Niacin
                Case Else
                    Return 0.0!
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns amount of Choline in a Mineral_Vitamin supplement.  All other feeds default to 0.
    ''' </summary>
    ''' <value></value>
    ''' <returns>ppm</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Choline_Added() As Single
        Get
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Return Choline
                Case Else
                    Return 0.0!
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns Dietary Cation-Anion Difference expressed in mEq/kg
    ''' </summary>
    ''' <value></value>
    ''' <returns>mEq/kg dry matter</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DCAD1() As Single
        Get
            ' Cations Na and K count positive and anions Cl and S count negative, so the result
            ' can be below zero. Example with Na 0.2, K 1.5, Cl 0.3, S 0.2: 87 + 384 - (84.6 +
            ' 124.8) = 261.6.
            Return 435 * Na + 256 * K - (282 * Cl + 624 * S)
        End Get
    End Property

    Public ReadOnly Property DCAD2() As Single
        Get
            ' Computed in Double and narrowed to Single by CSng. Unlike DCAD1, it adds Ca and Mg,
            ' subtracts P, and weights S by 374.4 rather than 624, so the two values are not
            ' interchangeable. Example with Ca 0.8, Mg 0.3, Na 0.2, K 1.5, Cl 0.3, S 0.2, P 0.4:
            ' 568.035 - 353.08 = 214.955.
            Return CSng(75.0 * Ca + 123.44999999999999 * Mg + 435 * Na + 256 * K - (282 * Cl + 374.4 * S + 484.0 * P))
        End Get
    End Property
#End Region
#End Region
End Class
