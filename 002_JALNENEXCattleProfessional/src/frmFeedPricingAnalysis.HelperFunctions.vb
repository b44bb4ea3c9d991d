Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

#Region " Feed Pricing Analysis Developer Notes "
    'NOTE:  IMPORTANT CONSIDERATIONS ABOUT NUTRITIONAL CATEGORIES (01-05/28/2020)'
    '   In nutrition, there are four nutritional categories:  (1) energy, (2) protein, (3) mineral, and (4) vitamin.
    '   However, in the VFPA, energy and protein nutrients have (for right now at least) their own constraints
    '   screens with feed type selection controls on those screens.  Therefore, as far as feed type filter-types go,
    '   I'm trimming off energy and protein from the list of nutritional categories (right now, for VFPA), and I'm
    '   adding in "Animal Protein", "Forage", and "Plant Protein" feed types to the dropdown lists. The mineral and
    '   vitamin nutritional categories are the only categories left for the GetFeedTypesForNutrientCategories() and
    '   the PopulateFeedTypesSelectorCLB() functions to handle (also, note that the CLB is "Check List Box"...In
    '   other words, the FeedTypeSelectorCLB in VFPA has replaced the nutrient-category-based-feed-type-selector
    '   dropdown list).

#Region " Budget32/FPA NutPropNamesList and NutPropNamesToEvalsList Defined "
#End Region

#End Region

#Region " Budget32/FPA Helper Functions "
    Private Function ConvertValue(ByVal VariableName As String, ByVal Direction As Integer, ByVal Value As Object) As Object
        ' Non-numeric input, such as blank text, is passed back unchanged rather than converted.
        If Not IsNumeric(Value) Then
            Return Value
        End If
        Select Case VariableName

#Region " The solution variables that I know have to be converted are... "
            Case "PurchaseInWeight", "PeriodInWeight", "PeriodOutWeight", "PeriodInputtedADG", _
            "PeriodInputtedDMI", "SaleOutWeight", "BodyWeight"
                ' Direction 1 goes through the Display functions. Any other Direction value,
                ' including 0 or -1, goes through the Retrieve functions.
                If Direction = 1 Then
                    Return mod_ConversionFunctions.DisplayWeight(CType(Value, Single))    'Convert from display to units.
                Else
                    Return mod_ConversionFunctions.RetrieveWeight(CType(Value, Single))   'Convert from units to retain.
                End If
            Case "PurchasePrice", "SaleSelectPrice", "SaleChoicePrice", "PurchPriceMedian", "SalePriceMedian", _
            "PurchPriceInc", "SalePriceInc", "NEm", "NEg", "Inputted_NEm", "Inputted_NEg", _
            "Opt_ME_Conc", "Opt_MP_Conc", "Opt_NEg_Conc", "Opt_NEm_Conc", "Opt_NEl_Conc"
                If Direction = 1 Then
                    Return mod_ConversionFunctions.DisplayPerWeight(CType(Value, Single))    'Convert from display to retain.
                Else
                    Return mod_ConversionFunctions.RetrievePerWeight(CType(Value, Single))  'Convert from units to retain.
                End If
            Case "PeriodTemperature"
                If Direction = 1 Then
                    Return mod_ConversionFunctions.DisplayTemp(CType(Value, Single))    'Convert from display to units.
                Else
                    Return mod_ConversionFunctions.RetrieveTemp(CType(Value, Single))  'Convert from units to retain.
                End If
            Case "PeriodWindSpeed"
                If Direction = 1 Then
                    Return mod_ConversionFunctions.DisplayWindSpeed(CType(Value, Single))    'Convert from display to units.
                Else
                    Return mod_ConversionFunctions.RetrieveWindSpeed(CType(Value, Single))  'Convert from units to retain.
                End If
            Case "PeriodMudDepth", "PeriodHairDepth"
                If Direction = 1 Then
                    Return mod_ConversionFunctions.DisplaySmDepth(CType(Value, Single))    'Convert from display to units.
                Else
                    Return mod_ConversionFunctions.RetrieveSmDepth(CType(Value, Single))  'Convert from units to retain.
                End If
            Case "Density"
                If Direction = 1 Then
                    Return mod_ConversionFunctions.DisplayKGPerCubicMeter(CType(Value, Single))    'Convert from display to units.
                Else
                    Return mod_ConversionFunctions.RetrieveKGPerCubicMeter(CType(Value, Single))  'Convert from units to retain.
                End If
            Case "WorkingPrice", "KeyIngredPriceMedian", "KeyIngredPriceInc", "WorkingPrice_DM", "WorkingPrice_AF"
                If Direction = 1 Then
                    Return mod_ConversionFunctions.DisplayPerTon(CType(Value, Single))    'Convert from display to units.
                Else
                    Return mod_ConversionFunctions.RetrievePerTon(CType(Value, Single))  'Convert from units to retain.
                End If
