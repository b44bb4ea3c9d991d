' Builds a printable three-column table (nutrient, dry-matter value, as-fed value) summarizing the
' diet of one animal. It first rebuilds a ration from the animal's recipe and dry matter fed to
' get the dry-matter fraction of the as-fed feed. It then fills three parallel lists, one entry
' per nutrient row. Finally it copies them into a RenderTable with fixed column widths, padding
' and uniform row heights.
Option Compare Text

Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview
Imports System.Windows
Imports C1.C1Excel
Imports System.Math
Imports GrapeCity.Documents.Excel
Imports MathNet.Numerics

Partial Module mod_ReportsCode
    Public Function DietSummaryMacros(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle) As C1.C1Preview.RenderTable
        Dim Rt As New C1.C1Preview.RenderTable

        Dim R As clsRation
        ' Any exception while building the ration leaves R as Nothing instead of failing the
        ' report. The as-fed fraction then becomes 0, so every scaled as-fed value and the cost
        ' print as 0.00.
        Try
            R = New clsRation(C.Ration.Recipe, C.TotalDMFed)
        Catch ex As Exception
            R = Nothing
        End Try

        ' These lists run in parallel: each nutrient adds exactly one entry to all three, so index
        ' i in each list describes table row i+1.
        Dim Names As New ArrayList
        Dim DM_Values As New ArrayList
        Dim AF_Values As New ArrayList

        'get as fed fraction
        Dim f As Single
        ' f is the dry-matter share of the as-fed mass. For example, 20 kg DM fed from 40 kg as
        ' fed gives f = 0.5. f is set to 0 when there is no ration or no as-fed mass, so the
        ' division never runs on zero.
        If Not IsNothing(R) Then
            If R.TotalAsFed > 0 Then
                f = R.TotalDMFed / R.TotalAsFed
            Else
                f = 0
            End If
        Else
            f = 0
        End If

        'Intakes
        Names.Add(RM.GetString("DM") & " " & RM.GetString("(%)"))
        ' On a dry-matter basis DM is 100% by definition. The as-fed column shows the DM percent
        ' of the fresh feed, so f = 0.5 prints "50.00".
        DM_Values.Add("100.00")
        AF_Values.Add(Format(100 * f, "0.00"))

        Names.Add(RM.GetString("Forage") & " " & RM.GetString("(%)"))
        ' Concentrations are held as fractions and multiplied by 100 for display. As-fed values
        ' are also scaled by f, so a forage fraction of 0.6 with f = 0.5 prints 60.00 and 30.00.
        DM_Values.Add(Format(C.GIT.ForageConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.ForageConc * f * 100, "0.00"))

        Names.Add(RM.GetString("CP") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.DietCPConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.DietCPConc * f * 100, "0.00"))

        Names.Add(RM.GetString("RUP") & " " & RM.GetString("(%CP)"))
        ' Values expressed as a share of CP are not scaled by f. Both the part and the whole
        ' dilute equally in fresh feed, so DM and AF show the same figure. The %NDF, %BW and
        ' lignin rows below follow the same rule.
        DM_Values.Add(Format(C.GIT.per_RUP_of_CP * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.per_RUP_of_CP * 100, "0.00"))

        Names.Add(RM.GetString("RDP") & " " & RM.GetString("(%CP)"))
        DM_Values.Add(Format(C.GIT.per_RDP_of_CP * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.per_RDP_of_CP * 100, "0.00"))

        Names.Add(RM.GetString("RDP") & " " & RM.GetString("(%DM)"))
        DM_Values.Add(Format(C.GIT.per_RDP_of_DM * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.per_RDP_of_DM * f * 100, "0.00"))

        Names.Add(RM.GetString("SP") & " " & RM.GetString("(%CP)"))
        DM_Values.Add(Format(C.GIT.per_SP_of_CP * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.per_SP_of_CP * 100, "0.00"))

        Names.Add(RM.GetString("ME") & " (" & Get_Energy_Units() & perkgORlb() & ")")
        ' For energy, f is applied to the raw concentration before the per-weight and energy-unit
        ' display conversions, matching the order used for the DM column.
        DM_Values.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.ME_Conc)), "0.00"))
        AF_Values.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.ME_Conc * f)), "0.00"))

        Names.Add(RM.GetString("NEl") & " (" & Get_Energy_Units() & perkgORlb() & ")")
        DM_Values.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEl_Conc)), "0.00"))
        AF_Values.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEl_Conc * f)), "0.00"))

        Names.Add(RM.GetString("NEm") & " (" & Get_Energy_Units() & perkgORlb() & ")")
        DM_Values.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEm_Conc)), "0.00"))
        AF_Values.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEm_Conc * f)), "0.00"))

        Names.Add(RM.GetString("NEg") & " (" & Get_Energy_Units() & perkgORlb() & ")")
        DM_Values.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEg_Conc)), "0.00"))
        AF_Values.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEg_Conc * f)), "0.00"))

        Names.Add(RM.GetString("ADF") & " " & RM.GetString("(%DM)"))
        DM_Values.Add(Format(C.GIT.ADFConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.ADFConc * f * 100, "0.00"))

        Names.Add(RM.GetString("aNDFom") & " " & RM.GetString("(%DM)"))
        DM_Values.Add(Format(C.GIT.NDFConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.NDFConc * f * 100, "0.00"))

        Names.Add(RM.GetString("Forage") & " " & RM.GetString("(%NDF)"))
        DM_Values.Add(Format(C.GIT.per_Forage_of_NDF * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.per_Forage_of_NDF * 100, "0.00"))

        Names.Add(RM.GetString("Forage NDF") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.ForageNDFConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.ForageNDFConc * f * 100, "0.00"))

        Names.Add(RM.GetString("Forage NDF") & " " & RM.GetString("(%BW)"))
        ' This is a share of body weight, not of feed mass, so moisture in the feed does not
        ' change it and both columns match.
        DM_Values.Add(Format(C.GIT.per_Forage_of_BW * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.per_Forage_of_BW * 100, "0.00"))

        Names.Add(RM.GetString("peNDF") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.peNDFConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.peNDFConc * f * 100, "0.00"))

        Names.Add(RM.GetString("Lignin") & " (%NDF)")
        DM_Values.Add(Format(C.GIT.LigninConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.LigninConc * 100, "0.00"))

        Names.Add(RM.GetString("NFC") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.DietNFCConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.DietNFCConc * f * 100, "0.00"))

        Names.Add(RM.GetString("Lactic") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.LacticConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.LacticConc * f * 100, "0.00"))

        Names.Add(RM.GetString("Silage Acids") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.SilAcidConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.SilAcidConc * f * 100, "0.00"))

        Names.Add(RM.GetString("Other Acids") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.OtherOAsConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.OtherOAsConc * f * 100, "0.00"))

        Names.Add(RM.GetString("Sugar") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.SugarConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.SugarConc * f * 100, "0.00"))

        Names.Add(RM.GetString("Starch") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.StarchConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.StarchConc * f * 100, "0.00"))

        Names.Add(RM.GetString("Sol. Fiber") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.SolFiberConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.SolFiberConc * f * 100, "0.00"))

        Names.Add(RM.GetString("EE") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.DietEEConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.DietEEConc * f * 100, "0.00"))

        Names.Add(RM.GetString("LCFA") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.LCFAConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.LCFAConc * f * 100, "0.00"))

        Names.Add(RM.GetString("Ash") & " " & RM.GetString("(%)"))
        DM_Values.Add(Format(C.GIT.AshConc * 100, "0.00"))
        AF_Values.Add(Format(C.GIT.AshConc * f * 100, "0.00"))

        ' Cost is a daily total for the whole ration rather than a concentration, so the DM column
        ' shows "--". Only the as-fed column carries the figure, or 0.00 when no ration could be
        ' built.
        Names.Add(RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/day") & ")")
        If Not IsNothing(R) Then
            DM_Values.Add("--")
            AF_Values.Add(Format(R.TotalCost, "0.00"))
        Else
            DM_Values.Add("--")
            AF_Values.Add("0.00")
        End If

        With Rt

            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' Row 0 holds the headers and data starts at row 1, so the table ends up with
            ' Names.Count + 1 rows.
            .Cells(0, 0).Text = RM.GetString("Nutrient")
            .Cells(0, 1).Text = RM.GetString("DM")
            .Cells(0, 2).Text = RM.GetString("AF")

            Dim i As Integer = 0
            For i = 0 To Names.Count - 1
                .Cells(i + 1, 0).Text = Names(i)
                .Cells(i + 1, 1).Text = DM_Values(i)
                .Cells(i + 1, 2).Text = AF_Values(i)
            Next

            ' The three column widths add up to 5.5 inches, the same as the overall table width
            ' set below.
            .Cols(0).Width = New C1.C1Preview.Unit(2.9, UnitTypeEnum.Inch)
            .Cols(1).Width = New C1.C1Preview.Unit(1.3, UnitTypeEnum.Inch)
            .Cols(2).Width = New C1.C1Preview.Unit(1.3, UnitTypeEnum.Inch)

            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right

            .Cols(0).CellStyle.Padding.Left = New C1.C1Preview.Unit(0.1, UnitTypeEnum.Inch)
            .Cols(1).CellStyle.Padding.Right = New C1.C1Preview.Unit(0.1, UnitTypeEnum.Inch)
            .Cols(2).CellStyle.Padding.Right = New C1.C1Preview.Unit(0.1, UnitTypeEnum.Inch)

            ' Rows.Count includes the header row. With 29 nutrient rows plus the header, 30 rows
            ' of 0.5 inch give RH = 15, which becomes the table height.
            Dim RH As Single = 0
            For i = 0 To .Rows.Count - 1   'sets a uniform row height
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Inch)
                RH = RH + 0.5
            Next

            .Width = New C1.C1Preview.Unit(5.5, UnitTypeEnum.Inch)
            .Height = New C1.C1Preview.Unit(RH, UnitTypeEnum.Inch)
            ' Black grid lines on all cells separate the nutrient rows and value columns in print.
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        ' The table is returned unplaced, so the caller positions it in the document.
        Return Rt


    End Function
End Module
