' Builds the additives section of a composite analysis report as a C1 preview table.
' CA_Report_Get_Additives turns a composite's additive levels into three parallel string lists:
' labels, dry-matter values and as-fed values. CA_Report_Additives_Table then lays those lists out
' as a RenderTable. The caller must run them in that order and pass the same three lists, because
' the table reads DM_Values and AF_Values at each label's index. When the composite is locked,
' every value becomes the localized "PROTECTED" text and only the first three rows are produced.
#Region "Imports"
Imports C1.C1Report
Imports C1.C1Preview
Imports System.Reflection
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic
Imports System.Resources
Imports JALNENEX.Cattle_Class_Library

#End Region 'Imports

Partial Module mod_ReportsCode


#Region "Cornell Additives"

    ''' <summary>
    ''' Fills the three ByRef lists so they stay index-aligned, with entry i of each describing one
    ''' additive row. Two Monensin rows and one Lasalocid row are always added. Every other additive
    ''' is added only when the formula is not protected and its formatted dry-matter value is above
    ''' zero.
    ''' </summary>
    Public Sub CA_Report_Get_Additives(ByVal Comp As clsComposite, ByRef Labels As List(Of String), ByRef DM_Values As List(Of String), ByRef AF_Values As List(Of String))
        Dim MONstr As String
        Dim MONstrTon As String
        Dim LASstr As String
        Dim DCQstr As String
        Dim YSTstr As String
        Dim betastr As String
        Dim VMstr As String
        Dim AMstr As String
        Dim CTstr As String
        Dim OTstr As String
        Dim SALstr As String
        Dim ZBACstr As String
        Dim ENZstr As String
        Dim TOXstr As String
        Dim Flavstr As String
        Dim MONstr_AF As String
        Dim MONstrTon_AF As String
        Dim LASstr_AF As String
        Dim DCQstr_AF As String
        Dim YSTstr_AF As String
        Dim betastr_AF As String
        Dim VMstr_AF As String
        Dim AMstr_AF As String
        Dim CTstr_AF As String
        Dim OTstr_AF As String
        Dim SALstr_AF As String
        Dim ZBACstr_AF As String
        Dim ENZstr_AF As String
        Dim TOXstr_AF As String
        Dim FLAVstr_AF As String

        ' This flag decides the whole output: either formatted numbers with optional rows, or
        ' resource text and the three fixed rows.
        Dim ProtectedFormula As Boolean = CompLocked(Comp)

        ' As-fed values are the dry-matter values scaled by the dry-matter fraction. For example,
        ' DM 88 gives a multiplier of 0.88, so 33 ppm Monensin on a dry-matter basis becomes 29.04
        ' as fed.
        Dim dDMMultiplier As Single
        Try
            dDMMultiplier = Comp.DM / 100
        Catch ex As Exception
            ' If reading DM throws, the multiplier falls back to 0, so every as-fed value prints
            ' as 0.00 while the dry-matter values are still shown.
            dDMMultiplier = 0
        End Try

        ' Fresh lists replace whatever the caller passed in, so earlier contents are discarded
        ' rather than appended to.
        Labels = New List(Of String)
        DM_Values = New List(Of String)
        AF_Values = New List(Of String)

        If ProtectedFormula = False Then
            'Dry Matter formatting
            MONstr = Format(Comp.Monensin, "0.00")
            ' The per-ton Monensin figure comes from DisplayPerTon. Its as-fed counterpart below
            ' applies the same dry-matter multiplier to that result.
            MONstrTon = Format(DisplayPerTon(Comp.Monensin), "0.00")
            LASstr = Format(Comp.Lasalocid, "0.00")
            DCQstr = Format(Comp.Decoquinate, "0.00")
            YSTstr = Format(Comp.Yeast, "0.00")
            betastr = Format(Comp.Beta_Agonist, "0.00")
            VMstr = Format(Comp.Virginiamycin, "0.00")
            AMstr = Format(Comp.Aureomycin, "0.00")
            CTstr = Format(Comp.Chlortetracycline, "0.00")
            OTstr = Format(Comp.Oxytetracycline, "0.00")
            SALstr = Format(Comp.Salinomycin, "0.00")
            ZBACstr = Format(Comp.Zinc_Bacitracin, "0.00")
            ENZstr = Format(Comp.Enzymes, "0.00")
            TOXstr = Format(Comp.Toxin_Binders, "0.00")
            Flavstr = Format(Comp.Flavor, "0.00")


            'As Fed formatting
            MONstr_AF = Format(Comp.Monensin * dDMMultiplier, "0.00")
            MONstrTon_AF = Format(DisplayPerTon(Comp.Monensin) * dDMMultiplier, "0.00")
            LASstr_AF = Format(Comp.Lasalocid * dDMMultiplier, "0.00")
            DCQstr_AF = Format(Comp.Decoquinate * dDMMultiplier, "0.00")
            YSTstr_AF = Format(Comp.Yeast * dDMMultiplier, "0.00")
            betastr_AF = Format(Comp.Beta_Agonist * dDMMultiplier, "0.00")
            VMstr_AF = Format(Comp.Virginiamycin * dDMMultiplier, "0.00")
            AMstr_AF = Format(Comp.Aureomycin * dDMMultiplier, "0.00")
            CTstr_AF = Format(Comp.Chlortetracycline * dDMMultiplier, "0.00")
            OTstr_AF = Format(Comp.Oxytetracycline * dDMMultiplier, "0.00")
            SALstr_AF = Format(Comp.Salinomycin * dDMMultiplier, "0.00")
            ZBACstr_AF = Format(Comp.Zinc_Bacitracin * dDMMultiplier, "0.00")
            ENZstr_AF = Format(Comp.Enzymes * dDMMultiplier, "0.00")
            TOXstr_AF = Format(Comp.Toxin_Binders * dDMMultiplier, "0.00")
            FLAVstr_AF = Format(Comp.Flavor * dDMMultiplier, "0.00")
        Else
            ' For a protected formula, the dry-matter and as-fed strings all get the same resource
            ' text, so no numeric level is exposed in either column.
            MONstr = RM.GetString("PROTECTED")
            MONstrTon = RM.GetString("PROTECTED")
            LASstr = RM.GetString("PROTECTED")
            DCQstr = RM.GetString("PROTECTED")
            YSTstr = RM.GetString("PROTECTED")
            betastr = RM.GetString("PROTECTED")
            VMstr = RM.GetString("PROTECTED")
            AMstr = RM.GetString("PROTECTED")
            CTstr = RM.GetString("PROTECTED")
            OTstr = RM.GetString("PROTECTED")
            SALstr = RM.GetString("PROTECTED")
            ZBACstr = RM.GetString("PROTECTED")
            ENZstr = RM.GetString("PROTECTED")
            TOXstr = RM.GetString("PROTECTED")
            Flavstr = RM.GetString("PROTECTED")

            MONstr_AF = RM.GetString("PROTECTED")
            MONstrTon_AF = RM.GetString("PROTECTED")
            LASstr_AF = RM.GetString("PROTECTED")
            DCQstr_AF = RM.GetString("PROTECTED")
            YSTstr_AF = RM.GetString("PROTECTED")
            betastr_AF = RM.GetString("PROTECTED")
            VMstr_AF = RM.GetString("PROTECTED")
            AMstr_AF = RM.GetString("PROTECTED")
            CTstr_AF = RM.GetString("PROTECTED")
            OTstr_AF = RM.GetString("PROTECTED")
            SALstr_AF = RM.GetString("PROTECTED")
            ZBACstr_AF = RM.GetString("PROTECTED")
            ENZstr_AF = RM.GetString("PROTECTED")
            TOXstr_AF = RM.GetString("PROTECTED")
            FLAVstr_AF = RM.GetString("PROTECTED")
        End If

        ' These first three rows are added unconditionally, so even a protected or all-zero
        ' composite yields three labels and the table is never skipped for lack of rows.
        Labels.Add(RM.GetString("Monensin") & "  " & RM.GetString("(ppm)"))
        DM_Values.Add(MONstr)
        AF_Values.Add(MONstr_AF)
        ' Only the unit label follows My.Settings.Metric (g/MT versus g/Ton). The value in both
        ' cases is whatever DisplayPerTon returned.
        If My.Settings.Metric = True Then
            Labels.Add(RM.GetString("Monensin") & " (" & RM.GetString("g") & RM.GetString("/MT") & ")")
        Else
            Labels.Add(RM.GetString("Monensin") & " (" & RM.GetString("g") & RM.GetString("/Ton") & ")")
        End If
        DM_Values.Add(MONstrTon)
        AF_Values.Add(MONstrTon_AF)
        Labels.Add(RM.GetString("Lasalocid") & "  " & RM.GetString("(ppm)"))
        DM_Values.Add(LASstr)
        AF_Values.Add(LASstr_AF)

        ' The optional rows are checked only on the unprotected path, where every string was
        ' produced by Format and holds a number for CSng to read.
        If ProtectedFormula = False Then
            ' The test uses the rounded string, not the raw value. A level of 0.004 formats as
            ' "0.00", converts to 0 and is left out of the report.
            If CSng(DCQstr) > 0 Then
                Labels.Add(RM.GetString("Decoquinate") & "  " & RM.GetString("(ppm)"))
                DM_Values.Add(DCQstr)
                AF_Values.Add(DCQstr_AF)
            End If
            If CSng(YSTstr) > 0 Then
                ' The yeast unit text is a literal rather than a resource string, so it is not
                ' localized like the other units.
                Labels.Add(RM.GetString("Yeast") & " (10^6 cfu/kg)")
                DM_Values.Add(YSTstr)
                AF_Values.Add(YSTstr_AF)
            End If
            If CSng(betastr) > 0 Then
                Labels.Add(RM.GetString("Beta Agonist") & "  " & RM.GetString("(ppm)"))
                DM_Values.Add(betastr)
                AF_Values.Add(betastr_AF)
            End If
            If CSng(VMstr) > 0 Then
                Labels.Add(RM.GetString("Virginiamycin") & "  " & RM.GetString("(ppm)"))
                DM_Values.Add(VMstr)
                AF_Values.Add(VMstr_AF)
            End If
            If CSng(AMstr) > 0 Then
                Labels.Add(RM.GetString("Aureomycin") & "  " & RM.GetString("(ppm)"))
                DM_Values.Add(AMstr)
                AF_Values.Add(AMstr_AF)
            End If
            If CSng(CTstr) > 0 Then
                Labels.Add(RM.GetString("Chlortetracycline") & "  " & RM.GetString("(ppm)"))
                DM_Values.Add(CTstr)
                AF_Values.Add(CTstr_AF)
            End If
            If CSng(OTstr) > 0 Then
                Labels.Add(RM.GetString("Oxytetracycline") & "  " & RM.GetString("(ppm)"))
                DM_Values.Add(OTstr)
                AF_Values.Add(OTstr_AF)
            End If
            If CSng(SALstr) > 0 Then
                Labels.Add(RM.GetString("Salinomycin") & "  " & RM.GetString("(ppm)"))
                DM_Values.Add(SALstr)
                AF_Values.Add(SALstr_AF)
            End If
            If CSng(ZBACstr) > 0 Then
                Labels.Add(RM.GetString("Zinc Bacitracin") & "  " & RM.GetString("(ppm)"))
                DM_Values.Add(ZBACstr)
                AF_Values.Add(ZBACstr_AF)
            End If
            If CSng(ENZstr) > 0 Then
                Labels.Add(RM.GetString("Enzymes") & " " & RM.GetString("(act/kg)"))
                DM_Values.Add(ENZstr)
                AF_Values.Add(ENZstr_AF)
            End If
            If CSng(TOXstr) > 0 Then
                Labels.Add(RM.GetString("Toxin Binders") & " " & RM.GetString("(act/kg)"))
                DM_Values.Add(TOXstr)
                AF_Values.Add(TOXstr_AF)
            End If
            If CSng(Flavstr) > 0 Then
                Labels.Add(RM.GetString("Flavor") & " " & RM.GetString("(%)"))
                DM_Values.Add(Flavstr)
                AF_Values.Add(FLAVstr_AF)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the composite is missing, has no feeds or has no labels. Otherwise it
    ''' returns a table with a header row, then label, dry-matter and as-fed triplets in one or two
    ''' side-by-side blocks. When there are two blocks, columns 0-2 and 4-6 hold the triplets and
    ''' column 3 is a narrow spacer.
    ''' </summary>
    Public Function CA_Report_Additives_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal CompFeed As clsComposite, ByVal Labels As List(Of String), ByVal DM_Values As List(Of String), ByVal AF_Values As List(Of String), ByVal FontName As String, ByVal FontSize As Single) As C1.C1Preview.RenderTable
        Dim Col As Integer
        Dim Row As Integer
        Dim TR As Integer
        Dim rtAdditives As New C1.C1Preview.RenderTable
        Dim RowHeight As Single

        Col = 0
        Row = 0

        If IsNothing(CompFeed) Then Return Nothing
        If CompFeed.Feeds.Count = 0 Then Return Nothing
        ' Only Labels.Count is checked, so DM_Values and AF_Values must hold at least as many
        ' entries as Labels.
        If Labels.Count = 0 Then Return Nothing

        'Find out how many rows per column
        Dim RowsPerColumn As Integer
        ' Up to 6 labels use 3 rows per block, so 4 labels give 3 rows on the left and 1 on the
        ' right. Above 6, half is taken, rounded up: 9 labels give 5 and 4, and 10 give 5 and 5.
        ' Neither branch ever needs more than two blocks.
        If Labels.Count <= 6 Then
            RowsPerColumn = 3
        Else
            If Labels.Count Mod 2 = 0 Then
                RowsPerColumn = CInt(Labels.Count / 2)
            Else
                RowsPerColumn = (Labels.Count \ 2) + 1
            End If

        End If

        With rtAdditives
            ' set the font style and grid lines
            .Style.Font = New Font(FontName, FontSize, FontStyle.Regular)
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)

            Col = 0
            Row = 0
            'Add Header Info
            .Cells(Row, 0).Text = RM.GetString("Nutrient")
            .Cells(Row, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(Row, 1).Text = RM.GetString("Dry Matter")
            .Cells(Row, 1).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(Row, 2).Text = RM.GetString("As-Fed")
            .Cells(Row, 2).Style.TextAlignHorz = AlignHorzEnum.Left
            ' The second header set appears only when there are more than 3 labels, which is
            ' exactly when the loop below wraps into the second block.
            If Labels.Count > 3 Then
                .Cells(Row, 4).Text = RM.GetString("Nutrient")
                .Cells(Row, 4).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(Row, 5).Text = RM.GetString("Dry Matter")
                .Cells(Row, 5).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(Row, 6).Text = RM.GetString("As-Fed")
                .Cells(Row, 6).Style.TextAlignHorz = AlignHorzEnum.Left
            End If
            Row += 1
            ' TR remembers the first data row, row 1, so that wrapping restarts directly below the
            ' header.
            TR = Row
            For TC As Integer = 0 To Labels.Count - 1
                ' With 3 rows per block and TR = 1, labels fill rows 1 to 3. When Row reaches 4,
                ' it resets to 1 and Col jumps by 4, past the spacer column, to start the
                ' right-hand block.
                If Row > RowsPerColumn + TR - 1 Then
                    Row = TR
                    Col = Col + 4
                End If
                .Cells(Row, Col).Text = Labels(TC)
                .Cells(Row, Col).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(Row, Col + 1).Text = DM_Values(TC)
                .Cells(Row, Col + 1).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(Row, Col + 2).Text = AF_Values(TC)
                .Cells(Row, Col + 2).Style.TextAlignHorz = AlignHorzEnum.Left
                Row += 1
            Next

            ' The block widths add up to the table widths set below: 4 + 2.3 + 2.3 = 8.6 cm for
            ' one block, and 8.6 + 0.2 + 8.6 = 17.4 cm for two.
            .Cols(0).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(2).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            If Labels.Count > 3 Then
                .Cols(3).Width = New C1.C1Preview.Unit(0.2, C1.C1Preview.UnitTypeEnum.Cm)
                .Cols(4).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
                .Cols(5).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
                .Cols(6).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            End If
            RowHeight = 0
            ' Every row, header included, is 0.5 cm high, and RowHeight sums them to size the
            ' table. For example, a header plus 5 data rows gives 3.0 cm.
            For RowIndex As Integer = 0 To .Rows.Count - 1
                .Rows(RowIndex).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RowHeight += 0.5
            Next
            ' The width switch uses the same "more than 3 labels" condition as the extra header
            ' and columns, so the declared width always matches the columns actually set.
            If Labels.Count > 3 Then
                .Width = New C1.C1Preview.Unit(17.4, C1.C1Preview.UnitTypeEnum.Cm)
            Else
                .Width = New C1.C1Preview.Unit(8.6, C1.C1Preview.UnitTypeEnum.Cm)

            End If
            .Height = New C1.C1Preview.Unit(RowHeight, C1.C1Preview.UnitTypeEnum.Cm)
        End With

        ' The finished table is only returned, and the caller decides where to place it.
        Return rtAdditives
    End Function


#End Region 'Cornell Additives

End Module