#End Region

            ' Variable names not listed above need no unit conversion and are returned as given.
            Case Else
                Return Value
        End Select
    End Function
#End Region

#Region " Non-Budget32/FPA-related Functions for Feed Pricing Analysis"
    ''' <summary>
    ''' Maps Value to a color around a neutral band. The band runs from NeutralValue -
    ''' NeutralRange/2 to NeutralValue + NeutralRange/2, and both ends are inclusive. Outside the
    ''' band, the side's color is kept and its opacity grows toward MinValue or MaxValue. Any color
    ''' name other than Red, Green, Blue or LimeGreen gives White.
    ''' </summary>
    Public Function HeatMapColor(ByVal Value As Single, ByVal MinValue As Single, _
                                       ByVal NeutralValue As Single, ByVal NeutralRange As Single, ByVal MaxValue As Single, _
                                       ByVal MinColor As String, ByVal NeutralColor As String, ByVal MaxColor As String, _
                                       ByVal Alpha As Integer) As Color
        'Follows the color blend approach described at http://www.dotnetperls.com/colorblend, translated from
        '   C# to VB.Net.  Update on 05/10/2015:  Added Try-block to catch errors.
        Dim scaleHigh As Integer = 255
        Dim scaleLow As Integer = 0
        Try
            Dim rmValue As Single
            Dim riValue As Single
            Dim gmValue As Single
            Dim giValue As Single
            Dim gammaValue As Integer
            Dim lambdaValue As Integer
            ' Only the neutral color uses the Alpha argument. The two outer branches compute their
            ' own alpha and ignore it.
            If Value >= NeutralValue - NeutralRange / 2 And Value <= NeutralValue + NeutralRange / 2 Then
                Select Case NeutralColor
                    Case Is = "Red"
                        Return Color.FromArgb(Alpha, 255, 0, 0)
                    ' This neutral "Green" is full green (0,255,0). The outer branches use
                    ' Color.Green, which is darker (0,128,0), so the same name gives two different
                    ' greens.
                    Case Is = "Green"
                        Return Color.FromArgb(Alpha, 0, 255, 0)
                    Case Is = "Blue"
                        Return Color.FromArgb(Alpha, 0, 0, 255)
                    Case Is = "LimeGreen"
                        Return Color.FromArgb(Alpha, 50, 205, 50)
                    Case Else
                        Return Color.White
                End Select
            ElseIf Value < NeutralValue - NeutralRange / 2 Then
                ' This line ramps alpha linearly, giving 255 at MinValue and 0 at NeutralValue.
                ' Example: MinValue 0 and NeutralValue 10 give slope -25.5 and intercept 255, so
                ' Value 4 gets alpha 153. If MinValue equals NeutralValue, the result is not
                ' finite. The Integer conversion then throws, and the Catch returns White.
                gmValue = (scaleHigh - scaleLow) / (MinValue - NeutralValue)
                giValue = scaleHigh - gmValue * MinValue
                gammaValue = CType(Math.Round(gmValue * Value + giValue), Integer)
                ' Values beyond MinValue would go above 255, so they are clamped to keep FromArgb
                ' in range.
                If gammaValue < scaleLow Then
                    gammaValue = scaleLow
                ElseIf gammaValue > scaleHigh Then
                    gammaValue = scaleHigh
                End If
                Select Case MinColor
                    Case Is = "Red"
                        Return Color.FromArgb(gammaValue, Color.Red)
                    Case Is = "Green"
                        Return Color.FromArgb(gammaValue, Color.Green)
                    Case Is = "Blue"
                        Return Color.FromArgb(gammaValue, Color.Blue)
                    Case Is = "LimeGreen"
                        Return Color.FromArgb(gammaValue, Color.LimeGreen)
                    Case Else
                        Return Color.White
                End Select
            ElseIf Value > NeutralValue + NeutralRange / 2 Then
                ' This line ramps alpha to 255 at MaxValue and 0 at NeutralValue. Example:
                ' NeutralValue 10 and MaxValue 20 give slope 25.5 and intercept -255, so Value 16
                ' gets alpha 153. MaxValue equal to NeutralValue falls through to White in the
                ' same way as the lower side.
                rmValue = (scaleHigh - scaleLow) / (MaxValue - NeutralValue)
                riValue = scaleHigh - rmValue * MaxValue
                lambdaValue = CType(Math.Round(rmValue * Value + riValue), Integer)
                If lambdaValue < scaleLow Then
                    lambdaValue = scaleLow
                ElseIf lambdaValue > scaleHigh Then
                    lambdaValue = scaleHigh
                End If
                Select Case MaxColor
                    Case Is = "Red"
                        Return Color.FromArgb(lambdaValue, Color.Red)
                    Case Is = "Green"
                        Return Color.FromArgb(lambdaValue, Color.Green)
                    Case Is = "Blue"
                        Return Color.FromArgb(lambdaValue, Color.Blue)
                    Case Is = "LimeGreen"
                        Return Color.FromArgb(lambdaValue, Color.LimeGreen)
                    Case Else
                        Return Color.White
                End Select
            Else
                ' Every comparison is false only when Value is NaN, and that case lands here.
                Return Color.White
            End If
        Catch ex As Exception
            Return Color.White
        End Try
    End Function
