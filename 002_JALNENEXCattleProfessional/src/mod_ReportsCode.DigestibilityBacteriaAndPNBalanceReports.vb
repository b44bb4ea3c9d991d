' Builds report pieces for a cattle ration with the C1 print-preview library: a per-feed protein
' digestibility table, a bacterial evaluation page and a phosphorus and nitrogen balance page.
' Both report subs follow one pattern: a title and a Summary table go into the document body with
' 0.5 cm spacers, then a body table is placed at a fixed left offset and the current curY. curX
' and curY are passed by reference, so the caller sees where they were left. The table functions
' read values already computed in the clsCattle model (GIT, Rumen, LowerTract) and only derive
' ratios, format and lay them out, without changing the model. Each table gives every row a 0.5 cm
' height and takes its total height from the row count, so all cells must be written before that
' sizing loop runs.
Imports C1.C1Preview
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_ReportsCode

#Region "Digestibility"
    ''' <summary>
    ''' Returns a ten-column table with one row per singleton feed in C.GIT.SingletonFeeds, then a
    ''' totals row and optional footnote rows. Feeds that also arrive inside composite feeds of the
    ''' ration get a marker on their name. Doc is not used here; the caller adds the returned table
    ''' to a document.
    ''' </summary>
    Function PRT_Dig_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle) As C1.C1Preview.RenderTable
        Dim PID, Ingredient As String
        Dim cFeed As clsFeed
        ' Running sums over all feed rows, turned into the ratio cells of the totals row after the
        ' loop.
        Dim Total_CPI, Total_RDP, Total_DU, Total_DP, Total_RDP_DM, Total_RUP, Total_CP_Digest, Total_RUP_Digest, Total_NID As Single
        Dim DMIntake, CP_Intake, DuoPrt, DuoDig, DPDM, RUPDM, DPCP, RUPCP, NID As Single
        Total_CPI = 0
        Total_RDP = 0
        Total_DU = 0
        Total_DP = 0
        Total_RDP_DM = 0
        Total_RUP = 0
        Total_CP_Digest = 0
        Total_RUP_Digest = 0
        Total_NID = 0

        Dim headerF As New System.Drawing.Font(My.Settings.ProgramFont, FontStyle.Underline)

        ' BactFeed holds unique IDs of feeds found inside composites; GITandBact holds the subset
        ' also listed directly in the ration. The two flags record whether any row got a marker,
        ' which decides the footnote rows.
        Dim BactFeed As New List(Of String)
        Dim GITandBact As New List(Of String)
        Dim addBactAFP As Boolean = False
        Dim addGITandBact As Boolean = False

        'Create a ration object from the recipe
        Dim rt As New clsRation(C.Ration.Recipe, C.TotalDMFed)
        ' Passed to DecomposeToSingletons without being assigned first, so it carries its default
        ' value of zero. Only the feed list returned by that call is used below; the amounts are
        ' ignored.
        Dim DecompAmt As Single

        If rt IsNot Nothing Then
            'For the ration create a list of bacteria feeds.  By saying that it could go through bacterial proteins.
            For i As Integer = 0 To (rt.NumFeeds - 1)
                ' Only composite feeds are decomposed; singleton feeds in the ration are handled
                ' by the next loop.
                If TypeOf (rt.Feeds(i)) Is clsComposite Then
                    Dim iFeeds As New ArrayList
                    Dim iAmounts As New List(Of Single)
                    DirectCast(rt.Feeds(i), clsComposite).DecomposeToSingletons(DecompAmt, iFeeds, iAmounts)
                    If iFeeds.Count > 0 Then
                        For k = 0 To iFeeds.Count - 1
                            PID = DirectCast(iFeeds(k), clsFeed).ID
                            ' Keeps BactFeed free of duplicates when several composites share a
                            ' constituent.
                            If Not BactFeed.Contains(PID) Then
                                BactFeed.Add(PID)
                            End If
                        Next
                    End If
                End If
            Next
        End If
        'Pick out only the singleton feeds of the ration that exist in the bact list as well
        'Add these to a new list.
        If BactFeed.Count > 0 Then
            ' A singleton listed directly in the ration that also appears in a composite goes into
            ' GITandBact. For example, a feed fed alone and also inside a premix lands in both
            ' lists and is later marked with ^.
            For i As Integer = 0 To (rt.NumFeeds - 1)
                If TypeOf (rt.Feeds(i)) Is clsFeed Then
                    PID = DirectCast(rt.Feeds(i), clsFeed).ID

                    If BactFeed.Contains(PID) Then
                        GITandBact.Add(PID)
                    End If
                End If
            Next
        End If

        'Create a C1RenderTable object to hold the Summary table
        Dim tDig As New C1.C1Preview.RenderTable
        With tDig
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            'Make the merged Column headers
            .Cells(0, 1).Text = RM.GetString("CP Intake")
            .Cells(1, 1).Text = RM.GetString("g/d")
            .Cells(1, 1).SpanCols = 4

            .Cells(0, 2).Text = RM.GetString("RDP")

            .Cells(0, 3).Text = RM.GetString("Duo. Prt. Flow")
            .Cells(0, 4).Text = RM.GetString("Duo. Prt. Dig.")

            .Cells(0, 5).Text = RM.GetString("RDP")
            .Cells(1, 5).Text = RM.GetString("%DM")
            .Cells(1, 5).SpanCols = 2
            .Cells(0, 6).Text = RM.GetString("RUP")

            .Cells(0, 7).Text = RM.GetString("CP Digest.")
            .Cells(1, 7).Text = RM.GetString("%CP")
            .Cells(1, 7).SpanCols = 2

            .Cells(0, 8).Text = RM.GetString("RUP Digest.")
            .Cells(0, 8).SpanCols = 2
            .Cells(1, 9).Text = RM.GetString("%RUP")

            .Cells(1, 0).Text = RM.GetString("Ingredient")

            .Cells(1, 0).Style.Font = headerF


            ' Underlines every cell of header row 1, including column 0, which was already set
            ' above.
            For m As Integer = 0 To 9
                .Cells(1, m).Style.Font = headerF
            Next

            'Loop through and populate the table with the feed peices
            Dim r As Integer = 1
            Dim TotalDMFed As Single
            If rt IsNot Nothing Then
                ' Converted by 1000 to match the per-feed cells, which are in the same units as
                ' CP_Intake and DMIntake × 1000.
                TotalDMFed = rt.TotalDMFed * 1000

                Dim i As Integer = -1
                ' Feed rows start at table row 2 because r starts at 1 and is incremented before
                ' each row is written.
                For Each feed As KeyValuePair(Of String, clsFeed) In C.GIT.SingletonFeeds
                    PID = feed.Key
                    cFeed = feed.Value
                    i += 1
                    Ingredient = cFeed.Name
                    ' GITandBact is checked first, so a feed in both lists gets ^ rather than *. A
                    ' feed marked * is one met only through decomposition.
                    If GITandBact.Contains(PID) Then
                        Ingredient &= " ^"
                        addGITandBact = True
                    ElseIf BactFeed.Contains(PID) Then
                        Ingredient &= " *"
                        addBactAFP = True
                    End If
                    DMIntake = C.GIT.Singleton_DMamts(PID)
                    CP_Intake = C.GIT.CP_Intake(PID) * 1000
                    ' DuoPrt adds the A, B1, B2 and B3 RDP fractions for the feed. DuoDig adds the
                    ' RUP fractions A through C.
                    DuoPrt = C.GIT.Rumen.RDPA(PID) + C.GIT.Rumen.RDPB1(PID) + C.GIT.Rumen.RDPB2(PID) + C.GIT.Rumen.RDPB3(PID)
                    DuoDig = C.GIT.Rumen.RUPA(PID) + C.GIT.Rumen.RUPB1(PID) + C.GIT.Rumen.RUPB2(PID) + C.GIT.Rumen.RUPB3(PID) + C.GIT.Rumen.RUPC(PID)
                    ' Weights each RUP fraction by the feed's intestinal digestibility percent.
                    ' Fraction C is not included, so DuoDigCP cannot exceed DuoDig when the
                    ' percents stay at or below 100.
                    Dim DuoDigCP As Single = (C.GIT.Rumen.RUPA(PID) * (cFeed.Prot_A_ID / 100)) + (C.GIT.Rumen.RUPB1(PID) * (cFeed.Prot_B1_ID / 100)) + (C.GIT.Rumen.RUPB2(PID) * (cFeed.Prot_B2_ID / 100)) + (C.GIT.Rumen.RUPB3(PID) * (cFeed.Prot_B3_ID / 100))
                    ' Each ratio is guarded so a feed with zero intake or zero RUP shows 0.00
                    ' instead of a division result. Example: DMIntake 4, DuoPrt 300 gives 300 /
                    ' 4000 × 100 = 7.5.
                    If DMIntake > 0 Then
                        DPDM = (DuoPrt / (DMIntake * 1000)) * 100
                    Else
                        DPDM = 0
                    End If
                    If DMIntake > 0 Then
                        RUPDM = (DuoDig / (DMIntake * 1000)) * 100
                    Else
                        RUPDM = 0
                    End If
                    ' With CP_Intake 500, DuoPrt 300, DuoDigCP 160 and DuoDig 200: DPCP = 460/500
                    ' × 100 = 92, RUPCP = 32, NID = 160/200 × 100 = 80.
                    If CP_Intake > 0 Then
                        DPCP = ((DuoPrt + DuoDigCP) / CP_Intake) * 100
                    Else
                        DPCP = 0
                    End If
                    If CP_Intake > 0 Then
                        RUPCP = DuoDigCP / CP_Intake * 100
                    Else
                        RUPCP = 0
                    End If
                    If DuoDig > 0 Then
                        NID = DuoDigCP / DuoDig * 100
                    Else
                        NID = 0
                    End If

                    'Totals
                    Total_CPI = Total_CPI + CP_Intake
                    Total_RDP = Total_RDP + DuoPrt
                    Total_DU = Total_DU + DuoDig
                    Total_DP = Total_DP + DuoDigCP

                    'Values on the table
                    r = r + 1

                    tDig.Cells(r, 0).Text = Ingredient
                    tDig.Cells(r, 1).Text = Format(CP_Intake, "0.00")
                    tDig.Cells(r, 2).Text = Format(DuoPrt, "0.00")
                    tDig.Cells(r, 3).Text = Format(DuoDig, "0.00")
                    tDig.Cells(r, 4).Text = Format(DuoDigCP, "0.00")
                    tDig.Cells(r, 5).Text = Format(DPDM, "0.00")
                    tDig.Cells(r, 6).Text = Format(RUPDM, "0.00")
                    tDig.Cells(r, 7).Text = Format(DPCP, "0.00")
                    tDig.Cells(r, 8).Text = Format(RUPCP, "0.00")
                    tDig.Cells(r, 9).Text = Format(NID, "0.00")

                Next
            End If

            ' Leaves one blank row between the last feed row and the totals row. With feeds on
            ' rows 2–4, totals go on row 6.
            Dim totrow As Integer = r + 2
            Dim AbpBactRow As Integer
            Dim AbpGITRow As Integer
            ' Footnote rows sit after one more blank row below the totals. When the * note is
            ' needed, the ^ note takes the following row; otherwise the ^ note takes the first
            ' footnote row. Neither row is written unless its flag is set.
            If addBactAFP Then
                AbpBactRow = r + 5
                AbpGITRow = r + 6
            ElseIf addGITandBact Then
                AbpBactRow = -1
                AbpGITRow = r + 5
            End If
            'Total X Matrix
            If TotalDMFed > 0 Then
                Total_RDP_DM = Total_RDP / TotalDMFed * 100
            Else
                Total_RDP_DM = 0
            End If
            If TotalDMFed > 0 Then
                Total_RUP = Total_DU / TotalDMFed * 100
            Else
                Total_RUP = 0
            End If
            ' Mirrors the per-feed formulas: CP digestibility counts RDP plus digested RUP, over
            ' total CP intake.
            If Total_CPI > 0 Then
                Total_CP_Digest = (Total_RDP + Total_DP) / Total_CPI * 100

            Else
                Total_CP_Digest = 0
            End If
            If Total_CPI > 0 Then
                Total_RUP_Digest = Total_DP / Total_CPI * 100
            Else
                Total_RUP_Digest = 0
            End If
            If Total_DU > 0 Then
                Total_NID = Total_DP / Total_DU * 100
            Else
                Total_NID = 0
            End If
            'Write Summary Data
            .Cells(totrow, 0).Text = RM.GetString("Totals")
            .Cells(totrow, 1).Text = Format(Total_CPI, "0.00")
            .Cells(totrow, 2).Text = Format(Total_RDP, "0.00")
            .Cells(totrow, 3).Text = Format(Total_DU, "0.00")
            .Cells(totrow, 4).Text = Format(Total_DP, "0.00")
            .Cells(totrow, 5).Text = Format(Total_RDP_DM, "0.00")
            .Cells(totrow, 6).Text = Format(Total_RUP, "0.00")
            .Cells(totrow, 7).Text = Format(Total_CP_Digest, "0.00")
            .Cells(totrow, 8).Text = Format(Total_RUP_Digest, "0.00")
            .Cells(totrow, 9).Text = Format(Total_NID, "0.00")

            ' The footnote cell spans past the ten sized columns and is left-aligned against the
            ' right alignment set for all columns below.
            If addBactAFP Then
                tDig.Cells(AbpBactRow, 0).Text = "  * " & RM.GetString("This feed is a constituent feed.")
                tDig.Cells(AbpBactRow, 0).SpanCols = 14
                tDig.Cells(AbpBactRow, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            End If
            If addGITandBact Then
                tDig.Cells(AbpGITRow, 0).Text = "  ^ " & RM.GetString("This feed exists independently within the ration and is also a constituent feed.")
                tDig.Cells(AbpGITRow, 0).SpanCols = 14
                tDig.Cells(AbpGITRow, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            End If
            'Align all columns to the Right
            For i As Integer = 0 To 9
                .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Right
            Next

            ' Widths add up to 19 cm, which matches the table width set below.
            .Cols(0).Width = New Unit(5.8, UnitTypeEnum.Cm)
            .Cols(1).Width = New Unit(1.5, UnitTypeEnum.Cm)
            .Cols(2).Width = New Unit(1.35, UnitTypeEnum.Cm)
            .Cols(3).Width = New Unit(1.9, UnitTypeEnum.Cm)
            .Cols(4).Width = New Unit(1.9, UnitTypeEnum.Cm)
            .Cols(5).Width = New Unit(1.25, UnitTypeEnum.Cm)
            .Cols(6).Width = New Unit(1.25, UnitTypeEnum.Cm)
            .Cols(7).Width = New Unit(1.5, UnitTypeEnum.Cm)
            .Cols(8).Width = New Unit(1.25, UnitTypeEnum.Cm)
            .Cols(9).Width = New Unit(1.3, UnitTypeEnum.Cm)
            'Total Height of all the rows is H
            Dim H As Single = 0
            ' Rows.Count includes every row up to the last cell written, footnotes included, so
            ' this loop must follow all cell writes. Example: 7 rows give a 3.5 cm table.
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Cm)
                H = H + 0.5
            Next
            .Width = New Unit(19, UnitTypeEnum.Cm)
            .Height = New Unit(H, UnitTypeEnum.Cm)
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)
        End With

        Return tDig

    End Function


