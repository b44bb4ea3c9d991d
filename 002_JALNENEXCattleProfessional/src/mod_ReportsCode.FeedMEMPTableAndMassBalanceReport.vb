' Builds C1 print-document tables that report an animal's ration. One table lists energy and
' protein concentrations for each feed, and the other shows the mass balance of carbohydrate,
' protein, fat and ash. Both table builders first try to build a clsRation from the animal's
' recipe and total dry matter fed, and they return an empty table if that construction throws.
' Mass_Balance_Report adds the title and summary to the document body, then places the mass
' balance table at absolute coordinates and advances the caller's curY past it. A signature block
' is added only when the matching setting is on.
Imports System.Drawing.Printing
Imports C1.Win.C1Report
Imports C1.C1Preview
Imports System.Drawing
Imports JALNENEX.Cattle_Class_Library
Imports SprightlySoftAWS

Partial Module mod_ReportsCode
#Region "Feed ME and MP Request Report"
    ''' <summary>
    ''' Returns a table with two header rows followed by one row per feed in the ration. Each value
    ''' comes from one of C's Opt_ lookups, keyed by the feed's ID.
    ''' </summary>
    Public Function Feed_ME_MP_Values_Table(ByRef Doc As C1PrintDocument, ByVal C As clsCattle) As RenderTable
        Dim t As New RenderTable(Doc)
        Dim R As clsRation
        Dim S As String = ""
        Try
            ' A failure while building the ration is treated the same as having no ration, so the
            ' report still prints.
            R = New clsRation(C.Ration.Recipe, C.TotalDMFed)
        Catch ex As Exception
            R = Nothing
        End Try

        ' The caller always gets a RenderTable object back, but here it has no cells, widths or
        ' grid lines.
        If R Is Nothing Then Return t

        With t
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            'Column/row labels
            .Cells(0, 0).Text = RM.GetString("Ingredient")
            .Cells(1, 0).Text = ""
            ' Labels with no unit span both header rows, and the row-1 cell under them is blanked
            ' so the merged cell shows only the label.
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 1).Text = RM.GetString("aTDN") & " " & RM.GetString("(%)")
            .Cells(1, 1).Text = ""
            .Cells(0, 1).SpanRows = 2
            .Cells(0, 2).Text = RM.GetString("ME")
            .Cells(1, 2).Text = RM.GetString("(Mcal/kg)")
            ' The single "(Mcal/kg)" unit cell spans columns 2–5, so it sits under ME, NEl, NEm
            ' and NEg together.
            .Cells(1, 2).SpanCols = 4
            .Cells(0, 3).Text = RM.GetString("NEl")
            .Cells(0, 4).Text = RM.GetString("NEm")
            .Cells(0, 5).Text = RM.GetString("NEg")
            .Cells(0, 6).Text = RM.GetString("MP Feed")
            .Cells(1, 6).Text = RM.GetString("(g/kg)")
            ' "(g/kg)" spans columns 6–8, covering feed, bacterial and total MP.
            .Cells(1, 6).SpanCols = 3
            .Cells(0, 7).Text = RM.GetString("MP Bact")
            .Cells(1, 7).Text = ""
            .Cells(0, 8).Text = RM.GetString("MP")
            .Cells(1, 8).Text = ""
            .Cells(0, 9).Text = RM.GetString("RUP") & " " & RM.GetString("(%DM)")
            .Cells(1, 9).Text = ""
            .Cells(0, 9).SpanRows = 2
            .Cells(0, 10).Text = RM.GetString("MET")
            .Cells(1, 10).Text = RM.GetString("(g/g MP)")
            ' "(g/g MP)" spans columns 10–11, covering MET and LYS.
            .Cells(1, 10).SpanCols = 2
            .Cells(0, 11).Text = RM.GetString("LYS")
            ' The NH3 header carries its unit on a second line within one cell, so no separate
            ' unit cell is needed.
            .Cells(0, 12).Text = RM.GetString("NH3") & vbCrLf & RM.GetString("(g/kg DM)")
            .Cells(1, 12).Text = ""
            .Cells(0, 12).SpanRows = 2

            'Column/row content
            If R IsNot Nothing Then
                ' Data rows start at index 2, below the two header rows. For three feeds, rows 2,
                ' 3 and 4 are filled.
                For i As Integer = 0 To R.NumFeeds - 1
                    ' A ration entry may be a plain feed or a composite, and the ID is read
                    ' through whichever type matches.
                    If TypeOf R.Feeds(i) Is clsFeed Then
                        S = DirectCast(R.Feeds(i), clsFeed).ID
                    ElseIf TypeOf R.Feeds(i) Is clsComposite Then
                        S = DirectCast(R.Feeds(i), clsComposite).ID
                    End If
                    ' Only the displayed name is simplified. The full ID S is still the key for
                    ' every lookup on C below.
                    .Cells(i + 2, 0).Text = GetSimplestFeedID(S)
                    ' aTDN is held as a fraction and shown as a whole percent, so 0.684 becomes
                    ' 68.4 and prints as "68".
                    .Cells(i + 2, 1).Text = Format(C.Opt_aTDN(S) * 100, "0")
                    .Cells(i + 2, 2).Text = Format(C.Opt_ME_Conc(S), "0.00")
                    .Cells(i + 2, 3).Text = Format(C.Opt_NEl_Conc(S), "0.00")
                    .Cells(i + 2, 4).Text = Format(C.Opt_NEm_Conc(S), "0.00")
                    .Cells(i + 2, 5).Text = Format(C.Opt_NEg_Conc(S), "0.00")
                    .Cells(i + 2, 6).Text = Format(C.Opt_MP_Feed_Conc(S), "0.0")
                    .Cells(i + 2, 7).Text = Format(C.Opt_MP_Bact_Conc(S), "0.0")
                    .Cells(i + 2, 8).Text = Format(C.Opt_MP_Conc(S), "0")
                    ' RUP is also a fraction of DM, so 0.123 is shown as "12.3".
                    .Cells(i + 2, 9).Text = Format(C.Opt_per_RUP_DM(S) * 100, "0.0")
                    .Cells(i + 2, 10).Text = Format(C.Opt_MET_Conc(S), "0.000")
                    .Cells(i + 2, 11).Text = Format(C.Opt_LYS_Conc(S), "0.000")
                    .Cells(i + 2, 12).Text = Format(C.Opt_NH3_Conc(S), "0.0")
                Next
            End If

            'Column Formatting
            For i As Integer = 0 To 12
                ' The column widths add up to 19 cm (5 + 1 + 4×1 + 2×1.5 + 1 + 1.5 + 2×1 + 1.5),
                ' which matches the overall table width set below.
                Select Case i
                    Case 0 : .Cols(i).Width = New Unit(5, UnitTypeEnum.Cm) 'Feed Names
                    Case 1 : .Cols(i).Width = New Unit(1, UnitTypeEnum.Cm) 'aTDN%
                    Case 2, 3, 4, 5 : .Cols(i).Width = New Unit(1, UnitTypeEnum.Cm) 'NEs and ME
                    Case 6, 7 : .Cols(i).Width = New Unit(1.5, UnitTypeEnum.Cm) 'MPs
                    Case 8 : .Cols(i).Width = New Unit(1, UnitTypeEnum.Cm) 'MP Total
                    Case 9 : .Cols(i).Width = New Unit(1.5, UnitTypeEnum.Cm) 'RUP
                    Case 10, 11 : .Cols(i).Width = New Unit(1, UnitTypeEnum.Cm) 'MET & LYS
                    Case 12 : .Cols(i).Width = New Unit(1.5, UnitTypeEnum.Cm) 'NH3
                End Select
                .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(i).Style.TextAlignVert = AlignVertEnum.Center
            Next

            'Row Formatting
            Dim H As Single = 0
            ' Each row is fixed at 0.5 cm, and H accumulates the total. With two header rows and
            ' three feeds, H is 2.5 cm.
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New Unit(0.5R, UnitTypeEnum.Cm)
                H += 0.5
            Next

            'Overall Size
            .Width = New Unit(19, UnitTypeEnum.Cm)
            ' The explicit height lets callers read the table's size before layout, as
            ' Mass_Balance_Report does with MB.Height.
            .Height = New Unit(H, UnitTypeEnum.Cm)
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        Return t
    End Function