#End Region

    Private Sub PopulateFeedTypesSelectorCLB(ByRef CLB As CheckedListBox, Optional ByVal CheckedItems As List(Of String) = Nothing, Optional ByVal TranslateCheckedItems As Boolean = True)

        Dim xIndex As Integer
        Dim CBItems As CheckedListBox.ObjectCollection = CLB.Items

        CBItems.Clear()
        ' ALL and NONE always take indexes 0 and 1, ahead of the feed types.
        CBItems.Add(RM.GetString("ALL"))
        CBItems.Add(RM.GetString("^^NONE"))
        ' When no master list is loaded, this built-in set of feed types is shown instead.
        If Not IsNothing(MasterFeedTypesList) Then
            For Each strItem As String In MasterFeedTypesList
                CBItems.Add(RM.GetString(strItem))
            Next
        Else
            CBItems.Add(RM.GetString("Additive"))
            CBItems.Add(RM.GetString("Amino Acid"))
            CBItems.Add(RM.GetString("Animal Protein"))
            CBItems.Add(RM.GetString("Commercial Fat"))
            CBItems.Add(RM.GetString("Commercial Min/Vit"))
            CBItems.Add(RM.GetString("Commercial Protein"))
            CBItems.Add(RM.GetString("Energy"))
            CBItems.Add(RM.GetString("Fat"))
            CBItems.Add(RM.GetString("Grain Type Forage"))
            CBItems.Add(RM.GetString("Hay Crop Forage"))
            CBItems.Add(RM.GetString("Min/Vit"))
            CBItems.Add(RM.GetString("Plant Protein"))
            CBItems.Add(RM.GetString("Calf Liquid Feed"))
            CBItems.Add(RM.GetString("Tropical Energy"))
            CBItems.Add(RM.GetString("Tropical Grain Forage"))
            CBItems.Add(RM.GetString("Tropical Hay Crop Forage"))
            CBItems.Add(RM.GetString("Tropical Protein"))
            CBItems.Add(RM.GetString("Composite"))
        End If
        ' This only releases the local reference. The items stay in CLB.
        CBItems = Nothing

        xIndex = 0
        ' Entries are matched against the displayed text, and the first match wins. An entry with
        ' no match is skipped silently. Boxes already checked are not cleared here, but Clear
        ' above has removed them anyway.
        If Not IsNothing(CheckedItems) Then
            For Each strTemp As String In CheckedItems
                If TranslateCheckedItems Then
                    xIndex = CLB.Items.IndexOf(RM.GetString(strTemp))
                Else 'Added on 04/30/2015 to handle feed type values from the SetFromXML sub.
                    xIndex = CLB.Items.IndexOf(strTemp)
                End If
                If xIndex >= 0 Then
                    CLB.SetItemChecked(xIndex, True)
                End If
            Next
        End If

        ' The count is read from clbFeedsSelector, not from CLB. It matches the argument only when
        ' that control is the one passed in.
        lblFeedsSelector.Text = RM.GetString("Feed") & vbCrLf & RM.GetString("Types") & vbCrLf & "------" & vbCrLf & _
                          clbFeedsSelector.CheckedItems.Count & vbCrLf & RM.GetString("Selected")

    End Sub

    Private Sub PopulateNutrientsSelectorCLB(ByRef CLB As CheckedListBox, Optional ByVal CheckedItems As List(Of String) = Nothing, Optional ByVal TranslateCheckedItems As Boolean = True)

        Dim xIndex As Integer = 0
        Dim CBItems As CheckedListBox.ObjectCollection = CLB.Items

        CBItems.Clear()
        CBItems.Add(RM.GetString("ALL"))
        CBItems.Add(RM.GetString("^^NONE"))

        ' FPANutPropNamesList must be set before this runs. The list shows each nutrient's
        ' translated ColHeaderName, not its property name.
        For Each strItem As String In FPANutPropNamesList
            CBItems.Add(RM.GetString(FPANutrientsList.Find(Function(n As FPANutrient) n.PropertyName = strItem).ColHeaderName))
        Next

        CBItems = Nothing

        ' CheckedItems holds property names, and each one is looked up in FPANutrientsList to find
        ' its header.
        If Not IsNothing(CheckedItems) Then
            For Each strTemp As String In CheckedItems
                If TranslateCheckedItems Then
                    xIndex = CLB.Items.IndexOf(RM.GetString(FPANutrientsList.Find(Function(n As FPANutrient) n.PropertyName = strTemp).ColHeaderName))
                Else 'Added on 04/30/2015 to handle nutrients values from the SetFromXML sub.
                    xIndex = CLB.Items.IndexOf(FPANutrientsList.Find(Function(n As FPANutrient) n.PropertyName = strTemp).ColHeaderName)
                End If
                If xIndex >= 0 Then
                    CLB.SetItemChecked(xIndex, True)
                End If
            Next
        End If

        ' The count comes from clbNutrientsSelector, whichever CLB is passed in.
        lblNutrientsSelector.Text = RM.GetString("Nutrients") & vbCrLf & "---------" & vbCrLf & _
        clbNutrientsSelector.CheckedItems.Count & vbCrLf & RM.GetString("Selected")

    End Sub

