' Maps a nutrient-constraint name to a unit label and, through the ByRef Maximum argument, sets an
' upper bound for that constraint. Unit tokens inside the name are tested first, in a fixed order.
' Names with no recognised token fall through to an exact-name table, which also reads the Metric
' and EnergyUnits settings. Every label is fetched with RM.GetString, keyed by the unit text.
Imports JALNENEX.Cattle.CattleClass
Imports System.Data.OleDb
Imports C1.C1Excel
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Math
Partial Module mod_LinearOptimizer
    Function Get_NC_Units(ByVal NC_Name As String, ByRef Maximum As Single) As String
        ' Maximum is reset before any test, so branches that never assign it report 1000. These
        ' include %DM, %BW, %, %Rqd, SP, the Org_ names and unknown names.
        Maximum = 1000
        ' These are substring tests and the first match wins. A name holding two tokens, such as
        ' "X %DM (g)", gets %DM with a bound of 1000, not grams.
        If NC_Name.Contains("%DM") Then
            Get_NC_Units = RM.GetString("(%DM)")
        ElseIf NC_Name.Contains("%BW") Then
            Get_NC_Units = RM.GetString("(%BW)")
        ElseIf NC_Name.Contains("(g)") Then
            ' Grams get a bound of 10000, while the mg, KIU, IU, mg/day, ppm and meq/kg branches
            ' all allow 1000000.
            Maximum = 10000
            Get_NC_Units = RM.GetString("(g)")
        ElseIf NC_Name.Contains("(mg)") Then
            Maximum = 1000000
            Get_NC_Units = RM.GetString("(mg)")
        ElseIf NC_Name.Contains("(KIU)") Then
            Maximum = 1000000
            Get_NC_Units = RM.GetString("(KIU)")
        ElseIf NC_Name.Contains("(IU)") Then
            Maximum = 1000000
            Get_NC_Units = RM.GetString("(IU)")
        ElseIf NC_Name.Contains("(%MP)") Then
            Get_NC_Units = RM.GetString("(%MP)")
        ElseIf NC_Name.Contains("(%Rqd)") Then
            Get_NC_Units = RM.GetString("(%Rqd)")
        ElseIf NC_Name.Contains("(%NDF)") Then
            Get_NC_Units = RM.GetString("(%NDF)")
        ElseIf NC_Name.Contains("(%)") Then
            Get_NC_Units = RM.GetString("(%)")
        ElseIf NC_Name.Contains("(mg/day)") Then
            Maximum = 1000000
            Get_NC_Units = RM.GetString("(mg/day)")
        ElseIf NC_Name.Contains("(ppm)") Then
            Maximum = 1000000
            Get_NC_Units = RM.GetString("(ppm)")
        ElseIf NC_Name.Contains("(meq/kg)") Then
            Maximum = 1000000
            Get_NC_Units = RM.GetString("(meq/kg)")
        Else
            ' A name reaches this table only if it holds none of the tokens above, and it must
            ' then equal a case label exactly.
            Select Case NC_Name
                Case "DMI", "ME Prod", "MP Prod", "Predicted Milk Production", "Drinking Water Intake", "Total Water Intake"
                    Maximum = 1000
                    ' The unit follows the Metric setting, but the bound stays 1000 either way.
                    If My.Settings.Metric Then
                        Get_NC_Units = RM.GetString("(kg/day)")
                    Else
                        Get_NC_Units = RM.GetString("(lbs/day)")
                    End If
                ' Bare ME and MP are shown as a percent of requirement, unlike "ME Prod", "MP
                ' Prod" and "ME Conc.".
                Case "ME", "MP"
                    Maximum = 1000
                    Get_NC_Units = RM.GetString("(%Rqd)")
                ' These keep the default bound of 1000 set at the top.
                Case "NFC", "peNDF", "Lactic", "Sugar", "Starch", "Sol. Fiber", "EE", "LCFA", "Total UNSAT", "RDP", "Ash"
                    Get_NC_Units = RM.GetString("(%DM)")
                Case "SP", "SP (%CP)"
                    Get_NC_Units = RM.GetString("(%CP)")
                Case "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X Conc"
                    Maximum = 1000
                    ' Any EnergyUnits value other than "Mcal" falls to the MJ labels.
                    If My.Settings.EnergyUnits = "Mcal" Then
                        If My.Settings.Metric Then
                            Get_NC_Units = RM.GetString("(Mcal/kg)")
                        Else
                            Get_NC_Units = RM.GetString("(Mcal/lb)")
                        End If
                    Else
                        If My.Settings.Metric Then
                            Get_NC_Units = RM.GetString("(MJ/kg)")
                        Else
                            Get_NC_Units = RM.GetString("(MJ/lb)")
                        End If
                    End If
                ' "NEl_3X" without "Conc" takes an energy unit with no per-mass denominator.
                Case "NEl_3X"
                    Maximum = 1000
                    If My.Settings.EnergyUnits = "Mcal" Then
                        Get_NC_Units = RM.GetString("(Mcal)")
                    Else
                        Get_NC_Units = RM.GetString("(MJ)")
                    End If
                ' Vit-A and Vit-D share a KIU per kg or per lb label.
                Case "Vit-A", "Vit-D"
                    Maximum = 1000000
                    If My.Settings.Metric Then
                        Get_NC_Units = RM.GetString("(KIU/kg)")
                    Else
                        Get_NC_Units = RM.GetString("(KIU/lb)")
                    End If
                Case "Vit-E"
                    Maximum = 1000000
                    If My.Settings.Metric Then
                        Get_NC_Units = RM.GetString("(IU/kg)")
                    Else
                        Get_NC_Units = RM.GetString("(IU/lb)")
                    End If
                ' "(%Zn)" and its siblings are not among the token tests above, so these names are
                ' only recognised by exact match here.
                Case "Org_Zn (%Zn)"
                    Get_NC_Units = RM.GetString("(%Zn)")
                Case "Org_Se (%Se)"
                    Get_NC_Units = RM.GetString("(%Se)")
                Case "Org_Co (%Co)"
                    Get_NC_Units = RM.GetString("(%Co)")
                Case "Org_Mn (%Mn)"
                    Get_NC_Units = RM.GetString("(%Mn)")
                Case "Org_Cu (%Cu)"
                    Get_NC_Units = RM.GetString("(%Cu)")
                Case "Org_Chromium (%Chromium)"
                    Get_NC_Units = RM.GetString("(%Chromium)")
                Case Else
                    ' An unrecognised name returns an empty label, and Maximum keeps 1000.
                    Get_NC_Units = ""
            End Select
        End If
    End Function
End Module