#End Region
#Region "Mass Balance Report"
    ''' <summary>
    ''' Add Mass Balance Report to Page
    ''' </summary>
    ''' <param name="curX"></param>
    ''' <param name="curY"></param>
    ''' <param name="Doc"></param>
    ''' <remarks></remarks>
    Public Sub Mass_Balance_Report(ByRef Doc As C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)
        ' rptDoc is the same document as Doc, so the body children added below land in the
        ' caller's document.
        Dim rptDoc As C1PrintDocument = Doc
        Dim T As New RenderTable
        Dim T2 As New RenderTable

        'Title
        T = ReportTitle(Doc, RM.GetString("Mass Balance Report"), curX, curY)

        'Considerations
        T2 = Summary(Doc, C, curX, curY)

        ' Body children flow in the order they are added: title, a 0.5 cm gap, the summary, and
        ' another gap.
        rptDoc.Body.Children.Add(T)
        rptDoc.Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
        rptDoc.Body.Children.Add(T2)
        rptDoc.Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))

        ' This advances curY by the 0.5 cm gap that follows the summary.
        curY += 0.5

        Dim MB As New RenderTable

        'Mass Balance table
        curX = 1.295
        ' Unlike the flowed title and summary, the mass balance table is positioned absolutely,
        ' using the X and Y set from curX and curY.
        MB = Mass_Balance_Table(Doc, C)
        MB.X = New Unit(curX, UnitTypeEnum.Cm)
        MB.Y = New Unit(curY, UnitTypeEnum.Cm)

        ' curY moves past the table plus a 0.5 cm gap. For the normal seven rows of 0.5 cm each,
        ' that is 3.5 + 0.5 = 4.0 cm.
        curY += MB.Height.Value + 0.5

        rptDoc.Body.Children.Add(MB)

        'Signature block
        If My.Settings.Signature_MassBalance = True Then
            ' The signature block is built with fixed arguments and appended to the body, and curX
            ' and curY are not passed to it.
            Dim S As New RenderTable
            S = Signature_Block(Doc, 1, 23)
            rptDoc.Body.Children.Add(S)
        End If
    End Sub

    ''' <summary>
    ''' Create and return table containing mass balance summary values
    ''' </summary>
    ''' <param name="Doc"></param>
    ''' <param name="C"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Mass_Balance_Table(ByRef Doc As C1PrintDocument, ByVal C As clsCattle) As RenderTable
        ' Returns a table of gram-per-day values from C.GIT.Fecal. Column 0 holds the nutrient
        ' name, columns 1–8 hold the eight flows, and rows 2–6 hold the five nutrient lines. The
        ' ration R is used here only to decide whether to build the table at all.
        Dim t As New RenderTable(Doc)

        Dim R As clsRation
        Try
            R = New clsRation(C.Ration.Recipe, C.TotalDMFed)
        Catch ex As Exception
            R = Nothing
        End Try

        If R Is Nothing Then Return t

        With t
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            'Column/row labels
            .Cells(0, 1).Text = RM.GetString("Intake")
            .Cells(1, 1).Text = RM.GetString("grams/day")
            ' The "grams/day" unit spans all eight value columns, so every figure shares one unit.
            .Cells(1, 1).SpanCols = 8
            .Cells(0, 2).Text = RM.GetString("Degraded")
            .Cells(0, 3).Text = RM.GetString("Feed Abs.")
            .Cells(0, 4).Text = RM.GetString("Microbial Abs.")
            .Cells(0, 5).Text = RM.GetString("Feed Fecal")
            .Cells(0, 6).Text = RM.GetString("Microbial Fecal")
            .Cells(0, 7).Text = RM.GetString("Balance (w. Micro)")
            .Cells(0, 8).Text = RM.GetString("Balance (w/o Micro)")

            .Cells(2, 0).Text = RM.GetString("CHO")
            .Cells(3, 0).Text = RM.GetString("Protein")
            .Cells(4, 0).Text = RM.GetString("Fat")
            .Cells(5, 0).Text = RM.GetString("Ash")
            .Cells(6, 0).Text = RM.GetString("Ash w. Bact. Ash Adjust.")

            ' Each nutrient row reads eight fields in the same column order: intake, degraded,
            ' feed absorbed, microbial absorbed, feed fecal, microbial fecal, balance with
            ' microbes, and balance without.
            .Cells(2, 1).Text = Format(C.GIT.Fecal.CHO_Intake, "0.0")
            .Cells(2, 2).Text = Format(C.GIT.Fecal.CHO_Degraded, "0.0")
            .Cells(2, 3).Text = Format(C.GIT.Fecal.FeedAbsCHO, "0.0")
            .Cells(2, 4).Text = Format(C.GIT.Fecal.MicroAbsCHO, "0.0")
            .Cells(2, 5).Text = Format(C.GIT.Fecal.FeedFecalCHO, "0.0")
            .Cells(2, 6).Text = Format(C.GIT.Fecal.MicroFecalCHO, "0.0")
            .Cells(2, 7).Text = Format(C.GIT.Fecal.CHO_Balance_w_Micro, "0.0")
            .Cells(2, 8).Text = Format(C.GIT.Fecal.CHO_Balance_wo_Micro, "0.0")

            .Cells(3, 1).Text = Format(C.GIT.Fecal.Prt_Intake, "0.0")
            ' For protein, fat and ash, the Degraded column shows the rumen-degraded feed value.
            .Cells(3, 2).Text = Format(C.GIT.Fecal.Prt_RumDegFeed, "0.0")
            .Cells(3, 3).Text = Format(C.GIT.Fecal.Prt_FeedAbs, "0.0")
            .Cells(3, 4).Text = Format(C.GIT.Fecal.Prt_MicroAbs, "0.0")
            .Cells(3, 5).Text = Format(C.GIT.Fecal.Prt_FeedFecal, "0.0")
            .Cells(3, 6).Text = Format(C.GIT.Fecal.Prt_MicroFecal, "0.0")
            .Cells(3, 7).Text = Format(C.GIT.Fecal.Prt_Balance_w_Micro, "0.0")
            .Cells(3, 8).Text = Format(C.GIT.Fecal.Prt_Balance_wo_Micro, "0.0")

            .Cells(4, 1).Text = Format(C.GIT.Fecal.EE_Intake, "0.0")
            .Cells(4, 2).Text = Format(C.GIT.Fecal.EE_RumDegFeed, "0.0")
            .Cells(4, 3).Text = Format(C.GIT.Fecal.EE_FeedAbs, "0.0")
            .Cells(4, 4).Text = Format(C.GIT.Fecal.EE_MicroAbs, "0.0")
            .Cells(4, 5).Text = Format(C.GIT.Fecal.EE_FeedFecal, "0.0")
            .Cells(4, 6).Text = Format(C.GIT.Fecal.EE_MicroFecal, "0.0")
            .Cells(4, 7).Text = Format(C.GIT.Fecal.EE_Balance_w_Micro, "0.0")
            .Cells(4, 8).Text = Format(C.GIT.Fecal.EE_Balance_wo_Micro, "0.0")

            .Cells(5, 1).Text = Format(C.GIT.Fecal.Ash_Intake, "0.0")
            .Cells(5, 2).Text = Format(C.GIT.Fecal.Ash_RumDegFeed, "0.0")
            .Cells(5, 3).Text = Format(C.GIT.Fecal.Ash_FeedAbs, "0.0")
            .Cells(5, 4).Text = Format(C.GIT.Fecal.Ash_MicroAbs, "0.0")
            .Cells(5, 5).Text = Format(C.GIT.Fecal.Ash_FeedFecal, "0.0")
            .Cells(5, 6).Text = Format(C.GIT.Fecal.Ash_MicroFecal, "0.0")
            .Cells(5, 7).Text = Format(C.GIT.Fecal.Ash_Balance_w_Micro, "0.0")
            .Cells(5, 8).Text = Format(C.GIT.Fecal.Ash_Balance_wo_Micro, "0.0")

            ' The bacterial-ash-adjusted row repeats the ash row's eight columns using the
            ' Ash_BAA_ fields.
            .Cells(6, 1).Text = Format(C.GIT.Fecal.Ash_BAA_Intake, "0.0")
            .Cells(6, 2).Text = Format(C.GIT.Fecal.Ash_BAA_RumDegFeed, "0.0")
            .Cells(6, 3).Text = Format(C.GIT.Fecal.Ash_BAA_FeedAbs, "0.0")
            .Cells(6, 4).Text = Format(C.GIT.Fecal.Ash_BAA_MicroAbs, "0.0")
            .Cells(6, 5).Text = Format(C.GIT.Fecal.Ash_BAA_FeedFecal, "0.0")
            .Cells(6, 6).Text = Format(C.GIT.Fecal.Ash_BAA_MicroFecal, "0.0")
            .Cells(6, 7).Text = Format(C.GIT.Fecal.Ash_BAA_Balance_w_Micro, "0.0")
            .Cells(6, 8).Text = Format(C.GIT.Fecal.Ash_BAA_Balance_wo_Micro, "0.0")

            'Column Formatting
            For i As Integer = 0 To 8
                Select Case i
                    ' The column widths add up to 19 cm (3.3 + 1.5 + 1.5 + 1.6 + 1.9 + 1.6 + 2.1 +
                    ' 2.6 + 2.9), matching the overall table width.
                    Case 0 : .Cols(i).Width = New Unit(3.3, UnitTypeEnum.Cm) 'Names
                    Case 1 : .Cols(i).Width = New Unit(1.5, UnitTypeEnum.Cm) 'Intake
                    Case 2 : .Cols(i).Width = New Unit(1.5, UnitTypeEnum.Cm) 'Degraded
                    Case 3 : .Cols(i).Width = New Unit(1.6, UnitTypeEnum.Cm) 'Feed Absorbed
                    Case 4 : .Cols(i).Width = New Unit(1.9, UnitTypeEnum.Cm) 'Microbial Absorbed
                    Case 5 : .Cols(i).Width = New Unit(1.6, UnitTypeEnum.Cm) 'Feed Fecal
                    Case 6 : .Cols(i).Width = New Unit(2.1, UnitTypeEnum.Cm) 'Microbial Fecal
                    Case 7 : .Cols(i).Width = New Unit(2.6, UnitTypeEnum.Cm) 'Balance (w. Micro)
                    Case 8 : .Cols(i).Width = New Unit(2.9, UnitTypeEnum.Cm) 'Balance (w/o Micro)
                End Select
                .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(i).Style.TextAlignVert = AlignVertEnum.Center
            Next

            'Row Formatting
            Dim H As Single = 0
            ' Cells are filled through row 6, so seven rows give H = 3.5 cm, and
            ' Mass_Balance_Report uses that value to advance curY.
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New Unit(0.5R, UnitTypeEnum.Cm)
                H += 0.5
            Next

            'Overall Size
            .Width = New Unit(19, UnitTypeEnum.Cm)
            .Height = New Unit(H, UnitTypeEnum.Cm)
            ' Grid lines are set only on a filled table, so the empty table returned on a ration
            ' failure has none.
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        Return t
    End Function
#End Region

End Module