#Region " Feed Pricing Analysis: Miscellaneous Helper Functions/Methods "
    ''' <summary>
    ''' Counts the elements equal to TrueOrFalse. An empty array gives 0.
    ''' </summary>
    Public Function GetCountInBooleanArray(ByVal Bool() As Boolean, ByVal TrueOrFalse As Boolean) As Long
        Dim count As Long = 0
        For Each b As Boolean In Bool
            If b = TrueOrFalse Then count += 1
        Next
        Return count
    End Function
#End Region
    Private Function GetGITNutrientValue(ByVal Fd As clsFeed, ByVal NutrientPropertyName As String) As Single
        Randomize()
        Dim NutrientValue As Single
        Dim rndNumber As New Random
        Select Case NutrientPropertyName
            Case "ME_Conc" 'And whatever properties that are in the Heat of Combustion category...
                NutrientValue = rndNumber.Next(0, 100) / 16
            Case "MP_Conc" 'And whatever properties that are in the All of the protein type categories...
                NutrientValue = rndNumber.Next(0, 100) / 8
            Case "CHO_B3_Conc" 'And whatever properties that are in the All of the +mineral and +vitamin categories...
                NutrientValue = rndNumber.Next(0, 100) / 4
            Case Else
                NutrientValue = -1
        End Select

        Return NutrientValue
    End Function

    ''' <summary>
    ''' Builds a suffix such as " (Mcal/kg)" to append to a column header. Any EnergyUnits value
    ''' other than "Mcal" gives MJ units.
    ''' </summary>
    Private Function GetEnergyConcUnits() As String
        If My.Settings.EnergyUnits = "Mcal" Then
            If My.Settings.Metric Then
                Return " " & "(" & RM.GetString("Mcal/kg") & ")"
            Else
                Return " " & "(" & RM.GetString("Mcal/lb") & ")"
            End If
        Else
            If My.Settings.Metric Then
                Return " " & "(" & RM.GetString("MJ/kg") & ")"
            Else
                Return " " & "(" & RM.GetString("MJ/lb") & ")"
            End If
        End If
    End Function

End Class
