''' <summary>
''' Builds one display row of a mineral, vitamin or dietary cation-anion difference (DCAD) balance
''' for a cattle model. The constructor takes a clsCattle object and a nutrient name, and finds the
''' matching case by comparing the name with the strings RM.GetString returns. For most nutrients it
''' reads intake and concentration figures from C.GIT, and requirement, balance and
''' percent-of-requirement figures from C itself. Every property ends up as preformatted text, with
''' "-" in columns that do not apply to that nutrient. If the name matches no case, only Nutrient is
''' set and every other property stays Nothing.
''' </summary>
Public Class CR_MinVit

    ''' <summary>
    ''' Holds the name exactly as passed to the constructor, whether or not it matched one of the
    ''' cases.
    ''' </summary>
    Public Property Nutrient As String
    ''' <summary>
    ''' Diet concentration as text; its unit label lives in DietConc_Units because the unit differs
    ''' by nutrient group: %DM for the macrominerals and Niacin, ppm for trace minerals, Biotin,
    ''' Choline and Chromium, a per-kg or per-lb label for the vitamins, and meq/kg for DCAD.
    ''' </summary>
    Public Property DietConc As String
    Public Property DietConc_Units As String
    Public Property Diet_Intake As String
    Public Property Added As String
    ''' <summary>
    ''' Water contribution, filled only for Ca, K, S, Na, Cl, Fe, Zn, Cu and Mn; every other
    ''' nutrient gets "-".
    ''' </summary>
    Public Property Water_Intake As String
    ''' <summary>
    ''' Total available amount, read from the *_Total_Avail member of C.GIT, not computed here from
    ''' intake, added and water.
    ''' </summary>
    Public Property Supplied As String
    Public Property Rqd As String
    Public Property Balance As String
    Public Property Units As String
    ''' <summary>
    ''' Percent of requirement as a whole number; the ratio from C is multiplied by 100 and
    ''' formatted with "0", so no decimals appear.
    ''' </summary>
    Public Property perRqd As String
    ''' <summary>
    ''' Share in organic form, filled only for Fe, Zn, Cu, Mn, Se, Co and Chromium; the other
    ''' nutrients show "-".
    ''' </summary>
    Public Property Organic As String

    ''' <summary>
    ''' Cases are tested top to bottom, and each one calls RM.GetString again. The caller must
    ''' therefore pass the same string RM.GetString returns for the key, or no case matches. C and
    ''' C.GIT must already hold computed values, because this code only reads and formats them.
    ''' </summary>
    Public Sub New(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal Nutrient As String)
        Me.Nutrient = Nutrient
        Select Case Nutrient
            Case RM.GetString("Ca")
                ' The "0.00" format rounds to two decimals, so 0.6789 is shown as "0.68". Values
                ' are captured at construction time and do not follow later changes to C.
                DietConc = Format(C.GIT.per_Ca_Total, "0.00")
                DietConc_Units = RM.GetString("%DM")
                Diet_Intake = Format(C.GIT.Ca_Diet_Total, "0.00")
                Added = Format(C.GIT.Ca_Added, "0.00")
                Water_Intake = Format(C.GIT.WaterSource_Ca, "0.00")
                Supplied = Format(C.GIT.Ca_Total_Avail, "0.00")
                ' The requirement and balance are read from C rather than C.GIT, unlike the intake
                ' figures above.
                Rqd = Format(C.Total_Ca_Req, "0.00")
                Balance = Format(C.Ca_Balance, "0.00")
                Units = RM.GetString("g/day")
                ' Worked example: a per_Ca_Req of 0.956 becomes 95.6 and is shown as "96". A ratio
                ' above 1, such as 1.25, shows as "125".
                perRqd = Format(C.per_Ca_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("P")
                DietConc = Format(C.GIT.per_P_Total, "0.00")
                DietConc_Units = RM.GetString("%DM")
                Diet_Intake = Format(C.GIT.P_Diet_Total, "0.00")
                Added = Format(C.GIT.P_Added, "0.00")
                Water_Intake = "-"
                Supplied = Format(C.GIT.P_Total_Avail, "0.00")
                Rqd = Format(C.Total_P_Req, "0.00")
                Balance = Format(C.P_Balance, "0.00")
                Units = RM.GetString("g/day")
                perRqd = Format(C.per_P_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("Mg")
                DietConc = Format(C.GIT.per_Mg_Total, "0.00")
                DietConc_Units = RM.GetString("%DM")
                Diet_Intake = Format(C.GIT.Mg_Diet_Total, "0.00")
                Added = Format(C.GIT.Mg_Added, "0.00")
                Water_Intake = "-"
                Supplied = Format(C.GIT.Mg_Total_Avail, "0.00")
                Rqd = Format(C.Total_Mg_Req, "0.00")
                Balance = Format(C.Mg_Balance, "0.00")
                Units = RM.GetString("g/day")
                perRqd = Format(C.per_Mg_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("K")
                DietConc = Format(C.GIT.per_K_Total, "0.00")
                DietConc_Units = RM.GetString("%DM")
                Diet_Intake = Format(C.GIT.K_Diet_Total, "0.00")
                Added = Format(C.GIT.K_Added, "0.00")
                Water_Intake = Format(C.GIT.WaterSource_K, "0.00")
                Supplied = Format(C.GIT.K_Total_Avail, "0.00")
                Rqd = Format(C.Total_K_Req, "0.00")
                Balance = Format(C.K_Balance, "0.00")
                Units = RM.GetString("g/day")
                perRqd = Format(C.per_K_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("S")
                DietConc = Format(C.GIT.per_S_Total, "0.00")
                DietConc_Units = RM.GetString("%DM")
                Diet_Intake = Format(C.GIT.S_Diet_Total, "0.00")
                Added = Format(C.GIT.S_Added, "0.00")
                Water_Intake = Format(C.GIT.WaterSource_S, "0.00")
                Supplied = Format(C.GIT.S_Total_Avail, "0.00")
                Rqd = Format(C.Total_S_Req, "0.00")
                Balance = Format(C.S_Balance, "0.00")
                Units = RM.GetString("g/day")
                perRqd = Format(C.per_S_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("Na")
                DietConc = Format(C.GIT.per_Na_Total, "0.00")
                DietConc_Units = RM.GetString("%DM")
                Diet_Intake = Format(C.GIT.Na_Diet_Total, "0.00")
                Added = Format(C.GIT.Na_Added, "0.00")
                Water_Intake = Format(C.GIT.WaterSource_Na, "0.00")
                Supplied = Format(C.GIT.Na_Total_Avail, "0.00")
                Rqd = Format(C.Total_Na_Req, "0.00")
                Balance = Format(C.Na_Balance, "0.00")
                Units = RM.GetString("g/day")
                perRqd = Format(C.per_Na_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("Cl")
                DietConc = Format(C.GIT.per_Cl_Total, "0.00")
                DietConc_Units = RM.GetString("%DM")
                Diet_Intake = Format(C.GIT.Cl_Diet_Total, "0.00")
                Added = Format(C.GIT.Cl_Added, "0.00")
                Water_Intake = Format(C.GIT.WaterSource_Cl, "0.00")
                Supplied = Format(C.GIT.Cl_Total_Avail, "0.00")
                Rqd = Format(C.Total_Cl_Req, "0.00")
                Balance = Format(C.Cl_Balance, "0.00")
                Units = RM.GetString("g/day")
                perRqd = Format(C.per_Cl_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("Fe")
                ' Trace minerals switch the concentration to ppm and the daily amounts to mg/day.
                ' The macrominerals above use %DM and g/day, so any new mineral case must set both
                ' labels consistently.
                DietConc = Format(C.GIT.ppm_Fe_Total, "0.00")
                DietConc_Units = RM.GetString("ppm")
                Diet_Intake = Format(C.GIT.Fe_Diet_Total, "0.00")
                Added = Format(C.GIT.Fe_Added, "0.00")
                Water_Intake = Format(C.GIT.WaterSource_Fe, "0.00")
                Supplied = Format(C.GIT.Fe_Total_Avail, "0.00")
                Rqd = Format(C.Total_Fe_Req, "0.00")
                Balance = Format(C.Fe_Balance, "0.00")
                Units = RM.GetString("mg/day")
                perRqd = Format(C.per_Fe_Req * 100, "0")
                ' Fe reads per_Organic_Fe, while the other trace minerals read per_Org_<element
                ' name> members.
                Organic = Format(C.GIT.per_Organic_Fe, "0.00")
            Case RM.GetString("Zn")
                DietConc = Format(C.GIT.ppm_Zn_Total, "0.00")
                DietConc_Units = RM.GetString("ppm")
                Diet_Intake = Format(C.GIT.Zn_Diet_Total, "0.00")
                Added = Format(C.GIT.Zn_Added, "0.00")
                Water_Intake = Format(C.GIT.WaterSource_Zn, "0.00")
                Supplied = Format(C.GIT.Zn_Total_Avail, "0.00")
                Rqd = Format(C.Total_Zn_Req, "0.00")
                Balance = Format(C.Zn_Balance, "0.00")
                Units = RM.GetString("mg/day")
                perRqd = Format(C.per_Zn_Req * 100, "0")
                Organic = Format(C.GIT.per_Org_Zinc, "0.00")
            Case RM.GetString("Cu")
                DietConc = Format(C.GIT.ppm_Cu_Total, "0.00")
                DietConc_Units = RM.GetString("ppm")
                Diet_Intake = Format(C.GIT.Cu_Diet_Total, "0.00")
                Added = Format(C.GIT.Cu_Added, "0.00")
                Water_Intake = Format(C.GIT.WaterSource_Cu, "0.00")
                Supplied = Format(C.GIT.Cu_Total_Avail, "0.00")
                Rqd = Format(C.Total_Cu_Req, "0.00")
                Balance = Format(C.Cu_Balance, "0.00")
                Units = RM.GetString("mg/day")
                perRqd = Format(C.per_Cu_Req * 100, "0")
                Organic = Format(C.GIT.per_Org_Copper, "0.00")
            Case RM.GetString("Mn")
                DietConc = Format(C.GIT.ppm_Mn_Total, "0.00")
                DietConc_Units = RM.GetString("ppm")
                Diet_Intake = Format(C.GIT.Mn_Diet_Total, "0.00")
                Added = Format(C.GIT.Mn_Added, "0.00")
                Water_Intake = Format(C.GIT.WaterSource_Mn, "0.00")
                Supplied = Format(C.GIT.Mn_Total_Avail, "0.00")
                Rqd = Format(C.Total_Mn_Req, "0.00")
                Balance = Format(C.Mn_Balance, "0.00")
                Units = RM.GetString("mg/day")
                perRqd = Format(C.per_Mn_Req * 100, "0")
                Organic = Format(C.GIT.per_Org_Manganese, "0.00")
            Case RM.GetString("Se")
                DietConc = Format(C.GIT.ppm_Se_Total, "0.00")
                DietConc_Units = RM.GetString("ppm")
                Diet_Intake = Format(C.GIT.Se_Diet_Total, "0.00")
                Added = Format(C.GIT.Se_Added, "0.00")
                Water_Intake = "-"
                Supplied = Format(C.GIT.Se_Total_Avail, "0.00")
                Rqd = Format(C.Total_Se_Req, "0.00")
                Balance = Format(C.Se_Balance, "0.00")
                Units = RM.GetString("mg/day")
                perRqd = Format(C.per_Se_Req * 100, "0")
                Organic = Format(C.GIT.per_Org_Selenium, "0.00")
            Case RM.GetString("Co")
                DietConc = Format(C.GIT.ppm_Co_Total, "0.00")
                DietConc_Units = RM.GetString("ppm")
                Diet_Intake = Format(C.GIT.Co_Diet_Total, "0.00")
                Added = Format(C.GIT.Co_Added, "0.00")
                Water_Intake = "-"
                Supplied = Format(C.GIT.Co_Total_Avail, "0.00")
                Rqd = Format(C.Total_Co_Req, "0.00")
                Balance = Format(C.Co_Balance, "0.00")
                Units = RM.GetString("mg/day")
                perRqd = Format(C.per_Co_Req * 100, "0")
                Organic = Format(C.GIT.per_Org_Cobalt, "0.00")
            Case RM.GetString("I")
                DietConc = Format(C.GIT.ppm_I_Total, "0.00")
                DietConc_Units = RM.GetString("ppm")
                Diet_Intake = Format(C.GIT.I_Diet_Total, "0.00")
                Added = Format(C.GIT.I_Added, "0.00")
                Water_Intake = "-"
                Supplied = Format(C.GIT.I_Total_Avail, "0.00")
                Rqd = Format(C.Total_I_Req, "0.00")
                Balance = Format(C.I_Balance, "0.00")
                Units = RM.GetString("mg/day")
                perRqd = Format(C.per_I_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("Vit-A")
                ' The per-kg vitamin concentration is passed through DisplayPerWeight before
                ' formatting. The label below is chosen separately from My.Settings.Metric, so a
                ' change to either must keep the value and its label in agreement.
                DietConc = Format(DisplayPerWeight(C.GIT.KIU_kg_VitA_Total), "0.00")
                If My.Settings.Metric Then
                    DietConc_Units = RM.GetString("KIU/kg")
                Else
                    DietConc_Units = RM.GetString("KIU/lb")
                End If
                Diet_Intake = Format(C.GIT.VitA_Diet_Total, "0.00")
                Added = Format(C.GIT.VitA_Added, "0.00")
                Water_Intake = "-"
                Supplied = Format(C.GIT.VitA_Total_Avail, "0.00")
                Rqd = Format(C.Total_VitA_Req, "0.00")
                Balance = Format(C.VitA_Balance, "0.00")
                ' The daily vitamin amounts keep a fixed KIU/day label whatever the Metric
                ' setting; only the concentration label changes.
                Units = RM.GetString("KIU/day")
                perRqd = Format(C.per_VitA_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("Vit-D")
                DietConc = Format(DisplayPerWeight(C.GIT.KIU_kg_VitD_Total), "0.00")
                If My.Settings.Metric Then
                    DietConc_Units = RM.GetString("KIU/kg")
                Else
                    DietConc_Units = RM.GetString("KIU/lb")
                End If
                Diet_Intake = Format(C.GIT.VitD_Diet_Total, "0.00")
                Added = Format(C.GIT.VitD_Added, "0.00")
                Water_Intake = "-"
                Supplied = Format(C.GIT.VitD_Total_Avail, "0.00")
                Rqd = Format(C.Total_VitD_Req, "0.00")
                Balance = Format(C.VitD_Balance, "0.00")
                Units = RM.GetString("KIU/day")
                perRqd = Format(C.per_VitD_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("Vit-E")
                ' Vit-E follows the same pattern as Vit-A and Vit-D, but in IU rather than KIU for
                ' both the concentration and the daily amount.
                DietConc = Format(DisplayPerWeight(C.GIT.IU_kg_VitE_Total), "0.00")
                If My.Settings.Metric Then
                    DietConc_Units = RM.GetString("IU/kg")
                Else
                    DietConc_Units = RM.GetString("IU/lb")
                End If
                Diet_Intake = Format(C.GIT.VitE_Diet_Total, "0.00")
                Added = Format(C.GIT.VitE_Added, "0.00")
                Water_Intake = "-"
                Supplied = Format(C.GIT.VitE_Total_Avail, "0.00")
                Rqd = Format(C.Total_VitE_Req, "0.00")
                Balance = Format(C.VitE_Balance, "0.00")
                Units = RM.GetString("IU/day")
                perRqd = Format(C.per_VitE_Req * 100, "0")
                Organic = "-"
            Case RM.GetString("DCAD1")
                ' DCAD1 and DCAD2 are single values read directly from C. They are formatted with
                ' "0", so 152.6 shows as "153", and all the intake, requirement and balance
                ' columns are dashes.
                DietConc = Format(C.DCAD1, "0")
                DietConc_Units = RM.GetString("meq/kg")
                Diet_Intake = "-"
                Added = "-"
                Water_Intake = "-"
                Supplied = "-"
                Rqd = "-"
                Balance = "-"
                Units = "-"
                perRqd = "-"
                Organic = "-"
            Case RM.GetString("DCAD2")
                ' DCAD2 mirrors DCAD1 but reads C.DCAD2, and it keeps the same meq/kg label.
                DietConc = Format(C.DCAD2, "0")
                DietConc_Units = RM.GetString("meq/kg")
                Diet_Intake = "-"
                Added = "-"
                Water_Intake = "-"
                Supplied = "-"
                Rqd = "-"
                Balance = "-"
                Units = "-"
                perRqd = "-"
                Organic = "-"
            Case RM.GetString("Niacin")
                DietConc = Format(C.GIT.per_Niacin_Total, "0.00")
                DietConc_Units = RM.GetString("%DM")
                ' Niacin_Total is scaled by 1000 before formatting, so 0.0125 is shown as "12.50".
                ' Units stays "-", so no unit label accompanies this intake figure.
                Diet_Intake = Format(C.GIT.Niacin_Total * 1000, "0.00")
                Added = "-"
                Water_Intake = "-"
                Supplied = "-"
                Rqd = "-"
                Balance = "-"
                Units = "-"
                perRqd = "-"
                Organic = "-"
            Case RM.GetString("Biotin")
                ' Biotin, Choline and Chromium fill only the concentration and intake columns from
                ' C.GIT. They have no requirement, balance or added values, so those columns are
                ' dashes.
                DietConc = Format(C.GIT.Biotin_DietConc, "0.00")
                DietConc_Units = RM.GetString("ppm")
                Diet_Intake = Format(C.GIT.Biotin_Total, "0.00")
                Added = "-"
                Water_Intake = "-"
                Supplied = "-"
                Rqd = "-"
                Balance = "-"
                Units = "-"
                perRqd = "-"
                Organic = "-"
            Case RM.GetString("Choline")
                DietConc = Format(C.GIT.Choline_DietConc, "0.00")
                DietConc_Units = RM.GetString("ppm")
                Diet_Intake = Format(C.GIT.Choline_Total, "0.00")
                Added = "-"
                Water_Intake = "-"
                Supplied = "-"
                Rqd = "-"
                Balance = "-"
                Units = "-"
                perRqd = "-"
                Organic = "-"
            Case RM.GetString("Chromium")
                DietConc = Format(C.GIT.Chromium_DietConc, "0.00")
                DietConc_Units = RM.GetString("ppm")
                Diet_Intake = Format(C.GIT.Chromium_Total, "0.00")
                Added = "-"
                Water_Intake = "-"
                Supplied = "-"
                Rqd = "-"
                Balance = "-"
                Units = "-"
                perRqd = "-"
                ' Chromium is the only nutrient without a requirement that still fills Organic,
                ' reading per_Org_Chromium from C.GIT.
                Organic = Format(C.GIT.per_Org_Chromium, "0.00")
        End Select
    End Sub

End Class
