' Builds two printable report sections on a C1PrintDocument for a clsCattle animal: a protein and
' energy utilization table, and a protein pools table in one of three views. Each report Sub adds
' a title and a summary block from ReportTitle and Summary, then a 0.5 cm spacer, then a
' RenderTable built by its companion Function and placed 1.295 cm across at curY. Both table
' builders build a clsRation from the animal's recipe and total dry matter fed and walk its feeds,
' giving one row to each clsFeed or clsComposite and skipping any other entry. The pools report
' first scans the ration for password-protected feeds, and when one has no matching password it
' prints a resource message instead of the table.
Imports JALNENEX.Cattle_Class_Library
Imports System.Windows.Forms
Imports System.Math
Imports C1.Win.C1Chart
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports System.Drawing.Printing
Imports System.Drawing
Imports dotCattle_to_Feedsheets


Partial Module mod_ReportsCode
    
#Region "printing Protein & Energy Utilization Report"

    ''' <summary>
    ''' Appends the Protein &amp; Energy Utilization section to Doc's body in a fixed order: title,
    ''' 0.5 cm gap, summary, the per-ingredient table, then a trailing 0.5 cm gap that separates it
    ''' from whatever the caller adds next.
    ''' </summary>
    Public Sub P_E_Report(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)

        With Doc
            Dim MainHead, Summ As C1.C1Preview.RenderTable
            MainHead = New C1.C1Preview.RenderTable
            Summ = New C1.C1Preview.RenderTable


            ' Doc, curX and curY go to ReportTitle and Summary before the table is placed, so the
            ' table's Y comes from curY as it stands after these two calls.
            MainHead = ReportTitle(Doc, RM.GetString("Protein & Energy Utilization"), curX, curY, -1)
            Summ = Summary(Doc, C, curX, curY, -1)
            .Body.Children.Add(MainHead)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))
            .Body.Children.Add(Summ)

            Dim Prot_Energy_T As C1.C1Preview.RenderTable
            Prot_Energy_T = New C1.C1Preview.RenderTable
            ' curX is ByRef, so the caller also sees this 1.295 cm left margin after the call
            ' returns.
            curX = 1.295
            Prot_Energy_T = Prot_Energy_Table(Doc, C)
            Prot_Energy_T.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
            Prot_Energy_T.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
            .Body.Children.Add(Prot_Energy_T)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))

        End With
    End Sub

    ''' <summary>
    ''' Returns a nine-column RenderTable with two header rows and one row per ration ingredient,
    ''' showing actual TDN, four energy concentrations, CP and RUP. Values are looked up on C by
    ''' ingredient ID, so the ration's feed IDs must match the keys used by C's Opt_ lookups and by
    ''' C.Ration.Recipe.Feeds.
    ''' </summary>
    Public Function Prot_Energy_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle) As C1.C1Preview.RenderTable
        Dim ingredText As String
        Dim rTab As New C1.C1Preview.RenderTable
        Dim ID As String

        Dim A As Integer
        Dim DM_Fed As Single = C.TotalDMFed
        ' The ration is rebuilt from the recipe and C.TotalDMFed, and its Feeds list decides which
        ' rows appear and in what order.
        Dim RR As clsRation = New clsRation(C.Ration.Recipe, C.TotalDMFed)

        Dim Underline_Font As New System.Drawing.Font(My.Settings.ProgramFont, FontStyle.Underline)
        With rTab
            .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            .Cells(0, 0).Text = RM.GetString("Ingredient")
            ' The Ingredient and aTDN headers span both header rows, while ME to NEg share one
            ' unit label in row 1.
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 1).Text = RM.GetString("aTDN") & " " & RM.GetString("(%)") 'Actual TDN
            .Cells(0, 1).SpanRows = 2
            .Cells(0, 2).Text = RM.GetString("ME")
            .Cells(0, 3).Text = RM.GetString("NEl")
            .Cells(0, 4).Text = RM.GetString("NEm")
            .Cells(0, 5).Text = RM.GetString("NEg")
            ' The unit label depends on two settings: Metric picks kg or lb, and EnergyUnits equal
            ' to "Mcal" picks Mcal, with any other value showing MJ.
            If My.Settings.Metric Then
                If My.Settings.EnergyUnits = "Mcal" Then
                    .Cells(1, 2).Text = RM.GetString("(Mcal/kg)")
                Else
                    .Cells(1, 2).Text = RM.GetString("(MJ/kg)")
                End If
            Else
                If My.Settings.EnergyUnits = "Mcal" Then
                    .Cells(1, 2).Text = RM.GetString("(Mcal/lb)")
                Else
                    .Cells(1, 2).Text = RM.GetString("(MJ/lb)")
                End If
            End If
            ' One unit cell spans columns 2 to 5, so ME, NEl, NEm and NEg all carry the same unit.
            .Cells(1, 2).SpanCols = 4
            .Cells(0, 6).Text = RM.GetString("CP")
            .Cells(1, 6).Text = RM.GetString("(%DM)")
            .Cells(0, 7).Text = RM.GetString("RUP") & " " & RM.GetString("(%DM)")
            .Cells(0, 7).SpanRows = 2
            .Cells(0, 8).Text = RM.GetString("RUP") & " " & RM.GetString("(%CP)")
            .Cells(0, 8).SpanRows = 2

            ' A starts at 1 and is raised before each write, so the first ingredient lands in row
            ' 2, just below the two header rows.
            A = 1

            Dim AA As Integer
            If Not RR Is Nothing Then
                For AA = 0 To RR.NumFeeds - 1
                    If TypeOf (RR.Feeds(AA)) Is clsFeed Then
                        ID = CType(RR.Feeds(AA), clsFeed).ID
                        ingredText = CType(RR.Feeds(AA), clsFeed).Name
                    ElseIf TypeOf (RR.Feeds(AA)) Is clsComposite Then
                        ID = CType(RR.Feeds(AA), clsComposite).ID
                        ingredText = CType(RR.Feeds(AA), clsComposite).Name
                    Else
                        ' Entries that are neither clsFeed nor clsComposite leave no row and do
                        ' not advance A, so no gaps appear in the table.
                        Continue For
                    End If

                    A = A + 1
                    .Cells(A, 0).Text = ingredText
                    ' Opt_aTDN is multiplied by 100 and shown with no decimals, e.g. 0.684 becomes
                    ' "68".
                    .Cells(A, 1).Text = Format(C.Opt_aTDN(ID) * 100, "0")
                    ' Each energy value passes through DisplayPerWeight and then DisplayEnergy
                    ' before being shown to two decimals, so these helpers must match the unit
                    ' label chosen above.
                    .Cells(A, 2).Text = Format(DisplayEnergy(DisplayPerWeight(C.Opt_ME_Conc(ID))), "0.00")
                    .Cells(A, 3).Text = Format(DisplayEnergy(DisplayPerWeight(C.Opt_NEl_Conc(ID))), "0.00")
                    .Cells(A, 4).Text = Format(DisplayEnergy(DisplayPerWeight(C.Opt_NEm_Conc(ID))), "0.00")
                    .Cells(A, 5).Text = Format(DisplayEnergy(DisplayPerWeight(C.Opt_NEg_Conc(ID))), "0.00")
                    ' CP is read from the recipe's own feed entry by ID rather than from RR,
                    ' casting to clsComposite whenever the entry is not a clsFeed.
                    If TypeOf C.Ration.Recipe.Feeds(ID) Is clsFeed Then
                        .Cells(A, 6).Text = Format(CType(C.Ration.Recipe.Feeds(ID), clsFeed).CP, "0.00")
                    Else
                        .Cells(A, 6).Text = Format(CType(C.Ration.Recipe.Feeds(ID), clsComposite).CP, "0.00")
                    End If
                    ' RUP values are multiplied by 100 and shown to one decimal, e.g. 0.352
                    ' becomes "35.2".
                    .Cells(A, 7).Text = Format(C.Opt_per_RUP_DM(ID) * 100, "0.0")
                    .Cells(A, 8).Text = Format(C.Opt_per_RUP_CP(ID) * 100, "0.0")
                Next
            End If

            Dim ColNumber As Integer
            For ColNumber = 0 To 8
                .Cols(ColNumber).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Cols(ColNumber).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            Next
            ' Column widths add up to 5 + 8 × 1.75 = 19 cm, which equals the table width set
            ' below. Change both together.
            .Cols(0).Width = New C1.C1Preview.Unit(5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(2).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(3).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(4).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(5).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(6).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(7).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(8).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Cm)
            Dim TotalHeight As Single

            TotalHeight = 0
            Dim Nr As Integer
            ' Every row is 0.5 cm high and the table height is their sum, e.g. three ingredients
            ' give rows 0 to 4, which is 2.5 cm.
            For Nr = 0 To .Rows.Count - 1
                .Rows(Nr).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                TotalHeight = TotalHeight + 0.5
            Next

            .Width = New C1.C1Preview.Unit(19, C1.C1Preview.UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(TotalHeight, C1.C1Preview.UnitTypeEnum.Cm)
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
        End With
        Return rTab
    End Function


#End Region

#Region "Print Protein Pools Report"

    ''' <summary>
    ''' Appends the Protein Pools section, where TableType selects the view: 0 for % of dry matter,
    ''' 1 for % of protein, 2 for amount in grams. The title and summary are always added, and the
    ''' table only when no locked password-protected feed is in the ration.
    ''' </summary>
    Public Sub PRT_Pools_Report(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle, ByVal TableType As Integer, ByRef curX As Single, ByRef curY As Single)

        ' Out-of-range TableType values are clamped, e.g. -3 becomes 0 and 7 becomes 2, so the
        ' title Select and Prot_Pools_Table always get a known case.
        If TableType < 0 Then TableType = 0 Else If TableType > 2 Then TableType = 2

        Dim MainHead As C1.C1Preview.RenderTable
        Dim MTitle As String
        MainHead = New C1.C1Preview.RenderTable
        With Doc

            Dim Summ As C1.C1Preview.RenderTable
            Summ = New C1.C1Preview.RenderTable

            Select Case TableType
                Case 0 : MTitle = RM.GetString("Protein Pools") & " - " & RM.GetString("% Dry Matter")
                Case 1 : MTitle = RM.GetString("Protein Pools") & " - " & RM.GetString("% Protein")
                Case 2 : MTitle = RM.GetString("Protein Pools") & " - " & RM.GetString("Amount") & " " & RM.GetString("(g)")
            End Select

            MainHead = ReportTitle(Doc, MTitle, curX, curY, -1)
            Summ = Summary(Doc, C, curX, curY, -1)

            ' A feed or composite with an empty Password, or one accepted by
            ' Feed_Password_Present, lets the scan continue. The first one that fails sets the
            ' flag and ends the scan.
            Dim bPasswordProtectedFeedPresent As Boolean = False
            Dim RR As clsRation = New clsRation(C.Ration.Recipe, C.TotalDMFed)
            If Not (RR Is Nothing) Then
                Dim N As Integer
                For N = 0 To RR.NumFeeds - 1
                    If TypeOf (RR.Feeds(N)) Is clsFeed Then
                        If CType(RR.Feeds(N), clsFeed).Password = "" OrElse Feed_Password_Present(CType(RR.Feeds(N), clsFeed).Password) Then
                            Continue For
                        Else
                            bPasswordProtectedFeedPresent = True
                            Exit For
                        End If
                    ElseIf TypeOf (RR.Feeds(N)) Is clsComposite Then
                        If CType(RR.Feeds(N), clsComposite).Password = "" OrElse Feed_Password_Present(CType(RR.Feeds(N), clsComposite).Password) Then
                            Continue For
                        Else
                            bPasswordProtectedFeedPresent = True
                            Exit For
                        End If
                    End If
                Next
            End If

            ' Title, gap and summary are added before the password branch, so they appear in both
            ' outcomes.
            .Body.Children.Add(MainHead)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))
            .Body.Children.Add(Summ)

            If bPasswordProtectedFeedPresent = False Then

                Dim Prot_Pools_T As C1.C1Preview.RenderTable
                Prot_Pools_T = New C1.C1Preview.RenderTable
                curX = 1.295
                Prot_Pools_T = Prot_Pools_Table(Doc, C, TableType)
                Prot_Pools_T.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
                Prot_Pools_T.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
                .Body.Children.Add(Prot_Pools_T)
                .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))
            Else
                curX = 1.295
                Dim strNoReportWithPasswordProtectedFeeds As String = RM.GetString("No_Report_w_PwdProtected_Feeds")
                Dim txRender As New C1.C1Preview.RenderText(strNoReportWithPasswordProtectedFeeds)
                txRender.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
                txRender.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
                .Body.Children.Add(txRender)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns a seven-column protein pools table with three header rows, one row per ingredient, a
    ''' blank row, a Ration totals row, and an optional note two rows below it. Per-feed values come
    ''' from the feed's Prot_ fields, and ration totals come from C.GIT intake totals.
    ''' </summary>
    Public Function Prot_Pools_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle, ByVal TableType As Integer) As C1.C1Preview.RenderTable
        Dim ingredText As String
        Dim feeds As clsFeed
        Dim InComposition As Boolean

        Dim Underline_Font As New System.Drawing.Font(My.Settings.ProgramFont, FontStyle.Underline)
        Dim A_Acc As Single
        Dim B1_Acc As Single
        Dim B2_Acc As Single
        Dim B3_Acc As Single
        Dim C_Acc As Single
        Dim T_Acc As Single

        Dim Acc_A_Acc As Single = 0
        Dim Acc_B1_Acc As Single = 0
        Dim Acc_B2_Acc As Single = 0
        Dim Acc_B3_Acc As Single = 0
        Dim Acc_C_Acc As Single = 0
        Dim Acc_T_Acc As Single = 0

        Dim DM_Value As Single
        Dim UseFeedTotals As Boolean

        Dim RR As clsRation = New clsRation(C.Ration.Recipe, C.TotalDMFed)

        ' When the recipe and RR hold different feed counts, the totals include mix contributions
        ' and the note is shown. A composite met in the loop also turns the note on.
        If C.Ration.Recipe.Feeds.Count = RR.Feeds.Count Then
            UseFeedTotals = False
        Else
            UseFeedTotals = True
        End If

        Dim MainTable As C1.C1Preview.RenderTable
        MainTable = New C1.C1Preview.RenderTable

        Dim DM_Fed As Single = C.TotalDMFed
        With MainTable
            .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' Header layout: row 0 holds the view title spanning columns 2 to 6, row 1 the
            ' degradation rate labels, and row 2 the underlined pool names.
            .Cells(0, 0).SpanRows = 2
            .Cells(1, 1).Text = RM.GetString("Deg. Rates")
            .Cells(1, 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Cells(2, 0).Text = RM.GetString("Ingredient")
            .Cells(2, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Cells(2, 0).Style.Font = Underline_Font
            .Cells(2, 1).Text = RM.GetString("Total")
            .Cells(2, 1).Style.Font = Underline_Font


            Select Case TableType
                Case 0 : .Cells(0, 2).Text = RM.GetString("Protein Pools") & " - " & RM.GetString("% Dry Matter")
                Case 1 : .Cells(0, 2).Text = RM.GetString("Protein Pools") & " - " & RM.GetString("% Protein")
                Case 2 : .Cells(0, 2).Text = RM.GetString("Protein Pools") & " - " & RM.GetString("Amount") & " " & RM.GetString("(g)")
            End Select
            .Cells(0, 2).SpanCols = 5
            .Cells(1, 2).Text = RM.GetString("Fast")
            .Cells(1, 3).Text = RM.GetString("Fast")
            .Cells(1, 4).Text = RM.GetString("Med")
            .Cells(1, 5).Text = RM.GetString("Slow")
            .Cells(1, 6).Text = RM.GetString("Unavail")
            ' Data columns 2 to 6 hold Prot_A, Prot_B1, Prot_B2, Prot_B3 and Prot_C in that order,
            ' beneath these resource labels.
            .Cells(2, 2).Text = RM.GetString("A1")
            .Cells(2, 2).Style.Font = Underline_Font
            .Cells(2, 3).Text = RM.GetString("A2")
            .Cells(2, 3).Style.Font = Underline_Font
            .Cells(2, 4).Text = RM.GetString("B1")
            .Cells(2, 4).Style.Font = Underline_Font
            .Cells(2, 5).Text = RM.GetString("B2")
            .Cells(2, 5).Style.Font = Underline_Font
            .Cells(2, 6).Text = RM.GetString("C")
            .Cells(2, 6).Style.Font = Underline_Font

            ' N starts at 2, the last header row, and is raised before each ingredient row is
            ' written.
            Dim N As Integer = 2
            Dim IX As Integer

            If Not (RR Is Nothing) Then
                For IX = 0 To RR.NumFeeds - 1
                    Dim FeedID As String
                    Dim CompositeID As String
                    If TypeOf (RR.Feeds(IX)) Is clsFeed Then
                        feeds = CType(RR.Feeds(IX), clsFeed)
                        FeedID = feeds.ID
                        ingredText = feeds.Name
                        InComposition = False

                        ' The dry matter fed for this feed is only used by the grams view.
                        DM_Value = RR.DMFed(IX)

                        ' View 0 shows the stored pool values directly. Views 1 and 2 derive new
                        ' values from them.
                        Select Case TableType
                            Case 0
                                A_Acc = feeds.Prot_A
                                B1_Acc = feeds.Prot_B1
                                B2_Acc = feeds.Prot_B2
                                B3_Acc = feeds.Prot_B3
                                C_Acc = feeds.Prot_C
                            Case 1
                                ' A feed with zero CP shows all pools as 0 in the % protein view
                                ' instead of dividing by zero.
                                If feeds.CP = 0 Then
                                    A_Acc = 0
                                    B1_Acc = 0
                                    B2_Acc = 0
                                    B3_Acc = 0
                                    C_Acc = 0
                                Else
                                    ' Each pool is rescaled as a share of CP, e.g. Prot_A 4 with
                                    ' CP 16 gives 4 / 16 × 100 = 25.
                                    A_Acc = feeds.Prot_A / feeds.CP * 100
                                    B1_Acc = feeds.Prot_B1 / feeds.CP * 100
                                    B2_Acc = feeds.Prot_B2 / feeds.CP * 100
                                    B3_Acc = feeds.Prot_B3 / feeds.CP * 100
                                    C_Acc = feeds.Prot_C / feeds.CP * 100
                                End If
                            Case 2
                                ' Each pool percentage is turned into grams, e.g. Prot_A 4 with
                                ' 2.5 dry matter fed gives 0.04 × 2.5 × 1000 = 100.
                                A_Acc = (feeds.Prot_A / 100) * DM_Value * 1000
                                B1_Acc = (feeds.Prot_B1 / 100) * DM_Value * 1000
                                B2_Acc = (feeds.Prot_B2 / 100) * DM_Value * 1000
                                B3_Acc = (feeds.Prot_B3 / 100) * DM_Value * 1000
                                C_Acc = (feeds.Prot_C / 100) * DM_Value * 1000
                        End Select

                        ' The Total column is the sum of the five pools in the current view.
                        T_Acc = A_Acc + B1_Acc + B2_Acc + B3_Acc + C_Acc
                        Acc_A_Acc = Acc_A_Acc + A_Acc
                        Acc_B1_Acc = Acc_B1_Acc + B1_Acc
                        Acc_B2_Acc = Acc_B2_Acc + B2_Acc
                        Acc_B3_Acc = Acc_B3_Acc + B3_Acc
                        Acc_C_Acc = Acc_C_Acc + C_Acc
                        Acc_T_Acc = Acc_T_Acc + T_Acc
                    ElseIf TypeOf (RR.Feeds(IX)) Is clsComposite Then
                        Dim comps As clsComposite
                        comps = CType(RR.Feeds(IX), clsComposite)
                        CompositeID = comps.ID
                        ingredText = comps.Name
                        InComposition = True
                        ' A composite gets a name row with "n/a_" in every value column, and its
                        ' presence forces the mix-contribution note.
                        UseFeedTotals = True
                    Else
                        Continue For
                    End If

                    N = N + 1
                    .Cells(N, 0).Text = ingredText

                    If Not InComposition Then
                        .Cells(N, 1).Text = Format(T_Acc, "0.00")
                        .Cells(N, 2).Text = Format(A_Acc, "0.00")
                        .Cells(N, 3).Text = Format(B1_Acc, "0.00")
                        .Cells(N, 4).Text = Format(B2_Acc, "0.00")
                        .Cells(N, 5).Text = Format(B3_Acc, "0.00")
                        .Cells(N, 6).Text = Format(C_Acc, "0.00")
                    Else
                        .Cells(N, 1).Text = RM.GetString("n/a_")
                        .Cells(N, 2).Text = RM.GetString("n/a_")
                        .Cells(N, 3).Text = RM.GetString("n/a_")
                        .Cells(N, 4).Text = RM.GetString("n/a_")
                        .Cells(N, 5).Text = RM.GetString("n/a_")
                        .Cells(N, 6).Text = RM.GetString("n/a_")
                    End If
                Next
            End If

            ' For TableType 0 to 2, the Ration row is taken from C.GIT intake totals, replacing
            ' the sums built up in the loop.
            Select Case TableType
                Case 0
                    ' Pool intakes are divided by dry matter × 1000, e.g. A intake 100 with
                    ' TotalDMFed 2.5 gives 100 / 2500 × 100 = 4, while CP intake is divided by dry
                    ' matter alone.
                    Acc_T_Acc = C.GIT.Total_CP_Intake / C.TotalDMFed * 100
                    Acc_A_Acc = C.GIT.Total_Prot_A_Intake / (C.TotalDMFed * 1000) * 100
                    Acc_B1_Acc = C.GIT.Total_Prot_B1_Intake / (C.TotalDMFed * 1000) * 100
                    Acc_B2_Acc = C.GIT.Total_Prot_B2_Intake / (C.TotalDMFed * 1000) * 100
                    Acc_B3_Acc = C.GIT.Total_Prot_B3_Intake / (C.TotalDMFed * 1000) * 100
                    Acc_C_Acc = C.GIT.Total_Prot_C_Intake / (C.TotalDMFed * 1000) * 100
                Case 1
                    ' Total is CP intake over itself, so it reads 100 whenever CP intake is
                    ' nonzero. Pools are divided by CP intake × 1000, e.g. 100 / 400 × 100 = 25
                    ' for CP intake 0.4.
                    Acc_T_Acc = C.GIT.Total_CP_Intake / C.GIT.Total_CP_Intake * 100
                    Acc_A_Acc = C.GIT.Total_Prot_A_Intake / (C.GIT.Total_CP_Intake * 1000) * 100
                    Acc_B1_Acc = C.GIT.Total_Prot_B1_Intake / (C.GIT.Total_CP_Intake * 1000) * 100
                    Acc_B2_Acc = C.GIT.Total_Prot_B2_Intake / (C.GIT.Total_CP_Intake * 1000) * 100
                    Acc_B3_Acc = C.GIT.Total_Prot_B3_Intake / (C.GIT.Total_CP_Intake * 1000) * 100
                    Acc_C_Acc = C.GIT.Total_Prot_C_Intake / (C.GIT.Total_CP_Intake * 1000) * 100
                Case 2
                    ' CP intake is scaled by 1000 to match the units of the pool intakes, which
                    ' are shown as they are.
                    Acc_T_Acc = C.GIT.Total_CP_Intake * 1000
                    Acc_A_Acc = C.GIT.Total_Prot_A_Intake
                    Acc_B1_Acc = C.GIT.Total_Prot_B1_Intake
                    Acc_B2_Acc = C.GIT.Total_Prot_B2_Intake
                    Acc_B3_Acc = C.GIT.Total_Prot_B3_Intake
                    Acc_C_Acc = C.GIT.Total_Prot_C_Intake
            End Select

            ' The Ration row sits two rows below the last ingredient, leaving one blank row in
            ' between.
            Dim A As Integer = N + 2
            .Cells(A, 0).Text = RM.GetString("Ration")
            .Cells(A, 1).Text = Format(Acc_T_Acc, "0.00")
            .Cells(A, 2).Text = Format(Acc_A_Acc, "0.00")
            .Cells(A, 3).Text = Format(Acc_B1_Acc, "0.00")
            .Cells(A, 4).Text = Format(Acc_B2_Acc, "0.00")
            .Cells(A, 5).Text = Format(Acc_B3_Acc, "0.00")
            .Cells(A, 6).Text = Format(Acc_C_Acc, "0.00")
            ' The note starts in column 1 and spans the six value columns, two rows below the
            ' Ration row.
            If UseFeedTotals Then
                .Cells(A + 2, 1).Text = RM.GetString("NOTE:") & "  " & RM.GetString("Total values include mix contributions")
                .Cells(A + 2, 1).SpanCols = 6
            End If

            Dim ColNumber As Integer
            For ColNumber = 0 To 8
                .Cols(ColNumber).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            Next
            ' Column widths add up to 5.5 + 6 × 2.25 = 19 cm, matching the table width set below.
            .Cols(0).Width = New C1.C1Preview.Unit(5.5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(2).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(3).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(4).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(5).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(6).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)

            Dim TotalHeight As Single
            TotalHeight = 0
            Dim Nr As Integer
            ' Each row is 0.5 cm high, e.g. two feeds with no note give rows 0 to 6, which is 3.5
            ' cm, and the note raises this to 4.5 cm.
            For Nr = 0 To .Rows.Count - 1
                .Rows(Nr).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                TotalHeight = TotalHeight + 0.5
            Next

            .Width = New C1.C1Preview.Unit(19, C1.C1Preview.UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(TotalHeight, C1.C1Preview.UnitTypeEnum.Cm)
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
        End With
        Return MainTable
    End Function
#End Region

End Module
