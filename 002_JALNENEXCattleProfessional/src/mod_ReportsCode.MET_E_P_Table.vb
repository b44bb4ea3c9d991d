' Builds a grid-lined print-preview table that sets one animal's metabolizable energy and
' metabolizable protein supply, requirement and balance beside each other, split by total,
' maintenance, pregnancy, lactation, growth and reserves, and follows it with blocks of intake,
' rumen, growth, milk, fibre, diet-energy and protein figures. Each value is read from the cattle
' object and turned into a display string first, using unit suffixes chosen once from the metric
' and energy-unit settings and the conversion helpers. The strings are then placed row by row into
' a seven-column grid. Last, the column widths, row heights and overall size are fixed.
Imports System.Reflection
Imports System.Text
Imports C1.C1Excel
Imports C1.C1Preview
Imports System.Math
Imports System.Net.Mail
Imports MathNet.Numerics.Statistics
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_ConversionFunctions
Imports System.Drawing.Printing
Imports SprightlySoft.API.AWS
Partial Module mod_ReportsCode
#Region "MET_P Reports"

    ''' <summary>
    ''' Returns a new table built from C's current values and reads nothing from Doc. Column 0 holds
    ''' row labels, columns 1 to 3 hold energy and columns 4 to 6 hold protein.
    ''' </summary>
    Public Function MET_E_P_Table(ByRef Doc As C1PrintDocument, ByVal C As clsCattle) As RenderTable

        ' Assigning to the function name creates the table that this call returns; the later With
        ' block fills this same object.
        MET_E_P_Table = New C1.C1Preview.RenderTable

        Dim TDMFed As Single = C.TotalDMFed
        Dim R As New clsRation(C.Ration.Recipe, C.TotalDMFed)


        ' These strings take the quantity named on the right of each assignment below, not the one
        ' their own names suggest. For example, MEReq1 holds total supply and MEMaintBal holds
        ' pregnancy supply. The table placement further down relies on that mapping.
        Dim MEReq1 As String
        Dim MEAvail1 As String
        Dim MEBal1 As String
        Dim MEReqBal1 As String
        Dim MEMaintAvail As String
        Dim MEMaintReq As String
        Dim MEMaintBal As String
        Dim MERsvsAvail As String
        Dim MERsvsReq As String
        Dim MERsvsBal As String
        Dim MEGrwthAvail As String
        Dim MEGrwthReq As String
        Dim MEGrwthBal As String
        Dim MEGrowth_Req As String
        Dim MEGrowth_Bal As String
        Dim MEReserves_Avail As String
        Dim MEReserves_Req As String
        Dim MEReserves_Bal As String
        Dim MPReq1 As String
        Dim MPAvail1 As String
        Dim MPBal1 As String
        Dim MPReqBal1 As String
        Dim MPMaintAvail As String
        Dim MPMaintReq As String
        Dim MPMaintBal As String
        Dim MPRsvsAvail As String
        Dim MPRsvsReq As String
        Dim MPRsvsBal As String
        Dim MPGrwthAvail As String
        Dim MPGrwthReq As String
        Dim MPGrwthBal As String
        Dim MPGrowth_Req As String
        Dim MPGrowth_Bal As String
        Dim MPReserves_Avail As String
        Dim MPReserves_Req As String
        Dim MPReserves_Bal As String
        Dim DMIPred As String
        Dim DMIAct As String
        Dim pH_RumPred As String
        Dim FCGrowth As String
        Dim PepBal As String
        Dim perNH3Req As String
        Dim perPepReq As String
        Dim UreaCost As String
        Dim TargetGrwth As String
        Dim IpdGrwth As String
        Dim MEAllGrwth As String
        Dim MPAllGrwth As String
        Dim AAAllGrwth As String
        Dim CWt As String
        Dim CGain As String
        Dim MEMilk As Single
        Dim MPMilk As Single
        Dim TargetMilk As String
        Dim MEAllMilk As String
        Dim MPAllMilk As String
        Dim AAAllMilk As String
        Dim peNDFReq As String
        Dim peNDFSupp As String
        Dim peNDF_Cap As String
        Dim peNDFReq_BW As String
        Dim peNDFSupp_BW As String
        Dim peNDFCap_BW As String

        Dim NDF_Diet As String
        Dim NFE_Diet As String
        Dim MEConc As String
        Dim NeConc As String
        Dim NemEnConc As String
        Dim NegEnConc As String
        Dim Bact As String
        Dim RUP_CP As String
        Dim DietCP As String
        Dim RDP_CP As String
        Dim RDP_DM As String
        Dim Sol_Prot As String
        Dim MUN As String

        Dim EnergyStr As String
        Dim ProteinStr As String
        Dim lblWtChgDueToRsvs As String
        Dim lblDaysChangeBCS1 As String

        ' Takes its family and size from the program font with only underline applied, so the
        ' underlined sub-header cells can differ in size from the table's 8-point body font.
        Dim p1 As New Font(My.Settings.ProgramFont, FontStyle.Underline)

        ' These unit suffixes are built once because most formatted values below end with one of
        ' them. Each starts with a space so it can be appended straight after a number.
        Dim PerZtr_WStr As String
        Dim LBS As String
        Dim EnergyDispStrPerWt As String
        If My.Settings.Metric Then
            PerZtr_WStr = " " & RM.GetString("kg/day")
            LBS = " " & RM.GetString("kg")
            ' Any EnergyUnits value other than exactly "Mcal" falls through to the MJ captions.
            If My.Settings.EnergyUnits = "Mcal" Then
                EnergyDispStrPerWt = " " & RM.GetString("Mcal/kg DM")
            Else
                EnergyDispStrPerWt = " " & RM.GetString("MJ/kg DM")
            End If
        Else
            PerZtr_WStr = " " & RM.GetString("lbs/day")
            LBS = " " & RM.GetString("lbs")
            If My.Settings.EnergyUnits = "Mcal" Then
                EnergyDispStrPerWt = " " & RM.GetString("Mcal/lb DM")
            Else
                EnergyDispStrPerWt = " " & RM.GetString("MJ/lb DM")
            End If
        End If

        With C

            ' For each energy group the order is supply, requirement, balance, which fills the
            ' Avail, Rqd and Diff columns in that order. Every value passes through DisplayEnergy,
            ' so the shown figure follows the chosen energy unit, rounded to one decimal.
            MEReq1 = Format(DisplayEnergy(.MEng_Total_Supply), "0.0")
            MEAvail1 = Format(DisplayEnergy(.MEng_Total_Req), "0.0")
            MEBal1 = Format(DisplayEnergy(.MEng_Total_Bal), "0.0")
            MEReqBal1 = Format(DisplayEnergy(.MEng_Total_Supply), "0.0")
            MEMaintAvail = Format(DisplayEnergy(.MEng_Maint_Req), "0.0")
            MEMaintReq = Format(DisplayEnergy(.MEng_Maint_Bal), "0.0")
            MEMaintBal = Format(DisplayEnergy(.MEng_Preg_Supply), "0.0")
            MERsvsAvail = Format(DisplayEnergy(.MEng_Preg_Req), "0.0")
            MERsvsReq = Format(DisplayEnergy(.MEng_Preg_Bal), "0.0")
            MERsvsBal = Format(DisplayEnergy(.MEng_Lact_Supply), "0.0")
            MEGrwthAvail = Format(DisplayEnergy(.MEng_Lact_Req), "0.0")
            MEGrwthReq = Format(DisplayEnergy(.MEng_Lact_Bal), "0.0")
            MEGrwthBal = Format(DisplayEnergy(.MEng_Growth_Supply), "0.0")
            MEGrowth_Req = Format(DisplayEnergy(.MEng_Growth_Req), "0.0")
            MEGrowth_Bal = Format(DisplayEnergy(.MEng_Growth_Bal), "0.0")

            ' The reserves row is derived from the growth balance. When that balance is zero or
            ' negative, the deficit becomes a requirement: a balance of -2.5 gives Avail 0.0, Rqd
            ' 2.5 and Diff -2.5.
            If .MEng_Growth_Bal <= 0 Then
                MEReserves_Avail = Format(0, "0.0")
                MEReserves_Req = Format(Abs(DisplayEnergy(.MEng_Growth_Bal)), "0.0")
                MEReserves_Bal = Format(DisplayEnergy(.MEng_Growth_Bal), "0.0")
            Else
                ' When the growth balance is positive, it is shown as available, and the
                ' difference subtracts MEng_Reserves_Req. For example, a balance of 4 with a
                ' reserves requirement of 1 gives Avail 4.0, Rqd 0.0 and Diff 3.0.
                MEReserves_Avail = Format(DisplayEnergy(.MEng_Growth_Bal), "0.0")
                MEReserves_Req = Format(0, "0.0")
                MEReserves_Bal = Format(DisplayEnergy(.MEng_Growth_Bal - .MEng_Reserves_Req), "0.0")
            End If

            ' Protein values are shown as whole numbers with no unit conversion, which matches the
            ' "(g/day)" header built later. Unlike energy, they do not depend on the unit
            ' settings.
            MPReq1 = Format(.MP_Total_Supply, "0")
            MPAvail1 = Format(.MP_Total_Req, "0")
            MPBal1 = Format(.MP_Total_Bal, "0")
            MPReqBal1 = Format(.MP_Total_Supply, "0")
            MPMaintAvail = Format(.MP_Maint_Req, "0")
            MPMaintReq = Format(.MP_Maint_Bal, "0")
            MPMaintBal = Format(.MP_Preg_Supply, "0")
            MPRsvsAvail = Format(.MP_Preg_Req, "0")
            MPRsvsReq = Format(.MP_Preg_Bal, "0")
            MPRsvsBal = Format(.MP_Lact_Supply, "0")
            MPGrwthAvail = Format(.MP_Lact_Req, "0")
            MPGrwthReq = Format(.MP_Lact_Bal, "0")
            MPGrwthBal = Format(.MP_Growth_Supply, "0")
            MPGrowth_Req = Format(.MP_Growth_Req, "0")
            MPGrowth_Bal = Format(.MP_Growth_Bal, "0")

            ' This mirrors the energy reserves rule above, using the protein growth balance and
            ' MP_Reserves_Req.
            If .MP_Growth_Bal <= 0 Then
                MPReserves_Avail = Format(0, "0")
                MPReserves_Req = Format(Abs(.MP_Growth_Bal), "0")
                MPReserves_Bal = Format(.MP_Growth_Bal, "0")
            Else
                MPReserves_Avail = Format(.MP_Growth_Bal, "0")
                MPReserves_Req = Format(0, "0")
                MPReserves_Bal = Format(.MP_Growth_Bal - .MP_Reserves_Req, "0")
            End If

            ' Intake figures are converted by DisplayWeight and get the per-day suffix, so they
            ' read in kg or lbs per day according to the metric setting.
            DMIPred = Format(DisplayWeight(.PredDMI), "0.00") & PerZtr_WStr
            DMIAct = Format(DisplayWeight(.TotalDMFed), "0.00") & PerZtr_WStr
            pH_RumPred = Format(.GIT.Rumen.pH, "0.00")
            ' The rumen nitrogen balances and the two requirement percentages are shown rounded to
            ' whole numbers, without weight conversion.
            FCGrowth = Format(C.GIT.Rumen.FCBact_NH3_Balance, "0").ToString & " " & RM.GetString("g/d")
            PepBal = Format(C.GIT.Rumen.DailyPep_N_Balance, "0").ToString & " " & RM.GetString("g/d")
            perNH3Req = Format(C.GIT.Rumen.perNH3Req, "0").ToString & "%"
            perPepReq = Format(C.GIT.Rumen.perPepReq, "0").ToString & "%"
            ' Urea cost is an energy quantity, so it goes through DisplayEnergy and takes a
            ' per-day energy unit rather than the weight suffix.
            UreaCost = Format(DisplayEnergy(.Urea_Cost), "0.00")
            If My.Settings.EnergyUnits = "Mcal" Then
                UreaCost = UreaCost & " " + RM.GetString("Mcal/d")
            Else
                UreaCost = UreaCost & " " + RM.GetString("MJ/d")
            End If
            TargetGrwth = Format(DisplayWeight(.Target_SWG), "0.00") & PerZtr_WStr
            IpdGrwth = Format(DisplayWeight(.ADG), "0.00") & PerZtr_WStr
            MEAllGrwth = Format(DisplayWeight(.ME_AllowableGain), "0.00") & PerZtr_WStr
            MPAllGrwth = Format(DisplayWeight(.MP_AllowableGain), "0.00") & PerZtr_WStr
            CWt = Format(DisplayWeight(.Uterus.CW), "0.00") & LBS
            ' Conceptus ADG is divided by 1000 before conversion, which puts it in the same unit
            ' as the weight values passed to DisplayWeight elsewhere. An ADG of 500 becomes 0.5
            ' before DisplayWeight runs.
            CGain = Format(DisplayWeight(.Uterus.ADG / 1000), "0.00") & PerZtr_WStr

            TargetMilk = Format(DisplayWeight(.MilkProduction), "0.0") & PerZtr_WStr

            ' A NaN allowable milk is shown as the localized "N/A" text instead of being formatted
            ' as a number.
            If Not Double.IsNaN(.ME_AllowableMilk) Then
                MEAllMilk = Format(DisplayWeight(.ME_AllowableMilk), "0.0") & PerZtr_WStr
            Else
                MEAllMilk = RM.GetString("N/A")
            End If

            If Not Double.IsNaN(C.MP_AllowableMilk) Then
                MPAllMilk = Format(DisplayWeight(.MP_AllowableMilk), "0.0") & PerZtr_WStr
            Else
                MPAllMilk = RM.GetString("N/A")
            End If

            peNDFReq = Format(DisplayWeight(.peNDF_Req), "0.00") & PerZtr_WStr
            peNDFSupp = Format(DisplayWeight(.GIT.Total_peNDF_Intake), "0.00") & PerZtr_WStr
            peNDF_Cap = Format(DisplayWeight(.peNDF_Capacity), "0.00") & PerZtr_WStr

            ' Each percentage of body weight is the amount divided by FBW, times 100. A peNDF
            ' requirement of 3 with an FBW of 600 gives "0.50 %BW". The ratio is taken before any
            ' unit conversion, so it is the same in metric and imperial.
            peNDFReq_BW = Format((.peNDF_Req / .FBW * 100), "0.00").ToString & " " & RM.GetString("%BW")
            peNDFSupp_BW = Format((.GIT.Total_peNDF_Intake / .FBW * 100), "0.00").ToString & " " & RM.GetString("%BW")
            peNDFCap_BW = Format((.peNDF_Capacity / .FBW * 100), "0.00").ToString & " " & RM.GetString("%BW")
            ' NDF intake is divided directly by TotalDMFed, while NFC intake (next line) is first
            ' divided by 1000. For example, an NFC intake of 8000 with 20 dry matter fed gives
            ' 8000/1000/20*100 = 40.0 %DM.
            NDF_Diet = Format((.GIT.Total_NDF_Intake / .TotalDMFed * 100), "0.0").ToString & " " & RM.GetString("%DM")
            NFE_Diet = Format((.GIT.Total_NFC_Intake / 1000 / .TotalDMFed * 100), "0.0").ToString & " " & RM.GetString("%DM")
            ' Each diet energy density is first converted per unit of weight and then to the
            ' chosen energy unit, and its suffix reflects both settings, for example MJ per lb DM.
            MEConc = Format(DisplayEnergy(DisplayPerWeight(.GIT.ME_Conc)), "0.00") & EnergyDispStrPerWt
            NeConc = Format(DisplayEnergy(DisplayPerWeight(.GIT.NEl_Conc)), "0.00") & EnergyDispStrPerWt
            NemEnConc = Format(DisplayEnergy(DisplayPerWeight(.GIT.NEm_Conc)), "0.00") & EnergyDispStrPerWt
            NegEnConc = Format(DisplayEnergy(DisplayPerWeight(.GIT.NEg_Conc)), "0.00") & EnergyDispStrPerWt
            Bact = Format(.GIT.MP_Bact, "0").ToString & " " & RM.GetString("g/day")
            ' MP not supplied by bacteria is derived as the total MP minus the bacterial MP.
            RUP_CP = Format(.GIT.MP_Total - .GIT.MP_Bact, "0").ToString & " " & RM.GetString("g/day")
            ' These diet concentrations are stored as fractions and multiplied by 100 for display.
            ' For example, 0.165 shows as "16.50 %DM".
            DietCP = Format(.GIT.DietCPConc * 100, "0.00").ToString & " " & RM.GetString("%DM")
            RDP_CP = Format(.GIT.per_RDP_of_CP * 100, "0.00") & " " & RM.GetString("%CP")
            RDP_DM = Format(.GIT.per_RDP_of_DM * 100, "0.00") & " " & RM.GetString("%DM")
            Sol_Prot = Format(.GIT.DietSPConc * 100, "0.00") & " " & RM.GetString("%CP")
            MUN = Format(.MUN, "0.0") & " " & RM.GetString("mg/dl")

            ' Energy left for body reserves is the growth balance minus the reserves requirement.
            ' It is turned into a daily weight change in the steps that follow.
            Dim RsvEnergy As Single = C.MEng_Growth_Bal - C.MEng_Reserves_Req
            Dim Eff As Single
            ' The conversion efficiency depends on an exact AnimalType match. Lactating dairy cows
            ' use 0.75 when the growth balance is not negative and 0.7853659 when it is; every
            ' other animal type uses 0.6.
            If C.AnimalType = "Lactating Dairy Cow" Then
                If C.MEng_Growth_Bal >= 0 Then
                    Eff = 0.75
                Else
                    Eff = 0.7853659
                End If
            Else
                Eff = 0.6
            End If
            ' LA rises linearly with BCS9. For example, a BCS9 of 5 gives 0.5381*5 + 3.2855 =
            ' 5.976.
            Dim LA As Single = (0.5381 * C.BCS9) + 3.2855
            ' Weight change is the reserve energy times the efficiency, divided by LA. With a
            ' reserve energy of 3, an efficiency of 0.75 and an LA of 5.976, this gives about
            ' 0.376 before DisplayWeight converts it.
            Dim ReserveCapacity As Single = DisplayWeight(RsvEnergy * Eff / LA)
            lblWtChgDueToRsvs = " " & RM.GetString("Weight Change due to Reserves:") & " " & Format(ReserveCapacity, "0.00") & PerZtr_WStr
            ' The sign of MEng_Balance chooses the wording and the order of subtraction, so the
            ' milk change is written as an increase when energy is in surplus and as a decrease
            ' otherwise.
            If .MEng_Balance >= 0 Then
                lblDaysChangeBCS1 = RM.GetString("Days to Change 1 BCS") & ": " & Format(.Days_To_Change_BCS, "0") & " " & RM.GetString("or increase milk production") & ": " & Format(DisplayWeight(.ME_AllowableMilk - .MilkProduction), "0.0") & PerZtr_WStr
            Else
                lblDaysChangeBCS1 = RM.GetString("Days to Change 1 BCS") & ": " & Format(.Days_To_Change_BCS, "0") & " " & RM.GetString("or decrease milk production") & ": " & Format(DisplayWeight(.MilkProduction - .ME_AllowableMilk), "0.0") & PerZtr_WStr
            End If

        End With

        ' The header unit follows the same "Mcal" test as the values above, so the header and the
        ' numbers under it stay consistent.
        If My.Settings.EnergyUnits = "Mcal" Then
            EnergyStr = RM.GetString("Metab Energy") & " (" & RM.GetString("Mcal/day") & ")"
        Else
            EnergyStr = RM.GetString("Metab Energy") & " (" & RM.GetString("MJ/day") & ")"
        End If

        ProteinStr = RM.GetString("Metab Protein") & " " & RM.GetString("(g/day)")

        ' These captions are looked up once and reused for the energy and protein halves of the
        ' header rows.
        Dim AvailStr As String = RM.GetString("Avail")
        Dim RqrdStr As String = RM.GetString("Rqd")
        Dim DiffStr As String = RM.GetString("Diff")
        Dim TotalStr As String = RM.GetString("Total")
        Dim MaintStr As String = RM.GetString("Maint")
        Dim PregStr As String = RM.GetString("Preg")
        Dim LactStr As String = RM.GetString("Lact")
        Dim GrowthStr As String = RM.GetString("Growth")
        Dim ReservesStr As String = RM.GetString("Reserves")
        ' Each label is a localized caption with a leading space and a colon, followed by the
        ' value string built above. The bare percentage and %BW strings are not combined here
        ' because they go into their own cells.
        Dim lblDMIPred As String = " " & RM.GetString("DMI Predicted") & ":  " & DMIPred
        Dim lblDMIAct As String = " " & RM.GetString("DMI Actual") & ":  " & DMIAct
        Dim lblpH_RumPred As String = " " & RM.GetString("Predicted Ruminal pH") & ":  " & pH_RumPred
        Dim lblFCCPepBal As String = " " & RM.GetString("Pept & NH3 Bal") & ":  " & FCGrowth
        Dim lblPepBal As String = " " & RM.GetString("Pept Bal") & ":  " & PepBal
        Dim lblUreaAmt As String = " " & RM.GetString("Urea Cost") & ":  " & UreaCost
        Dim lblTargGrwth As String = " " & RM.GetString("Target Growth") & ":  " & TargetGrwth
        Dim lblInpGrwth As String = " " & RM.GetString("Inputted Growth") & ":  " & IpdGrwth
        Dim lblMAllGrwth As String = " " & RM.GetString("ME Allowable Growth") & ":  " & MEAllGrwth
        Dim lblPAllGrwth As String = " " & RM.GetString("MP Allowable Growth") & ":  " & MPAllGrwth
        Dim lblAAAllGrwth As String = " " & RM.GetString("AA Allowable Growth") & ":  " & AAAllGrwth
        Dim lblCwt As String = " " & RM.GetString("Conceptus Weight") & ":  " & CWt
        Dim lblCgain As String = " " & RM.GetString("Conceptus Gain") & ":  " & CGain
        Dim lblTargetMilk As String = " " & RM.GetString("Target Milk") & ":  " & TargetMilk
        Dim lblMAllMilk As String = " " & RM.GetString("ME Allowable Milk") & ":  " & MEAllMilk
        Dim lblPAllMilk As String = " " & RM.GetString("MP Allowable Milk") & ":  " & MPAllMilk
        Dim lblAAAllMilk As String = " " & RM.GetString("AA Allowable Milk") & ":  " & AAAllMilk
        Dim lblPeNDFReq As String = " " & RM.GetString("peNDF Rqd") & ":  " & peNDFReq
        Dim lblPeNDFSup As String = " " & RM.GetString("peNDF Supp") & ":  " & peNDFSupp
        Dim lblPeNDFCap As String = " " & RM.GetString("peNDF Cap") & ":  " & peNDF_Cap
        Dim lblNDFDiet As String = " " & RM.GetString("NDF in Ration")
        Dim lblNFCDiet As String = " " & RM.GetString("NFC in Ration")
        Dim lblMEConc As String = " " & RM.GetString("Diet ME") & ":  " & MEConc
        Dim lblNeConc As String = " " & RM.GetString("Diet NEl") & ":  " & NeConc
        Dim lblNemConc As String = " " & RM.GetString("Diet NEm") & ":  " & NemEnConc
        Dim lblNegConc As String = " " & RM.GetString("Diet NEg") & ":  " & NegEnConc
        Dim lblBact As String = " " & RM.GetString("MP from Bact") & ":  " & Bact
        Dim lblRUP_CP As String = " " & RM.GetString("MP from RUP") & ":  " & RUP_CP
        Dim lblDietCP As String = " " & RM.GetString("Diet CP") & ":  " & DietCP
        Dim lblRDP_CP As String = " " & RM.GetString("RDP") & ":  " & RDP_CP
        Dim lblRDP_DM As String = " " & RM.GetString("RDP") & ":  " & RDP_DM
        Dim lblSol_Prot As String = " " & RM.GetString("Soluble Protein") & ":  " & Sol_Prot
        Dim lblPUN As String = " " & RM.GetString("Predicted PUN")
        Dim lblMUN As String = " " & RM.GetString("Predicted MUN") & ":  " & MUN

        ' Rows are addressed through the running intRow counter, so inserting or removing a row
        ' only needs the increments adjusted. The row-height loop at the end picks up whatever
        ' count results.
        With MET_E_P_Table
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            Dim intRow As Integer = 0

            ' Row 0 leaves the label column empty and merges columns 1 to 3 and 4 to 6 under the
            ' energy and protein titles.
            .Cells(intRow, 1).Text = EnergyStr
            .Cells(intRow, 1).SpanCols = 3
            .Cells(intRow, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(intRow, 4).Text = ProteinStr
            .Cells(intRow, 4).SpanCols = 3
            .Cells(intRow, 4).Style.TextAlignHorz = AlignHorzEnum.Center
            intRow = intRow + 1
            ' The Avail, Rqd and Diff sub-headers are repeated for both halves and underlined with
            ' p1.
            .Cells(intRow, 1).Text = AvailStr
            .Cells(intRow, 1).Style.Font = p1
            .Cells(intRow, 2).Text = RqrdStr
            .Cells(intRow, 2).Style.Font = p1
            .Cells(intRow, 3).Text = DiffStr
            .Cells(intRow, 3).Style.Font = p1
            .Cells(intRow, 4).Text = AvailStr
            .Cells(intRow, 4).Style.Font = p1
            .Cells(intRow, 5).Text = RqrdStr
            .Cells(intRow, 5).Style.Font = p1
            .Cells(intRow, 6).Text = DiffStr
            .Cells(intRow, 6).Style.Font = p1
            .Rows(intRow).Style.TextAlignHorz = AlignHorzEnum.Center
            intRow = intRow + 1
            ' Each function row shows energy supply, requirement and balance in columns 1 to 3 and
            ' the protein equivalents in columns 4 to 6, using the strings mapped at the top of
            ' the method.
            .Cells(intRow, 0).Text = TotalStr
            .Cells(intRow, 1).Text = MEReq1
            .Cells(intRow, 2).Text = MEAvail1
            .Cells(intRow, 3).Text = MEBal1
            .Cells(intRow, 4).Text = MPReq1
            .Cells(intRow, 5).Text = MPAvail1
            .Cells(intRow, 6).Text = MPBal1
            .Rows(intRow).Style.TextAlignHorz = AlignHorzEnum.Center
            intRow = intRow + 1
            .Cells(intRow, 0).Text = MaintStr
            .Cells(intRow, 1).Text = MEReqBal1
            .Cells(intRow, 2).Text = MEMaintAvail
            .Cells(intRow, 3).Text = MEMaintReq
            .Cells(intRow, 4).Text = MPReqBal1
            .Cells(intRow, 5).Text = MPMaintAvail
            .Cells(intRow, 6).Text = MPMaintReq
            .Rows(intRow).Style.TextAlignHorz = AlignHorzEnum.Center
            intRow = intRow + 1
            .Cells(intRow, 0).Text = PregStr
            .Cells(intRow, 1).Text = MEMaintBal
            .Cells(intRow, 2).Text = MERsvsAvail
            .Cells(intRow, 3).Text = MERsvsReq
            .Cells(intRow, 4).Text = MPMaintBal
            .Cells(intRow, 5).Text = MPRsvsAvail
            .Cells(intRow, 6).Text = MPRsvsReq
            .Rows(intRow).Style.TextAlignHorz = AlignHorzEnum.Center
            intRow = intRow + 1
            .Cells(intRow, 0).Text = LactStr
            .Cells(intRow, 1).Text = MERsvsBal
            .Cells(intRow, 2).Text = MEGrwthAvail
            .Cells(intRow, 3).Text = MEGrwthReq
            .Cells(intRow, 4).Text = MPRsvsBal
            .Cells(intRow, 5).Text = MPGrwthAvail
            .Cells(intRow, 6).Text = MPGrwthReq
            .Rows(intRow).Style.TextAlignHorz = AlignHorzEnum.Center
            intRow = intRow + 1
            .Cells(intRow, 0).Text = GrowthStr
            .Cells(intRow, 1).Text = MEGrwthBal
            .Cells(intRow, 2).Text = MEGrowth_Req
            .Cells(intRow, 3).Text = MEGrowth_Bal
            .Cells(intRow, 4).Text = MPGrwthBal
            .Cells(intRow, 5).Text = MPGrowth_Req
            .Cells(intRow, 6).Text = MPGrowth_Bal
            .Rows(intRow).Style.TextAlignHorz = AlignHorzEnum.Center
            intRow = intRow + 1
            ' The reserves row uses the sign-dependent values chosen earlier, so for both energy
            ' and protein either Avail or Rqd always shows zero.
            .Cells(intRow, 0).Text = ReservesStr
            .Cells(intRow, 1).Text = MEReserves_Avail
            .Cells(intRow, 2).Text = MEReserves_Req
            .Cells(intRow, 3).Text = MEReserves_Bal
            .Cells(intRow, 4).Text = MPReserves_Avail
            .Cells(intRow, 5).Text = MPReserves_Req
            .Cells(intRow, 6).Text = MPReserves_Bal
            .Rows(intRow).Style.TextAlignHorz = AlignHorzEnum.Center
            intRow = intRow + 1
            ' A single cell spanning all seven columns with no text creates a blank separator row
            ' between blocks.
            .Cells(intRow, 0).SpanCols = 7
            intRow = intRow + 1
            ' Left-hand items span columns 0 to 3. On these two rows the right-hand caption spans
            ' columns 4 and 5, and its percentage sits alone in column 6.
            .Cells(intRow, 0).Text = lblDMIPred
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).Text = lblFCCPepBal
            .Cells(intRow, 4).SpanCols = 2
            .Cells(intRow, 6).Text = perNH3Req
            .Cells(intRow, 6).Style.TextAlignHorz = AlignHorzEnum.Center
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblDMIAct
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).Text = lblPepBal
            .Cells(intRow, 4).SpanCols = 2
            .Cells(intRow, 6).Text = perPepReq
            .Cells(intRow, 6).Style.TextAlignHorz = AlignHorzEnum.Center
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblpH_RumPred
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).Text = lblUreaAmt
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).SpanCols = 7
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblTargGrwth
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).Text = lblTargetMilk
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            ' The right half is merged but left empty, so rows without a matching right-hand item
            ' keep the same cell structure.
            .Cells(intRow, 0).Text = lblInpGrwth
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblMAllGrwth
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).Text = lblMAllMilk
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblPAllGrwth
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).Text = lblPAllMilk
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblCwt
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblCgain
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).SpanCols = 7
            intRow = intRow + 1
            ' The reserve weight change and the days-to-change-BCS sentence are long, so each
            ' takes a full-width row.
            .Cells(intRow, 0).Text = lblWtChgDueToRsvs
            .Cells(intRow, 0).SpanCols = 7
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblDaysChangeBCS1
            .Cells(intRow, 0).SpanCols = 7
            intRow = intRow + 1
            .Cells(intRow, 0).SpanCols = 7
            intRow = intRow + 1
            ' In the fibre block the caption spans columns 0 to 2, and column 3 holds its %BW or
            ' %DM figure, centred. The right half lists the protein-source and diet-protein items.
            .Cells(intRow, 0).Text = lblPeNDFReq
            .Cells(intRow, 0).SpanCols = 3
            .Cells(intRow, 3).Text = peNDFReq_BW
            .Cells(intRow, 3).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(intRow, 4).Text = lblBact
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblPeNDFSup
            .Cells(intRow, 0).SpanCols = 3
            .Cells(intRow, 3).Text = peNDFSupp_BW
            .Cells(intRow, 3).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(intRow, 4).Text = lblRUP_CP
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblPeNDFCap
            .Cells(intRow, 0).SpanCols = 3
            .Cells(intRow, 3).Text = peNDFCap_BW
            .Cells(intRow, 3).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblNDFDiet
            .Cells(intRow, 0).SpanCols = 3
            .Cells(intRow, 3).Text = NDF_Diet
            .Cells(intRow, 3).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(intRow, 4).Text = lblDietCP
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblNFCDiet
            .Cells(intRow, 0).SpanCols = 3
            .Cells(intRow, 3).Text = NFE_Diet
            .Cells(intRow, 3).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(intRow, 4).Text = lblRDP_CP
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            ' From here the diet energy densities return to spanning four columns because they
            ' have no separate percentage cell.
            .Cells(intRow, 0).Text = lblMEConc
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).Text = lblRDP_DM
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblNeConc
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).Text = lblSol_Prot
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblNemConc
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).SpanCols = 3
            intRow = intRow + 1
            .Cells(intRow, 0).Text = lblNegConc
            .Cells(intRow, 0).SpanCols = 4
            .Cells(intRow, 4).Text = lblMUN
            .Cells(intRow, 4).SpanCols = 3

            ' Column 0 is 2.8 cm and the other six are 2.7 cm each, which adds up to 2.8 + 6*2.7 =
            ' 19.0 cm, the table width set below.
            .Cols(0).Width = New C1.C1Preview.Unit(2.8, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(2.7, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(2).Width = New C1.C1Preview.Unit(2.7, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(3).Width = New C1.C1Preview.Unit(2.7, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(4).Width = New C1.C1Preview.Unit(2.7, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(5).Width = New C1.C1Preview.Unit(2.7, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(6).Width = New C1.C1Preview.Unit(2.7, C1.C1Preview.UnitTypeEnum.Cm)

            ' Total table height is built up in centimetres alongside the row heights, so it stays
            ' equal to the number of rows times 0.5 cm.
            Dim OldHt As Single = 0

            ' Each row is fixed at 0.5 cm. With the 32 rows filled above (0 to 31), the table
            ' comes out 16 cm high.
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                OldHt += 0.5
            Next

            ' The fixed width equals the sum of the column widths, so the columns are not
            ' stretched or squeezed.
            .Width = New C1.C1Preview.Unit(19, C1.C1Preview.UnitTypeEnum.Cm)

            .Height = New C1.C1Preview.Unit(OldHt, C1.C1Preview.UnitTypeEnum.Cm)
            ' Black grid lines are drawn on all cells, including the empty spacer rows.
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
        End With

    End Function
#End Region

End Module
