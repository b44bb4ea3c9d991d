''' <summary>
''' Converts values between the metric units the program works in and the units the user chose to
''' see, and supplies the matching unit labels. Each Display function turns a stored metric value
''' into the shown unit, and its Retrieve partner reverses that step for values the user types in,
''' so a round trip gives back the original apart from Single rounding. My.Settings.Metric (or
''' My.Settings.EnergyUnits for energy) is read on every call, so changing it changes later results
''' at once. A value already converted must not go through Display again.
''' </summary>
Module mod_ConversionFunctions

    ''' <summary>
    ''' Multiplying kilograms by this gives pounds, so 100 kg shows as 220.5 lbs.
    ''' </summary>
    Public Const KGtoLBS As Single = 2.205
    Public Const MTtoET As Single = 1.1023
    ''' <summary>
    ''' This is close to 1 / MTtoET. Prices per mass shrink when the mass unit grows, so they are
    ''' scaled by this factor and not by MTtoET.
    ''' </summary>
    Public Const PerMTtoPerTon As Single = 0.907
    Public Const KGpercuMtoLBSpercuFT As Single = 0.0624386
    Public Const MtoFT As Single = 3.281
    Public Const CMtoIN As Single = 0.394
    Public Const MMtoIN As Single = 0.0394
    Public Const KPHtoMPH As Single = 0.6214
    Public Const SQ_M_to_SQ_FT As Single = 10.76391
    Public Const ha_to_ac As Single = 2.471054
    Public Const g_MT_to_g_Ton As Single = 0.907
    ''' <summary>
    ''' Multiplying grams by this gives pounds, so 1000 g becomes 2.20462 lbs.
    ''' </summary>
    Public Const g_to_lbs As Single = 0.00220462

    Public Function DisplayWeight(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayWeight = OrgVal
        Else
            DisplayWeight = KGtoLBS * OrgVal
        End If
    End Function

    Public Function RetrieveWeight(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrieveWeight = OrgVal
        Else
            RetrieveWeight = OrgVal / KGtoLBS
        End If
    End Function

    ''' <summary>
    ''' Returns the mass label for the current setting with a leading space, so it can be appended
    ''' directly after a number.
    ''' </summary>
    Public Function kgORlbs() As String
        If My.Settings.Metric Then
            kgORlbs = " " & RM.GetString("kg")
        Else
            kgORlbs = " " & RM.GetString("lbs")
        End If
    End Function

    ''' <summary>
    ''' Returns the per-mass label with no leading space, unlike kgORlbs.
    ''' </summary>
    Public Function perkgORlb() As String
        If My.Settings.Metric Then
            perkgORlb = RM.GetString("/kg")
        Else
            perkgORlb = RM.GetString("/lb")
        End If
    End Function

    ''' <summary>
    ''' Converts a price per kilogram into a price per pound by dividing. For example, 2.205 per kg
    ''' shows as 1.0 per lb.
    ''' </summary>
    Public Function DisplayPerWeight(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayPerWeight = OrgVal
        Else
            DisplayPerWeight = OrgVal / KGtoLBS
        End If
    End Function

    Public Function RetrievePerWeight(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrievePerWeight = OrgVal
        Else
            RetrievePerWeight = OrgVal * KGtoLBS
        End If
    End Function

    Public Function DisplayTon(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayTon = OrgVal
        Else
            DisplayTon = OrgVal * MTtoET
        End If
    End Function

    Public Function RetrieveTon(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrieveTon = OrgVal
        Else
            RetrieveTon = OrgVal / MTtoET
        End If
    End Function

    ''' <summary>
    ''' Converts a price per metric tonne into a price per short ton. For example, 100 per tonne
    ''' shows as 90.7 per ton.
    ''' </summary>
    Public Function DisplayPerTon(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayPerTon = OrgVal
        Else
            DisplayPerTon = OrgVal * PerMTtoPerTon
        End If
    End Function

    Public Function RetrievePerTon(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrievePerTon = OrgVal
        Else
            RetrievePerTon = OrgVal / PerMTtoPerTon
        End If
    End Function

    ''' <summary>
    ''' Turns a price per tonne into a price per 100 units of mass. In metric, 200 per tonne gives
    ''' 20 per 100 kg. Otherwise it first converts to per short ton and then divides by 20, because
    ''' the code treats one ton as 2000 lb: 200 × 0.907 / 20 = 9.07 per 100 lb.
    ''' </summary>
    Public Function DisplayPer100(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayPer100 = OrgVal / 10
        Else
            DisplayPer100 = OrgVal * PerMTtoPerTon / 20
        End If
    End Function

    Public Function RetrievePer100(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrievePer100 = OrgVal * 10
        Else
            RetrievePer100 = OrgVal / PerMTtoPerTon * 20
        End If
    End Function

    ''' <summary>
    ''' Ignores the Metric setting. The factor equals 100 / KGtoLBS, the number of kilograms in 100
    ''' lb, so 2 per kg becomes about 90.70 per hundredweight.
    ''' </summary>
    Public Function DisplayPerCWT(ByVal OrgVal As Single) As Single
        DisplayPerCWT = 45.3514739229 * OrgVal
    End Function

    Public Function RetrievePerCWT(ByVal OrgVal As Single) As Single
        RetrievePerCWT = 1 / 45.3514739229 * OrgVal
    End Function

    ''' <summary>
    ''' Turns a price per tonne as fed into a price per kilogram, or per pound in imperial units.
    ''' For example, 500 per tonne gives 0.5 per kg, or 500 × 0.907 / 2000 = 0.22675 per lb.
    ''' </summary>
    Public Function DisplayPerKg_AF(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayPerKg_AF = OrgVal / 1000
        Else
            DisplayPerKg_AF = OrgVal * PerMTtoPerTon / 2000
        End If
    End Function

    Public Function RetrievePerKg_AF(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrievePerKg_AF = OrgVal * 1000
        Else
            RetrievePerKg_AF = OrgVal / PerMTtoPerTon * 2000
        End If
    End Function

    ''' <summary>
    ''' Works like DisplayPerKg_AF and then divides by the dry-matter fraction, with DM given as a
    ''' percent. For example, 500 per tonne at DM 50 gives 0.5 / 0.5 = 1.0 per kg of dry matter. A
    ''' DM of 0 makes the Single division produce infinity rather than raise an error.
    ''' </summary>
    Public Function DisplayPerKg_DM(ByVal OrgVal As Single, ByVal DM As Single) As Single
        If My.Settings.Metric Then
            DisplayPerKg_DM = OrgVal / 1000 / (DM / 100)
        Else
            DisplayPerKg_DM = OrgVal * PerMTtoPerTon / 2000 / (DM / 100)
        End If
    End Function

    ''' <summary>
    ''' Reverses DisplayPerKg_DM by multiplying by the dry-matter fraction, so a DM of 0 always
    ''' gives 0.
    ''' </summary>
    Public Function RetrievePerKg_DM(ByVal OrgVal As Single, ByVal DM As Single) As Single
        If My.Settings.Metric Then
            RetrievePerKg_DM = OrgVal * 1000 * (DM / 100)
        Else
            RetrievePerKg_DM = OrgVal / PerMTtoPerTon * 2000 * (DM / 100)
        End If
    End Function

    Public Function DisplayKGPerCubicMeter(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayKGPerCubicMeter = OrgVal
        Else
            DisplayKGPerCubicMeter = OrgVal * KGpercuMtoLBSpercuFT
        End If
    End Function

    Public Function RetrieveKGPerCubicMeter(OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrieveKGPerCubicMeter = OrgVal
        Else
            RetrieveKGPerCubicMeter = OrgVal / KGpercuMtoLBSpercuFT
        End If
    End Function

    ''' <summary>
    ''' Converts metres to feet.
    ''' </summary>
    Public Function DisplayDistance(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayDistance = OrgVal
        Else
            DisplayDistance = MtoFT * OrgVal
        End If
    End Function

    Public Function RetrieveDistance(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrieveDistance = OrgVal
        Else
            RetrieveDistance = OrgVal / MtoFT
        End If
    End Function

    ''' <summary>
    ''' Converts centimetres to inches.
    ''' </summary>
    Public Function DisplaySmDepth(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplaySmDepth = OrgVal
        Else
            DisplaySmDepth = CMtoIN * OrgVal
        End If
    End Function

    Public Function RetrieveSmDepth(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrieveSmDepth = OrgVal
        Else
            RetrieveSmDepth = OrgVal / CMtoIN
        End If
    End Function

    ''' <summary>
    ''' Converts millimetres to inches.
    ''' </summary>
    Public Function DisplayExtraSmDepth(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayExtraSmDepth = OrgVal
        Else
            DisplayExtraSmDepth = MMtoIN * OrgVal
        End If
    End Function

    Public Function RetrieveExtraSmDepth(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrieveExtraSmDepth = OrgVal
        Else
            RetrieveExtraSmDepth = OrgVal / MMtoIN
        End If
    End Function

    ''' <summary>
    ''' Metric output stays in grams, while imperial output is in pounds, not ounces.
    ''' </summary>
    Public Function Display_g_OR_lbs(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            Display_g_OR_lbs = OrgVal
        Else
            Display_g_OR_lbs = g_to_lbs * OrgVal
        End If
    End Function

    Public Function Retrieve_g_OR_lbs(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            Retrieve_g_OR_lbs = OrgVal
        Else
            Retrieve_g_OR_lbs = OrgVal / g_to_lbs
        End If
    End Function

    ''' <summary>
    ''' Converts Celsius to Fahrenheit. For example, 20 gives 20 × 1.8 + 32 = 68.
    ''' </summary>
    Public Function DisplayTemp(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayTemp = OrgVal
        Else
            DisplayTemp = OrgVal * (9 / 5) + 32
        End If
    End Function

    ''' <summary>
    ''' Subtracts the 32 offset before scaling, the reverse of the order in DisplayTemp. For
    ''' example, 68 gives 36 × 5/9 = 20.
    ''' </summary>
    Public Function RetrieveTemp(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrieveTemp = OrgVal
        Else
            RetrieveTemp = (OrgVal - 32) * (5 / 9)
        End If
    End Function

    ''' <summary>
    ''' Converts kilometres per hour to miles per hour.
    ''' </summary>
    Public Function DisplayWindSpeed(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayWindSpeed = OrgVal
        Else
            DisplayWindSpeed = KPHtoMPH * OrgVal
        End If
    End Function

    Public Function RetrieveWindSpeed(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrieveWindSpeed = OrgVal
        Else
            RetrieveWindSpeed = OrgVal / KPHtoMPH
        End If
    End Function

    ''' <summary>
    ''' Energy uses its own setting and not Metric. Any value other than "Mcal" counts as
    ''' megajoules, and the factor 4.1868 turns 2 Mcal into 8.3736 MJ.
    ''' </summary>
    Public Function DisplayEnergy(ByVal OrgVal As Single) As Single
        If My.Settings.EnergyUnits = "Mcal" Then
            DisplayEnergy = OrgVal
        Else
            DisplayEnergy = 4.1868 * OrgVal
        End If
    End Function

    Public Function RetrieveEnergy(ByVal OrgVal As Single) As Single
        If My.Settings.EnergyUnits = "Mcal" Then
            RetrieveEnergy = OrgVal
        Else
            RetrieveEnergy = OrgVal / 4.1868
        End If
    End Function

    ''' <summary>
    ''' Converts square metres to square feet.
    ''' </summary>
    Public Function DisplayArea(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayArea = OrgVal
        Else
            DisplayArea = SQ_M_to_SQ_FT * OrgVal
        End If
    End Function

    Public Function RetrieveArea(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrieveArea = OrgVal
        Else
            RetrieveArea = OrgVal / SQ_M_to_SQ_FT
        End If
    End Function

    ''' <summary>
    ''' Converts hectares to acres.
    ''' </summary>
    Public Function DisplayBigArea(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            DisplayBigArea = OrgVal
        Else
            DisplayBigArea = ha_to_ac * OrgVal
        End If
    End Function


    Public Function RetrieveBigArea(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            RetrieveBigArea = OrgVal
        Else
            RetrieveBigArea = OrgVal / ha_to_ac
        End If
    End Function

    ''' <summary>
    ''' Converts an amount in grams per metric tonne to grams per short ton.
    ''' </summary>
    Public Function Display_Weight_g_Ton(ByVal orgVal As Single) As Single
        If My.Settings.Metric Then
            Display_Weight_g_Ton = orgVal
        Else
            Display_Weight_g_Ton = g_MT_to_g_Ton * orgVal
        End If
    End Function


    Public Function Retrieve_Weight_g_Ton(ByVal OrgVal As Single) As Single
        If My.Settings.Metric Then
            Retrieve_Weight_g_Ton = OrgVal
        Else
            Retrieve_Weight_g_Ton = OrgVal / g_MT_to_g_Ton
        End If
    End Function

    ''' <summary>
    ''' Declared with no return type, so callers receive the label string typed as Object. The label
    ''' depends on EnergyUnits, not on Metric.
    ''' </summary>
    Function Get_Energy_Units()
        If My.Settings.EnergyUnits = "Mcal" Then
            Get_Energy_Units = RM.GetString("Mcal")
        Else
            Get_Energy_Units = RM.GetString("MJ")
        End If
    End Function

    ''' <summary>
    ''' Returns the same labels as kgORlbs but without the leading space, also typed as Object.
    ''' </summary>
    Function Get_Mass_Units()
        If My.Settings.Metric Then
            Get_Mass_Units = RM.GetString("kg")
        Else
            Get_Mass_Units = RM.GetString("lbs")
        End If
    End Function

    ''' <summary>
    ''' Returns the per-day mass label for the Metric setting, typed as Object because no return
    ''' type is declared.
    ''' </summary>
    Function Get_Mass_per_Day_Units()
        If My.Settings.Metric Then
            Get_Mass_per_Day_Units = RM.GetString("kg/day")
        Else
            Get_Mass_per_Day_Units = RM.GetString("lbs/day")
        End If
    End Function

End Module
