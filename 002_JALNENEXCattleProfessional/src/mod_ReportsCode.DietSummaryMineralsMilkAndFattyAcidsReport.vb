' Builds parts of a diet summary report: a mineral and vitamin table, a table of milk yield
' predicted from methionine and lysine supply, and a full fatty-acid report page. The two table
' functions read values from the clsCattle argument and its GIT member and format them as strings.
' Each returns a sized, gridded RenderTable for the caller to place. FattyAcidsReport instead adds
' its output straight into the document body in a fixed order: title, summary, then either the
' fatty-acid table or a notice, and an optional signature block.
Option Explicit On

Imports C1.C1Preview
Imports C1.C1Preview.Export
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Returns a three-column table with a label, a value, and that value scaled by the diet's
    ''' dry-matter fraction, for 20 nutrient rows under one header row. Column 1 receives the
    ''' unscaled values collected in AsFed, and column 2 the scaled values in PerDM. The header puts
    ''' DM over column 1 and AF over column 2.
    ''' </summary>
    Public Function DietSummaryMinerals(ByRef Doc As C1.C1Preview.C1PrintDocument,
                                    ByVal C As clsCattle) As C1.C1Preview.RenderTable
        Dim T As New C1.C1Preview.RenderTable
        Dim R As clsRation
        Try
            ' A ration that cannot be built from the recipe is treated as absent rather than
            ' aborting the report; pDM then falls to 0.
            R = New clsRation(C.Ration.Recipe, C.TotalDMFed)
        Catch ex As Exception
            R = Nothing
        End Try
        Dim pDM As Single
        If Not IsNothing(R) Then
            ' pDM is the dry-matter share of the as-fed total, e.g. 20 DM over 40 as fed gives
            ' 0.5. A zero as-fed total yields 0 instead of dividing by zero, so every scaled cell
            ' then prints 0.
            If R.TotalAsFed > 0 Then pDM = R.TotalDMFed / R.TotalAsFed Else pDM = 0
        Else
            pDM = 0
        End If
        ' Three parallel lists with one entry per row; they must be appended together so index n
        ' refers to the same nutrient in each.
        Dim RowNames As New ArrayList
        Dim AsFed As New ArrayList
        Dim PerDM As New ArrayList
        RowNames.Add(RM.GetString("DM") & " " & RM.GetString("(%)")) ' this should be 100% by definition
        AsFed.Add("100.00")
        PerDM.Add(Format(pDM * 100, "0.00"))
        RowNames.Add(RM.GetString("Ca") & " " & RM.GetString("(%)"))
        ' Each mineral follows the same pattern: the GIT total as given, then multiplied by pDM.
        ' With pDM 0.5, a Ca total of 0.80 prints 0.80 and 0.40.
        AsFed.Add(Format(C.GIT.per_Ca_Total, "0.00"))
        PerDM.Add(Format(C.GIT.per_Ca_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("P") & " " & RM.GetString("(%)"))
        AsFed.Add(Format(C.GIT.per_P_Total, "0.00"))
        PerDM.Add(Format(C.GIT.per_P_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("Mg") & " " & RM.GetString("(%)"))
        AsFed.Add(Format(C.GIT.per_Mg_Total, "0.00"))
        PerDM.Add(Format(C.GIT.per_Mg_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("K") & " " & RM.GetString("(%)"))
        AsFed.Add(Format(C.GIT.per_K_Total, "0.00"))
        PerDM.Add(Format(C.GIT.per_K_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("S") & " " & RM.GetString("(%)"))
        AsFed.Add(Format(C.GIT.per_S_Total, "0.00"))
        PerDM.Add(Format(C.GIT.per_S_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("Na") & " " & RM.GetString("(%)"))
        AsFed.Add(Format(C.GIT.per_Na_Total, "0.00"))
        PerDM.Add(Format(C.GIT.per_Na_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("Cl") & " " & RM.GetString("(%)"))
        AsFed.Add(Format(C.GIT.per_Cl_Total, "0.00"))
        PerDM.Add(Format(C.GIT.per_Cl_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("Fe") & "  " & RM.GetString("(ppm)"))
        AsFed.Add(Format(C.GIT.ppm_Fe_Total, "0.00"))
        PerDM.Add(Format(C.GIT.ppm_Fe_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("Zn") & "  " & RM.GetString("(ppm)"))
        AsFed.Add(Format(C.GIT.ppm_Zn_Total, "0.00"))
        PerDM.Add(Format(C.GIT.ppm_Zn_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("Cu") & "  " & RM.GetString("(ppm)"))
        AsFed.Add(Format(C.GIT.ppm_Cu_Total, "0.00"))
        PerDM.Add(Format(C.GIT.ppm_Cu_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("Mn") & "  " & RM.GetString("(ppm)"))
        AsFed.Add(Format(C.GIT.ppm_Mn_Total, "0.00"))
        PerDM.Add(Format(C.GIT.ppm_Mn_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("Se") & "  " & RM.GetString("(ppm)"))
        AsFed.Add(Format(C.GIT.ppm_Se_Total, "0.00"))
        PerDM.Add(Format(C.GIT.ppm_Se_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("Co") & "  " & RM.GetString("(ppm)"))
        AsFed.Add(Format(C.GIT.ppm_Co_Total, "0.00"))
        PerDM.Add(Format(C.GIT.ppm_Co_Total * pDM, "0.00"))
        RowNames.Add(RM.GetString("I") & "  " & RM.GetString("(ppm)"))
        AsFed.Add(Format(C.GIT.ppm_I_Total, "0.00"))
        PerDM.Add(Format(C.GIT.ppm_I_Total * pDM, "0.00"))
        ' Vitamins are passed through DisplayPerWeight and keep one decimal, and their label ends
        ' with the perkgORlb suffix, so both the shown value and its unit come from these helpers.
        RowNames.Add(RM.GetString("Vit-A") & " (" & RM.GetString("KIU") & perkgORlb() & ")")
        AsFed.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitA_Total), "0.0"))
        PerDM.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitA_Total * pDM), "0.0"))
        RowNames.Add(RM.GetString("Vit-D") & " (" & RM.GetString("KIU") & perkgORlb() & ")")
        AsFed.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitD_Total), "0.0"))
        PerDM.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitD_Total * pDM), "0.0"))
        RowNames.Add(RM.GetString("Vit-E") & " (" & RM.GetString("IU") & perkgORlb() & ")")
        AsFed.Add(Format(DisplayPerWeight(C.GIT.IU_kg_VitE_Total), "0.0"))
        PerDM.Add(Format(DisplayPerWeight(C.GIT.IU_kg_VitE_Total * pDM), "0.0"))

        RowNames.Add(RM.GetString("DCAD1") & " " & RM.GetString("(meq/kg)"))
        ' DCAD values are shown as whole numbers; as with the other rows, the second column is
        ' multiplied by pDM.
        AsFed.Add(Format(C.DCAD1, "0"))
        PerDM.Add(Format(C.DCAD1 * pDM, "0"))
        RowNames.Add(RM.GetString("DCAD2") & " " & RM.GetString("(meq/kg)"))
        AsFed.Add(Format(C.DCAD2, "0"))
        PerDM.Add(Format(C.DCAD2 * pDM, "0"))

        With T
            .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            .Cells(0, 0).Text = RM.GetString("Nutrient")
            .Cells(0, 1).Text = RM.GetString("DM")
            .Cells(0, 2).Text = RM.GetString("AF")
            ' Row 0 holds the headers, so list index n lands on table row n + 1.
            For nRow = 0 To RowNames.Count - 1
                .Cells(nRow + 1, 0).Text = RowNames.Item(nRow)
                .Cells(nRow + 1, 1).Text = AsFed.Item(nRow)
                .Cells(nRow + 1, 2).Text = PerDM.Item(nRow)
            Next
            ' Column widths 2.5 + 1.5 + 1.5 add up to the 5.5-inch table width set below.
            .Cols(0).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Inch)
            .Cols(1).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
            .Cols(2).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(0).CellStyle.Padding.Left = New C1.C1Preview.Unit(0.1, C1.C1Preview.UnitTypeEnum.Inch)
            .Cols(1).CellStyle.Padding.Right = New C1.C1Preview.Unit(0.1, C1.C1Preview.UnitTypeEnum.Inch)
            .Cols(2).CellStyle.Padding.Right = New C1.C1Preview.Unit(0.1, C1.C1Preview.UnitTypeEnum.Inch)
            Dim tHeight As Single = 0
            ' Each row gets a fixed 0.5-inch height and tHeight sums them; the header plus 20 data
            ' rows gives 21 rows, or 10.5 inches.
            For nR = 0 To .Rows.Count - 1
                .Rows(nR).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
                tHeight += 0.5
            Next
            .Width = New C1.C1Preview.Unit(5.5, C1.C1Preview.UnitTypeEnum.Inch)
            .Height = New C1.C1Preview.Unit(tHeight, C1.C1Preview.UnitTypeEnum.Inch)
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)
        End With
        Return T
    End Function

    ''' <summary>
    ''' Returns a two-column, four-row table of milk yield and milk protein predictions. When
    ''' MilkProduction is not positive, every value cell shows "-", and the divisions by
    ''' MP_Production below are never reached.
    ''' </summary>
    Public Function DietSummaryMilkDetails(ByRef Doc As C1.C1Preview.C1PrintDocument,
                                    ByVal C As clsCattle) As C1.C1Preview.RenderTable
        Dim T As New C1.C1Preview.RenderTable
        Dim asFedMilkProduction As String
        Dim bsPredMilkPrt As String
        Dim bsEstMilkProduction As String
        Dim bsPredMilkProduction As String
        Dim MP_Production As Single
        Dim MP_AllowedMilk As Single
        Dim MP_MilkPrt As Single
        Dim MP_MetNeed As Single
        Dim MP_LysNeed As Single
        Dim MP_ProdFromMetLysNeeds As Single

        If C.MilkProduction > 0.0 Then
            MP_Production = C.MilkProduction
            MP_AllowedMilk = C.MP_AllowableMilk
            MP_MilkPrt = C.MilkProtein
            ' The first two entries of AA_to_MP supply the methionine and lysine terms of the
            ' formulas below.
            MP_MetNeed = C.GIT.AA_to_MP(0)
            MP_LysNeed = C.GIT.AA_to_MP(1)

            If My.Settings.Metric Then
                asFedMilkProduction = Format(DisplayWeight(MP_AllowedMilk), "0.0") & " " & RM.GetString("kg")
            Else
                asFedMilkProduction = Format(DisplayWeight(MP_AllowedMilk), "0.0") & " " & RM.GetString("lbs")
            End If

            ' Milk protein percent is rescaled by the ratio of allowable to actual milk, e.g. 27
            ' allowed, 30 produced and 3.2 protein give 2.88%.
            bsPredMilkPrt = Format(MP_AllowedMilk * (MP_MilkPrt / MP_Production), "0.00") & "%"

            ' The first formula is used only when lysine is below 6.5 and methionine above 2.2; it
            ' is linear in methionine and does not add MP_Production. Every other case uses the
            ' second formula, which adds saturating methionine and lysine terms to the current
            ' production.
            If (MP_LysNeed < 6.5 And MP_MetNeed > 2.2) Then
                MP_ProdFromMetLysNeeds = (-57 + 20 * MP_MetNeed + (1 - Math.Exp(-1.15 * (MP_LysNeed - 7))) * 21) / (0.01 * MP_MilkPrt) * 0.001
            Else
                ' With methionine 2.1 and lysine 7, both exponential terms equal 1, so the bracket
                ' is 0 and the result equals MP_Production. Otherwise the bracket is divided by
                ' 0.01 × MP_MilkPrt and multiplied by 0.001 before the production is added.
                MP_ProdFromMetLysNeeds = ((1 - Math.Exp(-1.9 * (MP_MetNeed - 2.1))) * 34.1 + _
                        (1 - Math.Exp(-1.15 * (MP_LysNeed - 7))) * 21) / (0.01 * MP_MilkPrt) * 0.001 + MP_Production
            End If

            If My.Settings.Metric Then
                bsPredMilkProduction = Format(DisplayWeight(MP_ProdFromMetLysNeeds), "0.0") & " " & RM.GetString("kg")
            Else
                bsPredMilkProduction = Format(DisplayWeight(MP_ProdFromMetLysNeeds), "0.0") & " " & RM.GetString("lbs")
            End If

            ' Uses the same rescaling as bsPredMilkPrt, with the amino-acid based yield in place
            ' of the allowable milk.
            bsEstMilkProduction = Format(MP_ProdFromMetLysNeeds * (MP_MilkPrt / MP_Production), "0.00") & "%"
        Else
            asFedMilkProduction = "-"
            bsPredMilkPrt = "-"
            bsPredMilkProduction = "-"
            bsEstMilkProduction = "-"
        End If

        With T
            .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            ' Rows pair each label with its string: the MET:LYS based yield goes in row 2 and its
            ' matching protein in row 3.
            .Cells(0, 0).Text = _
                RM.GetString("Milk (const. milk prt.)")
            .Cells(0, 1).Text = asFedMilkProduction
            .Cells(1, 0).Text = _
                RM.GetString("Pred. Milk prt. (const. milk prod.)")
            .Cells(1, 1).Text = bsPredMilkPrt
            .Cells(2, 0).Text = _
                RM.GetString("Milk (based on MET:LYS, const. milk prt.)")
            .Cells(2, 1).Text = bsPredMilkProduction
            .Cells(3, 0).Text = _
                RM.GetString("Pred. Milk Protein (based on MET:LYS)")
            .Cells(3, 1).Text = bsEstMilkProduction

            ' Widths 6 + 2 match the 8-inch table width; four 0.5-inch rows give a height of 2
            ' inches.
            .Cols(0).Width = New C1.C1Preview.Unit(6, C1.C1Preview.UnitTypeEnum.Inch)
            .Cols(1).Width = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Center

            Dim tHeight As Single = 0
            For nR = 0 To .Rows.Count - 1
                .Rows(nR).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
                tHeight += 0.5
            Next
            .Width = New C1.C1Preview.Unit(8, C1.C1Preview.UnitTypeEnum.Inch)
            .Height = New C1.C1Preview.Unit(tHeight, C1.C1Preview.UnitTypeEnum.Inch)
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)
        End With
        Return T
    End Function

    ''' <summary>
    ''' Appends one fatty-acid report page to Doc's body. TableType selects the view: 0 intake, 1
    ''' lipolysed, 2 duodenal, 3 absorbed, 4 fecal, 5 digested, 6 summary. Because curX is ByRef,
    ''' the caller sees it set to 1.295 on return.
    ''' </summary>
    Public Sub FattyAcidsReport(ByRef Doc As C1.C1Preview.C1PrintDocument,
                                ByVal C As clsCattle,
                                ByVal TableType As Integer,
                                ByRef curX As Single,
                                ByRef curY As Single)

        ' Clamping to 0..6 ensures the Select Case below always assigns sTitle.
        If TableType < 0 Then
            TableType = 0
        ElseIf TableType > 6 Then
            TableType = 6
        End If
        ' doc1 is only a second reference to the same document; clearing it at the end leaves Doc
        ' untouched.
        Dim doc1 As C1.C1Preview.C1PrintDocument = Doc
        Dim t1 As New C1.C1Preview.RenderTable
        Dim t2 As New C1.C1Preview.RenderTable
        Dim sTitle As String
        Select Case TableType
            Case 0
                sTitle = RM.GetString("Fatty Acids") & " - " & RM.GetString("Intake")
            Case 1
                sTitle = RM.GetString("Fatty Acids") & " - " & RM.GetString("Lipolysed")
            Case 2
                sTitle = RM.GetString("Fatty Acids") & " - " & RM.GetString("Duodenal")
            Case 3
                sTitle = RM.GetString("Fatty Acids") & " - " & RM.GetString("Absorbed")
            Case 4
                sTitle = RM.GetString("Fatty Acids") & " - " & RM.GetString("Fecal")
            Case 5
                sTitle = RM.GetString("Fatty Acids") & " - " & RM.GetString("Digested")
            Case 6
                sTitle = RM.GetString("Fatty Acids") & " - " & RM.GetString("Summary")
        End Select

        ' Both helpers receive curX and curY; the fatty-acid table or notice is later placed at
        ' whatever curY holds after these calls.
        t1 = ReportTitle(Doc, sTitle, curX, curY, -1)
        t2 = Summary(Doc, C, curX, curY, -1)

        ' check if a feed with a password was in Diet
        Dim Passworded_Feed_In_Diet As Boolean = False
        ' Views 4 and 6 skip the password check, so they are always rendered; the other views scan
        ' the ration's feeds.
        If TableType = 4 _
        OrElse TableType = 6 Then
            Passworded_Feed_In_Diet = False
        Else
            Dim R As New clsRation(C.Ration.Recipe, C.TotalDMFed)
            If Not IsNothing(R) Then
                For nF = 0 To R.NumFeeds - 1
                    ' Single feeds and composites are both checked, and any other feed type is
                    ' passed over. An empty password means no protection; the first password that
                    ' Feed_Password_Present does not find sets the flag and ends the scan.
                    If TypeOf R.Feeds(nF) Is clsFeed Then
                        Dim F As clsFeed = R.Feeds(nF)
                        If F.Password = "" Then
                            ' not a password protected Feed
                        ElseIf Feed_Password_Present(F.Password) Then
                            ' Feed in Diet has needed Password
                        Else
                            ' password needed but not present
                            Passworded_Feed_In_Diet = True
                            Exit For
                        End If
                    ElseIf TypeOf R.Feeds(nF) Is clsComposite Then
                        Dim CF As clsComposite = R.Feeds(nF)
                        If CF.Password = "" Then
                            ' not a password protected Feed
                        ElseIf Feed_Password_Present(CF.Password) Then
                            ' Feed in Diet has needed Password
                        Else
                            ' password needed but not present
                            Passworded_Feed_In_Diet = True
                            Exit For
                        End If
                    End If
                Next
            End If
        End If
        ' done checking if a feed with a password was in Diet

        doc1.Body.Children.Add(t1)
        ' Children are added in this order: title, a 0.5-inch gap, then the summary.
        doc1.Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)))
        doc1.Body.Children.Add(t2)
        If Not Passworded_Feed_In_Diet Then
            Dim t3 As New C1.C1Preview.RenderTable
            ' The fatty-acid table and the notice share the same 1.295-inch left offset.
            curX = 1.295
            ' The clamped TableType is passed through, so FattyAcidsTable receives the same 0..6
            ' view as the title.
            t3 = FattyAcidsTable(Doc, C, TableType)
            t3.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Inch)
            t3.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Inch)
            doc1.Body.Children.Add(t3)
            doc1.Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)))
        Else
            curX = 1.295
            ' When a protected feed lacks its password, a message replaces the table.
            Dim sNoReportPwd As String = RM.GetString("No_Report_w_PwdProtected_Feeds")
            Dim t4 As New C1.C1Preview.RenderText(sNoReportPwd)
            t4.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Inch)
            t4.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Inch)
            doc1.Body.Children.Add(t4)
        End If

        ' The signature block is added last, and only when the Signature_FattyAcids setting is on.
        If My.Settings.Signature_FattyAcids Then
            Dim T As New C1.C1Preview.RenderTable
            T = Signature_Block(Doc, 1, 23)
            doc1.Body.Children.Add(T)
        End If
        doc1 = Nothing
    End Sub

End Module
