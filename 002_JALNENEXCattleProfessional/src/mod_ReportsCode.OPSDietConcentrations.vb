' Builds a two-column C1 preview table of diet concentration figures for one animal, using its
' digestive-tract, rumen and ration values. The function first fills three parallel lists (label,
' formatted value, unit), one entry per row, then writes them into the table below a title cell
' that spans two rows. Most values are fractions scaled by 100 and formatted as text. Divisions
' whose denominator could be zero are guarded, and a zero string is shown instead. Row heights are
' summed so the table height matches its rows.
Imports Microsoft.VisualBasic.FileIO
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview
Imports JALNENEX.Cattle.Professional.mod_PubFunctions
Imports JALNENEX.Cattle.Professional.mod_PubEnumerations

Partial Module mod_ReportsCode

#Region "---------- OPS Social Science Report ----------"


    Public Function OPSDietConcentrations(ByRef Doc As C1PrintDocument, ByVal C As clsCattle) As RenderTable
        Dim RT As New RenderTable(Doc)
        Dim Ration As clsRation
        Try
            ' Any exception while building the ration leaves Ration as Nothing, so the DM row
            ' further down shows "0.0" instead of the report failing.
            Ration = New clsRation(C.Ration.Recipe, C.TotalDMFed)
        Catch ex As Exception
            Ration = Nothing
        End Try
        ' The three lists are read by index in the table loop, so every block must add exactly one
        ' entry to each. A block that skips one list shifts every later label against the wrong
        ' value.
        Dim ComponentNames, Concs, ConcUnits As New List(Of String)
        '----------------------------------------
        ComponentNames.Add(RM.GetString("NFC"))
        Concs.Add(Format(C.GIT.DietNFCConc * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("CHO Ferm."))
        If C.TotalDMFed > 0 Then
            ' The four rumen fractions are summed and divided by 1000 before dividing by
            ' TotalDMFed. For example, a sum of 4500 with TotalDMFed 10 gives 4.5 / 10 * 100 =
            ' 45.0.
            Concs.Add(Format(((C.GIT.Rumen.TotalRDCA4 + C.GIT.Rumen.TotalRDCB1 + C.GIT.Rumen.TotalRDCB2 + C.GIT.Rumen.TotalRDCB3) / 1000) / C.TotalDMFed * 100, "0.0"))
        Else
            Concs.Add("0.0")
        End If
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("CHO Ferm."))
        ' The same "CHO Ferm." label appears twice, once per %DM and once per %CHO. Only the unit
        ' tells the two rows apart, and the NDF, starch, soluble fiber and sugar pairs below
        ' follow the same pattern.
        Concs.Add(Format(C.GIT.Rumen.CHO_Ferm_perCHO * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%CHO"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("NDF Ferm."))
        Concs.Add(Format(C.GIT.Rumen.NDF_Ferm_perDM * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("NDF Ferm."))
        Concs.Add(Format(C.GIT.Rumen.NDF_Ferm_perNDF * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%NDF"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Starch Ferm."))
        Concs.Add(Format(C.GIT.Rumen.Starch_Ferm_perDM * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Starch Ferm."))
        Concs.Add(Format(C.GIT.Rumen.Starch_Ferm_perStarch * 100, "0.0"))
        ConcUnits.Add(RM.GetString("% Starch"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Sol. Fiber Ferm."))
        Concs.Add(Format(C.GIT.Rumen.SolFiber_Ferm_perDM * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Sol. Fiber Ferm."))
        Concs.Add(Format(C.GIT.Rumen.SolFiber_Ferm_perSolFiber * 100, "0.0"))
        ConcUnits.Add(RM.GetString("% Sol. Fiber"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Sugar Ferm."))
        Concs.Add(Format(C.GIT.Rumen.Sugar_Ferm_perDM * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Sugar Ferm."))
        Concs.Add(Format(C.GIT.Rumen.Sugar_Ferm_perSugar * 100, "0.0"))
        ConcUnits.Add(RM.GetString("% Sugar"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Sugar (A4)"))
        Concs.Add(Format(C.GIT.CHO_A4_Conc * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Starch (B1)"))
        Concs.Add(Format(C.GIT.CHO_B1_Conc * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Sol Fiber (B2)"))
        Concs.Add(Format(C.GIT.CHO_B2_Conc * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Ferm. Fiber (B3)"))
        Concs.Add(Format(C.GIT.CHO_B3_Conc * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Lig * 2.4 (C)"))
        Concs.Add(Format(C.GIT.CHO_C_Conc * 100, "0.0"))
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("aNDFom"))
        If C.TotalDMFed > 0 Then
            ' Unlike the EE, LCFA and TDN rows, this intake is divided by TotalDMFed without a
            ' 1000 factor, and it is shown with two decimals.
            Concs.Add(Format((C.GIT.Total_NDF_Intake / C.TotalDMFed) * 100, "0.00"))
        Else
            Concs.Add("0.00")
        End If
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Forage NDF"))
        If C.GIT.Total_NDF_Intake <> 0 Then
            ' Forage NDF is shown as a share of total NDF intake. The guard is a non-zero test
            ' rather than a positive one.
            Concs.Add(Format(C.GIT.Total_ForageNDF_Intake / C.GIT.Total_NDF_Intake * 100, "0.00"))
        Else
            Concs.Add("0.00")
        End If
        ConcUnits.Add(RM.GetString("%NDF"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Forage NDF"))
        ' Forage NDF is also shown relative to FBW. For example, 5 / 500 * 100 gives 1.00.
        If C.FBW > 0 Then
            Concs.Add(Format(C.GIT.Total_ForageNDF_Intake / C.FBW * 100, "0.00"))
        Else
            Concs.Add("0.00")
        End If
        ConcUnits.Add(RM.GetString("%FBW"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("EE"))
        If C.TotalDMFed > 0 Then
            ' EE and LCFA intakes get the same 1000 reduction as the rumen sum above before they
            ' are taken as a percent of TotalDMFed.
            Concs.Add(Format(C.GIT.Total_EE_Intake / 1000 / C.TotalDMFed * 100, "0.0"))
        Else
            Concs.Add("0.0")
        End If
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("LCFA"))
        If C.TotalDMFed > 0 Then
            Concs.Add(Format(C.GIT.Total_LCFA_Intake / 1000 / C.TotalDMFed * 100, "0.0"))
        Else
            Concs.Add("0.00")
        End If
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("CP"))
        If C.TotalDMFed > 0 Then
            Concs.Add(Format(C.GIT.Total_CP_Intake / C.TotalDMFed * 100, "0.00"))
        Else
            Concs.Add("0.00")
        End If
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("RDP"))
        If C.TotalDMFed > 0 Then
            ' per_RDP_of_DM is already a fraction of DM and is only scaled by 100. The TotalDMFed
            ' test decides whether it is shown at all.
            Concs.Add(Format((C.GIT.per_RDP_of_DM * 100), "0.00"))
        Else
            Concs.Add("0.00")
        End If
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("LYS"))
        ' Index 1 of AA_to_MP is used for LYS and index 0 for MET. These values are formatted
        ' without a 100 factor, unlike most rows.
        Concs.Add(Format(C.GIT.AA_to_MP(1), "0.00"))
        ConcUnits.Add(RM.GetString("%MP"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("MET"))
        Concs.Add(Format(C.GIT.AA_to_MP(0), "0.00"))
        ConcUnits.Add(RM.GetString("%MP"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("LYS:MET"))
        ' The ratio divides the LYS entry by the MET entry, for example 6.6 / 2.2 = 3.00. Its
        ' empty unit makes the table loop print the bare label.
        If C.GIT.AA_to_MP(0) > 0 Then
            Concs.Add(Format(C.GIT.AA_to_MP(1) / C.GIT.AA_to_MP(0), "0.00"))
        Else
            Concs.Add("0.00")
        End If
        ConcUnits.Add("")
        '----------------------------------------
        ComponentNames.Add(RM.GetString("TDN"))
        If C.TotalDMFed > 0 Then
            Concs.Add(Format((C.GIT.TotalAppTDN / 1000) / C.TotalDMFed * 100, "0.0"))
        Else
            Concs.Add("0.0")
        End If
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("ME"))
        ' The energy value passes through DisplayPerWeight and then DisplayEnergy. Its unit text
        ' is built from Get_Energy_Units and perkgORlb, so both the number and the label depend on
        ' those helpers.
        Concs.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.ME_Conc)), "0.00"))
        ConcUnits.Add(Get_Energy_Units() & perkgORlb())
        '----------------------------------------
        Select Case C.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose"
                ComponentNames.Add(RM.GetString("NEl"))
                Concs.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEl_Conc)), "0.00"))
                ConcUnits.Add(Get_Energy_Units() & perkgORlb())
            Case Else
                ComponentNames.Add(RM.GetString("NEm"))
                Concs.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEm_Conc)), "0.00"))
                ConcUnits.Add(Get_Energy_Units() & perkgORlb())
                '----------------------------------------
                ComponentNames.Add(RM.GetString("NEg"))
                Concs.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEg_Conc)), "0.00"))
                ConcUnits.Add(Get_Energy_Units() & perkgORlb())
        End Select
        '----------------------------------------
        ComponentNames.Add(RM.GetString("Forage"))
        If C.TotalDMFed > 0 Then
            Concs.Add(Format(C.GIT.Total_Forage_Intake / C.TotalDMFed * 100, "0.0"))
        Else
            Concs.Add("0.0")
        End If
        ConcUnits.Add(RM.GetString("%DM"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("DM"))
        If Not IsNothing(Ration) Then
            ' A ration that exists but has no as-fed total also falls back to "0.0". Otherwise the
            ' value is DM as a share of as-fed, for example 20 / 40 * 100 = 50.0.
            If Ration.TotalAsFed > 0 Then
                Concs.Add(Format(Ration.TotalDMFed / Ration.TotalAsFed * 100, "0.0"))
            Else
                Concs.Add("0.0")
            End If
        Else
            Concs.Add("0.0")
        End If
        ' When the unit text already contains "(", the table loop appends it as it stands instead
        ' of wrapping it in another pair of brackets.
        ConcUnits.Add(RM.GetString("(%)"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("DCAD1"))
        ' Both DCAD values are rounded to whole numbers.
        Concs.Add(Format(C.DCAD1, "0"))
        ConcUnits.Add(RM.GetString("meq/kg"))
        '----------------------------------------
        ComponentNames.Add(RM.GetString("DCAD2"))
        Concs.Add(Format(C.DCAD2, "0"))
        ConcUnits.Add(RM.GetString("meq/kg"))
        '----------------------------------------

        With RT
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            ' The title covers rows 0 and 1 across both columns, which is why data rows are
            ' written from row 2.
            .Cells(0, 0).Text = RM.GetString("Diet Concentrations")
            .Cells(0, 0).SpanCols = 2
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            For i = 0 To ComponentNames.Count - 1
                ' A unit with no "(" is wrapped, for example "CP (%DM)". A unit with "(" is joined
                ' with a space, and an empty unit leaves the label alone.
                If ConcUnits(i) <> "" Then
                    If ConcUnits(i).Contains("(") Then
                        .Cells(i + 2, 0).Text = ComponentNames(i) & " " & ConcUnits(i)
                    Else
                        .Cells(i + 2, 0).Text = ComponentNames(i) & " (" & ConcUnits(i) & ")"
                    End If
                Else
                    .Cells(i + 2, 0).Text = ComponentNames(i)
                End If
                ' The value for list entry i goes to row i + 2, in the right-hand column.
                .Cells(i + 2, 1).Text = Concs(i)
            Next i
            ' The two column widths add up to 5 cm, the same as the table width set below.
            .Cols(0).Width = New Unit(3.75, UnitTypeEnum.Cm)
            .Cols(1).Width = New Unit(1.25, UnitTypeEnum.Cm)
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
            .Cols(1).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)

            ' Tall accumulates the height in centimetres. Row 1, the lower half of the spanned
            ' title, gets 0.25 cm and every other row gets 0.5 cm. For example, 30 list entries
            ' fill rows 0 to 31, so the height is 31 * 0.5 + 0.25 = 15.75 cm.
            Dim Tall As Single = 0
            For i = 0 To .Rows.Count - 1
                If i = 1 Then
                    .Rows(i).Height = New Unit(0.25, UnitTypeEnum.Cm)
                    Tall += 0.25
                Else
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    Tall += 0.5
                End If
            Next i
            .Width = New Unit(5, UnitTypeEnum.Cm)
            .Height = New Unit(Tall, UnitTypeEnum.Cm)
            ' Black grid lines are drawn on all cell edges, including around the spanned title.
            .Style.GridLines.All = New LineDef(Color.Black)
        End With
        Return RT
    End Function

#End Region

End Module