#End Region

#Region "Bacterial Evaluation"
    ''' <summary>
    ''' Adds the bacterial evaluation page to Doc: title, spacer, Summary, then the Bact_Eval_Table
    ''' placed at a fixed horizontal offset and the current curY, followed by a trailing spacer.
    ''' </summary>
    Sub Bact_Eval_Report(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)
        Dim D As C1.C1Preview.C1PrintDocument = Doc
        Dim t As New C1.C1Preview.RenderTable
        Dim t1 As New C1.C1Preview.RenderTable

        'Make the Header
        t = ReportTitle(Doc, RM.GetString("Bacterial Evaluation"), curX, curY)

        'Make the Summary
        t1 = Summary(Doc, C, curX, curY)
        'Add the objects to the Body
        D.Body.Children.Add(t)
        D.Body.Children.Add(New C1.C1Preview.RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
        D.Body.Children.Add(t1)

        Dim tAba As New C1.C1Preview.RenderTable

        ' Overwrites curX regardless of where ReportTitle and Summary left it. Because curX is
        ' ByRef, the caller also sees 4.295 afterwards.
        curX = 4.295
        ' The table is positioned explicitly with X and Y, while curY carries whatever value the
        ' header and summary calls left in it.
        tAba = Bact_Eval_Table(Doc, C)
        tAba.X = New Unit(curX, UnitTypeEnum.Cm)
        tAba.Y = New Unit(curY, UnitTypeEnum.Cm)

        D.Body.Children.Add(tAba)
        D.Body.Children.Add(New C1.C1Preview.RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
    End Sub

    ''' <summary>
    ''' Builds a four-column table of bacterial yield and growth efficiency. Columns hold non-fiber
    ''' carbohydrate bacteria, fiber carbohydrate bacteria and their total. All values are formatted
    ''' to two decimals before any cell is written.
    ''' </summary>
    Function Bact_Eval_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle) As C1.C1Preview.RenderTable

        Dim NfcBact As String = Format(C.GIT.Rumen.TotalNFCBact, "0.00")
        Dim FCBact As String = Format(C.GIT.Rumen.TotalFCBact, "0.00")
        Dim TotalBact As String = Format(C.GIT.Rumen.TotalBact, "0.00")
        '-----------Bacterial CP-------------
        Dim nfcbactcp As String = Format(C.GIT.Rumen.TotalNFCBact * (C.GIT.Rumen.NFC_Micro_CP), "0.00")
        Dim fcbactcp As String = Format(C.GIT.Rumen.TotalFCBact * (C.GIT.Rumen.FC_Micro_CP), "0.00")
        Dim totalbactcp As String = Format(C.GIT.Rumen.TotalNFCBact * (C.GIT.Rumen.NFC_Micro_CP) + C.GIT.Rumen.TotalFCBact * (C.GIT.Rumen.FC_Micro_CP), "0.00")
        '-----------Nucleic acid Protein-------------
        Dim nfcbactnap As String = Format(C.GIT.Rumen.NFC_RE_NA, "0.00")
        Dim fcbactnap As String = Format(C.GIT.Rumen.FC_RE_NA, "0.00")
        Dim totalbactnap As String = Format(C.GIT.Rumen.Micro_RE_NA, "0.00")
        '-----------Cell Wall Protein-------------
        Dim nfcbactcwp As String = Format(C.GIT.Rumen.NFC_RE_CW, "0.00")
        Dim fcbactcwp As String = Format(C.GIT.Rumen.FC_RE_CW, "0.00")
        Dim totalbactcwp As String = Format(C.GIT.Rumen.Micro_RE_CW, "0.00")
        '-----------True Protein-------------
        Dim nfcbacttp As String = Format(C.GIT.Rumen.NFC_RE_TP, "0.00")
        Dim fcbacttp As String = Format(C.GIT.Rumen.FC_RE_TP, "0.00")
        Dim totalbacttp As String = Format(C.GIT.Rumen.Micro_RE_TP, "0.00")
        '-----------Metabolizable Protein-------------
        Dim nfcbactmp As String = Format(C.GIT.LowerTract.NFC_Abs_TP, "0.00")
        Dim fcbactmp As String = Format(C.GIT.LowerTract.FC_Abs_TP, "0.00")
        Dim totalbactmp As String = Format(C.GIT.LowerTract.Micro_Abs_TP, "0.00")
        '-----------Carbohydrates-------------
        Dim nfcbactcho As String = Format(C.GIT.Rumen.NFC_RE_CHO, "0.00")
        Dim fcbactcho As String = Format(C.GIT.Rumen.FC_RE_CHO, "0.00")
        Dim totalbactcho As String = Format(C.GIT.Rumen.Micro_RE_CHO, "0.00")
        '-----------Lipids-------------
        Dim nfcbactee As String = Format(C.GIT.Rumen.NFC_RE_EE, "0.00")
        Dim fcbactee As String = Format(C.GIT.Rumen.FC_RE_EE, "0.00")
        Dim totalbactee As String = Format(C.GIT.Rumen.Micro_RE_EE, "0.00")
        '-----------Ash-------------
        Dim nfcbactash As String = Format(C.GIT.Rumen.NFC_RE_Ash, "0.00")
        Dim fcbactash As String = Format(C.GIT.Rumen.FC_RE_Ash, "0.00")
        Dim totalbactash As String = Format(C.GIT.Rumen.Micro_RE_Ash, "0.00")
        '---------------------------
        Dim nfcBactPerOM As String = Format(C.GIT.Rumen.TotalNFCBact / (C.GIT.Rumen.Total_FermentableCHO / 1000), "0.00")
        Dim FCBactPerOM As String = Format(C.GIT.Rumen.TotalFCBact / (C.GIT.Rumen.Total_FermentableCHO / 1000), "0.00")
        Dim TotalBactPerOM As String = Format(C.GIT.Rumen.TotalBact / (C.GIT.Rumen.Total_FermentableCHO / 1000), "0.00")

        ' N is taken as 0.16 of CP, the inverse of the 6.25 N-to-protein factor. Example: 1000 g
        ' bacteria with CP fraction 0.6 gives 600 g CP, 96 g N, and 24 g N/kg over 4 kg
        ' fermentable CHO.
        Dim nfcBactNPerOM As String = Format(((0.16 * (C.GIT.Rumen.TotalNFCBact * (C.GIT.Rumen.NFC_Micro_CP))) / (C.GIT.Rumen.Total_FermentableCHO / 1000)), "0.00")
        Dim FCBactNPerOM As String = Format(((0.16 * (C.GIT.Rumen.TotalFCBact * (C.GIT.Rumen.FC_Micro_CP))) / (C.GIT.Rumen.Total_FermentableCHO / 1000)), "0.00")
        Dim TotalBactNPerOM As String = Format(((0.16 * ((C.GIT.Rumen.TotalNFCBact * (C.GIT.Rumen.NFC_Micro_CP)) + (C.GIT.Rumen.TotalFCBact * (C.GIT.Rumen.FC_Micro_CP)))) / (C.GIT.Rumen.Total_FermentableCHO / 1000)), "0.00")
        ' The divisor is digested OM, taken as the sum of digested protein, carbohydrate and fat,
        ' in kg.
        Dim TotalBactNPerDOM As String = Format(((0.16 * ((C.GIT.Rumen.TotalNFCBact * (C.GIT.Rumen.NFC_Micro_CP)) + (C.GIT.Rumen.TotalFCBact * (C.GIT.Rumen.FC_Micro_CP)))) / ((C.GIT.ProteinDiff + C.GIT.CHODiff + C.GIT.FatDiff) / 1000)), "0.00")

        Dim headerF As New System.Drawing.Font(My.Settings.ProgramFont, FontStyle.Underline)
        Dim rt As New clsRation(C.Ration.Recipe, C.TotalDMFed)
        Dim r As Integer
        Dim t1 As New C1.C1Preview.RenderTable
        With t1
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' r tracks the next row to write, so rows can be inserted by adding a block and
            ' incrementing r.
            r = 0
            .Cells(r, 0).Text = ""
            .Cells(r, 1).Text = RM.GetString("NFC Bact")
            .Cells(r, 1).Style.Font = headerF
            .Cells(r, 2).Text = RM.GetString("FC Bact")
            .Cells(r, 2).Style.Font = headerF
            .Cells(r, 3).Text = RM.GetString("Total Bact")
            .Cells(r, 3).Style.Font = headerF
            r = r + 1

            .Cells(r, 0).Text = RM.GetString("Bacterial Yield")
            .Cells(r, 0).Style.Font = headerF
            r = r + 1

            .Cells(r, 0).Text = RM.GetString("Dry Matter") & " " & RM.GetString("(g/d)")
            .Cells(r, 1).Text = NfcBact
            .Cells(r, 2).Text = FCBact
            .Cells(r, 3).Text = TotalBact
            r = r + 1


            .Cells(r, 0).Text = RM.GetString("Crude Protein") & " " & RM.GetString("(g/d)")
            .Cells(r, 1).Text = nfcbactcp
            .Cells(r, 2).Text = fcbactcp
            .Cells(r, 3).Text = totalbactcp
            r = r + 1

            .Cells(r, 0).Text = RM.GetString("Nucleic Acid Protein") & " " & RM.GetString("(g/d)")
            .Cells(r, 1).Text = nfcbactnap
            .Cells(r, 2).Text = fcbactnap
            .Cells(r, 3).Text = totalbactnap
            r = r + 1

            .Cells(r, 0).Text = RM.GetString("Cell Wall Protein") & " " & RM.GetString("(g/d)")
            .Cells(r, 1).Text = nfcbactcwp
            .Cells(r, 2).Text = fcbactcwp
            .Cells(r, 3).Text = totalbactcwp
            r = r + 1

            .Cells(r, 0).Text = RM.GetString("True Protein") & " " & RM.GetString("(g/d)")
            .Cells(r, 1).Text = nfcbacttp
            .Cells(r, 2).Text = fcbacttp
            .Cells(r, 3).Text = totalbacttp
            r = r + 1

            .Cells(r, 0).Text = RM.GetString("Metabolizable Protein") & " " & RM.GetString("(g/d)")
            .Cells(r, 1).Text = nfcbactmp
            .Cells(r, 2).Text = fcbactmp
            .Cells(r, 3).Text = totalbactmp
            r = r + 1

            .Cells(r, 0).Text = RM.GetString("Carbohydrate") & " " & RM.GetString("(g/d)")
            .Cells(r, 1).Text = nfcbactcho
            .Cells(r, 2).Text = fcbactcho
            .Cells(r, 3).Text = totalbactcho
            r = r + 1

            .Cells(r, 0).Text = RM.GetString("Fat") & " " & RM.GetString("(g/d)")
            .Cells(r, 1).Text = nfcbactee
            .Cells(r, 2).Text = fcbactee
            .Cells(r, 3).Text = totalbactee
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Ash") & " " & RM.GetString("(g/d)")
            .Cells(r, 1).Text = nfcbactash
            .Cells(r, 2).Text = fcbactash
            .Cells(r, 3).Text = totalbactash
            ' Steps by two to leave a blank row before the growth-efficiency section.
            r = r + 2

            .Cells(r, 0).Text = RM.GetString("Bacterial Growth Efficiency")
            .Cells(r, 0).Style.Font = headerF
            r = r + 1

            .Cells(r, 0).Text = RM.GetString("g Bact DM/kg Fermentable CHO")
            .Cells(r, 1).Text = nfcBactPerOM
            .Cells(r, 2).Text = FCBactPerOM
            .Cells(r, 3).Text = TotalBactPerOM
            r = r + 1

            .Cells(r, 0).Text = RM.GetString("g Bact N/kg Fermentable CHO")
            .Cells(r, 1).Text = nfcBactNPerOM
            .Cells(r, 2).Text = FCBactNPerOM
            .Cells(r, 3).Text = TotalBactNPerOM
            r = r + 1

            ' Only the total column is filled on this row; the NFC and FC cells stay empty.
            .Cells(r, 0).Text = RM.GetString("g Bact N/kg DOM")
            .Cells(r, 3).Text = TotalBactNPerDOM


            For i As Integer = 0 To 3
                .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Right

            Next

            ' Widths add up to 13 cm, matching the table width set below.
            .Cols(0).Width = New Unit(4, UnitTypeEnum.Cm)
            .Cols(1).Width = New Unit(3, UnitTypeEnum.Cm)
            .Cols(2).Width = New Unit(3, UnitTypeEnum.Cm)
            .Cols(3).Width = New Unit(3, UnitTypeEnum.Cm)
            'Total Height of all the rows is H
            Dim H As Single = 0
            ' Runs after every cell is written, so the height covers all rows, including the blank
            ' spacer row.
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Cm)
                H = H + 0.5
            Next
            .Width = New Unit(13, UnitTypeEnum.Cm)
            .Height = New Unit(H, UnitTypeEnum.Cm)
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)
        End With

        Return t1
    End Function
#End Region

#Region "Phosphorus & Nitrogen Balance"
    ''' <summary>
    ''' Adds the phosphorus and nitrogen balance page, using the same title, Summary and spacer
    ''' sequence as Bact_Eval_Report. The body table comes from P_N_Table.
    ''' </summary>
    Sub P_N_Balance_Report(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)
        Dim D As C1.C1Preview.C1PrintDocument = Doc
        Dim t As New C1.C1Preview.RenderTable
        Dim t1 As New C1.C1Preview.RenderTable

        'Make the Header
        t = ReportTitle(Doc, RM.GetString("Phosphorus & Nitrogen Balance"), curX, curY)

        'Make the Summary
        t1 = Summary(Doc, C, curX, curY)
        'Add the objects to the Body
        D.Body.Children.Add(t)
        D.Body.Children.Add(New C1.C1Preview.RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
        D.Body.Children.Add(t1)

        Dim tA As New C1.C1Preview.RenderTable
        ' Fixed left offset for this page's body table, overwriting the ByRef curX the caller
        ' passed in.
        curX = 2.795
        tA = P_N_Table(Doc, C)
        tA.X = New Unit(curX, UnitTypeEnum.Cm)
        tA.Y = New Unit(curY, UnitTypeEnum.Cm)

        D.Body.Children.Add(tA)
        D.Body.Children.Add(New C1.C1Preview.RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))

    End Sub
#End Region
End Module
